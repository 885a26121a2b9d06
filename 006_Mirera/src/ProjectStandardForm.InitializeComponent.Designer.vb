Partial Class ProjectStandardForm
    Inherits Mirera.PageControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BLabel3 = New Mirera.BLabel
        Me.rbFlat = New System.Windows.Forms.RadioButton
        Me.rbTree = New System.Windows.Forms.RadioButton
        Me.pnLeftContent = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnPartPreview = New System.Windows.Forms.Panel
        Me.bnAddPart = New Mirera.BButtonNewLarge
        Me.slPartTitle = New Mirera.BLabel
        Me.slPartQty = New Mirera.BLabel
        Me.tbQty = New Mirera.BTextBox
        Me.pnCounts = New System.Windows.Forms.Panel
        Me.slDelimiter1 = New Mirera.BLabel
        Me.slCTotal = New Mirera.BLabel
        Me.BLabel6 = New Mirera.BLabel
        Me.slCLabor = New Mirera.BLabel
        Me.BLabel7 = New Mirera.BLabel
        Me.BLabel5 = New Mirera.BLabel
        Me.slCMaterial = New Mirera.BLabel
        Me.slCSubCont = New Mirera.BLabel
        Me.BLabel4 = New Mirera.BLabel
        Me.pnTreeView = New System.Windows.Forms.Panel
        Me.tvParts = New Mirera.BTreeView
        Me.pnFlatView = New System.Windows.Forms.Panel
        Me.lvParts = New Mirera.EditableListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.cbCategories = New Mirera.GuiComponents.PartCategoriesComboBox
        Me.pnMainContent = New System.Windows.Forms.Panel
        Me.pnRightContent = New System.Windows.Forms.Panel
        Me.pnDelCh = New System.Windows.Forms.Panel
        Me.bnDelete = New Mirera.BButtonDel
        Me.bnChange = New Mirera.BButtonEdit
        Me.bnRefresh = New Mirera.BButtonRefresh
        Me.pnProjectCounts = New System.Windows.Forms.Panel
        Me.chbSubCont = New System.Windows.Forms.CheckBox
        Me.chbLabor = New System.Windows.Forms.CheckBox
        Me.chbSupplierN = New System.Windows.Forms.CheckBox
        Me.chbPartN = New System.Windows.Forms.CheckBox
        Me.chbDesc = New System.Windows.Forms.CheckBox
        Me.chbCategory = New System.Windows.Forms.CheckBox
        Me.chbTotal = New System.Windows.Forms.CheckBox
        Me.chbQty = New System.Windows.Forms.CheckBox
        Me.bnViewTable = New Mirera.BButtonViewReport
        Me.chbMaterial = New System.Windows.Forms.CheckBox
        Me.pnDetailSelector = New System.Windows.Forms.Panel
        Me.pnProjectTotals = New System.Windows.Forms.Panel
        Me.udPercentMarkup = New System.Windows.Forms.NumericUpDown
        Me.slPercent = New System.Windows.Forms.Label
        Me.tbTotal = New Mirera.BTextBox
        Me.lbTotal = New Mirera.BLabel
        Me.tbMarkup = New Mirera.BTextBox
        Me.slMarkup = New Mirera.BLabel
        Me.tbBaseBid = New Mirera.BTextBox
        Me.slBaseBid = New Mirera.BLabel
        Me.pnProjectAltCounts = New System.Windows.Forms.Panel
        Me.tbAltTotal = New Mirera.BTextBox
        Me.BLabel9 = New Mirera.BLabel
        Me.tbAltMarkup = New Mirera.BTextBox
        Me.BLabel10 = New Mirera.BLabel
        Me.tbAltBaseBid = New Mirera.BTextBox
        Me.BLabel11 = New Mirera.BLabel
        Me.bnDuplicate = New Mirera.BButtonDuplicate
        Me.bnTimeCard = New Mirera.BButton
        Me.pnAlts = New System.Windows.Forms.Panel
        Me.bnAddCom = New Mirera.BButtonNew
        Me.bnAddAlt = New Mirera.BButtonNew
        Me.bnDeleteAlt = New Mirera.BButtonDel
        Me.lvAlts = New Mirera.EditableListView
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.bnEditAlt = New Mirera.BButtonEdit
        Me.pnViewSwitch = New System.Windows.Forms.Panel
        Me.rbDetails = New System.Windows.Forms.RadioButton
        Me.rbSummary = New System.Windows.Forms.RadioButton
        Me.BLabel8 = New Mirera.BLabel
        Me.tbDescription = New Mirera.BTextBox
        Me.bnSave = New Mirera.BButtonSave
        Me.bnClose = New Mirera.BButton
        Me.lvDetails = New Mirera.EditableListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.chQty = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.chDescription = New System.Windows.Forms.ColumnHeader
        Me.chCategory = New System.Windows.Forms.ColumnHeader
        Me.chMaterialCost = New System.Windows.Forms.ColumnHeader
        Me.chLaborCost = New System.Windows.Forms.ColumnHeader
        Me.chPartCost = New System.Windows.Forms.ColumnHeader
        Me.chTotalCost = New System.Windows.Forms.ColumnHeader
        Me.lvSummary = New Mirera.EditableListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.pnSummarySelector = New System.Windows.Forms.Panel
        Me.chbTotalSum = New System.Windows.Forms.CheckBox
        Me.chbSubCost = New System.Windows.Forms.CheckBox
        Me.chbMaterialSum = New System.Windows.Forms.CheckBox
        Me.chbCoCost = New System.Windows.Forms.CheckBox
        Me.chbLabHrs = New System.Windows.Forms.CheckBox
        Me.bnViewTable2 = New Mirera.BButtonViewReport
        Me.chbRlHrs = New System.Windows.Forms.CheckBox
        Me.chbFinHrs = New System.Windows.Forms.CheckBox
        Me.pnMama = New System.Windows.Forms.Panel
        Me.pnHeader = New System.Windows.Forms.Panel
        Me.slHeader = New Mirera.BLabel
        Me.tbCustomer = New Mirera.BTextBox
        Me.lb2 = New Mirera.BLabel
        Me.tbTitle = New Mirera.BTextBox
        Me.tbDate = New Mirera.BTextBox
        Me.BLabel2 = New Mirera.BLabel
        Me.BLabel1 = New Mirera.BLabel
        Me.pnTopContent = New System.Windows.Forms.Panel
        Me.pnACFields = New System.Windows.Forms.Panel
        Me.pnAltStatus = New System.Windows.Forms.Panel
        Me.cbAltStatus = New Mirera.BComboBox
        Me.BLabel15 = New Mirera.BLabel
        Me.tbAltDate = New Mirera.BTextBox
        Me.BLabel14 = New Mirera.BLabel
        Me.tbAltTitle = New Mirera.BTextBox
        Me.BLabel13 = New Mirera.BLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbComponent = New System.Windows.Forms.RadioButton
        Me.rbAlternate = New System.Windows.Forms.RadioButton
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.pnLeftContent.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnPartPreview.SuspendLayout()
        Me.pnCounts.SuspendLayout()
        Me.pnTreeView.SuspendLayout()
        Me.pnFlatView.SuspendLayout()
        Me.pnMainContent.SuspendLayout()
        Me.pnRightContent.SuspendLayout()
        Me.pnDelCh.SuspendLayout()
        Me.pnProjectCounts.SuspendLayout()
        Me.pnProjectTotals.SuspendLayout()
        CType(Me.udPercentMarkup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnProjectAltCounts.SuspendLayout()
        Me.pnAlts.SuspendLayout()
        Me.pnViewSwitch.SuspendLayout()
        Me.pnSummarySelector.SuspendLayout()
        Me.pnHeader.SuspendLayout()
        Me.pnTopContent.SuspendLayout()
        Me.pnACFields.SuspendLayout()
        Me.pnAltStatus.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BLabel3
        '
        Me.BLabel3.Location = New System.Drawing.Point(24, 8)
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
        Me.rbFlat.Location = New System.Drawing.Point(96, 8)
        Me.rbFlat.Name = "rbFlat"
        Me.rbFlat.Size = New System.Drawing.Size(112, 24)
        Me.rbFlat.TabIndex = 6
        Me.rbFlat.Text = "Flat"
        Me.rbFlat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'rbTree
        '
        Me.rbTree.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbTree.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbTree.Checked = True
        Me.rbTree.Location = New System.Drawing.Point(208, 8)
        Me.rbTree.Name = "rbTree"
        Me.rbTree.Size = New System.Drawing.Size(112, 24)
        Me.rbTree.TabIndex = 7
        Me.rbTree.TabStop = True
        Me.rbTree.Text = "Tree"
        Me.rbTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pnLeftContent
        '
        Me.pnLeftContent.Controls.Add(Me.Panel3)
        Me.pnLeftContent.Controls.Add(Me.pnPartPreview)
        Me.pnLeftContent.Controls.Add(Me.pnTreeView)
        Me.pnLeftContent.Controls.Add(Me.pnFlatView)
        Me.pnLeftContent.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnLeftContent.Location = New System.Drawing.Point(0, 0)
        Me.pnLeftContent.Name = "pnLeftContent"
        Me.pnLeftContent.Size = New System.Drawing.Size(320, 772)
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
        Me.Panel3.Size = New System.Drawing.Size(320, 33)
        Me.Panel3.TabIndex = 0
        '
        'pnPartPreview
        '
        Me.pnPartPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnPartPreview.Controls.Add(Me.bnAddPart)
        Me.pnPartPreview.Controls.Add(Me.slPartTitle)
        Me.pnPartPreview.Controls.Add(Me.slPartQty)
        Me.pnPartPreview.Controls.Add(Me.tbQty)
        Me.pnPartPreview.Controls.Add(Me.pnCounts)
        Me.pnPartPreview.Location = New System.Drawing.Point(0, 440)
        Me.pnPartPreview.Name = "pnPartPreview"
        Me.pnPartPreview.Size = New System.Drawing.Size(320, 208)
        Me.pnPartPreview.TabIndex = 47
        Me.pnPartPreview.Visible = False
        '
        'bnAddPart
        '
        Me.bnAddPart.Enabled = False
        Me.bnAddPart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnAddPart.Location = New System.Drawing.Point(184, 120)
        Me.bnAddPart.Name = "bnAddPart"
        Me.bnAddPart.Size = New System.Drawing.Size(64, 40)
        Me.bnAddPart.TabIndex = 51
        Me.bnAddPart.Text = "Add Part"
        Me.bnAddPart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'slPartTitle
        '
        Me.slPartTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.slPartTitle.Location = New System.Drawing.Point(8, 32)
        Me.slPartTitle.Name = "slPartTitle"
        Me.slPartTitle.Size = New System.Drawing.Size(312, 80)
        Me.slPartTitle.TabIndex = 43
        Me.slPartTitle.UseMnemonic = False
        '
        'slPartQty
        '
        Me.slPartQty.Location = New System.Drawing.Point(64, 8)
        Me.slPartQty.Name = "slPartQty"
        Me.slPartQty.Size = New System.Drawing.Size(192, 22)
        Me.slPartQty.TabIndex = 42
        Me.slPartQty.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbQty
        '
        Me.tbQty.BackColor = System.Drawing.SystemColors.Window
        Me.tbQty.Location = New System.Drawing.Point(8, 8)
        Me.tbQty.MaxLength = 7
        Me.tbQty.Name = "tbQty"
        Me.tbQty.Size = New System.Drawing.Size(52, 22)
        Me.tbQty.TabIndex = 38
        Me.tbQty.Text = ""
        Me.tbQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnCounts
        '
        Me.pnCounts.Controls.Add(Me.slDelimiter1)
        Me.pnCounts.Controls.Add(Me.slCTotal)
        Me.pnCounts.Controls.Add(Me.BLabel6)
        Me.pnCounts.Controls.Add(Me.slCLabor)
        Me.pnCounts.Controls.Add(Me.BLabel7)
        Me.pnCounts.Controls.Add(Me.BLabel5)
        Me.pnCounts.Controls.Add(Me.slCMaterial)
        Me.pnCounts.Controls.Add(Me.slCSubCont)
        Me.pnCounts.Controls.Add(Me.BLabel4)
        Me.pnCounts.Location = New System.Drawing.Point(-40, 112)
        Me.pnCounts.Name = "pnCounts"
        Me.pnCounts.Size = New System.Drawing.Size(224, 96)
        Me.pnCounts.TabIndex = 50
        '
        'slDelimiter1
        '
        Me.slDelimiter1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.slDelimiter1.Location = New System.Drawing.Point(56, 72)
        Me.slDelimiter1.Name = "slDelimiter1"
        Me.slDelimiter1.Size = New System.Drawing.Size(130, 1)
        Me.slDelimiter1.TabIndex = 48
        Me.slDelimiter1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'slCTotal
        '
        Me.slCTotal.AutoSize = True
        Me.slCTotal.Location = New System.Drawing.Point(120, 74)
        Me.slCTotal.Name = "slCTotal"
        Me.slCTotal.Size = New System.Drawing.Size(0, 18)
        Me.slCTotal.TabIndex = 52
        Me.slCTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel6
        '
        Me.BLabel6.Location = New System.Drawing.Point(32, 28)
        Me.BLabel6.Name = "BLabel6"
        Me.BLabel6.Size = New System.Drawing.Size(88, 20)
        Me.BLabel6.TabIndex = 46
        Me.BLabel6.Text = "Labor:"
        Me.BLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'slCLabor
        '
        Me.slCLabor.AutoSize = True
        Me.slCLabor.Location = New System.Drawing.Point(120, 28)
        Me.slCLabor.Name = "slCLabor"
        Me.slCLabor.Size = New System.Drawing.Size(0, 18)
        Me.slCLabor.TabIndex = 50
        Me.slCLabor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel7
        '
        Me.BLabel7.Location = New System.Drawing.Point(32, 74)
        Me.BLabel7.Name = "BLabel7"
        Me.BLabel7.Size = New System.Drawing.Size(88, 20)
        Me.BLabel7.TabIndex = 47
        Me.BLabel7.Text = "Total:"
        Me.BLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BLabel5
        '
        Me.BLabel5.Location = New System.Drawing.Point(32, 48)
        Me.BLabel5.Name = "BLabel5"
        Me.BLabel5.Size = New System.Drawing.Size(88, 20)
        Me.BLabel5.TabIndex = 45
        Me.BLabel5.Text = "Sub-Cont:"
        Me.BLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'slCMaterial
        '
        Me.slCMaterial.AutoSize = True
        Me.slCMaterial.Location = New System.Drawing.Point(120, 8)
        Me.slCMaterial.Name = "slCMaterial"
        Me.slCMaterial.Size = New System.Drawing.Size(0, 18)
        Me.slCMaterial.TabIndex = 49
        Me.slCMaterial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'slCSubCont
        '
        Me.slCSubCont.AutoSize = True
        Me.slCSubCont.Location = New System.Drawing.Point(120, 48)
        Me.slCSubCont.Name = "slCSubCont"
        Me.slCSubCont.Size = New System.Drawing.Size(0, 18)
        Me.slCSubCont.TabIndex = 51
        Me.slCSubCont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel4
        '
        Me.BLabel4.Location = New System.Drawing.Point(32, 8)
        Me.BLabel4.Name = "BLabel4"
        Me.BLabel4.Size = New System.Drawing.Size(88, 20)
        Me.BLabel4.TabIndex = 44
        Me.BLabel4.Text = "Material:"
        Me.BLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnTreeView
        '
        Me.pnTreeView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnTreeView.Controls.Add(Me.tvParts)
        Me.pnTreeView.Location = New System.Drawing.Point(0, 32)
        Me.pnTreeView.Name = "pnTreeView"
        Me.pnTreeView.Size = New System.Drawing.Size(320, 408)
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
        Me.tvParts.Size = New System.Drawing.Size(312, 392)
        Me.tvParts.TabIndex = 40
        '
        'pnFlatView
        '
        Me.pnFlatView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnFlatView.Controls.Add(Me.lvParts)
        Me.pnFlatView.Controls.Add(Me.cbCategories)
        Me.pnFlatView.Location = New System.Drawing.Point(0, 32)
        Me.pnFlatView.Name = "pnFlatView"
        Me.pnFlatView.Size = New System.Drawing.Size(320, 408)
        Me.pnFlatView.TabIndex = 46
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
        Me.lvParts.Size = New System.Drawing.Size(312, 360)
        Me.lvParts.TabIndex = 18
        Me.lvParts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Parts"
        Me.ColumnHeader1.Width = 220
        '
        'cbCategories
        '
        Me.cbCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategories.Location = New System.Drawing.Point(8, 8)
        Me.cbCategories.Name = "cbCategories"
        Me.cbCategories.SelectedId = ""
        Me.cbCategories.Size = New System.Drawing.Size(312, 24)
        Me.cbCategories.TabIndex = 4
        '
        'pnMainContent
        '
        Me.pnMainContent.Controls.Add(Me.pnRightContent)
        Me.pnMainContent.Controls.Add(Me.pnLeftContent)
        Me.pnMainContent.Location = New System.Drawing.Point(0, 88)
        Me.pnMainContent.Name = "pnMainContent"
        Me.pnMainContent.Size = New System.Drawing.Size(1064, 772)
        Me.pnMainContent.TabIndex = 48
        '
        'pnRightContent
        '
        Me.pnRightContent.Controls.Add(Me.pnDelCh)
        Me.pnRightContent.Controls.Add(Me.pnProjectCounts)
        Me.pnRightContent.Controls.Add(Me.pnProjectAltCounts)
        Me.pnRightContent.Controls.Add(Me.bnDuplicate)
        Me.pnRightContent.Controls.Add(Me.bnTimeCard)
        Me.pnRightContent.Controls.Add(Me.pnAlts)
        Me.pnRightContent.Controls.Add(Me.pnViewSwitch)
        Me.pnRightContent.Controls.Add(Me.BLabel8)
        Me.pnRightContent.Controls.Add(Me.tbDescription)
        Me.pnRightContent.Controls.Add(Me.bnSave)
        Me.pnRightContent.Controls.Add(Me.bnClose)
        Me.pnRightContent.Controls.Add(Me.lvDetails)
        Me.pnRightContent.Controls.Add(Me.lvSummary)
        Me.pnRightContent.Controls.Add(Me.pnSummarySelector)
        Me.pnRightContent.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnRightContent.Location = New System.Drawing.Point(320, 0)
        Me.pnRightContent.Name = "pnRightContent"
        Me.pnRightContent.Size = New System.Drawing.Size(800, 772)
        Me.pnRightContent.TabIndex = 50
        '
        'pnDelCh
        '
        Me.pnDelCh.Controls.Add(Me.bnDelete)
        Me.pnDelCh.Controls.Add(Me.bnChange)
        Me.pnDelCh.Controls.Add(Me.bnRefresh)
        Me.pnDelCh.Location = New System.Drawing.Point(160, 456)
        Me.pnDelCh.Name = "pnDelCh"
        Me.pnDelCh.Size = New System.Drawing.Size(328, 40)
        Me.pnDelCh.TabIndex = 45
        '
        'bnDelete
        '
        Me.bnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDelete.Location = New System.Drawing.Point(0, 8)
        Me.bnDelete.Name = "bnDelete"
        Me.bnDelete.Size = New System.Drawing.Size(80, 25)
        Me.bnDelete.TabIndex = 52
        Me.bnDelete.Text = "   Delete"
        '
        'bnChange
        '
        Me.bnChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnChange.Location = New System.Drawing.Point(88, 8)
        Me.bnChange.Name = "bnChange"
        Me.bnChange.Size = New System.Drawing.Size(104, 25)
        Me.bnChange.TabIndex = 53
        Me.bnChange.Text = "   Change Qty"
        '
        'bnRefresh
        '
        Me.bnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnRefresh.Location = New System.Drawing.Point(200, 8)
        Me.bnRefresh.Name = "bnRefresh"
        Me.bnRefresh.Size = New System.Drawing.Size(128, 25)
        Me.bnRefresh.TabIndex = 59
        Me.bnRefresh.Text = "     Refresh Prices"
        Me.bnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnProjectCounts
        '
        Me.pnProjectCounts.Controls.Add(Me.chbSubCont)
        Me.pnProjectCounts.Controls.Add(Me.chbLabor)
        Me.pnProjectCounts.Controls.Add(Me.chbSupplierN)
        Me.pnProjectCounts.Controls.Add(Me.chbPartN)
        Me.pnProjectCounts.Controls.Add(Me.chbDesc)
        Me.pnProjectCounts.Controls.Add(Me.chbCategory)
        Me.pnProjectCounts.Controls.Add(Me.chbTotal)
        Me.pnProjectCounts.Controls.Add(Me.chbQty)
        Me.pnProjectCounts.Controls.Add(Me.bnViewTable)
        Me.pnProjectCounts.Controls.Add(Me.chbMaterial)
        Me.pnProjectCounts.Controls.Add(Me.pnDetailSelector)
        Me.pnProjectCounts.Controls.Add(Me.pnProjectTotals)
        Me.pnProjectCounts.Location = New System.Drawing.Point(168, 456)
        Me.pnProjectCounts.Name = "pnProjectCounts"
        Me.pnProjectCounts.Size = New System.Drawing.Size(584, 104)
        Me.pnProjectCounts.TabIndex = 45
        '
        'chbSubCont
        '
        Me.chbSubCont.Checked = True
        Me.chbSubCont.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbSubCont.Location = New System.Drawing.Point(168, 80)
        Me.chbSubCont.Name = "chbSubCont"
        Me.chbSubCont.Size = New System.Drawing.Size(88, 16)
        Me.chbSubCont.TabIndex = 78
        Me.chbSubCont.Tag = "chPartCost;80"
        Me.chbSubCont.Text = "Sub.-Cont."
        '
        'chbLabor
        '
        Me.chbLabor.Checked = True
        Me.chbLabor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbLabor.Location = New System.Drawing.Point(168, 64)
        Me.chbLabor.Name = "chbLabor"
        Me.chbLabor.Size = New System.Drawing.Size(64, 16)
        Me.chbLabor.TabIndex = 77
        Me.chbLabor.Tag = "chLaborCost;75"
        Me.chbLabor.Text = "Labor"
        '
        'chbSupplierN
        '
        Me.chbSupplierN.Checked = True
        Me.chbSupplierN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbSupplierN.Location = New System.Drawing.Point(80, 80)
        Me.chbSupplierN.Name = "chbSupplierN"
        Me.chbSupplierN.Size = New System.Drawing.Size(88, 16)
        Me.chbSupplierN.TabIndex = 76
        Me.chbSupplierN.Text = "Supplier #"
        '
        'chbPartN
        '
        Me.chbPartN.Checked = True
        Me.chbPartN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbPartN.Location = New System.Drawing.Point(80, 64)
        Me.chbPartN.Name = "chbPartN"
        Me.chbPartN.Size = New System.Drawing.Size(64, 16)
        Me.chbPartN.TabIndex = 75
        Me.chbPartN.Text = "Part #"
        '
        'chbDesc
        '
        Me.chbDesc.Checked = True
        Me.chbDesc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbDesc.Location = New System.Drawing.Point(8, 64)
        Me.chbDesc.Name = "chbDesc"
        Me.chbDesc.Size = New System.Drawing.Size(64, 16)
        Me.chbDesc.TabIndex = 74
        Me.chbDesc.Tag = "chDescription;185"
        Me.chbDesc.Text = "Desc."
        '
        'chbCategory
        '
        Me.chbCategory.Checked = True
        Me.chbCategory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCategory.Location = New System.Drawing.Point(80, 48)
        Me.chbCategory.Name = "chbCategory"
        Me.chbCategory.Size = New System.Drawing.Size(80, 16)
        Me.chbCategory.TabIndex = 73
        Me.chbCategory.Tag = "chCategory;109"
        Me.chbCategory.Text = "Category"
        '
        'chbTotal
        '
        Me.chbTotal.Checked = True
        Me.chbTotal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbTotal.Location = New System.Drawing.Point(8, 80)
        Me.chbTotal.Name = "chbTotal"
        Me.chbTotal.Size = New System.Drawing.Size(56, 16)
        Me.chbTotal.TabIndex = 72
        Me.chbTotal.Tag = "chTotalCost;90"
        Me.chbTotal.Text = "Total"
        '
        'chbQty
        '
        Me.chbQty.Checked = True
        Me.chbQty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbQty.Location = New System.Drawing.Point(8, 48)
        Me.chbQty.Name = "chbQty"
        Me.chbQty.Size = New System.Drawing.Size(48, 16)
        Me.chbQty.TabIndex = 70
        Me.chbQty.Tag = "chQty;75"
        Me.chbQty.Text = "Qty"
        '
        'bnViewTable
        '
        Me.bnViewTable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnViewTable.Location = New System.Drawing.Point(240, 48)
        Me.bnViewTable.Name = "bnViewTable"
        Me.bnViewTable.Size = New System.Drawing.Size(104, 25)
        Me.bnViewTable.TabIndex = 69
        Me.bnViewTable.Text = "    View Table"
        '
        'chbMaterial
        '
        Me.chbMaterial.Checked = True
        Me.chbMaterial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbMaterial.Location = New System.Drawing.Point(168, 48)
        Me.chbMaterial.Name = "chbMaterial"
        Me.chbMaterial.Size = New System.Drawing.Size(76, 16)
        Me.chbMaterial.TabIndex = 71
        Me.chbMaterial.Tag = "chMaterialCost;80"
        Me.chbMaterial.Text = "Material"
        '
        'pnDetailSelector
        '
        Me.pnDetailSelector.Location = New System.Drawing.Point(536, 16)
        Me.pnDetailSelector.Name = "pnDetailSelector"
        Me.pnDetailSelector.Size = New System.Drawing.Size(8, 8)
        Me.pnDetailSelector.TabIndex = 60
        '
        'pnProjectTotals
        '
        Me.pnProjectTotals.Controls.Add(Me.udPercentMarkup)
        Me.pnProjectTotals.Controls.Add(Me.slPercent)
        Me.pnProjectTotals.Controls.Add(Me.tbTotal)
        Me.pnProjectTotals.Controls.Add(Me.lbTotal)
        Me.pnProjectTotals.Controls.Add(Me.tbMarkup)
        Me.pnProjectTotals.Controls.Add(Me.slMarkup)
        Me.pnProjectTotals.Controls.Add(Me.tbBaseBid)
        Me.pnProjectTotals.Controls.Add(Me.slBaseBid)
        Me.pnProjectTotals.Location = New System.Drawing.Point(312, 0)
        Me.pnProjectTotals.Name = "pnProjectTotals"
        Me.pnProjectTotals.Size = New System.Drawing.Size(264, 104)
        Me.pnProjectTotals.TabIndex = 79
        '
        'udPercentMarkup
        '
        Me.udPercentMarkup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.udPercentMarkup.Location = New System.Drawing.Point(208, 40)
        Me.udPercentMarkup.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.udPercentMarkup.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.udPercentMarkup.Name = "udPercentMarkup"
        Me.udPercentMarkup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.udPercentMarkup.Size = New System.Drawing.Size(40, 22)
        Me.udPercentMarkup.TabIndex = 74
        Me.udPercentMarkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'slPercent
        '
        Me.slPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.slPercent.Location = New System.Drawing.Point(248, 40)
        Me.slPercent.Name = "slPercent"
        Me.slPercent.Size = New System.Drawing.Size(16, 24)
        Me.slPercent.TabIndex = 73
        Me.slPercent.Text = "%"
        Me.slPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbTotal
        '
        Me.tbTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbTotal.BackColor = System.Drawing.SystemColors.Window
        Me.tbTotal.Location = New System.Drawing.Point(96, 8)
        Me.tbTotal.Name = "tbTotal"
        Me.tbTotal.ReadOnly = True
        Me.tbTotal.Size = New System.Drawing.Size(106, 22)
        Me.tbTotal.TabIndex = 71
        Me.tbTotal.Text = ""
        Me.tbTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbTotal
        '
        Me.lbTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotal.Location = New System.Drawing.Point(16, 8)
        Me.lbTotal.Name = "lbTotal"
        Me.lbTotal.Size = New System.Drawing.Size(72, 24)
        Me.lbTotal.TabIndex = 68
        Me.lbTotal.Text = "Total:"
        Me.lbTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbMarkup
        '
        Me.tbMarkup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMarkup.BackColor = System.Drawing.SystemColors.Window
        Me.tbMarkup.Location = New System.Drawing.Point(96, 40)
        Me.tbMarkup.Name = "tbMarkup"
        Me.tbMarkup.Size = New System.Drawing.Size(106, 22)
        Me.tbMarkup.TabIndex = 70
        Me.tbMarkup.Text = ""
        Me.tbMarkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'slMarkup
        '
        Me.slMarkup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.slMarkup.Location = New System.Drawing.Point(8, 40)
        Me.slMarkup.Name = "slMarkup"
        Me.slMarkup.Size = New System.Drawing.Size(82, 24)
        Me.slMarkup.TabIndex = 72
        Me.slMarkup.Text = "Markup:"
        Me.slMarkup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbBaseBid
        '
        Me.tbBaseBid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBaseBid.BackColor = System.Drawing.SystemColors.Window
        Me.tbBaseBid.Location = New System.Drawing.Point(96, 72)
        Me.tbBaseBid.Name = "tbBaseBid"
        Me.tbBaseBid.ReadOnly = True
        Me.tbBaseBid.Size = New System.Drawing.Size(106, 22)
        Me.tbBaseBid.TabIndex = 69
        Me.tbBaseBid.Text = ""
        Me.tbBaseBid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'slBaseBid
        '
        Me.slBaseBid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.slBaseBid.Location = New System.Drawing.Point(0, 72)
        Me.slBaseBid.Name = "slBaseBid"
        Me.slBaseBid.Size = New System.Drawing.Size(80, 24)
        Me.slBaseBid.TabIndex = 67
        Me.slBaseBid.Text = "Base Bid:"
        Me.slBaseBid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnProjectAltCounts
        '
        Me.pnProjectAltCounts.Controls.Add(Me.tbAltTotal)
        Me.pnProjectAltCounts.Controls.Add(Me.BLabel9)
        Me.pnProjectAltCounts.Controls.Add(Me.tbAltMarkup)
        Me.pnProjectAltCounts.Controls.Add(Me.BLabel10)
        Me.pnProjectAltCounts.Controls.Add(Me.tbAltBaseBid)
        Me.pnProjectAltCounts.Controls.Add(Me.BLabel11)
        Me.pnProjectAltCounts.Location = New System.Drawing.Point(464, 456)
        Me.pnProjectAltCounts.Name = "pnProjectAltCounts"
        Me.pnProjectAltCounts.Size = New System.Drawing.Size(312, 104)
        Me.pnProjectAltCounts.TabIndex = 46
        Me.pnProjectAltCounts.Visible = False
        '
        'tbAltTotal
        '
        Me.tbAltTotal.BackColor = System.Drawing.SystemColors.Window
        Me.tbAltTotal.Location = New System.Drawing.Point(136, 7)
        Me.tbAltTotal.Name = "tbAltTotal"
        Me.tbAltTotal.ReadOnly = True
        Me.tbAltTotal.Size = New System.Drawing.Size(106, 22)
        Me.tbAltTotal.TabIndex = 29
        Me.tbAltTotal.Text = ""
        Me.tbAltTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BLabel9
        '
        Me.BLabel9.Location = New System.Drawing.Point(24, 7)
        Me.BLabel9.Name = "BLabel9"
        Me.BLabel9.Size = New System.Drawing.Size(111, 23)
        Me.BLabel9.TabIndex = 26
        Me.BLabel9.Text = "Total + Acc. Alts.:"
        Me.BLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbAltMarkup
        '
        Me.tbAltMarkup.BackColor = System.Drawing.SystemColors.Window
        Me.tbAltMarkup.Location = New System.Drawing.Point(136, 39)
        Me.tbAltMarkup.Name = "tbAltMarkup"
        Me.tbAltMarkup.ReadOnly = True
        Me.tbAltMarkup.Size = New System.Drawing.Size(106, 22)
        Me.tbAltMarkup.TabIndex = 28
        Me.tbAltMarkup.Text = ""
        Me.tbAltMarkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BLabel10
        '
        Me.BLabel10.Location = New System.Drawing.Point(8, 39)
        Me.BLabel10.Name = "BLabel10"
        Me.BLabel10.Size = New System.Drawing.Size(126, 22)
        Me.BLabel10.TabIndex = 25
        Me.BLabel10.Text = "Markup + Acc. Alts.:"
        Me.BLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbAltBaseBid
        '
        Me.tbAltBaseBid.BackColor = System.Drawing.SystemColors.Window
        Me.tbAltBaseBid.Location = New System.Drawing.Point(136, 71)
        Me.tbAltBaseBid.Name = "tbAltBaseBid"
        Me.tbAltBaseBid.ReadOnly = True
        Me.tbAltBaseBid.Size = New System.Drawing.Size(106, 22)
        Me.tbAltBaseBid.TabIndex = 27
        Me.tbAltBaseBid.Text = ""
        Me.tbAltBaseBid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BLabel11
        '
        Me.BLabel11.Location = New System.Drawing.Point(0, 71)
        Me.BLabel11.Name = "BLabel11"
        Me.BLabel11.Size = New System.Drawing.Size(134, 21)
        Me.BLabel11.TabIndex = 24
        Me.BLabel11.Text = "Base Bid + Acc. Alts.:"
        Me.BLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bnDuplicate
        '
        Me.bnDuplicate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDuplicate.Location = New System.Drawing.Point(8, 528)
        Me.bnDuplicate.Name = "bnDuplicate"
        Me.bnDuplicate.Size = New System.Drawing.Size(160, 25)
        Me.bnDuplicate.TabIndex = 59
        Me.bnDuplicate.Text = "   Duplicate Project..."
        '
        'bnTimeCard
        '
        Me.bnTimeCard.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnTimeCard.Location = New System.Drawing.Point(8, 496)
        Me.bnTimeCard.Name = "bnTimeCard"
        Me.bnTimeCard.Size = New System.Drawing.Size(160, 25)
        Me.bnTimeCard.TabIndex = 57
        Me.bnTimeCard.Text = "Time Card Totals"
        '
        'pnAlts
        '
        Me.pnAlts.Controls.Add(Me.bnAddCom)
        Me.pnAlts.Controls.Add(Me.bnAddAlt)
        Me.pnAlts.Controls.Add(Me.bnDeleteAlt)
        Me.pnAlts.Controls.Add(Me.lvAlts)
        Me.pnAlts.Controls.Add(Me.bnEditAlt)
        Me.pnAlts.Location = New System.Drawing.Point(-1, 559)
        Me.pnAlts.Name = "pnAlts"
        Me.pnAlts.Size = New System.Drawing.Size(736, 211)
        Me.pnAlts.TabIndex = 56
        Me.pnAlts.Visible = False
        '
        'bnAddCom
        '
        Me.bnAddCom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnAddCom.Location = New System.Drawing.Point(144, 184)
        Me.bnAddCom.Name = "bnAddCom"
        Me.bnAddCom.Size = New System.Drawing.Size(136, 25)
        Me.bnAddCom.TabIndex = 58
        Me.bnAddCom.Text = "   Add Component"
        '
        'bnAddAlt
        '
        Me.bnAddAlt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnAddAlt.Location = New System.Drawing.Point(8, 184)
        Me.bnAddAlt.Name = "bnAddAlt"
        Me.bnAddAlt.Size = New System.Drawing.Size(128, 25)
        Me.bnAddAlt.TabIndex = 57
        Me.bnAddAlt.Text = "   Add Alternate"
        '
        'bnDeleteAlt
        '
        Me.bnDeleteAlt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDeleteAlt.Location = New System.Drawing.Point(384, 184)
        Me.bnDeleteAlt.Name = "bnDeleteAlt"
        Me.bnDeleteAlt.Size = New System.Drawing.Size(80, 25)
        Me.bnDeleteAlt.TabIndex = 56
        Me.bnDeleteAlt.Text = "   Delete"
        '
        'lvAlts
        '
        Me.lvAlts.AutoArrange = False
        Me.lvAlts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader14, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader13})
        Me.lvAlts.FullRowSelect = True
        Me.lvAlts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvAlts.HideSelection = False
        Me.lvAlts.Location = New System.Drawing.Point(8, 8)
        Me.lvAlts.MultiSelect = False
        Me.lvAlts.Name = "lvAlts"
        Me.lvAlts.Size = New System.Drawing.Size(720, 168)
        Me.lvAlts.TabIndex = 54
        Me.lvAlts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Number"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Description"
        Me.ColumnHeader5.Width = 410
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Status"
        Me.ColumnHeader6.Width = 110
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Total"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader13.Width = 110
        '
        'bnEditAlt
        '
        Me.bnEditAlt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnEditAlt.Location = New System.Drawing.Point(296, 184)
        Me.bnEditAlt.Name = "bnEditAlt"
        Me.bnEditAlt.Size = New System.Drawing.Size(80, 25)
        Me.bnEditAlt.TabIndex = 55
        Me.bnEditAlt.Text = " Edit"
        '
        'pnViewSwitch
        '
        Me.pnViewSwitch.Controls.Add(Me.rbDetails)
        Me.pnViewSwitch.Controls.Add(Me.rbSummary)
        Me.pnViewSwitch.Location = New System.Drawing.Point(0, 456)
        Me.pnViewSwitch.Name = "pnViewSwitch"
        Me.pnViewSwitch.Size = New System.Drawing.Size(160, 40)
        Me.pnViewSwitch.TabIndex = 44
        '
        'rbDetails
        '
        Me.rbDetails.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbDetails.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbDetails.Checked = True
        Me.rbDetails.Location = New System.Drawing.Point(8, 8)
        Me.rbDetails.Name = "rbDetails"
        Me.rbDetails.Size = New System.Drawing.Size(64, 25)
        Me.rbDetails.TabIndex = 42
        Me.rbDetails.TabStop = True
        Me.rbDetails.Text = "Details"
        Me.rbDetails.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'rbSummary
        '
        Me.rbSummary.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbSummary.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbSummary.Location = New System.Drawing.Point(72, 8)
        Me.rbSummary.Name = "rbSummary"
        Me.rbSummary.Size = New System.Drawing.Size(72, 25)
        Me.rbSummary.TabIndex = 43
        Me.rbSummary.Text = "Summary"
        Me.rbSummary.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'BLabel8
        '
        Me.BLabel8.Location = New System.Drawing.Point(8, 0)
        Me.BLabel8.Name = "BLabel8"
        Me.BLabel8.Size = New System.Drawing.Size(136, 24)
        Me.BLabel8.TabIndex = 39
        Me.BLabel8.Text = "Description:"
        Me.BLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDescription
        '
        Me.tbDescription.BackColor = System.Drawing.SystemColors.Window
        Me.tbDescription.Location = New System.Drawing.Point(8, 24)
        Me.tbDescription.Multiline = True
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbDescription.Size = New System.Drawing.Size(632, 64)
        Me.tbDescription.TabIndex = 38
        Me.tbDescription.Text = ""
        '
        'bnSave
        '
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(648, 24)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(80, 25)
        Me.bnSave.TabIndex = 39
        Me.bnSave.Text = "    Save"
        '
        'bnClose
        '
        Me.bnClose.Location = New System.Drawing.Point(8, 560)
        Me.bnClose.Name = "bnClose"
        Me.bnClose.Size = New System.Drawing.Size(160, 25)
        Me.bnClose.TabIndex = 52
        Me.bnClose.Text = "Close"
        '
        'lvDetails
        '
        Me.lvDetails.AutoArrange = False
        Me.lvDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.chQty, Me.ColumnHeader3, Me.chDescription, Me.chCategory, Me.chMaterialCost, Me.chLaborCost, Me.chPartCost, Me.chTotalCost})
        Me.lvDetails.FullRowSelect = True
        Me.lvDetails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvDetails.HideSelection = False
        Me.lvDetails.Location = New System.Drawing.Point(8, 96)
        Me.lvDetails.Name = "lvDetails"
        Me.lvDetails.Size = New System.Drawing.Size(720, 360)
        Me.lvDetails.TabIndex = 40
        Me.lvDetails.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 20
        '
        'chQty
        '
        Me.chQty.Text = "Qty"
        Me.chQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chQty.Width = 50
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = ""
        Me.ColumnHeader3.Width = 0
        '
        'chDescription
        '
        Me.chDescription.Text = "Description"
        Me.chDescription.Width = 185
        '
        'chCategory
        '
        Me.chCategory.Text = "Category"
        Me.chCategory.Width = 109
        '
        'chMaterialCost
        '
        Me.chMaterialCost.Text = "Material"
        Me.chMaterialCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chMaterialCost.Width = 80
        '
        'chLaborCost
        '
        Me.chLaborCost.Text = "Labor"
        Me.chLaborCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chLaborCost.Width = 75
        '
        'chPartCost
        '
        Me.chPartCost.Text = "Sub-Cont."
        Me.chPartCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chPartCost.Width = 80
        '
        'chTotalCost
        '
        Me.chTotalCost.Text = "Total"
        Me.chTotalCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chTotalCost.Width = 90
        '
        'lvSummary
        '
        Me.lvSummary.AutoArrange = False
        Me.lvSummary.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader11, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader12, Me.ColumnHeader16, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lvSummary.FullRowSelect = True
        Me.lvSummary.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvSummary.HideSelection = False
        Me.lvSummary.Location = New System.Drawing.Point(8, 96)
        Me.lvSummary.MultiSelect = False
        Me.lvSummary.Name = "lvSummary"
        Me.lvSummary.Size = New System.Drawing.Size(720, 360)
        Me.lvSummary.TabIndex = 41
        Me.lvSummary.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Category"
        Me.ColumnHeader4.Width = 129
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Lab. Hrs"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 69
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Material"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 96
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Co. Cost"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 89
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "RI. Hrs"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 62
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Fin. Hrs"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader16.Width = 70
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Sub. Cost"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 97
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Total"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 100
        '
        'pnSummarySelector
        '
        Me.pnSummarySelector.Controls.Add(Me.chbTotalSum)
        Me.pnSummarySelector.Controls.Add(Me.chbSubCost)
        Me.pnSummarySelector.Controls.Add(Me.chbMaterialSum)
        Me.pnSummarySelector.Controls.Add(Me.chbCoCost)
        Me.pnSummarySelector.Controls.Add(Me.chbLabHrs)
        Me.pnSummarySelector.Controls.Add(Me.bnViewTable2)
        Me.pnSummarySelector.Controls.Add(Me.chbRlHrs)
        Me.pnSummarySelector.Controls.Add(Me.chbFinHrs)
        Me.pnSummarySelector.Location = New System.Drawing.Point(168, 496)
        Me.pnSummarySelector.Name = "pnSummarySelector"
        Me.pnSummarySelector.Size = New System.Drawing.Size(296, 64)
        Me.pnSummarySelector.TabIndex = 67
        '
        'chbTotalSum
        '
        Me.chbTotalSum.Checked = True
        Me.chbTotalSum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbTotalSum.Location = New System.Drawing.Point(184, 40)
        Me.chbTotalSum.Name = "chbTotalSum"
        Me.chbTotalSum.Size = New System.Drawing.Size(88, 16)
        Me.chbTotalSum.TabIndex = 68
        Me.chbTotalSum.Tag = "ColumnHeader10;80"
        Me.chbTotalSum.Text = "Total"
        '
        'chbSubCost
        '
        Me.chbSubCost.Checked = True
        Me.chbSubCost.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbSubCost.Location = New System.Drawing.Point(96, 40)
        Me.chbSubCost.Name = "chbSubCost"
        Me.chbSubCost.Size = New System.Drawing.Size(80, 16)
        Me.chbSubCost.TabIndex = 66
        Me.chbSubCost.Tag = "ColumnHeader9;97"
        Me.chbSubCost.Text = "Sub.Cost"
        '
        'chbMaterialSum
        '
        Me.chbMaterialSum.Checked = True
        Me.chbMaterialSum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbMaterialSum.Location = New System.Drawing.Point(8, 24)
        Me.chbMaterialSum.Name = "chbMaterialSum"
        Me.chbMaterialSum.Size = New System.Drawing.Size(72, 16)
        Me.chbMaterialSum.TabIndex = 64
        Me.chbMaterialSum.Tag = "ColumnHeader7;96"
        Me.chbMaterialSum.Text = "Material"
        '
        'chbCoCost
        '
        Me.chbCoCost.Checked = True
        Me.chbCoCost.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbCoCost.Location = New System.Drawing.Point(8, 40)
        Me.chbCoCost.Name = "chbCoCost"
        Me.chbCoCost.Size = New System.Drawing.Size(72, 16)
        Me.chbCoCost.TabIndex = 62
        Me.chbCoCost.Tag = "ColumnHeader8;89"
        Me.chbCoCost.Text = "Co.Cost"
        '
        'chbLabHrs
        '
        Me.chbLabHrs.Checked = True
        Me.chbLabHrs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbLabHrs.Location = New System.Drawing.Point(8, 8)
        Me.chbLabHrs.Name = "chbLabHrs"
        Me.chbLabHrs.Size = New System.Drawing.Size(72, 16)
        Me.chbLabHrs.TabIndex = 60
        Me.chbLabHrs.Tag = "ColumnHeader11;69"
        Me.chbLabHrs.Text = "Lab.Hrs"
        '
        'bnViewTable2
        '
        Me.bnViewTable2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnViewTable2.Location = New System.Drawing.Point(176, 8)
        Me.bnViewTable2.Name = "bnViewTable2"
        Me.bnViewTable2.Size = New System.Drawing.Size(104, 25)
        Me.bnViewTable2.TabIndex = 59
        Me.bnViewTable2.Text = "    View Table"
        '
        'chbRlHrs
        '
        Me.chbRlHrs.Checked = True
        Me.chbRlHrs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbRlHrs.Location = New System.Drawing.Point(96, 8)
        Me.chbRlHrs.Name = "chbRlHrs"
        Me.chbRlHrs.Size = New System.Drawing.Size(80, 16)
        Me.chbRlHrs.TabIndex = 63
        Me.chbRlHrs.Tag = "ColumnHeader12;62"
        Me.chbRlHrs.Text = "Rl.Hrs"
        '
        'chbFinHrs
        '
        Me.chbFinHrs.Checked = True
        Me.chbFinHrs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbFinHrs.Location = New System.Drawing.Point(96, 24)
        Me.chbFinHrs.Name = "chbFinHrs"
        Me.chbFinHrs.Size = New System.Drawing.Size(72, 16)
        Me.chbFinHrs.TabIndex = 65
        Me.chbFinHrs.Tag = "ColumnHeader16;70"
        Me.chbFinHrs.Text = "Fin.Hrs"
        '
        'pnMama
        '
        Me.pnMama.Location = New System.Drawing.Point(0, 0)
        Me.pnMama.Name = "pnMama"
        Me.pnMama.TabIndex = 0
        '
        'pnHeader
        '
        Me.pnHeader.Controls.Add(Me.slHeader)
        Me.pnHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnHeader.Name = "pnHeader"
        Me.pnHeader.Size = New System.Drawing.Size(1064, 24)
        Me.pnHeader.TabIndex = 65
        '
        'slHeader
        '
        Me.slHeader.Location = New System.Drawing.Point(8, 7)
        Me.slHeader.Name = "slHeader"
        Me.slHeader.Size = New System.Drawing.Size(216, 16)
        Me.slHeader.TabIndex = 63
        Me.slHeader.Text = "#Header#"
        Me.slHeader.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbCustomer
        '
        Me.tbCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.tbCustomer.Location = New System.Drawing.Point(8, 32)
        Me.tbCustomer.Name = "tbCustomer"
        Me.tbCustomer.ReadOnly = True
        Me.tbCustomer.Size = New System.Drawing.Size(312, 22)
        Me.tbCustomer.TabIndex = 32
        Me.tbCustomer.Text = ""
        '
        'lb2
        '
        Me.lb2.Location = New System.Drawing.Point(7, 8)
        Me.lb2.Name = "lb2"
        Me.lb2.Size = New System.Drawing.Size(124, 24)
        Me.lb2.TabIndex = 33
        Me.lb2.Text = "Customer:"
        Me.lb2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbTitle
        '
        Me.tbTitle.BackColor = System.Drawing.SystemColors.Window
        Me.tbTitle.Location = New System.Drawing.Point(328, 32)
        Me.tbTitle.MaxLength = 255
        Me.tbTitle.Name = "tbTitle"
        Me.tbTitle.Size = New System.Drawing.Size(379, 22)
        Me.tbTitle.TabIndex = 35
        Me.tbTitle.Text = ""
        '
        'tbDate
        '
        Me.tbDate.BackColor = System.Drawing.SystemColors.Window
        Me.tbDate.Location = New System.Drawing.Point(712, 32)
        Me.tbDate.Name = "tbDate"
        Me.tbDate.Size = New System.Drawing.Size(88, 22)
        Me.tbDate.TabIndex = 37
        Me.tbDate.Text = ""
        Me.tbDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(710, 8)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(80, 24)
        Me.BLabel2.TabIndex = 38
        Me.BLabel2.Text = "Date:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(326, 8)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(186, 24)
        Me.BLabel1.TabIndex = 36
        Me.BLabel1.Text = "Title:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnTopContent
        '
        Me.pnTopContent.Controls.Add(Me.tbCustomer)
        Me.pnTopContent.Controls.Add(Me.lb2)
        Me.pnTopContent.Controls.Add(Me.tbTitle)
        Me.pnTopContent.Controls.Add(Me.tbDate)
        Me.pnTopContent.Controls.Add(Me.BLabel2)
        Me.pnTopContent.Controls.Add(Me.BLabel1)
        Me.pnTopContent.Controls.Add(Me.pnACFields)
        Me.pnTopContent.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTopContent.Location = New System.Drawing.Point(0, 24)
        Me.pnTopContent.Name = "pnTopContent"
        Me.pnTopContent.Size = New System.Drawing.Size(1064, 64)
        Me.pnTopContent.TabIndex = 66
        '
        'pnACFields
        '
        Me.pnACFields.Controls.Add(Me.pnAltStatus)
        Me.pnACFields.Controls.Add(Me.tbAltDate)
        Me.pnACFields.Controls.Add(Me.BLabel14)
        Me.pnACFields.Controls.Add(Me.tbAltTitle)
        Me.pnACFields.Controls.Add(Me.BLabel13)
        Me.pnACFields.Controls.Add(Me.Panel1)
        Me.pnACFields.Location = New System.Drawing.Point(320, 0)
        Me.pnACFields.Name = "pnACFields"
        Me.pnACFields.Size = New System.Drawing.Size(680, 64)
        Me.pnACFields.TabIndex = 40
        Me.pnACFields.Visible = False
        '
        'pnAltStatus
        '
        Me.pnAltStatus.Controls.Add(Me.cbAltStatus)
        Me.pnAltStatus.Controls.Add(Me.BLabel15)
        Me.pnAltStatus.Location = New System.Drawing.Point(360, 0)
        Me.pnAltStatus.Name = "pnAltStatus"
        Me.pnAltStatus.Size = New System.Drawing.Size(152, 64)
        Me.pnAltStatus.TabIndex = 43
        Me.pnAltStatus.Visible = False
        '
        'cbAltStatus
        '
        Me.cbAltStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAltStatus.ItemHeight = 16
        Me.cbAltStatus.Location = New System.Drawing.Point(8, 32)
        Me.cbAltStatus.Name = "cbAltStatus"
        Me.cbAltStatus.SelectedId = ""
        Me.cbAltStatus.Size = New System.Drawing.Size(138, 24)
        Me.cbAltStatus.TabIndex = 43
        '
        'BLabel15
        '
        Me.BLabel15.Location = New System.Drawing.Point(8, 8)
        Me.BLabel15.Name = "BLabel15"
        Me.BLabel15.Size = New System.Drawing.Size(124, 24)
        Me.BLabel15.TabIndex = 44
        Me.BLabel15.Text = "Status:"
        Me.BLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbAltDate
        '
        Me.tbAltDate.BackColor = System.Drawing.SystemColors.Window
        Me.tbAltDate.Location = New System.Drawing.Point(88, 33)
        Me.tbAltDate.Name = "tbAltDate"
        Me.tbAltDate.Size = New System.Drawing.Size(88, 22)
        Me.tbAltDate.TabIndex = 39
        Me.tbAltDate.Text = ""
        Me.tbAltDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BLabel14
        '
        Me.BLabel14.Location = New System.Drawing.Point(88, 9)
        Me.BLabel14.Name = "BLabel14"
        Me.BLabel14.Size = New System.Drawing.Size(80, 24)
        Me.BLabel14.TabIndex = 40
        Me.BLabel14.Text = "Date:"
        Me.BLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbAltTitle
        '
        Me.tbAltTitle.BackColor = System.Drawing.SystemColors.Window
        Me.tbAltTitle.Location = New System.Drawing.Point(8, 32)
        Me.tbAltTitle.Name = "tbAltTitle"
        Me.tbAltTitle.ReadOnly = True
        Me.tbAltTitle.Size = New System.Drawing.Size(80, 22)
        Me.tbAltTitle.TabIndex = 37
        Me.tbAltTitle.Text = ""
        '
        'BLabel13
        '
        Me.BLabel13.Location = New System.Drawing.Point(0, 9)
        Me.BLabel13.Name = "BLabel13"
        Me.BLabel13.Size = New System.Drawing.Size(64, 24)
        Me.BLabel13.TabIndex = 38
        Me.BLabel13.Text = "Number:"
        Me.BLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbComponent)
        Me.Panel1.Controls.Add(Me.rbAlternate)
        Me.Panel1.Location = New System.Drawing.Point(184, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(181, 64)
        Me.Panel1.TabIndex = 44
        '
        'rbComponent
        '
        Me.rbComponent.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbComponent.Location = New System.Drawing.Point(8, 32)
        Me.rbComponent.Name = "rbComponent"
        Me.rbComponent.Size = New System.Drawing.Size(88, 24)
        Me.rbComponent.TabIndex = 1
        Me.rbComponent.Text = "Component"
        Me.rbComponent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbAlternate
        '
        Me.rbAlternate.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbAlternate.Location = New System.Drawing.Point(96, 32)
        Me.rbAlternate.Name = "rbAlternate"
        Me.rbAlternate.Size = New System.Drawing.Size(80, 24)
        Me.rbAlternate.TabIndex = 0
        Me.rbAlternate.Text = "Alternate"
        Me.rbAlternate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProjectStandardForm
        '
        Me.Controls.Add(Me.pnTopContent)
        Me.Controls.Add(Me.pnMainContent)
        Me.Controls.Add(Me.pnHeader)
        Me.Name = "ProjectStandardForm"
        Me.Size = New System.Drawing.Size(1064, 880)
        Me.pnLeftContent.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnPartPreview.ResumeLayout(False)
        Me.pnCounts.ResumeLayout(False)
        Me.pnTreeView.ResumeLayout(False)
        Me.pnFlatView.ResumeLayout(False)
        Me.pnMainContent.ResumeLayout(False)
        Me.pnRightContent.ResumeLayout(False)
        Me.pnDelCh.ResumeLayout(False)
        Me.pnProjectCounts.ResumeLayout(False)
        Me.pnProjectTotals.ResumeLayout(False)
        CType(Me.udPercentMarkup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnProjectAltCounts.ResumeLayout(False)
        Me.pnAlts.ResumeLayout(False)
        Me.pnViewSwitch.ResumeLayout(False)
        Me.pnSummarySelector.ResumeLayout(False)
        Me.pnHeader.ResumeLayout(False)
        Me.pnTopContent.ResumeLayout(False)
        Me.pnACFields.ResumeLayout(False)
        Me.pnAltStatus.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
