Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits BMainForm

#Region " Vaiables, Constructor, Dispose "
    ''' <summary>
    ''' Set to the instance in the constructor so shared code can reach the main window.
    ''' </summary>
    Public Shared [This] As MainForm
    ''' <summary>
    ''' Assigned only in single-document mode, where it holds pnContent; in MDI mode it keeps its
    ''' prior value.
    ''' </summary>
    Public Shared ContentArea As Panel
    Public Shared AppContext As ApplicationContext
    ''' <summary>
    ''' Cleared by ShowIncorrectDatabase when the user cancels, which keeps Main from starting the
    ''' message loop.
    ''' </summary>
    Private Shared ShouldRun As Boolean = True

    Private ToolBar As NavBar
    Private MainMenu As AppMenu
    Private WithEvents MainForm As Form
#End Region

#Region " Main Entry "
    ''' <summary>
    ''' The exception handler is attached before InitSystem so that errors during skin and database
    ''' setup are routed to it too.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Dim eh As New ExceptionHandler(AppName)
        AddHandler System.Windows.Forms.Application.ThreadException, AddressOf eh.ThreadExceptionEventHandler
        InitSystem()
        ' When ShouldRun is False here, no form is shown and Main simply returns.
        If ShouldRun Then
            ' This is where startup form is shown.
            AppContext = New System.Windows.Forms.ApplicationContext(New HeadPiece)
            System.Windows.Forms.Application.Run(AppContext)
        End If
    End Sub
    Private Shared Sub InitSystem()
        InitGlobals()
        Skin.InitFromResources(Config("SkinFolder") & Config("CurrentSkin"))
        ' Try connecting to DB and tune it up.
        If DBHandle.CheckConnection() Then DBAction.TuneUpDbFormat()
    End Sub

    Public Sub New()
        [This] = Me
        InitializeComponent()
        ' To keep form designer window happy
        If MyBase.DesignMode Then Exit Sub

        ' Backup runs before any page opens, so the copy reflects the database as it was at start.
        BackupDatabase()
        InitInterface()
        ' The switchboard is opened first so it exists under the restored page; LastPage is stored
        ' as a Type by MainForm_Close.
        Navigator.ShowPage(GetType(SwitchboardForm), False)
        If Config("LastPage") IsNot Nothing Then
            Navigator.ShowPage(CType(Config("LastPage"), Type), False)
        End If
    End Sub

    Private Sub BackupDatabase()

        ' Without an existing backup folder, no backup is made and LastBackupDate is left
        ' unchanged.
        If Not Directory.Exists(CStr(Config("DBBackupFolder"))) Then Exit Sub

        ' Get date of last backup
        Dim key As RegistryKey = System.Windows.Forms.Application.CommonAppDataRegistry
        Dim strLastBackupDate As String = CStr(key.GetValue("LastBackupDate", ""))
        Dim dtLastBackupDate As DateTime

        ' First time run app, set LastBackupDate to one year ago
        If strLastBackupDate = "" Then
            dtLastBackupDate = DateTime.Now.AddYears(-1)
            strLastBackupDate = dtLastBackupDate.ToString
        End If

        ' ProgramStarted copies on every start, without looking at the last date.
        If Config("DBBackupOption") = ConfigForm.DBBackupOptions.ProgramStarted.ToString Then

            If CopyDatabase(CStr(Config("DBBackupFolder")), "ClearEst_AutoBackup.mdb") Then key.SetValue("LastBackupDate", DateTime.Now.ToShortDateString)

        ElseIf Config("DBBackupOption") = ConfigForm.DBBackupOptions.OncePerWeek.ToString Then

            ' Example: a last backup dated the 1st with today the 9th gives 1 + 7 = 8, which is
            ' before the 9th, so a new copy is made.
            If strLastBackupDate = "" Or Convert.ToDateTime(strLastBackupDate).AddDays(7) < Date.Now Then

                If CopyDatabase(CStr(Config("DBBackupFolder")), "ClearEst_AutoBackup.mdb") Then key.SetValue("LastBackupDate", DateTime.Now.ToShortDateString)
            End If
        ElseIf Config("DBBackupOption") = ConfigForm.DBBackupOptions.OncePerMonth.ToString Then

            If strLastBackupDate = "" Or Convert.ToDateTime(strLastBackupDate).AddMonths(1) < Date.Now Then

                If CopyDatabase(CStr(Config("DBBackupFolder")), "ClearEst_AutoBackup.mdb") Then key.SetValue("LastBackupDate", DateTime.Now.ToShortDateString)
            End If
        End If
        key.Close()

    End Sub

    Public Shared Function CopyDatabase(ByVal dir As String, ByVal file As String) As Boolean
        If Not System.IO.Directory.Exists(dir) Then Return True
        ' A folder ending in neither slash gets a backslash, so "C:\Backups" becomes
        ' "C:\Backups\".
        If dir.LastIndexOf("/") < dir.Length - 1 And dir.LastIndexOf("\") < dir.Length - 1 Then
            dir += "\"
        End If
        ' Both paths are compared with forward slashes turned into backslashes, so the main
        ' database is never copied onto itself.
        If Config("MainDatabaseFile").Replace("/", "\") <> (dir + file).Replace("/", "\") Then
            Try
                ' The copy overwrites an older backup of the same name; any error is caught,
                ' reported to the user and returned as False.
                System.IO.File.Copy(CStr(Config("MainDatabaseFile")), dir + file, True)
            Catch ex As Exception
                MsgBox.Alert(ex.Message, Nothing)
                Return False
            End Try
        End If
        Return True
    End Function

    Private Sub InitInterface()
        AppContext.MainForm = Me
        Menu = New AppMenu(Skin.GetBool("General", "MultipleDocuments", "", "")).Menu
        ' The order of those two below matters
        Navigator.Init(Skin.GetBool("General", "MultipleDocuments", "", ""))
        If Skin.GetBool("General", "MultipleDocuments", "", "") Then
            ' In MDI mode the fixed content panel is taken out, and pages become child windows of
            ' this form.
            Me.Controls.Remove(pnContent)
            IsMdiContainer = True
        Else
            ContentArea = pnContent
        End If
        WindowState = FormWindowState.Maximized
    End Sub

    Public Shared Function ShowIncorrectDatabase(ByVal e As Exception) As Boolean
        Dim dr As DialogResult
        Dim sd As New SpecifyDatabaseForm

        dr = sd.ShowDialog

        ' OK returns True and leaves the app running.
        If dr = System.Windows.Forms.DialogResult.OK Then

            Return True

        ElseIf dr = System.Windows.Forms.DialogResult.Cancel Then

            ' On cancel the main form is closed if it exists, the app is told to exit, and both
            ' startup and database connection are switched off. A result other than OK or Cancel
            ' returns False with none of these steps.
            If Not AppContext Is Nothing AndAlso Not AppContext.MainForm Is Nothing Then AppContext.MainForm.Close()
            System.Windows.Forms.Application.Exit()
            ShouldRun = False
            DBHandle.ShouldConnect = False
            Return False

        End If

    End Function
#End Region

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ContentArea IsNot Nothing Then ContentArea.Focus()
        If WindowState <> FormWindowState.Maximized Then WindowState = FormWindowState.Maximized
        If Not HeadPiece.[This] Is Nothing Then
            If Not HeadPiece.This.IsDisposed Then
                Dim timerSplashFade As New Timer
                AddHandler timerSplashFade.Tick, AddressOf OnTimeTick
                ' Each 30 ms tick lowers opacity by 0.03, so the splash fades from full to clear
                ' in about one second.
                timerSplashFade.Interval = 30
                timerSplashFade.Start()
                If Not Registration.IsRegistered Then
                    Dim regForm As New RegistrationForm
                    ' The dialog is modal, but the fade timer keeps ticking while it is open.
                    regForm.ShowDialog(Me)
                End If
            End If
        End If
    End Sub

    Private Sub OnTimeTick(ByVal sender As Object, ByVal e As System.EventArgs)
        If HeadPiece.[This] Is Nothing Then
            DirectCast(sender, Timer).Stop()
            DirectCast(sender, Timer).Enabled = False
        Else
            If HeadPiece.This.Opacity > 0 Then
                HeadPiece.This.Opacity -= 0.03
            Else
                DirectCast(sender, Timer).Stop()
                DirectCast(sender, Timer).Enabled = False
                ' The splash is hidden rather than closed, and the timer is stopped so it fires no
                ' more.
                HeadPiece.This.Hide()
            End If
        End If
    End Sub

    Private Sub MainForm_Close(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Save active page
        Config("LastCustomer") = CurrentState.CustomerId
        Config("LastProject") = CurrentState.ProjectId

        Dim i As Integer, t As Type
        Dim p As PageControl = Navigator.ActivePage
        If p IsNot Nothing Then t = p.Id
        ' Open pages are told about the close before the page to restore is worked out.
        Navigator.SyncAll(Navigator.SyncMessage.Close)
        ' Two passes let a result of the first pass be mapped again: a PersistAs of ComponentForm
        ' becomes ComponentForm on pass one and ProjectStandardForm on pass two.
        While p IsNot Nothing AndAlso i < 2
            If t Is GetType(TimeCardTotalsForm) Or t Is GetType(AlternateForm) Or t Is GetType(ComponentForm) Then
                t = GetType(ProjectStandardForm)
            ElseIf Not p.PersistAs Is Nothing Then
                t = p.PersistAs
            ElseIf t Is GetType(AlternateForm) Or t Is GetType(ComponentForm) Or t Is GetType(ProjectTemplateForm) Then
                t = GetType(ProjectStandardForm)
            ElseIf t Is GetType(PrintingForm) Then
                t = GetType(BoilerplateForm)
            ElseIf t Is GetType(PartEditForm) Then
                t = GetType(PartsForm)
            End If
            i += 1
        End While
        ' A detail page is replaced by its parent list or standard page, so the next start reopens
        ' a page that needs no selected item.
        If p IsNot Nothing Then Config("LastPage") = t
        Config.Save()
    End Sub

    Private Sub pbCustomers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Navigator.ShowPage(GetType(CustomersForm), False)
    End Sub

    Private Sub pbProjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Navigator.ShowPage(GetType(ProjectStandardForm), False)
    End Sub

End Class
