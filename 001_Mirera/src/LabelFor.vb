Imports System.Windows.Forms
''' <summary>
''' Label that works the button in Btn: pressing the label flattens and focuses the button, and
''' releasing it inside the label restores the button and clicks it.
''' </summary>
Public Class LabelFor : Inherits Label
    Public Btn As Button

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal targetButton As Button)
        MyBase.New()
        Me.Btn = targetButton
    End Sub

    Private Sub _MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        Btn.FlatStyle = FlatStyle.Flat
        Btn.Focus()
    End Sub

    Private Sub _MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        Btn.FlatStyle = FlatStyle.Standard
        ' A release counts only strictly inside the label, so releasing at x = 0 does not click.
        If e.X > 0 And e.X < Me.Width And e.Y > 0 And e.Y < Me.Height Then Btn.PerformClick()
    End Sub
End Class
