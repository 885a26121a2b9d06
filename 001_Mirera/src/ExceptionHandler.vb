Public Class ExceptionHandler
    ''' <summary>
    ''' Caption for both dialogs, set once by the constructor.
    ''' </summary>
    Dim ApplicationTitle As String = ""

    Public Sub New(ByVal appTitle As String)
      ApplicationTitle = appTitle
    End Sub


    ''' <summary>
    ''' The signature fits Application.ThreadException. Overflow errors get a short message box, and
    ''' any other exception opens ExceptionForm modally.
    ''' </summary>
    Public Sub ThreadExceptionEventHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
      If TypeOf e.Exception Is OverflowException Then
        MessageBox.Show("Value is too small or too big", ApplicationTitle, _
              MessageBoxButtons.OK, MessageBoxIcon.Error)
      Else
        Dim a As New ExceptionForm(e.Exception, ApplicationTitle & " - Unhandled Error Occured")
        a.ShowDialog()
      End If
    End Sub

  End Class
