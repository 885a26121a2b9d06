' Checks the template editor and the project Template View, where a template's parts get
' quantities from a unit count and are added to a project. AddTemplate seeds Deck.
' OpenTemplateView loads a project with markup_percent 10, picks Deck and works out quantities for
' 10 units, so each view test starts from Stud 17 and Cleanup 2. Results are read from the forms'
' controls and, through Scalar, from the database.
Imports Mirera
Imports VelvaRex
Imports Xunit

Public Class TemplatesTests

    ' A template "Deck" with Stud (2 fixed + 1.5 per unit) and Cleanup (one every 4 units).
    Private Shared Function AddTemplate() As Long
        Dim template As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO templates (title, type_id) VALUES ('Deck', 2)")
        Globals.DBHandle.Execute("INSERT INTO template_parts (template_id, part_id, qty_fixed, qty_per) SELECT " & template & ", id, 2, 1.5 FROM parts WHERE title='Stud'")
        Globals.DBHandle.Execute("INSERT INTO template_parts (template_id, part_id, qty_every) SELECT " & template & ", id, 4 FROM parts WHERE title='Cleanup'")
        Return template
    End Function

    <Fact>
    Public Sub TheTemplatesToolKeepsTemplatesAndTheirParts()
        ShowMain()
        AddParts()
        ' Parts is requeried after the direct inserts and before the form is shown.
        Globals.Database.Parts.Requery()
        Dim page As TemplatesForm = ShowPage(Of TemplatesForm)()

        Click(page, "bnNew")
        ' End in the grid of the new template, which has no parts yet.
        PressKey(Control(Of GridView)(page, "gvParts"), Keys.End)
        Type(page, "tbTitle", "Porch")
        Type(page, "tbDescription", "Front porch")
        Pick(Control(Of ComboBox)(page, "cbUnitTypes"), "sq feet")
        Click(page, "bnSave")
        ' Picking sq feet stores type_id 2.
        Assert.Equal("Porch|Front porch|2", Scalar("SELECT title || '|' || description || '|' || type_id FROM templates"))

        PickPart(page, "Stud")
        Control(Of TextBox)(page, "tbQtyFixed").Text = "3"
        Click(page, "bnAddPart")
        PickPart(page, "Permit")
        ' A cleared box is stored as NULL, which IFNULL shows as an empty field, so Stud gives
        ' 3.0| and Permit gives |0.5.
        Control(Of TextBox)(page, "tbQtyFixed").Text = ""
        Control(Of TextBox)(page, "tbQtyPer").Text = "0.5"
        Click(page, "bnAddPart")
        Assert.Equal("3.0|;|0.5", Scalar("SELECT group_concat(IFNULL(qty_fixed, '') || '|' || IFNULL(qty_per, ''), ';') FROM template_parts"))

        Dim grid As GridView = Control(Of GridView)(page, "gvParts")
        Dim rows As DataTable = CType(grid.DataSource, DataTable)
        ' Row 0 of the grid's table is Stud; editing the DataTable and pressing Save Qty stores
        ' qty_every 8.
        rows.Rows(0)("qty_every") = 8
        Click(page, "bnSaveQty")
        Assert.Equal(8.0, CDbl(Scalar("SELECT qty_every FROM template_parts WHERE part_id=(SELECT id FROM parts WHERE title='Stud')")))

        ' Row 1 is Permit, and deleting it leaves one part row.
        grid.CurrentRowIndex = 1
        Using New Dialogs()
            Click(page, "bnDeletePart")
        End Using
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM template_parts"))

        Click(page, "bnDuplicate")
        ' Duplicate appends " - Duplicate" to the title and copies the part, giving two part rows.
        Assert.Equal("Porch,Porch - Duplicate", Scalar("SELECT group_concat(title) FROM templates"))
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM template_parts"))

        Using New Dialogs()
            Click(page, "bnDeleteTemplate")
        End Using
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM templates"))
        ' Deleting a template removes its parts with it, leaving one template and one part row.
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM template_parts"))
    End Sub

    ' The Template View of a loaded project, with the template chosen and the quantities worked
    ' out for 10 units.
    Private Function OpenTemplateView() As ProjectTemplateForm
        ShowMain()
        AddParts()
        AddTemplate()
        Dim customer As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO customers (last_name) VALUES ('Smith')")
        CurrentState.ProjectId = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO projects (customer_id, title, markup_percent, markup, is_alternate, is_component) VALUES (" & customer & ", 'House', 10, 0, 0, 0)")
        CurrentState.CustomerId = customer
        Navigator.ShowPage(GetType(ProjectStandardForm), True)
        Navigator.ShowPage(GetType(ProjectTemplateForm), True)
        Application.DoEvents()
        Dim page As ProjectTemplateForm = CType(Navigator.ActivePage, ProjectTemplateForm)
        Pick(Control(Of ComboBox)(page, "cbTemplates"), "Deck")
        Control(Of TextBox)(page, "tbTypeQty").Text = "10"
        ' Quantities are worked out from the 10 in tbTypeQty.
        Click(page, "bnCalcQty")
        Return page
    End Function

    <Fact>
    Public Sub QuantitiesFollowTheTemplateFormula()
        Dim page As ProjectTemplateForm = OpenTemplateView()
        Dim parts As ListView = Control(Of ListView)(page, "lvParts")

        ' Stud: 2 + 1.5 x 10 = 17; Cleanup: 10 / 4 = 2.5, rounded down to 2.
        Assert.Equal("17", parts.Items(0).SubItems(1).Text)
        Assert.Equal("2", parts.Items(1).SubItems(1).Text)
        ' Using the cost breakdown in the next test, Stud costs 17 x 65 = 1,105 and Cleanup costs
        ' 2 x 25 = 50, so the total is $1,155.00.
        Assert.Equal("$1,155.00", Control(Of TextBox)(page, "tbTotal").Text)

        parts.Items(1).Selected = True
        ' Raising Cleanup from 2 to 5 adds 3 x 25 = 75, giving $1,230.00.
        page.Qty_Changing(New EditableListView.ColumnChangeEventArgs("2", "5", 1))
        Assert.Equal("$1,230.00", Control(Of TextBox)(page, "tbTotal").Text)

        parts.Items(1).Checked = False
        ' Clear Qty empties the quantity column but keeps each row's tick state.
        Click(page, "bnClearQty")
        Assert.Equal("", parts.Items(0).SubItems(1).Text)
        Assert.False(parts.Items(1).Checked)
    End Sub

    <Fact>
    Public Sub TheTemplateTotalKeepsTheCents()
        Dim page As ProjectTemplateForm = OpenTemplateView()
        Globals.DBHandle.Execute("UPDATE parts SET unit_cost=10.5 WHERE title='Stud'")
        ' Picking the blank entry and then Deck changes the selection twice, so the template is
        ' taken again with the new Stud cost.
        Pick(Control(Of ComboBox)(page, "cbTemplates"), "")
        Pick(Control(Of ComboBox)(page, "cbTemplates"), "Deck")

        Click(page, "bnCalcQty")

        ' Stud: 17 x (10.50 x 1.5 + 2 x 25) = 1,117.75; Cleanup: 2 x 25.
        Assert.Equal("$1,167.75", Control(Of TextBox)(page, "tbTotal").Text)
    End Sub

    <Fact>
    Public Sub TickedPartsGoIntoTheProject()
        Dim page As ProjectTemplateForm = OpenTemplateView()
        ' Cleanup is unticked, so only the Stud line is added.
        Control(Of ListView)(page, "lvParts").Items(1).Checked = False
        Control(Of RadioButton)(page, "rbAsMain").Checked = True

        Click(page, "bnAdd")

        Assert.Equal("17", Scalar("SELECT group_concat(qty) FROM project_parts WHERE project_id=" & CurrentState.ProjectId))
        ' The markup is 10 percent of the added Stud cost: 10% of 17 x 65 = 1,105 is 110.5.
        Assert.Equal("110.5", Scalar("SELECT markup FROM projects WHERE id=" & CurrentState.ProjectId))
    End Sub

    <Fact>
    Public Sub AddingToANewAlternateCreatesItWithItsStatusAndLines()
        Dim page As ProjectTemplateForm = OpenTemplateView()
        ' Cleanup becomes a subcontract amount with rough and finish hours, which must reach its
        ' project line.
        Globals.DBHandle.Execute("UPDATE parts SET is_subcontr_amount=-1, rough_hours=3, finish_hours=5 WHERE title='Cleanup'")
        Pick(Control(Of ComboBox)(page, "cbTemplates"), "")
        Pick(Control(Of ComboBox)(page, "cbTemplates"), "Deck")
        Click(page, "bnCalcQty")
        Control(Of RadioButton)(page, "rbAsAlt").Checked = True
        ' Accepted is stored as alternate_status_id 3.
        Pick(Control(Of ComboBox)(page, "cbAltStatus"), "Accepted")

        Click(page, "bnAdd")

        ' The first alternate is titled A01 and takes the template name as its description.
        Assert.Equal("A01|Deck|3", Scalar("SELECT title || '|' || description || '|' || alternate_status_id FROM projects WHERE is_alternate<>0"))
        Assert.Equal("17,2", Scalar("SELECT group_concat(qty) FROM project_parts WHERE project_id=(SELECT id FROM projects WHERE title='A01')"))
        ' The part's hours are copied onto the alternate's project line.
        Assert.Equal("3.0|5.0", Scalar("SELECT rough_hours || '|' || finish_hours FROM project_parts WHERE part_id=(SELECT id FROM parts WHERE title='Cleanup')"))
    End Sub

End Class
