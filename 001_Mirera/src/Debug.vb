Imports System.Data.OleDb
Public Class Debug

#Region "Methods"

    ''' <summary>
    ''' Builds a report of the exception's type, message and source and shows it through
    ''' MsgBox.Failure; a non-Nothing addition is labeled as the failing query for an OleDbException
    ''' and as a code point for any other exception.
    ''' </summary>
    Public Shared Sub Track(ByVal ex As Exception, _
                            Optional ByVal addition As Object = Nothing)
        Dim s As String = "Exception Type: " + ex.GetType.ToString() + ControlChars.CrLf + _
                         ControlChars.CrLf + "Message: " + ex.Message + ControlChars.CrLf + _
                         ControlChars.CrLf + "Source: " + ex.Source + ControlChars.CrLf

        If Not addition Is Nothing Then
            If TypeOf ex Is OleDbException Then
                s += ControlChars.CrLf + "Problem Query:" + ControlChars.CrLf + addition.ToString()
            Else
                s += ControlChars.CrLf + "Code Point: " + addition.ToString()
            End If
        End If

        MsgBox.Failure(s)
    End Sub


    ''' <summary>
    ''' Shows the text as an error and, only when isCritical is True, ends the application after the
    ''' user closes the box.
    ''' </summary>
    Public Shared Sub CatchError(ByVal ex As String, _
                                Optional ByVal isCritical As Boolean = False)
        MsgBox.Failure(ex)
        If isCritical Then
            Application.Exit()
        End If
    End Sub
#End Region

End Class
