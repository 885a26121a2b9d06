Imports System.Reflection

''' <summary>
''' Base of the tables of the typed data sets (ProposalDataset, ProjectStandardDataset,
''' MasterListDataset, DsPartValues): a table with its name and its columns given as name and type
''' pairs, in order, whose new rows are of the row class TRow. Yes/No columns start as False.
''' </summary>
Public Class TypedDataTable(Of TRow As DataRow)
    Inherits DataTable

    Public Sub New(ByVal name As String, ByVal ParamArray columns() As Object)
        MyBase.New(name)
        For i As Integer = 0 To columns.Length - 1 Step 2
            Dim column As DataColumn = Me.Columns.Add(CStr(columns(i)), CType(columns(i + 1), Type))
            If column.DataType Is GetType(Boolean) Then column.DefaultValue = False
        Next
    End Sub

    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New Object() {builder}, Nothing), DataRow)
    End Function

    Protected Function NewTypedRow() As TRow
        Return CType(NewRow(), TRow)
    End Function

End Class
