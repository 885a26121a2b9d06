' Runs the folder-copying program as a separate Mono process against a small drive tree, then
' checks which files and folders end up in the program's own folder and what it prints. Run builds
' the tree and turns the test's name/value pairs into appSettings, with a Drives entry added last.
' It installs the executable beside that config and requires exit code 0. Each test passes its own
' settings and drive type, then inspects the returned folder and the captured output.
Imports System.IO
Imports Xunit

Public Class FindAndCopyFolderTests

    ' Lays out a drive folder (its name ends in ":") holding dir1/Custom with the files a.txt and
    ' b.txt and the folder Sub, installs the program with the given settings, runs it and returns
    ' the program's folder.
    Private Function Run(ByVal driveType As String, ByRef output As String, ByVal ParamArray settings() As String) As String
        ' Naming the folder "C:" gives the drive path the colon ending a drive name has, while it
        ' still lies inside a fresh folder.
        Dim drive As String = Path.Combine(NewFolder(), "C:")
        Dim custom As String = Path.Combine(drive, "dir1", "Custom")
        ' dir0 gives the drive a second folder, one that has no Custom in it.
        Directory.CreateDirectory(Path.Combine(drive, "dir0"))
        Directory.CreateDirectory(Path.Combine(custom, "Sub"))
        File.WriteAllText(Path.Combine(custom, "a.txt"), "A")
        File.WriteAllText(Path.Combine(custom, "b.txt"), "B")
        File.WriteAllText(Path.Combine(custom, "Sub", "x.txt"), "X")
        ' The caller's settings come first and Drives last, and AppSettings pairs them two by two,
        ' so settings must hold an even count, as "File1", "a.txt".
        Dim all As New List(Of String)(settings)
        all.AddRange({"Drives", driveType & "=" & drive})
        Dim exe As String = InstallProgram("FindAndCopyFolder.exe", AppSettings(all.ToArray()))
        ' The exe path is quoted so that a temporary path with spaces stays one argument; a
        ' nonzero exit fails the test before any copy is checked.
        Assert.Equal(0, RunMono("mono", """" & exe & """", Nothing, output))
        Return Path.GetDirectoryName(exe)
    End Function

    <Fact>
    Public Sub CopiesTheNamedFilesAndFoldersIntoItsOwnFolder()
        Dim output As String = Nothing
        ' OriginFolderName names the folder to look for; File1 picks a single file from it and
        ' Folder1 a whole folder, Sub with its x.txt.
        Dim dir As String = Run("Fixed", output, "OriginFolderName", "Custom", "File1", "a.txt", "Folder1", "Sub")

        Assert.Equal("A", File.ReadAllText(Path.Combine(dir, "a.txt")))
        Assert.Equal("X", File.ReadAllText(Path.Combine(dir, "Sub", "x.txt")))
        Assert.Contains("Copy a.txt", output)
        Assert.Contains("Copy Sub", output)
    End Sub

    <Fact>
    Public Sub SearchesOnlyFixedDrives()
        Dim output As String = Nothing
        ' The tree is the same, but with the drive listed as CDRom nothing is copied and nothing
        ' is printed.
        Dim dir As String = Run("CDRom", output, "File1", "a.txt")

        Assert.False(File.Exists(Path.Combine(dir, "a.txt")))
        Assert.Equal("", output)
    End Sub

    <Fact>
    Public Sub SkipsAMissingFileAndStopsAtAGapInTheNumbers()
        Dim output As String = Nothing
        ' missing.txt is skipped without ending the run and a.txt is copied. File3 is absent, so
        ' File4's b.txt is never reached and "Copy a.txt" is the whole output.
        Dim dir As String = Run("Fixed", output, "File1", "missing.txt", "File2", "a.txt", "File4", "b.txt")

        Assert.Equal("Copy a.txt", output.Trim())
        Assert.True(File.Exists(Path.Combine(dir, "a.txt")))
        Assert.False(File.Exists(Path.Combine(dir, "b.txt")))
    End Sub

End Class
