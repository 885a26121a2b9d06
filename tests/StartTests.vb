' Checks start-up and shutdown, either by launching the built program as a separate Mono process
' or by building its forms in this process. The out-of-process tests copy the binaries into a
' laid-out folder and start them with Start. They then poll with WaitFor until a window name or a
' backup file appears, and kill the process in a Finally block, so a timeout leaves nothing
' running. The in-process tests work on OpenNew's folder and Globals, and pass Dialogs callbacks
' that act on each form handed to them.
Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Mirera
Imports Xunit

Public Class StartTests

    ' Installs Mirera.exe with its libraries into the laid-out folder and starts it there as its
    ' users do, on this test's display.
    Private Shared Function Start(ByVal dir As String, ByVal registry As String) As Process
        For Each file As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            ' Files whose names start with Mirera.exe, and all .dll files, are copied side by
            ' side. File.Copy throws if a target already exists, so dir must not hold them yet.
            If Path.GetFileName(file).StartsWith("Mirera.exe") OrElse file.EndsWith(".dll") Then IO.File.Copy(file, Path.Combine(dir, Path.GetFileName(file)))
        Next
        Dim psi As New ProcessStartInfo("mono", "Mirera.exe")
        psi.UseShellExecute = False
        psi.WorkingDirectory = dir
        ' MONO_IOMAP=all makes Mono match paths regardless of case and separator.
        ' MONO_REGISTRY_PATH gives the run its own registry folder, so each run sees only the
        ' registry state in the folder passed in.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("MONO_REGISTRY_PATH") = registry
        Return Process.Start(psi)
    End Function

    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        ' Polls every 250 ms for up to 60 seconds, and the condition is checked once more before
        ' the deadline throws TimeoutException.
        Dim until As Date = Date.Now.AddSeconds(60)
        While Not condition()
            If Date.Now > until Then Throw New TimeoutException()
            Thread.Sleep(250)
        End While
    End Sub

    ' The names of the display's windows.
    Private Shared Function Windows() As String
        Dim output As String = Nothing
        ' xwininfo prints each window name in double quotes, which is why callers search for a
        ' name with its quotes and so match the whole title.
        RunMono("xwininfo", "-root -tree", Nothing, output)
        Return output
    End Function

    <Fact>
    Public Sub StartsToTheMainWindowWithTheTrialRunning()
        Dim dir As String = LayOut()
        Dim registry As String = NewFolder()
        Using mirera As Process = Start(dir, registry)
            Try
                WaitFor(Function() Windows().Contains("""" & Globals.AppName & """"))
                ' The licence check: the trial dialog over the main window.
                WaitFor(Function() Windows().Contains("""Register Now!"""))
            Finally
                mirera.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BacksUpTheDatabaseAtStartWhenSetTo()
        Dim dir As String = LayOut()
        Dim config As New ConfigManager(Path.Combine(dir, "Config.dat"))
        ' The backup option is written to the folder's Config.dat before the process starts, so
        ' the started program finds it there.
        config("DBBackupOption") = ConfigForm.DBBackupOptions.ProgramStarted.ToString()
        config.Save()
        Using mirera As Process = Start(dir, NewFolder())
            Try
                ' Success is any file ending in AutoBackup.mdb in the Database subfolder.
                WaitFor(Function() Directory.GetFiles(Path.Combine(dir, "Database"), "*AutoBackup.mdb").Length > 0)
            Finally
                mirera.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ExitSavesTheSession()
        Dim dir As String = OpenNew()
        Globals.Config("DBBackupFolder") = Path.Combine(dir, "none")
        CurrentState.CustomerId = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO customers (last_name) VALUES ('Smith')")
        MainForm.AppContext = New ApplicationContext()
        Dim main As New MainForm()
        main.Show()
        Navigator.ShowPage(GetType(CustomersForm), False)

        ' Closing the main form must write the session to Config.dat, which is read back through a
        ' fresh ConfigManager instead of Globals.Config.
        main.Close()

        Dim saved As New ConfigManager(Path.Combine(dir, "Config.dat"))
        ' LastPage holds the type of the page that was open at close, and LastCustomer holds the
        ' current customer id.
        Assert.Equal(GetType(CustomersForm), saved("LastPage"))
        Assert.Equal(CurrentState.CustomerId, CLng(saved("LastCustomer")))
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndRegistration()
        OpenNew()
        Using about As New AboutForm()
            Assert.Equal(Globals.AppName & " Version " & Globals.VersionNumber, Dialogs.Find(about, "lbVersion").Text)
            Assert.EndsWith("not registered.", Dialogs.Find(about, "lbRegKey").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnhandledErrorShowsItsMessage()
        OpenNew()
        Using dialogs As New Dialogs()
            Dim handler As New ExceptionHandler(Globals.AppName)
            ' The handler is called directly with a thread exception, and the exception's message
            ' must be in the first text Dialogs recorded.
            handler.ThreadExceptionEventHandler(Me, New ThreadExceptionEventArgs(New InvalidOperationException("Something broke")))
            Assert.Contains("Something broke", dialogs.Seen(0))
        End Using
    End Sub

    <Fact>
    Public Sub ABadDatabasePathLetsTheUserPickAnother()
        Dim dir As String = OpenNew()
        Dim good As String = Globals.Config("MainDatabaseFile")
        Globals.DBHandle.Conn.Close()
        Globals.Config("MainDatabaseFile") = Path.Combine(dir, "missing.mdb")
        Using dialogs As New Dialogs(Sub(f As Form)
                                         ' The callback answers the database dialog by typing the
                                         ' working path back in and pressing OK.
                                         Dialogs.Find(f, "tbDBPath").Text = good
                                         CType(Dialogs.Find(f, "btOK"), Button).PerformClick()
                                     End Sub)
            ' CheckConnection reports the missing file first, then succeeds with the path given in
            ' the dialog.
            Assert.True(Globals.DBHandle.CheckConnection())
            Assert.Contains("missing.mdb", dialogs.Seen(0))
        End Using
        ' The path accepted in the dialog is written back to the config.
        Assert.Equal(good, Globals.Config("MainDatabaseFile"))
    End Sub

    <Fact>
    Public Sub CancellingTheDatabaseChoiceStopsTheStart()
        Dim dir As String = OpenNew()
        Globals.DBHandle.Conn.Close()
        Globals.Config("MainDatabaseFile") = Path.Combine(dir, "missing.mdb")
        ' Closing the dialog without OK acts as the cancel.
        Using dialogs As New Dialogs(Sub(f As Form) f.Close())
            Assert.False(Globals.DBHandle.CheckConnection())
        End Using
        ' After the cancel, ShouldConnect is off as well as the connection.
        Assert.False(Globals.DBHandle.ShouldConnect)
        ' The start is stopped by Application.Exit, whose quit message is taken here.
        Application.DoEvents()
    End Sub

End Class
