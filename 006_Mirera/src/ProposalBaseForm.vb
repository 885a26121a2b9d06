Public Class ProposalBaseForm

    ''' <summary>
    ''' The parameterless constructor builds a Preliminary page, because 0 is the first member of
    ''' ViewTypes.
    ''' </summary>
    Public Sub New()
        Me.New(0)
    End Sub

    ''' <summary>
    ''' Chooses which report variant every query and text column uses: the preliminary_, formal_ or
    ''' subcontractor_ prefixes, the report_type value and the *_custom_selection flag column.
    ''' </summary>
    Private ViewType As ViewTypes

    ''' <summary>
    ''' Rows follow the same order as the items in lbCategories, so a list index (SelectedIndex or
    ''' CheckedIndices) is used directly as a row index into this table.
    ''' </summary>
    Private CategoriesTable As DataTable
    ''' <summary>
    ''' Holds the report_categories rows last read for the current project and report type;
    ''' SaveCheckedCategories compares against it to choose between INSERT and UPDATE.
    ''' </summary>
    Private CheckedCategoriesTable As DataTable
    ''' <summary>
    ''' Holds the parts of the current project from get_report_parts; PopulateParts filters it by
    ''' category, and ReportText_Changing edits it in place.
    ''' </summary>
    Private PartsTable As DataTable

    Private PartTypesObj As GuiComponents.PartTypes

    ''' <summary>
    ''' Maps a project id (Long) to a Hashtable that maps a category id (Long) to a Boolean include
    ''' flag; the report builders read it, and the save routines fill it and write it to
    ''' report_categories.
    ''' </summary>
    Private CheckedCategories As Hashtable
    ''' <summary>
    ''' Keeps the id of the project whose categories are on screen, so the selection can be saved
    ''' for that project before the combo switches to another one.
    ''' </summary>
    Private CurProjectId As String

    Public Enum ViewTypes
        Preliminary
        Formal
        Subcontractor
    End Enum

    ''' <summary>
    ''' The order of steps matters: the part image list must exist before it is attached to lvParts,
    ''' and schedules are loaded before projects so the schedule combo is filled before a project
    ''' selection tries to set it.
    ''' </summary>
    Public Sub New(ByVal view As ViewTypes)
        InitializeComponent()
        Me.ViewType = view
        Me.PartTypesObj = New GuiComponents.PartTypes()

        Me.lvParts.SmallImageList = Me.PartTypesObj.ImagesList

        CheckedCategories = New Hashtable()
        InitInterface()
        Me.PopulateSchedules()
        Me.SetCustomerName()
        Me.PopulateProjects(CurrentState.CustomerId)
    End Sub

    ''' <summary>
    ''' Adds the given text as a new line at the end of the category text box; nothing is saved
    ''' until btCategorySave is used.
    ''' </summary>
    Public Sub AddCategoryText(ByVal text As String)
        Me.tbCategory.Text += text + vbCrLf
    End Sub

    ''' <summary>
    ''' Builds the category rows of the report for each given project by running
    ''' get_report_categories. The database "included" value is the default; once a project has an
    ''' entry in CheckedCategories, that map decides instead.
    ''' </summary>
    Public Function GetCategoriesForReport(ByVal projects As ProposalDataset.ProjectsDataTable) As ProposalDataset.CategoriesDataTable
        Dim ResultTable As ProposalDataset.CategoriesDataTable = New ProposalDataset.CategoriesDataTable
        Dim ReportTable As DataTable
        Dim CurCategory As DataRow
        Dim CurProject As DataRow
        Dim CurResultRow As DataRow

        Dim i As Integer
        Dim cur_included As Boolean

        For Each CurProject In projects.Rows
            ReportTable = Globals.DBHandle.GetDataTable("EXECUTE get_report_categories " & CurProject("id"))
            For Each CurCategory In ReportTable.Rows
                cur_included = CurCategory("included")
                ' A Hashtable returns Nothing for a missing key, and Nothing converts to False
                ' here. So when a project has a saved map, any category not in that map is left
                ' out of the report.
                If Me.CheckedCategories.Contains(CType(CurProject("id"), Long)) Then
                    Dim tempObj As Object = Me.CheckedCategories(CType(CurProject("id"), Long))
                    cur_included = tempObj(CType(CurCategory("id"), Long))
                End If
                If cur_included Then
                    CurResultRow = ResultTable.NewRow
                    If TypeOf (CurCategory("project_category_id")) Is System.DBNull Then
                        CurResultRow("Id") = CategoriesTable.Compute("MAX(id)", "") + CLng(CurCategory("id")) + CLng(CurProject("id"))
                    Else
                        CurResultRow("Id") = CurCategory("project_category_id")
                    End If
                    CurResultRow("Id") = CurCategory("id")
                    CurResultRow("CategoryId") = CurCategory("id")
                    CurResultRow("Title") = CurCategory("title")
                    CurResultRow("Rank") = CurCategory("rank")
                    ' Report text falls back in two steps: the view's _p column when it is not
                    ' null, else its _d column, else an empty string. For example, if formal_p is
                    ' null and formal_d is "Framing", the Description is "Framing".
                    If Me.ViewType = ViewTypes.Formal Then
                        CurResultRow("Description") = IIf(TypeOf (CurCategory("formal_p")) Is System.DBNull, IIf(TypeOf (CurCategory("formal_d")) Is System.DBNull, "", CurCategory("formal_d")), CurCategory("formal_p"))
                    ElseIf Me.ViewType = ViewTypes.Preliminary Then
                        CurResultRow("Description") = IIf(TypeOf (CurCategory("preliminary_p")) Is System.DBNull, IIf(TypeOf (CurCategory("preliminary_d")) Is System.DBNull, "", CurCategory("preliminary_d")), CurCategory("preliminary_p"))
                    Else
                        CurResultRow("Description") = IIf(TypeOf (CurCategory("subcontractor_p")) Is System.DBNull, IIf(TypeOf (CurCategory("subcontractor_d")) Is System.DBNull, "", CurCategory("subcontractor_d")), CurCategory("subcontractor_p"))
                    End If
                    CurResultRow("ProjectId") = CurProject("id")
                    ResultTable.Rows.Add(CurResultRow)
                End If
                i += 1
            Next
        Next

        Return ResultTable
    End Function

    ''' <summary>
    ''' Builds the part rows of the report for every project in cbProjects, not only for those in
    ''' the categories argument. A part is kept unless its project has a saved map and that map does
    ''' not mark the part's category as included.
    ''' </summary>
    Public Function GetPartsForReport(ByVal categories As ProposalDataset.CategoriesDataTable) As ProposalDataset.PartsDataTable
        Dim result_table As ProposalDataset.PartsDataTable = New ProposalDataset.PartsDataTable
        Dim current_part_row As DataRow
        Dim current_result_row As DataRow
        Dim parts_table As DataTable
        Dim projects_table As DataTable = Me.cbProjects.DataSource
        Dim current_project_row As DataRow
        Dim isPartRowCheckedStatus As Boolean

        For Each current_project_row In projects_table.Rows
            parts_table = Globals.DBHandle.GetDataTable("EXECUTE get_report_parts " & current_project_row("id"))
            For Each current_part_row In parts_table.Rows
                ' Parts default to included, so a project with no CheckedCategories entry gets all
                ' its parts in the report.
                isPartRowCheckedStatus = True
                If Me.CheckedCategories.Contains(CType(current_project_row("id"), Long)) Then
                    Dim tempObj As Object = Me.CheckedCategories(CType(current_project_row("id"), Long))
                    isPartRowCheckedStatus = tempObj(CType(current_part_row("category_id"), Long))
                End If
                If isPartRowCheckedStatus Then
                    current_result_row = result_table.NewRow
                    current_result_row("Title") = current_part_row("part_title")
                    If Me.ViewType = ViewTypes.Formal Then
                        current_result_row("Description") = IIf(TypeOf (current_part_row("formal_p")) Is System.DBNull, IIf(TypeOf (current_part_row("formal_d")) Is System.DBNull, "", current_part_row("formal_d")), current_part_row("formal_p"))
                    ElseIf Me.ViewType = ViewTypes.Preliminary Then
                        current_result_row("Description") = IIf(TypeOf (current_part_row("preliminary_p")) Is System.DBNull, IIf(TypeOf (current_part_row("preliminary_d")) Is System.DBNull, "", current_part_row("preliminary_d")), current_part_row("preliminary_p"))
                    Else
                        current_result_row("Description") = IIf(TypeOf (current_part_row("subcontractor_p")) Is System.DBNull, IIf(TypeOf (current_part_row("subcontractor_d")) Is System.DBNull, "", current_part_row("subcontractor_d")), current_part_row("subcontractor_p"))
                    End If
                    ' Fills the placeholders from the part quantity. With qty 3, "[qty] door[s]"
                    ' becomes "3 doors"; with qty 1 it becomes "1 door".
                    current_result_row("Description") = Replace(Replace(current_result_row("Description"), "[qty]", current_part_row("qty")), "[s]", IIf(current_part_row("qty") = 1, "", "s"))
                    current_result_row("CategoryId") = categories.Compute("MAX(id)", "CategoryId=" & current_part_row("category_id") & " AND ProjectId=" & current_project_row("id"))
                    current_result_row("CategoryId") = current_part_row("category_id")
                    current_result_row("ProjectId") = current_project_row("id")
                    current_result_row("Rank") = current_part_row("rank")
                    result_table.Rows.Add(current_result_row)
                End If
            Next
            ' For a project that has parts, every category row with no part of that CategoryId
            ' gets a blank part row carrying only CategoryId and ProjectId.
            If parts_table.Rows.Count > 0 Then
                For Each current_part_row In categories.Rows
                    If parts_table.Compute("COUNT(part_id)", "category_id=" & current_part_row("CategoryId")) = 0 Then
                        current_result_row = result_table.NewRow
                        current_result_row("CategoryId") = current_part_row("id")
                        current_result_row("ProjectId") = current_project_row("id")
                        result_table.Rows.Add(current_result_row)
                    End If
                Next

            End If
        Next

        Return result_table
    End Function

    ''' <summary>
    ''' Returns an empty table when nothing is selected or when the EXCLUDE entry (id -1) is chosen;
    ''' otherwise it returns one row with the schedule's title and description.
    ''' </summary>
    Public Function GetScheduleForReport() As ProposalDataset.ScheduleDataTable
        Dim ReportTable As New ProposalDataset.ScheduleDataTable
        Dim CurSchedule As DataTable
        If (Not Me.cbSchedules.SelectedValue = -1) And (Not Me.cbSchedules.SelectedIndex = -1) Then
            ReportTable.Rows.Add(ReportTable.NewRow)
            CurSchedule = Me.cbSchedules.DataSource
            ' SelectedIndex can index the DataSource rows directly, because PopulateSchedules
            ' binds the combo to this table with EXCLUDE inserted at row 0.
            ReportTable.Rows(0)("Title") = CurSchedule.Rows(Me.cbSchedules.SelectedIndex)("title")
            ReportTable.Rows(0)("Description") = CurSchedule.Rows(Me.cbSchedules.SelectedIndex)("description")
        End If
        Return ReportTable
    End Function

    ''' <summary>
    ''' Makes only the Report Text column of lvParts editable and sends each edit to
    ''' ReportText_Changing, which writes it to the database.
    ''' </summary>
    Private Sub InitInterface()
        Me.lvParts.EditableColumns = New ColumnHeader() {Me.chReportText}
        Me.lvParts.ColumnChanging = New EditableListView.ColumnChangeHandler(AddressOf Me.ReportText_Changing)
    End Sub

#Region "navigator operations"

    ''' <summary>
    ''' Reacts to change messages from other pages. Schedule edits rebuild the schedule combo,
    ''' project or customer changes reload the header and project list, content changes refresh the
    ''' category list, and unload or close saves the category selection.
    ''' </summary>
    Public Overloads Overrides Sub Sync(ByVal action As Navigator.SyncMessage)
        If action = Navigator.SyncMessage.ScheduleChanged Then
            ' The current schedule id is kept before repopulating so the same schedule is selected
            ' again afterwards.
            Dim curScheduleId As String = cbSchedules.SelectedId()
            PopulateSchedules()
            cbSchedules.SelectedId = curScheduleId
        ElseIf action = Navigator.SyncMessage.BoilerplateProjectsChanged Then
            PopulateProjects(CurrentState.CustomerId)
        ElseIf action = Navigator.SyncMessage.ProjectLoaded Then
            SetCustomerName()
            PopulateProjects(CurrentState.CustomerId)
        ElseIf action = Navigator.SyncMessage.CustomerInfoChanged Then
            SetCustomerName()
        ElseIf action = Navigator.SyncMessage.CategoryChanged Then
            ' Refreshes the saved map before the list is rebuilt, so in automatic mode the map
            ' picks up the new database defaults.
            FixSavedCategories(CurProjectId)
            PopulateCategories(CurProjectId)
        ElseIf action = Navigator.SyncMessage.PartChanged Then
            FixSavedCategories(CurProjectId)
            PopulateCategories(CurProjectId)
        ElseIf (action = Navigator.SyncMessage.ProjectPartChanged _
        Or action = Navigator.SyncMessage.ComponentChanged _
        Or action = Navigator.SyncMessage.AlternateChanged) Then
            FixSavedCategories(CurProjectId)
            PopulateCategories(CurProjectId)
        ElseIf action = Navigator.SyncMessage.ProjectUnloaded Then
            ' Saving on unload and close keeps a custom category selection from being lost when
            ' the page goes away.
            SaveCheckedCategories(CurProjectId)
        ElseIf action = Navigator.SyncMessage.Close Then
            SaveCheckedCategories(CurProjectId)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Does nothing for a project that has no map. In automatic mode it overwrites that project's
    ''' map entries with the current "included" values from get_report_categories, so the report
    ''' follows the database defaults.
    ''' </summary>
    Private Sub FixSavedCategories(ByVal projectId As Long)

        Dim newTable As DataTable
        Dim newRow As DataRow
        Dim checkedItem As Boolean

        If Not CheckedCategories.Contains(projectId) Then
            Exit Sub
        End If
        If rbAutomatic.Checked Then
            newTable = Globals.DBHandle.GetDataTable("EXECUTE get_report_categories " + projectId.ToString, True, False)
            For Each newRow In newTable.Rows
                checkedItem = newRow("included")
                CheckedCategories(projectId)(CLng(newRow("id"))) = checkedItem
            Next
        ElseIf rbCustom.Checked Then
        End If
    End Sub
    ''' <summary>
    ''' Writes the on-screen category selection of the given project to the database. It reads
    ''' lbCategories and CategoriesTable, so it must run before those are reloaded for another
    ''' project.
    ''' </summary>
    Private Sub SaveCheckedCategories(ByVal projectId As Long)
        Dim i As Integer
        Dim rb_status As String
        Dim tmpTable As Hashtable
        Dim selRows() As DataRow

        ' rb_status is the report_type value that keeps the three report variants' rows apart in
        ' report_categories.
        Select Case Me.ViewType
            Case ViewTypes.Formal
                rb_status = "formal"
            Case ViewTypes.Preliminary
                rb_status = "preliminary"
            Case ViewTypes.Subcontractor
                rb_status = "subcontractor"
        End Select

        ' CategorySelectOrigin holds the custom flag loaded with the project. When it equals
        ' rbAutomatic.Checked, the mode now differs from the stored one, so the new flag is
        ' written. For example, a project loaded as custom (True) with Automatic now chosen (True)
        ' stores False.
        If Me.CategorySelectOrigin = Me.rbAutomatic.Checked Then
            Globals.DBHandle.Execute("UPDATE projects SET " + GetStatusColumnName() + "=" + rbCustom.Checked.ToString + " WHERE id=" + projectId.ToString)
        End If
        If rbAutomatic.Checked Then

            ' Automatic mode keeps no per-category rows: the stored choices for this report type
            ' are deleted, and the in-memory map is reset to the database defaults.
            Globals.DBHandle.Execute("DELETE FROM report_categories WHERE project_id=" + projectId.ToString + " AND report_type=" + Globals.DBHandle.ToSqlStr(rb_status))
            If CheckedCategories.Contains(projectId) Then
                FixSavedCategories(projectId)
            End If

        Else
            If Not CheckedCategories.Contains(projectId) Then
                CheckedCategories.Add(projectId, New Hashtable)
            End If
            tmpTable = CheckedCategories(projectId)
            ' Every listed category is first set to False, so unchecking an item is saved as an
            ' explicit exclusion and not left out of the map.
            For i = 0 To CategoriesTable.Rows.Count - 1
                If Not tmpTable.Contains(CLng(CategoriesTable.Rows(i)("id"))) Then
                    tmpTable.Add(CLng(CategoriesTable.Rows(i)("id")), False)
                End If
                tmpTable.Item(CLng(CategoriesTable.Rows(i)("id"))) = False
            Next

            ' Checked indices map to CategoriesTable rows because both were filled in the same
            ' order.
            For i = 0 To Me.lbCategories.CheckedIndices.Count - 1
                tmpTable.Item(CLng(CategoriesTable.Rows(lbCategories.CheckedIndices(i))("id"))) = True
            Next
            CheckedCategoriesTable = Globals.DBHandle.GetDataTable("SELECT * FROM report_categories WHERE project_id=" + projectId.ToString + " AND report_type=" + Globals.DBHandle.ToSqlStr(rb_status), True, False)
            ' Each map entry becomes an INSERT when no row exists for it, or an UPDATE only when
            ' the stored include value differs. Entries left in the map from earlier loads are
            ' written as well.
            For Each DictEntry As DictionaryEntry In tmpTable
                selRows = CheckedCategoriesTable.Select("category_id=" & DictEntry.Key)
                If selRows.Length = 0 Then
                    Globals.DBHandle.Execute("INSERT INTO report_categories ( project_id, category_id, report_type, include ) VALUES (" & CStr(projectId) & ", " & DictEntry.Key & ", " & Globals.DBHandle.ToSqlStr(rb_status) & ", " & DictEntry.Value & " )")
                Else
                    If selRows(0)("include") <> DictEntry.Value Then
                        Globals.DBHandle.Execute("UPDATE report_categories SET include = " & DictEntry.Value & " WHERE project_id=" & projectId & " AND  category_id=" & DictEntry.Key & " AND report_type=" & Globals.DBHandle.ToSqlStr(rb_status) & ";")
                    End If

                End If
            Next
        End If
    End Sub

    Private Sub SetCustomerName()
        Me.tbCustomer.Text = CurrentState.CustomerFullName
    End Sub

    ''' <summary>
    ''' Lists only the projects picked on the Boilerplate page that belong to the customer and are
    ''' neither alternates nor components. With no picks, the combo is cleared and unbound.
    ''' </summary>
    Private Sub PopulateProjects(ByVal custId As String)
        Dim Proj As DataTable
        Dim c1 As BoilerplateForm
        Dim pids As String
        c1 = Navigator.GetPage(GetType(BoilerplateForm))
        pids = c1.GetSelectedProjectIds()
        cbProjects.BeginUpdate()
        ' A string comparison with "" is true for any non-empty id list.
        If pids > "" Then
            Proj = Globals.DBHandle.GetDataTable("SELECT * FROM projects WHERE is_alternate=0 AND is_component=0 AND customer_id =" + custId + " AND id IN (" + pids + ")", True, False)
            cbProjects.DisplayMember = "title"
            cbProjects.ValueMember = "id"
            cbProjects.DataSource = Proj
            cbProjects.SelectedId = CurrentState.ProjectId
        Else
            cbProjects.DataSource = Nothing
            cbProjects.Items.Clear()
        End If
        cbProjects.EndUpdate()
    End Sub


    ''' <summary>
    ''' Reloads parts and categories for the project and rebuilds the checked list. In custom mode
    ''' with stored rows, every category starts unchecked and only stored choices are applied;
    ''' otherwise the database "included" value is used.
    ''' </summary>
    Private Sub PopulateCategories(ByVal projectId As String)
        Dim cur_row As DataRow
        Dim included As Boolean
        Dim isCustomCategorySelectionChecked As Boolean = False
        Dim variantName As String

        tbCategory.Text = ""

        Me.lbCategories.BeginUpdate()
        ' Setting the flag lets lbCategories_ItemCheck accept check states set by code while in
        ' automatic mode.
        Me.isFillingCategories = True

        Me.lbCategories.Items.Clear()

        If projectId > "" Then
            Me.PartsTable = Globals.DBHandle.GetDataTable("EXECUTE get_report_parts " + projectId, True, False)
            Me.CategoriesTable = Globals.DBHandle.GetDataTable("EXECUTE get_report_categories " + projectId, True, False)
            If rbCustom.Checked Then                       '** CUSTOM CATEGORY SELECTION PART
                Select Case Me.ViewType
                    Case ViewTypes.Formal
                        variantName = "formal"
                    Case ViewTypes.Preliminary
                        variantName = "preliminary"
                    Case ViewTypes.Subcontractor
                        variantName = "subcontractor"
                End Select
                ' The stored custom choices are merged into the in-memory map, adding new category
                ' ids and overwriting existing ones.
                Me.CheckedCategoriesTable = Globals.DBHandle.GetDataTable("SELECT * FROM report_categories WHERE project_id=" + projectId + " AND report_type=" + Globals.DBHandle.ToSqlStr(variantName), True, False)
                If Me.CheckedCategoriesTable.Rows.Count <> 0 Then
                    isCustomCategorySelectionChecked = True
                    If Not CheckedCategories.Contains(CLng(projectId)) Then
                        CheckedCategories.Add(CLng(projectId), New Hashtable)
                    End If
                    For Each cur_row In Me.CheckedCategoriesTable.Rows
                        If Not CheckedCategories(CLng(projectId)).Contains(CLng(cur_row("category_id"))) Then
                            CheckedCategories(CLng(projectId)).add(CLng(cur_row("category_id")), cur_row.item("include"))
                        Else
                            CheckedCategories(CLng(projectId))(CLng(cur_row("category_id"))) = cur_row.item("include")
                        End If
                    Next
                End If
            End If
            For Each cur_row In Me.CategoriesTable.Rows
                included = cur_row("included")
                If isCustomCategorySelectionChecked Then
                    included = False
                    If (CheckedCategories.Contains(CLng(projectId)) And rbCustom.Checked) AndAlso CheckedCategories(CLng(projectId)).Contains(CLng(cur_row("id"))) Then
                        'of course, checking of custom table was done earlier
                        included = CheckedCategories(CLng(projectId))(CLng(cur_row("id")))
                    End If
                End If
                Me.lbCategories.Items.Add(cur_row("title1"), included)
            Next
        End If
        Me.isFillingCategories = False
        Me.lbCategories.EndUpdate()

        ' Refilling clears the editing context: the category save button is disabled, and the
        ' parts list empties until a category is selected again.
        Me.btCategorySave.Enabled = False

        lvParts.Items.Clear()
    End Sub

    ''' <summary>
    ''' Shows the category's text for the current view in the editor, using the _p column, then the
    ''' _d column, then an empty string; categoryIndex is a row index into CategoriesTable.
    ''' </summary>
    Private Sub PopulateCategoryInfo(ByVal categoryIndex As Integer)
        Dim variant_name As String

        variant_name = IIf(ViewType = ViewTypes.Preliminary, "preliminary", IIf(ViewTypes.Formal = ViewType, "formal", "subcontractor"))

        tbCategory.Text = IIf(TypeOf (Me.CategoriesTable.Rows(categoryIndex).Item(variant_name + "_p")) Is System.DBNull, IIf(TypeOf (Me.CategoriesTable.Rows(categoryIndex)(variant_name + "_d")) Is System.DBNull, "", Me.CategoriesTable.Rows(categoryIndex)(variant_name + "_d")), Me.CategoriesTable.Rows(categoryIndex)(variant_name + "_p"))

    End Sub


    ''' <summary>
    ''' Loads the project's date, description and custom-selection flag. The flag is kept in
    ''' CategorySelectOrigin for SaveCheckedCategories and sets which radio button is checked.
    ''' </summary>
    Private Sub PopulateProjectInfo(ByVal projectId As String)
        Dim project_data As DataTable

        If projectId > "" Then
            Dim statusColumnName As String = GetStatusColumnName()
            project_data = Globals.DBHandle.GetDataTable("SELECT project_date, description," + statusColumnName + " FROM projects WHERE id=" + projectId, True, False)
            Me.tbDate.Text = Formats.DateToString(project_data.Rows(0)("project_date"), "", "")
            Me.tbDesc.Text = project_data.Rows(0)("description").ToString

            CategorySelectOrigin = project_data.Rows(0)(statusColumnName)

            Me.rbCustom.Checked = project_data.Rows(0)(statusColumnName)
            Me.rbAutomatic.Checked = Not project_data.Rows(0)(statusColumnName)
        Else
            Me.tbDate.Text = ""
            Me.tbDesc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' A synthetic EXCLUDE row with id -1 is placed first, so there is always a choice meaning "no
    ''' schedule"; GetScheduleForReport treats -1 that way.
    ''' </summary>
    Private Sub PopulateSchedules()
        Me.cbSchedules.BeginUpdate()
        Dim sched_table As DataTable
        Dim new_row As DataRow
        sched_table = Globals.DBHandle.GetDataTable("SELECT * FROM schedules ORDER BY title", True, False)
        Me.cbSchedules.DisplayMember = "title"
        Me.cbSchedules.ValueMember = "id"
        new_row = sched_table.NewRow
        new_row("title") = "EXCLUDE"
        new_row("id") = -1
        sched_table.Rows.InsertAt(new_row, 0)
        Me.cbSchedules.DataSource = sched_table
        Me.cbSchedules.EndUpdate()
    End Sub


    ''' <summary>
    ''' Selects the schedule stored in the project's column for the current view; with no project
    ''' id, sched_id stays Nothing.
    ''' </summary>
    Private Sub SetProjectSchedule(ByVal projectId As String)
        Dim sched_id As String
        If projectId > "" Then
            sched_id = Globals.DBHandle.QueryString("SELECT " & IIf(ViewType = ViewTypes.Preliminary, "preliminary", IIf(ViewType = ViewTypes.Formal, "formal", "subcontractor")) & _
                                            "_schedule_id FROM projects WHERE id=" & projectId)
        End If
        Me.cbSchedules.SelectedId = sched_id
    End Sub

    ''' <summary>
    ''' Shows the parts of the selected category. Each item carries its project_part_id so edits can
    ''' find the matching row, uses type_id as its image index, and shows the report text with the
    ''' same _p / _d fallback.
    ''' </summary>
    Private Sub PopulateParts(ByVal categoryIndex As Integer)
        Dim catId As Long
        Dim variant_name As String
        Dim cur_row As DataRow
        Dim new_li As GuiComponents.UniqueListViewItem

        catId = CategoriesTable.Rows(categoryIndex)("id")
        variant_name = IIf(ViewType = ViewTypes.Preliminary, "preliminary", IIf(ViewType = ViewTypes.Formal, "formal", "subcontractor"))
        Me.lvParts.BeginUpdate()
        Me.lvParts.Items.Clear()
        For Each cur_row In Me.PartsTable.Rows
            If cur_row("category_id") = catId Then
                new_li = New GuiComponents.UniqueListViewItem(CType(cur_row("project_part_id"), Long))
                new_li.ImageIndex = cur_row("type_id")
                new_li.SubItems.Add(Formats.LongToString(cur_row("qty"), "0"))

                new_li.SubItems.Add(cur_row("part_title"))
                new_li.SubItems.Add(IIf(TypeOf (cur_row(variant_name + "_p")) Is System.DBNull, IIf(TypeOf (cur_row(variant_name + "_d")) Is System.DBNull, "", cur_row(variant_name + "_d")), cur_row(variant_name + "_p")))
                Me.lvParts.Items.Add(new_li)
            End If
        Next
        Me.lvParts.EndUpdate()
    End Sub


    ''' <summary>
    ''' Saves an edited report text. The cached row's _p column is updated so the list and reports
    ''' match at once, and the text is written to the project_parts column named after the view.
    ''' </summary>
    Private Sub ReportText_Changing(ByVal e As EditableListView.ColumnChangeEventArgs)
        Dim cur_column As String
        Dim part_rows() As DataRow


        cur_column = IIf(Me.ViewType = ViewTypes.Preliminary, "preliminary", IIf(Me.ViewType = ViewTypes.Formal, "formal", "subcontractor"))
        part_rows = PartsTable.Select("project_part_id=" + CType(Me.lvParts.Items(e.EditedRowIndex), GuiComponents.UniqueListViewItem).Id)
        If part_rows.Length > 0 Then
            part_rows(0)(cur_column + "_p") = e.NewValue
            Globals.DBHandle.Execute("UPDATE project_parts SET " + cur_column + "=" + Globals.DBHandle.ToSqlStr(e.NewValue) + " WHERE id=" + CType(Me.lvParts.Items(e.EditedRowIndex), GuiComponents.UniqueListViewItem).Id)
        End If
        ' The edited row is selected again and scrolled into view so focus stays on the same part
        ' after the edit.
        Me.lvParts.Items.Item(e.EditedRowIndex).Selected = True
        Me.lvParts.Items.Item(e.EditedRowIndex).EnsureVisible()

    End Sub


    ''' <summary>
    ''' Saves the category editor text for the selected category. When no project_categories row
    ''' exists yet (DBNull id), one is inserted first, and its new identity is stored in
    ''' CategoriesTable so later saves update that row.
    ''' </summary>
    Private Sub SaveCategoryInfo(ByVal projectCategoryId As Object)
        Dim category_id As Long
        Dim project_id As Long
        Dim column_name As String

        If TypeOf (projectCategoryId) Is DBNull Then
            project_id = Me.cbProjects.SelectedId
            category_id = Me.CategoriesTable.Rows(Me.lbCategories.SelectedIndex)("id")
            projectCategoryId = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO project_categories(category_id, project_id) VALUES(" & CStr(category_id) & "," & CStr(project_id) & ")")
            Me.CategoriesTable.Rows(Me.lbCategories.SelectedIndex)("project_category_id") = projectCategoryId
        End If
        column_name = IIf(Me.ViewType = ViewTypes.Preliminary, "preliminary", IIf(Me.ViewType = ViewTypes.Formal, "formal", "subcontractor"))
        Me.CategoriesTable.Rows(Me.lbCategories.SelectedIndex)(column_name) = Me.tbCategory.Text
        Globals.DBHandle.Execute("UPDATE project_categories SET " + column_name + "=" + Globals.DBHandle.ToSqlStr(Me.tbCategory.Text) + " WHERE id=" & projectCategoryId)
    End Sub


    ''' <summary>
    ''' Stops the report when no project is listed. For the formal view it also requires a schedule
    ''' selection; the EXCLUDE entry at index 0 counts as a selection.
    ''' </summary>
    Private Function CheckConfig() As Boolean
        If Me.cbProjects.Items.Count = 0 Then
            MsgBox.Inform("Please choose at least one project in Boilerplate", Nothing)
            Return False
        End If
        If ViewType = ViewTypes.Formal AndAlso Me.cbSchedules.SelectedIndex = -1 Then
            MsgBox.Inform("Please specify Payment Schedule", Nothing)
            Me.cbSchedules.Focus()
            Return False
        End If

        Return True
    End Function

#Region "Events"

    ''' <summary>
    ''' Order matters: the old project's checks are saved while CurProjectId and the list still
    ''' belong to it, then the new project is loaded, and only then does CurProjectId move to it.
    ''' </summary>
    Private Sub cbProjects_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbProjects.SelectedIndexChanged
        If Me.CurProjectId > "" And Me.IsLoaded Then
            SaveCheckedCategories(CurProjectId)
        End If
        PopulateProjectInfo(Me.cbProjects.SelectedId)
        PopulateCategories(Me.cbProjects.SelectedId)
        SetProjectSchedule(Me.cbProjects.SelectedId)
        Me.CurProjectId = Me.cbProjects.SelectedId
    End Sub

    Private Sub lbCategories_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbCategories.SelectedIndexChanged
        If Me.lbCategories.SelectedIndex > -1 Then
            PopulateCategoryInfo(Me.lbCategories.SelectedIndex)
            PopulateParts(Me.lbCategories.SelectedIndex)
            ' Watches tbCategory so the save button is enabled only after the loaded text changes.
            Me.btCategorySave.WatchChanges(New System.Windows.Forms.Control() {Me.tbCategory}, Nothing, Nothing, DataRowState.Unchanged)
        End If
    End Sub

    Private Sub btCategorySave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCategorySave.Click
        If Me.lbCategories.SelectedIndex > -1 Then
            SaveCategoryInfo(Me.CategoriesTable.Rows(Me.lbCategories.SelectedIndex).Item("project_category_id"))
            Me.btCategorySave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Passes the selected category id, if any, to the quick text page before showing it.
    ''' </summary>
    Private Sub btQuickCategiries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btQuickCategiries.Click
        If Me.lbCategories.SelectedIndex > -1 Then
            QuickTextForm.CategoryId = Me.CategoriesTable.Rows(Me.lbCategories.SelectedIndex).Item("id")
        End If
        Navigator.ShowPage(GetType(QuickTextForm), True)
    End Sub

    ''' <summary>
    ''' Opens the schedule editor with the current schedule and this page's type only when a project
    ''' is selected.
    ''' </summary>
    Private Sub btChooseSchedule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnChooseSchedule.Click
        If Me.cbProjects.SelectedIndex > -1 Then
            SchedulesForm.ScheduleId = cbSchedules.SelectedId
            SchedulesForm.ViewType = Me.GetType
            Navigator.ShowPage(GetType(SchedulesForm), True)
        End If
    End Sub

    ''' <summary>
    ''' Cleared while the printing page is shown, so a second click during that time is ignored.
    ''' </summary>
    Private reportShowOk As Boolean = True
    Private callCount As Integer
    ''' <summary>
    ''' Saves the current category selection first, because the report builders read
    ''' CheckedCategories and the stored choices.
    ''' </summary>
    Private Sub btPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPrint.Click
        If CheckConfig() And reportShowOk Then
            ' save changes
            SaveCheckedCategories(cbProjects.SelectedId)
            reportShowOk = False
            callCount = callCount + 1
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
    ''' Stores the chosen schedule id, -1 for EXCLUDE, in the project's column for the current view
    ''' as soon as the selection changes.
    ''' </summary>
    Private Sub cbSchedules_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbSchedules.SelectedIndexChanged
        If Me.cbSchedules.SelectedIndex > -1 And Me.cbProjects.SelectedIndex > -1 Then
            Globals.DBHandle.Execute("UPDATE projects SET " & IIf(ViewType = ViewTypes.Preliminary, "preliminary", IIf(ViewType = ViewTypes.Formal, "formal", "subcontractor")) & "_schedule_id=" & Me.cbSchedules.SelectedId & " WHERE id=" & Me.cbProjects.SelectedId)
        End If
    End Sub

    ''' <summary>
    ''' Set while the category list is refilled by code; the refill methods also use it to return
    ''' early if called while a refill is running.
    ''' </summary>
    Private isFillingCategories As Boolean = False
    ''' <summary>
    ''' Holds the custom-selection flag as loaded from the project; SaveCheckedCategories compares
    ''' it with the radio buttons to decide whether the flag needs writing.
    ''' </summary>
    Private CategorySelectOrigin As Boolean = False
    ''' <summary>
    ''' In automatic mode the user cannot change a check: the new value is reset to the current one,
    ''' except during a refill by code.
    ''' </summary>
    Private Sub lbCategories_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lbCategories.ItemCheck
        If Me.rbAutomatic.Checked And Not isFillingCategories Then
            e.NewValue = e.CurrentValue
        End If
    End Sub

    ''' <summary>
    ''' Maps the view to the projects column that says whether the category selection is custom
    ''' (True) or automatic.
    ''' </summary>
    Private Function GetStatusColumnName() As String
        Select Case ViewType
            Case ViewTypes.Formal
                Return "formal_custom_selection"
            Case ViewTypes.Preliminary
                Return "preliminary_custom_selection"
            Case ViewTypes.Subcontractor
                Return "subcontractor_custom_selection"
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds the list with the database "included" defaults for automatic mode; it returns at
    ''' once if a refill is already running, and a project id of 0 or less leaves the list empty.
    ''' </summary>
    Private Sub PopulateCheckedCategoryAutomatic(ByVal projectId As Long)
        Dim cur_row As DataRow
        Dim included As Boolean

        If isFillingCategories Then
            Exit Sub
        End If

        Me.lbCategories.BeginUpdate()
        Me.isFillingCategories = True
        Me.lbCategories.Items.Clear()

        If projectId > 0 Then
            Me.CategoriesTable = Globals.DBHandle.GetDataTable("EXECUTE get_report_categories " + CStr(projectId), True, False)
            For Each cur_row In Me.CategoriesTable.Rows
                included = cur_row("included")
                Me.lbCategories.Items.Add(cur_row("title"), included)
            Next
        End If
        Me.isFillingCategories = False
        Me.lbCategories.EndUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds the list for custom mode and loads stored report_categories choices into the
    ''' in-memory map; with no stored choices the database defaults are shown checked.
    ''' </summary>
    Private Sub PopulateCustomCheckedCategory(ByVal projectId As Long)
        Dim cur_row As DataRow
        Dim isCustomCategorySelectionChecked As Boolean
        Dim included As Boolean
        Dim variantName As String

        If isFillingCategories Then
            Exit Sub
        End If
        Me.lbCategories.BeginUpdate()
        Me.isFillingCategories = True
        Me.lbCategories.Items.Clear()

        ' A project id of 0 or less jumps to the end, so the list is left empty and the fill flag
        ' and update lock are still released.
        If projectId <= 0 Then
            GoTo _CustomCheckedCategoryPopulateEnd
        End If

        isCustomCategorySelectionChecked = False
        Me.CategoriesTable = Globals.DBHandle.GetDataTable("EXECUTE get_report_categories " + projectId.ToString, True, False)

        Select Case Me.ViewType
            Case ViewTypes.Formal
                variantName = "formal"
            Case ViewTypes.Preliminary
                variantName = "preliminary"
            Case ViewTypes.Subcontractor
                variantName = "subcontractor"
        End Select

        Me.CheckedCategoriesTable = Globals.DBHandle.GetDataTable("SELECT * FROM report_categories WHERE project_id=" + CStr(projectId) + " AND report_type=" + Globals.DBHandle.ToSqlStr(variantName), True, False)
        If Me.CheckedCategoriesTable.Rows.Count > 0 Then
            isCustomCategorySelectionChecked = True
            If Not CheckedCategories.Contains(projectId) Then
                CheckedCategories.Add(projectId, New Hashtable)
            End If
            For Each cur_row In Me.CheckedCategoriesTable.Rows
                If Not CheckedCategories(projectId).Contains(CLng(cur_row("category_id"))) Then
                    CheckedCategories(projectId).add(CLng(cur_row("category_id")), cur_row.item("include"))
                Else
                    CheckedCategories(projectId)(CLng(cur_row("category_id"))) = cur_row.item("include")
                End If
            Next
            ' Each category is ticked as its stored choice says; one with no choice is not.
            For Each cur_row In Me.CategoriesTable.Rows
                included = CheckedCategories(projectId)(CLng(cur_row("id")))
                Me.lbCategories.Items.Add(cur_row("title"), included)
            Next
        Else
            For Each cur_row In Me.CategoriesTable.Rows
                included = cur_row("included")
                Me.lbCategories.Items.Add(cur_row("title"), included)
            Next
        End If

_CustomCheckedCategoryPopulateEnd:
        Me.isFillingCategories = False
        Me.lbCategories.EndUpdate()
    End Sub

    ''' <summary>
    ''' Refreshes the list only when a project is current, so switching modes with no project does
    ''' no database work.
    ''' </summary>
    Private Sub rbAutomatic_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbAutomatic.CheckedChanged
        If Me.rbAutomatic.Checked And Len(Me.CurProjectId) > 0 Then
            Me.PopulateCheckedCategoryAutomatic(Me.CurProjectId)
        End If
    End Sub

    ''' <summary>
    ''' Custom mode shows the stored custom choices when they exist, else the database defaults.
    ''' </summary>
    Private Sub rbCustom_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbCustom.CheckedChanged
        If Me.rbCustom.Checked And Len(Me.CurProjectId) > 0 Then
            Me.PopulateCustomCheckedCategory(Me.CurProjectId)
        End If
    End Sub

#End Region


End Class
