Imports System.Windows.Forms

Public Class Comparison

    Enum ComparisonMethod
        Alpha
    End Enum

    ''' <summary>
    ''' Sorts ListViewItems case-insensitively on the trimmed text of several columns in the given
    ''' order; the first column that differs decides, e.g. indices {2, 0} compare column 2 and fall
    ''' back to column 0 only on a tie.
    ''' </summary>
    Public Class ListViewComparer
        Implements IComparer

        Private CompMethod As CompareMethod
        Private ColumnIndices As IList

        Public Sub New(ByVal columnIndices As IList, _
                       ByVal compMethod As ComparisonMethod)
            Me.ColumnIndices = columnIndices
            Me.CompMethod = compMethod
        End Sub

        Public Overridable Function Compare(ByVal x As Object, _
                                  ByVal y As Object) As Integer _
        Implements Collections.IComparer.Compare

            Dim item1 As ListViewItem = CType(x, ListViewItem)
            Dim item2 As ListViewItem = CType(y, ListViewItem)

            ' Only value 0, the Alpha method, is handled; any other value throws. The < operator
            ' uses Visual Basic string comparison, which follows the project's Option Compare
            ' setting.
            If CompMethod = 0 Then
                Dim i As Integer
                For i = 0 To ColumnIndices.Count - 1
                    If item1.SubItems(ColumnIndices.Item(i)).Text.ToLower.Trim() < item2.SubItems(ColumnIndices.Item(i)).Text.ToLower.Trim() Then
                        Return -1
                    ElseIf item1.SubItems(ColumnIndices.Item(i)).Text.ToLower.Trim() = item2.SubItems(ColumnIndices.Item(i)).Text.ToLower.Trim() Then

                    Else
                        Return 1
                    End If
                Next
                Return 0
            End If

            Throw New Exception("The comparison method is not supported.")
        End Function

    End Class

End Class
