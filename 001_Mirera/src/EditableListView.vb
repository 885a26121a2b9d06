#Region "Imports"

Imports System.Drawing
Imports System.Windows.Forms

#End Region

Public Class EditableListView
    Inherits ListView

#Region "Variables"

    ''' <summary>
    ''' Overlay TextBox hosted inside the list; it stays hidden except while a cell is being edited.
    ''' </summary>
    Public EditBox As TextBox
    ''' <summary>
    ''' BeginEdit opens the leftmost column found in this array and CommitEdit writes to that column,
    ''' while the box's text alignment uses its first entry.
    ''' </summary>
    Public EditableColumns As ColumnHeader()
    Public Editing As Boolean
    ''' <summary>
    ''' Optional callback run before a commit; it can set Cancel to drop the edit or change NewValue
    ''' to store something else.
    ''' </summary>
    Public ColumnChanging As ColumnChangeHandler
    Private PartTypesObj As GuiComponents.PartTypes
    ''' <summary>
    ''' Row captured by BeginEdit; CommitEdit writes the new value to this row.
    ''' </summary>
    Private EditedRowIndex As Integer
    Private EditedColumnIndex As Integer

    Public Class ColumnChangeEventArgs
        Inherits EventArgs

        Public OldValue As String
        Public NewValue As String
        Public Cancel As Boolean

        Public EditedRowIndex As Integer

        Public Sub New(ByVal oldV As String, ByVal newV As String, ByVal rowInd As Integer)
            OldValue = oldV
            NewValue = newV
            Cancel = False
            EditedRowIndex = rowInd
        End Sub
    End Class

    Public Delegate Sub ColumnChangeHandler(ByVal e As ColumnChangeEventArgs)

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()
        ' PartTypesObj is created only at run time, not in the designer.
        If Not Globals.IsDesignMode Then
            PartTypesObj = New GuiComponents.PartTypes()
        End If

        EditBox = New TextBox()
        EditBox.Visible = False
        EditBox.BorderStyle = BorderStyle.None
        AddHandler EditBox.KeyDown, AddressOf EditBox_KeyDown
        AddHandler EditBox.LostFocus, AddressOf EditBox_LostFocus
        Me.Controls.Add(EditBox)
        Editing = False
    End Sub

#End Region

#Region "Form Resize"

    ''' <summary>
    ''' Besides the base scaling, each column width is multiplied by the horizontal factor and
    ''' rounded, e.g. 100 at dx 1.25 becomes 125.
    ''' </summary>
    Protected Overrides Sub ScaleCore(ByVal dx As Single, ByVal dy As Single)
        MyBase.ScaleCore(dx, dy)
        Dim column As ColumnHeader
        For Each column In Me.Columns
            column.Width = CInt(Math.Round(column.Width * dx, 0))
        Next
    End Sub

#End Region

#Region "Editing Methods"

    ''' <summary>
    ''' Does nothing without a selected row and a non-empty EditableColumns; otherwise opens the box
    ''' over the first selected row in the leftmost editable column.
    ''' </summary>
    ''' <summary>
    ''' Selects the given row and opens the box over it; with Nothing it edits the first selected row.
    ''' </summary>
    Public Sub BeginEdit(ByVal item As ListViewItem)
        If Not item Is Nothing Then
            Me.SelectedItems.Clear()
            item.Selected = True
        End If
        BeginEdit()
    End Sub

    Public Sub BeginEdit()
        If Me.SelectedIndices.Count = 0 Or (EditableColumns Is Nothing) Then Return
        If EditableColumns.Length = 0 Then Return
        Dim x As Integer
        Dim y As Integer
        Dim width As Integer
        Dim height As Integer
        Dim row As ListViewItem
        Dim col As Integer
        Dim bounds As Rectangle
        Dim boxCont As String

        row = Me.SelectedItems(0)

        col = Me.SelectedIndices(0)
        ' The row rectangle supplies the box's top and height.
        bounds = Me.GetItemRect(col)

        y = bounds.Top + 1
        height = bounds.Height

        ' x sums the widths of columns left of the edit column, then gets a 4-unit inset, and the
        ' box is 8 narrower than the column; e.g. widths 100, 150, 80 with the second editable
        ' give x = 104 and width 142.
        For i As Integer = 0 To Me.Columns.Count
            If Not Array.IndexOf(EditableColumns, Me.Columns(i)) = -1 Then
                width = Me.Columns(i).Width - 8
                boxCont = row.SubItems(i).Text()
                EditedColumnIndex = i
                Exit For
            Else
                x += Me.Columns(i).Width
            End If
        Next

        x += 4

        EditBox.Left = x
        EditBox.Top = y
        EditBox.Width = width
        EditBox.Height = height
        EditBox.Text = boxCont
        EditBox.TextAlign = EditableColumns(0).TextAlign()

        EditBox.Show()
        ' Added again once shown, so that it lies over the rows where the list draws them in a
        ' window of its own (Mono), and the user sees what is typed.
        Me.Controls.Remove(EditBox)
        Me.Controls.Add(EditBox)

        EditBox.Focus()
        EditedRowIndex = row.Index
        Editing = True

    End Sub

    Public Sub CancelEdit()

        ' Cleared before hiding, so the LostFocus that hiding may raise finds nothing to commit.
        Editing = False

        EditBox.Hide()

    End Sub

    Public Sub CommitEdit()

        ' Editing is cleared first, so the LostFocus raised by hiding the box or focusing the list
        ' re-enters as a no-op instead of committing twice.
        If Editing Then
            Editing = False

            Dim row As ListViewItem = Me.Items(EditedRowIndex)
            Dim oldValue As String
            Dim newValue As String
            ' The old value is read from the edited row's edited column.
            oldValue = row.SubItems(EditedColumnIndex).Text
            newValue = EditBox.Text

            If Not ColumnChanging Is Nothing Then
                Dim ea As New ColumnChangeEventArgs(oldValue, newValue, EditedRowIndex)
                ColumnChanging.Invoke(ea)

                If ea.Cancel = True Then
                    CancelEdit()
                    Return
                End If
                ' The handler may replace the value that gets stored.
                newValue = ea.NewValue
            End If

            Me.Items(EditedRowIndex).SubItems(EditedColumnIndex).Text = newValue
            EditBox.Hide()
            Me.Focus()
        End If

    End Sub

#End Region

#Region "Events"


    Private Sub EditBox_KeyDown(ByVal sender As Object, ByVal ev As KeyEventArgs)

        ' Enter saves and Escape discards; other keys reach the box normally.
        If ev.KeyCode = Keys.Return Then
            CommitEdit()
        ElseIf ev.KeyCode = Keys.Escape Then
            CancelEdit()
        End If

    End Sub

    ''' <summary>
    ''' Leaving the box, for example by clicking elsewhere, saves the edit.
    ''' </summary>
    Private Sub EditBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)

        CommitEdit()
    End Sub

    ''' <summary>
    ''' Base handlers run first, then the selected row opens for editing.
    ''' </summary>
    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        MyBase.OnDoubleClick(e)
        BeginEdit()
    End Sub


#End Region

End Class
