Imports Xunit

Public Class CopyRegistrationTests

    Private Const Product As String = "SOFTWARE\PelteRia\PelteRia\"

    Private Function Run(ByVal registry As String) As Integer
        Dim exe As String = InstallProgram("CopyRegistrationCopyRegistration.exe", AppSettings("OldVersion", "1.0.0.0", "CurrentVersion", "2.0.0.0"))
        Dim output As String = Nothing
        Return RunMono("mono", """" & exe & """", registry, output)
    End Function

    <Fact>
    Public Sub MovesTheKeysToTheCurrentVersion()
        Dim registry As String = NewFolder()
        WriteRegistryKey(registry, Product & "1.0.0.0", "ActivationKey", "12345", "RegistrationKey", "AAAAA-BBBBB")

        Assert.Equal(0, Run(registry))

        Dim current = ReadRegistryKey(registry, Product & "2.0.0.0")
        Assert.Equal("12345", current("ActivationKey"))
        Assert.Equal("AAAAA-BBBBB", current("RegistrationKey"))
        Assert.Empty(ReadRegistryKey(registry, Product & "1.0.0.0"))
    End Sub

    <Fact>
    Public Sub KeepsTheOldValueWhenActivationKeyIsMissing()
        Dim registry As String = NewFolder()
        WriteRegistryKey(registry, Product & "1.0.0.0", "RegistrationKey", "AAAAA-BBBBB")

        Assert.Equal(0, Run(registry))

        Assert.Equal("AAAAA-BBBBB", ReadRegistryKey(registry, Product & "1.0.0.0")("RegistrationKey"))
        ' Without ActivationKey nothing is moved: the old key keeps its value and the current
        ' version's key stays empty.
        Assert.Empty(ReadRegistryKey(registry, Product & "2.0.0.0"))
    End Sub

End Class
