' Checks the Unregister program end to end. Each test seeds a registry folder, starts a loopback
' HTTP listener and runs the program in its own mount namespace. It then inspects the registry
' folder and the request lines the listener kept. Run points the vendor host name at an address
' through a private hosts file, so the tests control whether the vendor looks reachable without
' changing the machine's own settings. The listener must be started before Run, because the
' program runs to completion inside the Using block and its requests are read afterwards.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Xunit

Public Class UnregisterTests

    Private Const Version As String = "SOFTWARE\PelteRia\PelteRia\2.0.0.0\"

    ' A server on 127.0.0.1:80 that answers every request and keeps its request lines.
    Private Class LocalServer
        Implements IDisposable
        Public ReadOnly Requests As New List(Of String)
        ''' <summary>
        ''' Binds port 80 on loopback, so a second LocalServer could not start while one is open.
        ''' </summary>
        Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 80)

        Public Sub New()
            listener.Start()
            Dim t As New Thread(AddressOf Serve)
            t.IsBackground = True
            t.Start()
        End Sub

        Private Sub Serve()
            Try
                Do
                    ' Handles one connection at a time. Using closes the client even when Continue
                    ' Do skips an empty connection. Stop in Dispose makes AcceptTcpClient throw,
                    ' which ends the loop through the silent Catch.
                    Using client As TcpClient = listener.AcceptTcpClient()
                        Dim reader As New StreamReader(client.GetStream())
                        Dim line As String = reader.ReadLine()
                        If line Is Nothing Then Continue Do
                        SyncLock Requests
                            Requests.Add(line)
                        End SyncLock
                        ' Skips the headers up to the blank line. At end of stream ReadLine gives
                        ' Nothing, which VB compares as equal to "", so the loop also ends there.
                        Do While reader.ReadLine() <> ""
                        Loop
                        Dim answer() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: 0" & vbCrLf & vbCrLf)
                        client.GetStream().Write(answer, 0, answer.Length)
                    End Using
                Loop
            Catch ex As Exception
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Stop()
        End Sub
    End Class

    ' Runs Unregister as its users do, with vendor-site.example mapped to the given address for
    ' its process alone (a private mount namespace with its own hosts file).
    Private Sub Run(ByVal registry As String, ByVal vendorAddress As String, ByVal url As String)
        Dim exe As String = InstallProgram("Unregister.exe", Nothing)
        Dim hosts As String = Path.Combine(registry, "hosts")
        File.WriteAllText(hosts, "127.0.0.1 localhost" & vbLf & vendorAddress & " vendor-site.example" & vbLf)
        Dim output As String = Nothing
        ' With exec, the program's own exit code becomes the shell's, so the assertion requires
        ' Unregister itself to exit with 0.
        Assert.Equal(0, RunMono("unshare", "-m sh -c ""mount --bind '" & hosts & "' /etc/hosts && exec mono '" & exe & "' " & url & """", registry, output))
    End Sub

    <Fact>
    Public Sub ErasesTheKeysAndTellsTheVendor()
        Dim registry As String = NewFolder()
        WriteRegistryKey(registry, Version & "Sub1", "ActivationKey", "12345", "RegistrationKey", "AAAAA-BBBBB")
        Using server As New LocalServer()
            Run(registry, "127.0.0.1", "http://vendor-site.example/unregister")

            Assert.Empty(ReadRegistryKey(registry, Version & "Sub1"))
            ' "GET /unregister?id= HTTP/1.1" is 28 characters, the exact length of a request line
            ' with an empty id, so a longer line shows that an id value was sent.
            Assert.Contains(server.Requests, Function(r) r.StartsWith("GET /unregister?id=") AndAlso r.Length > "GET /unregister?id= HTTP/1.1".Length)
        End Using
    End Sub

    <Fact>
    Public Sub KeepsRegistrationWithoutActivationAndSendsNothingWhenTheVendorIsUnreachable()
        Dim registry As String = NewFolder()
        WriteRegistryKey(registry, Version & "Sub1", "RegistrationKey", "AAAAA-BBBBB")
        Using server As New LocalServer()
            ' Nothing listens on 127.0.0.2, so the vendor's host is unreachable.
            Run(registry, "127.0.0.2", "http://127.0.0.1/unregister")

            ' Without an activation key the registration key is expected to stay, unlike the first
            ' test, where both values are erased.
            Assert.Equal("AAAAA-BBBBB", ReadRegistryKey(registry, Version & "Sub1")("RegistrationKey"))
            Assert.Empty(server.Requests)
        End Using
    End Sub

End Class
