Imports System
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32 
''' <summary>
''' Main clears the activation and registration values under every subkey of the product's
''' machine-wide registry key. Then, only if IsConnected reaches the vendor's host, it requests the
''' first command-line argument with the Registration identifier appended as the id query.
''' </summary>
Module Module1
    Sub Main()
        'Erase RegistrationKeys
        Try
            Dim rkLM As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\PelteRia\PelteRia\2.0.0.0", True)
            If Not rkLM Is Nothing Then
                For Each s As String In rkLM.GetSubKeyNames
                    Try
                        Dim rk As RegistryKey = rkLM.OpenSubKey(s, True)
                        ' DeleteValue throws ArgumentException for a missing value, so a subkey
                        ' without ActivationKey keeps its RegistrationKey and the loop moves on.
                        rk.DeleteValue("ActivationKey")
                        rk.DeleteValue("RegistrationKey")
                    Catch ex As ArgumentException

                    End Try
                Next
            End If
        Catch ex As ArgumentException
        End Try

        If IsConnected(3) = False Then
            Exit Sub
        End If
        Dim url As String = System.Environment.GetCommandLineArgs()(1)
        Dim QueryRequest As HttpWebRequest = WebRequest.Create(url$ & "?id=" & Registration.ObtainHashCode())
        Try
            QueryRequest.GetResponse()
        Catch ex As Exception
        End Try
    End Sub
    Public Function IsConnected(ByVal retries As Integer) As Boolean
        Dim myConn As Boolean = False
        Dim client As New TcpClient
        ' With retries of 3 there are at most three attempts; a success reaches Exit For, and a
        ' failure continues.
        For i As Integer = 0 To retries - 1
            Try
                client.Connect("vendor-site.example", 80)
                client.Close()
                myConn = True
            Catch ex As Exception
                Continue For
            End Try
            Exit For
        Next
        Return myConn
    End Function
End Module
