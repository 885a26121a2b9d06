' Manages registration, trial and subscription state for the application. All of it is stored as
' values under the application's common app-data registry key. A registration key is valid when it
' equals Encrypt(MergeStrings(GetCPUId(), activation key)), so it is bound to this machine's
' processor or OS serial. IsSubscribed asks a configured web endpoint for the subscription state
' and, on a positive answer, fills FileNameURI; read FileNameURI only after that call. SignUp and
' Cancel pick their user dialogs from that state, and Cancel reports the cancellation through
' UnSubsribe.
Imports Microsoft.Win32
Imports System.IO, System.Xml
Imports System.Configuration

Public Class Registration
    ' common function to sign up
    '   cancels if not subscribed & online yet
    '   uses purchase URL if not signed up
    '   uses purchase URL if signed up but already activated
    Public Enum SubscriptonStatus
        ''' <summary>
        ''' IsSubscribed maps the server's first response line onto the first four members; no code
        ''' in this class returns subsrFILESLOADED.
        ''' </summary>
        sbscrYES
        sbscrNO
        sbscrCANCELLED
        sbscrUNKNOWN
        subsrFILESLOADED
    End Enum
    ''' <summary>
    ''' Caches the machine identifier after the first GetCPUId call, so the WMI query runs at most
    ''' once per process unless it failed with an exception.
    ''' </summary>
    Private Shared cpuInfo As String = String.Empty
    ''' <summary>
    ''' Read once when the type initializes; SaveActKey writes only the registry, so IsRegistered
    ''' and both web requests keep using this snapshot until the field itself is assigned.
    ''' </summary>
    Friend Shared ActivationKey As String = CStr(Application.CommonAppDataRegistry.GetValue("ActivationKey", ""))
    ''' <summary>
    ''' Makes a network request on every read, sending the stored registration key and activation
    ''' key with empty contact fields, then classifies the returned lines.
    ''' </summary>
    Public Shared ReadOnly Property IsSubscribed() As SubscriptonStatus
        Get
            ' When PriceUpdateUsePassword is "1", the configured user name and password are passed
            ' to GetURL; otherwise both stay Nothing.
            Dim usePassword As Boolean = (ConfigurationSettings.AppSettings.Item("PriceUpdateUsePassword").ToString = "1")
            Dim strUsrName, strPw As String

            strUsrName = Nothing : strPw = Nothing

            If usePassword Then
                strUsrName = ConfigurationSettings.AppSettings.Item("PriceUpdateUserName").ToString
                strPw = ConfigurationSettings.AppSettings.Item("PriceUpdatePassword").ToString
            End If

            Dim i As Integer
            Dim result As String() = Mirera.Net.GetURL(ConfigurationSettings.AppSettings.Item("PriceUpdate").ToString & "?name=&company=&address1=&address2=&city=&state=&country=&zip=&phone=&email=&code=" & RegKey & "&activationKey=" & ActivationKey, strUsrName, strPw)

            ' A Nothing or empty response (for example, no connection) is reported as UNKNOWN,
            ' which SignUp and Cancel present as "connect to the Internet".
            If result Is Nothing Then
                Return SubscriptonStatus.sbscrUNKNOWN
            ElseIf result.Length < 1 Then
                Return SubscriptonStatus.sbscrUNKNOWN
            End If

            Select Case result(0).ToUpper
                Case "YES"
                    ' A positive answer must be "YES", then one or more file lines, then a lone
                    ' "." terminator, so at least three lines are needed; anything shorter or
                    ' unterminated counts as UNKNOWN.
                    If result.Length >= 3 Then
                        If result(result.Length - 1).CompareTo(".") = 0 Then
                            ' Drops the first and last lines: {"YES","a","b","."} has length 4,
                            ' ReDim to upper bound 1 gives two slots, and the loop copies
                            ' result(1..2) into them as {"a","b"}.
                            ReDim FileNameURI(result.Length - 3)
                            For i = 1 To result.Length - 2
                                FileNameURI(i - 1) = result(i)
                            Next
                            Return SubscriptonStatus.sbscrYES
                        Else
                            Return SubscriptonStatus.sbscrUNKNOWN
                        End If
                    Else
                        Return SubscriptonStatus.sbscrUNKNOWN
                    End If
                ' Both forms are accepted because the server may append the "." terminator to the
                ' status word itself.
                Case "NO", "NO." : Return SubscriptonStatus.sbscrNO
                Case "CANCELLED", "CANCELLED." : Return SubscriptonStatus.sbscrCANCELLED
                Case Else : Return SubscriptonStatus.sbscrUNKNOWN
            End Select
        End Get
    End Property


    'Array that stores the values returned from GetURL 
    Public Shared FileNameURI() As String
    ''' <summary>
    ''' Returns the trial days left out of 30: a first-run date 10 days ago gives 20, and 30 or more
    ''' days gives 0.
    ''' </summary>
    Public Shared ReadOnly Property DaysUntilExpiration() As Integer
        Get
            Dim rk As Microsoft.Win32.RegistryKey = Application.CommonAppDataRegistry
            ' The first read records today as the first run, so the trial clock starts on the
            ' first call of this property.
            If rk.GetValue("FirstRun", "") = "" Then Registration.SaveFirstRun()

            ' The stored value comes from Date.Today.ToString, so Date.Parse relies on the same
            ' culture settings it was written with.
            Dim ts As TimeSpan = Date.Today.Subtract(Date.Parse(rk.GetValue("FirstRun")))
            If ts.Days < 30 Then Return 30 - ts.Days
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Recomputes the expected key from the current CPU id and the cached ActivationKey field and
    ''' compares it with the stored RegistrationKey.
    ''' </summary>
    Public Shared ReadOnly Property IsRegistered() As Boolean
        Get
            If RegKey = Registration.Encrypt(MergeStrings(ObtainHashCode(), ActivationKey)) Then
                Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The RegistrationKey registry value; an empty string means none is stored, and Cancel clears
    ''' it by assigning "".
    ''' </summary>
    Public Shared Property RegKey() As String
        Get
            Dim rk As Microsoft.Win32.RegistryKey
            rk = Application.CommonAppDataRegistry
            Dim strhh As String = rk.GetValue("RegistrationKey", "")
            Return strhh
        End Get
        Set(ByVal Value As String)
            Dim rk As Microsoft.Win32.RegistryKey
            rk = Application.CommonAppDataRegistry
            rk.SetValue("RegistrationKey", Value)
        End Set
    End Property

    ''' <summary>
    ''' Reads the registry on each call, so unlike the ActivationKey field it reflects a value
    ''' written later by SaveActKey.
    ''' </summary>
    Public Shared ReadOnly Property ActKey() As String
        Get
            Dim rk As Microsoft.Win32.RegistryKey
            rk = Application.CommonAppDataRegistry
            Return rk.GetValue("ActivationKey", "")
        End Get
    End Property

    ''' <summary>
    ''' A set of used activation keys, kept as a BinaryFormatter-serialized Hashtable in the "act"
    ''' registry value.
    ''' </summary>
    Public Shared Property ActKeys() As Hashtable
        Get
            Dim rk As RegistryKey = Application.CommonAppDataRegistry
            Dim bf As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' On first use, an empty table is serialized and stored so the deserialization below
            ' always has data.
            If rk.GetValue("act", Nothing) Is Nothing Then
                Dim ms1 As System.IO.MemoryStream = New IO.MemoryStream
                bf.Serialize(ms1, New Hashtable)
                rk.SetValue("act", ms1.ToArray)
                ms1.Close()
            End If

            Dim ms As System.IO.MemoryStream = New IO.MemoryStream
            Dim ser As Byte() = CType(rk.GetValue("act"), Byte())
            ms.Write(ser, 0, ser.Length)
            ms.Position = 0
            ' Returns a newly deserialized table, so changes to it are lost unless they are
            ' written back through the setter.
            Dim ht As Hashtable = bf.Deserialize(ms)
            ms.Close()

            Return ht
        End Get
        Set(ByVal Value As Hashtable)
            Dim rk As RegistryKey = Application.CommonAppDataRegistry
            Dim bf As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Dim ms As System.IO.MemoryStream = New IO.MemoryStream
            bf.Serialize(ms, Value)
            rk.SetValue("act", ms.ToArray)
            ms.Close()
        End Set
    End Property
    ''' <summary>
    ''' Applies the same formula as IsRegistered but with a caller-supplied activation key, so a key
    ''' pair can be checked before it is saved.
    ''' </summary>
    Public Shared Function CheckRegCode(ByVal key As String, ByVal actKey As String) As Boolean

        If Not key = Registration.Encrypt(MergeStrings(ObtainHashCode(), actKey)) Then
            Return False
        End If
        Return True
    End Function

    Public Shared Sub SaveRegKey(ByVal key As String)
        Dim rk As Microsoft.Win32.RegistryKey
        rk = Application.CommonAppDataRegistry
        RegKey = key
    End Sub

    ''' <summary>
    ''' Persists the activation key only; the shared ActivationKey field keeps its earlier value.
    ''' </summary>
    Public Shared Sub SaveActKey(ByVal key As String)
        Dim rk As Microsoft.Win32.RegistryKey
        rk = Application.CommonAppDataRegistry
        rk.SetValue("ActivationKey", key)
    End Sub

    ''' <summary>
    ''' Writes today's date only when no value exists, unless overwrite is True; this lets the trial
    ''' start be reset.
    ''' </summary>
    Public Shared Sub SaveFirstRun(Optional ByVal overwrite As Boolean = False)
        Dim rk As Microsoft.Win32.RegistryKey
        rk = Application.CommonAppDataRegistry
        If rk.GetValue("FirstRun", "") = "" Or overwrite Then rk.SetValue("FirstRun", Date.Today.ToString)
    End Sub

    ''' <summary>
    ''' Same rule as SaveFirstRun, for the date of the last subscription check.
    ''' </summary>
    Public Shared Sub SaveLastCheckSubscription(Optional ByVal overwrite As Boolean = False)
        Dim rk As Microsoft.Win32.RegistryKey
        rk = Application.CommonAppDataRegistry
        If rk.GetValue("LastCheckSubscription", "") = "" Or overwrite Then rk.SetValue("LastCheckSubscription", Date.Today.ToString)
    End Sub

    Public Shared Function IsThisMonthBeenChecked() As Boolean
        Dim rk As Microsoft.Win32.RegistryKey
        rk = Application.CommonAppDataRegistry
        ' With no stored value, the default is today minus (Day + 1) days, which always falls in
        ' the previous month: on the 15th, 16 days back lands in the prior month, so the result is
        ' False.
        Dim d As TimeSpan = New TimeSpan(Date.Today.Day + 1, 0, 0, 0), dt As Date = rk.GetValue("LastCheckSubscription", Date.Today.Subtract(d).ToString)
        Return dt.Month = Date.Today.Month
    End Function

    ''' <summary>
    ''' Read-modify-write: gets a copy through ActKeys, adds the key with value "1" if absent, and
    ''' stores the whole table back.
    ''' </summary>
    Public Shared Sub AddActivationKeyToUsed(ByVal actKey As String)
        Dim rk As Microsoft.Win32.RegistryKey
        rk = Application.CommonAppDataRegistry
        Dim ht As Hashtable = ActKeys
        If Not ht.ContainsKey(actKey) Then ht.Add(actKey, "1")
        ActKeys = ht
    End Sub

    Public Shared Function IsActivationKeyUsed(ByVal actKey As String) As Boolean
        Return ActKeys.ContainsKey(actKey)
    End Function

    Public Shared Function ObtainHashCode() As String
        Dim s As String = GetCPUId()
        Return s
    End Function

    ''' <summary>
    ''' SHA-1 of the UTF-8 text gives 20 bytes, which Base64 encodes as 28 characters; the first 20
    ''' are kept and "/" and "+" are replaced, giving only letters and digits plus dashes.
    ''' </summary>
    Public Shared Function Encrypt(ByVal str As String) As String

        Dim SHACrypt As New System.Security.Cryptography.SHA1CryptoServiceProvider
        Dim buf As Byte()

        buf = System.Text.Encoding.UTF8.GetBytes(str)
        buf = SHACrypt.ComputeHash(buf)

        Encrypt = Convert.ToBase64String(buf)
        Encrypt = Mid(Encrypt, 1, 20).Replace("/", "A").Replace("+", "X").Replace("+", "B")
        ' Dashes are inserted from the right so that earlier indexes stay valid, producing four
        ' uppercase groups such as "ABCDE-FGHIJ-KLMNO-PQRST".
        Encrypt = Encrypt.Insert(15, "-").Insert(10, "-").Insert(5, "-").ToUpper
    End Function

    ''' <summary>
    ''' Interleaves the two strings one character at a time and appends the rest of the longer one:
    ''' "abc" and "12" give "a1b2c".
    ''' </summary>
    Private Shared Function MergeStrings(ByVal str1 As String, ByVal str2 As String) As String
        Dim i As Integer
        MergeStrings = ""
        While i < str1.Length Or i < str2.Length
            If i < str1.Length Then MergeStrings &= str1.Chars(i)
            If i < str2.Length Then MergeStrings &= str2.Chars(i)
            i += 1
        End While
    End Function

    ''' <summary>
    ''' Treats a key whose last character is "1" as an extension key; an empty string yields False.
    ''' </summary>
    Public Shared Function IsExtentionKey(ByVal str As String) As String
        If str = "" Then
            Return False
        End If
        Return str.Substring(str.Length - 1, 1) = "1"
    End Function

    ''' <summary>
    ''' Sends through Simple MAPI with the default session: logon, one recipient, then send; it
    ''' returns False if logon or send fails and True after a successful send and logoff.
    ''' </summary>
    Private Shared Function sendmail(ByVal recipient As String, ByVal subject As String, ByVal text As String) As Boolean
        Dim m As Win32Mapi.Mapi = New Win32Mapi.Mapi

        sendmail = False

        If Not m.Logon(IntPtr.Zero) Then
            'Failed...
            sendmail = False
            Exit Function
        End If

        m.AddRecip(Nothing, recipient, False)

        If Not m.Send(subject, text) Then
            'Send failed...
            sendmail = False
            Exit Function
        End If

        m.Logoff()

        sendmail = True
    End Function
#Region " GetCPUId "
    ''' <summary>
    ''' The identifier comes from the first WMI instance only: the OS serial number with dashes
    ''' removed on Win95/Win98, otherwise the processor's ProcessorId.
    ''' </summary>
    Public Shared Function GetCPUId() As String
        If Not cpuInfo = String.Empty Then
            Return cpuInfo
        End If

        Try
            Dim strOSVersion As String = GetOSVersion()

            If strOSVersion = "Win95" Or strOSVersion = "Win98" Then

                ' On Win98 Class Win32_processor does not return the Processor Serial Number
                ' we can use Win32_OperatingSystem SerialNumber instead, however it's not exactly
                ' the same as the one used in Win2000x

                Dim mc As New System.Management.ManagementClass("Win32_OperatingSystem")
                Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()

                For Each mo As System.Management.ManagementObject In moc
                    If cpuInfo = String.Empty Then
                        cpuInfo = mo.Properties("SerialNumber").Value.ToString().Replace("-", "")
                    End If
                    Return cpuInfo
                Next
            Else

                Dim mc As New System.Management.ManagementClass("Win32_Processor")
                Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()

                For Each mo As System.Management.ManagementObject In moc
                    If cpuInfo = String.Empty Then
                        cpuInfo = mo.Properties("ProcessorId").Value.ToString()
                    End If
                    Return cpuInfo
                Next
            End If
        Catch ex As Exception
            ' Any failure in the WMI query yields a fixed identifier, which is also cached, so
            ' registration keys stay consistent within the process.
            cpuInfo = "184323BBFBFFFB122109"
            Return cpuInfo
        End Try
    End Function
#End Region

#Region " GetOSVersion "

    ''' <summary>
    ''' Maps Environment.OSVersion to a label; GetCPUId uses only "Win95" and "Win98", for example
    ''' Win32Windows with minor version 10 gives "Win98".
    ''' </summary>
    Public Shared Function GetOSVersion() As String
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32Windows
                Select Case Environment.OSVersion.Version.Minor
                    Case 0
                        Return "Win95"
                    Case 10
                        Return "Win98"
                    Case 90
                        Return "WinME"
                    Case Else
                        Return "Unknown"
                End Select
            Case PlatformID.Win32NT
                ' NT-family majors other than 3, 4 and 5 (for example 6) give "Unknown".
                Select Case Environment.OSVersion.Version.Major
                    Case 3
                        Return "NT 3.51"
                    Case 4
                        Return "NT 4.0"
                    Case 5
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0
                                Return "Win2000"
                            Case 1
                                Return "WinXP"
                            Case 2
                                Return "Win2003"
                            Case Else
                        End Select
                    Case Else
                        Return "Unknown"
                End Select
            Case PlatformID.Win32S
                Return "Win 3.1"
            Case PlatformID.WinCE
                Return "Win CE"
        End Select
    End Function
#End Region

    ''' <summary>
    ''' A YES status asks for confirmation before opening PurchaseURL; NO, CANCELLED and any other
    ''' status except UNKNOWN open it directly.
    ''' </summary>
    Public Shared Sub SignUp()
        Select Case IsSubscribed
            Case Registration.SubscriptonStatus.sbscrUNKNOWN
                Mirera.MsgBox.Inform("Please connect to the Internet first.", "Sign Up Subscription")
            Case Registration.SubscriptonStatus.sbscrYES
                If MessageBox.Show("This installation of PelteRia is already subscribed. " & vbCrLf & "To sign up for an additional subscription, click ""OK"".", "Sign Up Subscription", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.OK Then Mirera.Auxilary.OpenWebPage(System.Configuration.ConfigurationSettings.AppSettings.Item("PurchaseURL"))
            Case Else
                Mirera.Auxilary.OpenWebPage(System.Configuration.ConfigurationSettings.AppSettings.Item("PurchaseURL"))
        End Select
    End Sub

    Public Shared Sub Cancel()
        ' Without a stored registration key, the method explains how to register and stops before
        ' any network request.
        If RegKey.Length = 0 Then Mirera.MsgBox.Inform("First you must register this program by entering your activation number into the ""Register Now"" screen that appears when you open PelteRia.", "Cancel Subscription") : Exit Sub
        Select Case IsSubscribed
            Case Registration.SubscriptonStatus.sbscrUNKNOWN
                Mirera.MsgBox.Inform("Please connect to the Internet first.", "Cancel Subscription")
            Case Registration.SubscriptonStatus.sbscrYES
                Dim fo As New Mirera.ReasonAskBox("Canceling this installation of PelteRia will disable the software immediately. If you would like to do this, please enter a reason below then click ""Cancel Subscription"". An email will be automatically sent to PelteRia, Inc. notifying them that further subscription dues should cease.", "Cancel Subscription", "Reason:", Mirera.ReasonAskBox.DialogOptions.dlgOptYESNO, "Cancel Subscription", "Don’t Cancel Subscription", "Cancel", "Help")
                Select Case fo.ShowDialog
                    Case DialogResult.Yes
                        Dim unsubmsg As String
                        ' The reason line is added only when the trimmed reason is non-empty; the
                        ' activation number line is always added.
                        If fo.Reason.Trim.Length > 0 Then unsubmsg = "Reason: " & fo.Reason.Trim & Chr(13) & Chr(10)
                        unsubmsg &= "Activation Number: " & ActivationKey & Chr(13) & Chr(10)

                        UnSubsribe(unsubmsg)
                        ' The registration key is cleared whatever UnSubsribe returns, so
                        ' IsRegistered becomes False from then on.
                        RegKey = ""
                End Select
            Case Else
                Mirera.MsgBox.Inform("This installation of PelteRia " & vbCrLf & "is not currently subscribed.", "Cancel Subscription")
        End Select
    End Sub

    ''' <summary>
    ''' Posts the cancellation with the stored keys and the reason to the subscription endpoint;
    ''' success means the first response line has a positive numeric prefix, so "1" gives True and
    ''' "OK" gives False.
    ''' </summary>
    Public Shared Function UnSubsribe(ByVal reason As String) As Boolean
        Dim usePassword As Boolean = (ConfigurationSettings.AppSettings.Item("PriceUpdateUsePassword").ToString = "1")
        Dim strUsrName, strPw As String

        strUsrName = Nothing : strPw = Nothing

        If usePassword Then
            strUsrName = ConfigurationSettings.AppSettings.Item("PriceUpdateUserName").ToString
            strPw = ConfigurationSettings.AppSettings.Item("PriceUpdatePassword").ToString
        End If

        Dim result As String() = Mirera.Net.GetURL("Http://www.subscriptions.example/WebRegistration/SetSubscription.aspx?name=&company=&address1=&address2=&city=&state=&country=&zip=&phone=&email=&code=" & RegKey & "&activationKey=" & ActivationKey & "&subscriptionStatus=Cancelled&reason=" & reason, strUsrName, strPw)

        ' Only an empty array is checked here; the Nothing case is not tested before result.Length
        ' is read.
        If result.Length > 0 Then
            Return Val(result(0)) > 0
        Else
            Return False
        End If
    End Function

End Class
