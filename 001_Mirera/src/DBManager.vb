Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb

''' <summary>
''' Owns the single OLE DB connection shared through Globals.DBHandle and wraps every query the
''' program runs. Each public call first goes through CheckConnection, which reopens the Jet
''' database when the connection is missing, closed or broken. SingleDataTable loads one table and
''' writes its edits back with commands built from its column flags. The ToSql helpers turn form
''' values into literals for concatenated SQL.
''' </summary>
Public Class DBManager
	''' <summary>
	''' Holds either the main database or, between ConnectXls and DisconnectXls, a workbook. Every
	''' method here uses whichever one is open.
	''' </summary>
	Public Conn As OleDbConnection
	Public ShouldConnect As Boolean = True
	
	''' <summary>
	''' A DataTable that remembers its SELECT and can save itself. TableName must be a real table
	''' because the save commands are built from it.
	''' </summary>
	Public Class SingleDataTable
		Inherits DataTable
		Public Query As String
		
		Public Sub New()
		' for subclasses
		End Sub
	
		Public Sub New(ByVal tableName As String, Optional ByVal filterClause As String = "", Optional ByVal columns As String = "*", Optional ByVal orderByClause As String = "")
			Me.TableName = tableName
			
			Query = "SELECT " & columns & " FROM " & tableName
			
			If filterClause > "" Then
				Query &= " WHERE " & filterClause
			End If
			
			If orderByClause > "" Then
				Query &= " ORDER BY " & orderByClause
			End If
		End Sub
		
		Public Sub QueryData()
			Dim oOleAdapter As New OleDbDataAdapter
			oOleAdapter.SelectCommand = New OleDbCommand(Query)
			oOleAdapter.SelectCommand.Connection = Globals.DBHandle.Conn
			oOleAdapter.Fill(Me)
		End Sub
	
		''' <summary>
		''' Clears and refills between BeginLoadData and EndLoadData, so notifications and
		''' constraint checks are suspended while the rows reload.
		''' </summary>
		Public Sub Requery()
			BeginLoadData()
			Rows.Clear()
			QueryData()
			EndLoadData()
		End Sub
		
		''' <summary>
		''' A rowstate of 0 saves every pending change; any other value saves only rows in that
		''' state. Key columns are those marked AutoIncrement or Unique. For columns id
		''' (AutoIncrement) and title, this builds INSERT INTO t([title]) VALUES(?), UPDATE t SET
		''' [title] = ? WHERE id=? and DELETE FROM t WHERE id=?.
		''' </summary>
		Public Function SaveToDatabase(Optional ByVal rowstate As DataRowState = 0) As Boolean
			If IIf(rowstate = 0, GetChanges, GetChanges(rowstate)) Is Nothing Then
				SaveToDatabase = True
				Exit Function
			End If
			
			Dim oAdapter As OleDbDataAdapter = New OleDbDataAdapter
			
			'prepare the insert command
			oAdapter.InsertCommand = New OleDbCommand()
			oAdapter.InsertCommand.Connection = Globals.DBHandle.Conn
			Dim sCmd As String = "INSERT INTO " & TableName
			
			Dim oColumn As DataColumn
			Dim sColumns As String
			Dim sPlaceholders As String
			Dim oParameter As OleDbParameter
			
			For Each oColumn In Columns
				' OLE DB parameters are positional, so each parameter is added in the same loop,
				' and in the same order, as its ? placeholder.
				If Not (oColumn.AutoIncrement Or oColumn.Unique) Then
					'sql command formatting
					If sColumns > "" Then
						sColumns = sColumns & ", "
					End If
					sColumns = sColumns & "[" & oColumn.ColumnName & "]"
				
					If sPlaceholders > "" Then
						sPlaceholders = sPlaceholders & ", "
					End If
					sPlaceholders = sPlaceholders & "?"
					
					'add the parameters
					oParameter = New OleDbParameter()
					oParameter.SourceColumn = oColumn.ColumnName
					If oColumn.ColumnName = "markup" Or oColumn.ColumnName = "unit_cost" Then
						oParameter.DbType = DbType.Currency
					End If
					oAdapter.InsertCommand.Parameters.Add(oParameter)
				End If
			Next
			
			sCmd = sCmd & "(" & sColumns & ") VALUES(" & sPlaceholders & ")"
			oAdapter.InsertCommand.CommandText = sCmd
			
			'prepare the update command
			sPlaceholders = ""
			oAdapter.UpdateCommand = New OleDbCommand()
			oAdapter.UpdateCommand.Connection = Globals.DBHandle.Conn
			sCmd = "UPDATE " & TableName & " SET "
			
			For Each oColumn In Columns
				If Not (oColumn.AutoIncrement Or oColumn.Unique) Then
					'sql command formatting
					If sPlaceholders > "" Then
						sPlaceholders = sPlaceholders & ", "
					End If
					sPlaceholders = sPlaceholders & "[" & oColumn.ColumnName & "] = ?"
				
					'add the parameters
					oParameter = New OleDbParameter()
					oParameter.SourceColumn = oColumn.ColumnName
					If oColumn.ColumnName = "markup" Or oColumn.ColumnName = "unit_cost" Then
						oParameter.DbType = DbType.Currency
					End If
					oAdapter.UpdateCommand.Parameters.Add(oParameter)
				End If
			Next
			
			Dim sWhere As String = ""
			For Each oColumn In Columns
				If oColumn.AutoIncrement Or oColumn.Unique Then
					If sWhere > "" Then
						sWhere = sWhere & " AND "
					End If
					sWhere = sWhere & oColumn.ColumnName & "=?"

					oParameter = New OleDbParameter()
					oParameter.SourceColumn = oColumn.ColumnName
					oAdapter.UpdateCommand.Parameters.Add(oParameter)
				End If
			Next
			
			sCmd = sCmd & sPlaceholders & " WHERE " & sWhere
			oAdapter.UpdateCommand.CommandText = sCmd
			
			'prepare the delete command
			sWhere = ""
			oAdapter.DeleteCommand = New OleDbCommand()
			oAdapter.DeleteCommand.Connection = Globals.DBHandle.Conn
			sCmd = "DELETE FROM " & TableName & " WHERE "
			
			For Each oColumn In Columns
				If oColumn.AutoIncrement Or oColumn.Unique Then
					If sWhere > "" Then
						sWhere = sWhere & " AND "
					End If
					sWhere = sWhere & oColumn.ColumnName & "=?"

					oParameter = New OleDbParameter()
					oParameter.SourceColumn = oColumn.ColumnName
					oAdapter.DeleteCommand.Parameters.Add(oParameter)
				End If
			Next
			
			sCmd = sCmd & sWhere
			oAdapter.DeleteCommand.CommandText = sCmd
			
			'update db
			oAdapter.Update(IIf(rowstate = 0, GetChanges, GetChanges(rowstate)))
			' Update works on the copy returned by GetChanges, so this table's own saved rows are
			' marked unchanged here. Rows outside the saved rowstate stay pending.
			For Each oRow As DataRow In Me.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
				If rowstate = 0 Or oRow.RowState = rowstate Then oRow.AcceptChanges()
			Next
			SaveToDatabase = True
			
		End Function
	End Class
	
	''' <summary>
	''' Disposes any previous connection before opening a new one on the configured
	''' MainDatabaseFile, resolved to an absolute path.
	''' </summary>
	Public Function Connect() As Boolean
		Dim conAccess As String
		
		If Not ShouldConnect Then
			Return False
		End If
		
		Try
			conAccess = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Auxilary.ToAbsolutePath(CType(Globals.Config("MainDatabaseFile"), String))
			If Conn IsNot Nothing Then
				Conn.Dispose()
				Conn = Nothing
			End If
			Conn = New OleDbConnection(conAccess)
			Conn.Open()
		Catch ex As Exception
			' A database that can't be opened lets the user pick another one, or quit.
			If MainForm.ShowIncorrectDatabase(ex) Then Return Connect()
			Return False
		End Try
		
		Connect = True
		
	End Function
	
	Public Function ConnectXls(ByVal filePath As String) As Boolean
		
		Try
			If Conn IsNot Nothing Then
				DisconnectXls()
			End If
			' HDR=yes takes the first sheet row as column names, and IMEX=1 reads mixed columns as
			' text.
			Dim conAccess As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & filePath & ";Extended Properties=""Excel 8.0;HDR=yes;IMEX=1"""
			Conn = New OleDbConnection(conAccess)
			Conn.Open()
		Catch
			Return False
		End Try
		Return True
		
	End Function
	
	''' <summary>
	''' Leaves Conn as Nothing, so the next CheckConnection reopens the main database.
	''' </summary>
	Public Sub DisconnectXls()
		
		If Conn Is Nothing Then
			Exit Sub
		End If
		
		Conn.Close()
		Conn.Dispose()
		Conn = Nothing
		
	End Sub
			
	''' <summary>
	''' Disposes the cached Parts and PartCategories tables and closes Conn without discarding it. A
	''' later CheckConnection finds it closed and reconnects.
	''' </summary>
	Public Sub Disconnect()
		
		Globals.Database.Parts.Dispose()
		Globals.Database.PartCategories.Dispose()
		
		If Conn Is Nothing Then
			Exit Sub
		End If
		If Conn.State = ConnectionState.Open Then Conn.Close()
	
	End Sub
	
	Public Function CheckConnection() As Boolean
		If Conn Is Nothing Then
			Return Connect()
		End If
		If Conn.State = ConnectionState.Broken Or Conn.State = ConnectionState.Closed Then
			Return Connect()
		Else
			Return True
		End If
	End Function
	
	''' <summary>
	''' With fillSchema, FillSchema runs before Fill, so the table carries column types, keys and
	''' AutoIncrement flags even when no rows come back; without it the statement runs once, by Fill.
	''' With catchErors the error is logged and the possibly empty table is returned; otherwise the
	''' error is rethrown.
	''' </summary>
	Public Function GetDataTable(ByVal query As String, Optional ByVal catchErors As Boolean = True, Optional ByVal fillSchema As Boolean = True) As DataTable
		If Not CheckConnection() Then
			Return Nothing
		End If
		Dim oOleTable As New DataTable
		
		Try
			Dim OleAdapter As New OleDbDataAdapter(query, Conn)
			If fillSchema Then OleAdapter.FillSchema(oOleTable, SchemaType.Mapped)
			OleAdapter.Fill(oOleTable)
		Catch ex As Exception
			If catchErors Then
				Debug.Track(ex, query)
			Else
				Throw ex
			End If
		End Try
		
		Return oOleTable
	End Function
	
	Public Function GetDataTable(ByVal command As OleDbCommand) As DataTable
		
		If Not CheckConnection() Then
			Return Nothing
		End If
		Dim oOleTable As New DataTable
		
		Dim OleAdapter As OleDbDataAdapter
		Try
			OleAdapter = New OleDbDataAdapter
			command.Connection = Conn
			OleAdapter.SelectCommand = command
			OleAdapter.Fill(oOleTable)
		Catch ex As Exception
			Debug.Track(ex, OleAdapter.SelectCommand.CommandText)
		End Try
		
		Return oOleTable
	End Function
	
	Public Function GetSingleDataTable(ByVal tableName As String, Optional ByVal filter As String = "", Optional ByVal columns As String = "*", Optional ByVal orderBy As String = "") As SingleDataTable
		If Not CheckConnection() Then
			Return Nothing
		End If
		Dim t As New SingleDataTable(tableName, filter, columns, orderBy)
		t.QueryData()
		Return t
	End Function
	
	Public Function GetDataAdapter(ByVal query As String) As OleDbDataAdapter
		
		If Not CheckConnection() Then
			Return Nothing
		End If
		
		Dim da As New OleDbDataAdapter(query, Conn)
		Return da
	
	End Function
	
	''' <summary>
	''' Returns the first column of the first row as text, "" when there are no rows, and Nothing
	''' when there is no connection.
	''' </summary>
	Public Function QueryString(ByVal query As String) As String
		
		If Not CheckConnection() Then
			Return Nothing
		End If
	
		Dim command As OleDbCommand = New OleDbCommand(query, Globals.DBHandle.Conn)
		Dim res As Object = command.ExecuteScalar()
		If res IsNot Nothing Then
			Return res.ToString()
		End If
		Return ""
		
	End Function
	
	''' <summary>
	''' Returns the affected row count. A failure and a statement that matches nothing both give 0,
	''' and silent only suppresses the log.
	''' </summary>
	Public Function Execute(ByVal query As String, Optional ByVal silent As Boolean = False) As Integer
		
		If Not CheckConnection() Then
			Return 0
		End If
		
		Try
			Dim command As New OleDbCommand(query, Conn)
			Execute = command.ExecuteNonQuery()
		Catch ex As Exception
			If Not silent Then Debug.Track(ex, query)
			Execute = 0
		End Try
		
	End Function
	
	Public Function ExecuteWithIdentity(ByVal query As String) As Long
		
		If Not CheckConnection() Then
			Return 0
		End If
		
		Dim command As OleDbCommand = New OleDbCommand(query, Globals.DBHandle.Conn)
		command.ExecuteNonQuery()
		' @@IDENTITY is read on the same connection right after the insert, which lets it return
		' that insert's autonumber.
		Return CLng(QueryString("SELECT @@IDENTITY"))
		
	End Function
	

	''' <summary>
	''' Doubles embedded quotes, so it's becomes 'it''s'.
	''' </summary>
	Public Function ToSqlStr(ByVal str As String) As String
		ToSqlStr = "'" & Replace(str, "'", "''") & "'"
	End Function
	
	Public Function ToSqlNullStr(ByVal str As String) As String
		If str = "" Then
			ToSqlNullStr = "NULL"
		Else
			ToSqlNullStr = Globals.DBHandle.ToSqlStr(str)
		End If
	End Function
	
	Public Function ToSqlId(ByVal str As String) As String
		If str = "" Then
			ToSqlId = "0"
		Else
			ToSqlId = str
		End If
	End Function
	
	''' <summary>
	''' Replaces an empty string in the caller's variable with DBNull, so the value is stored as
	''' null.
	''' </summary>
	Public Sub ToDBNullStr(ByRef str As Object)
		If TypeOf str Is String AndAlso str.ToString() = "" Then
			str = DBNull.Value
		End If
	End Sub
	
	''' <summary>
	''' A DBNull id is overwritten with 0 in the caller's variable as well as returned as 0.
	''' </summary>
	Public Function ToDBId(ByRef id As Object) As Long
		If TypeOf id Is DBNull Then
			id = 0
		End If
		Return Convert.ToInt64(id)
	End Function
	
End Class
