' Tests the subscription, registration and price update code against servers on port 8731, the
' port the program's settings name. Site runs a separate site program under mono that serves a
' price folder and logs requests to a file. PaidService instead answers fixed texts per path from
' inside the test process. Both bind the same port, so only one may run at a time, and each is
' disposed before the next starts. Registration keeps shared state, so the test that changes
' RegKey sets it back to an empty key before it ends.
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Threading
Imports Mirera
Imports Xunit

Public Class VendorTests

    ' The vendor site's stand-in on the port that the program's settings name, serving the price
    ' files of the folder; its log lists the requests it got.
    Private Class Site
        Implements IDisposable
        Public ReadOnly Log As String = Path.Combine(NewFolder(), "requests.log")
        Private ReadOnly Process As Process

        Public Sub New(ByVal prices As String)
            Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VendorSite.exe") & """ http://+:8731/ """ & prices & """ """ & Log & """")
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            Process = Process.Start(psi)
            ' Blocks until the site program writes its first output line, so no request is sent
            ' before that line appears.
            Process.StandardOutput.ReadLine()
        End Sub

        Public Function Requests() As String
            ' A missing log is read as no requests at all.
            Return If(File.Exists(Log), File.ReadAllText(Log), "")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Waiting for exit after the kill makes sure the process is gone before the next
            ' server takes the port.
            Process.Kill()
            Process.WaitForExit()
        End Sub
    End Class

    ' A paid subscription service of the tests' own on the settings' port: it answers each path
    ' with the text given for it.
    Private Class PaidService
        Implements IDisposable
        Private ReadOnly Listener As New HttpListener()

        Public Sub New(ByVal answers As Dictionary(Of String, String))
            Listener.Prefixes.Add("http://+:8731/")
            Listener.Start()
            Dim serve As New Thread(Sub()
                                        Try
                                            Do
                                                ' GetContext throws once Dispose stops the listener,
                                                ' and the empty Catch then ends the thread.
                                                Dim context As HttpListenerContext = Listener.GetContext()
                                                Dim answer As String = Nothing
                                                Dim body() As Byte = Text.Encoding.ASCII.GetBytes(If(answers.TryGetValue(context.Request.Url.AbsolutePath, answer), answer, ""))
                                                ' TryGetValue leaves answer as Nothing for an
                                                ' unknown path, which then gets status 404 with an
                                                ' empty body.
                                                If answer Is Nothing Then context.Response.StatusCode = 404
                                                context.Response.OutputStream.Write(body, 0, body.Length)
                                                context.Response.Close()
                                            Loop
                                        Catch ex As Exception
                                        End Try
                                    End Sub)
            serve.IsBackground = True
            serve.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Listener.Stop()
            Listener.Close()
        End Sub
    End Class

    Private Shared Function Answers(ByVal subscription As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"/subscription", subscription}}
    End Function

    <Fact>
    Public Sub SubscriptionRepliesAreRead()
        ' Each reply text is paired with the status IsSubscribed should report. A YES counts only
        ' when its file list ends with a line holding a dot, so the same YES without that line is
        ' unknown.
        Dim replies As New Dictionary(Of String, Registration.SubscriptonStatus) From {
            {"YES" & vbCrLf & "a.csv" & vbCrLf & "b.csv" & vbCrLf & ".", Registration.SubscriptonStatus.sbscrYES},
            {"YES" & vbCrLf & "a.csv", Registration.SubscriptonStatus.sbscrUNKNOWN},
            {"NO.", Registration.SubscriptonStatus.sbscrNO},
            {"CANCELLED", Registration.SubscriptonStatus.sbscrCANCELLED},
            {"MAYBE", Registration.SubscriptonStatus.sbscrUNKNOWN}}
        For Each reply As KeyValuePair(Of String, Registration.SubscriptonStatus) In replies
            Using New PaidService(Answers(reply.Key))
                Assert.Equal(reply.Value, Registration.IsSubscribed)
                Dim files As New GetPriceUpdateFiles()
                files.URLcheck = "http://localhost:8731/subscription"
                files.GetFiles()
                ' The expected State is picked by the reply's position in Keys. The full YES gives
                ' 0, the unterminated YES and MAYBE give 3, NO. gives 1 and CANCELLED gives 2.
                Assert.Equal(New Integer() {0, 3, 1, 2, 3}(replies.Keys.ToList().IndexOf(reply.Key)), files.State)
            End Using
        Next
        ' The file list is still the one from the first reply, so the later YES without its
        ' closing dot did not replace it.
        Assert.Equal(New String() {"a.csv", "b.csv"}, Registration.FileNameURI)
        ' With no service at all the state is unknown.
        Assert.Equal(Registration.SubscriptonStatus.sbscrUNKNOWN, Registration.IsSubscribed)
    End Sub

    <Fact>
    Public Sub APaidUpdateTakesTheSuppliersPrices()
        ShowMain()
        AddParts()
        Globals.DBHandle.Execute("UPDATE parts SET supplier_code='SUP-1' WHERE title='Stud'")
        ' The program downloads into its own folder's Database\<n>.TMP.
        Dim own As String = Path.Combine(Application.StartupPath, "Database")
        ' Only a folder this test created is deleted in Finally, so a Database folder that already
        ' existed is left alone.
        Dim made As Boolean = Not Directory.Exists(own)
        Directory.CreateDirectory(own)
        Try
            Using New PaidService(New Dictionary(Of String, String) From {
                    {"/subscription", "YES" & vbCrLf & "prices" & vbCrLf & "."},
                    {"/prices/update2736.csv", "a.csv" & vbCrLf},
                    {"/prices/a.csv", "SUP-1,12.5" & vbCrLf & "SUP-9,3" & vbCrLf}})
                Dim update As New InitialUpdatesForm()
                update.UpdateURL = "http://localhost:8731/prices/"
                update.Show()
                Dim until As Date = Date.Now.AddSeconds(20)
                ' Pumps messages so the form can run its handlers and enable btNextStep1. The
                ' 20-second limit keeps a stuck update from hanging the test.
                While Not update.btNextStep1.Enabled AndAlso Date.Now < until
                    Application.DoEvents()
                    Thread.Sleep(50)
                End While
                Click(update, "btNextStep1")
                Assert.Contains("Parts Updated:      1", update.tbResults.Text)
                update.Close()
            End Using
        Finally
            If made Then Directory.Delete(own, True)
        End Try
        Assert.Equal("12.5", Scalar("SELECT unit_cost FROM parts WHERE title='Stud'"))
        ' The update is expected to be recorded with the update URL as its supplier name.
        Assert.Equal("http://localhost:8731/prices/", Scalar("SELECT supplier_name FROM price_updates"))
    End Sub

    <Fact>
    Public Sub SignUpAndCancelFollowTheServicesAnswer()
        ShowMain()
        Using dialogs As New Dialogs()
            ' With no server on the port, SignUp is expected to show the connection message.
            ' Cancel with an empty key should show the register-first message, and Cancel with a
            ' key while Site runs the not-subscribed message, in that order in Seen.
            Registration.SignUp()
            Registration.RegKey = ""
            Registration.Cancel()
            Registration.RegKey = "AAAAA-BBBBB-CCCCC-DDDDD"
            Using New Site(NewFolder())
                Registration.Cancel()
            End Using
            ' Clears the key so later tests do not start with this test's registration key.
            Registration.RegKey = ""
            Assert.Equal("Please connect to the Internet first.", dialogs.Seen(0))
            Assert.StartsWith("First you must register this program", dialogs.Seen(1))
            Assert.Contains("is not currently subscribed", dialogs.Seen(2))
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationShowsTheCodeAndIgnoresAWrongKey()
        ShowMain()
        Dim register As New RegistrationForm()
        register.Show()
        Assert.Contains(Registration.ObtainHashCode(), register.lbCode.Text)
        Assert.Equal("Days Remaining: " & Registration.DaysUntilExpiration, register.lbDaysRemaining.Text)

        register.tbActKey.Text = "12345"
        register.tbRegKey.Text = "AAAAA-BBBBB-CCCCC-DDDDD"
        Using dialogs As New Dialogs()
            ' A key pair the program rejects must give no message at all and leave the form open
            ' and the program unregistered.
            Click(register, "bnRegister")
            Assert.Empty(dialogs.Seen)
        End Using
        Assert.True(register.Visible)
        Assert.False(Registration.IsRegistered)
        Click(register, "bnLater")
        Assert.False(register.Visible)
    End Sub

    <Fact>
    Public Sub AnExtensionNumberCountsOnce()
        ' A fresh GUID makes the number unique, so it cannot already be among the used keys when
        ' the test starts.
        Dim number As String = "EXT" & Guid.NewGuid().ToString("N") & "1"
        Assert.True(CBool(Registration.IsExtentionKey(number)))
        Assert.False(Registration.IsActivationKeyUsed(number))
        Registration.AddActivationKeyToUsed(number)
        Assert.True(Registration.IsActivationKeyUsed(number))
    End Sub

    <Fact>
    Public Sub AnUnpaidUpdateOpensTheSubscriptionPage()
        ShowMain()
        ' The site is given an empty price folder. The test expects the update to ask for
        ' /subscription first and then show a message about subscribing.
        Using site As New Site(NewFolder())
            Dim update As New InitialUpdatesForm()
            update.UpdateURL = "http://localhost:8731/prices/"
            Using dialogs As New Dialogs()
                update.Show()
                Dim until As Date = Date.Now.AddSeconds(20)
                ' Waits for the first dialog, at most 20 seconds, pumping messages so the form's
                ' handlers can run.
                While dialogs.Seen.Count = 0 AndAlso Date.Now < until
                    Application.DoEvents()
                    Thread.Sleep(50)
                End While
                ' Lower-casing and matching only "subscri" accepts both subscribe and subscription
                ' wording in any of the shown messages.
                Assert.Contains("subscri", String.Join(" ", dialogs.Seen).ToLower())
            End Using
            ' The logged line must hold a query after the path, so a request without parameters
            ' would not match.
            Assert.Contains("GET /subscription?", site.Requests())
        End Using
    End Sub

End Class
