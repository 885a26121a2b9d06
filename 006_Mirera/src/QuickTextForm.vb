Imports EnhancedListView
Imports DotNetWidgets
Imports System.Windows.Forms
Imports DBManager
Imports DBManager.DBManager
Imports Mirera.Core
Public Class QuickTextForm

    ''' <summary>
    ''' Shared by every instance, so the constructor reopens on the last category stored here;
    ''' PopulateCategories also falls back to it when given an empty id.
    ''' </summary>
    Public Shared CategoryId As String
    ''' <summary>
    ''' Rows of the current category; cbItems is bound to a copy, so combo indexes map to rows here
    ''' only because both keep the same order.
    ''' </summary>
    Dim ItemsTable As SingleDataTable
    ''' <summary>
    ''' The page that was active when this one was built; it receives the chosen text in
    ''' bnUse_Click.
    ''' </summary>
    Dim caller As ProposalBaseForm


    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        caller = Navigator.ActivePage
        ' Without a calling page, the page setup and category loading are skipped, and the Load
        ' handler shows BoilerplateForm instead.
        If caller Is Nothing Then Exit Sub

        Me.PersistAs = caller.GetType
        PopulateCategories(Me.CategoryId)

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub PopulateCategories(Optional ByVal selectedCategoryId As String = "")
        'load categories
        If selectedCategoryId = "" Then selectedCategoryId = CategoryId
        cbCategories.Populate(selectedCategoryId, "All Categories")
    End Sub

    Private Sub PopulateItems(Optional ByVal selectedCategoryId As String = "")
        ' An empty id gives no filter and loads every row; otherwise the id is appended straight
        ' into the filter text, e.g. "7" gives "category_id=7".
        ItemsTable = Globals.DBHandle.GetSingleDataTable("report_quick_text", _
        IIf(selectedCategoryId = "", "", "category_id=" & selectedCategoryId), "*", "text")
        ' Lets CreateItem add a row before the database has given it an id.
        ItemsTable.Columns("id").AutoIncrement = True
        ItemsTable.Columns("category_id").AllowDBNull = True
        cbItems.BeginUpdate()
        cbItems.DisplayMember = "text"
        cbItems.ValueMember = "id"
        ' Binding a copy means edits to ItemsTable show in the list only after the next reload.
        cbItems.DataSource = ItemsTable.Copy
        cbItems.EndUpdate()

        ' Rebinds bnSave's change tracking to the description box on every reload.
        bnSave.WatchChanges(New Control() {tbDescription}, Nothing, Nothing, DataRowState.Unchanged)
    End Sub

    Private Sub PopulateItemInfo(ByVal itemIndex As String)
        ' The combo index arrives as a string and is converted back to a row index, e.g.
        ' SelectedIndex 2 gives "2" and then Rows(2).
        tbDescription.Text = ItemsTable.Rows(itemIndex)("text").ToString
        ' Save stays off until the loaded text is edited.
        bnSave.Enabled = False
    End Sub

    Private Sub SaveItem(ByVal itemIndex As String)
        If tbDescription.Text = "" Then
            MsgBox.Alert("Please enter quick text", Nothing)
            tbDescription.Focus()
            Exit Sub
        End If
        ItemsTable.Rows(itemIndex)("text") = tbDescription.Text
        ' Writes the change, then reloads so the combo and its copy show the new text.
        ItemsTable.SaveToDatabase(0)
        PopulateItems(cbCategories.SelectedId)
    End Sub

    Private Sub DeleteItem(ByVal itemId As String)
        ' itemId comes from the combo's id value; if no row matches, nothing is deleted or saved.
        Dim rows() As DataRow = ItemsTable.Select("id=" & itemId)
        If rows.Length > 0 Then
            rows(0).Delete()
            tbDescription.Text = ""
            bnSave.Enabled = False
            ItemsTable.SaveToDatabase(0)
            PopulateItems(cbCategories.SelectedId)
        End If
    End Sub

    Private Sub CreateItem(ByVal selectedCategoryId As String)
        Dim row As DataRow = ItemsTable.NewRow
        row("text") = "New Item"
        ' Any non-empty id passes this string test; CLng throws if the id is not numeric, and an
        ' empty id files the item under 0.
        If selectedCategoryId > "" Then
            row("category_id") = CLng(selectedCategoryId)
        Else
            row("category_id") = 0
        End If
        ItemsTable.Rows.Add(row)
        ' The row is saved at once, so pressing New always creates a database record.
        ItemsTable.SaveToDatabase(0)
        PopulateItems(cbCategories.SelectedId)

        ' Focus and select-all happen only if a row still has the text "New Item" after the
        ' reload.
        Dim rows() As DataRow = ItemsTable.Select("text='New Item'")
        If rows.Length > 0 Then
            tbDescription.Focus()
            tbDescription.Select(0, tbDescription.Text.Length)
        End If
    End Sub

    Public Overrides Sub Sync(ByVal action As Navigator.SyncMessage)
        If action = Navigator.SyncMessage.CategoryChanged Then
            ' Reloads categories while keeping the current selection when another page edits
            ' categories.
            PopulateCategories(cbCategories.SelectedId)
        End If
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Navigator.HidePage(Me.GetType, True)
    End Sub

    Private Sub cbItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbItems.SelectedIndexChanged
        If cbItems.SelectedIndex > -1 Then
            PopulateItemInfo(cbItems.SelectedIndex)
            tbDescription.ReadOnly = False
        Else
            tbDescription.Text = ""
            tbDescription.ReadOnly = True
        End If
    End Sub

    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click
        If cbItems.SelectedIndex > -1 Then
            SaveItem(cbItems.SelectedIndex)
        End If
    End Sub

    Private Sub bnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDelete.Click
        ' AndAlso asks for confirmation only when an item is selected.
        If cbItems.SelectedIndex > -1 AndAlso MsgBox.Ask("Are you sure you want to delete selected item?", Nothing) Then
            DeleteItem(cbItems.SelectedId)
        End If
    End Sub

    Private Sub bnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnNew.Click
        CreateItem(cbCategories.SelectedId)
    End Sub

    Private Sub bnCatEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCatEditor.Click
        Navigator.ShowPage(GetType(Mirera.PartCategoriesForm), False)
    End Sub

    Private Sub cbCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCategories.SelectedIndexChanged
        PopulateItems(cbCategories.SelectedId)
        ' Refreshes the text box for the newly loaded list, clearing and locking it when nothing
        ' is selected.
        cbItems_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub bnUse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnUse.Click
        If cbItems.SelectedIndex > -1 Then
            ' Reads from ItemsTable by combo index, relying on the copy's matching row order.
            caller.AddCategoryText(ItemsTable.Rows(cbItems.SelectedIndex)("text").ToString)
            Navigator.HidePage(Me.GetType, False)
        End If
    End Sub

    Private Sub QuickTextForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If caller Is Nothing Then
            Navigator.ShowPage(GetType(BoilerplateForm), False)
        End If
    End Sub
End Class
