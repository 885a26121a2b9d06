Imports System.Data
Imports System.Math
Imports Mirera.GuiComponents
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class ProjectStandardForm
    Inherits Mirera.PageControl

    Public Enum ViewTypes
        Project
        Alternate
        Component
    End Enum

    ''' <summary>
    ''' The node's image doubles as its type, and the same index is used when selected so the icon
    ''' does not change on selection.
    ''' </summary>
    Private Class PartTreeNode
        Inherits System.Windows.Forms.TreeNode

        Public Id As Long

        Public Sub New(ByVal nodeId As Long, ByVal title As String, ByVal type As Integer)
            MyBase.New(title)
            Me.ImageIndex = type
            Me.SelectedImageIndex = type
            Me.Id = nodeId
        End Sub
    End Class
    ''' <summary>
    ''' Only leaf nodes show part info; every node that can be a leaf must be a PartTreeNode or the
    ''' cast fails.
    ''' </summary>
    Private Sub tvParts_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvParts.AfterSelect
        If e.Node.Nodes.Count = 0 Then
            ShowPartInfo(CType(e.Node, PartTreeNode).Id, False)
        End If
    End Sub

    Private Sub lvParts_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvParts.Resize
        ' Lets the single column fill the list, leaving a 30-pixel margin.
        lvParts.Columns(0).Width = lvParts.Width - 30
    End Sub

    Private Sub cbCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCategories.SelectedIndexChanged
        ' SelectedIndex is -1 while the combo is cleared or being filled, and that case is
        ' skipped.
        If (cbCategories.SelectedIndex > -1) Then
            PopulateFlatView(cbCategories.SelectedId)
        End If
    End Sub

    Private Sub rbTree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTree.CheckedChanged
        SwtchPartView(rbTree.Checked)
    End Sub

    Private Sub lvParts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvParts.SelectedIndexChanged
        If (lvParts.SelectedItems.Count > 0) Then
            ShowPartInfo(CLng(CType(lvParts.SelectedItems(0), UniqueListViewItem).Id), False)
        End If
    End Sub

    Private Sub tbQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbQty.TextChanged
        ' Redraws the part info on every keystroke in the quantity box, passing id 0 and True
        ' instead of a selected id.
        ShowPartInfo(0, True)
    End Sub

    Private Sub bnAddPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnAddPart.Click

        bnSave.SuspendWatch()
        ' The part is added and synced before the save so the saved totals include it; the new row
        ' is scrolled into view last, once everything else has run.
        Dim partId As Long = AddPartToProject()
        SendSync(Navigator.SyncMessage.ProjectPartChanged)
        bnSave_Click(sender, e)
        bnSave.ResumeWatch()
        EnsurePartRowVisible(partId)
    End Sub

    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click
        ' Commits any pending edit in bound controls to the row first; otherwise the values
        ' written below could be overwritten or lost.
        BindingContext(ProjectInfoTable).EndCurrentEdit()
        If ViewType = ViewTypes.Project Then
            ProjectInfoTable.Rows(0)("markup") = Formats.StringToMoney(tbMarkup.Text, 0)
            ProjectInfoTable.Rows(0)("markup_percent") = Formats.StringToMoney(udPercentMarkup.Value, 0)
        ElseIf ViewType = ViewTypes.Alternate Then
            ProjectInfoTable.Rows(0)("alternate_status_id") = CType(cbAltStatus.SelectedId, Long)
            ProjectInfoTable.Rows(0)("markup") = Formats.StringToMoney(tbMarkup.Text, 0)
            ProjectInfoTable.Rows(0)("markup_percent") = Formats.StringToMoney(udPercentMarkup.Value, 0)
            ' An alternate that was saved as a component gets a fresh alternate title.
            If ViewTypeOrigin = ViewTypes.Component Then
                ProjectInfoTable.Rows(0)("title") = getNextAltTitle()
            End If
            slHeader.Text = "Alternate"
        ElseIf ViewType = ViewTypes.Component Then
            If ViewTypeOrigin = ViewTypes.Alternate Then
                ProjectInfoTable.Rows(0)("title") = getNextComTitle()
                ' For status 3 the project page's markup percent becomes the cost-weighted average
                ' of both percents. For example, this total 1000 at 10% and the project total 4000
                ' at 20% gives (10000+80000)/5000 = 18.
                Select Case ProjectInfoTable.Rows(0)("alternate_status_id")
                    Case 3
                        Dim form As ProjectStandardForm
                        form = Navigator.GetPage(GetType(ProjectStandardForm))
                        If CurrentTotal + form.CurrentTotal <> 0 Then
                            form.CurrentMarkupPercent = Formats.StringToInt((CurrentTotal * CurrentMarkupPercent + form.CurrentTotal * form.CurrentMarkupPercent) / (CurrentTotal + form.CurrentTotal), 0)
                        End If
                End Select
            End If
            ' Components carry no status or markup, so these fields are nulled whatever they held.
            ProjectInfoTable.Rows(0)("alternate_status_id") = DBNull.Value
            ProjectInfoTable.Rows(0)("markup") = DBNull.Value
            ProjectInfoTable.Rows(0)("markup_percent") = DBNull.Value
            slHeader.Text = "Component"
        End If
        ProjectInfoTable.Rows(0)("is_alternate") = CBool(rbAlternate.Checked)
        ProjectInfoTable.Rows(0)("is_component") = CBool(rbComponent.Checked)
        ProjectInfoTable.SaveToDatabase(0)
        bnSave.Enabled = False
        CurrentState.ProjectId = CurrentState.ProjectId
        MainForm.This.SetTitle()
        MarkupChanged = False
        SendSync(Navigator.SyncMessage.ProjectInfoChanged)
        ' From here on this saved type is the baseline for the next conversion check.
        ViewTypeOrigin = ViewType

    End Sub

    Public Sub Qty_Changing(ByVal e As EditableListView.ColumnChangeEventArgs)
        ' -1234567890 is a sentinel for text that does not parse; such input leaves the list and
        ' database untouched.
        Dim quantity As Long = Formats.StringToLong(e.NewValue, -1234567890)
        If quantity <> -1234567890 Then
            ' Quantities beyond ±9,999,999 are not written, but the list is still reloaded, so the
            ' old value reappears.
            If Math.Abs(quantity) <= 9999999 Then
                DBHandle.Execute("UPDATE project_parts SET qty=" & quantity & " WHERE id=" & CLng(CType(lvDetails.Items(e.EditedRowIndex), UniqueListViewItem).Id))
            End If
            bnSave.SuspendWatch()
            PopulateData(False, True)
            bnSave_Click(New Object, New EventArgs)
            bnSave.ResumeWatch()
            SendSync(Navigator.SyncMessage.ProjectPartChanged)
            lvDetails.Items(e.EditedRowIndex).Selected = True
            lvDetails.Items(e.EditedRowIndex).EnsureVisible()
        End If
        ' The edit is always cancelled because the list has already been reloaded from the
        ' database; the new value is shown through that reload, not through the edit itself.
        e.Cancel = True
    End Sub

    Private Sub rbDetails_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pnDetailSelector.Visible = rbDetails.Checked
        chbMaterial.Visible = rbDetails.Checked
        chbLabor.Visible = rbDetails.Checked
        chbSubCont.Visible = rbDetails.Checked
        chbPartN.Visible = rbDetails.Checked
        chbSupplierN.Visible = rbDetails.Checked
        chbCategory.Visible = rbDetails.Checked
        chbTotal.Visible = rbDetails.Checked
        chbQty.Visible = rbDetails.Checked
        chbDesc.Visible = rbDetails.Checked
        bnViewTable.Visible = rbDetails.Checked

        pnSummarySelector.Visible = Not rbDetails.Checked

        ' The totals panel follows the Total column checkbox in detail mode, and the alternate
        ' counts follow the summary checkbox in summary mode.
        If (ViewType = ViewTypes.Project) Then
            pnProjectTotals.Visible = rbDetails.Checked And chbTotal.Checked
        End If
        If (ViewType = ViewTypes.Project) Then
            pnProjectAltCounts.Visible = Not rbDetails.Checked And chbTotalSum.Checked
        End If

        ' BringToFront order sets the z-order: the list goes first, so the panels brought forward
        ' after it stay on top of it.
        If rbDetails.Checked Then
            lvDetails.BringToFront()
            If (ViewType = ViewTypes.Project) Then
                pnProjectCounts.BringToFront()
            Else
                pnProjectTotals.Visible = chbTotal.Checked
            End If
            pnDelCh.BringToFront()
            pnDetailSelector.BringToFront()
        Else
            lvSummary.BringToFront()
            If (ViewType = ViewTypes.Project) Then
                pnProjectAltCounts.BringToFront()
            Else
                pnProjectTotals.Visible = chbTotalSum.Checked
            End If
            pnDelCh.BringToFront()
            pnSummarySelector.BringToFront()
        End If

        ' Delete and change act on lvDetails rows, so they are disabled while the summary list is
        ' shown.
        bnDelete.Enabled = rbDetails.Checked
        bnChange.Enabled = rbDetails.Checked

    End Sub

    Private Sub tbMarkup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Recomputes the percent from the typed amount, then the totals, on every keystroke.
        UpdatePercent(False)
        PopulateTotalsFromMarkup()
        MarkupChanged = True
    End Sub

    Private Sub tbMarkup_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMarkup.Leave
        ' Reformats the amount as money, e.g. "150" becomes "$150.00". If that changes the text,
        ' TextChanged fires again and sets MarkupChanged.
        tbMarkup.Text = Formats.MoneyToString(Formats.StringToMoney(tbMarkup.Text, 0), "$0.00")
    End Sub

    Private Sub udPercentMarkup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' PercentChanging is set by tbMarkup_LostFocus so its own change to the percent does not
        ' recompute the amount; the flag is cleared after one event either way.
        If Not PercentChanging Then
            UpdateMarkup()
            PopulateTotalsFromMarkup()
            MarkupChanged = True
        End If
        PercentChanging = False
    End Sub

    Private Sub bnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDelete.Click
        Dim count As Integer = lvDetails.SelectedItems.Count
        If count > 0 Then
            If MsgBox.Ask("Are you sure you want to delete selected part" & IIf(count = 1, "", "s") & " from project?", Nothing) Then
                ' Remembers the first selected position so a nearby row can be selected after the
                ' reload.
                Dim index As Integer = lvDetails.SelectedItems(0).Index
                For Each item As UniqueListViewItem In lvDetails.SelectedItems
                    DeleteProjectPart(CLng(item.Id))
                Next
                bnSave.SuspendWatch()
                PopulateData(False, True)
                bnSave_Click(sender, e)
                bnSave.ResumeWatch()
                SendSync(Navigator.SyncMessage.ProjectPartChanged)
                ' If that position is now past the end, it steps back by the number deleted. For
                ' example, with five rows and rows 3 and 4 deleted, index 3 becomes 1.
                If index >= lvDetails.Items.Count Then
                    index = index - count
                End If
                If index >= 0 Then
                    lvDetails.Items(index).Selected = True
                    lvDetails.Items(index).EnsureVisible()
                End If
            End If
        End If
    End Sub

    Private Sub bnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnChange.Click
        If lvDetails.SelectedItems.Count > 0 Then
            lvDetails.SelectedItems(0).EnsureVisible()
            lvDetails.BeginEdit(Nothing)
        End If
    End Sub

    Private Sub bnEditAlt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnEditAlt.Click
        If lvAlts.SelectedItems.Count > 0 Then
            ' Looks the row up by list position, relying on lvAlts and ProjectAltsTable having the
            ' same order.
            Dim is_component As Integer = ProjectAltsTable.Rows(lvAlts.SelectedItems(0).Index)("is_component")
            If is_component = 0 Then
                ' The id is set on the target page before it is shown, so the page can load that
                ' alternate or component.
                AlternateForm.AltId = CLng(CType(lvAlts.SelectedItems(0), UniqueListViewItem).Id)
                Navigator.ShowPage(GetType(AlternateForm), True)
            Else
                ComponentForm.AltId = CLng(CType(lvAlts.SelectedItems(0), UniqueListViewItem).Id)
                Navigator.ShowPage(GetType(ComponentForm), True)
            End If
        End If
    End Sub

    Private Sub bnDeleteAlt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDeleteAlt.Click
        If lvAlts.SelectedItems.Count > 0 Then
            Dim altId As Long = CLng(CType(lvAlts.SelectedItems(0), UniqueListViewItem).Id)
            ' Reads the flag by id, not by position, so it works whatever the row order.
            Dim is_component As Boolean = CBool(ProjectAltsTable.Compute("MAX(is_component)", "id=" & altId))
            Dim str As String = "Are you sure you want to delete selected "
            str &= IIf(is_component, "component?", "alternate?")
            If MsgBox.Ask(str, Nothing) Then
                DBAction.DeleteProject(CType(lvAlts.SelectedItems(0), UniqueListViewItem).Id)
                PopulateAlts()
                PopulateTotals(False)
                ' Both the removed and changed messages are sent, removed first.
                If is_component Then
                    SendSync(Navigator.SyncMessage.ComponentRemoved)
                    SendSync(Navigator.SyncMessage.ComponentChanged)
                Else
                    SendSync(Navigator.SyncMessage.AlternateRemoved)
                    SendSync(Navigator.SyncMessage.AlternateChanged)
                End If
            End If
        End If
    End Sub

    Private Sub bnAddAlt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnAddAlt.Click
        CreateProjectAlt()
    End Sub

    Private Sub bnAddCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnAddCom.Click
        CreateProjectCom()
    End Sub

    Private Sub bnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnClose.Click
        ' Set before HidePage so it is already true while the page is being hidden.
        CloseCalled = True
        Navigator.HidePage(Me.GetType, True)
    End Sub

    Private Sub ProjectStandardForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Removing before adding keeps each handler attached only once, even if Load runs again.
        RemoveHandler tbMarkup.TextChanged, AddressOf tbMarkup_TextChanged
        RemoveHandler udPercentMarkup.TextChanged, AddressOf udPercentMarkup_TextChanged
        AddHandler tbMarkup.TextChanged, AddressOf tbMarkup_TextChanged
        AddHandler udPercentMarkup.TextChanged, AddressOf udPercentMarkup_TextChanged
        bnSave.Enabled = False
    End Sub

    Private Sub bnTimeCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnTimeCard.Click
        TimeCardTotalsForm.ProjectId = ProjectId
        Navigator.ShowPage(GetType(TimeCardTotalsForm), True)
    End Sub

    ''' <summary>
    ''' Derives the percent from amount over total, e.g. 150 / 1000 * 100 = 15. Math.Round uses
    ''' banker's rounding, so 12.5 becomes 12. A zero total leaves the percent as it is and avoids
    ''' dividing by zero.
    ''' </summary>
    Private Sub tbMarkup_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMarkup.LostFocus

        If Formats.StringToDouble(tbTotal.Text, 0) = 0 Then Exit Sub
        Dim percent As String = CStr(Round(Formats.StringToDouble(tbMarkup.Text, 0) / Formats.StringToDouble(tbTotal.Text, 0) * 100))
        ' The percent is written only when it differs, so PercentChanging is raised only when a
        ' change event will follow to clear it.
        If CDbl(percent) <> udPercentMarkup.Value Then
            PercentChanging = True
            udPercentMarkup.Value = CDec(percent)
        End If

    End Sub

    ''' <summary>
    ''' Switching type is an unsaved edit, so it enables Save; the change is only stored by
    ''' bnSave_Click.
    ''' </summary>
    Private Sub rbAlternate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlternate.CheckedChanged
        pnAltStatus.Visible = rbAlternate.Checked
        bnSave.Enabled = True
        ' Both radio handlers derive ViewType from rbAlternate, so the result is the same
        ' whichever one fires last.
        ViewType = IIf(rbAlternate.Checked, ViewTypes.Alternate, ViewTypes.Component)
        slBaseBid.Text = "Alt. Bid:"
        slPercent.Show()
        slBaseBid.Show()
        slMarkup.Show()
        tbMarkup.Show()
        tbBaseBid.Show()
        udPercentMarkup.Show()
        bnDuplicate.Text = "   Duplicate Alternate..."

    End Sub

    Private Sub rbComponent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbComponent.CheckedChanged
        ' Components have no markup or bid, so those controls are hidden and the status panel
        ' follows rbAlternate.
        pnAltStatus.Visible = rbAlternate.Checked
        bnSave.Enabled = True
        ViewType = IIf(rbAlternate.Checked, ViewTypes.Alternate, ViewTypes.Component)
        slPercent.Hide()
        slBaseBid.Hide()
        slMarkup.Hide()
        tbMarkup.Hide()
        tbBaseBid.Hide()
        udPercentMarkup.Hide()
        bnDuplicate.Text = "   Duplicate Component..."
    End Sub

    ' fix small flicker

    Private Sub bnViewTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnViewTable.Click, bnViewTable2.Click
        ' The flag is cleared while the page is being shown, so a nested click during ShowPage is
        ' ignored.
        If reportShowOk = True Then
            reportShowOk = False
            callCount += 1
            If callCount = 1 Then
                Cursor = Cursors.WaitCursor
            End If
            Navigator.ShowPage(GetType(PrintingForm), True)
            If callCount = 1 Then
                Cursor = Cursors.Default
            End If
            reportShowOk = True
        End If
    End Sub

    Private Sub bnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnRefresh.Click
        ' Button2 makes "No" the default, because the refresh overwrites every part's price and
        ' cannot be undone.
        Dim changePrices As DialogResult = MessageBox.Show("Are you sure you want to refresh the prices? " & vbCrLf & _
          "This action will replace the current pricing information with the information that is defined in the Parts Tool. " & vbCrLf & _
          "This is performed for all parts in this estimate and cannot be undone.", "Refresh Prices", _
          MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.ServiceNotification)
        If changePrices = DialogResult.Yes Then
            Cursor.Current = Cursors.AppStarting
            ' Prices are replaced in the database first, then the list is reloaded, then Save runs
            ' so the saved totals use the new prices.
            RefreshPrices()
            PopulateData(False, True)
            bnSave.PerformClick()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub bnDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDuplicate.Click

        ' Any open duplicate dialog is closed and disposed before a new modal one is made, so only
        ' one exists at a time.
        If Not DuplicateProjectForm.This Is Nothing AndAlso Not DuplicateProjectForm.This.IsDisposed Then
            DuplicateProjectForm.This.Close()
            DuplicateProjectForm.This.Dispose()
        End If

        Dim dupForm As DuplicateProjectForm

        ' Stays 0 unless the status selection passes the numeric check.
        Dim srcAltId As Long = 0

        If (Char.IsNumber(cbAltStatus.SelectedId)) Then
            srcAltId = Convert.ToInt32(cbAltStatus.SelectedId)
        End If

        ' The cast requires both ViewTypes enums to list Project, Alternate and Component in the
        ' same order.
        dupForm = New DuplicateProjectForm(Me.ProjectId, CType(Me.ViewType, DuplicateProjectForm.ViewTypes), srcAltId)
        dupForm.ShowDialog()
    End Sub

    Private Sub chbQty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub chbTotalSum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The Tag holds "name;width". A checkbox without a Tag is ignored.
        If CType(sender, CheckBox).Tag Is Nothing Then
            Exit Sub
        End If
        Dim tg As String = CType(sender, CheckBox).Tag.ToString()
        Dim recs() As String = tg.Split(";")
        ' For a project, the summary checkbox drives the alternate counts panel; every other case
        ' drives the totals panel.
        If ViewType = ViewTypes.Project And sender Is chbTotalSum Then
            pnProjectAltCounts.Visible = chbTotalSum.Checked
        Else
            pnProjectTotals.Visible = CType(sender, CheckBox).Checked
        End If

        Dim sw As ColumnHeader
        ' Here the column is chosen by which checkbox fired, not by the name in the Tag.
        If sender Is chbTotalSum Then
            sw = ColumnHeader10
        ElseIf sender Is chbTotal Then
            sw = chTotalCost
        Else
            Exit Sub
        End If

        ' Checking restores the saved width. Unchecking first saves the current width, e.g.
        ' "ColumnHeader10;85" at width 120 becomes "ColumnHeader10;120", then hides the column at
        ' width 0.
        If CType(sender, CheckBox).Checked = True Then
            sw.Width = CInt(recs(1))
        Else
            recs(1) = sw.Width.ToString
            CType(sender, CheckBox).Tag = Join(recs, ";")
            sw.Width = 0
        End If

    End Sub


    ''' <summary>
    ''' Handles every column checkbox through its Tag "name;width", where the name picks the column
    ''' header and the width is the one to restore.
    ''' </summary>
    Private Sub CheckBoxForSumHandler(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles chbSubCost.CheckedChanged, chbFinHrs.CheckedChanged, chbMaterialSum.CheckedChanged, _
       chbRlHrs.CheckedChanged, chbCoCost.CheckedChanged, chbLabHrs.CheckedChanged, chbSubCont.CheckedChanged, _
       chbSupplierN.CheckedChanged, chbPartN.CheckedChanged, chbDesc.CheckedChanged, chbCategory.CheckedChanged, chbQty.CheckedChanged, chbMaterial.CheckedChanged, chbLabor.CheckedChanged

        If CType(sender, CheckBox).Tag Is Nothing Then
            Exit Sub
        End If
        Dim tg As String = CType(sender, CheckBox).Tag.ToString()
        Dim recs() As String = tg.Split(";")
        ' A Tag without a ";" width part, or with an unknown name, changes nothing.
        If recs.Length > 1 Then
            Dim cName As String = recs(0)
            Dim sw As ColumnHeader
            If cName = "ColumnHeader4" Then
                sw = ColumnHeader4
            ElseIf cName = "ColumnHeader11" Then
                sw = ColumnHeader11
            ElseIf cName = "ColumnHeader7" Then
                sw = ColumnHeader7
            ElseIf cName = "ColumnHeader8" Then
                sw = ColumnHeader8
            ElseIf cName = "ColumnHeader12" Then
                sw = ColumnHeader12
            ElseIf cName = "ColumnHeader16" Then
                sw = ColumnHeader16
            ElseIf cName = "ColumnHeader9" Then
                sw = ColumnHeader9
            ElseIf cName = "chQty" Then
                sw = chQty
            ElseIf cName = "chCategory" Then
                sw = chCategory
            ElseIf cName = "chDescription" Then
                sw = chDescription
            ElseIf cName = "chPartCost" Then
                sw = chPartCost
            ElseIf cName = "chMaterialCost" Then
                sw = chMaterialCost
            ElseIf cName = "chLaborCost" Then
                sw = chLaborCost

            Else
                Exit Sub
            End If

            ' The same save-and-restore as the totals checkbox. The width is written back into the
            ' Tag before being zeroed, so checking again restores the last visible width, not the
            ' designer width.
            If CType(sender, CheckBox).Checked = True Then
                sw.Width = CInt(recs(1))
            Else
                recs(1) = sw.Width.ToString
                CType(sender, CheckBox).Tag = Join(recs, ";")
                sw.Width = 0
            End If
        End If
    End Sub
End Class
