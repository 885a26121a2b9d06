Imports System.Diagnostics
Imports System.IO
Imports System.Collections.Generic

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Public Module Helpers

    ' The tests' folders lie in one folder under the system's temporary folder, which each run
    ' empties first.
    Private ReadOnly Root As String = Emptied(Path.Combine(Path.GetTempPath(), "mirera-tests"))

    Private Function Emptied(ByVal dir As String) As String
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Return dir
    End Function

    ' A new empty folder.
    Public Function NewFolder() As String
        Dim dir As String = Path.Combine(Root, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ' Copies a program that the tests reference (it lies beside the test assembly) into its own
    ' folder, with the given config file, as its users install it.
    Public Function InstallProgram(ByVal exeName As String, ByVal config As String) As String
        Dim dir As String = NewFolder()
        Dim exe As String = Path.Combine(dir, exeName)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exeName), exe)
        If config IsNot Nothing Then File.WriteAllText(exe & ".config", config)
        Return exe
    End Function

    Public Function AppSettings(ByVal ParamArray pairs() As String) As String
        Dim s As String = "<?xml version=""1.0"" encoding=""utf-8"" ?><configuration><appSettings>"
        For i As Integer = 0 To pairs.Length - 1 Step 2
            s &= "<add key=""" & pairs(i) & """ value=""" & pairs(i + 1) & """ />"
        Next
        Return s & "</appSettings></configuration>"
    End Function

    ' Runs a program under Mono, as its users run it; returns its exit code and what it printed.
    Public Function RunMono(ByVal fileName As String, ByVal arguments As String, ByVal registry As String, ByRef output As String) As Integer
        Dim psi As New ProcessStartInfo(fileName, arguments)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        If registry IsNot Nothing Then psi.EnvironmentVariables("MONO_REGISTRY_PATH") = registry
        Using p As Process = Process.Start(psi)
            output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function

    ' Mono's registry keeps each key as a lower-cased folder holding values.xml.
    Public Sub WriteRegistryKey(ByVal registry As String, ByVal key As String, ByVal ParamArray pairs() As String)
        Dim dir As String = Path.Combine(registry, "LocalMachine", key.ToLowerInvariant().Replace("\", "/"))
        Directory.CreateDirectory(dir)
        Dim xml As String = "<values>"
        For i As Integer = 0 To pairs.Length - 1 Step 2
            xml &= "<value name=""" & pairs(i) & """ type=""string"">" & pairs(i + 1) & "</value>"
        Next
        File.WriteAllText(Path.Combine(dir, "values.xml"), xml & "</values>")
    End Sub

    ' The named string values of a key, as Mono's registry stored them.
    Public Function ReadRegistryKey(ByVal registry As String, ByVal key As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        Dim file As String = Path.Combine(registry, "LocalMachine", key.ToLowerInvariant().Replace("\", "/"), "values.xml")
        If Not IO.File.Exists(file) Then Return result
        For Each v As Xml.Linq.XElement In Xml.Linq.XDocument.Load(file).Root.Elements("value")
            result(v.Attribute("name").Value) = v.Value
        Next
        Return result
    End Function

End Module
