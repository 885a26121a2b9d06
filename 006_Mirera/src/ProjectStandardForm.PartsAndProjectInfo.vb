Partial Public Class ProjectStandardForm
    Inherits PageControl
    'these two methods refresh or create our main information items along with a list of child alternatives
#Region "Create/Refresh Main Object"
    'This method will load the project's alternates into a list box describing them
    Private Sub PopulateAlts()
        'populate main view
        ProjectAltsTable = Globals.DBHandle.GetDataTable("EXECUTE get_project_alternates " & ProjectId, True, False)

        Dim lvi As GuiComponents.UniqueListViewItem
        lvAlts.BeginUpdate()
        lvAlts.Items.Clear()
        For Each row As DataRow In ProjectAltsTable.Rows
            lvi = New GuiComponents.UniqueListViewItem(CStr(CLng(row("id"))))
            lvi.Text = CStr(row("title"))
            ' Components use the ProjectTotal rounding option and all other rows use AlternateBid,
            ' so a row with is_component "1" and total_cost 1234.56 is rounded by ProjectTotal.
            ' The sub-items after the title are, in order, description, status and the rounded
            ' total.
            lvi.SubItems.AddRange(New String() {row("description").ToString, CStr(row("status")), Formats.MoneyToString(Formats.StringToRoundedMoney(row("total_cost"), 0, IIf(row("is_component") = "1", Globals.Config("RoundOptions")("ProjectTotal"), Globals.Config("RoundOptions")("AlternateBid"))), "$0.00")})

            lvAlts.Items.Add(lvi)
        Next
        lvAlts.EndUpdate()
    End Sub
    'refresh information window
    Private Sub PopulateProjectInfo()
        ' The filter on id yields at most one row, and the code below reads Rows(0) as the
        ' project. Both the markup code here and PopulateTotals fail if no row exists.
        ProjectInfoTable = New DBManager.SingleDataTable("projects", "id=" & ProjectId, "*", "")
        ProjectInfoTable.QueryData()
        ProjectInfoTable.Columns("id").AutoIncrement = True

        '//////Create bindings for default fields'
        tbDate.DataBindings.Clear()
        ' Each binding is cleared before it is re-added because this method can run more than
        ' once. Windows Forms rejects a second binding to the same property of one control.
        tbDate.DataBindings.Add(New ColumnBinding("Text", ProjectInfoTable, "project_date"))
        tbDescription.DataBindings.Clear()
        tbDescription.DataBindings.Add(New ColumnBinding("Text", ProjectInfoTable, "description"))
        tbTitle.DataBindings.Clear()
        tbTitle.DataBindings.Add(New ColumnBinding("Text", ProjectInfoTable, "title"))

        ' The alternate-view title and date boxes bind to the same columns as the project boxes,
        ' so both sets of controls edit the one project row.
        tbAltTitle.DataBindings.Clear()
        tbAltTitle.DataBindings.Add(New ColumnBinding("Text", ProjectInfoTable, "title"))

        tbAltDate.DataBindings.Clear()
        tbAltDate.DataBindings.Add(New ColumnBinding("Text", ProjectInfoTable, "project_date"))

        'set up statuses
        If ViewType <> ViewTypes.Project Then
            ' Status choices are loaded only for alternate and component views. In the project
            ' view the combo box is left unfilled.
            Dim AltStatuses As DataTable = Globals.DBHandle.GetDataTable("SELECT * FROM alternate_statuses", True, False)
            cbAltStatus.DisplayMember = "title"
            cbAltStatus.ValueMember = "id"
            cbAltStatus.DataSource = AltStatuses

            If ViewType = ViewTypes.Alternate And ProjectInfoTable.Rows.Count > 0 Then
                ' An alternate shows its stored status. A component, or an alternate with no row,
                ' falls back to the first status in the list.
                cbAltStatus.SelectedId = CStr(ProjectInfoTable.Rows(0)("alternate_status_id"))
            Else
                cbAltStatus.SelectedIndex = 0
            End If
        End If


        'find markup totals
        Dim ProjectMarkup As Double
        ' The markup starts at zero so that component views, which skip the block below, show
        ' $0.00.
        tbMarkup.Text = Formats.MoneyToString(0, "$0.00")
        If ViewType <> ViewTypes.Component Then
            Dim rounds As Hashtable = Globals.Config("RoundOptions")
            Dim round As Integer = CInt(IIf(ViewType = ViewTypes.Project, rounds("BaseBid"), rounds("AlternateBid")))
            ' Stored markup is rounded with the ProjectTotal option; a null or unreadable value
            ' becomes 0.
            ProjectMarkup = Formats.StringToRoundedMoney(ProjectInfoTable.Rows(0)("markup"), 0, CInt(rounds("ProjectTotal")))
            tbMarkup.Text = Formats.MoneyToString(ProjectMarkup, "$0.00")

            ' The percent is written into the up-down control's Value; an unreadable value shows
            ' as 0.
            udPercentMarkup.Value = Formats.StringToInt(ProjectInfoTable.Rows(0)("markup_percent"), 0)
        End If
    End Sub

#End Region
#Region "Part Displays"
    'loads the part list view with items, based upon our current selected category or an empty string
    Private Sub PopulateFlatView(ByVal categoryId As String)
        'whatever category, we need to see which parts are in it
        Dim rows As DataRow() = PartsTable.Select(CStr(IIf(categoryId = "", "", "category_id=" & categoryId)))

        'loaded, load the lst view'
        Dim lvi As GuiComponents.UniqueListViewItem
        ' BeginUpdate/EndUpdate suspend repainting while the list is cleared and rebuilt.
        lvParts.BeginUpdate()
        lvParts.Items.Clear()
        For Each row As DataRow In rows
            ' Soft-deleted parts stay in PartsTable but are never listed.
            If Not row("deleted") Then
                lvi = New GuiComponents.UniqueListViewItem(CStr(CLng(row("part_id"))))
                ' The image is picked by the part's type_id, so the image list order must follow
                ' the type ids.
                lvi.ImageIndex = CInt(row("type_id"))
                lvi.Text = CStr(row("part_title"))

                lvParts.Items.Add(lvi)
            End If
        Next
        lvParts.EndUpdate()
    End Sub
    'populates all our needed information tables and updates our tree view
    Private Sub PopulateData(Optional ByVal isComplete As Boolean = True, Optional ByVal PercentIsMain As Boolean = False)
        ' Passing False keeps the cached parts catalog, categories and tree and reloads only the
        ' project-specific tables. AddPartToProject uses this lighter refresh.
        If isComplete = True Then
            'repopulate parts table
            PartsTable = Globals.Database.Parts.Table
            'repopulate categories
            PopulateCategories()
        End If

        'repopulate parts specific to this project if exists
        ProjectPartsTable = Globals.DBHandle.GetDataTable("EXECUTE get_project_parts " & ProjectId, True, False)

        'repopulate categories specific to this project if exists
        ProjectCategoriesTable = Globals.DBHandle.GetDataTable("EXECUTE get_project_categories " & ProjectId, True, False)

        ' PopulateTotals runs last because it sums ProjectPartsTable, ProjectCategoriesTable and
        ' ProjectAltsTable. Those tables must already hold fresh data.
        PopulateDetails()
        PopulateSummary()
        'switch over the part view to the new part view
        If isComplete = True Then
            PopulateTreeView()
        End If

        PopulateTotals(PercentIsMain)
    End Sub
    'loads the part tree view with items, grouped by category
    Private Sub PopulateTreeView()
        'load parts into treeview items'
        Dim curCategoryId As Long
        Dim node As TreeNode
        Dim lastCategoryId As Long
        Dim tempNode As TreeNode
        ' Grouping merges only consecutive rows with the same category_id, so rows are expected in
        ' category order. A category whose rows are not adjacent gets one tree node per run.
        Dim rows() As DataRow = PartsTable.Select("deleted=FALSE")

        tvParts.Nodes.Clear()
        For Each row As DataRow In rows
            curCategoryId = CLng(row("category_id"))
            If lastCategoryId = curCategoryId Then
                node = tempNode
            Else
                node = New TreeNode(CStr(row("category_title")))
                tvParts.Nodes.Add(node)
            End If
            ' Each leaf carries the part id and type id, while the category node itself carries
            ' only its title.
            node.Nodes.Add(New PartTreeNode(CLng(row("part_id")), CStr(row("part_title")), CInt(row("type_id"))))
            tempNode = node
            lastCategoryId = curCategoryId
        Next
    End Sub
    'show which part view? (tree or flat)
    Private Sub SwtchPartView(ByVal isTree As Boolean)
        If isTree Then
            ' The tree and flat panels overlap, so whichever is brought to the front is the one
            ' seen.
            pnTreeView.BringToFront()
        Else
            pnFlatView.BringToFront()
        End If
    End Sub
#End Region
    'All methods comprising of the part information interface and select/deselect/button functions
#Region "Part Panel Routines"
    'Loads the part information portion with the information for a selected part
    Private Sub ShowPartInfo(ByVal id As Long, Optional ByVal isDetailed As Boolean = False)
        ' An id of 0 means redisplay the current part, for example after the quantity text
        ' changes.
        If id = 0 Then id = CurPartId
        If Me.pnPartPreview.Visible = False Then Me.pnPartPreview.Show()

        'load information about our current part
        Dim row As DataRow = PartsTable.Select("part_id=" & id)(0)
        'load the component counts/costs  panel
        Me.slPartQty.Text = PartTypesObj.PluralText(CInt(row("type_id"))).ToLower & " of "
        ' Assemblies show no unit cost line; every other type gets a "costing … per …" line.
        Me.slPartTitle.Text = CStr(row("part_title"))
        If CInt(row("type_id")) <> PartTypes.Assembly Then
            Me.slPartTitle.Text += vbCrLf & vbCrLf & "costing " & Formats.MoneyToString(row("unit_cost"), "$0.00") & " per " & PartTypesObj.SingularText(CInt(row("type_id"))).ToLower
        End If

        ' A result equal to the fallback passed in is treated as no usable quantity. In that case
        ' the cost labels are cleared and adding is disabled.
        Dim qty As Long = Formats.StringToLong(Me.tbQty.Text, 11111111)
        If qty <> 11111111 Then
            If CInt(row("type_id")) <> PartTypes.CustomText And CInt(row("type_id")) <> PartTypes.Assembly Then
                If Not row("install_hours") Is DBNull.Value Then
                    ' Hours are quantity times install_hours, printed with at most one decimal.
                    ' For example 0.5 × 3 gives "1.5" and 2 × 4 gives "8". Custom-text and
                    ' assembly parts, and parts with null hours, get no hours line.
                    Me.slPartTitle.Text += vbCrLf & "taking " & (CDec(row("install_hours")) * CDec(qty)).ToString("#0.#") & " hours to install"
                End If
            End If
            ' Each cost column is multiplied by the quantity; null costs display as $0.00.
            Me.slCMaterial.Text = MultiplyMoney(row("material_cost"), qty)
            Me.slCLabor.Text = MultiplyMoney(row("labor_cost"), qty)
            Me.slCSubCont.Text = MultiplyMoney(row("subcont_unit_cost"), qty)
            Me.slCTotal.Text = MultiplyMoney(row("total_cost"), qty)
            Me.pnCounts.Show()
            Me.bnAddPart.Enabled = True
        Else
            Me.slCMaterial.Text = ""
            Me.slCLabor.Text = ""
            Me.slCSubCont.Text = ""
            Me.slCTotal.Text = ""
            Me.bnAddPart.Enabled = False
        End If

        ' CurPartId is stored last, and AddPartToProject reads it to know which part to insert.
        CurPartId = id
    End Sub
    'returns as a formatted string the multiplication of two numbers (usually money * quantity)
    Private Function MultiplyMoney(ByVal value As Object, ByVal qty As Long) As String
        ' DBNull is replaced by 0 before CDec, so a missing cost yields $0.00 rather than an
        ' error. Otherwise, for example, 12.5 × 4 is formatted as $50.00.
        If value Is DBNull.Value Then value = 0
        MultiplyMoney = Formats.MoneyToString(CDec(value) * qty, "$0.00")
    End Function
    'Adds the current part to the project reference
    Private Function AddPartToProject() As Long
        ' The project row is a snapshot of the catalog part's pricing fields, so later catalog
        ' changes reach the project only through RefreshPrices.
        Dim row As DataRow = PartsTable.Select("part_id=" & CurPartId)(0)
        ' The quantity is taken from tbQty through CLng, so the text must be numeric. Null catalog
        ' values are written as the SQL literal null, and the catalog's install_hours goes into
        ' hourly_multiplier.
        Globals.DBHandle.Execute("INSERT INTO project_parts(project_id, part_id, qty, type_id, " &
                            "is_subcontr_amount, unit_cost, labor_rate_letter, labor_rate, hourly_multiplier, material_multiplier, " &
                            "rough_hours, finish_hours)" &
                            "VALUES(" & ProjectId & "," & CurPartId & "," &
                            CStr(CLng(tbQty.Text)) & ", " & row("type_id") & ", " & row("is_subcontr_amount") & ", " &
                            IIf(row("unit_cost") Is DBNull.Value, "null", row("unit_cost")) & ", " &
                            Globals.DBHandle.ToSqlNullStr(CStr(row("labor_rate_letter"))) & ", " &
                            IIf(row("labor_rate") Is DBNull.Value, "null", row("labor_rate")) & ", " &
                            IIf(row("install_hours") Is DBNull.Value, "null", row("install_hours")) & ", " &
                            IIf(row("material_multiplier") Is DBNull.Value, "null", row("material_multiplier")) & ", " &
                            IIf(row("rough_hours") Is DBNull.Value, "null", row("rough_hours")) & ", " &
                            IIf(row("finish_hours") Is DBNull.Value, "null", row("finish_hours")) & ")")

        ' The new project_parts id is read back immediately after the insert and becomes the
        ' return value.
        AddPartToProject = CLng(Globals.DBHandle.QueryString("SELECT @@IDENTITY"))

        'update our totals and tables
        PopulateData(False, True)
    End Function
#End Region
    'routines to align and update project information
#Region "Project Information Updates"
    Private Sub RefreshPrices()
        ' Every project_parts row for this project is loaded, so one call reprices the whole
        ' project.
        Dim datatable As DBManager.SingleDataTable = Globals.DBHandle.GetSingleDataTable("project_parts", "project_id=" & ProjectId, "*", "")
        datatable.QueryData()
        datatable.Columns("id").AutoIncrement = True
        datatable.Columns("project_id").AutoIncrement = True
        datatable.Columns("part_id").AutoIncrement = True

        For row As Integer = 0 To datatable.Rows.Count - 1
            ' Parts no longer in the catalog are skipped and keep their stored prices. The
            ' quantity is never touched.
            If PartsTable.Select("part_id=" & datatable.Rows(row)("part_id")).Length > 0 Then
                Dim partRow As DataRow = PartsTable.Select("part_id=" & datatable.Rows(row)("part_id"))(0)
                datatable.Rows(row)("type_id") = partRow("type_id")
                datatable.Rows(row)("is_subcontr_amount") = partRow("is_subcontr_amount")
                datatable.Rows(row)("unit_cost") = partRow("unit_cost")
                datatable.Rows(row)("labor_rate_letter") = partRow("labor_rate_letter")
                datatable.Rows(row)("labor_rate") = partRow("labor_rate")
                ' install_hours is copied into hourly_multiplier, the same mapping
                ' AddPartToProject uses.
                datatable.Rows(row)("hourly_multiplier") = partRow("install_hours")
                datatable.Rows(row)("material_multiplier") = partRow("material_multiplier")
                datatable.Rows(row)("rough_hours") = partRow("rough_hours")
                datatable.Rows(row)("finish_hours") = partRow("finish_hours")
            End If
        Next
        ' Only rows in the Modified state are written back.
        datatable.SaveToDatabase(DataRowState.Modified)
    End Sub
    Private Sub PopulateTotals(Optional ByVal PercentIsMain As Boolean = False)
        ' With Resume Next, a failing statement is skipped and the rest still runs. An empty
        ' ProjectInfoTable or a null sum can therefore leave some boxes with earlier values.
        On Error Resume Next
        Dim rounds As Hashtable = Globals.Config("RoundOptions")
        Dim roundBase As Integer = CInt(rounds("BaseBid"))
        Dim roundTotal As Integer = CInt(rounds("ProjectTotal"))

        'get our components total cost and round it for viewing purposes
        Dim ComponentTotal, ProjectTotal As Decimal
        ' SUM over an empty table gives DBNull, and the 0 passed here is the fallback for that
        ' case.
        ComponentTotal = Formats.StringToMoney(ProjectPartsTable.Compute("SUM(total_cost)", ""), 0)

        ComponentTotal = Formats.StringToRoundedMoney(ComponentTotal, 0, roundTotal)

        'store our alternate total, for reference
        AltsSumMarkup = Formats.StringToMoney(ProjectAltsTable.Compute("SUM(markup)", "status = 'Accepted' "), 0)
        AltsSumMarkup = Formats.StringToRoundedMoney(AltsSumMarkup, 0, roundTotal)

        'round money twice, for formatting purposes
        ProjectTotal = Formats.StringToMoney(ProjectCategoriesTable.Compute("SUM(total_cost)", ""), 0)
        ProjectTotal = Formats.StringToRoundedMoney(ProjectTotal, 0, roundTotal)

        tbTotal.Text = Formats.MoneyToString(ComponentTotal, "$0.00")
        ' tbTotal shows the project's own parts total, while tbAltTotal shows the sum over project
        ' categories.
        tbAltTotal.Text = Formats.MoneyToString(ProjectTotal, "$0.00")
        ' When the percent leads, or no markup is stored yet, the markup is recomputed from the
        ' percent. Otherwise UpdatePercent(False) does nothing and the stored markup text stays as
        ' shown.
        If PercentIsMain Or Formats.StringToMoney(ProjectInfoTable.Rows(0)("markup"), 0) = 0 Then
            UpdateMarkup()
        Else
            UpdatePercent(False)
        End If

        ' The bid figures are derived from the text boxes just filled, so this call must come
        ' after them.
        PopulateTotalsFromMarkup()
        On Error GoTo 0
    End Sub
    Private Sub PopulateTotalsFromMarkup()
        On Error Resume Next
        Dim rounds As Hashtable = Globals.Config("RoundOptions")
        ' The Project view rounds bids with BaseBid, and alternate and component views use
        ' AlternateBid.
        Dim round As Integer = CInt(IIf(ViewType = ViewTypes.Project, rounds("BaseBid"), rounds("AlternateBid")))
        Dim LocMarkup, OldAltMarkup, ProjectBid As Decimal
        Dim OurPercent As Single
        Dim roundTotal As Integer = CInt(rounds("ProjectTotal"))

        ' DataTable string comparisons are case-insensitive by default, so 'accepted' matches the
        ' same rows as 'Accepted' above. If there are no accepted rows, the cast of DBNull fails
        ' and LocMarkup stays 0.
        LocMarkup = CType(ProjectAltsTable.Compute("SUM(total_cost)", "status = 'accepted' "), Decimal)
        LocMarkup = Formats.StringToRoundedMoney(LocMarkup, 0, round)

        'get our components total cost and round it for viewing purposes
        Dim ComponentTotal, studyBid, addMarkup, newTotalMarkup As Decimal
        ' The totals are read back from the formatted text, so tbTotal and tbMarkup must already
        ' be current.
        ComponentTotal = Formats.StringToMoney(Me.tbTotal.Text, 0)
        ComponentTotal = Formats.StringToRoundedMoney(ComponentTotal, 0, roundTotal)

        'round money twice, for formatting purposes
        studyBid = Formats.StringToMoney(Me.tbMarkup.Text, 0)
        studyBid = Formats.StringToRoundedMoney(studyBid, 0, roundTotal)

        ' For example, a component total of 1000 and markup of 150 give a base bid of 1150 before
        ' rounding. With LocMarkup 300 and AltsSumMarkup 50, OldAltMarkup is 1250, addMarkup is
        ' 200 and the alternate base bid is 1450, each then rounded.
        ProjectBid = ComponentTotal + studyBid
        ProjectBid = Formats.StringToRoundedMoney(ProjectBid, 0, round)
        OldAltMarkup = ComponentTotal + LocMarkup - AltsSumMarkup
        If ComponentTotal = 0 Then OurPercent = 0 Else OurPercent = CType(studyBid / ComponentTotal, Single)
        addMarkup = AltsSumMarkup + studyBid
        OldAltMarkup = Formats.StringToRoundedMoney(OldAltMarkup, 0, roundTotal)
        addMarkup = Formats.StringToRoundedMoney(addMarkup, 0, roundTotal)
        newTotalMarkup = OldAltMarkup + addMarkup
        newTotalMarkup = Formats.StringToRoundedMoney(newTotalMarkup, 0, round)

        tbBaseBid.Text = Formats.MoneyToString(ProjectBid, "$0.00")
        tbAltMarkup.Text = Formats.MoneyToString(addMarkup, "$0.00")
        tbAltBaseBid.Text = Formats.MoneyToString(newTotalMarkup, "$0.00")
        On Error GoTo 0


    End Sub
    ''' <summary>
    ''' The method only acts when forceChange is True; with False it changes nothing.
    ''' </summary>
    Private Sub UpdatePercent(Optional ByVal forceChange As Boolean = False)
        If Not forceChange Then
        Else
            Dim ComponentMarkup, TotalCost As Double
            Dim PercentMarkup As Decimal
            ' The handler is detached so that writing the percent text does not re-enter
            ' udPercentMarkup_TextChanged. It is reattached at the end.
            RemoveHandler udPercentMarkup.TextChanged, AddressOf udPercentMarkup_TextChanged
            TotalCost = Formats.StringToMoney(Me.tbTotal.Text, 0)
            ComponentMarkup = Formats.StringToMoney(Me.tbMarkup.Text, 0)


            ' The percent is markup ÷ total × 100, converted to a whole number, so 150 on 1000
            ' gives 15. A zero total gives 0 instead of dividing.
            PercentMarkup = CType(CType(IIf(TotalCost = 0, 0, ComponentMarkup / TotalCost * 100), Long), Decimal)
            ' A percent outside the up-down range is clamped, and the markup is then recomputed
            ' from the clamped value. For example, 2500 on 1000 gives 250, which is cut to the
            ' control's maximum.
            If PercentMarkup > Me.udPercentMarkup.Maximum Then PercentMarkup = Me.udPercentMarkup.Maximum : Me.udPercentMarkup.Value = PercentMarkup : UpdateMarkup()
            If PercentMarkup < Me.udPercentMarkup.Minimum Then PercentMarkup = Me.udPercentMarkup.Minimum : Me.udPercentMarkup.Value = PercentMarkup : UpdateMarkup()
            Me.udPercentMarkup.Text = CStr(PercentMarkup)

            AddHandler udPercentMarkup.TextChanged, AddressOf udPercentMarkup_TextChanged
        End If
    End Sub

    Private Sub UpdateMarkup()
        ' Detaching tbMarkup_TextChanged keeps this programmatic update from being handled as a
        ' user edit of the markup.
        RemoveHandler tbMarkup.TextChanged, AddressOf tbMarkup_TextChanged
        Dim markupPercent As Decimal
        Dim markup As Double
        Dim TotalCost As Double = Formats.StringToMoney(Me.tbTotal.Text, 0)
        markupPercent = udPercentMarkup.Value
        ' Markup is the parts total times the percent, so 1000 at 15 percent gives 150 before
        ' ProjectTotal rounding.
        markup = CDbl(TotalCost * CDec(markupPercent) / 100)
        Dim rounds As Hashtable = Globals.Config("RoundOptions")
        Dim roundBase As Integer = CInt(rounds("BaseBid"))
        Dim roundTotal As Integer = CInt(rounds("ProjectTotal"))
        markup = Formats.StringToRoundedMoney(markup, 0, roundTotal)
        Me.tbMarkup.Text = Formats.MoneyToString(markup, "$0.00")
        ' Refreshing the CurrencyManager makes controls bound to ProjectInfoTable redisplay the
        ' current row values.
        CType(Me.BindingContext(ProjectInfoTable), CurrencyManager).Refresh()
        AddHandler tbMarkup.TextChanged, AddressOf tbMarkup_TextChanged
    End Sub
#End Region
    'Deletes a project part from the database
#Region "Project Part Manipulation"
    Private Sub DeleteProjectPart(ByVal projectPartId As Long)
        ' Only the database row is removed; the caller must reload the tables, for example through
        ' PopulateData, to update the screen and totals.
        Globals.DBHandle.Execute("DELETE FROM project_parts WHERE id=" & projectPartId)
    End Sub
#End Region
#Region "Alternate title routines"
    ''' <summary>
    ''' The next alternate title comes from the highest-id alternate of the current project whose
    ''' title starts with A. Its digits are incremented and padded to at least two, so "A07" becomes
    ''' "A08" and "A99" becomes "A100". If no such title exists, "A01" is returned; unreadable
    ''' digits also give "A01".
    ''' </summary>
    Private Function getNextAltTitle()
        Dim LastNum As String = "A01"
        Dim LastTitle As String = Globals.DBHandle.QueryString("SELECT title FROM projects WHERE id = (SELECT MAX(id) AS id FROM projects WHERE is_alternate=TRUE AND title LIKE 'A%' AND ref_project_id=" & CurrentState.ProjectId & ")")
        If LastTitle > "" Then
            LastNum = LastTitle
            LastNum = "A" & (Formats.StringToLong(LastNum.Substring(1), 0) + 1).ToString("0#")
        End If

        Return LastNum
    End Function
    Private Sub CreateProjectAlt()
        Dim id As Long
        ' The markup percent for the new alternate is taken from the navigator's
        ' ProjectStandardForm page.
        Dim ProPage As ProjectStandardForm = Navigator.GetPage(GetType(ProjectStandardForm))

        ' The alternate starts with zero markup and status id 1 and is linked to this project
        ' through ref_project_id.
        Globals.DBHandle.Execute("INSERT INTO projects(customer_id, title, project_date, markup_percent, markup, is_alternate, is_component, ref_project_id, alternate_status_id) " &
            " VALUES(" & CurrentState.CustomerId & ", '" & getNextAltTitle() & "', #" & Date.Today & "#," & ProPage.CurrentMarkupPercent & ", 0, -1, 0, " & ProjectId & ", 1)")

        ' The new id is read right after the insert so the reloaded list can be searched for it.
        id = CLng(Globals.DBHandle.QueryString("SELECT @@IDENTITY"))
        PopulateAlts()

        Dim item As GuiComponents.UniqueListViewItem
        For Each item In lvAlts.Items
            ' List keys are strings, so they are converted before being compared with the numeric
            ' id.
            If CDbl(item.Id) = id Then
                item.EnsureVisible()
                item.Selected = True
                ' Clicking the edit button opens the new alternate through that button's own
                ' handler.
                bnEditAlt.PerformClick()
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Component titles follow the same numbering as alternates but with "C" and is_component, so
    ''' "C03" is followed by "C04".
    ''' </summary>
    Private Function getNextComTitle()
        Dim LastNum As String = "C01"
        Dim LastTitle As String = Globals.DBHandle.QueryString("SELECT title FROM projects WHERE id = (SELECT MAX(id) FROM projects WHERE is_component=TRUE AND title LIKE 'C%' AND ref_project_id=" & CurrentState.ProjectId & ")")
        If LastTitle > "" Then
            LastNum = LastTitle
            LastNum = "C" & (Formats.StringToLong(LastNum.Substring(1), 0) + 1).ToString("0#")
        End If

        Return LastNum
    End Function
#End Region
End Class
