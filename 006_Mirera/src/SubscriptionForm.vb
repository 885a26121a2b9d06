Imports DotNetWidgets

Partial Public Class SubscriptionForm

#Region " Vars "
    Dim VisibleScreenNum As Integer
#End Region

    ' the form instance so controls can access it
    Public Shared This As SubscriptionForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        This = Me
        InitInterface()
    End Sub

#Region " Init Interface "
    Private MaxStepNum As Integer = 4
    Private Sub InitInterface()
    End Sub
#End Region

#Region " Check Form "
    Private Function CheckForm() As Boolean
        Return True
    End Function
#End Region

    Private Sub bnLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnLater.Click
        Me.Close()
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The purchase address comes from the PurchaseURL app setting rather than the form. Only
        ' the link area set in the designer raises this event.
        Auxilary.OpenWebPage(System.Configuration.ConfigurationSettings.AppSettings("PurchaseURL"))
    End Sub
End Class
