' Stand-in for System.Data.OleDb with the Microsoft Jet 4.0 provider, which Mono does not implement
' and this machine can't have. It holds only the classes and members that Mirera uses, compiled
' into the program as source, so that they take the place of System.Data's. The database file is
' an SQLite database (through Mono.Data.Sqlite), and the Jet SQL that the program sends is turned
' into SQLite's by JetSql below; stored queries live in the table jet_procedures.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Procedures As New Guid("c8b5224a-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbException
        Inherits DbException

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbParameter
        Public SourceColumn As String
        Public DbType As DbType = DbType.Object
        Public Value As Object
    End Class

    Public Class OleDbConnection
        Inherits Component

        Private ReadOnly _file As String
        Private ReadOnly _isExcel As Boolean
        Friend Sqlite As SqliteConnection

        ' "Provider=...; Data Source=<file>[;Extended Properties=...]"
        Public Sub New(ByVal connectionString As String)
            ' Only Data Source and Extended Properties are read, Provider and all other keys are
            ' ignored, and a part without = is skipped, whereas OleDbConnection throws
            ' ArgumentException on a malformed connection string.
            For Each part As String In connectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq < 0 Then Continue For
                Dim key As String = part.Substring(0, eq).Trim().ToLowerInvariant()
                If key = "data source" Then _file = part.Substring(eq + 1).Trim().Replace("\", "/")
                If key = "extended properties" AndAlso part.IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0 Then _isExcel = True
            Next
        End Sub

        ' A missing file fails to open, as with Jet; workbooks are not supported here.
        Public Sub Open()
            If _isExcel Then Throw New OleDbException("Excel workbooks can't be opened here: " & _file, Nothing)
            If Not File.Exists(_file) Then Throw New OleDbException("Could not find file '" & _file & "'.", Nothing)
            Try
                ' Opening a connection that is already open is not refused: a new SQLite
                ' connection replaces the old one, whereas OleDbConnection.Open throws
                ' InvalidOperationException.
                Sqlite = New SqliteConnection("Data Source=" & _file & ";FailIfMissing=True")
                Sqlite.Open()
                Using cmd As SqliteCommand = Sqlite.CreateCommand()
                    cmd.CommandText = "CREATE TABLE IF NOT EXISTS jet_procedures (name TEXT PRIMARY KEY COLLATE NOCASE, body MEMO)"
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Sqlite = Nothing
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then
                Sqlite.Close()
                Sqlite.Dispose()
                Sqlite = Nothing
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        ' Tables (TABLE_NAME, TABLE_TYPE) or stored queries (PROCEDURE_NAME), restricted by name
        ' (the third restriction) when one is given.
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions() As Object) As DataTable
            ' Only the third restriction is read and one column is returned, whereas the real
            ' method gives the provider's full rowset and applies every restriction, so a
            ' TABLE_TYPE filter does nothing here.
            Dim name As Object = If(restrictions IsNot Nothing AndAlso restrictions.Length > 2, restrictions(2), Nothing)
            Dim result As New DataTable
            Dim sql As String
            If schema = OleDbSchemaGuid.Procedures Then
                result.Columns.Add("PROCEDURE_NAME", GetType(String))
                sql = "SELECT name FROM jet_procedures"
            Else
                result.Columns.Add("TABLE_NAME", GetType(String))
                sql = "SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite%' AND name<>'jet_procedures'"
            End If
            Using cmd As SqliteCommand = Sqlite.CreateCommand()
                cmd.CommandText = sql
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        If name Is Nothing OrElse String.Equals(CStr(name), reader.GetString(0), StringComparison.OrdinalIgnoreCase) Then
                            result.Rows.Add(reader.GetString(0))
                        End If
                    End While
                End Using
            End Using
            Return result
        End Function

        ' Runs a Jet statement: its SQLite form, with the parameters in order.
        Friend Function CreateCommand(ByVal statement As String, ByVal parameters As List(Of OleDbParameter)) As SqliteCommand
            If Sqlite Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Dim cmd As SqliteCommand = Sqlite.CreateCommand()
            cmd.CommandText = JetSql.Translate(statement, Me)
            For Each p As OleDbParameter In parameters
                Dim value As Object = If(p.Value, DBNull.Value)
                If p.DbType = DbType.Currency AndAlso Not TypeOf value Is DBNull Then value = Convert.ToDecimal(value)
                Dim sp As SqliteParameter = cmd.CreateParameter()
                sp.Value = value
                cmd.Parameters.Add(sp)
            Next
            Return cmd
        End Function

        ' The text of a stored query, or Nothing.
        Friend Function ProcedureText(ByVal name As String) As String
            Using cmd As SqliteCommand = Sqlite.CreateCommand()
                cmd.CommandText = "SELECT body FROM jet_procedures WHERE name=? COLLATE NOCASE"
                cmd.Parameters.Add(New SqliteParameter() With {.Value = name})
                Dim body As Object = cmd.ExecuteScalar()
                Return If(body Is Nothing OrElse TypeOf body Is DBNull, Nothing, CStr(body))
            End Using
        End Function

        Friend Function ProcedureNames() As List(Of String)
            Dim names As New List(Of String)
            For Each row As DataRow In GetOleDbSchemaTable(OleDbSchemaGuid.Procedures, Nothing).Rows
                names.Add(CStr(row(0)))
            Next
            Return names
        End Function
    End Class

    Public Class OleDbCommand
        Inherits Component

        Public Connection As OleDbConnection
        Public CommandText As String
        ''' <summary>
        ''' Parameters is a plain list bound by position, and OleDbParameterCollection's Add
        ''' overloads that take a name and type are missing here.
        ''' </summary>
        Public ReadOnly Parameters As New List(Of OleDbParameter)

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            CommandText = text
        End Sub

        Public Sub New(ByVal text As String, ByVal conn As OleDbConnection)
            CommandText = text
            Connection = conn
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Try
                Using cmd As SqliteCommand = Connection.CreateCommand(CommandText, Parameters)
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteScalar() As Object
            Try
                Using cmd As SqliteCommand = Connection.CreateCommand(CommandText, Parameters)
                    Return cmd.ExecuteScalar()
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ' Reads the result into the table, adding the columns it lacks with Jet's types: Yes/No
        ' as Boolean, Currency as Decimal, dates as DateTime; a computed column takes the type of
        ' its values. Returns the number of rows read.
        Friend Function Fill(ByVal table As DataTable) As Integer
            Try
                Using cmd As SqliteCommand = Connection.CreateCommand(CommandText, Parameters)
                    Using reader As SqliteDataReader = cmd.ExecuteReader()
                        Dim rows As New List(Of Object())
                        While reader.Read()
                            Dim values(reader.FieldCount - 1) As Object
                            reader.GetValues(values)
                            rows.Add(values)
                        End While
                        Dim columns(reader.FieldCount - 1) As DataColumn
                        For i As Integer = 0 To reader.FieldCount - 1
                            Dim name As String = reader.GetName(i)
                            If table.Columns.Contains(name) Then
                                columns(i) = table.Columns(name)
                            Else
                                columns(i) = table.Columns.Add(name, JetSql.ColumnType(reader.GetDataTypeName(i), name, rows, i))
                            End If
                        Next
                        For Each values As Object() In rows
                            Dim row As DataRow = table.NewRow()
                            For i As Integer = 0 To columns.Length - 1
                                row(columns(i)) = If(values(i), DBNull.Value)
                            Next
                            ' Rows are always appended, so with a primary key a row already held
                            ' gives ConstraintException, whereas DbDataAdapter.Fill updates the
                            ' matching row.
                            table.Rows.Add(row)
                            row.AcceptChanges()
                        Next
                        Return rows.Count
                    End Using
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits Component

        Public SelectCommand As OleDbCommand
        Public InsertCommand As OleDbCommand
        Public UpdateCommand As OleDbCommand
        Public DeleteCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String, ByVal conn As OleDbConnection)
            SelectCommand = New OleDbCommand(text, conn)
        End Sub

        ''' <summary>
        ''' A closed connection throws InvalidOperationException here, whereas DbDataAdapter.Fill
        ''' opens it and closes it again itself.
        ''' </summary>
        Public Function Fill(ByVal table As DataTable) As Integer
            Return SelectCommand.Fill(table)
        End Function

        ' Adds the result's columns without its rows. Only a query is run for this; any other
        ' statement is left for Fill, so that it runs once.
        Public Function FillSchema(ByVal table As DataTable, ByVal type As SchemaType) As DataTable
            ' The SchemaType is ignored and the whole query is run, whereas
            ' DbDataAdapter.FillSchema reads only the schema and also sets primary key,
            ' AutoIncrement, AllowDBNull and MaxLength, none of which is set here.
            If JetSql.IsQuery(JetSql.Translate(SelectCommand.CommandText, SelectCommand.Connection)) Then
                Dim schema As New DataTable
                SelectCommand.Fill(schema)
                For Each c As DataColumn In schema.Columns
                    If Not table.Columns.Contains(c.ColumnName) Then table.Columns.Add(c.ColumnName, c.DataType)
                Next
            End If
            Return table
        End Function

        ' Sends each added, changed or deleted row through its command, taking parameter values
        ' from the row (the original values of a deleted row). A command that changes no row
        ' raises DBConcurrencyException, as DbDataAdapter does.
        Public Function Update(ByVal table As DataTable) As Integer
            Dim count As Integer = 0
            For Each row As DataRow In New List(Of DataRow)(table.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted))
                Dim command As OleDbCommand
                Dim version As DataRowVersion = DataRowVersion.Current
                Select Case row.RowState
                    Case DataRowState.Added : command = InsertCommand
                    Case DataRowState.Modified : command = UpdateCommand
                    Case Else
                        command = DeleteCommand
                        version = DataRowVersion.Original
                End Select
                For Each p As OleDbParameter In command.Parameters
                    p.Value = row(p.SourceColumn, version)
                Next
                If command.ExecuteNonQuery() = 0 Then
                    Throw New DBConcurrencyException("Concurrency violation: the command affected 0 of the expected 1 records.", Nothing, New DataRow() {row})
                End If
                row.AcceptChanges()
                count += 1
            Next
            Return count
        End Function
    End Class

End Namespace
