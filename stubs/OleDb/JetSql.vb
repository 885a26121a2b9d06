' Part of the Jet stand-in (see OleDb.vb): turns the Jet SQL that Mirera sends into SQLite's.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        ' Jet's statement in SQLite's form. String literals and [names] are set aside first, so
        ' that the rewrites touch only the statement's own words.
        Public Shared Function Translate(ByVal sql As String, ByVal conn As OleDbConnection) As String
            Return Translate(sql, conn, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase))
        End Function

        Private Shared Function Translate(ByVal sql As String, ByVal conn As OleDbConnection, ByVal args As Dictionary(Of String, String)) As String
            sql = sql.Trim().TrimEnd(";"c).Trim()

            Dim m As Match = Regex.Match(sql, "^CREATE\s+PROCEDURE\s+(\w+)\s+AS\s+(.*)$", Opts)
            If m.Success Then
                ' Creating a query whose name is already stored silently replaces its body here,
                ' whereas Jet refuses a CREATE PROCEDURE whose name is already taken.
                Return "INSERT OR REPLACE INTO jet_procedures(name, body) VALUES(" & Quote(m.Groups(1).Value) & ", " & Quote(m.Groups(2).Value) & ")"
            End If
            m = Regex.Match(sql, "^DROP\s+PROCEDURE\s+(\w+)$", Opts)
            ' Dropping a query that is not stored deletes no row and raises nothing here, whereas
            ' Jet raises an error for it.
            If m.Success Then Return "DELETE FROM jet_procedures WHERE name=" & Quote(m.Groups(1).Value)
            m = Regex.Match(sql, "^EXEC(UTE)?\s+(\w+)\s*(.*)$", Opts)
            If m.Success Then Return Translate(Expand(m.Groups(2).Value, m.Groups(3).Value, conn, args), conn, args)

            Dim held As New List(Of String)
            Dim code As String = Hold(sql, held)

            ' A Jet text table, [Text;...;DATABASE=<folder>].[<file>], is a CSV file: written by
            ' SELECT ... INTO it, read into a temporary table otherwise.
            m = Regex.Match(code, "^SELECT\s+(.+?)\s+INTO\s+" & ChrW(1) & "(\d+)" & ChrW(1) & "\." & ChrW(1) & "(\d+)" & ChrW(1) & "\s+FROM\s+(.+)$", Opts)
            If m.Success AndAlso held(CInt(m.Groups(2).Value)).StartsWith("[Text;", StringComparison.OrdinalIgnoreCase) Then
                TextFile.Write(TextPath(held(CInt(m.Groups(2).Value)), held(CInt(m.Groups(3).Value))), _
                    Translate(Restore("SELECT " & m.Groups(1).Value & " FROM " & m.Groups(4).Value, held), conn, args), conn)
                Return "SELECT 0 WHERE 0"
            End If
            code = Regex.Replace(code, ChrW(1) & "(\d+)" & ChrW(1) & "\." & ChrW(1) & "(\d+)" & ChrW(1), _
                Function(r As Match) If(held(CInt(r.Groups(1).Value)).StartsWith("[Text;", StringComparison.OrdinalIgnoreCase), _
                    TextFile.Read(TextPath(held(CInt(r.Groups(1).Value)), held(CInt(r.Groups(2).Value))), _
                        held(CInt(r.Groups(1).Value)).IndexOf("HDR=NO", StringComparison.OrdinalIgnoreCase) < 0, conn), r.Value))

            code = Regex.Replace(code, "@@IDENTITY", "last_insert_rowid()", Opts)
            ' Jet's & treats a Null operand as empty text, but SQLite's || yields NULL when either
            ' side is NULL, so joining with a Null field gives NULL here instead of the other
            ' operand's text.
            code = code.Replace("&", "||")
            code = StringPlus(code, held)

            ' Yes/No values are stored as Jet writes them (-1 or 1 for Yes), so a column compared
            ' with Yes becomes "not No". The SET list of an UPDATE assigns and is left alone.
            Dim start As Integer = 0
            If Regex.IsMatch(code, "^UPDATE\s", Opts) Then
                Dim where As Match = Regex.Match(code, "\sWHERE\s", Opts)
                start = If(where.Success, where.Index, code.Length)
            End If
            code = code.Substring(0, start) & Regex.Replace(code.Substring(start), "(?<=\b[A-Za-z_]\w*)\s*=\s*(TRUE|-1)\b", " <> 0", Opts)
            code = Regex.Replace(code, "(?<=\b[A-Za-z_]\w*)\s*=\s*FALSE\b", " = 0", Opts)

            m = Regex.Match(code, "^SELECT\s+(DISTINCT\s+)?TOP\s+(\d+)\s+(.*)$", Opts)
            ' LIMIT returns exactly that many rows, while Jet's TOP also returns any rows tied
            ' with the last one in the ORDER BY, so a result with ties can be shorter here than
            ' under Jet.
            If m.Success Then code = "SELECT " & m.Groups(1).Value & m.Groups(3).Value & " LIMIT " & m.Groups(2).Value

            m = Regex.Match(code, "^DELETE\s+(\w+)\s*\.\s*\*\s+FROM\s+(.+?)\s+WHERE\s+(.+)$", Opts)
            If m.Success Then
                code = "DELETE FROM " & m.Groups(1).Value & " WHERE rowid IN (SELECT " & m.Groups(1).Value & ".rowid FROM " & m.Groups(2).Value & " WHERE " & m.Groups(3).Value & ")"
            End If

            m = Regex.Match(code, "^UPDATE\s+(\w+)\s*,\s*(\S+)\s+SET\s+(.+?)\s+WHERE\s+(.+)$", Opts)
            If m.Success Then
                Dim target As String = m.Groups(1).Value
                Dim sets As String = Regex.Replace(m.Groups(3).Value, "(^|,)\s*" & target & "\.", "$1 ", Opts)
                code = "UPDATE " & target & " SET " & sets & " FROM " & m.Groups(2).Value & " WHERE " & m.Groups(4).Value
            End If

            m = Regex.Match(code, "^SELECT\s+(.+?)\s+INTO\s+(\S+)\s+FROM\s+(.+)$", Opts)
            If m.Success Then code = "CREATE TABLE " & m.Groups(2).Value & " AS SELECT " & m.Groups(1).Value & " FROM " & m.Groups(3).Value

            If Regex.IsMatch(code, "^(CREATE|ALTER)\s+TABLE\s", Opts) Then
                code = Regex.Replace(code, "\bCOUNTER(\s+PRIMARY\s+KEY)?", "INTEGER PRIMARY KEY AUTOINCREMENT", Opts)
                code = Regex.Replace(code, "\b(BIT|YESNO)\b", "BIT NOT NULL ON CONFLICT REPLACE DEFAULT 0", Opts)
                code = Regex.Replace(code, "^ALTER\s+TABLE\s+(\S+)\s+ADD\s+(?!COLUMN\s)", "ALTER TABLE $1 ADD COLUMN ", Opts)
            End If
            ' A DROP TABLE of a table that does not exist succeeds silently here, whereas Jet
            ' raises an error for it.
            code = Regex.Replace(code, "^DROP\s+TABLE\s+(?!IF\s)", "DROP TABLE IF EXISTS ", Opts)

            ' A stored query used as a table becomes its SELECT, with the same arguments.
            For Each name As String In conn.ProcedureNames()
                code = Regex.Replace(code, "(\bFROM|\bJOIN|,)(\s*\(*\s*)" & name & "\b(\s+AS\s)?", _
                    Function(r As Match) r.Groups(1).Value & r.Groups(2).Value & HoldText("(" & Translate(Expand(name, "", conn, args), conn, args) & ")", held) & If(r.Groups(3).Success, r.Groups(3).Value, " AS " & name & " "), Opts)
            Next

            Return Restore(code, held)
        End Function

        ' The file of a text table: the DATABASE folder of its properties and its name.
        Private Shared Function TextPath(ByVal properties As String, ByVal name As String) As String
            Dim folder As Match = Regex.Match(properties, "DATABASE=([^;\]]*)", RegexOptions.IgnoreCase)
            Return IO.Path.Combine(folder.Groups(1).Value.Replace("\", "/"), name.Trim("["c, "]"c))
        End Function

        ' The body of a stored query with its PARAMETERS given: by position from the EXECUTE
        ' arguments, else from the caller's arguments of the same name, else its default or NULL.
        Private Shared Function Expand(ByVal name As String, ByVal argText As String, ByVal conn As OleDbConnection, ByVal args As Dictionary(Of String, String)) As String
            Dim body As String = conn.ProcedureText(name)
            If body Is Nothing Then Throw New OleDbException("The Microsoft Jet database engine cannot find the input table or query '" & name & "'.", Nothing)
            Dim given() As String = If(argText.Trim() = "", New String() {}, argText.Split(","c))
            Dim m As Match = Regex.Match(body, "^\s*PARAMETERS\s+([^;]*);(.*)$", Opts)
            If Not m.Success Then Return body
            body = m.Groups(2).Value
            Dim index As Integer = 0
            For Each declaration As String In m.Groups(1).Value.Split(","c)
                Dim d As Match = Regex.Match(declaration, "^\s*\[?([^\]\s]+)\]?\s+\w+\s*(=\s*(\S+))?", Opts)
                Dim param As String = d.Groups(1).Value
                ' A parameter left without a value becomes NULL here, whereas Jet through OLE DB
                ' fails the statement because no value was given for a required parameter.
                Dim value As String = "NULL"
                If index < given.Length Then
                    value = given(index).Trim()
                ElseIf args.ContainsKey(param) Then
                    value = args(param)
                ElseIf d.Groups(3).Success Then
                    value = d.Groups(3).Value
                End If
                args(param) = value
                body = Regex.Replace(body, "\[" & Regex.Escape(param) & "\]", value, Opts)
                index += 1
            Next
            Return body
        End Function

        ' Jet's + joins text: a + next to a text operand becomes SQLite's ||.
        Private Shared Function StringPlus(ByVal code As String, ByVal held As List(Of String)) As String
            Dim i As Integer = code.IndexOf("+"c)
            While i >= 0
                If HasText(LeftOperand(code, i), held) OrElse HasText(RightOperand(code, i), held) Then
                    code = code.Substring(0, i) & "||" & code.Substring(i + 1)
                    i += 1
                End If
                i = code.IndexOf("+"c, i + 1)
            End While
            Return code
        End Function

        Private Shared Function HasText(ByVal operand As String, ByVal held As List(Of String)) As Boolean
            For Each m As Match In Regex.Matches(operand, ChrW(1) & "(\d+)" & ChrW(1))
                If held(CInt(m.Groups(1).Value)).StartsWith("'") Then Return True
            Next
            Return False
        End Function

        Private Shared Function LeftOperand(ByVal code As String, ByVal at As Integer) As String
            Dim e As Integer = at - 1
            While e >= 0 AndAlso Char.IsWhiteSpace(code(e))
                e -= 1
            End While
            Dim s As Integer = e
            If s >= 0 AndAlso code(s) = ")"c Then
                Dim depth As Integer = 0
                Do
                    If code(s) = ")"c Then depth += 1
                    If code(s) = "("c Then depth -= 1
                    s -= 1
                Loop While s >= 0 AndAlso depth > 0
            End If
            While s >= 0 AndAlso (Char.IsLetterOrDigit(code(s)) OrElse "_.".IndexOf(code(s)) >= 0 OrElse code(s) = ChrW(1))
                s -= 1
            End While
            Return code.Substring(s + 1, e - s)
        End Function

        Private Shared Function RightOperand(ByVal code As String, ByVal at As Integer) As String
            Dim s As Integer = at + 1
            While s < code.Length AndAlso Char.IsWhiteSpace(code(s))
                s += 1
            End While
            Dim e As Integer = s
            While e < code.Length AndAlso (Char.IsLetterOrDigit(code(e)) OrElse "_.".IndexOf(code(e)) >= 0 OrElse code(e) = ChrW(1))
                e += 1
            End While
            If e < code.Length AndAlso code(e) = "("c Then
                Dim depth As Integer = 0
                Do
                    If code(e) = "("c Then depth += 1
                    If code(e) = ")"c Then depth -= 1
                    e += 1
                Loop While e < code.Length AndAlso depth > 0
            End If
            Return code.Substring(s, e - s)
        End Function

        ' Replaces each string literal, #date# and [name] with a numbered mark, keeping its
        ' SQLite form aside: dates as ISO text.
        Private Shared Function Hold(ByVal sql As String, ByVal held As List(Of String)) As String
            Dim code As New StringBuilder
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c Then
                    Dim j As Integer = i + 1
                    While j < sql.Length
                        If sql(j) = "'"c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then j += 1 Else Exit While
                        End If
                        j += 1
                    End While
                    Dim text As String = sql.Substring(i + 1, Math.Min(j, sql.Length) - i - 1).Replace("''", "'")
                    code.Append(HoldText(Quote(IsoDate(text)), held))
                    i = j + 1
                ElseIf c = "["c OrElse c = "#"c Then
                    Dim j As Integer = sql.IndexOf(If(c = "["c, "]"c, "#"c), i + 1)
                    If j < 0 Then j = sql.Length - 1
                    Dim text As String = sql.Substring(i, j - i + 1)
                    If c = "#"c Then text = Quote(IsoDate(text.Trim("#"c)))
                    code.Append(HoldText(text, held))
                    i = j + 1
                Else
                    code.Append(c)
                    i += 1
                End If
            End While
            Return code.ToString()
        End Function

        Private Shared Function HoldText(ByVal text As String, ByVal held As List(Of String)) As String
            held.Add(text)
            Return ChrW(1) & (held.Count - 1).ToString() & ChrW(1)
        End Function

        Private Shared Function Restore(ByVal code As String, ByVal held As List(Of String)) As String
            Dim m As MatchEvaluator = Function(r As Match) held(CInt(r.Groups(1).Value))
            While code.IndexOf(ChrW(1)) >= 0
                code = Regex.Replace(code, ChrW(1) & "(\d+)" & ChrW(1), m)
            End While
            Return code
        End Function

        Private Shared Function Quote(ByVal text As String) As String
            Return "'" & text.Replace("'", "''") & "'"
        End Function

        ' A date written the US way (as the program writes dates into SQL), as ISO text.
        Private Shared Function IsoDate(ByVal text As String) As String
            Dim d As Date
            If Regex.IsMatch(text, "^\s*\d{1,2}/\d{1,2}/\d{4}(\s+\d{1,2}:\d{2}(:\d{2})?(\s*[AP]M)?)?\s*$", RegexOptions.IgnoreCase) _
                AndAlso Date.TryParse(text, CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.None, d) Then
                Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            End If
            Return text
        End Function

        Public Shared Function IsQuery(ByVal sqliteSql As String) As Boolean
            Return Regex.IsMatch(sqliteSql, "^[\s(]*(SELECT|WITH)\s", Opts)
        End Function

        ' The .NET type of a result column: from its declared Jet type, or, for a computed
        ' column, from its values (Double when any is fractional).
        Public Shared Function ColumnType(ByVal declared As String, ByVal name As String, ByVal rows As List(Of Object()), ByVal index As Integer) As Type
            Dim t As String = Regex.Replace(If(declared, ""), "\(.*$", "").Trim().ToUpperInvariant()
            Select Case t
                Case "BIT", "YESNO", "BOOLEAN", "BOOL", "LOGICAL" : Return GetType(Boolean)
                Case "CURRENCY", "MONEY", "DECIMAL", "NUMERIC" : Return GetType(Decimal)
                Case "DATETIME", "DATE", "TIME" : Return GetType(DateTime)
                Case "DOUBLE", "REAL", "FLOAT", "SINGLE" : Return GetType(Double)
                Case "INTEGER", "INT", "LONG", "COUNTER", "SMALLINT", "BYTE" : Return GetType(Long)
                Case "BLOB", "LONGBINARY", "OLEOBJECT", "IMAGE", "BINARY" : Return GetType(Byte())
                Case "" : Exit Select
                Case Else : Return GetType(String)
            End Select
            Dim found As Type = Nothing
            For Each values As Object() In rows
                Dim v As Object = values(index)
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                If TypeOf v Is String OrElse TypeOf v Is Byte() Then Return v.GetType()
                If TypeOf v Is Double OrElse TypeOf v Is Decimal Then found = GetType(Double)
                If found Is Nothing Then found = GetType(Long)
            Next
            If found IsNot Nothing Then Return found
            ' With no non-null values to go by, a computed column's type is guessed from its name,
            ' whereas Jet types such a column from its expression, so an empty result can carry
            ' another type here.
            If Regex.IsMatch(name, "cost|total|hours|rate$|markup|qty|price|amount|multiplier|_id$|^id$|rank|count|bid", RegexOptions.IgnoreCase) Then Return GetType(Double)
            Return GetType(String)
        End Function

    End Class

End Namespace
