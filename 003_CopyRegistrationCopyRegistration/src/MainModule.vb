#Region " Imports "

Imports Microsoft.Win32
Imports System.Configuration

#End Region

Module MainModule

#Region " Methods "

    <STAThread()> _
    Public Sub main()

        Try
            ' Opened writable; OpenSubKey returns Nothing when the key is absent, and then nothing
            ' is done.
            Dim RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\PelteRia\PelteRia", True)

            If Not RegKey Is Nothing Then

                ' Nothing when the old section is absent; a missing OldVersion setting throws
                ' ArgumentNullException, which the outer handler catches.
                Dim RegKeyOld As RegistryKey = RegKey.OpenSubKey(ConfigurationSettings.AppSettings("OldVersion"), True)

                Try

                    ' CreateSubKey opens the current section, or creates it if it does not exist.
                    Dim RegKeyNew As RegistryKey = RegKey.CreateSubKey(ConfigurationSettings.AppSettings("CurrentVersion"))

                    If Not RegKeyOld Is Nothing Then

                        Try

                            ' A missing old value reads as Nothing, which SetValue rejects with an
                            ' ArgumentException, so the deletes below are skipped.
                            RegKeyNew.SetValue("ActivationKey", RegKeyOld.GetValue("ActivationKey"))
                            RegKeyNew.SetValue("RegistrationKey", RegKeyOld.GetValue("RegistrationKey"))

                            ' The deletes come after both copies, so old values are removed only
                            ' once both were copied.
                            RegKeyOld.DeleteValue("ActivationKey")
                            RegKeyOld.DeleteValue("RegistrationKey")
                        Catch argEx As ArgumentException

                        End Try
                    End If
                Catch argEx As ArgumentException

                End Try
            End If
        Catch argEx As ArgumentException

        End Try
    End Sub

#End Region

End Module
