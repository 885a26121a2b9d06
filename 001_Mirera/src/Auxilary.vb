#Region "Imports"

Imports System.Text.RegularExpressions

#End Region

Module Auxilary
#Region "Methods"

    'Opens a web page in a browser window
    Public Sub OpenWebPage(ByVal url As String)
        Dim myPath As String = Environment.GetFolderPath( _
                               Environment.SpecialFolder.ProgramFiles)
        Shell(Chr(34) & myPath & "\Internet Explorer\IEXPLORE.EXE" & Chr(34) & url, AppWinStyle.MaximizedFocus)
    End Sub	 'OpenWebPage	
#Region "Output"

    ''' <summary>
    ''' Shows any value in a message box for debugging; DBNull is checked first and shown as
    ''' [DBNull], Nothing as [Nothing], and anything else through ToString.
    ''' </summary>
    Public Sub Out(ByVal str As Object)
        Dim s As String
        If str Is DBNull.Value Then
            s = "[DBNull]"
        ElseIf str Is Nothing Then
            s = "[Nothing]"
        Else
            s = str.ToString()
        End If

        MessageBox.Show(s, "Debug Info")
    End Sub

#End Region

#Region "File Methods"

    ''' <summary>
    ''' Expands the %Application Folder% token to the startup folder plus a backslash, then deletes
    ''' every match of the pattern: two backslash characters, one optional character, then bin or
    ''' release (case-sensitive).
    ''' </summary>
    Public Function ToAbsolutePath(ByVal relFilePath As String) As String

        Dim r As New Regex("\\\\.?bin|\\\\.?release")

        relFilePath = relFilePath.Replace("%Application Folder%", Application.StartupPath & "\")
        relFilePath = r.Replace(relFilePath, "")
          
        Return relFilePath

    End Function
    ''' <summary>
    ''' Reverses ToAbsolutePath: the startup folder plus a backslash, with the same pattern removed,
    ''' is replaced by the %Application Folder% token wherever it appears.
    ''' </summary>
    Public Function ToRelativePath(ByVal absFilePath As String) As String

        Dim r As New Regex("\\\\.?bin|\\\\.?release")

        absFilePath = absFilePath.Replace(r.Replace(Application.StartupPath & "\", ""), "%Application Folder%")

        Return absFilePath
         
    End Function
     

#End Region

#End Region

End Module
