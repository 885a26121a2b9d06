Public Class ExtendedAskBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The buttons return Yes, No, Ignore for Yes to All and Abort for No to All; Esc gives No.
    ''' </summary>
    Public Sub New(ByVal text As String, Optional ByVal title As String = "")
        Me.New()

        Me.Text = title
        lbText.Text = text
    End Sub

End Class
