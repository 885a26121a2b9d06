' Provides a price-times-quantity formatter that treats DBNull as zero, and a tree node that
' carries a record Id and shows one image index whether or not it is selected.
Partial Public Class ProjectStandardForm

    Private Function MultiplyMoney(ByVal value As Object, ByVal qty As Long) As String
        If value Is DBNull.Value Then value = 0
        Return Formats.MoneyToString(CType(value, Decimal) * qty, "$0.00")
    End Function

    Private Class PartTreeNode
        Inherits TreeNode
        Public Id As Long
        Sub New(ByVal id As Long, ByVal title As String, ByVal type As Integer)
            MyBase.New(title)
            Me.ImageIndex = type
            Me.SelectedImageIndex = type
            Me.Id = id
        End Sub
    End Class

End Class
