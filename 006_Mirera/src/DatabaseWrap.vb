Public Class DatabaseWrap

    ''' <summary>
    ''' Cached lookup tables shared through Globals.Database. Each one is loaded on first access and
    ''' reloaded only when Requery is called.
    ''' </summary>
    Public Parts As New PartsHandle
    Public PartCategories As New PartCategoriesHandle

    ''' <summary>
    ''' queryTable is not used, and nothing is loaded until a Table property is first read.
    ''' </summary>
    Sub New(Optional ByVal queryTable As Boolean = False)

    End Sub

    Public Class PartsHandle

        Public ReadOnly Property Table() As DataTable
            Get
                ' The first read runs the query. Later reads return the same cached DataTable
                ' until Requery.
                If _Table Is Nothing Then Me.Requery()
                Return _Table
            End Get
        End Property
        Private _Table As DataTable

        Sub Requery()

            If _Table IsNot Nothing Then
                _Table.Dispose()
                _Table = Nothing
            End If

            ' With a NULL project id, get_calculated_parts selects no project rows, so each
            ' catalog part appears once with its own values and computed costs.
            _Table = Globals.DBHandle.GetDataTable("EXECUTE get_calculated_parts NULL", True, False)
        End Sub

        ''' <summary>
        ''' Drops the reference without disposing the table, unlike Requery. The next Table read
        ''' queries the database again.
        ''' </summary>
        Public Sub Dispose()
            _Table = Nothing
        End Sub
    End Class

    Public Class PartCategoriesHandle

        Public ReadOnly Property Table() As DataTable
            Get
                If _Table Is Nothing Then Me.Requery()
                Return _Table
            End Get
        End Property
        Private _Table As DataTable

        Public ReadOnly Property TableWithHeading() As DataTable
            Get
                ' Built once as a copy of Table with a leading "All Categories" row whose id is
                ' DBNull. The id column is made nullable first so that row is accepted. Changes to
                ' Table made after the copy show here only after Requery.
                If _TableWithHeading Is Nothing Then
                    _TableWithHeading = Me.Table.Copy()
                    _TableWithHeading.Columns("id").AllowDBNull = True
                    Dim row As DataRow = _TableWithHeading.NewRow()
                    row("title") = "All Categories"
                    row("id") = DBNull.Value
                    _TableWithHeading.Rows.InsertAt(row, 0)
                End If
                Return _TableWithHeading
            End Get
        End Property
        Private _TableWithHeading As DataTable

        ''' <summary>
        ''' Clears both caches so TableWithHeading is rebuilt from the fresh data.
        ''' </summary>
        Sub Requery()

            If _Table IsNot Nothing Then
                _Table.Dispose()
                _Table = Nothing
            End If

            If _TableWithHeading IsNot Nothing Then
                _TableWithHeading.Dispose()
                _TableWithHeading = Nothing
            End If

            _Table = Globals.DBHandle.GetDataTable("SELECT * FROM part_categories ORDER BY rank, title", True, False)
        End Sub

        Public Sub Dispose()
            _Table = Nothing
            _TableWithHeading = Nothing
        End Sub
    End Class
End Class
