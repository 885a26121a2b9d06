Imports VelvaRex
Imports Mirera.GuiComponents

''' <summary>
''' Keeps two tables in step: PartsTable is the grid-bound view built from
''' Globals.Database.Parts.Table, and PartsSingleTable holds the editable parts columns keyed by id.
''' Grid edits are copied from the first to the second by PartsTable_RowChanged and reach the
''' database only when bnSaveParts is clicked. The category sub-heading texts are bound to
''' CategoriesTable and saved separately through bnSave.
''' </summary>
Public Class PartsForm

#Region " Private Members "
    ''' <summary>
    ''' Holds the single part_categories row of the selected category and is rebuilt by PopulateInfo
    ''' on each category change; SetField, GetField and SaveCategory all use row 0, so they need a
    ''' category to be selected first.
    ''' </summary>
    Private CategoriesTable As DBManager.SingleDataTable
    'we need to have PartsView which would be just a presentation of several queries
    Private PartsTable As DataTable
    ''' <summary>
    ''' Editable copy of the parts columns; PopulateParts gives it a primary key on id after each
    ''' requery so PartsTable_RowChanged can look rows up with Rows.Find.
    ''' </summary>
    Private PartsSingleTable As DBManager.SingleDataTable
    ''' <summary>
    ''' Supplies the singular unit texts and the icon list; PrepareParts assigns a new instance
    ''' before any of them are used.
    ''' </summary>
    Private PartTypesObj As New PartTypes
    ''' <summary>
    ''' Editor for the Rate column, bound to LaborRatesTable; its SelectedIndex is also used as a
    ''' row position in that table by OnLaborRateChaged.
    ''' </summary>
    Private RateComboBox As ComboBox
    Private LaborRatesTable As DataTable
    ''' <summary>
    ''' True only while bnSaveParts_Click broadcasts PartChanged, so Sync does not reload the grid
    ''' that this form has just saved.
    ''' </summary>
    Private IsInternalSync As Boolean = False
    ''' <summary>
    ''' Counts View Report clicks and is never reset, so only the first report opened shows the wait
    ''' cursor.
    ''' </summary>
    Private callCount As Integer
    ''' <summary>
    ''' False while PrintingForm is being shown, so a second click during that call is ignored.
    ''' </summary>
    Private reportShowOk As Boolean = True
#End Region

    ''' <summary>
    ''' PrepareParts must run before the grid gets data, because it creates PartsTable and hooks the
    ''' column verifiers. PopulateParts returns early until IsLoaded is true, so the grid is filled
    ''' from PartsForm_Load and not here.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        PrepareParts()
        PopulateCategories()
        bnSave.WatchChanges(New Control() {tbPreliminary, tbFormal, tbSubcont}, Nothing, Nothing, DataRowState.Unchanged)
    End Sub

    ''' <summary>
    ''' An empty SelectId ("All Categories") returns every category; otherwise only the row whose
    ''' id, compared as text, equals the selection. For example, selecting id 7 gives one row with
    ''' Id 7.
    ''' </summary>
    Public Function GetCategoriesForReport() As MasterListDataset.CategoriesDataTable
        Dim retVal As New MasterListDataset.CategoriesDataTable
        Dim rowTo As MasterListDataset.CategoriesRow
        Dim SelectId As String = cbCategories.SelectedId

        Dim CategoriesT As DataTable = Globals.Database.PartCategories.Table
        For Each row As DataRow In CategoriesT.Rows
            If SelectId = "" Or row("id").ToString = SelectId Then
                'add this category
                rowTo = retVal.NewCategoriesRow()
                rowTo("Id") = row("id")
                rowTo("Title") = row("title")

                retVal.Rows.Add(rowTo)
            End If
        Next

        Return retVal
    End Function

    ''' <summary>
    ''' Reads PartsTable.Rows rather than DefaultView, so all non-deleted parts are returned
    ''' whatever the grid filter is; only GetCategoriesForReport narrows the report by category.
    ''' </summary>
    Public Function GetPartsForReport() As MasterListDataset.PartsDataTable
        Dim retVal As New MasterListDataset.PartsDataTable
        Dim rowTo As MasterListDataset.PartsRow

        For Each row As DataRow In PartsTable.Rows
            rowTo = retVal.NewPartsRow
            rowTo("CategoryId") = row("CategoryId")
            rowTo("Title") = row("Part")
            rowTo("Cost") = row("Cost")
            rowTo("UnitType") = row("Unit")
            rowTo("HrsUnit") = row("Hours")
            ' True for hour-type parts, whose Hours value PopulateParts leaves as DBNull.
            rowTo("IsHrsUnNull") = IIf(TypeOf row("Hours") Is DBNull, True, False)
            rowTo("HLR") = row("Rate")
            rowTo("MatMult") = row("Material")
            rowTo("CodeNum") = row("Code")
            rowTo("IsDollar") = False
            ' Dollar-type parts have DBNull in Unit, so they are flagged IsDollar and shown with
            ' the LineItem singular text instead.
            If rowTo("UnitType").ToString = "" Then
                rowTo("IsDollar") = True
                rowTo("UnitType") = PartTypesObj.SingularText(MeasurementTypes.LineItem)
            End If
            'all additional values
            rowTo.Addition = ""
            AddValueToPartRow(ynUnitCost.Checked, rowTo, _
                Mirera.Formats.MoneyToString(row("Cost"), ""), "Cost: ")
            ' Reads row("Unit") and not rowTo("UnitType"), so a dollar part still gives "Unit
            ' Type: n/a" even though its UnitType was replaced above.
            AddValueToPartRow(ynUnitType.Checked, rowTo, _
                row("Unit").ToString(), "Unit Type: ")
            AddValueToPartRow(ynHourMalt.Checked, rowTo, _
                Mirera.Formats.DoubleToString(row("Hours"), "", 4), "Hrs/Unit: ")
            AddValueToPartRow(ynRate.Checked, rowTo, _
                row("Rate").ToString().ToUpper, "HLR: ")
            AddValueToPartRow(ynMatMult.Checked, rowTo, _
                Mirera.Formats.DoubleToString(row("Material"), "", 4), "Mat. Mult.: ")
            AddValueToPartRow(ynCodeNum.Checked, rowTo, _
                row("Code").ToString().ToUpper, "Code #: ")

            retVal.Rows.Add(rowTo)
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Returns one row that carries the six checkbox states, matching the options used by
    ''' GetPartsForReport.
    ''' </summary>
    Public Function GetOptionsForReport() As MasterListDataset.OptionsDataTable
        Dim retVal As New MasterListDataset.OptionsDataTable
        Dim rowTo As MasterListDataset.OptionsRow

        rowTo = retVal.NewOptionsRow
        rowTo.IncludeUnitType = Me.ynUnitType.Checked
        rowTo.IncludeMatMult = Me.ynMatMult.Checked
        rowTo.IncludeHours = Me.ynHourMalt.Checked
        rowTo.IncludeHLR = Me.ynRate.Checked
        rowTo.IncludeCost = Me.ynUnitCost.Checked
        rowTo.IncludeCode = Me.ynCodeNum.Checked

        retVal.Rows.Add(rowTo)
        Return retVal
    End Function

    ''' <summary>
    ''' Does nothing when condition is False. The ", " separator is added only when Addition already
    ''' holds text, so the first piece has no leading comma, and an empty value is written as "n/a".
    ''' For example, with Addition "Cost: 5" and an empty code, the result is "Cost: 5, Code #:
    ''' n/a".
    ''' </summary>
    Private Sub AddValueToPartRow(ByVal condition As Boolean, ByVal rowTo As MasterListDataset.PartsRow, ByVal value As String, ByVal title As String)
        If condition Then
            If (rowTo.Addition.ToString > "") Then rowTo.Addition &= ", "
            If (value > "") Then
                rowTo.Addition &= title & value
            Else
                rowTo.Addition &= title & "n/a"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepare parts for display: create a table that sums up information from different tables
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrepareParts()
        'Prepare the table for display
        PartsTable = New DataTable("PartsView")

        'ID, CategoryID, Catgory, Part, Cost, Unit, Hours, Rate, Material, Code
        PartsTable.Columns.Add("Id", GetType(Long))
        ' These column names and the table name PartsView are what DataGridTableStyle1 and its
        ' column MappingNames refer to, so renaming any of them breaks the grid mapping.
        ' PopulateParts, VerifyEdit, PartsTable_RowChanged and GetPartsForReport also read the
        ' columns by these names.
        PartsTable.Columns.Add("CategoryId", GetType(Long))
        PartsTable.Columns.Add("Category", GetType(String))
        PartsTable.Columns.Add("Part", GetType(String))
        PartsTable.Columns.Add("PartType", GetType(Integer))    'this one we need to show icons
        PartsTable.Columns.Add("Cost", GetType(Decimal))
        ' Holds the literal "per" for non-dollar parts and DBNull for dollar parts.
        PartsTable.Columns.Add("Per", GetType(String))
        PartsTable.Columns.Add("Unit", GetType(String))
        PartsTable.Columns.Add("Hours", GetType(Double))
        PartsTable.Columns.Add("Rate", GetType(String))
        PartsTable.Columns.Add("Material", GetType(Double))
        PartsTable.Columns.Add("Code", GetType(String))

        'Prepare the table for the one-by-row saving
        'Let PartsView and parts tables be related by id, usingg following fields: "unit_cost,labor_rate_letter,hourly_multiplier,material_multiplier,part_code"
        PartsSingleTable = New DBManager.SingleDataTable("parts", "", "id,unit_cost,labor_rate_letter,hourly_multiplier,material_multiplier,part_code", "")

        'LaborRate combo box prepare 
        Me.RateComboBox = New ComboBox
        ' A binding context of its own fills the list from its DataSource at once; Mono gives none
        ' to the combo when the grid takes it in later.
        Me.RateComboBox.BindingContext = New BindingContext
        ' Loads every labor rate row; the combo lists these rows in table order, which
        ' OnLaborRateChaged relies on when it indexes the table by SelectedIndex.
        Me.LaborRatesTable = Globals.DBHandle.GetDataTable("SELECT * FROM labor_rates", True, False)

        ' Both value and display use the letter, so the Rate cell stores the letter that
        ' PartsTable_RowChanged copies to labor_rate_letter.
        Me.RateComboBox.ValueMember = "letter"
        Me.RateComboBox.DisplayMember = "letter"
        Me.RateComboBox.DataSource = Me.LaborRatesTable
        Me.RateComboBox.DropDownStyle = ComboBoxStyle.DropDownList
        Me.RateComboBox.Font = Skin.GetFont("General", "SmallerFont", "", "")

        'set a handler to change cost when different labor rate letter is selected from combo
        AddHandler RateComboBox.SelectedIndexChanged, AddressOf OnLaborRateChaged
        ' The SelectedIndexChanged handler is attached before the combo is handed to the column,
        ' so every pick made in the grid reaches OnLaborRateChaged.
        colRate.ComboBox = RateComboBox

        'PartTypes Object
        PartTypesObj = New PartTypes

        'the images: 
        'make sure that we have correct imageLists applied
        colDescription.ImageList = PartTypesObj.ImagesList.Images
        ' The icon for each row is chosen by its PartType value, which PopulateParts fills from
        ' type_id.
        colDescription.ImageIndexDataMember = "PartType"

        'Month Type should not have any value for the cost column
        colCost.EditVerifier = AddressOf VerifyEdit

        ' Cost, Hours, Rate and Material share VerifyEdit. Code instead uses a commit verifier, so
        ' an empty code can still be edited and cleared.
        colHours.EditVerifier = AddressOf VerifyEdit
        colRate.EditVerifier = AddressOf VerifyEdit
        colMaterial.EditVerifier = AddressOf VerifyEdit
        colCode.EditCommitVerifier = AddressOf VerifyCommit
    End Sub

    ''' <summary>
    ''' Reads the current row through the grid's CurrencyManager. An edit is allowed only when the
    ''' cell already has a value, and never for Cost on a month-type part. For example, a month part
    ''' allows an edit to Hours of 2 but refuses one to Cost. A dollar part's empty Cost and an hour
    ''' part's empty Hours therefore stay locked.
    ''' </summary>
    Private Function VerifyEdit(ByVal row As DataRow, ByVal col As String) As Boolean
        Dim M As CurrencyManager = Me.gvParts.BindingContext(Me.PartsTable)
        Dim value As Object

        value = CType(M.Current, DataRowView).Row(col)
        Dim isMonth As Boolean = CType(M.Current, DataRowView).Row("Unit").ToString = PartTypesObj.SingularText(MeasurementTypes.MonthTypes)
        Return (value.ToString > "" And (Not isMonth Or col <> "Cost"))
    End Function

    ''' <summary>
    ''' An empty code is always accepted, which clears it. A code longer than 10 characters is
    ''' refused. Any other code is refused when another part_id in Globals.Database.Parts.Table
    ''' already uses it; the current part is excluded, so saving its own code again passes.
    ''' </summary>
    Private Function VerifyCommit(ByVal row As DataRow, ByVal col As String, ByVal val As String) As Boolean
        Dim frows() As DataRow
        If val > "" Then
            If val.Length > 10 Then
                MsgBox.Alert("Part Code length must be less or equal to 10 characters!", Nothing)
                Return False
            End If
            frows = Globals.Database.Parts.Table.Select("part_code=" & Globals.DBHandle.ToSqlStr(val) & " AND part_id <> " & row("Id"))
            If frows.Length > 0 Then
                MsgBox.Alert("There is a part with the same part code # already in the database. Please enter another part code", Nothing)
            End If
            Return (frows.Length = 0)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Will be called when any row is changes. We need to propagate those changes in the PartsSingle
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PartsTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        ' Enables Save and copies the changed view row into the matching PartsSingleTable row,
        ' found by the primary key set in PopulateParts. Blank Cost, Rate, Hours and Material
        ' values are skipped, so the DBNulls of dollar and hour parts never overwrite the stored
        ' values.
        Me.bnSaveParts.Enabled = True
        Dim SingleRow As DataRow = Me.PartsSingleTable.Rows.Find(e.Row("Id"))
        If e.Row("Cost").ToString > "" Then SingleRow("unit_cost") = e.Row("Cost")
        If e.Row("Rate").ToString > "" Then SingleRow("labor_rate_letter") = e.Row("Rate")
        If e.Row("Hours").ToString > "" Then SingleRow("hourly_multiplier") = e.Row("Hours")
        If e.Row("Material").ToString > "" Then SingleRow("material_multiplier") = e.Row("Material")
        SingleRow("part_code") = e.Row("Code") 'when code is removed, it should be updated as well
    End Sub

    ''' <summary>
    ''' Applies only to month-type parts, whose Cost is set to the rate value of the chosen labor
    ''' rate row. For example, picking a letter whose rate is 45 on a month part costing 40 sets
    ''' Cost to 45. RowChanged then copies it to unit_cost and enables Save.
    ''' </summary>
    Private Sub OnLaborRateChaged(ByVal sender As Object, ByVal e As System.EventArgs)
        'change value of the cost column of this row
        Dim M As CurrencyManager = Me.gvParts.BindingContext(Me.PartsTable)
        Dim curType As String = CType(M.Current, DataRowView).Row("Unit").ToString

        If curType = PartTypesObj.SingularText(MeasurementTypes.MonthTypes) Then
            'the only measurement that does not show the formula Cost*Rate*Hours*[1+Mult*(1+margin/100)]
            'But should automatically adjust it's cost according to cost * rate* Hours
            Dim rowTo As DataRow = CType(M.Current, DataRowView).Row
            Dim costToSet As Decimal
            costToSet = Me.LaborRatesTable.Rows(Me.RateComboBox.SelectedIndex)("rate") '* many more factors does not apply here
            ' The value is compared first, so picking the same rate raises no RowChanged and does
            ' not enable Save.
            If rowTo("Cost") <> costToSet Then rowTo("Cost") = costToSet
        End If

    End Sub

#Region " PopulatingData "
    ''' <summary>
    ''' Reselects categoryId when one is given; the second argument is the text passed for the entry
    ''' without a category, for which SelectedId is empty elsewhere in this form.
    ''' </summary>
    Private Sub PopulateCategories(Optional ByVal categoryId As String = "")
        Me.cbCategories.Populate(categoryId, "All Categories")
    End Sub

    ''' <summary>
    ''' Reloads the one category row and rebinds the three text boxes to it. Each text box's
    ''' bindings are cleared first, because Windows Forms does not allow two bindings on the same
    ''' Text property. The rebinding runs while bnSave's watch is suspended.
    ''' </summary>
    Private Sub PopulateInfo(ByVal categoryId As String)
        CategoriesTable = Globals.DBHandle.GetSingleDataTable("part_categories", "id=" & CLng(categoryId), "id, preliminary, formal, subcontractor", "")
        CategoriesTable.Columns("id").AutoIncrement = True

        bnSave.SuspendWatch()

        tbPreliminary.DataBindings.Clear()
        tbPreliminary.DataBindings.Add(New ColumnBinding("Text", CategoriesTable, "preliminary"))
        tbFormal.DataBindings.Clear()
        tbFormal.DataBindings.Add(New ColumnBinding("Text", CategoriesTable, "formal"))
        tbSubcont.DataBindings.Clear()
        tbSubcont.DataBindings.Add(New ColumnBinding("Text", CategoriesTable, "subcontractor"))

        bnSave.ResumeWatch()
    End Sub

    ''' <summary>
    ''' Without requery, only the filter changes; for example, "7" becomes RowFilter "CategoryId=7",
    ''' and "" clears the filter so all parts show. With requery, PartsSingleTable and PartsTable
    ''' are both rebuilt from the database first.
    ''' </summary>
    Private Sub PopulateParts(ByVal categoryId As String, Optional ByVal requery As Boolean = False)
        'when table sorted, re-sort the table accordingly
        'requery the data in case when something has changed at the master table
        If Not IsLoaded Then Return
        If requery Then
            'suspend saving mode
            PartsSingleTable.Requery()
            ' The primary key is set again after each requery so that Rows.Find in
            ' PartsTable_RowChanged works.
            PartsSingleTable.Columns("id").Unique = True
            PartsSingleTable.PrimaryKey = New DataColumn() {PartsSingleTable.Columns("id")}
            ' The handler is detached during the rebuild, because each Rows.Add raises RowChanged,
            ' which would otherwise write into PartsSingleTable and enable Save. It is reattached
            ' after EndLoadData.
            RemoveHandler PartsTable.RowChanged, AddressOf PartsTable_RowChanged
            ' The grid is unbound while rows are cleared and added, and is bound again once
            ' loading ends.
            gvParts.DataSource = Nothing
            Dim row, tgRow As DataRow

            PartsTable.BeginLoadData()
            PartsTable.Rows.Clear()
            Dim PartsT As DataTable
            Dim frows() As DataRow
            PartsT = Globals.Database.Parts.Table
            ' Parts flagged as deleted are left out of the view.
            frows = PartsT.Select("deleted=FALSE")
            For Each tgRow In frows
                row = PartsTable.NewRow
                row("Id") = tgRow("part_id")
                row("CategoryId") = tgRow("category_id")
                row("Category") = tgRow("category_title")
                row("Part") = tgRow("part_title")
                row("PartType") = tgRow("type_id")
                ' Dollar parts get no Cost, Per or Unit. These nulls are what make VerifyEdit lock
                ' Cost and make GetPartsForReport flag IsDollar.
                If tgRow("type_id") = Constants.PartType.Dollar Then
                    row("Cost") = DBNull.Value
                    row("Per") = DBNull.Value
                    row("Unit") = DBNull.Value
                Else
                    row("Cost") = tgRow("unit_cost")
                    row("Per") = "per"
                    row("Unit") = PartTypesObj.SingularText(CInt(tgRow("type_id")))
                End If

                'Hours
                If tgRow("type_id") = Constants.PartType.Hour Then
                    row("Hours") = DBNull.Value
                Else
                    row("Hours") = tgRow("install_hours")
                End If
                'Mult., labor rate
                row("Rate") = tgRow("labor_rate_letter")
                row("Material") = tgRow("material_multiplier")
                row("Code") = tgRow("part_code")

                PartsTable.Rows.Add(row)
            Next

            PartsTable.EndLoadData()
            AddHandler PartsTable.RowChanged, AddressOf PartsTable_RowChanged
            gvParts.DataSource = PartsTable
            ' Save starts disabled, because the freshly loaded view matches the database.
            bnSaveParts.Enabled = False
        End If

        If categoryId > "" Then
            categoryId = "CategoryId=" & categoryId
        End If

        ' The grid is bound again around the filter: Mono's DataGrid builds its rows only for a
        ' new binding.
        gvParts.DataSource = Nothing
        PartsTable.DefaultView.RowFilter = categoryId
        gvParts.DataSource = PartsTable
    End Sub

    ''' <summary>
    ''' On CategoryChanged, the combo is refilled with its selection handler detached, so refilling
    ''' does not trigger a partial reload. A full requery with the kept selection follows.
    ''' PartChanged reloads the parts unless this form sent it.
    ''' </summary>
    Public Overrides Sub Sync(ByVal action As Mirera.Navigator.SyncMessage)
        If action = Navigator.SyncMessage.CategoryChanged Then
            RemoveHandler cbCategories.SelectedIndexChanged, AddressOf Me.cbCategories_SelectedIndexChanged
            PopulateCategories(cbCategories.SelectedId)
            AddHandler cbCategories.SelectedIndexChanged, AddressOf Me.cbCategories_SelectedIndexChanged
            PopulateParts(cbCategories.SelectedId, True)
        End If
        If action = Navigator.SyncMessage.PartChanged Then
            If Not IsInternalSync Then PopulateParts(cbCategories.SelectedId, True)
        End If

    End Sub

    ''' <summary>
    ''' Writes to the category row and refreshes the binding, so the bound text box shows the new
    ''' text at once.
    ''' </summary>
    Private Sub SetField(ByVal name As String, ByVal value As Object)
        CategoriesTable.Rows(0)(name) = value
        CType(Me.BindingContext(Me.CategoriesTable), CurrencyManager).Refresh()
    End Sub

    ''' <summary>
    ''' Returns "" for DBNull, so callers can concatenate the result with CStr.
    ''' </summary>
    Private Function GetField(ByVal name As String) As Object
        If TypeOf CategoriesTable.Rows(0)(name) Is DBNull Then
            Return ""
        End If
        Return CategoriesTable.Rows(0)(name)
    End Function

    ''' <summary>
    ''' EndCurrentEdit pushes text still being typed in a bound box into the row; without it, the
    ''' last edit would be missed by SaveToDatabase.
    ''' </summary>
    Private Sub SaveCategory()
        Me.BindingContext(Me.CategoriesTable).EndCurrentEdit()
        CategoriesTable.SaveToDatabase(Nothing)
        bnSave.Enabled = False
    End Sub

#End Region

#Region " Gui events "
    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Navigator.HidePage(GetType(PartsForm), False)
    End Sub

    ''' <summary>
    ''' The grid filter is applied first. Then the sub-heading boxes are either bound and made
    ''' editable, or unbound, emptied and locked when "All Categories" is chosen.
    ''' </summary>
    Private Sub cbCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCategories.SelectedIndexChanged
        PopulateParts(cbCategories.SelectedId)
        If cbCategories.SelectedId > "" Then
            tbPreliminary.ReadOnly = False
            tbFormal.ReadOnly = False
            tbSubcont.ReadOnly = False
            PopulateInfo(cbCategories.SelectedId)
        Else
            bnSave.SuspendWatch()
            tbPreliminary.DataBindings.Clear()
            tbFormal.DataBindings.Clear()
            tbSubcont.DataBindings.Clear()

            tbPreliminary.Text = ""
            tbPreliminary.ReadOnly = True
            tbFormal.Text = ""
            tbFormal.ReadOnly = True
            tbSubcont.Text = ""
            tbSubcont.ReadOnly = True
            bnSave.ResumeWatch()
        End If
    End Sub

    Private Sub bnCatEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCatEditor.Click
        Navigator.ShowPage(GetType(PartCategoriesForm), False)
    End Sub


    ''' <summary>
    ''' Index 0 is the no-category entry and is passed as CategoryId 0. PartId is always 0 here,
    ''' while edit passes the selected row's id.
    ''' </summary>
    Private Sub btAddPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddPart.Click
        If cbCategories.SelectedIndex <= 0 Then
            PartEditForm.CategoryId = 0
        Else
            PartEditForm.CategoryId = CType(cbCategories.SelectedId, Long)
        End If
        PartEditForm.PartId = 0
        Navigator.ShowPage(GetType(PartEditForm), True)
    End Sub

    ''' <summary>
    ''' Walks positions 0 to Count-1 of the CurrencyManager list, which is the filtered DataView the
    ''' grid shows, so the IsSelected positions and the Id read at each position refer to the same
    ''' visible rows. One confirmation covers all selected parts, and one PartChanged broadcast
    ''' reloads the grid afterwards.
    ''' </summary>
    Private Sub btDeletePart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDeletePart.Click
        'Delete row
        Dim M As CurrencyManager = Me.gvParts.BindingContext(Me.PartsTable)
        Dim i As Integer
        Dim rowId As String
        Dim lastIndex As Integer

        lastIndex = M.Count - 1

        If gvParts.CurrentRowIndex > -1 Then
            If MsgBox.Ask("Are you sure you want to delete selected part?", Nothing) Then
                For i = 0 To lastIndex
                    If gvParts.IsSelected(i) Then
                        rowId = CType(CType(M.List, DataView)(i)("Id"), String)
                        DBAction.DeletePart(rowId)
                    End If
                Next
                Navigator.SyncAll(Navigator.SyncMessage.PartChanged)
            End If
        Else
            MsgBox.Inform("No part selected!", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Edits only the current row, even when several rows are selected.
    ''' </summary>
    Private Sub btEditPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEditPart.Click
        'if nothing selected - nothing to edit
        If gvParts.CurrentRowIndex > -1 Then
            If cbCategories.SelectedId > "" Then
                PartEditForm.CategoryId = CType(cbCategories.SelectedId, Long)
            Else
                PartEditForm.CategoryId = 0
            End If
            'get part id
            Dim M As CurrencyManager = Me.gvParts.BindingContext(Me.PartsTable)
            PartEditForm.PartId = CType(CType(M.Current, DataRowView).Row("Id"), Long)

            Navigator.ShowPage(GetType(PartEditForm), True)
        Else
            MsgBox.Inform("No part selected!", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' DuplicatePart's return value becomes the PartId to edit. The sync runs before the page is
    ''' shown, so the grid already lists the copy. Nothing happens, and no message appears, when no
    ''' row is current.
    ''' </summary>
    Private Sub bnAddDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnAddDuplicate.Click
        If gvParts.CurrentRowIndex > -1 Then
            If cbCategories.SelectedId > "" Then
                PartEditForm.CategoryId = CType(cbCategories.SelectedId, Long)
            Else
                PartEditForm.CategoryId = 0
            End If
            Dim M As CurrencyManager
            M = Me.gvParts.BindingContext(Me.PartsTable)

            PartEditForm.PartId = DBAction.DuplicatePart(CType(CType(M.Current, DataRowView).Row("Id"), String))

            Navigator.SyncAll(Mirera.Navigator.SyncMessage.PartChanged)
            Navigator.ShowPage(GetType(PartEditForm), True)
        End If
    End Sub

    ''' <summary>
    ''' Puts the configured PButtonText in front of the existing preliminary text. The category
    ''' guard matters because CategoriesTable has a row only after a category is chosen. btP2 and
    ''' btP3 do the same for the formal and subcontractor texts.
    ''' </summary>
    Private Sub btP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btP1.Click
        If cbCategories.SelectedId > "" Then
            SetField("preliminary", Globals.Config("MiscOptions")("PButtonText") & CStr(GetField("preliminary")))
        End If
    End Sub

    Private Sub btP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btP2.Click
        If cbCategories.SelectedId > "" Then
            SetField("formal", Globals.Config("MiscOptions")("PButtonText") & CStr(GetField("formal")))
        End If
    End Sub

    Private Sub btP3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btP3.Click
        If cbCategories.SelectedId > "" Then
            SetField("subcontractor", Globals.Config("MiscOptions")("PButtonText") & CStr(GetField("subcontractor")))
        End If
    End Sub


    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click
        If cbCategories.SelectedId > "" Then
            SaveCategory()
        End If
    End Sub

    ''' <summary>
    ''' IsInternalSync is set around the broadcast so other pages reload while this form's own Sync
    ''' skips reloading the grid it just saved.
    ''' </summary>
    Private Sub bnSaveParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSaveParts.Click
        PartsSingleTable.SaveToDatabase(Nothing)
        IsInternalSync = True
        Navigator.SyncAll(Navigator.SyncMessage.PartChanged)
        IsInternalSync = False
        Me.bnSaveParts.Enabled = False
    End Sub

    ''' <summary>
    ''' First full load, with no category filter.
    ''' </summary>
    Private Sub PartsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateParts("", True)
    End Sub

    ''' <summary>
    ''' The flag blocks a second entry while ShowPage is still running.
    ''' </summary>
    Private Sub bnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnPrint.Click
        If reportShowOk Then
            reportShowOk = False
            callCount += 1
            If callCount = 1 Then
                Me.Cursor = Cursors.WaitCursor
            End If
            Navigator.ShowPage(GetType(PrintingForm), True)
            If callCount = 1 Then
                Me.Cursor = Cursors.Default
            End If
            reportShowOk = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the editor only for a double-click on a cell or row header, not on column headers or
    ''' empty grid space.
    ''' </summary>
    Private Sub gvParts_DoubleClick(ByVal sender As Object, ByVal ev As System.EventArgs) Handles gvParts.DoubleClick
        Dim DataGridLocation As Point = gvParts.PointToClient(Cursor.Position)
        Dim HitTestInfo As DataGrid.HitTestInfo = gvParts.HitTest(DataGridLocation) ' Find out where was clicked in the grid
        ' Edit the part when a cell or a row header was double-clicked
        If HitTestInfo.Type = DataGrid.HitTestType.Cell _
        Or HitTestInfo.Type = DataGrid.HitTestType.RowHeader Then
            Me.btEditPart.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Without a selected category, the UPDATE has no WHERE clause and changes every part. For
    ''' example, "1.25" with category 7 gives "UPDATE parts SET material_multiplier=1.25 WHERE
    ''' category_id=7". The CategoryChanged broadcast then reloads the combo and the grid.
    ''' </summary>
    Private Sub bnChangeMatMult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnChangeMatMult.Click
        Dim materialMultVal As Double
        Dim sqlUpdate As String
        Dim curSelCategory As String

        materialMultVal = Formats.StringToDouble(Me.tbMaterialMult.Text, -11111)
        If materialMultVal <> -11111 Then
            sqlUpdate = "UPDATE parts SET material_multiplier=" & Formats.StringToDouble(Me.tbMaterialMult.Text, 0)
            If cbCategories.SelectedId > "" Then
                sqlUpdate &= " WHERE category_id=" & CLng(cbCategories.SelectedId)
            End If
            If MsgBox.Ask("Are you sure you want to change the material multiplier for all displayed parts?", Nothing) Then
                curSelCategory = Me.cbCategories.SelectedId
                Globals.DBHandle.Execute(sqlUpdate)
                Navigator.SyncAll(Navigator.SyncMessage.CategoryChanged)
                ' The selection is restored because the CategoryChanged sync refills the combo.
                If curSelCategory > "" Then Me.cbCategories.SelectedId = curSelCategory
            End If
        Else
            MsgBox.Inform("An invalid material multiplier value is entered.", Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Uses the same -11111 test as bnChangeMatMult_Click, so the button is enabled only while the
    ''' text parses.
    ''' </summary>
    Private Sub tbMaterialMult_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMaterialMult.TextChanged
        Me.bnChangeMatMult.Enabled = (Formats.StringToDouble(Me.tbMaterialMult.Text, -11111) <> -11111)
    End Sub

    Private Sub gvParts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gvParts.MouseUp
        Dim dg As DataGrid

        dg = sender

        ' Get mouse location
        Dim ht As DataGrid.HitTestInfo = dg.HitTest(e.X, e.Y)

        ' A click on a cell selects the whole row, which is what the IsSelected check in
        ' btDeletePart_Click looks at. A row that its column has selected already is left as it
        ' is, since Mono's Select would end the cell's edit and hide its editor.
        If ht.Type = DataGrid.HitTestType.Cell AndAlso Not dg.IsSelected(ht.Row) Then
            dg.Select(ht.Row)
        End If
    End Sub

#End Region

End Class
