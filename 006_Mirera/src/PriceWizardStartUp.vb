Imports Microsoft.Win32
Imports System.Configuration.ConfigurationSettings

Partial Public Class PriceWizardStartUp
    Inherits Mirera.PageControl

    ''' <summary>
    ''' Each save button is set to watch only the URL box in its own row, and each row number
    ''' matches the registry value suffix used in bnSave_Click. This setup runs before PopulateURLs,
    ''' which suspends and resumes these same buttons.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        bnSave1.WatchChanges(New Windows.Forms.Control() {tbURL1}, Nothing, Nothing, DataRowState.Unchanged)
        bnSave2.WatchChanges(New Windows.Forms.Control() {tbURL2}, Nothing, Nothing, DataRowState.Unchanged)
        bnSave3.WatchChanges(New Windows.Forms.Control() {tbURL3}, Nothing, Nothing, DataRowState.Unchanged)
        bnSave4.WatchChanges(New Windows.Forms.Control() {tbURL4}, Nothing, Nothing, DataRowState.Unchanged)
        bnSave5.WatchChanges(New Windows.Forms.Control() {tbURL5}, Nothing, Nothing, DataRowState.Unchanged)
        bnSave6.WatchChanges(New Windows.Forms.Control() {tbURL6}, Nothing, Nothing, DataRowState.Unchanged)
        bnSave7.WatchChanges(New Windows.Forms.Control() {tbURL7}, Nothing, Nothing, DataRowState.Unchanged)
        bnSave8.WatchChanges(New Windows.Forms.Control() {tbURL8}, Nothing, Nothing, DataRowState.Unchanged)
        bnSave9.WatchChanges(New Windows.Forms.Control() {tbURL9}, Nothing, Nothing, DataRowState.Unchanged)
        bnSave10.WatchChanges(New Windows.Forms.Control() {tbURL10}, Nothing, Nothing, DataRowState.Unchanged)
        PopulateURLs()
    End Sub

    ''' <summary>
    ''' Each of the ten rows is filled the same way. The stored value for that row is read first. If
    ''' the box is still empty, the matching app setting is used instead. The row's Update button is
    ''' then enabled if the box has text. Buttons are only ever enabled here; the designer starts
    ''' them all disabled.
    ''' </summary>
    Private Sub PopulateURLs()
        ' Application.CommonAppDataRegistry is the application's key shared by every user of the
        ' machine, so the addresses are kept per machine, not per user.
        Dim CommonAppDataRegistry As RegistryKey = Application.CommonAppDataRegistry

        ' Every SuspendWatch here pairs with a ResumeWatch at the end of the method, and all ten
        ' text assignments happen between them.
        bnSave1.SuspendWatch()
        bnSave2.SuspendWatch()
        bnSave3.SuspendWatch()
        bnSave4.SuspendWatch()
        bnSave5.SuspendWatch()
        bnSave6.SuspendWatch()
        bnSave7.SuspendWatch()
        bnSave8.SuspendWatch()
        bnSave9.SuspendWatch()
        bnSave10.SuspendWatch()

        ' GetValue returns an Object and gives Nothing when the value is absent. It is converted
        ' to a string on assignment, and the Length check below treats an absent value as empty.
        tbURL1.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI1")
        ' Row 1 falls back to the unnumbered "PriceUpdateURI" setting, while rows 2 to 10 use
        ' numbered keys. A fallback value only fills the box; nothing is written to the registry
        ' until Save is clicked.
        If tbURL1.Text.Length = 0 And Not AppSettings("PriceUpdateURI") Is Nothing Then
            tbURL1.Text = AppSettings("PriceUpdateURI").ToString
        End If
        ' Because rows are never disabled here, an Update button left enabled by an earlier call
        ' stays enabled even if its row is now empty.
        If tbURL1.Text.Length > 0 Then
            bnUpdate1.Enabled = True
        End If

        tbURL2.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI2")
        If tbURL2.Text.Length = 0 And Not AppSettings("PriceUpdateURI2") Is Nothing Then
            tbURL2.Text = AppSettings("PriceUpdateURI2").ToString
        End If
        If tbURL2.Text.Length > 0 Then
            bnUpdate2.Enabled = True
        End If

        tbURL3.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI3")
        If tbURL3.Text.Length = 0 And Not AppSettings("PriceUpdateURI3") Is Nothing Then
            tbURL3.Text = AppSettings("PriceUpdateURI3").ToString
        End If
        If tbURL3.Text.Length > 0 Then
            bnUpdate3.Enabled = True
        End If

        tbURL4.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI4")
        If tbURL4.Text.Length = 0 And Not AppSettings("PriceUpdateURI4") Is Nothing Then
            tbURL4.Text = AppSettings("PriceUpdateURI4").ToString
        End If
        If tbURL4.Text.Length > 0 Then
            bnUpdate4.Enabled = True
        End If

        tbURL5.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI5")
        If tbURL5.Text.Length = 0 And Not AppSettings("PriceUpdateURI5") Is Nothing Then
            tbURL5.Text = AppSettings("PriceUpdateURI5").ToString
        End If
        If tbURL5.Text.Length > 0 Then
            bnUpdate5.Enabled = True
        End If

        tbURL6.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI6")
        If tbURL6.Text.Length = 0 And Not AppSettings("PriceUpdateURI6") Is Nothing Then
            tbURL6.Text = AppSettings("PriceUpdateURI6").ToString
        End If
        If tbURL6.Text.Length > 0 Then
            bnUpdate6.Enabled = True
        End If

        tbURL7.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI7")
        If tbURL7.Text.Length = 0 And Not AppSettings("PriceUpdateURI7") Is Nothing Then
            tbURL7.Text = AppSettings("PriceUpdateURI7").ToString
        End If
        If tbURL7.Text.Length > 0 Then
            bnUpdate7.Enabled = True
        End If

        tbURL8.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI8")
        If tbURL8.Text.Length = 0 And Not AppSettings("PriceUpdateURI8") Is Nothing Then
            tbURL8.Text = AppSettings("PriceUpdateURI8").ToString
        End If
        If tbURL8.Text.Length > 0 Then
            bnUpdate8.Enabled = True
        End If

        tbURL9.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI9")
        If tbURL9.Text.Length = 0 And Not AppSettings("PriceUpdateURI9") Is Nothing Then
            tbURL9.Text = AppSettings("PriceUpdateURI9").ToString
        End If
        If tbURL9.Text.Length > 0 Then
            bnUpdate9.Enabled = True
        End If

        tbURL10.Text = CommonAppDataRegistry.GetValue("PriceUpdateURI10")
        CommonAppDataRegistry.Close()
        If tbURL10.Text.Length = 0 And Not AppSettings("PriceUpdateURI10") Is Nothing Then
            tbURL10.Text = AppSettings("PriceUpdateURI10").ToString
        End If
        If tbURL10.Text.Length > 0 Then
            bnUpdate10.Enabled = True
        End If

        ' Watching resumes only after all ten boxes are filled.
        bnSave1.ResumeWatch()
        bnSave2.ResumeWatch()
        bnSave3.ResumeWatch()
        bnSave4.ResumeWatch()
        bnSave5.ResumeWatch()
        bnSave6.ResumeWatch()
        bnSave7.ResumeWatch()
        bnSave8.ResumeWatch()
        bnSave9.ResumeWatch()
        bnSave10.ResumeWatch()
    End Sub

    Private Sub blHeader1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles blHeader1.LinkClicked
        Auxilary.OpenWebPage(AppSettings("DataPartnersURL"))
    End Sub

    ''' <summary>
    ''' One handler serves all ten Update buttons. It maps the sender's Name to its URL box, so a
    ''' renamed button must be added to the Select Case.
    ''' </summary>
    Private Sub bnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnUpdate1.Click, bnUpdate2.Click, bnUpdate3.Click, bnUpdate4.Click, bnUpdate5.Click, bnUpdate6.Click, bnUpdate7.Click, bnUpdate8.Click, bnUpdate9.Click, bnUpdate10.Click
        Dim tb As BTextBox
        Select Case CType(sender, BButtonEdit).Name
            Case "bnUpdate1"
                tb = tbURL1
            Case "bnUpdate2"
                tb = tbURL2
            Case "bnUpdate3"
                tb = tbURL3
            Case "bnUpdate4"
                tb = tbURL4
            Case "bnUpdate5"
                tb = tbURL5
            Case "bnUpdate6"
                tb = tbURL6
            Case "bnUpdate7"
                tb = tbURL7
            Case "bnUpdate8"
                tb = tbURL8
            Case "bnUpdate9"
                tb = tbURL9
            Case "bnUpdate10"
                tb = tbURL10
        End Select
        ' This uses the text currently in the box, saved or not. An empty box does nothing. That
        ' can happen after the user clears the text without saving, which leaves the button
        ' enabled.
        If tb.Text.Length > 0 Then
            ' An update is refused only when the import wizard exists, is visible and holds
            ' FileItems. A hidden wizard, or one with no FileItems, does not block the update.
            ' AndAlso keeps the member checks from running when the handle is Nothing.
            If Not AppMenu.ImportWizardFormHandle Is Nothing AndAlso (AppMenu.ImportWizardFormHandle.Visible And Not AppMenu.ImportWizardFormHandle.FileItems Is Nothing) Then
                MsgBox.S("Can't check for price updates while you operate with downloaded files in the Part Import Wizard.", Nothing)
                ' The wizard is brought forward so the user can see what is blocking the update.
                AppMenu.ImportWizardFormHandle.Activate()
            Else
                ' Only one update form is kept, in AppMenu. A new one is made only when none
                ' exists or the old one was disposed. For example, clicking row 3 while the form
                ' opened from row 1 is still open reuses that form with row 3's address.
                If AppMenu.CheckForUpdatesFormHandle Is Nothing Then
                    AppMenu.CheckForUpdatesFormHandle = New InitialUpdatesForm
                ElseIf AppMenu.CheckForUpdatesFormHandle.IsDisposed Then
                    AppMenu.CheckForUpdatesFormHandle = New InitialUpdatesForm
                End If
                ' The address is set before Show, so the form has it when it appears.
                AppMenu.CheckForUpdatesFormHandle.UpdateURL = tb.Text
                AppMenu.CheckForUpdatesFormHandle.Show()
                AppMenu.CheckForUpdatesFormHandle.Activate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all ten Save buttons. The sender picks the URL box, the registry suffix
    ''' and the Update button for its row.
    ''' </summary>
    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave1.Click, bnSave2.Click, bnSave3.Click, bnSave4.Click, bnSave5.Click, bnSave6.Click, bnSave7.Click, bnSave8.Click, bnSave9.Click, bnSave10.Click
        Dim tb As BTextBox
        Dim bn As BButtonEdit
        Dim CommonAppDataRegistry As RegistryKey = Application.CommonAppDataRegistry
        Dim lastPath As String
        Select Case CType(sender, BButtonSave).Name
            Case "bnSave1"
                tb = tbURL1
                lastPath = "1"
                bn = bnUpdate1
            Case "bnSave2"
                tb = tbURL2
                lastPath = "2"
                bn = bnUpdate2
            Case "bnSave3"
                tb = tbURL3
                lastPath = "3"
                bn = bnUpdate3
            Case "bnSave4"
                tb = tbURL4
                lastPath = "4"
                bn = bnUpdate4
            Case "bnSave5"
                tb = tbURL5
                lastPath = "5"
                bn = bnUpdate5
            Case "bnSave6"
                tb = tbURL6
                lastPath = "6"
                bn = bnUpdate6
            Case "bnSave7"
                tb = tbURL7
                lastPath = "7"
                bn = bnUpdate7
            Case "bnSave8"
                tb = tbURL8
                lastPath = "8"
                bn = bnUpdate8
            Case "bnSave9"
                tb = tbURL9
                lastPath = "9"
                bn = bnUpdate9
            Case "bnSave10"
                tb = tbURL10
                lastPath = "10"
                bn = bnUpdate10
        End Select
        ' Row 4 writes "PriceUpdateURI4", the same name PopulateURLs reads. An empty box is stored
        ' as an empty string. On the next load the row then falls back to its app setting: for
        ' example, saving row 2 empty while "PriceUpdateURI2" is configured shows the configured
        ' address again.
        CommonAppDataRegistry.SetValue("PriceUpdateURI" & lastPath, tb.Text)
        CommonAppDataRegistry.Close()
        ' Unlike PopulateURLs, saving also disables the Update button when the row is empty.
        If tb.Text.Length > 0 Then
            bn.Enabled = True
        Else
            bn.Enabled = False
        End If
        ' Only the clicked button's watch is resumed; the other nine are left as they are.
        CType(sender, BButtonSave).ResumeWatch()
    End Sub
End Class
