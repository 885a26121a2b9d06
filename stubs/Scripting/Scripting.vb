' Stand-in for the Scripting runtime (scrrun.dll, COM), which this machine does not have. It holds
' only the members that 002_FindAndCopyFolder calls. Its drives are folders of this machine, named
' by the "Drives" setting of the program's config file: entries "Type=Folder" separated by ";",
' where Type is a DriveTypeConst name and Folder is an absolute folder whose name ends in ":", so
' that DriveLetter + ":" names that folder (for example "Fixed=/srv/disks/C:;CDRom=/srv/disks/D:").
Imports System.Collections.Generic
Imports System.Configuration
Imports System.IO

Namespace Global.Scripting

    Public Enum DriveTypeConst
        UnknownType = 0
        Removable = 1
        Fixed = 2
        Remote = 3
        CDRom = 4
        RamDisk = 5
    End Enum

    Public Class Drive
        Private ReadOnly _letter As String
        Private ReadOnly _type As DriveTypeConst

        Friend Sub New(ByVal letter As String, ByVal type As DriveTypeConst)
            _letter = letter
            _type = type
        End Sub

        Public ReadOnly Property DriveLetter() As String
            Get
                Return _letter
            End Get
        End Property

        Public ReadOnly Property DriveType() As DriveTypeConst
            Get
                Return _type
            End Get
        End Property
    End Class

    Public Class Drives
        Implements IEnumerable

        Private ReadOnly _list As New List(Of Drive)

        Friend Sub New(ByVal setting As String)
            If setting Is Nothing Then Return
            For Each entry As String In setting.Split(";"c)
                Dim eq As Integer = entry.IndexOf("="c)
                If eq < 0 Then Continue For
                Dim type As DriveTypeConst = CType([Enum].Parse(GetType(DriveTypeConst), entry.Substring(0, eq).Trim(), True), DriveTypeConst)
                Dim folder As String = entry.Substring(eq + 1).Trim()
                If folder.EndsWith(":") Then folder = folder.Substring(0, folder.Length - 1)
                _list.Add(New Drive(folder, type))
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class FileSystemObject

        Public Function Drives() As Drives
            Return New Drives(ConfigurationManager.AppSettings("Drives"))
        End Function

        ' A destination that is an existing folder, or ends in a separator, receives the file
        ' under its own name.
        Public Sub CopyFile(ByVal source As String, ByVal destination As String, ByVal overWriteFiles As Boolean)
            If Directory.Exists(destination) OrElse destination.EndsWith("\") OrElse destination.EndsWith("/") Then
                destination = Path.Combine(destination, Path.GetFileName(source.Replace("\", "/")))
            End If
            File.Copy(source, destination, overWriteFiles)
        End Sub

        ' Copies the folder's files and subfolders into destination, creating it when it is missing.
        Public Sub CopyFolder(ByVal source As String, ByVal destination As String, ByVal overWriteFiles As Boolean)
            If Not Directory.Exists(source) Then Throw New DirectoryNotFoundException(source)
            Directory.CreateDirectory(destination)
            For Each f As String In Directory.GetFiles(source)
                File.Copy(f, Path.Combine(destination, Path.GetFileName(f)), overWriteFiles)
            Next
            For Each d As String In Directory.GetDirectories(source)
                CopyFolder(d, Path.Combine(destination, Path.GetFileName(d)), overWriteFiles)
            Next
        End Sub
    End Class

End Namespace
