' Keeps licensing state in the application's common-data registry key. That state is a first-run
' date driving a 30-day trial, the registration and activation keys, and a binary-serialized
' Hashtable of activation keys already used. A machine id is read from WMI (the processor id, or
' the OS serial number on Win95/Win98) and cached in a shared field. Registration holds when the
' stored registration key equals Encrypt(MergeStrings(machine id, activation key)). CheckRegCode
' applies the same formula to keys that have not yet been saved.
Imports System.Security.Cryptography
Imports Microsoft.Win32

Public Class Registration

    ''' <summary>
    ''' Read once, when the class is first used. SaveActKey writes only to the registry, so
    ''' IsRegistered keeps using this value, whereas ActKey rereads the registry on every call.
    ''' </summary>
    Private Shared ActivationKey As String = CType(Application.CommonAppDataRegistry.GetValue("ActivationKey", ""), String)
    ''' <summary>
    ''' Cache for GetCPUId. An empty value means no id has been computed yet.
    ''' </summary>
    Private Shared cpuInfo As String = String.Empty
    Public Shared ReadOnly Property DaysUntilExpiration() As Integer
        Get
            Dim ms As RegistryKey = Application.CommonAppDataRegistry
            ' Stamps today's date if nothing is stored, so the trial clock starts the first time
            ' this is read.
            If ms.GetValue("FirstRun", "") = "" Then
                SaveFirstRun()
            End If
            ' Parses the text SaveFirstRun wrote with Date.Today.ToString. For example, 12 elapsed
            ' days return 18, and day 30 or later returns 0.
            Dim elapsed As TimeSpan = Date.Today.Subtract(DateTime.Parse(ms.GetValue("FirstRun")))
            If elapsed.Days < 30 Then
                Return 30 - elapsed.Days
            Else : Return 0
            End If
        End Get
    End Property
    Public Shared ReadOnly Property IsRegistered() As Boolean
        Get
            ' The expected key is recomputed each call from the current machine id and the
            ' ActivationKey field loaded at startup.
            If RegKey = Encrypt(MergeStrings(ObtainHashCode, ActivationKey)) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Public Shared Property RegKey() As String
        Get
            Dim k As RegistryKey = Application.CommonAppDataRegistry
            Dim result As String = k.GetValue("RegistrationKey", "")
            Return result
        End Get
        Set(ByVal Value As String)
            Dim k As RegistryKey = Application.CommonAppDataRegistry
            k.SetValue("RegistrationKey", Value)
        End Set
    End Property
    Public Shared ReadOnly Property ActKey() As String
        Get
            Dim k As RegistryKey = Application.CommonAppDataRegistry
            ' Assigning to the property name sets the return value, read fresh from the registry.
            ActKey = k.GetValue("ActivationKey", "")
        End Get
    End Property
    Public Shared Property ActKeys() As Hashtable
        Get
            Dim k As RegistryKey = Application.CommonAppDataRegistry
            Dim MS As IO.MemoryStream
            Dim BF As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            BF.Binder = New HashtableBinder
            ' The first access seeds "act" with a serialized empty Hashtable, so the read below
            ' always has bytes to deserialize.
            If k.GetValue("act") Is Nothing Then
                MS = New IO.MemoryStream
                BF.Serialize(MS, New Hashtable)
                k.SetValue("act", MS.ToArray)
                MS.Close()
            End If

            MS = New IO.MemoryStream
            Dim b() As Byte = k.GetValue("act")
            MS.Write(b, 0, b.Length)
            MS.Position = 0

            ' The binder limits deserialization to Hashtable, String and Object. Any other type
            ' name in the stored bytes raises SerializationException.
            Dim result As Hashtable = BF.Deserialize(MS)

            MS.Close()
            Return result
        End Get
        Set(ByVal Value As Hashtable)
            Dim k As RegistryKey = Application.CommonAppDataRegistry
            Dim BF As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Dim MS As New IO.MemoryStream
            BF.Serialize(MS, Value)
            k.SetValue("act", MS.ToArray)
            MS.Close()
        End Set
    End Property

    Private Class HashtableBinder
        Inherits Runtime.Serialization.SerializationBinder
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' Matches on the full type name alone; the assembly name plays no part.
            If typeName = GetType(Hashtable).FullName Then Return GetType(Hashtable)
            If typeName = GetType(String).FullName Then Return GetType(String)
            If typeName = GetType(Object).FullName Then Return GetType(Object)
            Throw New Runtime.Serialization.SerializationException("Unexpected type: " & typeName)
        End Function
    End Class

    Public Shared Function CheckRegCode(ByVal key As String, ByVal actKey As String) As Boolean
        ' Uses the same formula as IsRegistered, but with keys supplied by the caller, so a
        ' candidate pair can be checked before SaveRegKey and SaveActKey store it.
        If key <> Encrypt(MergeStrings(ObtainHashCode, actKey)) Then Return False Else Return True
    End Function
    Public Shared Sub SaveRegKey(ByVal key As String)
        Dim k As RegistryKey = Application.CommonAppDataRegistry
        RegKey = key
    End Sub
    Public Shared Sub SaveActKey(ByVal key As String)
        Application.CommonAppDataRegistry.SetValue("ActivationKey", key)
    End Sub

    Public Shared Sub SaveFirstRun(Optional ByVal overwrite As Boolean = False)
        Dim k As RegistryKey = Application.CommonAppDataRegistry
        ' Writes only when no date is stored, unless overwrite is True. Passing True restarts the
        ' trial count from today.
        If k.GetValue("FirstRun", "") = "" Or overwrite Then
            k.SetValue("FirstRun", Date.Today.ToString)
        End If
    End Sub
    Public Shared Sub AddActivationKeyToUsed(ByVal actKey As String)
        Dim k As RegistryKey = Application.CommonAppDataRegistry
        ' Reads, modifies and writes back the whole serialized table, even when the key was
        ' already present. The value "1" is only a marker, since IsActivationKeyUsed checks keys
        ' alone.
        Dim ht As Hashtable = ActKeys
        If Not ht.ContainsKey(actKey) Then ht.Add(actKey, "1")
        ActKeys = ht
    End Sub
    Public Shared Function IsActivationKeyUsed(ByVal actKey As String) As Boolean
        Return ActKeys.ContainsKey(actKey)
    End Function
    Public Shared Function ObtainHashCode() As String
        Dim cidi As String = GetCPUId()
        ObtainHashCode = cidi
    End Function

    Public Shared Function GetCPUId() As String
        ' Once an id is cached, including the fallback below, WMI is not queried again.
        If cpuInfo <> String.Empty Then
            GetCPUId = cpuInfo
            Exit Function
        End If
        Try
            Dim OsType As String = GetOSVersion()
            If OsType = "Win95" Or OsType = "Win98" Then
                Dim mc As New System.Management.ManagementClass("Win32_OperatingSystem")
                Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()
                Dim mo As System.Management.ManagementObject
                For Each mo In moc
                    If cpuInfo = String.Empty Then
                        ' Dashes are stripped from the OS serial number before it is cached.
                        cpuInfo = mo.Properties("SerialNumber").Value.ToString.Replace("-", "")
                    End If

                    ' Returns on the first instance, so later entries are never read.
                    Return cpuInfo
                Next
            Else
                Dim mc As New System.Management.ManagementClass("Win32_Processor")
                Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()
                Dim mo As System.Management.ManagementObject
                For Each mo In moc

                    If cpuInfo = String.Empty Then
                        cpuInfo = mo.Properties("ProcessorId").Value.ToString
                    End If

                    Return cpuInfo
                Next
            End If
        Catch ex As Exception
            ' Any exception during the WMI query yields this fixed id, which is then cached like a
            ' real one.
            cpuInfo = "184323BBFBFFFB122109"
            Return cpuInfo
        End Try
    End Function
    Public Shared Function GetOSVersion() As String
        ' Only "Win95" and "Win98" change where GetCPUId reads from. On NT the label comes from
        ' Major, then Minor; for example, 5 and 1 give "WinXP". Major 6 and above give "Unknown".
        ' Branches with no assignment leave the return value Nothing.
        Select Case System.Environment.OSVersion.Platform
            Case PlatformID.Win32Windows
                Select Case System.Environment.OSVersion.Version.Minor
                    Case 0
                        GetOSVersion = "Win95"
                        Return "Win95"
                    Case 10
                        GetOSVersion = "Win98"
                        Return "Win98"
                    Case 90
                        GetOSVersion = "WinME"
                        Return "WinME"
                    Case Else
                        GetOSVersion = "Unknown"
                        Return "Unknown"
                End Select
            Case PlatformID.Win32NT
                Select Case System.Environment.OSVersion.Version.Major
                    Case 3
                        GetOSVersion = "NT 3.51"
                    Case 4
                        GetOSVersion = "NT 4.0"
                    Case 5
                        Select Case System.Environment.OSVersion.Version.Minor
                            Case 0
                                GetOSVersion = "Win2000"
                            Case 1
                                GetOSVersion = "WinXP"
                            Case 2
                                GetOSVersion = "Win2003"
                        End Select
                    Case Else
                        GetOSVersion = "Unknown"
                End Select

            Case PlatformID.Win32S
                GetOSVersion = "Win 3.1"

            Case PlatformID.WinCE
                GetOSVersion = "Win CE"
        End Select
    End Function

#Region " Cryptography code region "
    ''' <summary>
    ''' SHA-1 of the UTF-8 bytes gives 20 bytes, or 28 Base64 characters. Only the first 20
    ''' characters are kept, so the trailing padding never appears.
    ''' </summary>
    Public Shared Function Encrypt(ByVal str As String) As String
        Dim sha As New SHA1CryptoServiceProvider
        Dim buffer As Byte() = Text.Encoding.UTF8.GetBytes(str)
        buffer = sha.ComputeHash(buffer)
        Dim result As String = Convert.ToBase64String(buffer)
        result = Mid(result, 1, 20).Replace("/", "A").Replace("+", "X").Replace("+", "B")
        ' Dashes are inserted from the right so that earlier positions stay valid. Inserting at
        ' 15, then 10, then 5 gives four groups of five, 23 characters in total.
        result = result.Insert(15, "-").Insert(10, "-").Insert(5, "-").ToUpper 'XXXXX-XXXXX-XXXXX-XXXXX
        Return result
    End Function

    Private Shared Function MergeStrings(ByVal str1 As String, ByVal str2 As String) As String
        Dim result As String = "", i As Integer
        ' Interleaves the two strings, then appends the longer one's tail. For example, "abc" and
        ' "12" give "a1b2c".
        Do While i < str1.Length Or i < str2.Length
            If i < str1.Length Then result &= str1.Chars(i)
            If i < str2.Length Then result &= str2.Chars(i)
            i += 1
        Loop
        Return result
    End Function
    Public Shared Function IsExtentionKey(ByVal str As String) As String
        ' Empty input gives False. Otherwise the result is true only when the last character is
        ' "1".
        If str = "" Then Return False
        Return (str.Substring(str.Length - 1, 1) = "1")
    End Function
#End Region
End Class
