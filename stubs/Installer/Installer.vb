' Stand-in for Mirera's installer, which can't be had here. It lays out, beside a built
' Mirera.exe, the files the program reads at run time: Config.dat (from Config.txt), the skin
' Skins\Default.skin (from Default.resx) and the database Database\Mirera.mdb (from Schema.sql, run
' through the Jet stand-in). Files that are already there are kept.
'     mono Installer.exe <program folder>
Imports System.Collections
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.Resources

Module Installer

    Private ReadOnly Source As String = AppDomain.CurrentDomain.BaseDirectory

    Sub Main(ByVal args() As String)
        Dim folder As String = Path.GetFullPath(args(0))
        Directory.CreateDirectory(Path.Combine(folder, "Skins"))
        Directory.CreateDirectory(Path.Combine(folder, "Database"))
        If Not File.Exists(Path.Combine(folder, "Config.dat")) Then WriteConfig(Path.Combine(folder, "Config.dat"))
        If Not File.Exists(Path.Combine(folder, "Skins", "Default.skin")) Then WriteSkin(Path.Combine(folder, "Skins", "Default.skin"))
        If Not File.Exists(Path.Combine(folder, "Database", "Mirera.mdb")) Then WriteDatabase(Path.Combine(folder, "Database", "Mirera.mdb"))
        Console.WriteLine("Laid out " & folder)
    End Sub

    ' Config.dat is a .resources file whose "config" entry is a Hashtable, as ConfigManager.Save
    ' writes it.
    Private Sub WriteConfig(ByVal file As String)
        Dim config As New Hashtable
        For Each line As String In IO.File.ReadAllLines(Path.Combine(Source, "Config.txt"))
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim eq As Integer = line.IndexOf(" = ")
            Dim keys() As String = line.Substring(0, eq).Trim().Split("."c)
            Dim typed As String = line.Substring(eq + 3)
            Dim colon As Integer = typed.IndexOf(":"c)
            Dim table As Hashtable = config
            For i As Integer = 0 To keys.Length - 2
                If table(keys(i)) Is Nothing Then table(keys(i)) = New Hashtable
                table = CType(table(keys(i)), Hashtable)
            Next
            table(keys(keys.Length - 1)) = Value(typed.Substring(0, colon), typed.Substring(colon + 1))
        Next
        Using writer As New ResourceWriter(file)
            writer.AddResource("config", config)
        End Using
    End Sub

    Private Function Value(ByVal type As String, ByVal text As String) As Object
        Dim t As Type
        Select Case type
            Case "Font" : t = GetType(Drawing.Font)
            Case "Color" : t = GetType(Drawing.Color)
            Case Else : t = System.Type.GetType("System." & type, True)
        End Select
        Return ComponentModel.TypeDescriptor.GetConverter(t).ConvertFromInvariantString(text)
    End Function

    Private Sub WriteSkin(ByVal file As String)
        Using reader As New ResXResourceReader(Path.Combine(Source, "Default.resx")), writer As New ResourceWriter(file)
            For Each entry As DictionaryEntry In reader
                writer.AddResource(CStr(entry.Key), entry.Value)
            Next
        End Using
    End Sub

    ' Runs the schema script, whose statements are separated by blank lines.
    Private Sub WriteDatabase(ByVal file As String)
        IO.File.WriteAllBytes(file, New Byte() {})
        Using conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & file)
            conn.Open()
            Dim script As String = IO.File.ReadAllText(Path.Combine(Source, "Schema.sql")).Replace(vbCr, "")
            For Each statement As String In script.Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If statement.Trim() = "" Then Continue For
                Dim cmd As New OleDbCommand(statement, conn)
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub

End Module
