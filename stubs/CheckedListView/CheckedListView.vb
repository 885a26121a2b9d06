' Stand-in for ASK.WinControls.ListViewControls.CheckedListView, an outside control that no package
' serves. A ListView whose columns listed in Boxes (True for a column that shows check boxes) draw a
' check box in each row; clicking a box toggles it, and a box that changes raises Checked.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.ASK.WinControls.ListViewControls

    Public Class CheckedEventArgs
        Inherits EventArgs
        Public ReadOnly RowIndex As Integer
        Public ReadOnly ColumnIndex As Integer
        Public ReadOnly IsChecked As Boolean

        Public Sub New(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal isChecked As Boolean)
            Me.RowIndex = rowIndex
            Me.ColumnIndex = columnIndex
            Me.IsChecked = isChecked
        End Sub
    End Class

    Public Class CheckedListView
        Inherits ListView

        Public ReadOnly Boxes As New List(Of Boolean)
        Public CheckBoxWidth As Integer = 10
        ' The ticked columns of each row, kept with the item so that they follow it when rows move.
        Private ReadOnly _checked As New Dictionary(Of ListViewItem, HashSet(Of Integer))

        Public Event Checked(ByVal sender As Object, ByVal e As CheckedEventArgs)

        Public Sub New()
            OwnerDraw = True
            View = View.Details
        End Sub

        Public Function GetChecked(ByVal row As Integer, ByVal column As Integer) As Boolean
            Dim cols As HashSet(Of Integer) = Nothing
            Return _checked.TryGetValue(Items(row), cols) AndAlso cols.Contains(column)
        End Function

        Public Sub SetChecked(ByVal row As Integer, ByVal column As Integer, ByVal value As Boolean)
            Dim item As ListViewItem = Items(row)
            If GetChecked(row, column) = value Then Return
            If Not _checked.ContainsKey(item) Then _checked(item) = New HashSet(Of Integer)
            If value Then _checked(item).Add(column) Else _checked(item).Remove(column)
            Invalidate()
            RaiseEvent Checked(Me, New CheckedEventArgs(row, column, value))
        End Sub

        Private Function HasBox(ByVal column As Integer) As Boolean
            Return column < Boxes.Count AndAlso Boxes(column)
        End Function

        Protected Overrides Sub OnDrawColumnHeader(ByVal e As DrawListViewColumnHeaderEventArgs)
            e.DrawDefault = True
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawListViewItemEventArgs)
            If View <> View.Details Then e.DrawDefault = True
        End Sub

        Protected Overrides Sub OnDrawSubItem(ByVal e As DrawListViewSubItemEventArgs)
            If Not HasBox(e.ColumnIndex) Then
                e.DrawDefault = True
                Return
            End If
            e.DrawBackground()
            Dim box As New Rectangle(e.Bounds.Left + 2, e.Bounds.Top + (e.Bounds.Height - CheckBoxWidth) \ 2, CheckBoxWidth, CheckBoxWidth)
            ControlPaint.DrawCheckBox(e.Graphics, box, If(GetChecked(e.ItemIndex, e.ColumnIndex), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            Dim text As New Rectangle(box.Right + 4, e.Bounds.Top, Math.Max(0, e.Bounds.Right - box.Right - 4), e.Bounds.Height)
            TextRenderer.DrawText(e.Graphics, e.SubItem.Text, Font, text, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub

        ' A click on a row's box in a box column toggles it.
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim item As ListViewItem = GetItemAt(e.X, e.Y)
            If item Is Nothing Then Return
            Dim left As Integer = item.Bounds.Left
            For column As Integer = 0 To Columns.Count - 1
                Dim width As Integer = Columns(column).Width
                If e.X >= left AndAlso e.X < left + width Then
                    If HasBox(column) AndAlso e.X <= left + CheckBoxWidth + 4 Then SetChecked(item.Index, column, Not GetChecked(item.Index, column))
                    Return
                End If
                left += width
            Next
        End Sub
    End Class

End Namespace
