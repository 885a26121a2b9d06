' Checks that the preferences page writes what the user enters to the database or to Config.dat,
' and that a rounding choice reaches an estimate that is already open. Each test opens a fresh
' program folder with ShowMain and shows the page. It sets controls directly or through Type and
' Click, presses Save, and reads the result back with SQL or with a new ConfigManager. Grid
' returns the DataTable behind a named grid, so phone and e-mail cells are set on the data instead
' of being typed.
Imports Mirera
Imports Xunit

Public Class OptionsTests

    Private Shared Function Grid(ByVal page As Control, ByVal name As String) As DataTable
        ' The grid's DataSource must be a DataTable; any other source fails the cast.
        Return CType(Control(Of VelvaRex.GridView)(page, name).DataSource, DataTable)
    End Function

    <Fact>
    Public Sub CompanyInformationIsSaved()
        ShowMain()
        Dim page As PreferencesForm = ShowPage(Of PreferencesForm)()
        ' A fresh folder already holds exactly one company_info row, and the final check reads it
        ' back after Save.
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM company_info"))

        Type(page, "tbCompanyName", "Acme Builders")
        Type(page, "tbCity", "Austin")
        ' Select returns the rows whose Type is Business and (0) takes the first, so a folder
        ' without a Business row throws here.
        Grid(page, "dgPhones").Select("Type='Business'")(0)("Phone") = "555-0199"
        Grid(page, "dgEmails").Select("Type='Business'")(0)("Email") = "office@acme.example"
        Click(page, "bnSave")

        Assert.Equal("Acme Builders|Austin|555-0199|office@acme.example", Scalar("SELECT company_name || '|' || city || '|' || phone_business || '|' || email_business FROM company_info"))
    End Sub

    <Fact>
    Public Sub LabourRatesAreSaved()
        ShowMain()
        Dim page As PreferencesForm = ShowPage(Of PreferencesForm)()
        Dim rates As ListView = Control(Of ListView)(page, "lvRates")

        ' The event args carry row A's current rate text and the typed "30". LabotRate_Changing is
        ' called directly and rewrites NewValue to "$30.00", which is then put in the cell as the
        ' list would put it.
        Dim edit As New EditableListView.ColumnChangeEventArgs(rates.Items(0).SubItems(1).Text, "30", 0)
        page.LabotRate_Changing(edit)
        rates.Items(0).SubItems(1).Text = edit.NewValue
        Click(page, "bnSave")

        Assert.Equal("$30.00", edit.NewValue)
        Assert.Equal("30", Scalar("SELECT rate FROM labor_rates WHERE letter='A'"))
        ' Rate B is never touched, so it keeps the 35 that a fresh folder holds.
        Assert.Equal("35", Scalar("SELECT rate FROM labor_rates WHERE letter='B'"))
    End Sub

    <Fact>
    Public Sub TimeCardCategoriesLinkPartCategories()
        ShowMain()
        AddParts()
        Dim page As PreferencesForm = ShowPage(Of PreferencesForm)()

        Control(Of TextBox)(page, "tbDesc").Text = "Carpentry"
        Click(page, "btAdd")
        Assert.Equal("Carpentry", Scalar("SELECT title FROM time_card_categories"))

        ' The sync is sent before the combo is used, so the new Carpentry category sits at index 0
        ' of cbCategories.
        Navigator.SyncAll(Navigator.SyncMessage.TimeCategoryChanged)
        Control(Of ComboBox)(page, "cbCategories").SelectedIndex = 0
        ' Framing, from AddParts, is the only part category, so index 0 selects it.
        Control(Of ListBox)(page, "lbPartCategories").SelectedIndex = 0
        Click(page, "btAddSub")
        Assert.Equal("Framing", Scalar("SELECT pc.title FROM time_card_subcategories s INNER JOIN part_categories pc ON pc.id=s.part_category_id"))
        Assert.Equal(1, Control(Of ListBox)(page, "lbSubCategories").Items.Count)

        Control(Of ListBox)(page, "lbSubCategories").SelectedIndex = 0
        Using New Dialogs()
            Click(page, "btDeleteSub")
            Control(Of ListBox)(page, "lbCategories").SelectedIndex = 0
            ' The subcategory is deleted first, then its category, and both tables end up empty;
            ' any dialogs these deletes show are handled by the Dialogs block.
            Click(page, "btDelete")
        End Using
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM time_card_subcategories"))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM time_card_categories"))
    End Sub

    <Fact>
    Public Sub ReportRoundingAndMiscellaneousSettingsOutliveTheSession()
        ShowMain()
        Dim page As PreferencesForm = ShowPage(Of PreferencesForm)()

        Control(Of TextBox)(page, "tbTitleInFormal").Text = "Our Proposal"
        Control(Of CheckBox)(page, "chLogoInFormal").Checked = False
        Control(Of TextBox)(page, "tbMarginLeft").Text = "1.25"
        Control(Of RadioButton)(page, "rbBaseBid100").Checked = True
        Control(Of NumericUpDown)(page, "udPercentMarkup").Value = 12
        ' The trailing space in "Provide " must survive into the saved value.
        Control(Of TextBox)(page, "tbPText").Text = "Provide "
        Click(page, "bnSave")
        ' bnSave leaves the values in Globals.Config; Save writes them to the folder's Config.dat,
        ' which a separate ConfigManager then reads back.
        Globals.Config.Save()

        Dim saved As New ConfigManager(IO.Path.Combine(Folder, "Config.dat"))
        ' Values come back through nested sections and are converted with CBool, CInt and CDec
        ' before they are compared.
        Assert.Equal("Our Proposal", saved("ReportOptions")("Includes")("ReportTitleInFormal"))
        Assert.False(CBool(saved("ReportOptions")("Includes")("LogoInFormal")))
        Assert.Equal("1.25", saved("ReportOptions")("Margins")("Left"))
        Assert.Equal(100, CInt(saved("RoundOptions")("BaseBid")))
        Assert.Equal(12D, CDec(saved("MiscOptions")("MarkupPercent")))
        Assert.Equal("Provide ", saved("MiscOptions")("PButtonText"))
    End Sub

    <Fact>
    Public Sub RoundingChangesTheEstimatesBaseBid()
        ShowMain()
        AddParts()
        Globals.Database.Parts.Requery()
        Dim customer As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO customers (last_name) VALUES ('Smith')")
        CurrentState.ProjectId = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO projects (customer_id, title, markup_percent, markup, is_alternate, is_component) VALUES (" & customer & ", 'House', 0, 0, 0, 0)")
        CurrentState.CustomerId = customer
        ' Stud is copied into the project as one unit at labour rate 25. The $65.00 below matches
        ' 10 × 1.5 material plus 2 hours × 25.
        Globals.DBHandle.Execute("INSERT INTO project_parts (project_id, part_id, qty, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, labor_rate, hourly_multiplier, material_multiplier) SELECT " & CurrentState.ProjectId & ", id, 1, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, 25, hourly_multiplier, material_multiplier FROM parts WHERE title='Stud'")
        ' This call passes True where ShowPage passes False, and the estimate is then taken from
        ' Navigator.ActivePage.
        Navigator.ShowPage(GetType(ProjectStandardForm), True)
        Dim estimate As ProjectStandardForm = CType(Navigator.ActivePage, ProjectStandardForm)
        Assert.Equal("$65.00", Control(Of TextBox)(estimate, "tbBaseBid").Text)

        Dim page As PreferencesForm = ShowPage(Of PreferencesForm)()
        Control(Of RadioButton)(page, "rbBaseBid100").Checked = True
        Click(page, "bnSave")

        ' After Save with base-bid rounding set to 100, the same estimate, never reopened, shows
        ' $100.00 instead of $65.00.
        Assert.Equal("$100.00", Control(Of TextBox)(estimate, "tbBaseBid").Text)
    End Sub

End Class
