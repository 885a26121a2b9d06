Imports Mirera.Controls
Imports DBManager


''' <summary>
''' Page for editing one template at a time. The template combo decides which template's info and
''' parts are loaded. The left side lists parts from the shared parts table so they can be added to
''' that template.
''' </summary>
Public Class TemplatesForm

    ''' <summary>
    ''' A one-row table for the selected template, bound to the title and description boxes and
    ''' saved by bnSave. PopulateTemplateParts and cbUnitTypes_SelectedIndexChanged read its
    ''' type_id, so a template must be loaded into it first.
    ''' </summary>
    Private TemplateInfoTable As SingleDataTable
    ''' <summary>
    ''' Every part with its category and type. The tree, the flat list and ShowPartInfo all read it,
    ''' and PopulateParts replaces it.
    ''' </summary>
    Private PartsTable As DataTable
    ''' <summary>
    ''' The selected template's parts and the grid's data source. Its modified rows are what
    ''' SaveQuantities writes back. It starts as an empty table, so the row count check in
    ''' bnSaveQty_Click works before any template is loaded.
    ''' </summary>
    Private TemplatePartsTable As New DataTable
    Private UnitTypesTable As DataTable
    ''' <summary>
    ''' Supplies the image list for both part views, the unit types for cbUnitTypes and the singular
    ''' and plural names for a type id. InitInterface replaces this instance.
    ''' </summary>
    Private PartTypesObj As New Mirera.GuiComponents.PartTypes

    ''' <summary>
    ''' The part last shown in the preview, which bnAddPart adds. 0 means none; Sync resets it to 0.
    ''' </summary>
    Private CurPartId As Long
    ''' <summary>
    ''' The loaded template's unit type, used for the template-side wording in FormatLabels. Only
    ''' PopulateTemplateInfo sets it, so picking a new type in cbUnitTypes does not change it.
    ''' </summary>
    Private TemplateTypeId As Long

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        InitInterface()
        ' InitInterface must run first, because the views need its image list and the unit type
        ' combo must have its list before a template's type is selected.
        PopulateTemplates()
        PopulateParts()
        ' Starts in the tree view, matching rbTree being checked in the designer.
        SwtchPartView(True)
    End Sub

    Private Sub InitInterface()

        PartTypesObj = New Mirera.GuiComponents.PartTypes()

        tvParts.ImageList = PartTypesObj.ImagesList
        lvParts.SmallImageList = PartTypesObj.ImagesList

        cbUnitTypes.BeginUpdate()
        cbUnitTypes.DisplayMember = "plural"
        cbUnitTypes.ValueMember = "id"
        ' DisplayMember and ValueMember are set before DataSource so the combo binds to them once.
        cbUnitTypes.DataSource = PartTypesObj.DataSource
        cbUnitTypes.EndUpdate()

        ' CR LF puts "Part" on a second line of the button.
        bnAddPart.Text = "Add" & ChrW(13) & ChrW(10) & "Part"

    End Sub

    Private Sub PopulateParts()

        ' Both part views are rebuilt below from this freshly loaded table.
        PartsTable = Database.Parts.Table

        'populating lvParts
        cbCategories.Populate(cbCategories.SelectedId, "All Categories")

        'populating tvParts
        PopulateTreeView()

    End Sub

    Private Sub PopulateTemplates(Optional ByVal selectedId As String = "")

        cbTemplates.Populate(selectedId)
        ' An empty id means no template is selected. The preview and add panels are hidden so a
        ' part cannot be added without a template.
        If cbTemplates.SelectedId = "" Then
            pnPartPreview.Visible = False
            pnAddPart.Visible = False
        End If

    End Sub

    Private Sub PopulateTemplateInfo(ByVal tplId As String)

        ' A string comparison, true for any non-empty id.
        If tplId > "" Then

            TemplateInfoTable = DBHandle.GetSingleDataTable("templates", "id=" & tplId, "*", "")
            ' SaveQuantities sets the same flag on its own table before calling SaveToDatabase.
            TemplateInfoTable.Columns.Item("id").AutoIncrement = True

            ' Old bindings are cleared first; WinForms throws if a second binding targets the same
            ' Text property.
            tbTitle.DataBindings.Clear()
            tbTitle.DataBindings.Add(New ColumnBinding("Text", TemplateInfoTable, "title"))

            tbDescription.DataBindings.Clear()
            tbDescription.DataBindings.Add(New ColumnBinding("Text", TemplateInfoTable, "description"))

            ' The combo shows the stored type. Its change handler writes to the row only when the
            ' value differs, so this does not alter the row.
            cbUnitTypes.SelectedId = TemplateInfoTable.Rows(0).Item("type_id")
            TemplateTypeId = TemplateInfoTable.Rows(0).Item("type_id")

        Else

            tbTitle.DataBindings.Clear()
            tbTitle.Text = ""

            tbDescription.DataBindings.Clear()
            tbDescription.Text = ""

            ' With no template the combo goes back to its first entry. Its handler does nothing
            ' while no template is selected.
            cbUnitTypes.SelectedIndex = 0

        End If

    End Sub

    Private Sub PopulateTemplateParts(ByVal tplId As String)

        gvParts.SuspendLayout()

        If tplId > "" Then

            ' The returned columns must match the grid's mapping names (category_title,
            ' part_title, plural, qty_*) and template_part_id, which bnDeletePart_Click reads.
            TemplatePartsTable = DBHandle.GetDataTable("EXECUTE get_template_parts " & tplId, True, False)

            chPartQtyFixed.HeaderText = "Fixed #" & Environment.NewLine & "of Units"
            ' The headers take the template's unit type from TemplateInfoTable, so
            ' PopulateTemplateInfo must already have loaded this template.
            ' cbTemplates_SelectedIndexChanged keeps that order.
            chPartQtyPer.HeaderText = "Units per" & Environment.NewLine & PartTypesObj.SingularText(TemplateInfoTable.Rows(0).Item("type_id"))
            chPartQtyEvery.HeaderText = "1 Unit every" & Environment.NewLine & "X " & PartTypesObj.PluralText(TemplateInfoTable.Rows(0).Item("type_id"))

            gvParts.DataSource = TemplatePartsTable
            ' bnSaveQty is pointed at each newly loaded table and watches only the three quantity
            ' columns.
            bnSaveQty.WatchChanges(Nothing, TemplatePartsTable, New String() {"qty_fixed", "qty_per", "qty_every"}, DataRowState.Unchanged)

        Else
            gvParts.DataSource = Nothing
        End If

        gvParts.ResumeLayout()

    End Sub

    Private Sub PopulateFlatView(ByVal categoryId As String)

        ' An empty category id gives an empty filter, and Select("") returns every row, which
        ' covers "All Categories".
        Dim preRows() As DataRow = PartsTable.Select(IIf(categoryId = "", "", "category_id=" & categoryId))
        Dim item As GuiComponents.UniqueListViewItem

        lvParts.BeginUpdate()
        lvParts.Items.Clear()

        For Each row As DataRow In preRows

            ' The flat list drops deleted parts inside the loop, while the tree drops them in its
            ' Select filter.
            If Not row.Item("deleted") Then

                ' The id is kept as the text of the Long part_id. For example, a numeric 12
                ' becomes "12".
                item = New GuiComponents.UniqueListViewItem(CStr(CLng(row.Item("part_id"))))
                ' type_id is also the image index into PartTypesObj.ImagesList.
                item.ImageIndex = row.Item("type_id")
                item.Text = row.Item("part_title")

                lvParts.Items.Add(item)

            End If
        Next

        lvParts.EndUpdate()

    End Sub

    Private Sub PopulateTreeView()

        Dim r As DataRow
        Dim node As TreeNode
        Dim catId, preCatId As Long
        Dim preNode As TreeNode

        Dim preRows() As DataRow = PartsTable.Select("deleted=FALSE")

        tvParts.Nodes.Clear()

        For Each r In preRows

            catId = r.Item("category_id")

            ' A new category node starts whenever category_id differs from the previous row's, so
            ' rows must arrive grouped by category. For example, categories 3, 3, 5, 3 give three
            ' top-level nodes, with category 3 appearing twice.
            If preCatId = catId Then

                node = preNode

            Else

                node = New TreeNode(r.Item("category_title"))

                tvParts.Nodes.Add(node)

            End If

            ' Parts are always PartTreeNode leaves under a category node, which
            ' tvParts_AfterSelect relies on.
            node.Nodes.Add(New PartTreeNode(r.Item("part_id"), r.Item("part_title"), r.Item("type_id")))

            preNode = node
            preCatId = catId

        Next

    End Sub

    ''' <summary>
    ''' Both panels share the same location and size, so bringing one to the front hides the other.
    ''' </summary>
    Private Sub SwtchPartView(ByVal isTree As Boolean)

        If isTree Then
            pnTreeView.BringToFront()
        Else
            pnFlatView.BringToFront()
        End If

    End Sub

    Private Sub ShowPartInfo(ByVal id As Long)

        ' 0 means show the current part again, as bnSave_Click does after saving.
        If id = 0 Then
            id = CurPartId
        End If

        ' The panels appear only when a template is selected. They stay visible until Sync or an
        ' empty template list hides them.
        If Not pnPartPreview.Visible And cbTemplates.SelectedIndex > -1 Then
            pnPartPreview.Show()
            pnAddPart.Show()
        End If

        ' The part must exist in PartsTable, or indexing the empty result throws.
        Dim partInfoRow As DataRow = PartsTable.Select("part_id=" & id)(0)
        Dim pluralText As String = PartTypesObj.PluralText(partInfoRow.Item("type_id"))
        Dim singularText As String = PartTypesObj.SingularText(partInfoRow.Item("type_id"))

        slPartTitle.Text = partInfoRow.Item("part_title")
        slPartType.Text = pluralText

        FormatLabels(singularText, pluralText)

        ' CurPartId is set only after the part was found and the labels were built.
        CurPartId = id

    End Sub

    ''' <summary>
    ''' Part-side words come from the arguments and template-side words from TemplateTypeId. For
    ''' example, plural "Boxes" with template singular "Room" gives "No. of boxes per room of
    ''' template ".
    ''' </summary>
    Private Sub FormatLabels(ByVal singular As String, ByVal plural As String)

        Dim m1, m2, m3, m4, tplSingular_, tplPlural_ As String
        tplSingular_ = PartTypesObj.SingularText(TemplateTypeId).ToLower
        tplPlural_ = PartTypesObj.PluralText(TemplateTypeId).ToLower
        m1 = "Fixed no. of " & plural.ToLower
        m2 = "No. of " & plural.ToLower & " per " & tplSingular_ & " of template "
        m3 = "Add one " & singular.ToLower & " every"
        m4 = tplPlural_ & " of template"

        slQty1.Text = m1
        slQty2.Text = m2
        slQty3.Text = m3
        slQty4.Text = m4

    End Sub

    Private Sub AddPartToTemplate(ByVal templateId As Long, ByVal partId As Long)

        Dim qf, qt, qe As String

        qf = Formats.StringToDouble(tbQtyFixed.Text, Nothing)
        qt = Formats.StringToDouble(tbQtyPer.Text, Nothing)
        qe = Formats.StringToDouble(tbQtyEvery.Text, Nothing)

        ' A quantity of 0 is inserted as SQL NULL, so an unused rule shows blank in the grid,
        ' whose NullText is empty. For example, fixed 2, per 0, every 0 inserts 2,NULL,NULL.
        qf = IIf(qf = 0, "NULL", qf)
        qt = IIf(qt = 0, "NULL", qt)
        qe = IIf(qe = 0, "NULL", qe)

        DBHandle.Execute("INSERT INTO template_parts(template_id, part_id, qty_fixed, qty_per, qty_every)VALUES(" & templateId & "," & partId & "," & qf & "," & qt & "," & qe & ")")

    End Sub

    Private Sub DeleteTemplatePart(ByVal templatePartId As Long)
        DBHandle.Execute("DELETE FROM template_parts WHERE id=" & templatePartId)
    End Sub

    ''' <summary>
    ''' Only category and part changes matter here. The preview is hidden and CurPartId cleared
    ''' because the shown part may be gone, and the grid is reloaded because its titles come from
    ''' the parts data.
    ''' </summary>
    Public Overrides Sub Sync(ByVal action As Mirera.Navigator.SyncMessage)

        If action = Navigator.SyncMessage.CategoryChanged Or _
            action = Navigator.SyncMessage.PartChanged Then

            PopulateParts()
            CurPartId = 0
            pnPartPreview.Visible = False
            pnAddPart.Visible = False
            PopulateTemplateParts(cbTemplates.SelectedId)

        End If
    End Sub

    Private Sub SaveQuantities(ByVal templateId As Long)

        Dim partsChangesTable As DataTable
        Dim partsSingleTable As SingleDataTable
        Dim i, max As Integer

        ' Loads this template's stored rows, then copies each modified grid row's id and
        ' quantities into the loaded row at the same position.
        partsSingleTable = DBHandle.GetSingleDataTable("template_parts", "template_id=" & templateId, "id, qty_fixed, qty_per, qty_every", "")
        ' GetChanges returns Nothing when no row was modified, and then nothing is saved.
        partsChangesTable = TemplatePartsTable.GetChanges(DataRowState.Modified)

        If Not partsChangesTable Is Nothing Then

            'saving changes
            max = partsChangesTable.Rows.Count - 1
            For i = 0 To max
                partsSingleTable.Rows(i).Item("id") = partsChangesTable.Rows(i).Item("template_part_id")
                partsSingleTable.Rows(i).Item("qty_fixed") = partsChangesTable.Rows(i).Item("qty_fixed")
                partsSingleTable.Rows(i).Item("qty_per") = partsChangesTable.Rows(i).Item("qty_per")
                partsSingleTable.Rows(i).Item("qty_every") = partsChangesTable.Rows(i).Item("qty_every")
            Next

            partsSingleTable.Columns("id").AutoIncrement = True
            partsSingleTable.SaveToDatabase(0)

        End If

    End Sub

    Private Function CreateTemplate() As Long

        Dim templateId As Long

        ' A new template always starts titled "New Template" with type_id 1. The new identity is
        ' returned so it can be selected.
        templateId = DBHandle.ExecuteWithIdentity("INSERT INTO templates (title, type_id) VALUES ('New Template', 1)")

        Return templateId
    End Function

    Private Function CreateDuplicateTemplate(ByVal templateId As Long) As Long

        Dim newTemplateId As Long

        ' The row is copied with " - Duplicate" appended, so "Deck" becomes "Deck - Duplicate".
        ' Its part rows are then copied under the new id.
        newTemplateId = DBHandle.ExecuteWithIdentity("INSERT INTO templates (title, description, type_id) SELECT title + ' - Duplicate', description, type_id FROM templates WHERE id=" & templateId)
        DBHandle.Execute("INSERT INTO template_parts(template_id, part_id, qty_fixed, qty_per, qty_every) SELECT " & newTemplateId & " AS template_id, part_id, qty_fixed, qty_per, qty_every FROM template_parts WHERE template_id=" & templateId)

        Return newTemplateId
    End Function

    Private Sub tvParts_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvParts.AfterSelect
        ' Category nodes always get at least one child, so a node without children is a
        ' PartTreeNode and the cast holds.
        If e.Node.Nodes.Count = 0 And cbTemplates.SelectedId > "" Then
            ShowPartInfo(DirectCast(e.Node, PartTreeNode).Id)
        End If
    End Sub

    Private Sub lvParts_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvParts.Resize
        ' Keeps the single column 30 pixels narrower than the list.
        lvParts.Columns(0).Width = lvParts.Width - 30
    End Sub

    Private Sub cbCategories_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCategories.SelectedIndexChanged
        ' Skips the -1 index seen while the combo is repopulated.
        If cbCategories.SelectedIndex > -1 Then
            PopulateFlatView(cbCategories.SelectedId)
        End If
    End Sub

    Private Sub rbTree_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTree.CheckedChanged
        ' rbFlat and rbTree share a container, so checking either one changes rbTree.Checked and
        ' this single handler covers both.
        SwtchPartView(rbTree.Checked)
    End Sub

    Private Sub lvParts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvParts.SelectedIndexChanged
        If lvParts.SelectedItems.Count > 0 Then
            ShowPartInfo(DirectCast(lvParts.SelectedItems(0), GuiComponents.UniqueListViewItem).Id)
        End If
    End Sub

    Private Sub bnAddPart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnAddPart.Click

        If cbTemplates.SelectedIndex > -1 Then
            ' pnAddPart is shown only by ShowPartInfo, so CurPartId normally holds the previewed
            ' part.
            AddPartToTemplate(cbTemplates.SelectedId, CurPartId)
            PopulateTemplateParts(cbTemplates.SelectedId)
            Navigator.SyncAll(Navigator.SyncMessage.TemplatePartChanged)
        End If

    End Sub

    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click

        ' Pushes pending edits from the bound text boxes into the row; without this the last typed
        ' value may not be saved.
        Me.BindingContext(TemplateInfoTable).EndCurrentEdit()
        TemplateInfoTable.SaveToDatabase(0)
        ' The same id is reselected so the renamed title appears while the template stays
        ' selected.
        PopulateTemplates(cbTemplates.SelectedId)
        If CurPartId > 0 Then
            ShowPartInfo(CurPartId)
        End If

        Navigator.SyncAll(Navigator.SyncMessage.TemplateInfoChanged)

    End Sub

    Private Sub bnDeletePart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnDeletePart.Click

        If gvParts.CurrentRowIndex > -1 Then
            ' Indexing the table by the grid's row index assumes the row order matches, which the
            ' disabled grid sorting keeps.
            If TemplatePartsTable.Rows(gvParts.CurrentRowIndex).Item("template_part_id").ToString > "" Then
                If MsgBox.Ask("Are you sure you want to delete selected part from the template?", Nothing) Then
                    DeleteTemplatePart(TemplatePartsTable.Rows(gvParts.CurrentRowIndex).Item("template_part_id"))
                    PopulateTemplateParts(cbTemplates.SelectedId)
                    Navigator.SyncAll(Navigator.SyncMessage.TemplatePartChanged)
                End If
            End If
        End If

    End Sub

    Private Sub cbTemplates_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTemplates.SelectedIndexChanged

        ' Info must load before parts, because PopulateTemplateParts reads TemplateInfoTable.
        PopulateTemplateInfo(cbTemplates.SelectedId)
        bnSave.WatchChanges(New Control() {cbUnitTypes, tbDescription, tbTitle}, Nothing, Nothing, DataRowState.Unchanged)

        PopulateTemplateParts(cbTemplates.SelectedId)

    End Sub

    Private Sub bnDeleteTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnDeleteTemplate.Click

        If cbTemplates.SelectedIndex > -1 Then
            If MsgBox.Ask("Are you sure you want to delete selected template?", Nothing) Then
                DBAction.DeleteTemplate(cbTemplates.SelectedId)
                PopulateTemplates()
                ' Called directly to reload info and parts for whatever the repopulated combo now
                ' selects.
                cbTemplates_SelectedIndexChanged(sender, e)
                Navigator.SyncAll(Navigator.SyncMessage.TemplateChanged)
            End If
        End If

    End Sub

    Private Sub bnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnNew.Click

        Dim templateId As Long = CreateTemplate()

        ' Passing the new id selects the new template in the list.
        PopulateTemplates(templateId)
        Navigator.SyncAll(Navigator.SyncMessage.TemplateChanged)

    End Sub

    Private Sub bnDuplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnDuplicate.Click

        Dim templateId As Long

        If cbTemplates.SelectedIndex > -1 Then
            gvParts.SetDataBinding(Nothing, Nothing)
            templateId = CreateDuplicateTemplate(cbTemplates.SelectedId)

            PopulateTemplates(templateId)
            Navigator.SyncAll(Navigator.SyncMessage.TemplateChanged)
        End If

    End Sub

    Private Sub cbUnitTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUnitTypes.SelectedIndexChanged
        If cbTemplates.SelectedIndex > -1 Then
            If TemplateInfoTable.Rows(0).Item("type_id") <> cbUnitTypes.SelectedId Then
                ' The new type reaches the database only when bnSave saves. TemplateTypeId and the
                ' labels keep the old type until a reload.
                TemplateInfoTable.Rows(0).Item("type_id") = cbUnitTypes.SelectedId
            End If
        End If
    End Sub

    Private Sub bnSaveQty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnSaveQty.Click

        If cbTemplates.SelectedIndex > -1 And TemplatePartsTable.Rows.Count > 0 Then

            SaveQuantities(cbTemplates.SelectedId)
            PopulateTemplateParts(cbTemplates.SelectedId)

        End If

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub


    ''' <summary>
    ''' The type is used for both image indexes, so the icon does not change when the node is
    ''' selected.
    ''' </summary>
    Private Class PartTreeNode
        Inherits TreeNode

        Public Id As Long

        Public Sub New(ByVal id As Long, ByVal title As String, ByVal type As Integer)
            MyBase.New(title)
            MyBase.ImageIndex = type
            MyBase.SelectedImageIndex = type
            Me.Id = id
        End Sub
    End Class

    Public Class DataGridTableStyle11
        Inherits System.Windows.Forms.DataGridTableStyle

        Public IsInited As Boolean = False

        ''' <summary>
        ''' Header font changes reach the base class only while IsInited is False.
        ''' </summary>
        Protected Overrides Sub OnHeaderFontChanged(ByVal e As System.EventArgs)

            If Not IsInited Then
                MyBase.OnHeaderFontChanged(e)
                IsInited = False
            End If
        End Sub
    End Class

    Private Sub TemplatesForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim s As Font = DataGridTableStyle1.HeaderFont

        ' Header grows by 14 points, for example 8.25 to 22.25, and IsInited is still False so the
        ' base applies it. Setting IsInited next means the restore to the original size below is
        ' not passed on.
        DataGridTableStyle1.HeaderFont = New Font(s.FontFamily, s.Size + 14.0, s.Style, s.Unit, CType(0, Byte))

        Me.DataGridTableStyle1.IsInited = True

        DataGridTableStyle1.HeaderFont = New Font(s.FontFamily, s.Size, s.Style, s.Unit, CType(0, Byte))

    End Sub

    Private Sub gvParts_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles gvParts.Navigate

    End Sub
End Class
