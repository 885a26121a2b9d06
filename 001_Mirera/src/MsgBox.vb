Public Class MsgBox

#Region "Methods"

    ''' <summary>
    ''' Returns True only when the user picks Yes, which is also the default button; a missing title
    ''' becomes the application name.
    ''' </summary>
    Public Shared Function Ask(ByVal msg As String, _
                               Optional ByVal title As String = Nothing) As Boolean
        If (title Is Nothing) Then
            title = Globals.AppName
        End If

        Return MessageBox.Show(msg, title, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes
    End Function

     ''' <summary>
     ''' Unlike the other prompts, a supplied title is prefixed with the application name and a
     ''' dash, so a title of Save shows as the application name, " - ", then Save.
     ''' </summary>
     Public Shared Sub Alert(ByVal msg As String, _
                            Optional ByVal title As String = Nothing)
        If (title Is Nothing) Then
            title = Globals.AppName
        Else
            title = Globals.AppName & " - " & title
        End If
        MessageBox.Show(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Public Shared Sub Inform(ByVal msg As String, _
                            Optional ByVal title As String = Nothing)
        If (title Is Nothing) Then
            title = Globals.AppName
        End If

        MessageBox.Show(msg, title, MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Used by Debug.Track and Debug.CatchError to show errors with the error icon.
    ''' </summary>
    Public Shared Sub Failure(ByVal msg As String, _
                             Optional ByVal title As String = Nothing)
        If (title Is Nothing) Then
            title = Globals.AppName
        End If

        MessageBox.Show(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Shows the object's ToString text under the fixed caption Debugging Message! with only an OK
    ''' button.
    ''' </summary>
    Public Shared Sub S(ByVal o As Object, _
                            Optional ByVal title As String = Nothing)
        If (title Is Nothing) Then
            title = Globals.AppName
        End If

        MessageBox.Show(o.ToString, "Debugging Message!")
    End Sub

#End Region

End Class
