Public Class BTextBox
    Inherits TextBox


    Sub New()
        MyBase.New()
        'set appearance properties here.
    End Sub

    ''' <summary>
    ''' Runs on every BackColorChanged event of the box and does nothing.
    ''' </summary>
    Sub BTextBox_BackColorChanged(ByVal s As Object, ByVal e As EventArgs) Handles MyBase.BackColorChanged

    End Sub

End Class
