Partial Class PartEditForm
    Inherits Mirera.PageControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PartEditForm))
        Me.lb1 = New Mirera.BLabel()
        Me.tbDate = New Mirera.BTextBox()
        Me.lb2 = New Mirera.BLabel()
        Me.tbDesc = New Mirera.BTextBox()
        Me.bnAddCategory = New Mirera.BButton()
        Me.lb3 = New Mirera.BLabel()
        Me.tbPreliminary = New Mirera.BTextBox()
        Me.tbFormal = New Mirera.BTextBox()
        Me.lb4 = New Mirera.BLabel()
        Me.lb5 = New Mirera.BLabel()
        Me.btP1 = New Mirera.BButton()
        Me.btD1 = New Mirera.BButton()
        Me.bnSave = New Mirera.BButtonSave()
        Me.lb15 = New Mirera.BLabel()
        Me.tbImagePath = New Mirera.BTextBox()
        Me.lb16 = New Mirera.BLabel()
        Me.gbRank = New Mirera.BGroupBox()
        Me.rbInsertAfter = New Mirera.BRadioButton()
        Me.lbParts = New Mirera.BListBox()
        Me.rbInsertBottom = New Mirera.BRadioButton()
        Me.rbSameRank = New Mirera.BRadioButton()
        Me.cbCategories = New Mirera.GuiComponents.PartCategoriesComboBox()
        Me.btD2 = New Mirera.BButton()
        Me.btP2 = New Mirera.BButton()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.dlgOpenImage = New System.Windows.Forms.OpenFileDialog()
        Me.BGroupBox2 = New Mirera.BGroupBox()
        Me.chIncludeImageInReports = New System.Windows.Forms.CheckBox()
        Me.BLabel1 = New Mirera.BLabel()
        Me.tbImageCaption = New Mirera.BTextBox()
        Me.BButton1 = New Mirera.BButton()
        Me.btAddDefaultPath = New Mirera.BButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.gbFormula = New Mirera.BGroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnTypes = New Mirera.MonospacePanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rbUnits = New Mirera.BRadioButton()
        Me.rbSq = New Mirera.BRadioButton()
        Me.rbLin = New Mirera.BRadioButton()
        Me.rbCu = New Mirera.BRadioButton()
        Me.rbDollars = New Mirera.BRadioButton()
        Me.rbHours = New Mirera.BRadioButton()
        Me.pnTypesHolder = New System.Windows.Forms.Panel()
        Me.pnMaterialMult = New System.Windows.Forms.Panel()
        Me.slMaterialMultNote = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbMaterialMult = New System.Windows.Forms.TextBox()
        Me.pnLaborRate = New System.Windows.Forms.Panel()
        Me.cbLaborRate = New Mirera.GuiComponents.LaborRatesComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnTime = New System.Windows.Forms.Panel()
        Me.tbFinishHours = New Mirera.BTextBox()
        Me.tbRoughInHours = New Mirera.BTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pnUnitCost = New System.Windows.Forms.Panel()
        Me.slUnitCostPer = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbUnitCost = New System.Windows.Forms.TextBox()
        Me.pnTimeSubcontHours = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.udFinishHours = New System.Windows.Forms.NumericUpDown()
        Me.udRoughInHours = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.slTimeNote1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnHourlyMult = New System.Windows.Forms.Panel()
        Me.slHourlyMultPer = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbHourlyMult = New System.Windows.Forms.TextBox()
        Me.pnCostType = New System.Windows.Forms.Panel()
        Me.rbCompanyCost = New System.Windows.Forms.RadioButton()
        Me.rbSubContrCost = New System.Windows.Forms.RadioButton()
        Me.BLabel3 = New Mirera.BLabel()
        Me.tbPartCode = New Mirera.BTextBox()
        Me.bnCancel = New Mirera.BButton()
        Me.slSpacer = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.bnQPreliminary = New Mirera.BButton()
        Me.bnQFormal = New Mirera.BButton()
        Me.btU1 = New Mirera.BButton()
        Me.btU2 = New Mirera.BButton()
        Me.slHeader = New Mirera.BLabel()
        Me.pnPartPreview = New System.Windows.Forms.Panel()
        Me.slPartTitle = New Mirera.BLabel()
        Me.slPartQty = New Mirera.BLabel()
        Me.tbQty = New Mirera.BTextBox()
        Me.pnCounts = New System.Windows.Forms.Panel()
        Me.slDelimiter1 = New Mirera.BLabel()
        Me.slCTotal = New Mirera.BLabel()
        Me.BLabel6 = New Mirera.BLabel()
        Me.slCLabor = New Mirera.BLabel()
        Me.BLabel7 = New Mirera.BLabel()
        Me.BLabel5 = New Mirera.BLabel()
        Me.slCMaterial = New Mirera.BLabel()
        Me.slCSubCont = New Mirera.BLabel()
        Me.BLabel4 = New Mirera.BLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btU3 = New Mirera.BButton()
        Me.bnQSubcont = New Mirera.BButton()
        Me.btD3 = New Mirera.BButton()
        Me.btP3 = New Mirera.BButton()
        Me.BLabel8 = New Mirera.BLabel()
        Me.tbSubcont = New Mirera.BTextBox()
        Me.BLabel2 = New Mirera.BLabel()
        Me.tbSupplierCode = New Mirera.BTextBox()
        Me.BGroupBox3 = New System.Windows.Forms.GroupBox()
        Me.tbConvResult = New Mirera.BLabel()
        Me.lbHrsUnit = New Mirera.BLabel()
        Me.lbUnitsHr = New Mirera.BLabel()
        Me.tbConversion = New Mirera.BTextBox()
        Me.lbConvHelper = New Mirera.BLabel()
        Me.gbRank.SuspendLayout
        Me.BGroupBox2.SuspendLayout
        Me.gbFormula.SuspendLayout
        Me.pnTypes.SuspendLayout
        Me.pnTypesHolder.SuspendLayout
        Me.pnMaterialMult.SuspendLayout
        Me.pnLaborRate.SuspendLayout
        Me.pnTime.SuspendLayout
        Me.pnUnitCost.SuspendLayout
        Me.pnTimeSubcontHours.SuspendLayout
        CType(Me.udFinishHours,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.udRoughInHours,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnHourlyMult.SuspendLayout
        Me.pnCostType.SuspendLayout
        Me.pnPartPreview.SuspendLayout
        Me.pnCounts.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.BGroupBox3.SuspendLayout
        Me.SuspendLayout
        '
        'lb1
        '
        Me.lb1.Location = New System.Drawing.Point(18, 32)
        Me.lb1.Name = "lb1"
        Me.lb1.Size = New System.Drawing.Size(93, 19)
        Me.lb1.TabIndex = 0
        Me.lb1.Text = "Last Update:"
        Me.lb1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbDate
        '
        Me.tbDate.Location = New System.Drawing.Point(19, 56)
        Me.tbDate.MaxLength = 10
        Me.tbDate.Name = "tbDate"
        Me.tbDate.Size = New System.Drawing.Size(109, 22)
        Me.tbDate.TabIndex = 1
        Me.tbDate.Text = ""
        '
        'lb2
        '
        Me.lb2.Location = New System.Drawing.Point(143, 32)
        Me.lb2.Name = "lb2"
        Me.lb2.Size = New System.Drawing.Size(82, 21)
        Me.lb2.TabIndex = 2
        Me.lb2.Text = "Category:"
        Me.lb2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbDesc
        '
        Me.tbDesc.BackColor = System.Drawing.SystemColors.Window
        Me.tbDesc.Location = New System.Drawing.Point(19, 112)
        Me.tbDesc.MaxLength = 255
        Me.tbDesc.Name = "tbDesc"
        Me.tbDesc.Size = New System.Drawing.Size(872, 22)
        Me.tbDesc.TabIndex = 3
        Me.tbDesc.Text = ""
        '
        'bnAddCategory
        '
        Me.bnAddCategory.Location = New System.Drawing.Point(440, 56)
        Me.bnAddCategory.Name = "bnAddCategory"
        Me.bnAddCategory.Size = New System.Drawing.Size(128, 25)
        Me.bnAddCategory.TabIndex = 5
        Me.bnAddCategory.TabStop = false
        Me.bnAddCategory.Text = "Category Editor..."
        '
        'lb3
        '
        Me.lb3.Location = New System.Drawing.Point(18, 88)
        Me.lb3.Name = "lb3"
        Me.lb3.Size = New System.Drawing.Size(117, 21)
        Me.lb3.TabIndex = 6
        Me.lb3.Text = "Description:"
        Me.lb3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbPreliminary
        '
        Me.tbPreliminary.BackColor = System.Drawing.SystemColors.Window
        Me.tbPreliminary.Location = New System.Drawing.Point(19, 400)
        Me.tbPreliminary.Name = "tbPreliminary"
        Me.tbPreliminary.Size = New System.Drawing.Size(701, 22)
        Me.tbPreliminary.TabIndex = 4
        Me.tbPreliminary.Text = ""
        '
        'tbFormal
        '
        Me.tbFormal.BackColor = System.Drawing.SystemColors.Window
        Me.tbFormal.Location = New System.Drawing.Point(19, 448)
        Me.tbFormal.Name = "tbFormal"
        Me.tbFormal.Size = New System.Drawing.Size(701, 22)
        Me.tbFormal.TabIndex = 5
        Me.tbFormal.Text = ""
        '
        'lb4
        '
        Me.lb4.Location = New System.Drawing.Point(18, 376)
        Me.lb4.Name = "lb4"
        Me.lb4.Size = New System.Drawing.Size(133, 21)
        Me.lb4.TabIndex = 9
        Me.lb4.Text = "Preliminary Text:"
        Me.lb4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb5
        '
        Me.lb5.Location = New System.Drawing.Point(19, 424)
        Me.lb5.Name = "lb5"
        Me.lb5.Size = New System.Drawing.Size(101, 22)
        Me.lb5.TabIndex = 10
        Me.lb5.Text = "Formal Text:"
        Me.lb5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btP1
        '
        Me.btP1.Location = New System.Drawing.Point(728, 400)
        Me.btP1.Name = "btP1"
        Me.btP1.Size = New System.Drawing.Size(24, 24)
        Me.btP1.TabIndex = 14
        Me.btP1.TabStop = false
        Me.btP1.Text = "P"
        '
        'btD1
        '
        Me.btD1.Location = New System.Drawing.Point(824, 400)
        Me.btD1.Name = "btD1"
        Me.btD1.Size = New System.Drawing.Size(24, 24)
        Me.btD1.TabIndex = 17
        Me.btD1.TabStop = false
        Me.btD1.Text = "D"
        '
        'bnSave
        '
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(16, 832)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(84, 25)
        Me.bnSave.TabIndex = 30
        Me.bnSave.Text = "    Save"
        '
        'lb15
        '
        Me.lb15.Location = New System.Drawing.Point(16, 24)
        Me.lb15.Name = "lb15"
        Me.lb15.Size = New System.Drawing.Size(40, 19)
        Me.lb15.TabIndex = 38
        Me.lb15.Text = "Path:"
        Me.lb15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbImagePath
        '
        Me.tbImagePath.BackColor = System.Drawing.SystemColors.Window
        Me.tbImagePath.Location = New System.Drawing.Point(72, 24)
        Me.tbImagePath.MaxLength = 255
        Me.tbImagePath.Name = "tbImagePath"
        Me.tbImagePath.ReadOnly = true
        Me.tbImagePath.Size = New System.Drawing.Size(216, 22)
        Me.tbImagePath.TabIndex = 16
        Me.tbImagePath.TabStop = false
        Me.tbImagePath.Text = ""
        '
        'lb16
        '
        Me.lb16.Location = New System.Drawing.Point(16, 24)
        Me.lb16.Name = "lb16"
        Me.lb16.Size = New System.Drawing.Size(232, 29)
        Me.lb16.TabIndex = 42
        Me.lb16.Text = "How do you want to rank this part?"
        Me.lb16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbRank
        '
        Me.gbRank.Controls.Add(Me.rbInsertAfter)
        Me.gbRank.Controls.Add(Me.lbParts)
        Me.gbRank.Controls.Add(Me.lb16)
        Me.gbRank.Controls.Add(Me.rbInsertBottom)
        Me.gbRank.Controls.Add(Me.rbSameRank)
        Me.gbRank.Location = New System.Drawing.Point(20, 528)
        Me.gbRank.Name = "gbRank"
        Me.gbRank.Size = New System.Drawing.Size(368, 288)
        Me.gbRank.TabIndex = 13
        Me.gbRank.TabStop = false
        Me.gbRank.Text = "Part Rank"
        '
        'rbInsertAfter
        '
        Me.rbInsertAfter.Location = New System.Drawing.Point(16, 80)
        Me.rbInsertAfter.Name = "rbInsertAfter"
        Me.rbInsertAfter.Size = New System.Drawing.Size(289, 24)
        Me.rbInsertAfter.TabIndex = 1
        Me.rbInsertAfter.Text = "Insert ahead of selected part"
        '
        'lbParts
        '
        Me.lbParts.ItemHeight = 16
        Me.lbParts.Location = New System.Drawing.Point(16, 112)
        Me.lbParts.Name = "lbParts"
        Me.lbParts.Size = New System.Drawing.Size(341, 164)
        Me.lbParts.TabIndex = 16
        '
        'rbInsertBottom
        '
        Me.rbInsertBottom.Checked = true
        Me.rbInsertBottom.Location = New System.Drawing.Point(16, 56)
        Me.rbInsertBottom.Name = "rbInsertBottom"
        Me.rbInsertBottom.Size = New System.Drawing.Size(291, 20)
        Me.rbInsertBottom.TabIndex = 15
        Me.rbInsertBottom.TabStop = true
        Me.rbInsertBottom.Text = "Insert at bottom of list"
        '
        'rbSameRank
        '
        Me.rbSameRank.Location = New System.Drawing.Point(16, 56)
        Me.rbSameRank.Name = "rbSameRank"
        Me.rbSameRank.Size = New System.Drawing.Size(291, 20)
        Me.rbSameRank.TabIndex = 16
        Me.rbSameRank.Text = "Keep same rank"
        '
        'cbCategories
        '
        Me.cbCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategories.Location = New System.Drawing.Point(144, 56)
        Me.cbCategories.Name = "cbCategories"
        Me.cbCategories.SelectedId = ""
        Me.cbCategories.Size = New System.Drawing.Size(289, 24)
        Me.cbCategories.TabIndex = 2
        '
        'btD2
        '
        Me.btD2.Location = New System.Drawing.Point(824, 448)
        Me.btD2.Name = "btD2"
        Me.btD2.Size = New System.Drawing.Size(24, 24)
        Me.btD2.TabIndex = 52
        Me.btD2.TabStop = false
        Me.btD2.Text = "D"
        '
        'btP2
        '
        Me.btP2.Location = New System.Drawing.Point(728, 448)
        Me.btP2.Name = "btP2"
        Me.btP2.Size = New System.Drawing.Size(24, 24)
        Me.btP2.TabIndex = 51
        Me.btP2.TabStop = false
        Me.btP2.Text = "P"
        '
        'pbImage
        '
        Me.pbImage.Location = New System.Drawing.Point(72, 56)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(216, 160)
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbImage.TabIndex = 53
        Me.pbImage.TabStop = false
        '
        'dlgOpenImage
        '
        Me.dlgOpenImage.Filter = "Image Files (*.gif;*.jpg;*.jpeg;*.bmp)|*.gif;*.jpg;*.jpeg;*.bmp|All Files (*.*)|*"& _ 
            ".*"
        Me.dlgOpenImage.Title = "Choose Part Picture"
        '
        'BGroupBox2
        '
        Me.BGroupBox2.Controls.Add(Me.chIncludeImageInReports)
        Me.BGroupBox2.Controls.Add(Me.BLabel1)
        Me.BGroupBox2.Controls.Add(Me.tbImageCaption)
        Me.BGroupBox2.Controls.Add(Me.BButton1)
        Me.BGroupBox2.Controls.Add(Me.tbImagePath)
        Me.BGroupBox2.Controls.Add(Me.btAddDefaultPath)
        Me.BGroupBox2.Controls.Add(Me.lb15)
        Me.BGroupBox2.Controls.Add(Me.Label14)
        Me.BGroupBox2.Controls.Add(Me.pbImage)
        Me.BGroupBox2.Location = New System.Drawing.Point(408, 528)
        Me.BGroupBox2.Name = "BGroupBox2"
        Me.BGroupBox2.Size = New System.Drawing.Size(400, 288)
        Me.BGroupBox2.TabIndex = 61
        Me.BGroupBox2.TabStop = false
        Me.BGroupBox2.Text = "Part Image"
        '
        'chIncludeImageInReports
        '
        Me.chIncludeImageInReports.Location = New System.Drawing.Point(19, 260)
        Me.chIncludeImageInReports.Name = "chIncludeImageInReports"
        Me.chIncludeImageInReports.Size = New System.Drawing.Size(373, 25)
        Me.chIncludeImageInReports.TabIndex = 59
        Me.chIncludeImageInReports.Text = "Include this image in Image Gallery section of reports"
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(16, 237)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(56, 16)
        Me.BLabel1.TabIndex = 57
        Me.BLabel1.Text = "Caption:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbImageCaption
        '
        Me.tbImageCaption.BackColor = System.Drawing.SystemColors.Window
        Me.tbImageCaption.Location = New System.Drawing.Point(72, 232)
        Me.tbImageCaption.MaxLength = 255
        Me.tbImageCaption.Name = "tbImageCaption"
        Me.tbImageCaption.Size = New System.Drawing.Size(216, 22)
        Me.tbImageCaption.TabIndex = 19
        Me.tbImageCaption.Text = ""
        '
        'BButton1
        '
        Me.BButton1.Location = New System.Drawing.Point(296, 232)
        Me.BButton1.Name = "BButton1"
        Me.BButton1.Size = New System.Drawing.Size(24, 24)
        Me.BButton1.TabIndex = 56
        Me.BButton1.TabStop = false
        Me.BButton1.Text = "D"
        '
        'btAddDefaultPath
        '
        Me.btAddDefaultPath.Location = New System.Drawing.Point(296, 24)
        Me.btAddDefaultPath.Name = "btAddDefaultPath"
        Me.btAddDefaultPath.Size = New System.Drawing.Size(88, 25)
        Me.btAddDefaultPath.TabIndex = 18
        Me.btAddDefaultPath.TabStop = false
        Me.btAddDefaultPath.Text = "Browse ..."
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Location = New System.Drawing.Point(72, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(216, 160)
        Me.Label14.TabIndex = 58
        Me.Label14.Text = "No Image"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbFormula
        '
        Me.gbFormula.Controls.Add(Me.Panel2)
        Me.gbFormula.Controls.Add(Me.pnTypes)
        Me.gbFormula.Controls.Add(Me.pnTypesHolder)
        Me.gbFormula.Controls.Add(Me.pnCostType)
        Me.gbFormula.Location = New System.Drawing.Point(20, 144)
        Me.gbFormula.Name = "gbFormula"
        Me.gbFormula.Size = New System.Drawing.Size(660, 232)
        Me.gbFormula.TabIndex = 60
        Me.gbFormula.TabStop = false
        Me.gbFormula.Text = "Cost Formula"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 118)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(654, 1)
        Me.Panel2.TabIndex = 9
        '
        'pnTypes
        '
        Me.pnTypes.Controls.Add(Me.Panel3)
        Me.pnTypes.Controls.Add(Me.rbUnits)
        Me.pnTypes.Controls.Add(Me.rbSq)
        Me.pnTypes.Controls.Add(Me.rbLin)
        Me.pnTypes.Controls.Add(Me.rbCu)
        Me.pnTypes.Controls.Add(Me.rbDollars)
        Me.pnTypes.Controls.Add(Me.rbHours)
        Me.pnTypes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTypes.Location = New System.Drawing.Point(3, 68)
        Me.pnTypes.Name = "pnTypes"
        Me.pnTypes.PartType = 0
        Me.pnTypes.Size = New System.Drawing.Size(654, 50)
        Me.pnTypes.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(654, 1)
        Me.Panel3.TabIndex = 9
        '
        'rbUnits
        '
        Me.rbUnits.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbUnits.Checked = true
        Me.rbUnits.Image = CType((resources.GetObject("rbUnits.Image")),System.Drawing.Image)
        Me.rbUnits.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.rbUnits.Location = New System.Drawing.Point(16, 9)
        Me.rbUnits.Name = "rbUnits"
        Me.rbUnits.Size = New System.Drawing.Size(68, 40)
        Me.rbUnits.TabIndex = 2
        Me.rbUnits.TabStop = true
        Me.rbUnits.Text = "Pieces"
        Me.rbUnits.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'rbSq
        '
        Me.rbSq.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbSq.Image = CType((resources.GetObject("rbSq.Image")),System.Drawing.Image)
        Me.rbSq.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.rbSq.Location = New System.Drawing.Point(88, 9)
        Me.rbSq.Name = "rbSq"
        Me.rbSq.Size = New System.Drawing.Size(79, 40)
        Me.rbSq.TabIndex = 3
        Me.rbSq.Text = "Sq. Feet"
        Me.rbSq.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'rbLin
        '
        Me.rbLin.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbLin.Image = CType((resources.GetObject("rbLin.Image")),System.Drawing.Image)
        Me.rbLin.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.rbLin.Location = New System.Drawing.Point(176, 9)
        Me.rbLin.Name = "rbLin"
        Me.rbLin.Size = New System.Drawing.Size(80, 40)
        Me.rbLin.TabIndex = 4
        Me.rbLin.Text = "Lin. Feet"
        Me.rbLin.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'rbCu
        '
        Me.rbCu.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbCu.Image = CType((resources.GetObject("rbCu.Image")),System.Drawing.Image)
        Me.rbCu.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.rbCu.Location = New System.Drawing.Point(264, 9)
        Me.rbCu.Name = "rbCu"
        Me.rbCu.Size = New System.Drawing.Size(80, 40)
        Me.rbCu.TabIndex = 5
        Me.rbCu.Text = "Cu. Yds."
        Me.rbCu.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'rbDollars
        '
        Me.rbDollars.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbDollars.Image = CType((resources.GetObject("rbDollars.Image")),System.Drawing.Image)
        Me.rbDollars.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.rbDollars.Location = New System.Drawing.Point(424, 9)
        Me.rbDollars.Name = "rbDollars"
        Me.rbDollars.Size = New System.Drawing.Size(71, 40)
        Me.rbDollars.TabIndex = 6
        Me.rbDollars.Text = PartTypesObj.PluralText(5)
        Me.rbDollars.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'rbHours
        '
        Me.rbHours.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbHours.Image = CType((resources.GetObject("rbHours.Image")),System.Drawing.Image)
        Me.rbHours.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.rbHours.Location = New System.Drawing.Point(352, 9)
        Me.rbHours.Name = "rbHours"
        Me.rbHours.Size = New System.Drawing.Size(64, 40)
        Me.rbHours.TabIndex = 7
        Me.rbHours.Text = "Hours"
        Me.rbHours.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'pnTypesHolder
        '
        Me.pnTypesHolder.AutoScroll = true
        Me.pnTypesHolder.Controls.Add(Me.pnMaterialMult)
        Me.pnTypesHolder.Controls.Add(Me.pnLaborRate)
        Me.pnTypesHolder.Controls.Add(Me.pnTime)
        Me.pnTypesHolder.Controls.Add(Me.pnUnitCost)
        Me.pnTypesHolder.Controls.Add(Me.pnTimeSubcontHours)
        Me.pnTypesHolder.Controls.Add(Me.pnHourlyMult)
        Me.pnTypesHolder.Location = New System.Drawing.Point(3, 128)
        Me.pnTypesHolder.Name = "pnTypesHolder"
        Me.pnTypesHolder.Size = New System.Drawing.Size(640, 100)
        Me.pnTypesHolder.TabIndex = 6
        '
        'pnMaterialMult
        '
        Me.pnMaterialMult.Controls.Add(Me.slMaterialMultNote)
        Me.pnMaterialMult.Controls.Add(Me.Label4)
        Me.pnMaterialMult.Controls.Add(Me.tbMaterialMult)
        Me.pnMaterialMult.Location = New System.Drawing.Point(136, 0)
        Me.pnMaterialMult.Name = "pnMaterialMult"
        Me.pnMaterialMult.Size = New System.Drawing.Size(136, 96)
        Me.pnMaterialMult.TabIndex = 64
        Me.pnMaterialMult.Visible = false
        '
        'slMaterialMultNote
        '
        Me.slMaterialMultNote.Location = New System.Drawing.Point(16, 56)
        Me.slMaterialMultNote.Name = "slMaterialMultNote"
        Me.slMaterialMultNote.Size = New System.Drawing.Size(104, 30)
        Me.slMaterialMultNote.TabIndex = 26
        Me.slMaterialMultNote.Text = "Alter for custom purposes"
        Me.slMaterialMultNote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 24)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Material Multiplier:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbMaterialMult
        '
        Me.tbMaterialMult.Location = New System.Drawing.Point(32, 24)
        Me.tbMaterialMult.MaxLength = 7
        Me.tbMaterialMult.Name = "tbMaterialMult"
        Me.tbMaterialMult.Size = New System.Drawing.Size(64, 22)
        Me.tbMaterialMult.TabIndex = 25
        Me.tbMaterialMult.Text = ""
        Me.tbMaterialMult.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnLaborRate
        '
        Me.pnLaborRate.Controls.Add(Me.cbLaborRate)
        Me.pnLaborRate.Controls.Add(Me.Label3)
        Me.pnLaborRate.Location = New System.Drawing.Point(216, 16)
        Me.pnLaborRate.Name = "pnLaborRate"
        Me.pnLaborRate.Size = New System.Drawing.Size(128, 64)
        Me.pnLaborRate.TabIndex = 63
        Me.pnLaborRate.Visible = false
        '
        'cbLaborRate
        '
        Me.cbLaborRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLaborRate.Location = New System.Drawing.Point(8, 24)
        Me.cbLaborRate.Name = "cbLaborRate"
        Me.cbLaborRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbLaborRate.SelectedId = ""
        Me.cbLaborRate.Size = New System.Drawing.Size(104, 24)
        Me.cbLaborRate.TabIndex = 23
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 24)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Hourly Labor Rate:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnTime
        '
        Me.pnTime.Controls.Add(Me.tbFinishHours)
        Me.pnTime.Controls.Add(Me.tbRoughInHours)
        Me.pnTime.Controls.Add(Me.Label10)
        Me.pnTime.Controls.Add(Me.Label13)
        Me.pnTime.Controls.Add(Me.Label15)
        Me.pnTime.Location = New System.Drawing.Point(152, 0)
        Me.pnTime.Name = "pnTime"
        Me.pnTime.Size = New System.Drawing.Size(280, 96)
        Me.pnTime.TabIndex = 65
        Me.pnTime.Visible = false
        '
        'tbFinishHours
        '
        Me.tbFinishHours.Location = New System.Drawing.Point(202, 24)
        Me.tbFinishHours.MaxLength = 10
        Me.tbFinishHours.Name = "tbFinishHours"
        Me.tbFinishHours.Size = New System.Drawing.Size(62, 22)
        Me.tbFinishHours.TabIndex = 38
        Me.tbFinishHours.Text = ""
        '
        'tbRoughInHours
        '
        Me.tbRoughInHours.Location = New System.Drawing.Point(74, 24)
        Me.tbRoughInHours.MaxLength = 10
        Me.tbRoughInHours.Name = "tbRoughInHours"
        Me.tbRoughInHours.Size = New System.Drawing.Size(62, 22)
        Me.tbRoughInHours.TabIndex = 37
        Me.tbRoughInHours.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(288, 46)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Values shown indicate Hours/Unit.  This is used for scheduling purposes only and "& _
            "is not used in cost estimation formulas."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 24)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Rough-in:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(154, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 24)
        Me.Label15.TabIndex = 34
        Me.Label15.Text = "Finish:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnUnitCost
        '
        Me.pnUnitCost.Controls.Add(Me.slUnitCostPer)
        Me.pnUnitCost.Controls.Add(Me.Label6)
        Me.pnUnitCost.Controls.Add(Me.tbUnitCost)
        Me.pnUnitCost.Location = New System.Drawing.Point(0, 0)
        Me.pnUnitCost.Name = "pnUnitCost"
        Me.pnUnitCost.Size = New System.Drawing.Size(200, 96)
        Me.pnUnitCost.TabIndex = 60
        Me.pnUnitCost.Visible = false
        '
        'slUnitCostPer
        '
        Me.slUnitCostPer.Location = New System.Drawing.Point(107, 24)
        Me.slUnitCostPer.Name = "slUnitCostPer"
        Me.slUnitCostPer.Size = New System.Drawing.Size(80, 24)
        Me.slUnitCostPer.TabIndex = 21
        Me.slUnitCostPer.Text = "Per"
        Me.slUnitCostPer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 24)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Unit Cost:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbUnitCost
        '
        Me.tbUnitCost.Location = New System.Drawing.Point(8, 24)
        Me.tbUnitCost.MaxLength = 10
        Me.tbUnitCost.Name = "tbUnitCost"
        Me.tbUnitCost.Size = New System.Drawing.Size(96, 22)
        Me.tbUnitCost.TabIndex = 20
        Me.tbUnitCost.Text = ""
        Me.tbUnitCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnTimeSubcontHours
        '
        Me.pnTimeSubcontHours.Controls.Add(Me.Label12)
        Me.pnTimeSubcontHours.Controls.Add(Me.udFinishHours)
        Me.pnTimeSubcontHours.Controls.Add(Me.udRoughInHours)
        Me.pnTimeSubcontHours.Controls.Add(Me.Label11)
        Me.pnTimeSubcontHours.Controls.Add(Me.slTimeNote1)
        Me.pnTimeSubcontHours.Controls.Add(Me.Label7)
        Me.pnTimeSubcontHours.Controls.Add(Me.Label9)
        Me.pnTimeSubcontHours.Location = New System.Drawing.Point(360, 0)
        Me.pnTimeSubcontHours.Name = "pnTimeSubcontHours"
        Me.pnTimeSubcontHours.Size = New System.Drawing.Size(264, 96)
        Me.pnTimeSubcontHours.TabIndex = 61
        Me.pnTimeSubcontHours.Visible = false
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(240, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 24)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "%"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udFinishHours
        '
        Me.udFinishHours.Location = New System.Drawing.Point(192, 24)
        Me.udFinishHours.Name = "udFinishHours"
        Me.udFinishHours.Size = New System.Drawing.Size(48, 22)
        Me.udFinishHours.TabIndex = 39
        Me.udFinishHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'udRoughInHours
        '
        Me.udRoughInHours.Location = New System.Drawing.Point(64, 24)
        Me.udRoughInHours.Name = "udRoughInHours"
        Me.udRoughInHours.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.udRoughInHours.Size = New System.Drawing.Size(48, 22)
        Me.udRoughInHours.TabIndex = 38
        Me.udRoughInHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(112, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 24)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "%"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'slTimeNote1
        '
        Me.slTimeNote1.Location = New System.Drawing.Point(8, 49)
        Me.slTimeNote1.Name = "slTimeNote1"
        Me.slTimeNote1.Size = New System.Drawing.Size(248, 45)
        Me.slTimeNote1.TabIndex = 35
        Me.slTimeNote1.Text = "This is used for scheduling purposes only and is not used in cost estimation form"& _
            "ulas."
        Me.slTimeNote1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(0, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 24)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Rough-in:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(144, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 24)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "Finish:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnHourlyMult
        '
        Me.pnHourlyMult.Controls.Add(Me.slHourlyMultPer)
        Me.pnHourlyMult.Controls.Add(Me.Label2)
        Me.pnHourlyMult.Controls.Add(Me.tbHourlyMult)
        Me.pnHourlyMult.Location = New System.Drawing.Point(208, 0)
        Me.pnHourlyMult.Name = "pnHourlyMult"
        Me.pnHourlyMult.Size = New System.Drawing.Size(136, 96)
        Me.pnHourlyMult.TabIndex = 61
        Me.pnHourlyMult.Visible = false
        '
        'slHourlyMultPer
        '
        Me.slHourlyMultPer.Location = New System.Drawing.Point(24, 56)
        Me.slHourlyMultPer.Name = "slHourlyMultPer"
        Me.slHourlyMultPer.Size = New System.Drawing.Size(104, 40)
        Me.slHourlyMultPer.TabIndex = 27
        Me.slHourlyMultPer.Text = "Hours required to install one"
        Me.slHourlyMultPer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 24)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Hourly Multiplier:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbHourlyMult
        '
        Me.tbHourlyMult.Location = New System.Drawing.Point(32, 24)
        Me.tbHourlyMult.MaxLength = 7
        Me.tbHourlyMult.Name = "tbHourlyMult"
        Me.tbHourlyMult.Size = New System.Drawing.Size(64, 22)
        Me.tbHourlyMult.TabIndex = 21
        Me.tbHourlyMult.Text = ""
        Me.tbHourlyMult.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnCostType
        '
        Me.pnCostType.Controls.Add(Me.rbCompanyCost)
        Me.pnCostType.Controls.Add(Me.rbSubContrCost)
        Me.pnCostType.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnCostType.Location = New System.Drawing.Point(3, 18)
        Me.pnCostType.Name = "pnCostType"
        Me.pnCostType.Size = New System.Drawing.Size(654, 50)
        Me.pnCostType.TabIndex = 5
        '
        'rbCompanyCost
        '
        Me.rbCompanyCost.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbCompanyCost.Checked = true
        Me.rbCompanyCost.Location = New System.Drawing.Point(8, 8)
        Me.rbCompanyCost.Name = "rbCompanyCost"
        Me.rbCompanyCost.Size = New System.Drawing.Size(128, 40)
        Me.rbCompanyCost.TabIndex = 3
        Me.rbCompanyCost.TabStop = true
        Me.rbCompanyCost.Text = "Company Amount"
        Me.rbCompanyCost.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'rbSubContrCost
        '
        Me.rbSubContrCost.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.rbSubContrCost.Location = New System.Drawing.Point(136, 8)
        Me.rbSubContrCost.Name = "rbSubContrCost"
        Me.rbSubContrCost.Size = New System.Drawing.Size(136, 40)
        Me.rbSubContrCost.TabIndex = 5
        Me.rbSubContrCost.Text = "Sub Contractor Cost"
        Me.rbSubContrCost.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BLabel3
        '
        Me.BLabel3.Location = New System.Drawing.Point(640, 16)
        Me.BLabel3.Name = "BLabel3"
        Me.BLabel3.Size = New System.Drawing.Size(120, 21)
        Me.BLabel3.TabIndex = 40
        Me.BLabel3.Text = "Part code #:"
        Me.BLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbPartCode
        '
        Me.tbPartCode.BackColor = System.Drawing.SystemColors.Window
        Me.tbPartCode.Location = New System.Drawing.Point(768, 16)
        Me.tbPartCode.MaxLength = 10
        Me.tbPartCode.Name = "tbPartCode"
        Me.tbPartCode.Size = New System.Drawing.Size(120, 22)
        Me.tbPartCode.TabIndex = 39
        Me.tbPartCode.Text = ""
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(112, 832)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.Size = New System.Drawing.Size(80, 25)
        Me.bnCancel.TabIndex = 32
        Me.bnCancel.Text = "Close"
        '
        'slSpacer
        '
        Me.slSpacer.Location = New System.Drawing.Point(328, 848)
        Me.slSpacer.Name = "slSpacer"
        Me.slSpacer.Size = New System.Drawing.Size(117, 16)
        Me.slSpacer.TabIndex = 59
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType((resources.GetObject("ImageList1.ImageStream")),System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'bnQPreliminary
        '
        Me.bnQPreliminary.Location = New System.Drawing.Point(760, 400)
        Me.bnQPreliminary.Name = "bnQPreliminary"
        Me.bnQPreliminary.Size = New System.Drawing.Size(24, 24)
        Me.bnQPreliminary.TabIndex = 62
        Me.bnQPreliminary.TabStop = false
        Me.bnQPreliminary.Text = "Q"
        '
        'bnQFormal
        '
        Me.bnQFormal.Location = New System.Drawing.Point(760, 448)
        Me.bnQFormal.Name = "bnQFormal"
        Me.bnQFormal.Size = New System.Drawing.Size(24, 24)
        Me.bnQFormal.TabIndex = 63
        Me.bnQFormal.TabStop = false
        Me.bnQFormal.Text = "Q"
        '
        'btU1
        '
        Me.btU1.Location = New System.Drawing.Point(792, 400)
        Me.btU1.Name = "btU1"
        Me.btU1.Size = New System.Drawing.Size(24, 24)
        Me.btU1.TabIndex = 64
        Me.btU1.TabStop = false
        Me.btU1.Text = "U"
        '
        'btU2
        '
        Me.btU2.Location = New System.Drawing.Point(792, 448)
        Me.btU2.Name = "btU2"
        Me.btU2.Size = New System.Drawing.Size(24, 24)
        Me.btU2.TabIndex = 65
        Me.btU2.TabStop = false
        Me.btU2.Text = "U"
        '
        'slHeader
        '
        Me.slHeader.Location = New System.Drawing.Point(18, 8)
        Me.slHeader.Name = "slHeader"
        Me.slHeader.Size = New System.Drawing.Size(176, 16)
        Me.slHeader.TabIndex = 66
        Me.slHeader.Text = "Part Editor"
        Me.slHeader.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnPartPreview
        '
        Me.pnPartPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
                    Or System.Windows.Forms.AnchorStyles.Left)  _
                    Or System.Windows.Forms.AnchorStyles.Right)  _
            ),System.Windows.Forms.AnchorStyles)
        Me.pnPartPreview.Controls.Add(Me.slPartTitle)
        Me.pnPartPreview.Controls.Add(Me.slPartQty)
        Me.pnPartPreview.Controls.Add(Me.tbQty)
        Me.pnPartPreview.Controls.Add(Me.pnCounts)
        Me.pnPartPreview.Location = New System.Drawing.Point(8, 24)
        Me.pnPartPreview.Name = "pnPartPreview"
        Me.pnPartPreview.Size = New System.Drawing.Size(210, 205)
        Me.pnPartPreview.TabIndex = 67
        '
        'slPartTitle
        '
        Me.slPartTitle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
                    Or System.Windows.Forms.AnchorStyles.Left)  _
                    Or System.Windows.Forms.AnchorStyles.Right)  _
            ),System.Windows.Forms.AnchorStyles)
        Me.slPartTitle.Location = New System.Drawing.Point(8, 32)
        Me.slPartTitle.Name = "slPartTitle"
        Me.slPartTitle.Size = New System.Drawing.Size(194, 82)
        Me.slPartTitle.TabIndex = 43
        Me.slPartTitle.UseMnemonic = false
        '
        'slPartQty
        '
        Me.slPartQty.Location = New System.Drawing.Point(64, 8)
        Me.slPartQty.Name = "slPartQty"
        Me.slPartQty.Size = New System.Drawing.Size(160, 22)
        Me.slPartQty.TabIndex = 42
        Me.slPartQty.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tbQty
        '
        Me.tbQty.BackColor = System.Drawing.SystemColors.Window
        Me.tbQty.Location = New System.Drawing.Point(8, 8)
        Me.tbQty.MaxLength = 4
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
        Me.pnCounts.Location = New System.Drawing.Point(0, 111)
        Me.pnCounts.Name = "pnCounts"
        Me.pnCounts.Size = New System.Drawing.Size(200, 96)
        Me.pnCounts.TabIndex = 50
        '
        'slDelimiter1
        '
        Me.slDelimiter1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.slDelimiter1.Location = New System.Drawing.Point(16, 72)
        Me.slDelimiter1.Name = "slDelimiter1"
        Me.slDelimiter1.Size = New System.Drawing.Size(140, 1)
        Me.slDelimiter1.TabIndex = 48
        Me.slDelimiter1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'slCTotal
        '
        Me.slCTotal.Location = New System.Drawing.Point(80, 72)
        Me.slCTotal.Name = "slCTotal"
        Me.slCTotal.Size = New System.Drawing.Size(120, 20)
        Me.slCTotal.TabIndex = 52
        Me.slCTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel6
        '
        Me.BLabel6.Location = New System.Drawing.Point(8, 28)
        Me.BLabel6.Name = "BLabel6"
        Me.BLabel6.Size = New System.Drawing.Size(72, 20)
        Me.BLabel6.TabIndex = 46
        Me.BLabel6.Text = "Labor:"
        Me.BLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'slCLabor
        '
        Me.slCLabor.Location = New System.Drawing.Point(80, 28)
        Me.slCLabor.Name = "slCLabor"
        Me.slCLabor.Size = New System.Drawing.Size(120, 20)
        Me.slCLabor.TabIndex = 50
        Me.slCLabor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel7
        '
        Me.BLabel7.Location = New System.Drawing.Point(8, 73)
        Me.BLabel7.Name = "BLabel7"
        Me.BLabel7.Size = New System.Drawing.Size(72, 20)
        Me.BLabel7.TabIndex = 47
        Me.BLabel7.Text = "Total:"
        Me.BLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BLabel5
        '
        Me.BLabel5.Location = New System.Drawing.Point(8, 48)
        Me.BLabel5.Name = "BLabel5"
        Me.BLabel5.Size = New System.Drawing.Size(72, 20)
        Me.BLabel5.TabIndex = 45
        Me.BLabel5.Text = "Sub-Cont:"
        Me.BLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'slCMaterial
        '
        Me.slCMaterial.Location = New System.Drawing.Point(80, 8)
        Me.slCMaterial.Name = "slCMaterial"
        Me.slCMaterial.Size = New System.Drawing.Size(120, 20)
        Me.slCMaterial.TabIndex = 49
        Me.slCMaterial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'slCSubCont
        '
        Me.slCSubCont.Location = New System.Drawing.Point(80, 48)
        Me.slCSubCont.Name = "slCSubCont"
        Me.slCSubCont.Size = New System.Drawing.Size(120, 20)
        Me.slCSubCont.TabIndex = 51
        Me.slCSubCont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel4
        '
        Me.BLabel4.Location = New System.Drawing.Point(8, 8)
        Me.BLabel4.Name = "BLabel4"
        Me.BLabel4.Size = New System.Drawing.Size(72, 20)
        Me.BLabel4.TabIndex = 44
        Me.BLabel4.Text = "Material:"
        Me.BLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnPartPreview)
        Me.GroupBox1.Location = New System.Drawing.Point(670, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(226, 232)
        Me.GroupBox1.TabIndex = 68
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Part Entry Data Preview"
        '
        'btU3
        '
        Me.btU3.Location = New System.Drawing.Point(792, 496)
        Me.btU3.Name = "btU3"
        Me.btU3.Size = New System.Drawing.Size(24, 24)
        Me.btU3.TabIndex = 74
        Me.btU3.TabStop = false
        Me.btU3.Text = "U"
        '
        'bnQSubcont
        '
        Me.bnQSubcont.Location = New System.Drawing.Point(760, 496)
        Me.bnQSubcont.Name = "bnQSubcont"
        Me.bnQSubcont.Size = New System.Drawing.Size(24, 24)
        Me.bnQSubcont.TabIndex = 73
        Me.bnQSubcont.TabStop = false
        Me.bnQSubcont.Text = "Q"
        '
        'btD3
        '
        Me.btD3.Location = New System.Drawing.Point(824, 496)
        Me.btD3.Name = "btD3"
        Me.btD3.Size = New System.Drawing.Size(24, 24)
        Me.btD3.TabIndex = 72
        Me.btD3.TabStop = false
        Me.btD3.Text = "D"
        '
        'btP3
        '
        Me.btP3.Location = New System.Drawing.Point(728, 496)
        Me.btP3.Name = "btP3"
        Me.btP3.Size = New System.Drawing.Size(24, 24)
        Me.btP3.TabIndex = 71
        Me.btP3.TabStop = false
        Me.btP3.Text = "P"
        '
        'BLabel8
        '
        Me.BLabel8.Location = New System.Drawing.Point(19, 472)
        Me.BLabel8.Name = "BLabel8"
        Me.BLabel8.Size = New System.Drawing.Size(165, 22)
        Me.BLabel8.TabIndex = 70
        Me.BLabel8.Text = "Sub Contractor Text:"
        Me.BLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbSubcont
        '
        Me.tbSubcont.BackColor = System.Drawing.SystemColors.Window
        Me.tbSubcont.Location = New System.Drawing.Point(19, 496)
        Me.tbSubcont.Name = "tbSubcont"
        Me.tbSubcont.Size = New System.Drawing.Size(701, 22)
        Me.tbSubcont.TabIndex = 69
        Me.tbSubcont.Text = ""
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(640, 56)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(120, 21)
        Me.BLabel2.TabIndex = 75
        Me.BLabel2.Text = "Supplier code #:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbSupplierCode
        '
        Me.tbSupplierCode.BackColor = System.Drawing.SystemColors.Window
        Me.tbSupplierCode.Location = New System.Drawing.Point(768, 56)
        Me.tbSupplierCode.MaxLength = 10
        Me.tbSupplierCode.Name = "tbSupplierCode"
        Me.tbSupplierCode.Size = New System.Drawing.Size(120, 22)
        Me.tbSupplierCode.TabIndex = 76
        Me.tbSupplierCode.Text = ""
        '
        'BGroupBox3
        '
        Me.BGroupBox3.Controls.Add(Me.tbConvResult)
        Me.BGroupBox3.Controls.Add(Me.lbHrsUnit)
        Me.BGroupBox3.Controls.Add(Me.lbUnitsHr)
        Me.BGroupBox3.Controls.Add(Me.tbConversion)
        Me.BGroupBox3.Controls.Add(Me.lbConvHelper)
        Me.BGroupBox3.Location = New System.Drawing.Point(408, 816)
        Me.BGroupBox3.Name = "BGroupBox3"
        Me.BGroupBox3.Size = New System.Drawing.Size(400, 56)
        Me.BGroupBox3.TabIndex = 77
        Me.BGroupBox3.TabStop = false
        '
        'tbConvResult
        '
        Me.tbConvResult.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tbConvResult.Location = New System.Drawing.Point(272, 21)
        Me.tbConvResult.Name = "tbConvResult"
        Me.tbConvResult.Size = New System.Drawing.Size(72, 18)
        Me.tbConvResult.TabIndex = 46
        '
        'lbHrsUnit
        '
        Me.lbHrsUnit.Location = New System.Drawing.Point(334, 16)
        Me.lbHrsUnit.Name = "lbHrsUnit"
        Me.lbHrsUnit.Size = New System.Drawing.Size(62, 29)
        Me.lbHrsUnit.TabIndex = 45
        Me.lbHrsUnit.Text = "Hrs/Unit"
        Me.lbHrsUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbUnitsHr
        '
        Me.lbUnitsHr.Location = New System.Drawing.Point(208, 16)
        Me.lbUnitsHr.Name = "lbUnitsHr"
        Me.lbUnitsHr.Size = New System.Drawing.Size(80, 29)
        Me.lbUnitsHr.TabIndex = 44
        Me.lbUnitsHr.Text = "Units/Hr ="
        Me.lbUnitsHr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbConversion
        '
        Me.tbConversion.BackColor = System.Drawing.SystemColors.Window
        Me.tbConversion.Location = New System.Drawing.Point(136, 18)
        Me.tbConversion.MaxLength = 5
        Me.tbConversion.Name = "tbConversion"
        Me.tbConversion.Size = New System.Drawing.Size(72, 22)
        Me.tbConversion.TabIndex = 39
        Me.tbConversion.Text = ""
        Me.tbConversion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbConvHelper
        '
        Me.lbConvHelper.Location = New System.Drawing.Point(2, 16)
        Me.lbConvHelper.Name = "lbConvHelper"
        Me.lbConvHelper.Size = New System.Drawing.Size(142, 29)
        Me.lbConvHelper.TabIndex = 43
        Me.lbConvHelper.Text = "Conversion Helper:"
        Me.lbConvHelper.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PartEditForm
        '
        Me.Controls.Add(Me.BGroupBox3)
        Me.Controls.Add(Me.tbSupplierCode)
        Me.Controls.Add(Me.BLabel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btU3)
        Me.Controls.Add(Me.bnQSubcont)
        Me.Controls.Add(Me.btD3)
        Me.Controls.Add(Me.btP3)
        Me.Controls.Add(Me.BLabel8)
        Me.Controls.Add(Me.tbSubcont)
        Me.Controls.Add(Me.tbPartCode)
        Me.Controls.Add(Me.slHeader)
        Me.Controls.Add(Me.btU2)
        Me.Controls.Add(Me.btU1)
        Me.Controls.Add(Me.bnQFormal)
        Me.Controls.Add(Me.bnQPreliminary)
        Me.Controls.Add(Me.BGroupBox2)
        Me.Controls.Add(Me.gbFormula)
        Me.Controls.Add(Me.bnCancel)
        Me.Controls.Add(Me.slSpacer)
        Me.Controls.Add(Me.btD2)
        Me.Controls.Add(Me.btP2)
        Me.Controls.Add(Me.cbCategories)
        Me.Controls.Add(Me.gbRank)
        Me.Controls.Add(Me.bnSave)
        Me.Controls.Add(Me.btD1)
        Me.Controls.Add(Me.btP1)
        Me.Controls.Add(Me.lb5)
        Me.Controls.Add(Me.lb4)
        Me.Controls.Add(Me.tbFormal)
        Me.Controls.Add(Me.tbPreliminary)
        Me.Controls.Add(Me.lb3)
        Me.Controls.Add(Me.bnAddCategory)
        Me.Controls.Add(Me.tbDesc)
        Me.Controls.Add(Me.lb2)
        Me.Controls.Add(Me.tbDate)
        Me.Controls.Add(Me.lb1)
        Me.Controls.Add(Me.BLabel3)
        Me.Name = "PartEditForm"
        Me.Size = New System.Drawing.Size(816, 840)
        Me.gbRank.ResumeLayout(false)
        Me.BGroupBox2.ResumeLayout(false)
        Me.gbFormula.ResumeLayout(false)
        Me.pnTypes.ResumeLayout(false)
        Me.pnTypesHolder.ResumeLayout(false)
        Me.pnMaterialMult.ResumeLayout(false)
        Me.pnLaborRate.ResumeLayout(false)
        Me.pnTime.ResumeLayout(false)
        Me.pnUnitCost.ResumeLayout(false)
        Me.pnTimeSubcontHours.ResumeLayout(false)
        CType(Me.udFinishHours,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.udRoughInHours,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnHourlyMult.ResumeLayout(false)
        Me.pnCostType.ResumeLayout(false)
        Me.pnPartPreview.ResumeLayout(false)
        Me.pnCounts.ResumeLayout(false)
        Me.GroupBox1.ResumeLayout(false)
        Me.BGroupBox3.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
