Imports System.IO
Imports Scripting
Imports Microsoft.VisualBasic.Compatibility.VB6

Module Module1

    ''' <summary>
    ''' Fallback folder name, used when the OriginFolderName setting is missing or empty.
    ''' </summary>
    Private Const FOLDERNAME As String = "Custom"

    <STAThread()> _
    Sub Main()

        Dim originFolder As String = FOLDERNAME

        Dim fso As New Scripting.FileSystemObject()

        originFolder = Configuration.ConfigurationSettings.AppSettings("OriginFolderName")
        ' In Visual Basic, comparing a String with "" using = also matches Nothing, so a missing
        ' key falls back to the constant too.
        If (originFolder = "") Then originFolder = FOLDERNAME

        Dim drives As Scripting.Drives = fso.Drives()

        ' Drives are searched in enumeration order, and the Return below ends Main after the first
        ' match is copied, so later drives are never searched.
        For Each drive As Scripting.Drive In drives
            If (drive.DriveType = Scripting.DriveTypeConst.Fixed) Then
                Dim foundFolder As String = RecursiveFind(drive.DriveLetter + ":", originFolder)
                If (foundFolder.Length > 0) Then
                    Dim filenumber As Integer = 1
                    ' Keys File1, File2 and so on are read until the first missing number, so a
                    ' gap stops the loop: with File1 and File3 set, File3 is never copied.
                    Dim file As String = Configuration.ConfigurationSettings.AppSettings("File" + filenumber.ToString())
                    While Not file Is Nothing
                        Try
                            ' Existing files are overwritten, and a failed copy prints nothing
                            ' before the loop moves to the next key.
                            fso.CopyFile(foundFolder + "\" + file, GetPath(), True)
                            Console.WriteLine("Copy " + file)
                        Catch ex As Exception
                        End Try

                        filenumber = filenumber + 1
                        file = Configuration.ConfigurationSettings.AppSettings("File" + filenumber.ToString())
                    End While
                    filenumber = 1
                    Dim folder As String = Configuration.ConfigurationSettings.AppSettings("Folder" + filenumber.ToString())
                    While Not folder Is Nothing
                        Try
                            ' Each configured folder keeps its relative name under the destination
                            ' and overwrites what is already there.
                            fso.CopyFolder(foundFolder + "\" + folder, GetPath() + "\" + folder, True)
                            Console.WriteLine("Copy " + folder)
                        Catch ex As Exception
                        End Try

                        filenumber = filenumber + 1
                        folder = Configuration.ConfigurationSettings.AppSettings("Folder" + filenumber.ToString())
                    End While

                    Return
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Depth-first search that returns the first match's full path, or "" when none is found.
    ''' </summary>
    Private Function RecursiveFind(ByVal path As String, ByVal folder As String) As String

        ' The name is passed as a search pattern, so wildcards in the setting also match.
        Dim folders() As String

        Try
            folders = Directory.GetDirectories(path + "\", folder)
            If folders.Length = 0 Then
                folders = Directory.GetDirectories(path + "\")

                For i As Integer = 0 To folders.Length - 1
                    Dim p As String = RecursiveFind(folders(i), folder)
                    ' A nonzero length converts to True, so any non-empty path stops the search.
                    If p.Length Then
                        Return p
                    End If
                Next

            Else
                Return folders(0)
            End If
        Catch ex As UnauthorizedAccessException
        End Try

        Return ""

    End Function

End Module
