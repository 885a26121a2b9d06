' Drives the report pages through their controls as a user would, and checks the results in the
' database, the saved configuration or the report viewer's text. Every test starts from
' OpenCustomer, which seeds one customer with House, Garage and three House-based entries and
' loads House. Each test then opens the boilerplate page, where the projects a report covers are
' ticked. Tick, Boilerplate and Viewer are the shared steps: clicking a checkbox cell, showing the
' boilerplate page, and reading the active viewer's page text. Application.DoEvents follows each
' page change so queued window messages run before the next step.
Imports System.Reflection
Imports ASK.WinControls.ListViewControls
Imports CrystalDecisions.Windows.Forms
Imports Mirera
Imports Xunit

Public Class ReportsTests

    ' A customer with two projects (House: 3 Stud and 1 Roofing; Garage: 1 Permit), an accepted
    ' and a declined alternate of House, and a component; House is loaded.
    Private Function OpenCustomer() As Long
        ShowMain()
        AddParts()
        Dim db As DBManager = Globals.DBHandle
        Dim customer As Long = db.ExecuteWithIdentity("INSERT INTO customers (first_name, last_name, city, state, zip, phone_home) VALUES ('Ann', 'Smith', 'Austin', 'TX', '78701', '555-0100')")
        Dim house As Long = db.ExecuteWithIdentity("INSERT INTO projects (customer_id, title, description, project_date, markup_percent, markup, is_alternate, is_component) VALUES (" & customer & ", 'House', 'Main house', '12/18/2026', 0, 0, 0, 0)")
        Dim garage As Long = db.ExecuteWithIdentity("INSERT INTO projects (customer_id, title, description, project_date, markup_percent, markup, is_alternate, is_component) VALUES (" & customer & ", 'Garage', 'Two cars', '12/18/2026', 0, 0, 0, 0)")
        ' Each triple is project id, part title and quantity. The INSERT ... SELECT copies the
        ' part's type and cost fields from parts but fixes labor_rate at 25, so a title absent
        ' from parts adds no line.
        For Each line As String() In New String()() {New String() {CStr(house), "Stud", "3"}, New String() {CStr(house), "Roofing", "1"}, New String() {CStr(garage), "Permit", "1"}}
            db.Execute("INSERT INTO project_parts (project_id, part_id, qty, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, labor_rate, hourly_multiplier, material_multiplier) SELECT " & line(0) & ", id, " & line(2) & ", type_id, is_subcontr_amount, unit_cost, labor_rate_letter, 25, hourly_multiplier, material_multiplier FROM parts WHERE title='" & line(1) & "'")
        Next
        ' Each entry is title, alternate_status_id, is_alternate and is_component. C01 has no
        ' status and is flagged as a component instead of an alternate, and all three point at
        ' House through ref_project_id.
        For Each alternate As String() In New String()() {New String() {"A01", "3", "-1", "0"}, New String() {"A02", "2", "-1", "0"}, New String() {"C01", "NULL", "0", "-1"}}
            Dim id As Long = db.ExecuteWithIdentity("INSERT INTO projects (customer_id, title, project_date, markup, is_alternate, is_component, ref_project_id, alternate_status_id) VALUES (" & customer & ", '" & alternate(0) & "', '12/18/2026', 0, " & alternate(2) & ", " & alternate(3) & ", " & house & ", " & alternate(1) & ")")
            ' Every alternate and the component gets one Cleanup line at quantity 1.
            db.Execute("INSERT INTO project_parts (project_id, part_id, qty, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, labor_rate, hourly_multiplier, material_multiplier) SELECT " & id & ", id, 1, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, 25, hourly_multiplier, material_multiplier FROM parts WHERE title='Cleanup'")
        Next
        CurrentState.CustomerId = customer
        CurrentState.ProjectId = house
        ' The caller gets Garage's id, because House's is already held in CurrentState.ProjectId.
        Return garage
    End Function

    ' Clicks a row's box in a column of the list, as the user does.
    Private Shared Sub Tick(ByVal list As CheckedListView, ByVal row As Integer, ByVal column As Integer)
        Dim bounds As Drawing.Rectangle = list.Items(row).Bounds
        ' x starts 3 pixels inside the row and is moved right by the width of each earlier column,
        ' so it lands just inside the target column's left edge. For example, column 1 after a
        ' 120-pixel column 0, on a row at Left 0, gives x = 123; y is the row's vertical middle.
        Dim x As Integer = bounds.Left + 3
        For c As Integer = 0 To column - 1
            x += list.Columns(c).Width
        Next
        ' OnMouseClick is protected on Control, so reflection raises the click the list reacts to
        ' without moving the real mouse.
        Dim click As MethodInfo = GetType(Control).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        click.Invoke(list, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, bounds.Top + bounds.Height \ 2, 0)})
        ' Lets the list handle what the click queued before the caller checks the result.
        Application.DoEvents()
    End Sub

    Private Shared Function Boilerplate() As BoilerplateForm
        Navigator.ShowPage(GetType(BoilerplateForm), False)
        Application.DoEvents()
        Return CType(Navigator.GetPage(GetType(BoilerplateForm)), BoilerplateForm)
    End Function

    ''' <summary>
    ''' Returns the text of the active page's ReportViewer control, which the print tests search
    ''' with Contains instead of comparing whole reports.
    ''' </summary>
    Private Shared Function Viewer() As String
        Return Control(Of CrystalReportViewer)(Navigator.ActivePage, "ReportViewer").PageText
    End Function

    <Fact>
    Public Sub BoilerplateKeepsReportProjectsAndHeadings()
        Dim garage As Long = OpenCustomer()
        Dim page As BoilerplateForm = Boilerplate()
        Dim projects As CheckedListView = Control(Of CheckedListView)(page, "lvProjects")
        ' Projects are listed Garage before House by the title in column 1, and row 1, the loaded
        ' House, starts ticked.
        Assert.Equal("Garage,House", String.Join(",", projects.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text)))
        Assert.True(projects.GetChecked(1, 0))

        Tick(projects, 0, 0)
        ' After Garage is ticked, its id comes first in the comma-joined result, as it does in the
        ' list.
        Assert.Equal(garage & "," & CurrentState.ProjectId, page.GetSelectedProjectIds())

        Dim intro As CheckedListView = Control(Of CheckedListView)(page, "lvIntroHeadings")
        Control(Of RadioButton)(page, "rbIntro").Checked = True
        Click(page, "btAdd")
        intro.Items(0).Selected = True
        Type(page, "tbHeadingTitle", "Scope")
        Type(page, "tbHeadingDescr", "All work as listed.")
        Click(page, "bnSave")
        ' One tick in column 1 of the new heading's row; the flags asserted next are the stored
        ' state after it.
        Tick(intro, 0, 1)
        ' The flags come back as 0 and 1, and Replace turns them into words. This holds only
        ' because the title and description contain no 0 or 1 characters.
        Assert.Equal("Scope|All work as listed.|False|True", Scalar("SELECT title || '|' || description || '|' || preliminary_include || '|' || formal_include FROM intro_boilerplate_headings").Replace("0", "False").Replace("1", "True"))
        ' A heading put ahead of Scope, and Scope then moved back up.
        Control(Of RadioButton)(page, "rbInsertAfter").Checked = True
        Click(page, "btAdd")
        intro.Items(0).Selected = True
        intro.Items(1).Selected = True
        Click(page, "bnMoveUp")
        ' Both rows are selected before Move Up, and the ranks then show Scope at 1 and the new
        ' heading at 2.
        Assert.Equal("Scope 1,New Heading 2", Scalar("SELECT group_concat(title || ' ' || rank) FROM (SELECT title, rank FROM intro_boilerplate_headings ORDER BY rank)"))
        Click(page, "bnMoveDown")
        ' Move Down swaps them back, so the ranks stay 1 and 2 with no gap.
        Assert.Equal("New Heading 1,Scope 2", Scalar("SELECT group_concat(title || ' ' || rank) FROM (SELECT title, rank FROM intro_boilerplate_headings ORDER BY rank)"))

        Control(Of RadioButton)(page, "rbOutro").Checked = True
        Dim outro As CheckedListView = Control(Of CheckedListView)(page, "lvOutroHeadings")
        ' Row 0 of the outro list is Image Gallery, a heading the page refuses to delete, so the
        ' single outro row remains.
        outro.Items(0).Selected = True
        Using dialogs As New Dialogs()
            Click(page, "btDelete")
            Assert.Equal("Image Gallery cannot be deleted", dialogs.Seen(0))
        End Using
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM outro_boilerplate_headings"))
    End Sub

    <Fact>
    Public Sub AFormalProposalHoldsTheProjectsCategoriesPartsScheduleAndAlternates()
        OpenCustomer()
        Boilerplate()
        ' Both texts use [qty] and [s]. With House's 3 studs the part text becomes "3 studs at 16
        ' in.", as checked below.
        Globals.DBHandle.Execute("UPDATE part_categories SET formal='Framing: [qty] stud[s].'")
        Globals.DBHandle.Execute("UPDATE parts SET formal='[qty] stud[s] at 16 in.' WHERE title='Stud'")
        Navigator.ShowPage(GetType(FormalForm), False)
        Application.DoEvents()
        Dim page As FormalForm = CType(Navigator.ActivePage, FormalForm)

        Using dialogs As New Dialogs()
            ' Printing before a payment schedule is chosen stops with a message that mentions the
            ' schedule.
            Click(page, "btPrint")
            Assert.Contains("schedule", dialogs.Seen(0).ToLower())
        End Using
        Click(page, "bnChooseSchedule")
        Dim schedules As SchedulesForm = CType(Navigator.ActivePage, SchedulesForm)
        Click(schedules, "bnNew")
        Type(schedules, "tbDescription", "Half now, half at the end.")
        Click(schedules, "bnSave")
        Click(schedules, "btClose")
        ' The schedule was saved with only a description, and it is picked in the combo by the
        ' title New Schedule.
        Pick(Control(Of ComboBox)(page, "cbSchedules"), "New Schedule")

        Click(page, "btPrint")

        Dim shown As String = Viewer()
        Assert.Contains("ProposalReport", shown)
        Assert.Contains("Title: House", shown)
        Assert.Contains("Description: 3 studs at 16 in.", shown)
        Assert.Contains("Half now, half at the end.", shown)
        ' Of the three House-based entries, only A01, with status 3, reaches the proposal; Name
        ' joins first_name and last_name.
        Assert.Contains("Title: A01", shown)
        Assert.DoesNotContain("Title: A02", shown)
        Assert.DoesNotContain("Title: C01", shown)
        Assert.Contains("Name: Ann Smith", shown)
    End Sub

    <Fact>
    Public Sub CustomCategoryChoicesAreKept()
        OpenCustomer()
        Boilerplate()
        Dim page As PreliminaryForm = ShowPage(Of PreliminaryForm)()
        Dim categories As CheckedListBox = Control(Of CheckedListBox)(page, "lbCategories")

        Control(Of RadioButton)(page, "rbCustom").Checked = True
        ' Switching to Custom starts with the first category ticked.
        Assert.Equal(CheckState.Checked, categories.GetItemCheckState(0))
        categories.SetItemChecked(0, False)
        ' Closing through SyncAll stores the choice: one report_categories row, type preliminary
        ' with include 0.
        Navigator.SyncAll(Navigator.SyncMessage.Close)
        Assert.Equal("preliminary|0", Scalar("SELECT report_type || '|' || include FROM report_categories"))

        ' The reopened page restores both the Custom mode and the unticked first category from
        ' that stored row.
        Navigator.ShowPage(GetType(PreliminaryForm), True)
        Application.DoEvents()
        page = CType(Navigator.ActivePage, PreliminaryForm)
        Assert.True(Control(Of RadioButton)(page, "rbCustom").Checked)
        Assert.Equal(CheckState.Unchecked, Control(Of CheckedListBox)(page, "lbCategories").GetItemCheckState(0))
    End Sub

    <Fact>
    Public Sub GroupedProjectsMakeOneProject()
        Dim garage As Long = OpenCustomer()
        Dim page As BoilerplateForm = Boilerplate()
        ' Ticks Garage next to the already ticked House before grouping.
        Tick(Control(Of CheckedListView)(page, "lvProjects"), 0, 0)
        Control(Of RadioButton)(page, "rbGrouped").Checked = True
        Navigator.ShowPage(GetType(PreliminaryForm), False)
        Application.DoEvents()

        Click(Navigator.ActivePage, "btPrint")

        Dim shown As String = Viewer()
        ' The grouped report shows one project whose Id is the sum of both project ids and whose
        ' title is House's. For example, House 1 and Garage 2 give Id: 3.
        Assert.Contains("Id: " & (CurrentState.ProjectId + garage) & " | Title: House", shown)
    End Sub

    <Fact>
    Public Sub QuickTextGoesIntoTheCategoryText()
        OpenCustomer()
        Boilerplate()
        Navigator.ShowPage(GetType(SubcontractorForm), False)
        Application.DoEvents()
        Dim page As SubcontractorForm = CType(Navigator.ActivePage, SubcontractorForm)
        Control(Of CheckedListBox)(page, "lbCategories").SelectedIndex = 0
        Application.DoEvents()

        Click(page, "btQuickCategiries")
        Dim quick As QuickTextForm = CType(Navigator.ActivePage, QuickTextForm)
        Click(quick, "bnNew")
        Type(quick, "tbDescription", "Includes permits.")
        Click(quick, "bnSave")
        ' Saving in the quick text form writes report_quick_text at once, before Use is pressed.
        Assert.Equal("Includes permits.", Scalar("SELECT [text] FROM report_quick_text"))
        Click(quick, "bnUse")

        ' Contains allows other text around the quick text in the category box.
        Assert.Contains("Includes permits.", Control(Of TextBox)(page, "tbCategory").Text)
        Click(page, "btCategorySave")
        ' Saving the category stores its text in the subcontractor column of project_categories.
        Assert.Contains("Includes permits.", Scalar("SELECT subcontractor FROM project_categories"))
    End Sub

    <Fact>
    Public Sub CostStatusKeepsPaymentsAndReportsPaidToDate()
        OpenCustomer()
        Boilerplate()
        Navigator.ShowPage(GetType(CostStatusForm), False)
        Application.DoEvents()
        Dim page As CostStatusForm = CType(Navigator.ActivePage, CostStatusForm)
        Pick(Control(Of ComboBox)(page, "cbProjects"), "House")

        ' A payment added and left unsaved is dropped by the next Add.
        Click(page, "bnNew")
        ' Each pass clicks New before typing, so the first pass's New is the Add that follows the
        ' unsaved entry.
        For Each amount As String In New String() {"100", "250.50"}
            Click(page, "bnNew")
            Type(page, "tbDate", "12/18/2026")
            Type(page, "tbAmount", amount)
            Type(page, "tbComment", "Check")
            Click(page, "bnSave")
        Next
        Dim payments As EditableListView = Control(Of EditableListView)(page, "lvPayments")
        Assert.Equal(2, payments.Items.Count)
        ' A comment typed over the list.
        payments.BeginEdit(payments.Items(1))
        payments.EditBox.Text = "Check 1024"
        ' CommitEdit writes the edited comment to the payments row. The query finds that row by
        ' the amount 250.5, because 250.50 is stored as a number.
        payments.CommitEdit()
        Assert.Equal("Check 1024", Scalar("SELECT comment FROM payments WHERE amount=250.5"))

        Click(page, "bnPrint")
        ' PaidToDate is the sum of the payments: 100 + 250.50 = 350.5.
        Assert.Contains("PaidToDate: 350.5", Viewer())
    End Sub

    <Fact>
    Public Sub PageSetupWritesTheMarginsBack()
        OpenCustomer()
        Boilerplate()
        Navigator.ShowPage(GetType(CostStatusForm), False)
        ' Printing from the cost status page, with no project picked, still opens the PrintingForm
        ' used below.
        Click(Navigator.ActivePage, "bnPrint")
        Dim report As PrintingForm = CType(Navigator.ActivePage, PrintingForm)

        Using New Dialogs(Sub(f As Form)
                              ' Margins take hundredths of an inch in left, right, top, bottom
                              ' order, so this sets 1 inch at the sides and half an inch at the
                              ' top and bottom.
                              report.dlgPageSetup.PageSettings.Margins = New Drawing.Printing.Margins(100, 100, 50, 50)
                              f.DialogResult = DialogResult.OK
                          End Sub)
            Click(report, "bnPageSetup")
        End Using
        ' The stored margins are in inches: 100 hundredths gives Left 1.0 and 50 gives Top 0.5,
        ' compared to 2 decimal places.
        Dim margins As Hashtable = Globals.Config("ReportOptions")("Margins")
        Assert.Equal(1.0, CDbl(margins("Left")), 2)
        Assert.Equal(0.5, CDbl(margins("Top")), 2)

        Click(report, "bnClose")
        ' Close leaves the printing page, so a different page becomes active.
        Assert.IsNotType(Of PrintingForm)(Navigator.ActivePage)
    End Sub

End Class
