' Works the estimate page (ProjectStandardForm) of a project through its controls and checks the
' totals shown on the page and the rows saved in the database. OpenEstimate sets up the common
' starting point, a customer's empty project over the AddParts catalog, and AddPart adds a line
' the way a user does; the expected dollar figures follow from the unit totals noted on
' OpenEstimate. Further tests move on to the alternate, duplicate, report and time-card pages that
' the estimate page opens through Navigator, and Dialogs answers any confirmation box they raise.
Imports Mirera
Imports Xunit

Public Class EstimateTests

    ' The main window with a customer's project loaded on the estimate page, over the catalog of
    ' AddParts (Stud 65, Roofing 220, Permit 1, Cleanup 25 per unit).
    Private Function OpenEstimate() As ProjectStandardForm
        ShowMain()
        AddParts()
        ' Requery brings the parts just added into the catalog table that the page reads from.
        Globals.Database.Parts.Requery()
        Dim customer As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO customers (last_name) VALUES ('Smith')")
        ' markup_percent and markup start at 0, so any markup seen later comes from the test
        ' itself.
        CurrentState.ProjectId = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO projects (customer_id, title, project_date, markup_percent, markup, is_alternate, is_component) VALUES (" & customer & ", 'House', '12/18/2026', 0, 0, 0, 0)")
        CurrentState.CustomerId = customer
        Navigator.ShowPage(GetType(ProjectStandardForm), True)
        ' Lets pending window messages run so the page has finished showing before it is returned.
        Application.DoEvents()
        Return CType(Navigator.ActivePage, ProjectStandardForm)
    End Function

    ' Picks the part in the flat view, types the quantity and presses Add Part.
    Private Sub AddPart(ByVal page As ProjectStandardForm, ByVal title As String, ByVal qty As String)
        PickPart(page, title)
        Control(Of TextBox)(page, "tbQty").Text = qty
        Click(page, "bnAddPart")
    End Sub

    Private Shared Function Text(ByVal page As Control, ByVal name As String) As String
        Return Control(Of Control)(page, name).Text
    End Function

    <Fact>
    Public Sub HeaderAndMarkupAreSaved()
        Dim page As ProjectStandardForm = OpenEstimate()
        AddPart(page, "Stud", "10")

        Type(page, "tbTitle", "Kitchen")
        Type(page, "tbDescription", "New cabinets")
        Control(Of NumericUpDown)(page, "udPercentMarkup").Value = 10
        ' Ten studs at 65 make 650; 10% of that is 65, and the base bid is 650 + 65 = 715.
        Assert.Equal("$65.00", Text(page, "tbMarkup"))
        Assert.Equal("$715.00", Text(page, "tbBaseBid"))
        Click(page, "bnSave")
        Assert.Equal("Kitchen|New cabinets|10.0|65", Scalar("SELECT title || '|' || description || '|' || markup_percent || '|' || markup FROM projects WHERE id=" & CurrentState.ProjectId))

        ' A markup amount typed by the user becomes a percentage when the box is left.
        Type(page, "tbMarkup", "130")
        ' 130 over the 650 of lines is 20%.
        Assert.Equal(20D, Control(Of NumericUpDown)(page, "udPercentMarkup").Value)
        Assert.Equal("$130.00", Text(page, "tbMarkup"))
    End Sub

    <Fact>
    Public Sub TheMarkupPercentIsKeptWhenTheProjectIsLoadedAgain()
        Dim page As ProjectStandardForm = OpenEstimate()
        AddPart(page, "Stud", "10")
        Control(Of NumericUpDown)(page, "udPercentMarkup").Value = 10
        Click(page, "bnSave")

        ' Load on the customers page reopens the saved project on the estimate page, which becomes
        ' the active page.
        Click(ShowPage(Of CustomersForm)(), "bnLoad")
        page = CType(Navigator.ActivePage, ProjectStandardForm)
        Assert.Equal(10D, Control(Of NumericUpDown)(page, "udPercentMarkup").Value)
        ' After the reload, 11 studs make 715, and the kept 10% gives the saved markup of 71.5.
        AddPart(page, "Stud", "1")

        Assert.Equal("10.0|71.5", Scalar("SELECT markup_percent || '|' || markup FROM projects WHERE id=" & CurrentState.ProjectId))
    End Sub

    <Fact>
    Public Sub TheQuantityBoxShowsWhatIsTyped()
        Dim page As ProjectStandardForm = OpenEstimate()
        AddPart(page, "Stud", "3")
        Dim lines As EditableListView = Control(Of EditableListView)(page, "lvDetails")
        lines.Items(0).Selected = True

        Click(page, "bnChange")
        lines.EditBox.Text = ""
        ' Shown captures how the box looks, so the inequality shows that typing 88 changes what is
        ' displayed.
        Dim empty As String = Shown(lines.EditBox)
        lines.EditBox.Text = "88"
        Assert.NotEqual(empty, Shown(lines.EditBox))
        lines.CommitEdit()

        Assert.Equal("88", Scalar("SELECT qty FROM project_parts"))
    End Sub

    <Fact>
    Public Sub AddingACataloguePartAddsItsLine()
        Dim page As ProjectStandardForm = OpenEstimate()

        AddPart(page, "Stud", "3")

        Dim line As DataRow = Globals.DBHandle.GetDataTable("SELECT * FROM project_parts").Rows(0)
        ' The line copies Stud's catalog values; 3 × 65 gives the $195.00 total.
        Assert.Equal(New Object() {3L, 10D, 25D, 2.0, 1.5}, New Object() {line("qty"), line("unit_cost"), line("labor_rate"), line("hourly_multiplier"), line("material_multiplier")})
        Assert.Equal(1, Control(Of ListView)(page, "lvDetails").Items.Count)
        Assert.Equal("$195.00", Text(page, "tbTotal"))
    End Sub

    <Fact>
    Public Sub LinesChangeQuantityWithinTheLimitAndAreDeleted()
        Dim page As ProjectStandardForm = OpenEstimate()
        AddPart(page, "Stud", "3")
        AddPart(page, "Permit", "1")

        page.Qty_Changing(New EditableListView.ColumnChangeEventArgs("3", "4", 0))
        ' With the Stud quantity at 4: 4 × 65 + 1 for the Permit = 261.
        Assert.Equal("$261.00", Text(page, "tbTotal"))
        page.Qty_Changing(New EditableListView.ColumnChangeEventArgs("4", "10000000", 0))
        ' A quantity of 10000000 is refused, and the saved quantity stays at 4.
        Assert.Equal("4", Scalar("SELECT qty FROM project_parts WHERE part_id=(SELECT id FROM parts WHERE title='Stud')"))

        Dim lines As ListView = Control(Of ListView)(page, "lvDetails")
        lines.Items(0).Selected = True
        Using New Dialogs()
            Click(page, "bnDelete")
        End Using
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM project_parts"))
        Assert.Equal(1, lines.Items.Count)
    End Sub

    <Fact>
    Public Sub RefreshPricesTakesTheCataloguePrices()
        Dim page As ProjectStandardForm = OpenEstimate()
        AddPart(page, "Stud", "3")
        Globals.DBHandle.Execute("UPDATE parts SET unit_cost=20 WHERE title='Stud'")
        Globals.Database.Parts.Requery()
        ' Tells the open pages that a part changed, so the page works with the new catalog price
        ' before Refresh.
        Navigator.SyncAll(Navigator.SyncMessage.PartChanged)

        Using New Dialogs()
            Click(page, "bnRefresh")
        End Using

        Assert.Equal("20", Scalar("SELECT unit_cost FROM project_parts"))
        ' With unit_cost 20: 3 × 20 × 1.5 = 90 for material plus 6 hours × 25 = 150 for labor
        ' gives 240.
        Assert.Equal("$240.00", Text(page, "tbTotal"))
    End Sub

    <Fact>
    Public Sub AcceptedAlternatesCountAndDeclinedOnesDoNot()
        Dim page As ProjectStandardForm = OpenEstimate()
        AddPart(page, "Stud", "1")

        ' Each pass adds an alternate with 2 Cleanup units, gives it the status and returns to the
        ' base page.
        For Each status As String In New String() {"Accepted", "Declined"}
            Click(page, "bnAddAlt")
            Dim alternate As ProjectStandardForm = CType(Navigator.ActivePage, ProjectStandardForm)
            Assert.IsType(Of AlternateForm)(alternate)
            AddPart(alternate, "Cleanup", "2")
            Dim statuses As ComboBox = Control(Of ComboBox)(alternate, "cbAltStatus")
            ' FindStringExact gives the index of the item whose text is the status.
            statuses.SelectedIndex = statuses.FindStringExact(status)
            Click(alternate, "bnSave")
            Click(alternate, "bnClose")
            page = CType(Navigator.ActivePage, ProjectStandardForm)
        Next

        Assert.Equal("A01|Accepted;A02|Declined", Scalar("SELECT group_concat(p.title || '|' || s.title, ';') FROM projects p INNER JOIN alternate_statuses s ON p.alternate_status_id=s.id"))
        Assert.Equal(2, Control(Of ListView)(page, "lvAlts").Items.Count)
        Assert.Equal("$65.00", Text(page, "tbBaseBid"))
        ' The base bid of 65 plus 2 × 25 = 50 for the accepted alternate only makes 115; the
        ' declined one adds nothing.
        Assert.Equal("$115.00", Text(page, "tbAltBaseBid"))
        Assert.Equal("$115.00", Text(page, "tbAltTotal"))
        ' is_alternate holds -1 for the alternates, and each one carries its own Cleanup line.
        Assert.Equal(2, Globals.DBHandle.GetDataTable("SELECT * FROM project_parts WHERE project_id IN (SELECT id FROM projects WHERE is_alternate=-1)").Rows.Count)
    End Sub

    <Fact>
    Public Sub RoundingAppliesToTheBaseBid()
        Dim page As ProjectStandardForm = OpenEstimate()
        Globals.Config("RoundOptions")("BaseBid") = 100
        AddPart(page, "Stud", "1")

        Control(Of NumericUpDown)(page, "udPercentMarkup").Value = 10
        ' One stud at 10% is $6.50, and 65 + 6.50 = 71.50 shows as $100.00 with the base bid
        ' rounded to steps of 100.
        Assert.Equal("$6.50", Text(page, "tbMarkup"))
        Assert.Equal("$100.00", Text(page, "tbBaseBid"))
    End Sub

    <Fact>
    Public Sub DuplicateProjectCopiesItsLines()
        Dim page As ProjectStandardForm = OpenEstimate()
        AddPart(page, "Stud", "3")

        ' The duplicate form is confirmed with its own button; every other box is closed with OK.
        Using New Dialogs(Sub(f As Form)
                              If TypeOf f Is DuplicateProjectForm Then
                                  Click(f, "bnDuplicate")
                              Else
                                  f.DialogResult = DialogResult.OK
                              End If
                          End Sub)
            Click(page, "bnDuplicate")
        End Using

        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM projects WHERE is_alternate=0 AND is_component=0"))
        ' The newest project is the copy, and its line keeps the quantity 3.
        Assert.Equal("3", Scalar("SELECT qty FROM project_parts WHERE project_id=(SELECT MAX(id) FROM projects)"))
    End Sub

    <Fact>
    Public Sub TheEstimateReportShowsTheLines()
        Dim page As ProjectStandardForm = OpenEstimate()
        AddPart(page, "Roofing", "2")

        Click(page, "bnViewTable")

        Dim report As PrintingForm = CType(Navigator.ActivePage, PrintingForm)
        Dim shown As String = Control(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(report, "ReportViewer").PageText
        Assert.Contains("ProjectStandard", shown)
        Assert.Contains("Description: Roofing", shown)
        ' Two roofs at 220 each.
        Assert.Contains("Total: $440.00", shown)
    End Sub

    <Fact>
    Public Sub TimeCardTotalsSumTheHoursPerCategory()
        Dim page As ProjectStandardForm = OpenEstimate()
        AddPart(page, "Stud", "3")
        ' Scalar gives the first id of part_categories; linking Carpentry to it makes Stud's hours
        ' count under Carpentry.
        Dim framing As String = Scalar("SELECT id FROM part_categories")
        Dim crew As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO time_card_categories (title) VALUES ('Carpentry')")
        Globals.DBHandle.Execute("INSERT INTO time_card_subcategories (category_id, part_category_id) VALUES (" & crew & ", " & framing & ")")

        Click(page, "bnTimeCard")

        Dim totals As TimeCardTotalsForm = CType(Navigator.ActivePage, TimeCardTotalsForm)
        Dim row As ListViewItem = Control(Of ListView)(totals, "lvTotals").Items(0)
        Assert.Equal("Carpentry", row.Text)
        ' 3 studs × an hourly multiplier of 2 = 6 hours.
        Assert.Equal(6.0, CDbl(row.SubItems(1).Text))
        Click(totals, "bnViewReport")
        Assert.Contains("Category: Carpentry | LaborHours: 6", Control(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(Navigator.ActivePage, "ReportViewer").PageText)
    End Sub

End Class
