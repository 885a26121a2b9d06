''' <summary>
''' Shows an exception's message and stack trace, separated by a blank line, in a read-only box
''' under the given caption; Close dismisses the form.
''' </summary>
Public Class ExceptionForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByVal e As Exception, ByVal caption As String)
        InitializeComponent()

        tbText.Text = e.Message & ControlChars.CrLf & ControlChars.CrLf & e.StackTrace
        Me.Text = caption
    End Sub

    Private Sub bnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnClose.Click
        Me.Close()
    End Sub
End Class
