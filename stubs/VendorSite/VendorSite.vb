' Stand-in for the vendor's web site, which can't be had here: it serves on this machine what
' Mirera asks of it, and records each request it gets (one line each, on the console and in the
' log file).
'   /subscription    the subscription and file-list service: it is a billing service, and it
'                    answers that this copy is not subscribed ("NO")
'   /prices/<file>   the price-update files (update2736.csv and the files it lists) from a folder
'   /WebRegistration/SetSubscription.aspx   the subscription cancel (reached as a proxy, through
'                    http_proxy, since the program names that host itself): "1", done
'   anything else    a plain page (purchase, registration, data partners)
'     mono VendorSite.exe <prefix, e.g. http://localhost:8731/> <price files folder> <log file>
Imports System.IO
Imports System.Net
Imports System.Text

Module VendorSite

    Sub Main(ByVal args() As String)
        Dim listener As New HttpListener()
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("Serving " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim url As Uri = context.Request.Url
            Dim line As String = context.Request.HttpMethod & " " & context.Request.RawUrl
            Console.WriteLine(line)
            File.AppendAllText(args(2), line & vbLf)
            Dim path As String = url.AbsolutePath
            Dim body() As Byte
            If path.EndsWith("/subscription") Then
                body = Encoding.ASCII.GetBytes("NO" & vbCrLf)
            ElseIf path.StartsWith("/prices/") Then
                Dim file As String = IO.Path.Combine(args(1), IO.Path.GetFileName(path))
                If Not IO.File.Exists(file) Then
                    context.Response.StatusCode = 404
                    body = New Byte() {}
                Else
                    body = IO.File.ReadAllBytes(file)
                End If
            ElseIf path.EndsWith("/SetSubscription.aspx") Then
                body = Encoding.ASCII.GetBytes("1" & vbCrLf)
            Else
                body = Encoding.ASCII.GetBytes("<html><body>" & WebUtility.HtmlEncode(path) & "</body></html>")
            End If
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub

End Module
