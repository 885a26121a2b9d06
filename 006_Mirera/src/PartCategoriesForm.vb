#Region " Option Statements "

Option Strict On
Option Explicit On 

#End Region

#Region " Imports Statements "

Imports WordTemplates
Imports System.Runtime.InteropServices

#End Region

''' <summary>
''' Every change reaches the database right away, and other screens are told through Navigator
''' with CategoryChanged. Adds and deletes go through Save, each move writes CatTable directly,
''' and renames are written when Save is clicked.
''' </summary>
Public Class PartCategoriesForm

#Region " Member Variables "

    ''' <summary>
    ''' Holds part_categories ordered by rank, then title, and is the grid's data source.
    ''' PopulateCategories replaces it with a new table object on every reload, so any row or
    ''' binding taken from an older table goes stale.
    ''' </summary>
    Private CatTable As DBManager.SingleDataTable
    Private CurAction As String
    ''' <summary>
    ''' Set after a move, so OnHide can send one CategoryChanged message instead of one per
    ''' move.
    ''' </summary>
    Private CatMoved As Boolean = False
    ''' <summary>
    ''' Is True only while bnSave_Click runs Save. This stops the broadcast from that save from
    ''' reloading the table the user just saved. Add and delete leave it False, so if their
    ''' broadcast reaches this page, Sync reloads the table and picks up database-assigned ids
    ''' and shifted ranks.
    ''' </summary>
    Private InternalSync As Boolean = False


#End Region

#Region " Constructor Code "

    Sub New()
        ' InitializeComponent() call required for Windows Form Designer support
        InitializeComponent()

        ' Must run after InitializeComponent, because it binds to dgCategories and sets the
        ' move buttons.
        PopulateCategories()

    End Sub

#End Region

#Region " Override Inherited Methods "

    ''' <summary>
    ''' Reloads only for CategoryChanged messages, and not while this page's own Save button is
    ''' being handled.
    ''' </summary>
    Public Overrides Sub Sync(ByVal action As Navigator.SyncMessage)
        If action = Navigator.SyncMessage.CategoryChanged Then
            If Not InternalSync Then  ' don't try syncing if I already know about this change
                PopulateCategories()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves are written to the database at once but not broadcast, so the other screens hear
    ''' about them here, when the page is hidden.
    ''' </summary>
    Public Overrides Sub OnHide()
        If CatMoved Then
            Navigator.SyncAll(Navigator.SyncMessage.CategoryChanged)
        End If
    End Sub

#End Region

#Region " Create Category Methods "

    Private Sub PopulateCategories()

        CatTable = DBHandle.GetSingleDataTable("part_categories", "", "*", "rank, title")
        ' Hands the freshly loaded table to bnSave, so the Save button follows this table and
        ' not the one it replaced.
        bnSave.WatchChanges(Nothing, CatTable, Nothing, DataRowState.Unchanged)
        CatTable.Columns("id").AutoIncrement = True
        AddHandler CatTable.ColumnChanged, AddressOf Me.CatTable_ColumnChanged
        dgCategories.DataSource = CatTable
        ' Each reload binds a new table, so the handler is attached to that table's own
        ' binding manager.
        AddHandler dgCategories.BindingContext(CatTable).PositionChanged, AddressOf Me.dgCategories_CurrentChanged
        ' Called by hand to set the move buttons for the first position, since no position
        ' change fires on load.
        dgCategories_CurrentChanged(New Object, New System.EventArgs)  ' update when selection in dataset changes

    End Sub

#End Region

#Region " Save Methods "

    ''' <summary>
    ''' A non-empty title inserts one new row by SQL, using the title as both title and
    ''' proposal_text. An empty title writes CatTable's pending edits and deletions instead.
    ''' Both paths disable bnSave and broadcast CategoryChanged.
    ''' </summary>
    Private Sub Save(Optional ByVal catTitle As String = "")

        ' Any non-empty string compares greater than "". GetSaveRank runs while the INSERT
        ' text is being built, so its UPDATE that shifts ranks always runs before the INSERT.
        If catTitle > "" Then
            ' I'm adding a new category
            DBHandle.Execute("INSERT INTO part_categories (rank, title, proposal_text) VALUES(" & GetSaveRank() & ", " & _
                DBHandle.ToSqlStr(catTitle) & ", " & DBHandle.ToSqlStr(catTitle) & ")")
        Else
            ' I'm making other changes: rename or reorder
            CatTable.SaveToDatabase()
        End If

        bnSave.Enabled = False
        Navigator.SyncAll(Navigator.SyncMessage.CategoryChanged)

    End Sub

    ''' <summary>
    ''' Returns the new rank as text for the SQL, and shifts existing ranks in the database
    ''' first. Example: with ranks 1, 2, 3 and "bottom" chosen, MAX+1 gives 4 and the UPDATE
    ''' matches nothing. With the rank-2 row selected, it returns 2, ranks 2 and 3 become 3 and
    ''' 4, and the new row takes 2.
    ''' </summary>
    Private Function GetSaveRank() As String

        ' find a rank for saving this new category

        Dim SaveRank As String = "1"  ' put in position 1 if this is the first category

        ' An empty table has no MAX and no current row, so rank 1 is used with no shift.
        If CatTable.Rows.Count <> 0 Then  ' this is not the first category
            If rbInsertBottom.Checked Then
                ' just put this one at the bottom
                SaveRank = CatTable.Compute("MAX(rank)+1", "").ToString()
            Else
                ' insert before current position
                SaveRank = DirectCast(dgCategories.BindingContext(CatTable).Current, DataRowView).Row("rank").ToString()
            End If
            ' bump all from this rank on up by 1
            DBHandle.Execute("UPDATE part_categories SET rank = rank + 1 WHERE rank >= " & SaveRank)
        End If

        Return SaveRank

    End Function

#End Region

#Region " Validation Methods "

    ''' <summary>
    ''' Only empty text is rejected; a name made only of spaces passes.
    ''' </summary>
    Private Function ValidateSave() As Boolean

        If tbName.Text = "" Then
            MsgBox.Alert("Please enter category description", Nothing)
            tbName.Focus()
            Return False
        End If

        Return True  ' not particularly useful, but leaving in the shell for future validations

    End Function

#End Region

    Private Sub bnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnAdd.Click

        If Me.ValidateSave Then
            Me.Save(Me.tbName.Text)
            ' Cleared only after a successful save, so a rejected name stays in the box for
            ' correction.
            Me.tbName.Text = ""
        End If

    End Sub

    Private Sub bnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDelete.Click

        ' CurrentRowIndex is -1 when no row is current.
        If dgCategories.CurrentRowIndex > -1 Then
            Dim CatRow As DataRow = DirectCast(dgCategories.BindingContext(CatTable).Current(), DataRowView).Row
            If MsgBox.Ask("Are you sure you want to delete " & CatRow("title").ToString() & "?" & vbCrLf & _
             "All parts corresponding to this category will be deleted!", Nothing) Then
                ' The id is read before Delete, because a deleted DataRow's current values can
                ' no longer be read.
                Dim CatId As String = CatRow("id").ToString()
                CatRow.Delete()
                ' Writes the row's deletion through CatTable and broadcasts.
                ' DeletePartCategory is then called with the saved id.
                Save()
                DBAction.DeletePartCategory(CatId)
            End If
        Else
            MsgBox.Inform("Select a category to delete", Nothing)
        End If

    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click

        If CurAction = "renaming" Then
            Me.Save()
        End If

        Navigator.HidePage(GetType(PartCategoriesForm), True)

    End Sub

    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click

        ' Cleared straight after Save returns, so later broadcasts from other screens reload
        ' normally.
        InternalSync = True
        Me.Save()
        InternalSync = False

    End Sub

    ''' <summary>
    ''' Moves the current category up by swapping all fields except rank between it and the row
    ''' above. The rank column stays with the position. Example: A (id 5, rank 1) above B (id 9,
    ''' rank 2); after moving B up, rank 1 holds id 9 and B, and rank 2 holds id 5 and A.
    ''' </summary>
    Private Sub bnMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveUp.Click

        If dgCategories.CurrentRowIndex > 0 Then
            ' Paired with ResumeWatch at the end, so the swap's many field edits happen while
            ' bnSave's watch is suspended.
            Me.bnSave.SuspendWatch()
            ' The upper row is copied into locals first, because its fields are overwritten
            ' before the current row is rewritten. DBNull becomes "" here and turns back into
            ' DBNull on write, so a stored empty string comes back as null.
            Dim title1 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex - 1)("title") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex - 1)("title")))
            ' CLng needs a non-null id.
            Dim id1 As Long = CLng(CatTable.Rows(dgCategories.CurrentRowIndex - 1)("id"))
            Dim prelim1 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex - 1)("preliminary") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex - 1)("preliminary")))
            Dim formal1 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex - 1)("formal") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex - 1)("formal")))
            Dim subc1 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex - 1)("subcontractor") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex - 1)("subcontractor")))
            Dim prop1 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex - 1)("proposal_text") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex - 1)("proposal_text")))

            CatTable.Rows(dgCategories.CurrentRowIndex - 1)("title") = CatTable.Rows(dgCategories.CurrentRowIndex)("title")
            CatTable.Rows(dgCategories.CurrentRowIndex - 1)("id") = CatTable.Rows(dgCategories.CurrentRowIndex)("id")
            CatTable.Rows(dgCategories.CurrentRowIndex - 1)("preliminary") = CatTable.Rows(dgCategories.CurrentRowIndex)("preliminary")
            CatTable.Rows(dgCategories.CurrentRowIndex - 1)("formal") = CatTable.Rows(dgCategories.CurrentRowIndex)("formal")
            CatTable.Rows(dgCategories.CurrentRowIndex - 1)("subcontractor") = CatTable.Rows(dgCategories.CurrentRowIndex)("subcontractor")
            CatTable.Rows(dgCategories.CurrentRowIndex - 1)("proposal_text") = CatTable.Rows(dgCategories.CurrentRowIndex)("proposal_text")
            CatTable.Rows(dgCategories.CurrentRowIndex)("title") = IIf(title1 = "", DBNull.Value, title1)
            CatTable.Rows(dgCategories.CurrentRowIndex)("id") = id1
            CatTable.Rows(dgCategories.CurrentRowIndex)("preliminary") = IIf(prelim1 = "", DBNull.Value, prelim1)
            CatTable.Rows(dgCategories.CurrentRowIndex)("formal") = IIf(formal1 = "", DBNull.Value, formal1)
            CatTable.Rows(dgCategories.CurrentRowIndex)("subcontractor") = IIf(subc1 = "", DBNull.Value, subc1)
            CatTable.Rows(dgCategories.CurrentRowIndex)("proposal_text") = IIf(prop1 = "", DBNull.Value, prop1)
            ' Moves the selection with the category. Indexing CatTable.Rows by grid row relies
            ' on the grid never sorting, adding or deleting rows itself, which the designer
            ' settings rule out.
            dgCategories.CurrentRowIndex -= 1
            ' Written at once rather than waiting for the Save button.
            CatTable.SaveToDatabase()
            dgCategories.Select(dgCategories.CurrentRowIndex)

            CatMoved = True

            Me.bnSave.ResumeWatch()
        End If

    End Sub

    Private Sub bnMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveDown.Click

        ' The last row has nothing below it to swap with.
        If dgCategories.CurrentRowIndex < CatTable.Rows.Count - 1 Then
            Me.bnSave.SuspendWatch()
            Dim title2 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex + 1)("title") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex + 1)("title")))
            Dim id2 As Long = CLng(CatTable.Rows(dgCategories.CurrentRowIndex + 1)("id"))
            Dim prelim2 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex + 1)("preliminary") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex + 1)("preliminary")))
            Dim formal2 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex + 1)("formal") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex + 1)("formal")))
            Dim subc2 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex + 1)("subcontractor") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex + 1)("subcontractor")))
            Dim prop2 As String = CStr(IIf(TypeOf CatTable.Rows(dgCategories.CurrentRowIndex + 1)("proposal_text") Is DBNull, "", CatTable.Rows(dgCategories.CurrentRowIndex + 1)("proposal_text")))

            CatTable.Rows(dgCategories.CurrentRowIndex + 1)("title") = CatTable.Rows(dgCategories.CurrentRowIndex)("title")
            CatTable.Rows(dgCategories.CurrentRowIndex + 1)("id") = CatTable.Rows(dgCategories.CurrentRowIndex)("id")
            CatTable.Rows(dgCategories.CurrentRowIndex + 1)("preliminary") = CatTable.Rows(dgCategories.CurrentRowIndex)("preliminary")
            CatTable.Rows(dgCategories.CurrentRowIndex + 1)("formal") = CatTable.Rows(dgCategories.CurrentRowIndex)("formal")
            CatTable.Rows(dgCategories.CurrentRowIndex + 1)("subcontractor") = CatTable.Rows(dgCategories.CurrentRowIndex)("subcontractor")
            CatTable.Rows(dgCategories.CurrentRowIndex + 1)("proposal_text") = CatTable.Rows(dgCategories.CurrentRowIndex)("proposal_text")
            CatTable.Rows(dgCategories.CurrentRowIndex)("title") = IIf(title2 = "", DBNull.Value, title2)
            CatTable.Rows(dgCategories.CurrentRowIndex)("id") = id2
            CatTable.Rows(dgCategories.CurrentRowIndex)("preliminary") = IIf(prelim2 = "", DBNull.Value, prelim2)
            CatTable.Rows(dgCategories.CurrentRowIndex)("formal") = IIf(formal2 = "", DBNull.Value, formal2)
            CatTable.Rows(dgCategories.CurrentRowIndex)("subcontractor") = IIf(subc2 = "", DBNull.Value, subc2)
            CatTable.Rows(dgCategories.CurrentRowIndex)("proposal_text") = IIf(prop2 = "", DBNull.Value, prop2)
            ' Mirrors the move-up case: the selection follows the category to the row below.
            dgCategories.CurrentRowIndex += 1
            CatTable.SaveToDatabase()
            dgCategories.Select(dgCategories.CurrentRowIndex)

            CatMoved = True

            Me.bnSave.ResumeWatch()
        End If

    End Sub

    ''' <summary>
    ''' Enables Up except on the first row and Down except on the last row. With three rows,
    ''' index 0 enables only Down and index 2 only Up. A single row, or an empty table with
    ''' index -1, enables neither.
    ''' </summary>
    ''' <summary>
    ''' A category edited in the grid is being renamed, and Close saves it.
    ''' </summary>
    Private Sub CatTable_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        CurAction = "renaming"
    End Sub

    Private Sub dgCategories_CurrentChanged(ByVal sender As Object, ByVal ne As System.EventArgs)

        Me.bnMoveUp.Enabled = False
        Me.bnMoveDown.Enabled = False
        If dgCategories.CurrentRowIndex > 0 Then
            Me.bnMoveUp.Enabled = True
        End If
        If dgCategories.CurrentRowIndex < CatTable.Rows.Count - 1 Then
            Me.bnMoveDown.Enabled = True
        End If

    End Sub

End Class
