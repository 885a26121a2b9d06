' Exercises the parts page and its editors in this process: grid edits, part-code checks, adding,
' duplicating and deleting parts, category filtering and sub-headings, the category editor and the
' master list report. OpenParts gives each test a new folder seeded by AddParts, with four Framing
' parts in rank order Stud, Roofing, Permit, Cleanup. GridRow and SelectPart reach rows through
' the grid's CurrencyManager, so they see only the rows in the grid's current view and order.
' ClickCell, PressKey and TypeKeys drive the grid as mouse and keyboard input would.
Imports Mirera
Imports VelvaRex
Imports Xunit

Public Class PartsTests

    ' The Parts tool over the catalog of AddParts, with all categories shown.
    Private Function OpenParts() As PartsForm
        ShowMain()
        AddParts()
        ' AddParts writes with plain SQL, so the cached parts table is reloaded before the page
        ' binds to it.
        Globals.Database.Parts.Requery()
        Return ShowPage(Of PartsForm)()
    End Function

    Private Shared Function GridRow(ByVal page As PartsForm, ByVal part As String) As DataRow
        Dim grid As GridView = Control(Of GridView)(page, "gvParts")
        ' The binding manager's List is the DataView the grid shows, so a part that is not in the
        ' current view, or has been deleted, gives Nothing.
        Dim view As DataView = CType(CType(grid.BindingContext(grid.DataSource, grid.DataMember), CurrencyManager).List, DataView)
        For Each row As DataRowView In view
            ' The match is on the exact Part text; the first match wins, and its underlying
            ' DataRow is returned, so writes go straight to the table the grid is bound to.
            If row("Part").ToString() = part Then Return row.Row
        Next
        Return Nothing
    End Function

    ' Makes the part's row the grid's current row, as a click on it does.
    Private Shared Sub SelectPart(ByVal page As PartsForm, ByVal part As String)
        Dim grid As GridView = Control(Of GridView)(page, "gvParts")
        Dim manager As CurrencyManager = CType(grid.BindingContext(grid.DataSource, grid.DataMember), CurrencyManager)
        ' Every matching row is made current in turn, so when titles repeat, the last one stays
        ' current.
        For i As Integer = 0 To manager.Count - 1
            If CType(manager.List(i), DataRowView)("Part").ToString() = part Then
                grid.CurrentRowIndex = i
                grid.Select(i)
            End If
        Next
    End Sub

    <Fact>
    Public Sub GridEditsAreSaved()
        Dim page As PartsForm = OpenParts()

        ' Values are set on the bound row instead of being typed; Save then writes them to
        ' unit_cost, material_multiplier and part_code.
        GridRow(page, "Stud")("Cost") = 12D
        GridRow(page, "Stud")("Material") = 1.25
        GridRow(page, "Stud")("Code") = "ST-1"
        Click(page, "bnSaveParts")

        Assert.Equal("12|1.25|ST-1", Scalar("SELECT unit_cost || '|' || material_multiplier || '|' || part_code FROM parts WHERE title='Stud'"))
        ' The cached parts table holds the saved cost as well as the database.
        Assert.Equal(12D, CDec(Globals.Database.Parts.Table.Select("part_title='Stud'")(0)("unit_cost")))
    End Sub

    <Fact>
    Public Sub PartCodesMustBeShortAndUnique()
        Dim page As PartsForm = OpenParts()
        ' EditCommitVerifier is the check a Code cell edit goes through before it is committed.
        Dim code As GridViewTextBoxColumn = Control(Of GridView)(page, "gvParts").TableStyles(0).GridColumnStyles("Code")
        Globals.DBHandle.Execute("UPDATE parts SET part_code='R-1' WHERE title='Roofing'")
        Globals.Database.Parts.Requery()

        Using dialogs As New Dialogs()
            ' Eleven characters break the limit of 10, and R-1 is refused for Stud because Roofing
            ' holds it. Roofing may keep its own R-1 and ST-1 passes, so only the first two calls
            ' show dialogs, in that order.
            Assert.False(code.EditCommitVerifier(GridRow(page, "Stud"), "Code", "ABCDEFGHIJK"))
            Assert.False(code.EditCommitVerifier(GridRow(page, "Stud"), "Code", "R-1"))
            Assert.True(code.EditCommitVerifier(GridRow(page, "Roofing"), "Code", "R-1"))
            Assert.True(code.EditCommitVerifier(GridRow(page, "Stud"), "Code", "ST-1"))
            Assert.Contains("less or equal to 10", dialogs.Seen(0))
            Assert.Contains("same part code", dialogs.Seen(1))
        End Using
    End Sub

    <Fact>
    Public Sub ANewPartIsEditedAndSaved()
        Dim page As PartsForm = OpenParts()
        ' Add Part makes the part editor the active page.
        Click(page, "btAddPart")
        Dim editor As PartEditForm = CType(Navigator.ActivePage, PartEditForm)

        Dim categories As ComboBox = Control(Of ComboBox)(editor, "cbCategories")
        categories.SelectedIndex = categories.FindStringExact("Framing")
        Type(editor, "tbDesc", "Joist")
        ' rbLin leads to type_id 3 in the saved row.
        Control(Of RadioButton)(editor, "rbLin").Checked = True
        Type(editor, "tbPartCode", "J-1")
        ' A part code does not let a part without its costs through.
        Using dialogs As New Dialogs()
            ' Save is refused while the unit cost is empty, with one dialog.
            Click(editor, "bnSave")
            Assert.Equal("Enter Unit Cost", dialogs.Seen(0))
        End Using
        Type(editor, "tbUnitCost", "4")
        Type(editor, "tbHourlyMult", "0.5")
        Type(editor, "tbMaterialMult", "1.1")
        Click(editor, "bnSave")

        Assert.Equal("3|4|0.5|1.1|J-1", Scalar("SELECT type_id || '|' || unit_cost || '|' || hourly_multiplier || '|' || material_multiplier || '|' || part_code FROM parts WHERE title='Joist'"))
        ' After the second Save the parts page is active again and its grid lists Joist.
        Assert.IsType(Of PartsForm)(Navigator.ActivePage)
        Assert.NotNull(GridRow(page, "Joist"))
    End Sub

    <Fact>
    Public Sub ADuplicatedPartOpensInTheEditor()
        Dim page As PartsForm = OpenParts()
        ' Roofing, a subcontracted part, is made current so the duplicate is taken from it.
        SelectPart(page, "Roofing")

        Click(page, "bnAddDuplicate")

        ' The copy is written as soon as the button is clicked, so two Roofing rows exist while
        ' the editor is still open.
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM parts WHERE title='Roofing'"))
        Dim editor As PartEditForm = CType(Navigator.ActivePage, PartEditForm)
        Assert.Equal("Roofing", Control(Of TextBox)(editor, "tbDesc").Text)
        Assert.True(Control(Of RadioButton)(editor, "rbSubContrCost").Checked)
    End Sub

    <Fact>
    Public Sub TheGridShowsThePartsOfTheChosenCategory()
        Dim page As PartsForm = OpenParts()
        ' Paint is a second category with no parts; the sync lets the page's category list pick it
        ' up.
        Globals.DBHandle.Execute("INSERT INTO part_categories (rank, title) VALUES (2, 'Paint')")
        Navigator.SyncAll(Navigator.SyncMessage.CategoryChanged)
        Dim grid As GridView = Control(Of GridView)(page, "gvParts")

        Pick(Control(Of ComboBox)(page, "cbCategories"), "Paint")
        Pick(Control(Of ComboBox)(page, "cbCategories"), "Framing")
        ' After switching to the empty Paint and back, the grid shows Framing's four parts again,
        ' and a click on row 3 reaches Cleanup.
        ClickCell(grid, 3, 1)

        Assert.Equal(4, grid.VisibleRowCount)
        Assert.Equal("Cleanup", grid(3, 1))
    End Sub

    <Fact>
    Public Sub PartsAreDeletedByTheButtonAndNotByTheDeleteKey()
        Dim page As PartsForm = OpenParts()
        Dim grid As GridView = Control(Of GridView)(page, "gvParts")
        ' The Delete key on a clicked row must leave the part in place, so the count stays 4.
        ClickCell(grid, 0, 1)
        PressKey(grid, Keys.Delete)
        Assert.Equal("4", Scalar("SELECT COUNT(*) FROM parts"))

        ' The last listed part; the grid takes clicks on the rows that stay.
        ClickCell(grid, 3, 1)
        Using New Dialogs()
            ' The button deletes the current row, Cleanup; any dialog it shows is handled by the
            ' Dialogs block.
            Click(page, "btDeletePart")
        End Using
        ' A click on row 0 afterwards shows the grid still takes clicks, and Permit is now its
        ' last row, at index 2.
        ClickCell(grid, 0, 1)

        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM parts WHERE title='Cleanup'"))
        Assert.Null(GridRow(page, "Cleanup"))
        Assert.Equal("Permit", grid(2, 1))
    End Sub

    <Fact>
    Public Sub ACostIsEditedFromTheKeyboardInItsCell()
        Dim page As PartsForm = OpenParts()
        Dim grid As GridView = Control(Of GridView)(page, "gvParts")
        ' Keys go straight to the text box that the Cost column edits in.
        Dim box As TextBox = CType(grid.TableStyles(0).GridColumnStyles("Cost"), GridViewColumn).TextBox

        ' "$10.00": 5 typed before ".00", the "$" deleted; Right at the end goes on to the next cell.
        ClickCell(grid, 0, 2)
        PressKey(box, Keys.End, Keys.Left, Keys.Left, Keys.Left)
        TypeKeys(box, "5")
        PressKey(box, Keys.Home, Keys.Delete)
        ' Once "$" is deleted and 5 is added, the box holds 105.00.
        Assert.Equal("105.00", box.Text)
        ' The caret starts at 0 after Home; six Rights pass the six characters of "105.00", and
        ' the seventh moves on to column 3.
        PressKey(box, Keys.Right, Keys.Right, Keys.Right, Keys.Right, Keys.Right, Keys.Right, Keys.Right)
        Assert.Equal(3, grid.CurrentCell.ColumnNumber)
        ' Clicking another row commits the cell edit before Save.
        ClickCell(grid, 1, 1)
        Click(page, "bnSaveParts")

        Assert.Equal(105D, CDec(Scalar("SELECT unit_cost FROM parts WHERE title='Stud'")))
    End Sub

    <Fact>
    Public Sub TheLabourLetterIsPickedInTheGrid()
        Dim page As PartsForm = OpenParts()
        Dim grid As GridView = Control(Of GridView)(page, "gvParts")
        ' The Rate column edits through a combo box shown over its cell.
        Dim letters As ComboBox = CType(grid.TableStyles(0).GridColumnStyles("Rate"), GridViewComboBoxColumn).ComboBox

        ' Column 6 of Stud's row holds its labour letter, A.
        ClickCell(grid, 0, 6)
        Assert.True(letters.Visible)
        Assert.Equal("A", letters.Text)
        Pick(letters, "B")
        ClickCell(grid, 1, 1)
        Click(page, "bnSaveParts")

        Assert.Equal("B", Scalar("SELECT labor_rate_letter FROM parts WHERE title='Stud'"))
    End Sub

    <Fact>
    Public Sub MaterialMultiplierChangesForTheShownParts()
        Dim page As PartsForm = OpenParts()
        ' The multiplier applies to every part the grid shows, here all four Framing parts.
        Control(Of TextBox)(page, "tbMaterialMult").Text = "2"

        Using New Dialogs()
            Click(page, "bnChangeMatMult")
        End Using

        Assert.Equal("4", Scalar("SELECT COUNT(*) FROM parts WHERE material_multiplier=2"))
        Assert.Equal(2.0, CDbl(GridRow(page, "Stud")("Material")))
    End Sub

    <Fact>
    Public Sub CategorySubHeadingsAreSaved()
        Dim page As PartsForm = OpenParts()
        ' btP1 puts this prefix before the preliminary text, which gives "Provide framing.".
        Globals.Config("MiscOptions")("PButtonText") = "Provide "
        Dim categories As ComboBox = Control(Of ComboBox)(page, "cbCategories")
        categories.SelectedIndex = categories.FindStringExact("Framing")

        Type(page, "tbPreliminary", "framing.")
        Click(page, "btP1")
        Type(page, "tbFormal", "Framing as drawn.")
        Click(page, "bnSave")

        Assert.Equal("Provide framing.|Framing as drawn.", Scalar("SELECT preliminary || '|' || formal FROM part_categories WHERE title='Framing'"))
    End Sub

    <Fact>
    Public Sub TheCategoryEditorAddsRenamesMovesAndDeletes()
        Dim page As PartsForm = OpenParts()
        Click(page, "bnCatEditor")
        Dim editor As PartCategoriesForm = CType(Navigator.ActivePage, PartCategoriesForm)
        Dim grid As GridView = Control(Of GridView)(editor, "dgCategories")

        Control(Of RadioButton)(editor, "rbInsertBottom").Checked = True
        Control(Of TextBox)(editor, "tbName").Text = "Roof"
        ' The current cell is on row 0, yet with Insert at bottom chosen, Roof goes after Framing.
        grid.CurrentCell = New DataGridCell(0, 1)
        Click(editor, "bnAdd")
        Assert.Equal("Framing,Roof", Scalar("SELECT group_concat(title) FROM (SELECT title FROM part_categories ORDER BY rank)"))

        ' Row 1 is Roof; Move Up swaps the ranks, so it comes first.
        grid.CurrentRowIndex = 1
        Click(editor, "bnMoveUp")
        Assert.Equal("Roof,Framing", Scalar("SELECT group_concat(title) FROM (SELECT title FROM part_categories ORDER BY rank)"))

        ' The title is edited in the bound table and reaches the database when the editor closes.
        CType(grid.DataSource, DataTable).Rows(0)("title") = "Roofing work"
        Click(editor, "btClose")
        Assert.Equal("Roofing work,Framing", Scalar("SELECT group_concat(title) FROM (SELECT title FROM part_categories ORDER BY rank)"))

        Click(page, "bnCatEditor")
        editor = CType(Navigator.ActivePage, PartCategoriesForm)
        ' Row 1 is now Framing, the category holding the four parts; deleting it leaves only
        ' Roofing work.
        Control(Of GridView)(editor, "dgCategories").CurrentRowIndex = 1
        Using New Dialogs()
            Click(editor, "bnDelete")
        End Using
        Assert.Equal("Roofing work", Scalar("SELECT group_concat(title) FROM part_categories"))
    End Sub

    <Fact>
    Public Sub TheMasterListReportShowsTheParts()
        Dim page As PartsForm = OpenParts()
        ' With ynUnitCost checked, the report prints Stud's cost as "Cost: $10.00".
        Control(Of CheckBox)(page, "ynUnitCost").Checked = True

        Click(page, "bnPrint")

        ' The report opens as the active page, and PageText gives the text its viewer shows.
        Dim shown As String = Control(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(Navigator.ActivePage, "ReportViewer").PageText
        Assert.Contains("MasterListReport", shown)
        Assert.Contains("Title: Stud", shown)
        Assert.Contains("Cost: $10.00", shown)
    End Sub

End Class
