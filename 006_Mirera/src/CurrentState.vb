''' <summary>
''' Holds the loaded customer and project as shared state and looks up their display names in
''' the database whenever an id is set. A positive id triggers the query, an id of zero or less
''' clears the names, and a failed lookup resets both ids to zero. UnloadProject force-closes
''' the project pages through Navigator before it clears the ids and refreshes the window title.
''' </summary>
Public Class CurrentState

    Private Shared _ProjectName As String = ""

    Public Shared CustomerName As String = ""
    Public Shared CustomerFullName As String
    Private Shared _CustomerId As Long
    ''' <summary>
    ''' Both names come from one row. CustomerFullName is last name, a comma, then first name,
    ''' and the comma appears only when both parts are non-empty: "L" and "F" give "L, F", while
    ''' an empty last name gives just "F". A missing row makes Rows(0) throw, which clears both
    ''' ids.
    ''' </summary>
    Public Shared Property CustomerId() As Long
        Get
            Return _CustomerId
        End Get
        Set(ByVal Value As Long)
            _CustomerId = Value
            If _CustomerId > 0 Then
                Try
                    Dim temp As DataTable = Globals.DBHandle.GetDataTable( _
                        "SELECT last_name, first_name FROM customers WHERE id=" & CStr(_CustomerId), True, False)
                    CustomerName = temp.Rows(0)("last_name").ToString()
                    CustomerFullName = CustomerName
                    If CustomerFullName > "" And temp.Rows(0)("first_name").ToString() > "" Then CustomerFullName += ", "
                    CustomerFullName += temp.Rows(0)("first_name").ToString()
                Catch ex As Exception
                    _CustomerId = 0
                    _ProjectId = 0
                    CustomerName = ""
                    CustomerFullName = ""
                    _ProjectName = ""
                End Try
            Else
                CustomerName = ""
                CustomerFullName = ""
            End If
        End Set
    End Property
    ''' <summary>
    ''' Shortened for display: a title of 100 characters returns its first 80 characters plus
    ''' "...", while ProjectFullName returns the whole title.
    ''' </summary>
    Public Shared Property ProjectName() As String
        Get
            If _ProjectName.Length <= 80 Then Return _ProjectName Else Return _ProjectName.Substring(0, 80) & "..."
        End Get
        Set(ByVal Value As String)
            _ProjectName = Value
        End Set
    End Property
    Public Shared ReadOnly Property ProjectFullName() As String
        Get
            Return _ProjectName
        End Get
    End Property
    Private Shared _ProjectId As Long
    ''' <summary>
    ''' Only a failed lookup touches the customer, zeroing it too. An empty result is turned
    ''' into an exception so that it takes the same path.
    ''' </summary>
    Public Shared Property ProjectId() As Long
        Get
            Return _ProjectId
        End Get
        Set(ByVal Value As Long)
            _ProjectId = Value
            If _ProjectId > 0 Then
                Try
                    Dim temp As DataTable = Globals.DBHandle.GetDataTable( _
                        "SELECT title FROM projects WHERE id=" & Value, True, False)
                    If temp.Rows.Count = 0 Then Throw New Exception
                    ProjectName = temp.Rows(0).Item("title")
                Catch ex As Exception
                    _CustomerId = 0
                    _ProjectId = 0
                    CustomerName = ""
                    CustomerFullName = ""
                    _ProjectName = ""
                End Try
            Else
                ProjectName = ""
            End If

        End Set
    End Property

    ''' <summary>
    ''' forceClose disposes these pages, so the next ShowPage builds them again. The title
    ''' update is skipped while the main form does not exist.
    ''' </summary>
    Public Shared Sub UnloadProject()
        Navigator.HidePage(GetType(ProjectStandardForm), True)
        Navigator.HidePage(GetType(PreliminaryForm), True)
        Navigator.HidePage(GetType(FormalForm), True)
        Navigator.HidePage(GetType(BoilerplateForm), True)

        CustomerId = 0
        ProjectId = 0

        If Not MainForm.This Is Nothing Then MainForm.This.SetTitle()
    End Sub

End Class
