Option Explicit On 

Imports Mirera.ProposalDataset

''' <summary>
''' Page control for choosing which of the current customer's projects go into proposal reports and
''' for keeping the two boilerplate heading lists. Project rows carry one check column (0). Heading
''' rows carry three check columns, P, F and S (0, 1 and 2), stored as preliminary_include,
''' formal_include and subcontractor_include, and the title is in sub-item 3. A check change on a
''' heading is written to the database at once. Title and text edits are only written when Save is
''' clicked.
''' </summary>
Public Class BoilerplateForm
    Inherits PageControl

    'Image Gallery constant
    Public Const ImageGalleryTitle As String = "Image Gallery"

    'Internal enums
    Enum ViewTypes
        ''' <summary>
        ''' Picks which heading list and backing table a call works on: Intro uses lvIntroHeadings
        ''' and IntroHeadingsTable, Outro uses lvOutroHeadings and OutroHeadingsTable.
        ''' </summary>
        Intro = 0
        Outro = 1
    End Enum

    ''' <summary>
    ''' These values match the heading check column indexes (Preliminary 0, Formal 1, Subcontractor
    ''' 2). GetBoilerplateForReport and IsImageGallerySelected still map each value to its column
    ''' explicitly rather than using the number.
    ''' </summary>
    Enum ReportType
        Preliminary = 0
        Formal = 1
        Subcontractor = 2
    End Enum

    ''' <summary>
    ''' List row that also carries the database id and rank of the record it shows. Handlers use Id
    ''' to find the matching DataRow and Rank to reorder rows, rather than reading the visible text.
    ''' </summary>
    Private Class UniqueListViewItem
        Inherits ListViewItem
        ''' <summary>
        ''' Primary key of the projects or heading row this item displays; every table lookup in the
        ''' handlers goes through it.
        ''' </summary>
        Public Id As Long
        ''' <summary>
        ''' Heading order value copied from the rank column. Project items always hold 0.
        ''' </summary>
        Public Rank As Long

        Public Sub New(ByVal itemId As Long, ByVal itemRank As Long)
            MyBase.New()
            Me.Id = itemId
            Me.Rank = itemRank
        End Sub
    End Class


    'Working variables
    Private CustomerId As Long = CurrentState.CustomerId
    ''' <summary>
    ''' Result of the last PopulateProjects query (id, title, description, include).
    ''' PopulateDescriptions reads descriptions from here by id, so ids from a previous customer are
    ''' skipped once this table is reloaded.
    ''' </summary>
    Private ProjectsTable As DataTable
    ''' <summary>
    ''' Backing table for lvIntroHeadings. PopulateIntroHeadings makes id its primary key, which the
    ''' Rows.Find calls in the check and move handlers depend on.
    ''' </summary>
    Private IntroHeadingsTable As DBManager.SingleDataTable
    Private OutroHeadingsTable As DBManager.SingleDataTable

    'Selected projects list
    Private SelectedProjects As ArrayList


#Region " Public Interface "

    ''' <summary>
    ''' Builds the page and loads projects and both heading lists. Sync reloads the projects later
    ''' when a project is loaded or changed.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

		' Must follow InitializeComponent because it writes to tbCustomer and bnSave.
		InitInterface()
        ' Has to exist before PopulateProjects, because that method ends with
        ' PopulateDescriptions, which reads SelectedProjects.Count.
        SelectedProjects = New ArrayList

        'Populate project and boilerplate data
        PopulateProjects(CustomerId)
        PopulateIntroHeadings()
        PopulateOutroHeadings()

    End Sub

    ''' <summary>
    ''' Builds the Heading/Text table for one report section. It walks the chosen list in its
    ''' displayed order and keeps rows whose check box for the report type is set. It skips the
    ''' Image Gallery row, which callers test separately with IsImageGallerySelected. Title and
    ''' description come from the backing table, so unsaved edits in the text boxes are not
    ''' included. The output order is the list order, not a re-sort by rank.
    ''' </summary>
    Public Function GetBoilerplateForReport(ByVal view As BoilerplateForm.ViewTypes, _
                ByVal report As BoilerplateForm.ReportType) As DataTable
        'Used for actual creation of the report
        Dim target As Integer
        Dim output As New DataTable
        Dim sourceTable As DataTable
        Dim sourceList As ASK.WinControls.ListViewControls.CheckedListView
        Dim includeCheckIndex As Integer

        'Create output table columns
        output.Columns.Add("Heading", GetType(String))
        output.Columns.Add("Text", GetType(String))

        'Get neccessary variables
        If view = BoilerplateForm.ViewTypes.Intro Then
            sourceTable = IntroHeadingsTable
            sourceList = lvIntroHeadings
            output.TableName = "Intro"
        Else
            sourceTable = OutroHeadingsTable
            sourceList = lvOutroHeadings
            output.TableName = "Outro"
        End If

        'Get the inclusion checklist list index
        target = CInt(IIf(report = BoilerplateForm.ReportType.Subcontractor, _
                    2, IIf(report = BoilerplateForm.ReportType.Formal, 1, 0)))

        'Select all selected text
        Dim i As Integer
        Dim id As Integer
        Dim dr() As DataRow
        ' target is 2 for Subcontractor, 1 for Formal and 0 otherwise. With Formal, only rows
        ' whose F box (column 1) is checked pass this test.
        For i = 0 To sourceList.Items.Count - 1
            If sourceList.GetChecked(i, target) Then

                'Ignore Image Gallery
                If sourceList.Items(i).SubItems(3).Text = ImageGalleryTitle Then GoTo NextItem

                ' The id links the list row to its table row. If the row was deleted from the
                ' table, Select returns nothing and the heading is silently left out.
                id = CType(sourceList.Items(i), UniqueListViewItem).Id
                dr = sourceTable.Select("id=" & id)
                If dr.Length > 0 Then
                    ' Values are placed in column order: title into Heading, description into
                    ' Text.
                    output.Rows.Add(New Object() {dr(0)("title"), dr(0)("description")})
                End If
            End If
NextItem:
        Next i

        'Return final result
        Return output

    End Function

    ''' <summary>
    ''' Queries each selected project in the order it was checked and returns one row per project
    ''' that get_project_info answers for. A project with no result is reported in a message and
    ''' dropped. rank keeps the loop position even when projects are dropped, so ranks can have
    ''' gaps. For example, A, B, C with B dropped gives ranks 0 and 2.
    ''' </summary>
    Public Function GetProjectsForReport() As DataTable
        'Used for actual creation of the report

        'Returns a table with the following selected columns:
        ' 'id', 'title', 'description', 'total' plus 'HasAcceptedAlternates' and 
        ' 'HasUndecidedAlternates' logical flags and 'rank' which is an identifier
        ' directing the sorting.

        Dim output As New ProposalDataset.ProjectsDataTable
        Dim projects As DataTable
        Dim projectinfo As DataTable
        Dim r As DataRow
        Dim acceptedCnt As String
        Dim undecidedCnt As String

        Dim i As Integer
        For i = 0 To SelectedProjects.Count - 1
            ' Runs four database round trips per project. The id is concatenated straight into
            ' each statement.
            projects = DBHandle.GetDataTable("EXECUTE get_project_info " & SelectedProjects(i))
            projectinfo = DBHandle.GetDataTable("SELECT description FROM projects WHERE id=" & SelectedProjects(i))

            ' QueryString returns the count as text, so the flags below compare it against the
            ' string "0". Status 3 feeds HasAcceptedAlternates and status 1 feeds
            ' HasUndecidedAlternates.
            acceptedCnt = DBHandle.QueryString("SELECT count(*) FROM projects WHERE ref_project_id=" & SelectedProjects(i) & " AND alternate_status_id=3")
            undecidedCnt = DBHandle.QueryString("SELECT count(*) FROM projects WHERE ref_project_id=" & SelectedProjects(i) & " AND alternate_status_id=1")

            'If project is invalid (no parts) exclude it from the report
            If projects.Rows.Count > 0 Then

                'Initialize a new row
                r = output.NewRow
                r("id") = SelectedProjects(i)

                'Copy essential values
                r("title") = projects.Rows(0)("title").ToString
                ' Description is read from the projects table itself, not from the stored
                ' procedure result.
                r("description") = projectinfo.Rows(0)("description").ToString
                ' base_bid is rounded by Formats.StringToRoundedMoney using the BaseBid entry of
                ' the RoundOptions configuration.
                r("total") = Formats.StringToRoundedMoney(projects.Rows(0)("base_bid"), 0, _
                    Config("RoundOptions")("BaseBid"))

                'Add special fields
                r("HasAcceptedAlternates") = Not (acceptedCnt = "0")
                r("HasUndecidedAlternates") = Not (undecidedCnt = "0")

                'Add sorting flag
                r("rank") = i

                output.Rows.Add(r)
            Else
                ' This branch still assumes projectinfo returned a row for the project id.
                MsgBox.Inform("project '" & projectinfo.Rows(0)("description").ToString & _
                "' includes no parts, therefore it will be discarded from the report.", Nothing)
            End If

        Next i

        Return output

    End Function

    ''' <summary>
    ''' Unlike GetProjectsForReport, this walks lvProjects in display (title) order, not in check
    ''' order. Checked ids 7 and 3 give "7,3" when project 7's title sorts first. With nothing
    ''' checked, result is never assigned and Nothing is returned.
    ''' </summary>
    Public Function GetSelectedProjectIds() As String
        'Returns the list of selected items in comma separated string form
        'Selected items must be separated with comma

        Dim result As String
        Dim item As UniqueListViewItem

        For Each item In lvProjects.Items
            If lvProjects.GetChecked(item.Index, 0) Then
                ' Adds a comma only after the first id, so there is no leading or trailing
                ' separator.
                If result > "" Then result += ","
                result += CStr(item.Id)
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' rbGrouped stays in whatever state it was last set to, even while Panel1 is disabled because
    ''' fewer than two projects are checked.
    ''' </summary>
    Public ReadOnly Property ProjectsGrouped() As Boolean
        Get
            'Returns True if project must be grouped
            Return Me.rbGrouped.Checked
        End Get
    End Property

    ''' <summary>
    ''' Only the outro list is searched. The first row whose title exactly equals ImageGalleryTitle
    ''' decides the answer, using the column for the report type. If no such row exists, the result
    ''' is False.
    ''' </summary>
    Public Function IsImageGallerySelected(ByVal report As BoilerplateForm.ReportType) As Boolean
        'Provides deparate control for image gallery selection option

        Dim li As ListViewItem
        For Each li In lvOutroHeadings.Items
            If li.SubItems(3).Text = ImageGalleryTitle Then
                If report = BoilerplateForm.ReportType.Preliminary Then
                    Return lvOutroHeadings.GetChecked(li.Index, 0)
                ElseIf report = ReportType.Formal Then
                    Return lvOutroHeadings.GetChecked(li.Index, 1)
                Else
                    Return lvOutroHeadings.GetChecked(li.Index, 2)
                End If
            End If
        Next
        Return False

    End Function
#End Region


#Region " Tab Code "

    ''' <summary>
    ''' The selection handlers wrap their own text-box loads in SuspendWatch and ResumeWatch on the
    ''' same button, so only user typing in these two boxes counts as a change.
    ''' </summary>
    Private Sub InitInterface()
        'Set control defaults

        'Make sure customer name gets set
		SetCustomerName()

        'Set control to search for value changes for automatic saves
		bnSave.WatchChanges(New Control() {tbHeadingTitle, tbHeadingDescr}, Nothing, Nothing, DataRowState.Unchanged)

    End Sub

    ''' <summary>
    ''' ProjectLoaded rereads the customer id and name and then rebuilds the project list.
    ''' ProjectInfoChanged rebuilds the list for the stored customer id. CustomerInfoChanged only
    ''' refreshes the name. Clearing SelectedProjects first matters because PopulateProjects empties
    ''' and refills lvProjects, so previously checked ids no longer match any checked row.
    ''' </summary>
    Public Overrides Sub Sync(ByVal action As Navigator.SyncMessage)
        'Incoming synchronization message has arrived
        'Node: this is always executed when page is opened, therefore data
        'is populated here.

		If action = Navigator.SyncMessage.ProjectLoaded Then
			'Reload customer and populate projects
			SelectedProjects.Clear()
			' CustomerId was captured at construction. It is refreshed only here, so the
			' ProjectInfoChanged branch reuses this stored value.
			CustomerId = CurrentState.CustomerId
			SetCustomerName()
			SelectedProjects.Clear()
			PopulateProjects(CustomerId)

		ElseIf action = Navigator.SyncMessage.ProjectInfoChanged Then
			'reload projects for representation only
			SelectedProjects.Clear()
			PopulateProjects(CustomerId)

		ElseIf action = Navigator.SyncMessage.CustomerInfoChanged Then
			SetCustomerName()

		End If

    End Sub

    Private Sub SetCustomerName()
        tbCustomer.Text = CurrentState.CustomerFullName
    End Sub

    ''' <summary>
    ''' Reloads ProjectsTable and lvProjects for one customer, ordered by title. Alternate and
    ''' component projects are excluded. The query marks the current project with include = 1, and
    ''' only that row is checked on load. The Long customer id reaches this String parameter by
    ''' implicit conversion.
    ''' </summary>
    Private Sub PopulateProjects(ByVal custId As String)
        'Populates customer project list

        'Get project list and set the 'include' flags  for current
        ProjectsTable = DBHandle.GetDataTable("SELECT id,title,description,IIF(id=" & CurrentState.ProjectId & ",1,0) AS include FROM projects WHERE is_alternate=0 AND is_component=0 AND customer_id =" & custId & " ORDER BY title", True, False)

        Dim litem As UniqueListViewItem
        Dim dr As DataRow
        With lvProjects
            .BeginUpdate()
            .Items.Clear()

            For Each dr In ProjectsTable.Rows
                ' Project items take rank 0, since projects are ordered by title here and by check
                ' order elsewhere.
                litem = New UniqueListViewItem(CType(dr("id"), Long), CLng(0))
                litem.Text = ""
                ' The item is added before SetChecked because SetChecked is addressed by
                ' litem.Index, which only has a position once the item is in the list.
                lvProjects.Items.Add(litem)
                litem.SubItems.Add(CType(dr("title"), String))

                'Picks selected project
                If CType(dr("include"), Boolean) Then _
                    lvProjects.SetChecked(litem.Index, 0, True)
            Next

            'initially populate descriptions
            PopulateDescriptions()

            ' BeginUpdate and EndUpdate bracket the whole rebuild, including the description
            ' refresh, so the list redraws once.
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Loads intro_boilerplate_headings ordered by rank, then title, and mirrors it into
    ''' lvIntroHeadings. id is made auto-increment and the primary key so new rows can be added and
    ''' Rows.Find works in the check and move handlers.
    ''' </summary>
    Private Sub PopulateIntroHeadings()
        'Populates introduction headings list
        Dim litem As UniqueListViewItem
        Dim dr As DataRow

        'Get the table
        IntroHeadingsTable = DBHandle.GetSingleDataTable( _
              "intro_boilerplate_headings ", "", _
                "id, title, description, rank, preliminary_include, formal_include, subcontractor_include", _
                    "rank, title")

        'Make sure ID field is set as auto-increment
        IntroHeadingsTable.Columns("id").AutoIncrement = True
        'Make sure ID field is primary key
        IntroHeadingsTable.PrimaryKey = New DataColumn() {IntroHeadingsTable.Columns("id")}

        'Populate listview
        With lvIntroHeadings
            .BeginUpdate()
            .Items.Clear()

            For Each dr In IntroHeadingsTable.Rows
                ' Text and sub-items 1 and 2 stay blank because they sit under the P, F and S
                ' check columns. The title goes to sub-item 3, the Heading column that other
                ' methods read.
                litem = New UniqueListViewItem(CType(dr("id"), Long), CType(dr("rank"), Long))
                litem.Text = ""
                litem.SubItems.Add("")
                litem.SubItems.Add("")
                litem.SubItems.Add(CType(dr("title"), String))

                lvIntroHeadings.Items.Add(litem)
                ' A box is checked when the stored flag compares equal to "1"; otherwise it is
                ' left clear.
                lvIntroHeadings.SetChecked(litem.Index, 0, (dr("preliminary_include") = "1"))
                lvIntroHeadings.SetChecked(litem.Index, 1, (dr("formal_include") = "1"))
                lvIntroHeadings.SetChecked(litem.Index, 2, (dr("subcontractor_include") = "1"))

            Next

            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Same load as PopulateIntroHeadings for outro_boilerplate_headings. This list is also where
    ''' the Image Gallery row lives, which the outro handlers treat specially.
    ''' </summary>
    Private Sub PopulateOutroHeadings()
        'Populates outroduction headings list
        Dim litem As UniqueListViewItem
        Dim dr As DataRow

        'Get the table
        OutroHeadingsTable = DBHandle.GetSingleDataTable( _
            "outro_boilerplate_headings", "", _
            "id, title, description, rank, preliminary_include, formal_include, subcontractor_include", _
            "rank, title")

        'Make sure ID field is set as auto-increment
        OutroHeadingsTable.Columns("id").AutoIncrement = True

        'Make sure ID field is primary key
        OutroHeadingsTable.PrimaryKey = New DataColumn() {OutroHeadingsTable.Columns("id")}

        'Populate listview
        With lvOutroHeadings
            .BeginUpdate()
            .Items.Clear()

            For Each dr In OutroHeadingsTable.Rows
                litem = New UniqueListViewItem(CType(dr("id"), Long), CType(dr("rank"), Long))
                litem.Text = ""
                litem.SubItems.Add("")
                litem.SubItems.Add("")
                litem.SubItems.Add(CType(dr("title"), String))

                lvOutroHeadings.Items.Add(litem)
                lvOutroHeadings.SetChecked(litem.Index, 0, (dr("preliminary_include") = "1"))
                lvOutroHeadings.SetChecked(litem.Index, 1, (dr("formal_include") = "1"))
                lvOutroHeadings.SetChecked(litem.Index, 2, (dr("subcontractor_include") = "1"))

            Next

            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the read-only description box in check order. When subdivided is chosen, a rule
    ''' line and a blank line go between entries. Two projects A and B give "A", rule, blank, "B"
    ''' when subdivided, and "A" then "B" on consecutive lines when grouped. Ids missing from
    ''' ProjectsTable add nothing.
    ''' </summary>
    Private Sub PopulateDescriptions()
        'Populates project description

        Dim max As Integer = SelectedProjects.Count - 1
        Dim i As Integer
        Dim row() As DataRow

        tbProjectDescr.Text = ""
        For i = 0 To max
            ' The separator is added before the next row is looked up, so a skipped id can leave a
            ' trailing rule.
            If tbProjectDescr.Text > "" And rbSubdivided.Checked Then tbProjectDescr.Text &= "_________________________________________________" & vbNewLine & vbNewLine
            row = ProjectsTable.Select("id=" & SelectedProjects(i))
            If row.Length > 0 Then tbProjectDescr.Text &= row(0)("description").ToString & vbNewLine
        Next

    End Sub

    ''' <summary>
    ''' Panel1 holds the subdivided and grouped choice. lvProjects_Checked enables it only while
    ''' more than one project is checked.
    ''' </summary>
    Private Sub EnableOptions(ByVal enable As Boolean)
        Panel1.Enabled = enable
    End Sub

    ''' <summary>
    ''' Returns the rank for a new heading and moves existing database rows out of the way. With an
    ''' empty table it returns "1" and updates nothing. With nothing selected, the result is the
    ''' last displayed item's rank + 1. Otherwise the new heading takes the selected heading's rank.
    ''' For example, with ranks 1, 2, 3 and 2 selected, it returns "2" and the stored ranks become
    ''' 1, 3, 4. List items and the in-memory table are shifted to match the database rows.
    ''' </summary>
    Private Function GetSaveRank(ByVal viewType As ViewTypes) As String
        'Used to get the proper rank number when adding new heading to specific place
        'in the list. This routine for applicable ranks as well, therefore after
        'execution new record can be safely entered with the returned rank

        Dim result As String = "1"

        If viewType = BoilerplateForm.ViewTypes.Intro Then
            'Handle introduction
            If IntroHeadingsTable.Rows.Count = 0 Then Return result

            'Create a new ranking
            'If bottom selected or nothing selected, get next available
            If rbInsertBottom.Checked Or lvIntroHeadings.SelectedItems.Count = 0 Then
                ' btAdd_Click only calls this with rbInsertAfter checked, so from there this
                ' branch runs only when nothing is selected. The last item's rank is the highest
                ' only while the list order matches rank order.
                result = CStr(CType(lvIntroHeadings.Items(lvIntroHeadings.Items.Count - 1), UniqueListViewItem).Rank + 1)

                'Otherwise get rank from current selected item
            Else
                result = CStr(CType(lvIntroHeadings.SelectedItems(0), UniqueListViewItem).Rank)
            End If
            ' Every row at or above the returned rank moves up by one, which frees that rank for
            ' the insert.
            DBHandle.Execute("UPDATE " & IntroHeadingsTable.TableName _
                        & " SET rank = rank + 1" _
                        & " WHERE rank >= " & result)
            ShiftRanks(lvIntroHeadings, IntroHeadingsTable, CLng(result))

        Else
            'Handle outroduction
            If OutroHeadingsTable.Rows.Count = 0 Then Return result

            'Create a new ranking
            'If bottom selected or nothing selected, get next available
            If rbInsertBottom.Checked Or lvOutroHeadings.SelectedItems.Count = 0 Then
                result = CStr(CType(lvOutroHeadings.Items(lvOutroHeadings.Items.Count - 1), UniqueListViewItem).Rank + 1)

                'Otherwise get rank from current selected item
            Else
                result = CStr(CType(lvOutroHeadings.SelectedItems(0), UniqueListViewItem).Rank)
            End If
            DBHandle.Execute("UPDATE " & OutroHeadingsTable.TableName _
                        & " SET rank = rank + 1" _
                        & " WHERE rank >= " & result)
            ShiftRanks(lvOutroHeadings, OutroHeadingsTable, CLng(result))

        End If

        Return result

    End Function

    Private Sub ShiftRanks(ByVal llist As ListView, ByVal ltable As DBManager.SingleDataTable, ByVal fromRank As Long)
        'Keeps list items and table rows in step with the shifted stored ranks
        Dim litem As UniqueListViewItem
        For Each litem In llist.Items
            If litem.Rank >= fromRank Then
                litem.Rank += 1
                ltable.Rows.Find(litem.Id).Item("rank") = litem.Rank
            End If
        Next
    End Sub

#End Region


#Region " Event Handlers "

    ''' <summary>
    ''' Keeps SelectedProjects in the order boxes were checked, removing the first matching id on
    ''' uncheck. It then refreshes descriptions, enables the grouping choice only for two or more
    ''' projects, and notifies other pages with BoilerplateProjectsChanged.
    ''' </summary>
    Private Sub lvProjects_Checked(ByVal sender As Object, ByVal e As ASK.WinControls.ListViewControls.CheckedEventArgs) Handles lvProjects.Checked

        'Get project
        Dim item As UniqueListViewItem = CType(lvProjects.Items(e.RowIndex), UniqueListViewItem)

        'Add to list if necessary
        If e.IsChecked Then
            SelectedProjects.Add(item.Id)
        Else
            If SelectedProjects.IndexOf(item.Id) > -1 Then SelectedProjects.RemoveAt(SelectedProjects.IndexOf(item.Id))
        End If

        'Populate descriptions
        PopulateDescriptions()

        'Set report prompts as necessary
        If SelectedProjects.Count > 1 Then
            EnableOptions(True)
        Else
            EnableOptions(False)
        End If

        Navigator.SyncAll(Navigator.SyncMessage.BoilerplateProjectsChanged)

    End Sub

    ''' <summary>
    ''' The two lists share one location in GroupBox2. The active one is brought to the front and
    ''' enabled, and the other is disabled. Calling the selection handler reloads the title and text
    ''' boxes and the move buttons for the now-active list. rbOutro shares Panel2, so choosing it
    ''' clears rbIntro and also fires this handler.
    ''' </summary>
    Private Sub rbIntro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbIntro.CheckedChanged
        If rbIntro.Checked Then
            lvIntroHeadings.Enabled = True
            lvIntroHeadings.BringToFront()
            lvOutroHeadings.Enabled = False
            lvIntroHeadings_SelectedIndexChanged(New Object, New EventArgs)
        Else
            lvOutroHeadings.Enabled = True
            lvOutroHeadings.BringToFront()
            lvIntroHeadings.Enabled = False
            lvOutroHeadings_SelectedIndexChanged(New Object, New EventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Resets the editor and move buttons, then loads the selected intro heading's title and text
    ''' from IntroHeadingsTable by id. Up is enabled unless the row is first, and down unless it is
    ''' last. The final test checks whichever list is active, because rbIntro_CheckedChanged also
    ''' calls this method. With no selection, both boxes end read-only.
    ''' </summary>
    Private Sub lvIntroHeadings_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvIntroHeadings.SelectedIndexChanged
        'Initialize the heading values
        bnMoveUp.Enabled = False
        bnMoveDown.Enabled = False

        ' Suspending the watch keeps these programmatic text changes from enabling Save.
        bnSave.SuspendWatch()
        tbHeadingDescr.Text = ""
        tbHeadingTitle.Text = ""
        tbHeadingTitle.ReadOnly = False
        tbHeadingDescr.ReadOnly = False

        If lvIntroHeadings.SelectedIndices.Count > 0 Then
            Dim litem As UniqueListViewItem
            litem = CType(lvIntroHeadings.SelectedItems(0), UniqueListViewItem)

            'Update values
            tbHeadingDescr.Text = IntroHeadingsTable.Select("id=" & litem.Id)(0)("description").ToString
            tbHeadingTitle.Text = IntroHeadingsTable.Select("id=" & litem.Id)(0)("title").ToString

            'Activate move buttons as necessary
            If lvIntroHeadings.SelectedIndices(0) > 0 Then bnMoveUp.Enabled = True
            If lvIntroHeadings.SelectedIndices(0) < lvIntroHeadings.Items.Count - 1 Then bnMoveDown.Enabled = True

        End If
        bnSave.ResumeWatch()

        'Apply privileges
        If (rbOutro.Checked And lvOutroHeadings.SelectedIndices.Count = 0) _
                    Or (rbIntro.Checked And lvIntroHeadings.SelectedIndices.Count = 0) Then
            tbHeadingTitle.ReadOnly = True
            tbHeadingDescr.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Same as the intro version, except that the Image Gallery title is locked (exact match). Its
    ''' text box still becomes editable.
    ''' </summary>
    Private Sub lvOutroHeadings_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvOutroHeadings.SelectedIndexChanged
        'Initialize the heading values
        bnMoveUp.Enabled = False
        bnMoveDown.Enabled = False

        bnSave.SuspendWatch()
        tbHeadingDescr.Text = ""
        tbHeadingTitle.Text = ""
        tbHeadingTitle.ReadOnly = False
        tbHeadingDescr.ReadOnly = False

        If lvOutroHeadings.SelectedIndices.Count > 0 Then
            Dim litem As UniqueListViewItem
            litem = CType(lvOutroHeadings.SelectedItems(0), UniqueListViewItem)

            'Update values
            tbHeadingDescr.Text = OutroHeadingsTable.Select("id=" & litem.Id)(0)("description").ToString
            tbHeadingTitle.Text = OutroHeadingsTable.Select("id=" & litem.Id)(0)("title").ToString
            If tbHeadingTitle.Text = ImageGalleryTitle Then tbHeadingTitle.ReadOnly = True

            'Activate move buttons
            If lvOutroHeadings.SelectedIndices(0) > 0 Then bnMoveUp.Enabled = True
            If lvOutroHeadings.SelectedIndices(0) < lvOutroHeadings.Items.Count - 1 Then bnMoveDown.Enabled = True

        End If
        bnSave.ResumeWatch()

        'Apply privileges
        If (rbOutro.Checked And lvOutroHeadings.SelectedIndices.Count = 0) _
                    Or (rbIntro.Checked And lvIntroHeadings.SelectedIndices.Count = 0) Then
            tbHeadingTitle.ReadOnly = True
            tbHeadingDescr.ReadOnly = True
        End If

    End Sub

    ''' <summary>
    ''' Shares the selection handler's name but takes CheckedEventArgs and handles Checked, so the
    ''' two are separate overloads. Check column 0, 1 or 2 sets the matching include flag to the new
    ''' Boolean state. The row is found through the primary key set in PopulateIntroHeadings, and
    ''' modified rows are saved immediately.
    ''' </summary>
    Private Sub lvIntroHeadings_SelectedIndexChanged(ByVal sender As Object, ByVal e As ASK.WinControls.ListViewControls.CheckedEventArgs) Handles lvIntroHeadings.Checked
        'Enable or disable heading for given report type
        Dim headingRow As DataRow = IntroHeadingsTable.Rows.Find(CType(lvIntroHeadings.Items(e.RowIndex), UniqueListViewItem).Id)
        If e.ColumnIndex = 0 Then _
            headingRow("preliminary_include") = e.IsChecked
        If e.ColumnIndex = 1 Then _
            headingRow("formal_include") = e.IsChecked
        If e.ColumnIndex = 2 Then _
            headingRow("subcontractor_include") = e.IsChecked

        IntroHeadingsTable.SaveToDatabase(DataRowState.Modified)

    End Sub

    Private Sub lvOutroHeadings_SelectedIndexChanged(ByVal sender As Object, ByVal e As ASK.WinControls.ListViewControls.CheckedEventArgs) Handles lvOutroHeadings.Checked
        'Enable or disable heading for given report type
        Dim headingRow As DataRow = OutroHeadingsTable.Rows.Find(CType(lvOutroHeadings.Items(e.RowIndex), UniqueListViewItem).Id)
        If e.ColumnIndex = 0 Then _
            headingRow("preliminary_include") = e.IsChecked
        If e.ColumnIndex = 1 Then _
            headingRow("formal_include") = e.IsChecked
        If e.ColumnIndex = 2 Then _
            headingRow("subcontractor_include") = e.IsChecked

        OutroHeadingsTable.SaveToDatabase(DataRowState.Modified)

    End Sub

    ''' <summary>
    ''' Copies the edited title into the visible row and both edited fields into the table row, then
    ''' saves. Only the active list's selected item is affected; with no selection, nothing is
    ''' written but the button is still disabled.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnSave.Click

        'Save item values
        Dim litem As UniqueListViewItem

        If rbIntro.Checked Then
            If lvIntroHeadings.SelectedIndices.Count > 0 Then
                litem = CType(lvIntroHeadings.SelectedItems(0), UniqueListViewItem)

                'Update values
                litem.SubItems(3).Text = tbHeadingTitle.Text
                IntroHeadingsTable.Select("id=" & litem.Id)(0)("title") = tbHeadingTitle.Text
                IntroHeadingsTable.Select("id=" & litem.Id)(0)("description") = tbHeadingDescr.Text
                IntroHeadingsTable.SaveToDatabase(CType(0, DataRowState))
            End If
        Else
            ' The gallery check compares the typed title exactly. It blocks renaming a heading to
            ' Image Gallery, and because the gallery row's own title cannot be edited, it also
            ' stops saves while that row is selected.
            If lvOutroHeadings.SelectedIndices.Count > 0 Then
                litem = CType(lvOutroHeadings.SelectedItems(0), UniqueListViewItem)

                'Check for image gallery
                If tbHeadingTitle.Text = ImageGalleryTitle Then
                    MsgBox.Inform("Image Gallery cannot be created manually", Nothing)
                    Exit Sub
                End If

                'Update values
                litem.SubItems(3).Text = tbHeadingTitle.Text
                OutroHeadingsTable.Select("id=" & litem.Id)(0)("title") = tbHeadingTitle.Text
                OutroHeadingsTable.Select("id=" & litem.Id)(0)("description") = tbHeadingDescr.Text
                OutroHeadingsTable.SaveToDatabase(CType(0, DataRowState))
            End If
        End If

        'Disable save button
        bnSave.Enabled = False

    End Sub

    ''' <summary>
    ''' Deletes the selected heading from the active list and table after confirmation. Outro first
    ''' refuses the Image Gallery row, compared here without regard to case. The list item is
    ''' removed before the table row, and its Id is still read afterwards to find the record.
    ''' </summary>
    Private Sub btDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDelete.Click
        'Delete selected item

        Dim litem As UniqueListViewItem

        If rbIntro.Checked Then
            If lvIntroHeadings.SelectedIndices.Count > 0 Then
                If MsgBox.Ask("Are you sure you want to delete selected heading?", Nothing) Then
                    litem = CType(lvIntroHeadings.SelectedItems(0), UniqueListViewItem)
                    lvIntroHeadings.Items.Remove(litem)

                    'Update table and save
                    IntroHeadingsTable.Select("id=" & litem.Id)(0).Delete()
                    IntroHeadingsTable.SaveToDatabase(CType(0, DataRowState))
                Else
                    Exit Sub
                End If
            End If
        Else

            If lvOutroHeadings.SelectedIndices.Count > 0 Then
                litem = CType(lvOutroHeadings.SelectedItems(0), UniqueListViewItem)

                'Check for gallery
                If litem.SubItems(3).Text.ToLower = ImageGalleryTitle.ToLower Then
                    MsgBox.Inform("Image Gallery cannot be deleted", Nothing)
                    Exit Sub
                End If

                If MsgBox.Ask("Are you sure you want to delete selected heading?", Nothing) Then
                    lvOutroHeadings.Items.Remove(litem)

                    'Update table and save
                    OutroHeadingsTable.Select("id=" & litem.Id)(0).Delete()
                    OutroHeadingsTable.SaveToDatabase(CType(0, DataRowState))
                Else
                    Exit Sub
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Adds a "New Heading" row with no description and no include flags checked. By default it
    ''' takes MAX(rank)+1 from the in-memory table and goes to the end of the list. With
    ''' insert-ahead chosen, GetSaveRank supplies the rank and the new item takes the selected
    ''' item's index, so it appears above the selection. On an empty table the MAX expression yields
    ''' DBNull, which becomes rank 1.
    ''' </summary>
    Private Sub btAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAdd.Click
        'Add new record

        Dim row As DataRow
        Dim rank As Object
        Dim litem As UniqueListViewItem
        Dim itemIndex As Long

        If rbIntro.Checked Then
            'Add new record
            row = IntroHeadingsTable.NewRow
            row("title") = "New Heading"
            row("description") = Nothing

            'Get max rank
            rank = IntroHeadingsTable.Compute("MAX(rank)+1", "")

            'Set index at last
            itemIndex = lvIntroHeadings.Items.Count()

            ' Here rank is replaced by GetSaveRank's string, for example "2", and converted to
            ' Long below.
            If rbInsertAfter.Checked Then
                'Create space for the new rank
                rank = GetSaveRank(BoilerplateForm.ViewTypes.Intro)

                'Create space for new item
                If lvIntroHeadings.SelectedItems.Count > 0 Then itemIndex = lvIntroHeadings.SelectedItems(0).Index
            End If

            'In case if no history scenario set appropriately
            If TypeOf rank Is DBNull Then
                rank = 1
                row("rank") = 1
            Else
                row("rank") = CType(rank, Long)
            End If

            IntroHeadingsTable.Rows.Add(row)
            ' The row is saved first so the database assigns the identity value read next.
            IntroHeadingsTable.SaveToDatabase(CType(0, DataRowState))

            'Get the new id and make sure row is updates
            Dim newId As Long = CType(DBHandle.QueryString("SELECT @@IDENTITY"), Long)
            row("id") = newId
            ' AcceptChanges marks the table unchanged after the id is written back, so it matches
            ' what was saved.
            IntroHeadingsTable.AcceptChanges()

            'Add to listview
            litem = New UniqueListViewItem(newId, CType(rank, Long))
            litem.SubItems.AddRange(New String() {"", "", "New Heading"})
            lvIntroHeadings.Items.Insert(itemIndex, litem)

        Else
            'Add new record
            row = OutroHeadingsTable.NewRow
            row("title") = "New Heading"
            row("description") = Nothing

            'Get max rank
            Dim rankV As Object = OutroHeadingsTable.Compute("MAX(rank)+1", "")

            'Set index at last
            itemIndex = lvOutroHeadings.Items.Count()

            ' Mirrors the intro branch, using rankV for the rank value.
            If rbInsertAfter.Checked Then
                'Create space for the new rank
                rankV = GetSaveRank(BoilerplateForm.ViewTypes.Outro)

                'Create space for new item
                If lvOutroHeadings.SelectedItems.Count > 0 Then itemIndex = lvOutroHeadings.SelectedItems(0).Index
            End If

            'In case if nothing scenario set appropriately
            If TypeOf rankV Is DBNull Then rankV = 1
            row("rank") = CType(rankV, Long)
            OutroHeadingsTable.Rows.Add(row)
            OutroHeadingsTable.SaveToDatabase(CType(0, DataRowState))

            'Get the new id and make sure row is updates
            Dim newId As Long = CType(DBHandle.QueryString("SELECT @@IDENTITY"), Long)
            row("id") = newId
            OutroHeadingsTable.AcceptChanges()

            'Add to listview
            litem = New UniqueListViewItem(newId, CType(rankV, Long))
            litem.SubItems.AddRange(New String() {"", "", "New Heading"})
            lvOutroHeadings.Items.Insert(itemIndex, litem)

        End If

    End Sub

    ''' <summary>
    ''' Both grouping radios share Panel1, so this handler runs for either change. Descriptions are
    ''' rebuilt only once the page reports IsLoaded.
    ''' </summary>
    Private Sub rbSubdivided_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSubdivided.CheckedChanged
        'Force refresh project descriptions
        If IsLoaded Then PopulateDescriptions()
        bnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Swaps the selected heading with the one above it in the list and exchanges their Rank
    ''' values. Both rows are written to the table and saved. For example, A (rank 1) and B (rank 2)
    ''' with B selected become B (1) then A (2).
    ''' </summary>
    Private Sub bnMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveUp.Click
        'Swap proper values up (in both list and database)

        'Find out which list is active
        Dim llist As ListView
        Dim ltable As DBManager.SingleDataTable
        If rbIntro.Checked Then
            llist = lvIntroHeadings
            ltable = IntroHeadingsTable
        Else
            llist = lvOutroHeadings
            ltable = OutroHeadingsTable
        End If

        'Get selected item
        If llist.SelectedIndices.Count <= 0 Then Exit Sub
        If llist.SelectedIndices(0) < 1 Then Exit Sub

        'Move it up
        llist.BeginUpdate()
        Dim litem1, litem2 As UniqueListViewItem
        litem1 = CType(llist.SelectedItems(0), UniqueListViewItem)
        litem2 = CType(llist.Items(litem1.Index - 1), UniqueListViewItem)
        ' Removing the item below does not change litem2's index, so inserting at litem2.Index
        ' puts litem1 directly above it.
        llist.Items.RemoveAt(litem1.Index)
        llist.Items.Insert(litem2.Index, litem1)
        litem1.EnsureVisible()

        'Swap items
        Dim tempvalue As Integer = CType(litem1.Rank, Integer)
        litem1.Rank = litem2.Rank
        litem2.Rank = tempvalue
        llist.EndUpdate()

        'Update records
        ltable.Rows.Find(litem1.Id).Item("rank") = litem1.Rank
        ltable.Rows.Find(litem2.Id).Item("rank") = litem2.Rank
        ltable.SaveToDatabase(DataRowState.Modified)

    End Sub

    ''' <summary>
    ''' Swaps the selected heading with the one below and exchanges ranks, mirroring bnMoveUp_Click.
    ''' </summary>
    Private Sub bnMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveDown.Click
        'Swap proper values down (in both list and database)
        'Find out which list is active
        Dim llist As ListView
        Dim ltable As DBManager.SingleDataTable
        If rbIntro.Checked Then
            llist = lvIntroHeadings
            ltable = IntroHeadingsTable
        Else
            llist = lvOutroHeadings
            ltable = OutroHeadingsTable
        End If

        'Get selected item
        If llist.SelectedIndices.Count <= 0 Then Exit Sub
        If llist.SelectedIndices(0) >= llist.Items.Count - 1 Then Exit Sub

        'Move it down
        llist.BeginUpdate()
        Dim litem1, litem2 As UniqueListViewItem
        litem1 = CType(llist.SelectedItems(0), UniqueListViewItem)
        litem2 = CType(llist.Items(litem1.Index + 1), UniqueListViewItem)
        ' Removing the item below does not change litem1's index, so inserting at litem1.Index
        ' puts litem2 directly above it. For example, with A at 0 and B at 1 and A selected,
        ' removing B and inserting it at 0 gives B, A.
        llist.Items.RemoveAt(litem2.Index)
        llist.Items.Insert(litem1.Index, litem2)
        litem1.EnsureVisible()

        'Swap items
        Dim tempvalue As Integer = CType(litem1.Rank, Integer)
        litem1.Rank = litem2.Rank
        litem2.Rank = tempvalue
        llist.EndUpdate()

        'Update records
        ltable.Rows.Find(litem1.Id).Item("rank") = litem1.Rank
        ' Both rows are written before a single save of the modified rows.
        ltable.Rows.Find(litem2.Id).Item("rank") = litem2.Rank
        ltable.SaveToDatabase(DataRowState.Modified)

    End Sub

#End Region

    
End Class
