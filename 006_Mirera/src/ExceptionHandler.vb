Imports System.Threading

Public Class ExceptionHandler

    Dim ApplicationTitle As String = ""

    Public Sub New(ByVal appTitle As String)
        ApplicationTitle = appTitle
    End Sub

    ''' <summary>
    ''' Has the signature of an Application.ThreadException handler. Overflow errors, such as a
    ''' number too large for its field, get a short message box; every other exception opens the
    ''' modal ExceptionForm titled with the application title.
    ''' </summary>
    Public Sub ThreadExceptionEventHandler( _
       ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        If TypeOf e.Exception Is OverflowException Then
            MessageBox.Show("Value is too small or too big", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dim ExceptionWindow As New ExceptionForm(e.Exception, ApplicationTitle & " - Unhandled Error Occured")
            ExceptionWindow.ShowDialog()
        End If
    End Sub

End Class
