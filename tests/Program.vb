Imports System.IO
Imports System.Windows.Forms
Imports Mirera
Imports Xunit

''' <summary>
''' Lays out Mirera's program folder as its users get it, and opens it in this process.
''' </summary>
Public Module Program

    ' A new program folder: Mirera.exe with its libraries, then what the installer stand-in lays
    ' out beside it (Config.dat, the skin and the database).
    Public Function LayOut() As String
        Dim dir As String = NewFolder()
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        For Each file As String In Directory.GetFiles(bin)
            If Path.GetFileName(file).StartsWith("Mirera.exe") OrElse file.EndsWith(".dll") Then IO.File.Copy(file, Path.Combine(dir, Path.GetFileName(file)))
        Next
        Dim output As String = Nothing
        Assert.Equal(0, RunMono("mono", """" & Path.Combine(bin, "Installer.exe") & """ """ & dir & """", Nothing, output))
        Return dir
    End Function

    ' Opens the folder as MainForm.InitSystem does: settings, skin, database and its tune-up. The
    ' folder's paths are given in full, since this process's StartupPath is the test host's.
    Public Sub Open(ByVal dir As String)
        Application.CurrentCulture = New Globalization.CultureInfo("en-US")
        Globals.Config = New ConfigManager(Path.Combine(dir, "Config.dat"))
        Globals.Config("MainDatabaseFile") = Path.Combine(dir, "Database", "Mirera.mdb")
        Globals.Config("SkinFolder") = Path.Combine(dir, "Skins") & "/"
        Globals.Config("DBBackupFolder") = Path.Combine(dir, "Database") & "/"
        Globals.Config("DefaultImageFolder") = dir
        Globals.DBHandle = New DBManager
        Globals.Database = New DatabaseWrap(False)
        Globals.IsDesignMode = False
        Skin.InitFromResources(Globals.Config("SkinFolder") & Globals.Config("CurrentSkin"))
        If Globals.DBHandle.CheckConnection() Then DBAction.TuneUpDbFormat()
    End Sub

    ' A program folder laid out and opened.
    Public Function OpenNew() As String
        Dim dir As String = LayOut()
        Open(dir)
        Return dir
    End Function

    Public Function Scalar(ByVal sql As String) As String
        Return Globals.DBHandle.QueryString(sql)
    End Function

End Module

''' <summary>
''' Drives the main window and its pages as a user does, in this process.
''' </summary>
Public Module Window

    ' Opens a new program folder and shows the main window on it, as HeadPiece does after the
    ' start; there is no automatic backup.
    Public Function ShowMain() As MainForm
        Dim dir As String = OpenNew()
        Globals.Config("DBBackupFolder") = IO.Path.Combine(dir, "none")
        CurrentState.CustomerId = 0
        CurrentState.ProjectId = 0
        MainForm.AppContext = New ApplicationContext()
        Dim main As New MainForm()
        main.Show()
        Return main
    End Function

    ' Shows the page as the menus do and returns it.
    Public Function ShowPage(Of T As PageControl)() As T
        Navigator.ShowPage(GetType(T), False)
        Application.DoEvents()
        Return CType(Navigator.GetPage(GetType(T)), T)
    End Function

    Public Function Control(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    Public Sub Click(ByVal parent As Control, ByVal name As String)
        CType(parent.Controls.Find(name, True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

End Module
