Public Class DatabaseWrap
  ''' <summary>
  ''' One handle per cached table. Both load lazily through Globals.DBHandle, so DBHandle must exist
  ''' before the first Table read.
  ''' </summary>
  Public Parts As New PartsHandle
  Public PartCategories As New PartCategoriesHandle

  Public Sub New(Optional ByVal queryTable As Boolean = False)

  End Sub

  ''' <summary>
  ''' Caches the calculated parts list. Table loads it on the first read and Requery replaces it.
  ''' </summary>
  Public Class PartsHandle
    Private _Table As DataTable


    Public ReadOnly Property Table() As DataTable
      Get
        If _Table Is Nothing Then Requery()
        Return _Table
      End Get
    End Property

    Public Sub Requery()
      If _Table IsNot Nothing Then
        _Table.Dispose()
        _Table = Nothing
      End If

      ' Runs the get_calculated_parts procedure with a NULL argument. The old table is disposed
      ' first, so callers that held it must read Table again.
      _Table = Globals.DBHandle.GetDataTable("EXECUTE get_calculated_parts NULL", True)
    End Sub

    ''' <summary>
    ''' Only drops the reference, so the next Table read queries again.
    ''' </summary>
    Public Sub Dispose()
      _Table = Nothing
    End Sub

   
  End Class

  Public Class PartCategoriesHandle
    Private _Table As DataTable
    ''' <summary>
    ''' Derived from _Table. Requery clears both, so this copy is rebuilt from fresh rows.
    ''' </summary>
    Private _TableWithHeading As DataTable


    Public ReadOnly Property Table() As DataTable
      Get
        If _Table Is Nothing Then Requery()
        Return _Table
      End Get
    End Property

    Public ReadOnly Property TableWithHeading() As DataTable
      Get
        If _TableWithHeading Is Nothing Then
          ' Copying leaves the cached Table untouched. The inserted row sets only title, so id and
          ' the other columns stay DBNull.
          _TableWithHeading = Table.Copy()
          Dim dr As DataRow = _TableWithHeading.NewRow()
          dr("title") = "All Categories"
          _TableWithHeading.Rows.InsertAt(dr, 0)
        End If

        Return _TableWithHeading
      End Get
    End Property


    Public Sub Requery()
      If _Table IsNot Nothing Then
        _Table.Dispose()
        _Table = Nothing
      End If

      If _TableWithHeading IsNot Nothing Then
        _TableWithHeading.Dispose()
        _TableWithHeading = Nothing
      End If

      _Table = Globals.DBHandle.GetDataTable("SELECT * FROM part_categories ORDER BY rank, title", True)
    End Sub

    Public Sub Dispose()
      _Table = Nothing
      _TableWithHeading = Nothing
    End Sub

  End Class
End Class
