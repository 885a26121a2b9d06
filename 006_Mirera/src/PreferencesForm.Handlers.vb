Partial Public Class PreferencesForm
    Inherits PageControl

    ''' <summary>
    ''' Panels are chosen by the node's display text, so node captions must match the section names
    ''' SetVisible accepts, the same strings the buttons below pass.
    ''' </summary>
    Private Sub tvSection_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSection.AfterSelect
        SetVisible(e.Node.Text)
    End Sub

    ''' <summary>
    ''' A node that has children can never be selected itself: it is expanded, the selection is
    ''' cancelled and moved to its first child. That child raises BeforeSelect again, so selection
    ''' drops down to the first leaf, and AfterSelect then shows that leaf's panel.
    ''' </summary>
    Private Sub tvSection_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvSection.BeforeSelect
        If e.Node.Nodes.Count > 0 Then
            If Not e.Node.IsExpanded Then e.Node.Expand()
            e.Cancel = True
            e.Node.FirstNode.TreeView.SelectedNode = e.Node.FirstNode
        End If
    End Sub

#Region "Label Controls"

    Private Sub cbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFont.SelectedIndexChanged
        Try
            ' Only the family changes; the current point size is kept. If the selected value is
            ' not a usable family name, the exception is swallowed and the sample keeps its
            ' previous font.
            slSample.Font = New Font(New FontFamily(cbFont.SelectedValue.ToString), slSample.Font.SizeInPoints)
        Catch
        End Try
    End Sub

    Private Sub udFontSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udFontSize.ValueChanged
        ' Keeps the current family and takes the size from the spinner, whose Decimal value
        ' becomes the point size.
        slSample.Font = New Font(slSample.Font.FontFamily, udFontSize.Value)

    End Sub

    Private Sub bnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnColor.Click
        ' The dialog opens on the sample's current colour, and the sample only changes on OK, so
        ' cancelling leaves it as it was.
        dlgColor.Color = slSample.ForeColor
        If dlgColor.ShowDialog = Windows.Forms.DialogResult.OK Then slSample.ForeColor = dlgColor.Color
    End Sub

    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click
        SaveChanges()
    End Sub

#End Region

#Region "Image Folder Preferences"
    Private Sub btAddDefaultPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddDefaultPath.Click
        ' The dialog starts in the configured default image folder, and UpdateImage runs only when
        ' the user confirms a file.
        dlgOpenImage.InitialDirectory = CType(Config.Item("DefaultImageFolder"), String)
        If dlgOpenImage.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then UpdateImage(dlgOpenImage.FileName)
    End Sub
#End Region

#Region "Time Card Categories"
    Private Sub btDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelete.Click
        ' SelectedIndex -1 means nothing is selected, so nothing is asked or deleted.
        If lbCategories.SelectedIndex > -1 Then
            If MsgBox.Ask("Are you sure you want to delete the selected category?", Nothing) Then
                DeleteCategory(lbCategories.SelectedValue.ToString)
                ' The list is cleared and rebuilt from the stored categories, then the change is
                ' broadcast so other pages refresh their own category lists.
                ClearTimeCategories()
                PopulateTimeCategories()
                Navigator.SyncAll(Navigator.SyncMessage.TimeCategoryChanged)
            End If
        End If
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        AddCategory()
        ' The description box is emptied only after AddCategory has run.
        tbDesc.ResetText()
        ClearTimeCategories()
        PopulateTimeCategories()
        Navigator.SyncAll(Navigator.SyncMessage.TimeCategoryChanged)
    End Sub

    Private Sub cbCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Cleared first, so the sub-category list stays empty when no category is selected.
        ClearSubCategories()
        If cbCategories.SelectedIndex > -1 Then
            PopulateSubCategories(cbCategories.SelectedId)
        End If
    End Sub

    Private Sub btDeleteSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDeleteSub.Click
        If lbSubCategories.SelectedIndex > -1 Then
            If MsgBox.Ask("Are you sure you want to delete the selected sub-category?", Nothing) Then
                DeleteSubCategory(lbSubCategories.SelectedValue.ToString)
                ClearSubCategories()
                ' Unlike category changes, sub-category changes are not broadcast through
                ' Navigator.
                PopulateSubCategories(cbCategories.SelectedId)
            End If
        End If
    End Sub

    Private Sub btAddSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddSub.Click
        ' Both a part category and a parent category must be selected; the part category's value
        ' is then linked under the selected category's id.
        If lbPartCategories.SelectedIndex > -1 And cbCategories.SelectedIndex > -1 Then
            AddSubCategory(cbCategories.SelectedId, lbPartCategories.SelectedValue.ToString)
            ClearSubCategories()
            PopulateSubCategories(cbCategories.SelectedId)
        End If
    End Sub

    Private Sub btADCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btADCategory.Click
        ' Switches by section name, the same text the tree uses, without changing the tree's
        ' selection.
        SetVisible("Time Card Categories")
    End Sub
#End Region

    Private Sub bnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnBack.Click
        SetVisible("Time Card Editor")
    End Sub

    Private Sub pnHLR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnHLR.Paint

    End Sub
End Class
