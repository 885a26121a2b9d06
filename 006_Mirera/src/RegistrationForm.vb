''' <summary>
''' Trial registration dialog. The Register, Continue, Exit, Get Key and Subscribe buttons each end
''' in one of three ways: closing the dialog, exiting the application, or opening a web page.
''' </summary>
Public Class RegistrationForm
    Inherits BForm

    ''' <summary>
    ''' Built once at construction. Registration.ObtainHashCode supplies the machine code shown to
    ''' the user, and bnGetKey_Click sends the same code to the key site.
    ''' </summary>
    Private CodeText As String = "Call 1 (800) 555 - 0100 or email support@vendor.example if you have any difficulties registering.  " + _
                "Your code: " + Registration.ObtainHashCode()
    ''' <summary>
    ''' Read only once, so the label does not change while the dialog stays open.
    ''' </summary>
    Private DaysText As String = "Days Remaining: " + Registration.DaysUntilExpiration.ToString
#Region "Init interface"
    Private VisibleScreenNum As Integer
    Private MaxStepNum As Integer = 4

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' Must run after InitializeComponent, because the labels and buttons it sets do not exist
        ' before then.
        InitInterface()
    End Sub

    Private Sub InitInterface()
        lbCode.Text = CodeText
        lbDaysRemaining.Text = DaysText
        lbCode.Font = Skin.GetFont("General", "SmallerFont", "", "")
        lbDaysRemaining.Font = Skin.GetFont("General", "BoldFont", "", "")
        ' When no trial days are left, Continue is disabled. The user can then only register or
        ' exit, and any other close is caught by RegistrationForm_Closed.
        If Registration.DaysUntilExpiration = 0 Then
            bnLater.Enabled = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' If the common app-data registry has no FirstRun value yet, the first run is recorded with
    ''' SaveFirstRun(False) before the remaining days are checked. The result is False only when
    ''' DaysUntilExpiration is 0.
    ''' </summary>
    Private Shared Function AllowedRegisterLater() As Boolean

        Dim Key As Microsoft.Win32.RegistryKey = Application.CommonAppDataRegistry
        Dim Value As Object = Key.GetValue("FirstRun", Nothing)
        If Value Is Nothing Then
            Registration.SaveFirstRun(False)
        End If
        If Registration.DaysUntilExpiration = 0 Then Return False Else Return True

    End Function

    Private Function CheckForm() As Boolean
        Dim res As Boolean = True
        Return res
    End Function

    Private Sub bnLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnLater.Click
        ' When the trial has expired, the alert is shown and the whole application exits.
        ' Otherwise only this dialog closes.
        If AllowedRegisterLater() = False Then
            MsgBox.Alert("The evaluation version has expired. Please register.", Me.Text)
            Application.Exit()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub bnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnExit.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' This runs on every close, including after a successful registration, which is why
    ''' IsRegistered is checked. For example, 0 days left and not registered ends the application.
    ''' </summary>
    Private Sub RegistrationForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Registration.DaysUntilExpiration = 0 And Registration.IsRegistered = False Then Application.Exit()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Auxilary.OpenWebPage("http://www.vendor.example")
    End Sub

    Private Sub bnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnRegister.Click
        ' A cancelled subscription blocks both registration and trial extension before any key is
        ' checked.
        If Registration.IsSubscribed = Registration.SubscriptonStatus.sbscrCANCELLED Then
            MsgBox.Alert("Subscription is cancelled!", Me.Text)
        Else
            ' If the key pair fails CheckRegCode, the dialog stays open and no message is shown.
            If Registration.CheckRegCode(tbRegKey.Text, tbActKey.Text) Then
                ' An extension key resets the trial and is recorded as used, so the same
                ' activation number cannot extend the trial twice. Any other valid key is saved as
                ' the registration.
                If Registration.IsExtentionKey(tbActKey.Text) Then
                    If Registration.IsActivationKeyUsed(tbActKey.Text) Then
                        MsgBox.Alert("This activation key has already been used for extending trial period!", Me.Text)
                    Else
                        Registration.SaveFirstRun(True)
                        Registration.AddActivationKeyToUsed(tbActKey.Text)
                        MsgBox.Alert("The trial period is successfully restored to 30 days!", Me.Text)
                        Me.Close()
                    End If
                Else
                    Registration.SaveRegKey(tbRegKey.Text)
                    Registration.SaveActKey(tbActKey.Text)
                    MsgBox.Alert("The registration has completed successfully!", Me.Text)
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub bnGetKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnGetKey.Click
        ' Every field except code and activationKey is sent empty, and the activation number is
        ' appended exactly as typed.
        Auxilary.OpenWebPage(System.Configuration.ConfigurationSettings.AppSettings("RegistrationURL") & _
                            "?name=&company=&address1=&address2=&city=&state=&country=&zip=&phone=&email=&code=" & _
                            Registration.ObtainHashCode() & "&activationKey=" & tbActKey.Text)
    End Sub

    Private Sub bnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnNext.Click
        ' The purchase page address comes from the PurchaseURL app setting.
        Auxilary.OpenWebPage(System.Configuration.ConfigurationSettings.AppSettings("PurchaseURL"))
    End Sub

End Class
