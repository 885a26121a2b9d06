' Stand-in for Support.GetPath of the VB6 compatibility library
' (Microsoft.VisualBasic.Compatibility), which this machine does not have.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        ' The running program's folder, with no trailing separator.
        Public Function GetPath() As String
            Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)
        End Function
    End Module

End Namespace
