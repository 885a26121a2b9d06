Partial Class TemplatesForm
    Inherits PageControl

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BLabel3 As Mirera.BLabel
    Friend WithEvents rbFlat As System.Windows.Forms.RadioButton
    Friend WithEvents rbTree As System.Windows.Forms.RadioButton
    Friend WithEvents pnFlatView As System.Windows.Forms.Panel
    Friend WithEvents lvParts As Mirera.EditableListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnTreeView As System.Windows.Forms.Panel
    Friend WithEvents tvParts As Mirera.BTreeView
    Friend WithEvents pnMainContent As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnLeftContent As System.Windows.Forms.Panel
    Friend WithEvents BLabel8 As Mirera.BLabel
    Friend WithEvents tbDescription As Mirera.BTextBox
    Friend WithEvents bnSave As Mirera.BButtonSave
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents bnNew As Mirera.BButtonNew
    Friend WithEvents bnDeleteTemplate As Mirera.BButtonDel
    Friend WithEvents lb2 As Mirera.BLabel
    Friend WithEvents BLabel2 As Mirera.BLabel
    Friend WithEvents cbTemplates As Mirera.GuiComponents.TemplatesComboBox
    Friend WithEvents cbUnitTypes As Mirera.BComboBox
    Friend WithEvents tbTitle As Mirera.BTextBox
    Friend WithEvents cbCategories As Mirera.GuiComponents.PartCategoriesComboBox
    Friend WithEvents DataGridTableStyle1 As TemplatesForm.DataGridTableStyle11
    Friend WithEvents DataGridTextBoxColumn1 As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents chPartQtyFixed As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents chPartQtyPer As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents chPartQtyEvery As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents gvParts As VelvaRex.GridView
    Friend WithEvents bnDeletePart As Mirera.BButtonDel
    Friend WithEvents bnDuplicate As Mirera.BButtonDuplicate
    Friend WithEvents bnSaveQty As Mirera.BButtonSave
    Friend WithEvents pnRightPanel As System.Windows.Forms.Panel
    Friend WithEvents slQty4 As Mirera.BLabel
    Friend WithEvents slQty3 As Mirera.BLabel
    Friend WithEvents tbQtyPer As Mirera.BTextBox
    Friend WithEvents slQty1 As Mirera.BLabel
    Friend WithEvents tbQtyFixed As Mirera.BTextBox
    Friend WithEvents slQty2 As Mirera.BLabel
    Friend WithEvents slPartTitle As Mirera.BLabel
    Friend WithEvents pnPartPreview As System.Windows.Forms.Panel
    Friend WithEvents slPartType As Mirera.BLabel
    Friend WithEvents BLabel5 As Mirera.BLabel
    Friend WithEvents BLabel4 As Mirera.BLabel
    Friend WithEvents gbQtyFormula As System.Windows.Forms.GroupBox
    Friend WithEvents tbQtyEvery As Mirera.BTextBox
    Friend WithEvents bnAddPart As Mirera.BButtonNewLarge
    Friend WithEvents pnAddPart As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.BLabel3 = New Mirera.BLabel
        Me.rbFlat = New System.Windows.Forms.RadioButton
        Me.rbTree = New System.Windows.Forms.RadioButton
        Me.pnLeftContent = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnTreeView = New System.Windows.Forms.Panel
        Me.tvParts = New Mirera.BTreeView
        Me.pnFlatView = New System.Windows.Forms.Panel
        Me.cbCategories = New Mirera.GuiComponents.PartCategoriesComboBox
        Me.lvParts = New Mirera.EditableListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.pnPartPreview = New System.Windows.Forms.Panel
        Me.slPartType = New Mirera.BLabel
        Me.BLabel5 = New Mirera.BLabel
        Me.BLabel4 = New Mirera.BLabel
        Me.gbQtyFormula = New System.Windows.Forms.GroupBox
        Me.tbQtyEvery = New Mirera.BTextBox
        Me.slQty4 = New Mirera.BLabel
        Me.slQty3 = New Mirera.BLabel
        Me.tbQtyPer = New Mirera.BTextBox
        Me.slQty1 = New Mirera.BLabel
        Me.tbQtyFixed = New Mirera.BTextBox
        Me.slQty2 = New Mirera.BLabel
        Me.slPartTitle = New Mirera.BLabel
        Me.pnMainContent = New System.Windows.Forms.Panel
        Me.pnRightPanel = New System.Windows.Forms.Panel
        Me.bnSaveQty = New Mirera.BButtonSave
        Me.gvParts = New VelvaRex.GridView
        Me.DataGridTableStyle1 = New Mirera.TemplatesForm.DataGridTableStyle11
        Me.DataGridTextBoxColumn1 = New VelvaRex.GridViewTextBoxColumn
        Me.DataGridTextBoxColumn2 = New VelvaRex.GridViewTextBoxColumn
        Me.DataGridTextBoxColumn3 = New VelvaRex.GridViewTextBoxColumn
        Me.chPartQtyFixed = New VelvaRex.GridViewTextBoxColumn
        Me.chPartQtyPer = New VelvaRex.GridViewTextBoxColumn
        Me.chPartQtyEvery = New VelvaRex.GridViewTextBoxColumn
        Me.bnDeletePart = New Mirera.BButtonDel
        Me.pnAddPart = New System.Windows.Forms.Panel
        Me.bnAddPart = New Mirera.BButtonNewLarge
        Me.BLabel8 = New Mirera.BLabel
        Me.tbDescription = New Mirera.BTextBox
        Me.bnSave = New Mirera.BButtonSave
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.bnDuplicate = New Mirera.BButtonDuplicate
        Me.cbUnitTypes = New Mirera.BComboBox
        Me.cbTemplates = New Mirera.GuiComponents.TemplatesComboBox
        Me.BLabel2 = New Mirera.BLabel
        Me.tbTitle = New Mirera.BTextBox
        Me.lb2 = New Mirera.BLabel
        Me.bnNew = New Mirera.BButtonNew
        Me.bnDeleteTemplate = New Mirera.BButtonDel
        Me.BLabel1 = New Mirera.BLabel
        Me.pnLeftContent.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnTreeView.SuspendLayout()
        Me.pnFlatView.SuspendLayout()
        Me.pnPartPreview.SuspendLayout()
        Me.gbQtyFormula.SuspendLayout()
        Me.pnMainContent.SuspendLayout()
        Me.pnRightPanel.SuspendLayout()
        CType(Me.gvParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnAddPart.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BLabel3
        '
        Me.BLabel3.Location = New System.Drawing.Point(64, 8)
        Me.BLabel3.Name = "BLabel3"
        Me.BLabel3.Size = New System.Drawing.Size(72, 24)
        Me.BLabel3.TabIndex = 41
        Me.BLabel3.Text = "Part View:"
        Me.BLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbFlat
        '
        Me.rbFlat.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbFlat.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbFlat.Location = New System.Drawing.Point(136, 8)
        Me.rbFlat.Name = "rbFlat"
        Me.rbFlat.Size = New System.Drawing.Size(80, 24)
        Me.rbFlat.TabIndex = 6
        Me.rbFlat.Text = "Flat"
        Me.rbFlat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'rbTree
        '
        Me.rbTree.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbTree.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbTree.Checked = True
        Me.rbTree.Location = New System.Drawing.Point(216, 8)
        Me.rbTree.Name = "rbTree"
        Me.rbTree.Size = New System.Drawing.Size(80, 24)
        Me.rbTree.TabIndex = 7
        Me.rbTree.TabStop = True
        Me.rbTree.Text = "Tree"
        Me.rbTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pnLeftContent
        '
        Me.pnLeftContent.Controls.Add(Me.Panel3)
        Me.pnLeftContent.Controls.Add(Me.pnTreeView)
        Me.pnLeftContent.Controls.Add(Me.pnFlatView)
        Me.pnLeftContent.Controls.Add(Me.pnPartPreview)
        Me.pnLeftContent.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnLeftContent.Location = New System.Drawing.Point(0, 0)
        Me.pnLeftContent.Name = "pnLeftContent"
        Me.pnLeftContent.Size = New System.Drawing.Size(304, 728)
        Me.pnLeftContent.TabIndex = 47
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rbFlat)
        Me.Panel3.Controls.Add(Me.rbTree)
        Me.Panel3.Controls.Add(Me.BLabel3)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(304, 33)
        Me.Panel3.TabIndex = 0
        '
        'pnTreeView
        '
        Me.pnTreeView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnTreeView.Controls.Add(Me.tvParts)
        Me.pnTreeView.Location = New System.Drawing.Point(0, 32)
        Me.pnTreeView.Name = "pnTreeView"
        Me.pnTreeView.Size = New System.Drawing.Size(304, 408)
        Me.pnTreeView.TabIndex = 48
        '
        'tvParts
        '
        Me.tvParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvParts.HideSelection = False
        Me.tvParts.ImageIndex = -1
        Me.tvParts.Location = New System.Drawing.Point(8, 8)
        Me.tvParts.Name = "tvParts"
        Me.tvParts.SelectedImageIndex = -1
        Me.tvParts.Size = New System.Drawing.Size(296, 392)
        Me.tvParts.TabIndex = 40
        '
        'pnFlatView
        '
        Me.pnFlatView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnFlatView.Controls.Add(Me.cbCategories)
        Me.pnFlatView.Controls.Add(Me.lvParts)
        Me.pnFlatView.Location = New System.Drawing.Point(0, 32)
        Me.pnFlatView.Name = "pnFlatView"
        Me.pnFlatView.Size = New System.Drawing.Size(304, 408)
        Me.pnFlatView.TabIndex = 46
        '
        'cbCategories
        '
        Me.cbCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategories.Location = New System.Drawing.Point(8, 8)
        Me.cbCategories.Name = "cbCategories"
        Me.cbCategories.SelectedId = ""
        Me.cbCategories.Size = New System.Drawing.Size(296, 24)
        Me.cbCategories.TabIndex = 19
        '
        'lvParts
        '
        Me.lvParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvParts.AutoArrange = False
        Me.lvParts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvParts.FullRowSelect = True
        Me.lvParts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvParts.HideSelection = False
        Me.lvParts.Location = New System.Drawing.Point(8, 40)
        Me.lvParts.MultiSelect = False
        Me.lvParts.Name = "lvParts"
        Me.lvParts.Size = New System.Drawing.Size(296, 360)
        Me.lvParts.TabIndex = 18
        Me.lvParts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Parts"
        Me.ColumnHeader1.Width = 220
        '
        'pnPartPreview
        '
        Me.pnPartPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnPartPreview.Controls.Add(Me.slPartType)
        Me.pnPartPreview.Controls.Add(Me.BLabel5)
        Me.pnPartPreview.Controls.Add(Me.BLabel4)
        Me.pnPartPreview.Controls.Add(Me.gbQtyFormula)
        Me.pnPartPreview.Controls.Add(Me.slPartTitle)
        Me.pnPartPreview.Location = New System.Drawing.Point(0, 440)
        Me.pnPartPreview.Name = "pnPartPreview"
        Me.pnPartPreview.Size = New System.Drawing.Size(304, 259)
        Me.pnPartPreview.TabIndex = 50
        Me.pnPartPreview.Visible = False
        '
        'slPartType
        '
        Me.slPartType.Location = New System.Drawing.Point(85, 40)
        Me.slPartType.Name = "slPartType"
        Me.slPartType.Size = New System.Drawing.Size(120, 24)
        Me.slPartType.TabIndex = 66
        Me.slPartType.Text = "Unit Type"
        Me.slPartType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel5
        '
        Me.BLabel5.Location = New System.Drawing.Point(8, 40)
        Me.BLabel5.Name = "BLabel5"
        Me.BLabel5.Size = New System.Drawing.Size(80, 24)
        Me.BLabel5.TabIndex = 65
        Me.BLabel5.Text = "Unit Type:"
        Me.BLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel4
        '
        Me.BLabel4.Location = New System.Drawing.Point(8, 4)
        Me.BLabel4.Name = "BLabel4"
        Me.BLabel4.Size = New System.Drawing.Size(80, 24)
        Me.BLabel4.TabIndex = 64
        Me.BLabel4.Text = "Description:"
        Me.BLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbQtyFormula
        '
        Me.gbQtyFormula.Controls.Add(Me.tbQtyEvery)
        Me.gbQtyFormula.Controls.Add(Me.slQty4)
        Me.gbQtyFormula.Controls.Add(Me.slQty3)
        Me.gbQtyFormula.Controls.Add(Me.tbQtyPer)
        Me.gbQtyFormula.Controls.Add(Me.slQty1)
        Me.gbQtyFormula.Controls.Add(Me.tbQtyFixed)
        Me.gbQtyFormula.Controls.Add(Me.slQty2)
        Me.gbQtyFormula.Location = New System.Drawing.Point(8, 72)
        Me.gbQtyFormula.Name = "gbQtyFormula"
        Me.gbQtyFormula.Size = New System.Drawing.Size(288, 138)
        Me.gbQtyFormula.TabIndex = 63
        Me.gbQtyFormula.TabStop = False
        Me.gbQtyFormula.Text = "Part Quantity Formula"
        '
        'tbQtyEvery
        '
        Me.tbQtyEvery.BackColor = System.Drawing.SystemColors.Window
        Me.tbQtyEvery.Location = New System.Drawing.Point(196, 74)
        Me.tbQtyEvery.MaxLength = 4
        Me.tbQtyEvery.Name = "tbQtyEvery"
        Me.tbQtyEvery.Size = New System.Drawing.Size(80, 22)
        Me.tbQtyEvery.TabIndex = 62
        Me.tbQtyEvery.Text = ""
        '
        'slQty4
        '
        Me.slQty4.Location = New System.Drawing.Point(195, 97)
        Me.slQty4.Name = "slQty4"
        Me.slQty4.Size = New System.Drawing.Size(88, 31)
        Me.slQty4.TabIndex = 61
        Me.slQty4.Text = "lin. feet of template"
        '
        'slQty3
        '
        Me.slQty3.Location = New System.Drawing.Point(195, 24)
        Me.slQty3.Name = "slQty3"
        Me.slQty3.Size = New System.Drawing.Size(88, 48)
        Me.slQty3.TabIndex = 60
        Me.slQty3.Text = "Add one " & PartTypesObj.SingularText(5) & " every"
        Me.slQty3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbQtyPer
        '
        Me.tbQtyPer.BackColor = System.Drawing.SystemColors.Window
        Me.tbQtyPer.Location = New System.Drawing.Point(100, 74)
        Me.tbQtyPer.MaxLength = 4
        Me.tbQtyPer.Name = "tbQtyPer"
        Me.tbQtyPer.Size = New System.Drawing.Size(80, 22)
        Me.tbQtyPer.TabIndex = 59
        Me.tbQtyPer.Text = ""
        '
        'slQty1
        '
        Me.slQty1.Location = New System.Drawing.Point(11, 24)
        Me.slQty1.Name = "slQty1"
        Me.slQty1.Size = New System.Drawing.Size(80, 48)
        Me.slQty1.TabIndex = 56
        Me.slQty1.Text = "Fixed no. of " & PartTypesObj.PluralText(5)
        Me.slQty1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbQtyFixed
        '
        Me.tbQtyFixed.BackColor = System.Drawing.SystemColors.Window
        Me.tbQtyFixed.Location = New System.Drawing.Point(12, 74)
        Me.tbQtyFixed.MaxLength = 4
        Me.tbQtyFixed.Name = "tbQtyFixed"
        Me.tbQtyFixed.Size = New System.Drawing.Size(72, 22)
        Me.tbQtyFixed.TabIndex = 54
        Me.tbQtyFixed.Text = ""
        '
        'slQty2
        '
        Me.slQty2.Location = New System.Drawing.Point(99, 16)
        Me.slQty2.Name = "slQty2"
        Me.slQty2.Size = New System.Drawing.Size(88, 56)
        Me.slQty2.TabIndex = 57
        Me.slQty2.Text = "No. of " & PartTypesObj.PluralText(5) & " per lin. feet of template "
        Me.slQty2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'slPartTitle
        '
        Me.slPartTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.slPartTitle.Location = New System.Drawing.Point(86, 8)
        Me.slPartTitle.Name = "slPartTitle"
        Me.slPartTitle.Size = New System.Drawing.Size(218, 32)
        Me.slPartTitle.TabIndex = 43
        Me.slPartTitle.Text = "Part description Part description Part description Part description"
        Me.slPartTitle.UseMnemonic = False
        '
        'pnMainContent
        '
        Me.pnMainContent.Controls.Add(Me.pnRightPanel)
        Me.pnMainContent.Controls.Add(Me.pnLeftContent)
        Me.pnMainContent.Location = New System.Drawing.Point(0, 144)
        Me.pnMainContent.Name = "pnMainContent"
        Me.pnMainContent.Size = New System.Drawing.Size(983, 728)
        Me.pnMainContent.TabIndex = 48
        '
        'pnRightPanel
        '
        Me.pnRightPanel.Controls.Add(Me.bnSaveQty)
        Me.pnRightPanel.Controls.Add(Me.gvParts)
        Me.pnRightPanel.Controls.Add(Me.bnDeletePart)
        Me.pnRightPanel.Controls.Add(Me.pnAddPart)
        Me.pnRightPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnRightPanel.Location = New System.Drawing.Point(304, 0)
        Me.pnRightPanel.Name = "pnRightPanel"
        Me.pnRightPanel.Size = New System.Drawing.Size(679, 728)
        Me.pnRightPanel.TabIndex = 50
        '
        'bnSaveQty
        '
        Me.bnSaveQty.Enabled = False
        Me.bnSaveQty.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSaveQty.Location = New System.Drawing.Point(6, 440)
        Me.bnSaveQty.Name = "bnSaveQty"
        Me.bnSaveQty.Size = New System.Drawing.Size(136, 25)
        Me.bnSaveQty.TabIndex = 61
        Me.bnSaveQty.Text = "    Save Quantities"
        '
        'gvParts
        '
        Me.gvParts.AllowAdd = False
        Me.gvParts.AllowDelete = False
        Me.gvParts.AllowSorting = False
        Me.gvParts.BackgroundColor = System.Drawing.SystemColors.Window
        Me.gvParts.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.gvParts.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvParts.CaptionForeColor = System.Drawing.SystemColors.WindowText
        Me.gvParts.CaptionText = "Phone Numbers:"
        Me.gvParts.CaptionVisible = False
        Me.gvParts.DataMember = ""
        Me.gvParts.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gvParts.Location = New System.Drawing.Point(6, 8)
        Me.gvParts.Name = "gvParts"
        Me.gvParts.RowHeaderWidth = 20
        Me.gvParts.Size = New System.Drawing.Size(675, 424)
        Me.gvParts.TabIndex = 62
        Me.gvParts.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.ColumnHeadersVisible = False
        Me.DataGridTableStyle1.DataGrid = Me.gvParts
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.chPartQtyFixed, Me.chPartQtyPer, Me.chPartQtyEvery})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = ""
        Me.DataGridTableStyle1.RowHeaderWidth = 20
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Category"
        Me.DataGridTextBoxColumn1.MappingName = "category_title"
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.SelectRowOnCellFocus = True
        Me.DataGridTextBoxColumn1.Width = 125
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Description"
        Me.DataGridTextBoxColumn2.MappingName = "part_title"
        Me.DataGridTextBoxColumn2.ReadOnly = True
        Me.DataGridTextBoxColumn2.SelectRowOnCellFocus = True
        Me.DataGridTextBoxColumn2.Width = 205
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Unit " & Microsoft.VisualBasic.ChrW(13) & Microsoft.VisualBasic.ChrW(10) & "Type"
        Me.DataGridTextBoxColumn3.MappingName = "plural"
        Me.DataGridTextBoxColumn3.ReadOnly = True
        Me.DataGridTextBoxColumn3.SelectRowOnCellFocus = True
        Me.DataGridTextBoxColumn3.Width = 60
        '
        'chPartQtyFixed
        '
        Me.chPartQtyFixed.Format = "#0.0###"
        Me.chPartQtyFixed.FormatInfo = Nothing
        Me.chPartQtyFixed.MappingName = "qty_fixed"
        Me.chPartQtyFixed.NullText = ""
        Me.chPartQtyFixed.SelectRowOnCellFocus = True
        Me.chPartQtyFixed.Width = 70
        '
        'chPartQtyPer
        '
        Me.chPartQtyPer.Format = "#0.0###"
        Me.chPartQtyPer.FormatInfo = Nothing
        Me.chPartQtyPer.MappingName = "qty_per"
        Me.chPartQtyPer.NullText = ""
        Me.chPartQtyPer.SelectRowOnCellFocus = True
        Me.chPartQtyPer.Width = 80
        '
        'chPartQtyEvery
        '
        Me.chPartQtyEvery.Format = ""
        Me.chPartQtyEvery.FormatInfo = Nothing
        Me.chPartQtyEvery.MappingName = "qty_every"
        Me.chPartQtyEvery.NullText = ""
        Me.chPartQtyEvery.SelectRowOnCellFocus = True
        Me.chPartQtyEvery.Width = 90
        '
        'bnDeletePart
        '
        Me.bnDeletePart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDeletePart.Location = New System.Drawing.Point(158, 440)
        Me.bnDeletePart.Name = "bnDeletePart"
        Me.bnDeletePart.Size = New System.Drawing.Size(114, 26)
        Me.bnDeletePart.TabIndex = 63
        Me.bnDeletePart.Text = "    Remove Part"
        '
        'pnAddPart
        '
        Me.pnAddPart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnAddPart.Controls.Add(Me.bnAddPart)
        Me.pnAddPart.Location = New System.Drawing.Point(0, 520)
        Me.pnAddPart.Name = "pnAddPart"
        Me.pnAddPart.Size = New System.Drawing.Size(95, 128)
        Me.pnAddPart.TabIndex = 51
        Me.pnAddPart.Visible = False
        '
        'bnAddPart
        '
        Me.bnAddPart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnAddPart.Location = New System.Drawing.Point(8, 40)
        Me.bnAddPart.Name = "bnAddPart"
        Me.bnAddPart.Size = New System.Drawing.Size(64, 40)
        Me.bnAddPart.TabIndex = 51
        Me.bnAddPart.Text = "Add Part"
        Me.bnAddPart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BLabel8
        '
        Me.BLabel8.Location = New System.Drawing.Point(416, 56)
        Me.BLabel8.Name = "BLabel8"
        Me.BLabel8.Size = New System.Drawing.Size(136, 24)
        Me.BLabel8.TabIndex = 39
        Me.BLabel8.Text = "Description:"
        Me.BLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDescription
        '
        Me.tbDescription.BackColor = System.Drawing.SystemColors.Window
        Me.tbDescription.Location = New System.Drawing.Point(416, 80)
        Me.tbDescription.Multiline = True
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbDescription.Size = New System.Drawing.Size(568, 56)
        Me.tbDescription.TabIndex = 38
        Me.tbDescription.Text = ""
        '
        'bnSave
        '
        Me.bnSave.Enabled = False
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(904, 32)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(80, 25)
        Me.bnSave.TabIndex = 390
        Me.bnSave.Text = "    Save"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.bnDuplicate)
        Me.Panel1.Controls.Add(Me.cbUnitTypes)
        Me.Panel1.Controls.Add(Me.cbTemplates)
        Me.Panel1.Controls.Add(Me.BLabel2)
        Me.Panel1.Controls.Add(Me.tbTitle)
        Me.Panel1.Controls.Add(Me.lb2)
        Me.Panel1.Controls.Add(Me.bnNew)
        Me.Panel1.Controls.Add(Me.bnDeleteTemplate)
        Me.Panel1.Controls.Add(Me.BLabel1)
        Me.Panel1.Controls.Add(Me.BLabel8)
        Me.Panel1.Controls.Add(Me.tbDescription)
        Me.Panel1.Controls.Add(Me.bnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(992, 144)
        Me.Panel1.TabIndex = 49
        '
        'bnDuplicate
        '
        Me.bnDuplicate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDuplicate.Location = New System.Drawing.Point(208, 64)
        Me.bnDuplicate.Name = "bnDuplicate"
        Me.bnDuplicate.Size = New System.Drawing.Size(136, 25)
        Me.bnDuplicate.TabIndex = 53
        Me.bnDuplicate.Text = "    Add Duplicate"
        '
        'cbUnitTypes
        '
        Me.cbUnitTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUnitTypes.Location = New System.Drawing.Point(80, 104)
        Me.cbUnitTypes.Name = "cbUnitTypes"
        Me.cbUnitTypes.SelectedId = ""
        Me.cbUnitTypes.Size = New System.Drawing.Size(112, 24)
        Me.cbUnitTypes.TabIndex = 52
        '
        'cbTemplates
        '
        Me.cbTemplates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTemplates.Location = New System.Drawing.Point(8, 32)
        Me.cbTemplates.Name = "cbTemplates"
        Me.cbTemplates.SelectedId = ""
        Me.cbTemplates.Size = New System.Drawing.Size(336, 24)
        Me.cbTemplates.TabIndex = 1
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(8, 104)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(72, 24)
        Me.BLabel2.TabIndex = 50
        Me.BLabel2.Text = "Unit Type:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbTitle
        '
        Me.tbTitle.BackColor = System.Drawing.SystemColors.Window
        Me.tbTitle.Location = New System.Drawing.Point(416, 32)
        Me.tbTitle.Name = "tbTitle"
        Me.tbTitle.Size = New System.Drawing.Size(472, 22)
        Me.tbTitle.TabIndex = 47
        Me.tbTitle.Text = ""
        '
        'lb2
        '
        Me.lb2.Location = New System.Drawing.Point(416, 8)
        Me.lb2.Name = "lb2"
        Me.lb2.Size = New System.Drawing.Size(97, 24)
        Me.lb2.TabIndex = 48
        Me.lb2.Text = "Title:"
        Me.lb2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bnNew
        '
        Me.bnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnNew.Location = New System.Drawing.Point(8, 64)
        Me.bnNew.Name = "bnNew"
        Me.bnNew.Size = New System.Drawing.Size(80, 26)
        Me.bnNew.TabIndex = 43
        Me.bnNew.Text = "    New "
        '
        'bnDeleteTemplate
        '
        Me.bnDeleteTemplate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDeleteTemplate.Location = New System.Drawing.Point(104, 64)
        Me.bnDeleteTemplate.Name = "bnDeleteTemplate"
        Me.bnDeleteTemplate.Size = New System.Drawing.Size(88, 26)
        Me.bnDeleteTemplate.TabIndex = 44
        Me.bnDeleteTemplate.Text = "    Delete"
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(8, 16)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(128, 12)
        Me.BLabel1.TabIndex = 42
        Me.BLabel1.Text = "Templates:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TemplatesForm
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnMainContent)
        Me.Name = "TemplatesForm"
        Me.Size = New System.Drawing.Size(992, 872)
        Me.pnLeftContent.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnTreeView.ResumeLayout(False)
        Me.pnFlatView.ResumeLayout(False)
        Me.pnPartPreview.ResumeLayout(False)
        Me.gbQtyFormula.ResumeLayout(False)
        Me.pnMainContent.ResumeLayout(False)
        Me.pnRightPanel.ResumeLayout(False)
        CType(Me.gvParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnAddPart.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
