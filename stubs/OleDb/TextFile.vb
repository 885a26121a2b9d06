' Part of the Jet stand-in (see OleDb.vb): Jet's text driver. A CSV file is read into a temporary
' table, every value as text (F1..Fn without a header row), and a query's result is written to
' one with a header row.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class TextFile

        Private Shared ReadOnly Windows1252 As Encoding = Encoding.GetEncoding(1252)
        Private Shared Count As Integer

        ' Loads the file into a new temporary table and returns the table's name.
        Public Shared Function Read(ByVal file As String, ByVal header As Boolean, ByVal conn As OleDbConnection) As String
            Dim rows As List(Of List(Of String)) = Parse(IO.File.ReadAllText(file, Windows1252))
            Dim width As Integer = 0
            For Each row As List(Of String) In rows
                width = Math.Max(width, row.Count)
            Next
            Dim names As New List(Of String)
            For i As Integer = 0 To width - 1
                Dim name As String = If(header AndAlso i < rows(0).Count, rows(0)(i).Trim(), "")
                If name = "" OrElse names.Contains(name) Then name = "F" & (i + 1)
                names.Add(name)
            Next
            If header AndAlso rows.Count > 0 Then rows.RemoveAt(0)

            Count += 1
            Dim table As String = "text_table_" & Count
            Dim columns As New List(Of String)
            Dim marks As New List(Of String)
            For Each name As String In names
                ' Each column is created as TEXT, so every value comes back as a string, whereas
                ' Jet's text driver guesses each column's type from the rows it scans, or takes it
                ' from a schema.ini file, and returns numbers and dates as such.
                columns.Add("[" & name & "] TEXT")
                marks.Add("?")
            Next
            Using cmd As SqliteCommand = conn.Sqlite.CreateCommand()
                cmd.CommandText = "CREATE TEMP TABLE " & table & " (" & String.Join(", ", columns.ToArray()) & ")"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO " & table & " VALUES (" & String.Join(", ", marks.ToArray()) & ")"
                For Each row As List(Of String) In rows
                    cmd.Parameters.Clear()
                    For i As Integer = 0 To width - 1
                        Dim value As Object = If(i < row.Count AndAlso row(i) <> "", row(i), DBNull.Value)
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = value})
                    Next
                    cmd.ExecuteNonQuery()
                Next
            End Using
            Return table
        End Function

        ' Writes the query's result to the file: a header row, then one line per row, text quoted.
        Public Shared Sub Write(ByVal file As String, ByVal query As String, ByVal conn As OleDbConnection)
            Using cmd As SqliteCommand = conn.Sqlite.CreateCommand(), writer As New StreamWriter(file, False, Windows1252)
                cmd.CommandText = query
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    Dim cells(reader.FieldCount - 1) As String
                    For i As Integer = 0 To reader.FieldCount - 1
                        cells(i) = Quote(reader.GetName(i))
                    Next
                    writer.WriteLine(String.Join(",", cells))
                    While reader.Read()
                        For i As Integer = 0 To reader.FieldCount - 1
                            Dim value As Object = reader.GetValue(i)
                            If TypeOf value Is String Then
                                cells(i) = Quote(CStr(value))
                            Else
                                cells(i) = Convert.ToString(value, CultureInfo.InvariantCulture)
                            End If
                        Next
                        writer.WriteLine(String.Join(",", cells))
                    End While
                End Using
            End Using
        End Sub

        Private Shared Function Quote(ByVal text As String) As String
            Return """" & text.Replace("""", """""") & """"
        End Function

        ' The file's lines and fields: fields are separated by commas, and a quoted field may hold
        ' commas, line breaks and doubled quotes.
        Private Shared Function Parse(ByVal text As String) As List(Of List(Of String))
            Dim rows As New List(Of List(Of String))
            Dim row As New List(Of String)
            Dim field As New StringBuilder
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            While i < text.Length
                Dim c As Char = text(i)
                If quoted Then
                    If c = """"c AndAlso i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        field.Append(c)
                        i += 1
                    ElseIf c = """"c Then
                        quoted = False
                    Else
                        field.Append(c)
                    End If
                ElseIf c = """"c Then
                    quoted = True
                ElseIf c = ","c Then
                    row.Add(field.ToString())
                    field.Clear()
                ElseIf c = vbLf OrElse c = vbCr Then
                    If c = vbCr AndAlso i + 1 < text.Length AndAlso text(i + 1) = vbLf Then i += 1
                    row.Add(field.ToString())
                    field.Clear()
                    If row.Count > 1 OrElse row(0) <> "" Then rows.Add(row)
                    row = New List(Of String)
                Else
                    field.Append(c)
                End If
                i += 1
            End While
            row.Add(field.ToString())
            If row.Count > 1 OrElse row(0) <> "" Then rows.Add(row)
            Return rows
        End Function

    End Class

End Namespace
