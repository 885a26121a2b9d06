Public Class BNumericTextBox
    Inherits BTextBox
     
    Private _Text As String = ""
    Private IsEditing As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub cTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        'prevent all characters except the backspace
        e.Handled = True
        ' Accepts digits, a decimal point only when the text has none yet, and Backspace; e.g.
        ' typing a second point into 3.5 is rejected.
        e.Handled = Not (IsNumeric(e.KeyChar) Or (e.KeyChar = "." And Not InStr(Me.Text, ".") <> 0))
        If e.KeyChar = ChrW(8) Then e.Handled = False

    End Sub

  
End Class
