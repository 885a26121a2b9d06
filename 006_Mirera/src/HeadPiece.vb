Public Class HeadPiece

    ''' <summary>
    ''' Set by the constructor to the most recently created splash, before its controls exist.
    ''' </summary>
    Public Shared This As HeadPiece

    'Implementation
    Private Sub RunMainForm()
        Dim frmMain As New MainForm
        frmMain.Show()
        ' Assigned after Show so the visible new window becomes AppContext's main form; the splash
        ' itself is not closed here.
        MainForm.AppContext.MainForm = frmMain
    End Sub

    Public Sub New()
        This = Me
        InitializeComponent()
    End Sub

    Private Sub HeadPiece_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both labels start hidden so only one message shows; a subscription status other than the
        ' three listed leaves both hidden.
        lbRegister.Visible = False
        lbEvaluation.Visible = False
        If Registration.IsRegistered Then
            Select Case Registration.IsSubscribed

                Case Registration.SubscriptonStatus.sbscrCANCELLED
                    ' A cancelled subscription also clears the stored registration key.
                    Registration.RegKey = ""
                    lbEvaluation.Visible = True
                    lbEvaluation.Text = "The subscription has been cancelled."

                Case Registration.SubscriptonStatus.sbscrYES
                    Registration.SaveLastCheckSubscription(False)
                    lbRegister.Visible = True
                    lbRegister.Text = "Registration key: " & Registration.RegKey

                Case Registration.SubscriptonStatus.sbscrNO
                    Registration.SaveLastCheckSubscription(False)
                    lbRegister.Visible = True
                    lbRegister.Text = "Registration key: " & Registration.RegKey

            End Select
        Else
            ' Zero or negative days counts as expired.
            If (Registration.DaysUntilExpiration > 0) Then

                lbEvaluation.Visible = True
                lbEvaluation.Text = "This program has not been registered. You have " & Registration.DaysUntilExpiration & " more days until the evaluation period will expire."

            Else
                lbRegister.Visible = True
                lbRegister.Text = "The evaluation period has expired."

            End If
        End If
        Dim Timer As New Timer
        AddHandler Timer.Tick, AddressOf OnTimeTick
        ' Opacity starts at 0, so the first tick (about 20 ms) sets it to 1, and the next tick
        ' stops the timer and opens the main form.
        Timer.Interval = 20
        Timer.Start()
    End Sub

    Private Sub OnTimeTick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Opacity < 1 Then
            Opacity += 1
        Else
            CType(sender, Timer).Stop()
            ' The timer is only reachable through sender, so the handler stops it from there.
            CType(sender, Timer).Enabled = False
            RunMainForm()
        End If
    End Sub

End Class
