Imports System.Threading.Thread

''' <summary>
''' One page for choosing a job template, costing its parts and writing the checked parts into a
''' project. Quantities and costs live only in the list view's text until Add reads them back.
''' </summary>
Public Class ProjectTemplateForm
    ''' <summary>
    ''' Rows returned by get_template_parts for the selected template. Row i always matches list
    ''' item i, because ClearParts builds the items in table order. MultiplyPart, AddTemplate and
    ''' CalcQuantities all index both by the same i.
    ''' </summary>
    Private PartsTable As DataTable
    ''' <summary>
    ''' Check flags keyed by the template part id, so ClearParts can rebuild the list without losing
    ''' which parts the user unchecked.
    ''' </summary>
    Private PartsCheckState As Hashtable
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs before the templates are bound, so the list view's edit handler is in place before
        ' any parts are loaded.
        InitInterfase()
        PopulateStatuses()
        PopulateTemplates()
    End Sub
    Private Sub InitInterfase()
        SetRounding()

        ' Set project name
        slTitleAdd.Text = CurrentState.CustomerName & " > " & CurrentState.ProjectName
        slTitleBid.Text = CurrentState.CustomerName & " > " & CurrentState.ProjectName & ":"

        ' Set buttons pictures
        bnChange.Image = Skin.GetImage("Controls", "ButtonEdit", "", "")

        ' Set base bid
        Dim projstandard As ProjectStandardForm = Navigator.GetPage(GetType(ProjectStandardForm))
        ' When the standard project page isn't registered, the base bid box keeps its previous
        ' text.
        If Not projstandard Is Nothing Then tbBaseBid.Text = MoneyToString(projstandard.CurrentAltBid, "$0.00")

        ' Set quantity as editable column
        lvParts.EditableColumns = New ColumnHeader() {chQty}
        lvParts.ColumnChanging = New EditableListView.ColumnChangeHandler(AddressOf Qty_Changing)

        ' Populate comps/alts
        PopulateCompsAlts()
    End Sub
    Private Sub SetRounding()
        ' The bound comes from configuration, so Sync calls this again whenever rounding settings
        ' change.
        tbBaseBid.RoundBound = Globals.Config("RoundOptions")("BaseBid")
    End Sub
    Private Sub PopulateStatuses()
        Dim t As DataTable
        ' The status ids become cbAltStatus.SelectedId, which is stored on newly inserted
        ' alternates.
        t = Globals.DBHandle.GetDataTable("SELECT * FROM alternate_statuses")

        cbAltStatus.DisplayMember = "title"
        cbAltStatus.ValueMember = "id"
        cbAltStatus.DataSource = t

    End Sub
    Private Sub PopulateTemplates()
        Dim templates As DataTable
        templates = Globals.DBHandle.GetDataTable("SELECT * FROM templates")

        cbTemplates.BeginUpdate()

        cbTemplates.DisplayMember = "title"
        cbTemplates.ValueMember = "id"
        cbTemplates.DataSource = templates

        cbTemplates.EndUpdate()
    End Sub
    Private Sub PopulateInfo(ByVal templateId As String)
        Dim t As DataTable
        ' Only the first row is read. The inner join leaves out a template whose type_id has no
        ' part type.
        t = Globals.DBHandle.GetDataTable("SELECT t.title,t.description,t.id,pt.plural FROM templates t INNER JOIN part_types pt ON t.type_id=pt.id WHERE t.id=" & templateId)
        slTypeText.Text = t.Rows(0)("plural").ToString
        tbDescription.Text = t.Rows(0)("description").ToString
    End Sub
    Private Sub PopulateParts(ByVal templateId As String, Optional ByVal requery As Boolean = False)
        PartsTable = Globals.DBHandle.GetDataTable("EXECUTE get_template_parts " & templateId)

        ' Populate check state
        PartsCheckState = New Hashtable
        For Each row As DataRow In PartsTable.Rows
            PartsCheckState.Add(CLng(row("template_part_id")), True)
        Next

        ' Populate listview
        ClearParts()

        ' Enable add button
        bnAdd.Enabled = PartsTable.Rows.Count > 0
    End Sub
    Private Sub ClearParts()
        ' Build checkstate table first
        Dim lvi As Mirera.GuiComponents.UniqueListViewItem
        For Each lvi In lvParts.Items
            PartsCheckState(CLng(lvi.Id)) = lvi.Checked
        Next

        ' BeginUpdate/EndUpdate stop the list redrawing once per added item.
        lvParts.BeginUpdate()
        lvParts.Items.Clear()

        Dim row As DataRow
        For Each row In PartsTable.Rows
            ' The item id is the template part id as text, tying the item back to its PartsTable
            ' row.
            lvi = New Mirera.GuiComponents.UniqueListViewItem(CStr(CLng(row("template_part_id"))))
            lvi.ImageIndex = row("type_id")
            lvi.Text = ""
            lvi.Checked = PartsCheckState(CLng(row("template_part_id")))
            ' Fills columns 1 to 8 in header order: blank qty, "<plural> of", part title,
            ' category, then blank material, labor, sub-contract and total cells that MultiplyPart
            ' fills later.
            lvi.SubItems.AddRange(New String() {"", CStr(row("plural")) & " of", row("part_title"), row("category_title"), "", "", "", ""})
            lvParts.Items.Add(lvi)
        Next
        lvParts.EndUpdate()

        ' Quantities are blank after a rebuild, so the old total no longer applies.
        tbTotal.Text = ""
    End Sub
    ''' <summary>
    ''' A rowIndex of -1 applies qty to every row; any other value touches only that row. Each cost
    ''' cell is qty times the row's unit figure. For example, qty 4 with labor_cost 10 shows the
    ''' formatted value of 40.
    ''' </summary>
    Private Sub MultiplyPart(ByVal qty As Integer, Optional ByVal rowIndex As Integer = -1)
        Dim rowsCount As Integer = lvParts.Items.Count

        Dim i As Integer
        For i = 0 To rowsCount - 1
            ' If this is necessary row
            If i = rowIndex Or rowIndex = -1 Then
                lvParts.Items(i).SubItems(1).Text = qty
                lvParts.Items(i).SubItems(5).Text = MoneyToString(qty * StringToMoney(PartsTable.Rows(i)("material_cost"), 0), "$0.00")
                lvParts.Items(i).SubItems(6).Text = MoneyToString(qty * StringToMoney(PartsTable.Rows(i)("labor_cost"), 0), "$0.00")
                lvParts.Items(i).SubItems(7).Text = MoneyToString(qty * StringToMoney(PartsTable.Rows(i)("subcont_unit_cost"), 0), "$0.00")
                lvParts.Items(i).SubItems(8).Text = MoneyToString(qty * StringToMoney(PartsTable.Rows(i)("total_cost"), 0), "$0.00")
            End If
        Next
        ' The total is recalculated after every quantity change, so it always matches the cost
        ' cells.
        UpdateTotal()
    End Sub
    ''' <summary>
    ''' Sums column 8 of checked rows; a blank cell counts as 0. The rowIndex/isChecked override
    ''' exists because WinForms raises ItemCheck before the item's Checked property changes, so the
    ''' handler must supply the pending state itself.
    ''' </summary>
    Private Sub UpdateTotal(Optional ByVal rowIndex As Integer = -1, Optional ByVal isChecked As Boolean = False)
        Dim rowsCount As Integer = lvParts.Items.Count
        Dim i As Integer
        Dim checked As Boolean
        Dim totalSum As Decimal
        For i = 0 To rowsCount - 1
            checked = lvParts.Items(i).Checked
            If i = rowIndex Then checked = isChecked
            If checked Then totalSum = totalSum + StringToMoney(lvParts.Items(i).SubItems(8).Text, 0)
        Next
        tbTotal.Text = MoneyToString(totalSum, "")
    End Sub
    ''' <summary>
    ''' A nonzero ExistingID skips project creation and writes the parts straight into that id.
    ''' Otherwise the parts go into the main project, a new alternate or a new component, depending
    ''' on action.
    ''' </summary>
    Private Sub AddTemplate(ByVal action As ProjectStandardForm.ViewTypes, Optional ByVal ExistingID As Long = 0)
        Dim i As Integer
        Dim newID As Long = CurrentState.ProjectId
        If ExistingID <> 0 Then newID = ExistingID

        ' Add project or alternate
        If Not ExistingID <> 0 Then
            If action = ProjectStandardForm.ViewTypes.Alternate Then
                Dim sql As String

                Dim lastAltTitle As String
                ' Takes the title of the alternate with the highest id under this project, and
                ' numbers the new one from it.
                lastAltTitle = Globals.DBHandle.QueryString("SELECT title FROM projects WHERE id = (SELECT MAX(id) AS id FROM projects WHERE is_alternate=-1 AND title LIKE 'A%' AND ref_project_id=" & CurrentState.ProjectId & ")")

                Dim newAltTitle As String = "A01"
                If lastAltTitle > "" Then
                    newAltTitle = lastAltTitle
                    ' The number after the letter is incremented and padded to two digits: "A07"
                    ' gives "A08", "A09" gives "A10", and "A99" gives "A100". A suffix that isn't
                    ' a number parses as 0, giving "A01".
                    newAltTitle = "A" & (StringToLong(newAltTitle.Substring(1), 0) + 1).ToString("0#")
                End If

                sql = "INSERT INTO projects (customer_id, title, description, project_date, is_alternate, is_component, ref_project_id, alternate_status_id) VALUES ("
                ' The template title becomes the description. The returned identity replaces
                ' newID, so the parts below attach to the new alternate.
                newID = Globals.DBHandle.ExecuteWithIdentity(sql & CurrentState.CustomerId & ",'" & newAltTitle & "'," & Globals.DBHandle.ToSqlNullStr(cbTemplates.Text) & ",'" & Date.Today & "', -1, 0, " & CurrentState.ProjectId & "," & cbAltStatus.SelectedId & ")")
            End If
            ' Add template as component and get component id
            If action = ProjectStandardForm.ViewTypes.Component Then
                Dim sql As String

                Dim lastComTitle As String
                ' Same numbering as alternates but with the C prefix; components get no status.
                lastComTitle = Globals.DBHandle.QueryString("SELECT title FROM projects WHERE id = (SELECT MAX(id) FROM projects WHERE is_component=TRUE AND title LIKE 'C%' AND ref_project_id=" & CurrentState.ProjectId & ")")

                Dim newComTitle As String = "C01"
                If lastComTitle > "" Then
                    newComTitle = lastComTitle
                    newComTitle = "C" & (StringToLong(newComTitle.Substring(1), 0) + 1).ToString("0#")
                End If

                sql = "INSERT INTO projects (customer_id, title, description, project_date, is_alternate, is_component, ref_project_id) VALUES ("
                newID = Globals.DBHandle.ExecuteWithIdentity(sql & CurrentState.CustomerId & ",'" & newComTitle & "'," & Globals.DBHandle.ToSqlNullStr(cbTemplates.Text) & ",'" & Date.Today & "', 0, -1, " & CurrentState.ProjectId & ")")
            End If
        End If

        ' Add parts to this component
        Dim sql2 As String
        sql2 = "INSERT INTO project_parts (project_id, part_id, qty, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, labor_rate, hourly_multiplier, material_multiplier, rough_hours, finish_hours) VALUES ("
        Dim row As DataRow
        Dim qty As String
        ' i walks PartsTable and lvParts together, relying on their shared order. Unchecked parts
        ' are skipped, and a blank quantity is stored as 0.
        For i = 0 To PartsTable.Rows.Count - 1
            ' Is this row checked?
            If lvParts.Items(i).Checked Then
                ' Get row of Parts table
                row = PartsTable.Rows(i)

                ' Get qty
                qty = lvParts.Items(i).SubItems(1).Text
                If qty = "" Then qty = "0"

                ' Do inserting
                Globals.DBHandle.Execute(sql2 & newID & "," & row("part_id") & ", " & qty & ", " & row("type_id") & ", " & row("is_subcontr_amount") & ", " & IIf(TypeOf row("unit_cost") Is System.DBNull, "null", row("unit_cost")) & ", " & Globals.DBHandle.ToSqlNullStr(CStr(row("labor_rate_letter"))) & ", " & IIf(TypeOf row("labor_rate") Is System.DBNull, "null", row("labor_rate")) & ", " & IIf(TypeOf row("install_hours") Is System.DBNull, "null", row("install_hours")) & ", " & IIf(TypeOf row("material_multiplier") Is System.DBNull, "null", row("material_multiplier")) & ", " & IIf(TypeOf row("rough_hours") Is System.DBNull, "null", row("rough_hours")) & ", " & IIf(TypeOf row("finish_hours") Is System.DBNull, "null", row("finish_hours")) & ")")
            End If
        Next i

        ' Update project markup if its neccessary
        Dim partsTotal As Decimal
        Dim partsTable2 As DataTable

        Dim proj As ProjectStandardForm = Navigator.GetPage(GetType(ProjectStandardForm))

        ' Markup is recomputed only when parts went into the main project or a new alternate. It
        ' uses all of that project's parts, not just the ones added now. For example, a parts
        ' total of 2000 at 15 percent stores a markup of 300.
        If action = ProjectStandardForm.ViewTypes.Alternate Then
            partsTable2 = Globals.DBHandle.GetDataTable("EXECUTE get_project_parts " & newID)

            partsTotal = partsTable2.Compute("SUM(total_cost)", "")
            Globals.DBHandle.Execute("UPDATE projects SET markup_percent=" & proj.CurrentMarkupPercent & ", markup = " & partsTotal * proj.CurrentMarkupPercent / 100 & " WHERE id=" & newID)
        End If
        If action = ProjectStandardForm.ViewTypes.Project Then
            partsTable2 = Globals.DBHandle.GetDataTable("EXECUTE get_project_parts " & newID)

            partsTotal = partsTable2.Compute("SUM(total_cost)", "")
            Globals.DBHandle.Execute("UPDATE projects SET markup_percent=" & proj.CurrentMarkupPercent & ", markup = " & partsTotal * proj.CurrentMarkupPercent / 100 & " WHERE id=" & newID)
        End If
    End Sub
    ''' <summary>
    ''' Reacts to broadcasts from other pages. A newly loaded project reruns InitInterfase so
    ''' titles, base bid and the component/alternate list follow it.
    ''' </summary>
    Public Overrides Sub Sync(ByVal action As Navigator.SyncMessage)
        If action = Navigator.SyncMessage.TemplateChanged Then
            PopulateTemplates()
        ElseIf action = Navigator.SyncMessage.ProjectLoaded Then
            InitInterfase()
        ElseIf action = Navigator.SyncMessage.RoundingChanged Then
            SetRounding()
        ElseIf action = Navigator.SyncMessage.AlternateAdded Or action = Navigator.SyncMessage.ComponentAdded Or action = Navigator.SyncMessage.AlternateRemoved Or action = Navigator.SyncMessage.ComponentRemoved Or action = Navigator.SyncMessage.AlternateChanged Or action = Navigator.SyncMessage.ComponentChanged Then
            PopulateCompsAlts()
        End If
    End Sub
    ''' <summary>
    ''' Each part's quantity is qty_fixed + qty_per × templateQty + templateQty / qty_every, with
    ''' null terms skipped, floored to a whole number. For example, with fixed 1, per 0.25, every 8
    ''' and a template quantity of 30: 1 + 7.5 + 3.75 = 12.25, stored as 12.
    ''' </summary>
    Private Sub CalcQuantities(ByVal templateQty As Double)
        Dim i As Integer

        Dim curQty As Double
        Dim row As DataRow

        For i = 0 To PartsTable.Rows.Count - 1
            curQty = 0
            row = PartsTable.Rows.Item(i)
            If Not row("qty_fixed") Is System.DBNull.Value Then curQty = curQty + CDbl(row("qty_fixed"))
            If Not row("qty_per") Is System.DBNull.Value Then curQty = curQty + CDbl(row("qty_per")) * templateQty
            ' A qty_every of 0 is skipped rather than divided by.
            If Not row("qty_every") Is System.DBNull.Value AndAlso CDbl(row("qty_every")) <> 0 Then curQty = curQty + templateQty / CDbl(row("qty_every"))

            ' MultiplyPart also refreshes the total, so the total is recomputed once per row.
            MultiplyPart(CInt(Math.Floor(curQty)), i)
        Next
    End Sub

    Private Sub cbTemplates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTemplates.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, and then no lookup is run.
        If cbTemplates.SelectedIndex > -1 Then
            PopulateParts(cbTemplates.SelectedId, False)
            PopulateInfo(cbTemplates.SelectedId)
        End If
    End Sub

    Public Sub Qty_Changing(ByVal e As EditableListView.ColumnChangeEventArgs)
        ' Integer.MinValue marks input that failed to parse. Input of exactly that value is also
        ' rejected.
        Dim newValue As Integer = StringToInt(e.NewValue, Integer.MinValue)
        If newValue > Integer.MinValue Then
            ' The edited row is taken from the selection, because bnChange only starts an edit
            ' when a row is selected.
            Dim rowIndex As Integer = lvParts.SelectedItems(0).Index
            Dim row As DataRow = PartsTable.Rows(rowIndex)
            MultiplyPart(newValue, rowIndex)
            lvParts.Items(rowIndex).EnsureVisible()
            lvParts.Items(rowIndex).Selected = True
            ' Writes back the parsed number, so the cell shows exactly the value used in the
            ' costs.
            e.NewValue = CStr(newValue)
        Else
            ' Cancelling keeps the previous quantity and costs in the row.
            e.Cancel = True
        End If
    End Sub

    Private Sub bnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnChange.Click
        If lvParts.SelectedItems.Count > 0 Then
            lvParts.SelectedItems(0).EnsureVisible()
            lvParts.BeginEdit(Nothing)
        End If
    End Sub

    Private Sub bnClearQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnClearQty.Click
        ' Blanks all quantities and costs but keeps the check marks.
        If cbTemplates.SelectedIndex > -1 Then ClearParts()
    End Sub

    Private Sub bnCalcQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCalcQty.Click
        If cbTemplates.SelectedIndex > -1 AndAlso PartsTable.Rows.Count > 0 Then
            CalcQuantities(StringToDouble(tbTypeQty.Text, 0))
            ' Rewrites the box with the parsed number, so unreadable input visibly becomes 0.
            tbTypeQty.Text = StringToDouble(tbTypeQty.Text, 0)
        End If
    End Sub

    Private Sub rbAsAlt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAsAlt.CheckedChanged
        ' A status only applies to a newly created alternate.
        cbAltStatus.Enabled = rbAsAlt.Checked
    End Sub

    Private Sub bnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnAdd.Click
        Dim action As Navigator.SyncMessage
        Dim CompAltID As Long = 0
        Dim viewType As ProjectStandardForm.ViewTypes

        If rbAsAlt.Checked Then
            viewType = ProjectStandardForm.ViewTypes.Alternate
            action = Navigator.SyncMessage.AlternateChanged
        ElseIf rbAsMain.Checked Then
            viewType = ProjectStandardForm.ViewTypes.Project
            action = Navigator.SyncMessage.ProjectPartChanged
        ElseIf rbAsCom.Checked Then
            viewType = ProjectStandardForm.ViewTypes.Component
            action = Navigator.SyncMessage.ComponentChanged
        ElseIf rbAsExistingAltComp.Checked Then
            ' An existing item is passed as a component with its id. Because the id is nonzero,
            ' AddTemplate creates nothing and doesn't update the markup.
            viewType = ProjectStandardForm.ViewTypes.Component
            action = Navigator.SyncMessage.ComponentChanged
            CompAltID = cbCompAltList.SelectedValue
        End If

        AddTemplate(viewType, CompAltID)
        ' Other pages are told to refresh before this page rebuilds its own base bid and
        ' component/alternate list.
        Navigator.SyncAll(action)

        InitInterfase()
    End Sub

    Private Sub lvParts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvParts.ItemCheck
        ' e.NewValue is the state the item is about to take, which its Checked property doesn't
        ' show yet.
        UpdateTotal(e.Index, e.NewValue)
    End Sub

    Private Sub rbAsExistingAltComp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAsExistingAltComp.CheckedChanged
        cbCompAltList.Enabled = rbAsExistingAltComp.Checked
    End Sub

    Private Sub PopulateCompsAlts()
        cbCompAltList.DisplayMember = "title"
        cbCompAltList.ValueMember = "id"
        ' The ids listed here are the ones bnAdd_Click passes to AddTemplate as ExistingID.
        cbCompAltList.DataSource = Globals.DBHandle.GetDataTable("EXECUTE get_project_alternates " & CurrentState.ProjectId)
    End Sub
End Class
