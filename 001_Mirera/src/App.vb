''' <summary>
''' ConfigManager loads application settings from a resource file whose "config" entry holds a
''' Hashtable, serves them through the default Item property, and writes the whole table back with
''' Save. A missing file is reported through Debug.CatchError and leaves the table Nothing, which
''' Initiated reports as False. CurrentState keeps the selected customer and project in shared
''' fields. Assigning CustomerId or ProjectId looks up the display names in the database, and a
''' failed lookup resets both ids to 0. UnloadProject hides the project pages and then clears both
''' selections through those same setters.
''' </summary>
Public Class ConfigManager

    Private ConfHash As Hashtable
    Private ConfFile As String
    Public ReadOnly Property Initiated() As Boolean
        Get
            Return Not ConfHash Is Nothing
        End Get
    End Property

    Public Sub New(ByVal configFile As String)
        ConfFile = configFile
        If Not IO.File.Exists(configFile) Then
            Debug.CatchError("Application config file not found!", True)
        Else : ConfHash = HashFromResource(configFile)
        End If

    End Sub
    Default Public Property Item(ByVal key As String) As Object
        Get
            ' The table must be loaded (Initiated True). A key that is absent falls through and
            ' returns Nothing.
            If Not ConfHash.Item(key) Is Nothing Then
                Dim value As Object = ConfHash.Item(key)
                If TypeOf value Is String AndAlso _
                    (CType(value, String).IndexOf("file") > 0 Or CType(value, String).IndexOf("folder")) Then
                    ' String values that pass the file/folder test are passed through
                    ' ToAbsolutePath on read, which pairs with the ToRelativePath call in the
                    ' setter.
                    value = ToAbsolutePath(value)
                End If

                Return value
            End If
        End Get
        Set(ByVal Value As Object)
            If TypeOf value Is String AndAlso _
                (CType(value, String).IndexOf("file") > 0 Or CType(value, String).IndexOf("folder")) Then
                value = ToRelativePath(value)
            End If

            ConfHash(key) = Value
        End Set
    End Property
    Private Function HashFromResource(ByVal resFile As String) As Hashtable
        Dim reader As New Resources.ResourceReader(resFile)
        Dim entry As DictionaryEntry
        Dim result As Hashtable
        For Each entry In reader
            ' If no entry is named "config", the result stays Nothing and Initiated is False. If
            ' several are, the last one read wins.
            If entry.Key = "config" Then result = CType(entry.Value, Hashtable)
        Next
        reader.Close()
        Return result
    End Function
    Public Sub Save()
        ' The writer recreates the file, so afterwards it holds only the "config" entry.
        Dim writer As New Resources.ResourceWriter(ConfFile)
        writer.AddResource("config", ConfHash)
        writer.Close()
    End Sub

End Class
Public Class CurrentState

    Private Shared _CustomerId As Long
    Public Shared CustomerName As String = ""
    Public Shared CustomerFullName As String
    Private Shared _ProjectId As Long
    Private Shared _ProjectName As String = ""

    Public Shared Property CustomerId() As Long
        Get
            Return _CustomerId
        End Get
        Set(ByVal Value As Long)
            _CustomerId = Value
            If _CustomerId > 0 Then
                Try
                    ' A missing customer row makes Rows(0) throw, which lands in the Catch and
                    ' clears both selections and the names.
                    Dim data As DataTable = DBHandle.GetDataTable("SELECT last_name, first_name FROM customers WHERE id=" & _CustomerId, True)
                    CustomerName = data.Rows(0).Item("last_name").ToString
                    CustomerFullName = CustomerName
                    ' The comma is added only when both parts are non-empty. For example, last "L"
                    ' and first "F" give "L, F", and an empty last name gives just "F".
                    If CustomerFullName > "" And _
                        data.Rows(0).Item("first_name").ToString > "" Then _
                        CustomerFullName &= ", "
                    CustomerFullName &= data.Rows(0).Item("first_name").ToString
                Catch ex As Exception
                    _CustomerId = 0
                    _ProjectId = 0
                    CustomerName = "" : CustomerFullName = ""
                End Try
            Else : CustomerName = "" : CustomerFullName = ""
            End If
        End Set
    End Property
    Public Shared Sub UnloadProject()
        Navigator.HidePage(GetType(ProjectStandardForm), True)
        Navigator.HidePage(GetType(PreliminaryForm), True)
        Navigator.HidePage(GetType(FormalForm), True)
        ' Going through the property setters, not the fields, also clears the cached names.
        CustomerId = 0
        ProjectId = 0
    End Sub
    Public Shared Property ProjectName() As String
        Get
            ' The display form is capped at 80 characters. A 100-character title returns its first
            ' 80 plus "...", 83 in total. ProjectFullName gives the full text.
            If _ProjectName.Length <= 80 Then Return _ProjectName
            Return _ProjectName.Substring(0, 80) & "..."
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
    Public Shared Property ProjectId() As Long
        Get
            Return _ProjectId
        End Get
        Set(ByVal Value As Long)
            _ProjectId = Value
            If _ProjectId > 0 Then
                Try
                    Dim data As DataTable = DBHandle.GetDataTable("SELECT title FROM projects WHERE id=" & Value, True)
                    ' An unknown id throws on purpose so the Catch resets the selection, as the
                    ' customer setter does.
                    If data.Rows.Count = 0 Then Throw New Exception
                    ProjectName = data.Rows(0).Item("title")
                Catch ex As Exception
                    _CustomerId = 0
                    _ProjectId = 0
                End Try
            Else : ProjectName = ""
            End If
        End Set
    End Property

End Class
