Imports System.IO
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Net

Friend Class Net

    ''' <summary>
    ''' Waits half a second, requests the URI once to confirm it answers, then downloads it to
    ''' filePath with WebClient. Credentials apply only when both name and password are given. Any
    ''' exception, including an HTTP error status or a non-HTTP URI, returns False, and the probe
    ''' response is always closed.
    ''' </summary>
    Public Shared Function DowloadFile(ByVal filePath As String, _
                            ByVal URI As String, _
                            Optional ByVal userName As String = Nothing, _
                                Optional ByVal password As String = Nothing) As Boolean
        Thread.Sleep(500)
        Dim resp As HttpWebResponse = Nothing
        Try

            Dim req As HttpWebRequest = HttpWebRequest.Create(URI)


            If Not userName Is Nothing AndAlso Not password Is Nothing Then
                req.Credentials = New NetworkCredential(userName, password)
            End If

            resp = req.GetResponse

            Dim bc As New WebClient()

            If Not userName Is Nothing AndAlso Not password Is Nothing Then
                bc.Credentials = New NetworkCredential(userName, password)
            End If

            bc.DownloadFile(URI, filePath)

            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not resp Is Nothing Then
                resp.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Requests the URI and returns the reply's lines, or Nothing when no reply comes. Credentials
    ''' apply only when both name and password are given, as in DowloadFile.
    ''' </summary>
    Public Shared Function GetURL(ByVal URI As String, ByVal userName As String, ByVal password As String) As String()
        Try
            Dim req As HttpWebRequest = HttpWebRequest.Create(URI)
            If Not userName Is Nothing AndAlso Not password Is Nothing Then
                req.Credentials = New NetworkCredential(userName, password)
            End If
            Dim lines As New Collections.Generic.List(Of String)
            Using resp As WebResponse = req.GetResponse(), reader As New StreamReader(resp.GetResponseStream())
                Dim line As String = reader.ReadLine()
                While Not line Is Nothing
                    lines.Add(line)
                    line = reader.ReadLine()
                End While
            End Using
            Return lines.ToArray()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
