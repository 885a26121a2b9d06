''' <summary>
''' Copies one estimate row from the projects table, with its parts, as a new project, alternate or
''' component for the customer picked in the dialog. The row it copies is always ProjectIDOrigin.
''' </summary>
Public Class DuplicateProjectForm
    Inherits BForm

	''' <summary>
	''' The parameterless path fills the lists with AlternateStatusIDOrigin still 0, so no origin
	''' status is selected yet.
	''' </summary>
	Public Sub New()
		MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        PopulateDuplicateInfo()
    End Sub

    ''' <summary>
    ''' Setting a radio button's Checked raises its CheckedChanged handler, so the status panel and
    ''' project list are shown or hidden before the fields are set.
    ''' </summary>
    Public Sub New(ByVal projectID As Long, ByVal type As ViewTypes, Optional alternateStatusId As Long = 0)
        Me.New()
        Select Case type
            Case ViewTypes.Project
                rbProject.Checked = True
            Case ViewTypes.Alternate
                rbAlternate.Checked = True
            Case ViewTypes.Component
                rbComponent.Checked = True
        End Select
        Me.ViewType = type
        Me.ProjectIDOrigin = projectID
        Me.AlternateStatusIDOrigin = alternateStatusId
        ' This runs a second time, after Me.New() already ran it, so the status combo can select
        ' AlternateStatusIDOrigin and the project list follows the chosen radio button.
        PopulateDuplicateInfo()
    End Sub

#Region "Variables/Constants"

    Public Const InDebugMode As Boolean = False
    Public Shared This As DuplicateProjectForm
    Public Enum ViewTypes
        Project
        Alternate
        Component
    End Enum

    ''' <summary>
    ''' ViewType is the kind of record being copied. The radio buttons hold the kind to create. A
    ''' project's children are copied only when both are Project.
    ''' </summary>
    Private ViewType As ViewTypes
    Private ProjectIDOrigin As Long
    Private AlternateStatusIDOrigin As Long

#End Region

#Region "Data Methods"

    Private Function getNextAltTitle(ByVal projectID As Long)
        Dim title As String
        Dim nextTitle As String = "A01"
        ' The number comes from the matching alternate with the highest id, not the highest title
        ' number, so a renamed or out-of-order title can repeat or skip a number.
        title = Globals.DBHandle.QueryString("SELECT title FROM projects WHERE id = (SELECT MAX(id) AS id FROM projects WHERE is_alternate=TRUE AND title LIKE 'A%' AND ref_project_id=" & projectID & ")")
        ' StrComp is greater than zero for any non-empty title, so when no alternate exists the
        ' default A01 is returned.
        If StrComp(title, "") > 0 Then
            nextTitle = title
            ' The first character is dropped, the rest is read with 0 as fallback, and one is
            ' added. The "0#" format pads to two digits, so A07 gives A08 and A99 gives A100.
            nextTitle = "A" & (Mirera.Formats.StringToLong(nextTitle.Substring(1), 0) + 1).ToString("0#")
        End If
        Return nextTitle
    End Function

    Private Function getNextComTitle(ByVal projectID As Long)
        Dim title As String
        Dim nextTitle As String = "C01"
        ' Works the same way as getNextAltTitle, but on components and the C prefix, so the latest
        ' C03 gives C04.
        title = Globals.DBHandle.QueryString("SELECT title FROM projects WHERE id = (SELECT MAX(id) FROM projects WHERE is_component=TRUE AND title LIKE 'C%' AND ref_project_id=" & projectID & ")")
        If StrComp(title, "") > 0 Then
            nextTitle = title
            nextTitle = "C" & (Mirera.Formats.StringToLong(nextTitle.Substring(1), 0) + 1).ToString("0#")
        End If
        Return nextTitle
    End Function

#End Region

#Region "Form update functions"

    Private Sub PopulateDuplicateInfo()
        Dim dtStatuses As DataTable = Globals.DBHandle.GetDataTable("SELECT * FROM alternate_statuses", True, False)
        cbAltStatus.DisplayMember = "title"
        cbAltStatus.ValueMember = "id"
        cbAltStatus.DataSource = dtStatuses
        ' With the parameterless constructor this is 0, which leaves the status combo without a
        ' matching selection.
        cbAltStatus.SelectedId = AlternateStatusIDOrigin
        ' Customers must be filled first, because the project list is loaded for
        ' cbCustomers.SelectedId.
        cbCustomers.Populate("")
        If Not rbProject.Checked Then cbProjects.Populate(cbCustomers.SelectedId, "")
    End Sub

#End Region

#Region "Form's Event handlers"

    Private Sub bnCancelRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCancelRestore.Click
        Me.Close()
    End Sub

    Private Sub rbAlternate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlternate.CheckedChanged
        ' The status is only written for alternates, so the panel is shown only then.
        pnAltStatus.Visible = rbAlternate.Checked
    End Sub

    Private Sub rbProject_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbProject.CheckedChanged
        cbProjects.Visible = Not rbProject.Checked
        lbProjects.Visible = Not rbProject.Checked
        ' A customer change made while Project was checked did not reload the list, so it is
        ' refilled when the list becomes visible again.
        If Not rbProject.Checked Then cbProjects.Populate(cbCustomers.SelectedId, "")
    End Sub

    Private Sub cbCustomers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCustomers.SelectedIndexChanged
        If Not rbProject.Checked Then cbProjects.Populate(cbCustomers.SelectedId, "")
    End Sub

    Private Sub bnDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDuplicate.Click
        Dim newTitle As String = ""
        ' A project copy keeps newTitle empty, and the INSERT then selects the source row's own
        ' title column.
        If rbAlternate.Checked Then
            newTitle = getNextAltTitle(cbProjects.SelectedId)
        End If
        If rbComponent.Checked Then
            newTitle = getNextComTitle(cbProjects.SelectedId)
        End If
        ' The new row takes the dialog's customer, today's date and the radio flags.
        ' ref_project_id is NULL for a project, otherwise the chosen parent. The status is set
        ' only for alternates. Description and markup come from the source row.
        Dim newRowID As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO projects(" _
            & "customer_id, title, project_date, description,markup_percent, markup, is_alternate, is_component, ref_project_id, alternate_status_id) " _
            & "SELECT " & Mirera.Formats.StringToLong(cbCustomers.SelectedId, 0) & " AS new_customer, " _
            & IIf(newTitle.Length() = 0, "title", "'" & newTitle & "'") & " AS new_title, '" _
            & Date.Today & "' AS new_date, description,markup_percent, markup, " _
            & rbAlternate.Checked & " AS new_alternate, " _
            & rbComponent.Checked & " AS new_component, " _
            & IIf(rbProject.Checked, "NULL", Mirera.Formats.StringToLong(cbProjects.SelectedId, 0)) & " AS new_ref_project_id, " _
            & IIf(rbAlternate.Checked, Mirera.Formats.StringToLong(cbAltStatus.SelectedId, 0), "NULL") & " AS new_alternate_status_id FROM projects WHERE id = " _
            & ProjectIDOrigin)
        ' The parts are re-keyed to the new id, so this must run after ExecuteWithIdentity has
        ' returned newRowID.
        Globals.DBHandle.Execute("INSERT INTO project_parts ( " _
            & "project_id, part_id, qty, preliminary, formal, subcontractor, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, labor_rate, hourly_multiplier, material_multiplier, rough_hours, finish_hours )" _
            & "SELECT " & newRowID & " AS new_id, project_parts.part_id, project_parts.qty, project_parts.preliminary, project_parts.formal, project_parts.subcontractor, project_parts.type_id, project_parts.is_subcontr_amount, project_parts.unit_cost, project_parts.labor_rate_letter, project_parts.labor_rate, project_parts.hourly_multiplier, project_parts.material_multiplier, project_parts.rough_hours, project_parts.finish_hours " _
            & "FROM project_parts WHERE project_id= " & ProjectIDOrigin & ";")

        If Me.ViewType = ViewTypes.Project And rbProject.Checked = True Then
            ''Do the alternates
            Dim dtAlt As DataTable = Globals.DBHandle.GetDataTable("SELECT * FROM projects WHERE ref_project_id=" & ProjectIDOrigin, True, False)
            For Each drAlt As DataRow In dtAlt.Rows
                ' Each child keeps its own title, flags, status and schedule ids, but is moved to
                ' the chosen customer and points at newRowID as its parent.
                Dim newAltID As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO projects(" _
                    & "customer_id, title, project_date, description,preliminary_schedule_id, formal_schedule_id, subcontractor_schedule_id,markup_percent, markup, is_alternate, is_component, ref_project_id, alternate_status_id) " _
                    & "SELECT " & Mirera.Formats.StringToLong(cbCustomers.SelectedId, 0) & " AS new_customer, title,'" _
                    & Date.Today & "' AS new_date, description,preliminary_schedule_id, formal_schedule_id, subcontractor_schedule_id,markup_percent, markup, is_alternate, is_component ," _
                    & newRowID & " AS new_ref_project_id, alternate_status_id FROM projects WHERE id = " _
                    & drAlt.Item("id"))
                Globals.DBHandle.Execute("INSERT INTO project_parts ( " _
                    & "project_id, part_id, qty, preliminary, formal, subcontractor, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, labor_rate, hourly_multiplier, material_multiplier, rough_hours, finish_hours )" _
                    & "SELECT " & newAltID & " AS new_id, project_parts.part_id, project_parts.qty, project_parts.preliminary, project_parts.formal, project_parts.subcontractor, project_parts.type_id, project_parts.is_subcontr_amount, project_parts.unit_cost, project_parts.labor_rate_letter, project_parts.labor_rate, project_parts.hourly_multiplier, project_parts.material_multiplier, project_parts.rough_hours, project_parts.finish_hours " _
                    & "FROM project_parts WHERE project_id= " & drAlt.Item("id") & ";")

            Next
        End If

        Dim msgToSend As Navigator.SyncMessage = Nothing
        If rbProject.Checked Then
            msgToSend = Navigator.SyncMessage.ProjectInfoChanged
        ElseIf rbAlternate.Checked Then
            msgToSend = Navigator.SyncMessage.AlternateChanged
        ElseIf rbComponent.Checked Then
            msgToSend = Navigator.SyncMessage.ComponentChanged
        End If
        ' One sync message per created kind lets open views reload. The Duplicate button's
        ' DialogResult of OK closes a modal dialog after this handler returns.
        Navigator.SyncAll(msgToSend)
    End Sub

#End Region

End Class
