Public Class GetPriceUpdateFiles

    Event Loaded(ByVal ID As Integer, ByVal State As Integer, ByVal FilesInstace As String())
    Event ThreadDone(ByRef objGetFiles As GetPriceUpdateFiles)

    Public URLcheck As String
    Public URI As String
    ''' <summary>
    ''' Result code: 0 means a file list was received, 1 means the service answered NO, 2 means
    ''' CANCELLED, 3 means no usable answer and is the starting value, and 4 is set by LoadFiles.
    ''' </summary>
    Public State As Integer = 3

    Public Files As String() = {}
    Public ID As Integer
    Friend Password As Object
    Friend UserName As Object

    Sub GetFiles()


        Dim Password As String
        Dim UserName As String
        Dim B As Integer

        ' Credentials are read only when this setting is exactly "1". Otherwise the user name and
        ' password passed to Net.GetURL stay Nothing.
        Dim UsePassword As Boolean = (Configuration.ConfigurationSettings.AppSettings("PriceUpdateUsePassword").ToString = "1")

        Try
            If UsePassword Then
                UserName = Configuration.ConfigurationSettings.AppSettings("PriceUpdateUserName").ToString
                Password = Configuration.ConfigurationSettings.AppSettings("PriceUpdatePassword").ToString
            End If

            Dim FileListBuff As String() = Net.GetURL(URLcheck & "?name=&company=&address1=&address2=&city=&state=&country=&zip=&phone=&email=&code=" & Registration.RegKey & "&activationKey=" & Registration.ActivationKey, UserName, Password)
            If FileListBuff Is Nothing Then
                State = 3
                Exit Sub
            End If
            If FileListBuff.Length < 1 Then
                State = 3
                Exit Sub
            End If
            ' The reply's first line is matched without regard to case.
            Select Case FileListBuff(0).ToUpper()

                Case "YES"
                    ' A YES reply must end with a "." line and carry at least one name before it.
                    ' {"YES","a.upd","b.upd","."} gives Files = {"a.upd","b.upd"} and State 0,
                    ' while {"YES","."} has only two lines and gives State 3.
                    If FileListBuff.Length >= 3 Then
                        If FileListBuff(FileListBuff.Length - 1).CompareTo(".") = 0 Then
                            ReDim Files(FileListBuff.Length - 3)
                            For B = 1 To FileListBuff.Length - 2
                                Files(B - 1) = FileListBuff(B)
                            Next

                            State = 0
                        Else
                            State = 3
                        End If
                    Else
                        State = 3
                    End If
                Case "NO", "NO."
                    State = 1
                Case "CANCELLED", "CANCELLED."
                    State = 2
                Case Else
                    State = 3

            End Select
        Catch e As Exception

            Throw e

        Finally
            ' Raised on every exit path, including the early Exit Sub returns and a rethrown
            ' exception, so listeners can read State afterwards.
            RaiseEvent ThreadDone(Me)

            If State = 0 Then
            End If

        End Try

    End Sub

    Sub LoadFiles()
        Dim I As Integer
        For I = 0 To Files.Length - 1


        Next
        State = 4

    End Sub

End Class
