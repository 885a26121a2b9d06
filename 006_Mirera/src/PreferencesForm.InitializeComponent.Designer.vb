Partial Public Class PreferencesForm
    Inherits Mirera.PageControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tvSection = New System.Windows.Forms.TreeView()
        Me.pnReports = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.tbMarginBottom = New Mirera.BNumericTextBox()
        Me.tbMarginRight = New Mirera.BNumericTextBox()
        Me.tbMarginTop = New Mirera.BNumericTextBox()
        Me.tbMarginLeft = New Mirera.BNumericTextBox()
        Me.BLabel20 = New Mirera.BLabel()
        Me.BLabel19 = New Mirera.BLabel()
        Me.BLabel18 = New Mirera.BLabel()
        Me.BLabel17 = New Mirera.BLabel()
        Me.bnColor = New Mirera.BButton()
        Me.BLabel5 = New Mirera.BLabel()
        Me.udFontSize = New System.Windows.Forms.NumericUpDown()
        Me.slSample = New System.Windows.Forms.Label()
        Me.cbFont = New System.Windows.Forms.ComboBox()
        Me.BLabel6 = New Mirera.BLabel()
        Me.pnRounding = New System.Windows.Forms.Panel()
        Me.BLabel4 = New Mirera.BLabel()
        Me.BLabel3 = New Mirera.BLabel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rbAlternateBid0 = New System.Windows.Forms.RadioButton()
        Me.rbAlternateBid10 = New System.Windows.Forms.RadioButton()
        Me.rbAlternateBid1 = New System.Windows.Forms.RadioButton()
        Me.rbAlternateBid100 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rbBaseBid0 = New System.Windows.Forms.RadioButton()
        Me.rbBaseBid10 = New System.Windows.Forms.RadioButton()
        Me.rbBaseBid1 = New System.Windows.Forms.RadioButton()
        Me.rbBaseBid100 = New System.Windows.Forms.RadioButton()
        Me.pnMisc = New System.Windows.Forms.Panel()
        Me.tbPText = New System.Windows.Forms.TextBox()
        Me.BLabel2 = New Mirera.BLabel()
        Me.udPercentMarkup = New System.Windows.Forms.NumericUpDown()
        Me.slPercent = New System.Windows.Forms.Label()
        Me.BLabel1 = New Mirera.BLabel()
        Me.GroupBox1 = New Mirera.BGroupBox()
        Me.bnSave = New Mirera.BButtonSave()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.pnCompanyInfo = New System.Windows.Forms.Panel()
        Me.dgEmails = New VelvaRex.GridView()
        Me.DataGridTableStyle2 = New VelvaRex.GridViewTableStyle()
        Me.DataGridTextBoxColumn3 = New VelvaRex.GridViewTextBoxColumn()
        Me.DataGridTextBoxColumn4 = New VelvaRex.GridViewTextBoxColumn()
        Me.dgPhones = New VelvaRex.GridView()
        Me.DataGridTableStyle1 = New VelvaRex.GridViewTableStyle()
        Me.DataGridTextBoxColumn1 = New VelvaRex.GridViewTextBoxColumn()
        Me.DataGridTextBoxColumn2 = New VelvaRex.GridViewTextBoxColumn()
        Me.tbZip = New Mirera.BTextBox()
        Me.BLabel22 = New Mirera.BLabel()
        Me.tbState = New Mirera.BTextBox()
        Me.BLabel21 = New Mirera.BLabel()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.btAddDefaultPath = New Mirera.BButton()
        Me.tbCity = New Mirera.BTextBox()
        Me.BLabel12 = New Mirera.BLabel()
        Me.tbAddress = New Mirera.BTextBox()
        Me.BLabel13 = New Mirera.BLabel()
        Me.tbCompanyName = New Mirera.BTextBox()
        Me.BLabel14 = New Mirera.BLabel()
        Me.dlgOpenImage = New System.Windows.Forms.OpenFileDialog()
        Me.pnHLR = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lvRates = New Mirera.EditableListView()
        Me.chLetter = New System.Windows.Forms.ColumnHeader()
        Me.chRate = New System.Windows.Forms.ColumnHeader()
        Me.pnTimeCard = New System.Windows.Forms.Panel()
        Me.btDeleteSub = New Mirera.BButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbPartCategories = New Mirera.BListBox()
        Me.btAddSub = New Mirera.BButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbSubCategories = New Mirera.BListBox()
        Me.btADCategory = New Mirera.BButton()
        Me.cbCategories = New Mirera.BComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnTimeCategories = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btDelete = New Mirera.BButtonDel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbCategories = New Mirera.BListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.tbDesc = New System.Windows.Forms.TextBox()
        Me.btAdd = New Mirera.BButtonNew()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.bnBack = New Mirera.BButton()
        Me.pnCostStatus = New System.Windows.Forms.Panel()
        Me.chSubmittedByCostStatus = New System.Windows.Forms.CheckBox()
        Me.chSubmittedToInCostStatus = New System.Windows.Forms.CheckBox()
        Me.tbTitleInCostStatus = New Mirera.BTextBox()
        Me.BLabel8 = New Mirera.BLabel()
        Me.chLogoInCostStatus = New System.Windows.Forms.CheckBox()
        Me.pnSubcontractor = New System.Windows.Forms.Panel()
        Me.chProjectCostInSubcont = New System.Windows.Forms.CheckBox()
        Me.chAlternateListInSubcont = New System.Windows.Forms.CheckBox()
        Me.tbProjectsSectionTitleInSubcont = New Mirera.BTextBox()
        Me.BLabel11 = New Mirera.BLabel()
        Me.chSubmittedByInSubcont = New System.Windows.Forms.CheckBox()
        Me.chSubmittedToInSubcont = New System.Windows.Forms.CheckBox()
        Me.tbTitleInSubcont = New Mirera.BTextBox()
        Me.BLabel7 = New Mirera.BLabel()
        Me.chLogoInSubcont = New System.Windows.Forms.CheckBox()
        Me.pnFormal = New System.Windows.Forms.Panel()
        Me.chProjectCostInFormal = New System.Windows.Forms.CheckBox()
        Me.chAlternateListInFormal = New System.Windows.Forms.CheckBox()
        Me.tbProjectsSectionTitleInFormal = New Mirera.BTextBox()
        Me.BLabel10 = New Mirera.BLabel()
        Me.chSubmittedByInFormal = New System.Windows.Forms.CheckBox()
        Me.chSubmittedToInFormal = New System.Windows.Forms.CheckBox()
        Me.tbTitleInFormal = New Mirera.BTextBox()
        Me.BLabel16 = New Mirera.BLabel()
        Me.chLogoInFormal = New System.Windows.Forms.CheckBox()
        Me.pnPreliminary = New System.Windows.Forms.Panel()
        Me.chProjectCostInPrelim = New System.Windows.Forms.CheckBox()
        Me.chAlternateListInPrelim = New System.Windows.Forms.CheckBox()
        Me.tbProjectsSectionTitleInPrelim = New Mirera.BTextBox()
        Me.BLabel9 = New Mirera.BLabel()
        Me.chSubmittedByInPrelim = New System.Windows.Forms.CheckBox()
        Me.chSubmittedToInPrelim = New System.Windows.Forms.CheckBox()
        Me.tbTitleInPrelim = New Mirera.BTextBox()
        Me.BLabel15 = New Mirera.BLabel()
        Me.chLogoInPrelim = New System.Windows.Forms.CheckBox()
        Me.pnReports.SuspendLayout
        Me.GroupBox4.SuspendLayout
        CType(Me.udFontSize,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnRounding.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.pnMisc.SuspendLayout
        CType(Me.udPercentMarkup,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnCompanyInfo.SuspendLayout
        CType(Me.dgEmails,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.dgPhones,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnHLR.SuspendLayout
        Me.pnTimeCard.SuspendLayout
        Me.pnTimeCategories.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.pnCostStatus.SuspendLayout
        Me.pnSubcontractor.SuspendLayout
        Me.pnFormal.SuspendLayout
        Me.pnPreliminary.SuspendLayout
        Me.SuspendLayout
        '
        'tvSection
        '
        Me.tvSection.HideSelection = false
        Me.tvSection.HotTracking = true
        Me.tvSection.ImageIndex = -1
        Me.tvSection.Indent = 20
        Me.tvSection.Location = New System.Drawing.Point(24, 24)
        Me.tvSection.Name = "tvSection"
        Me.tvSection.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("My Company Info"), New System.Windows.Forms.TreeNode("HLR Editor"), New System.Windows.Forms.TreeNode("Time Card Editor"), New System.Windows.Forms.TreeNode("Reports Settings", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("General"), New System.Windows.Forms.TreeNode("Preliminary Proposal"), New System.Windows.Forms.TreeNode("Formal Proposal"), New System.Windows.Forms.TreeNode("Subcontractor Proposal"), New System.Windows.Forms.TreeNode("Cost Status Report")}), New System.Windows.Forms.TreeNode("Preferences", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Rounding"), New System.Windows.Forms.TreeNode("Miscellaneous")})})
        Me.tvSection.Scrollable = false
        Me.tvSection.SelectedImageIndex = -1
        Me.tvSection.ShowPlusMinus = false
        Me.tvSection.Size = New System.Drawing.Size(216, 320)
        Me.tvSection.TabIndex = 0
        '
        'pnReports
        '
        Me.pnReports.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnReports.AutoScroll = true
        Me.pnReports.Controls.Add(Me.GroupBox4)
        Me.pnReports.Controls.Add(Me.bnColor)
        Me.pnReports.Controls.Add(Me.BLabel5)
        Me.pnReports.Controls.Add(Me.udFontSize)
        Me.pnReports.Controls.Add(Me.slSample)
        Me.pnReports.Controls.Add(Me.cbFont)
        Me.pnReports.Controls.Add(Me.BLabel6)
        Me.pnReports.Location = New System.Drawing.Point(248, 8)
        Me.pnReports.Name = "pnReports"
        Me.pnReports.Size = New System.Drawing.Size(696, 328)
        Me.pnReports.TabIndex = 2
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.tbMarginBottom)
        Me.GroupBox4.Controls.Add(Me.tbMarginRight)
        Me.GroupBox4.Controls.Add(Me.tbMarginTop)
        Me.GroupBox4.Controls.Add(Me.tbMarginLeft)
        Me.GroupBox4.Controls.Add(Me.BLabel20)
        Me.GroupBox4.Controls.Add(Me.BLabel19)
        Me.GroupBox4.Controls.Add(Me.BLabel18)
        Me.GroupBox4.Controls.Add(Me.BLabel17)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 136)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(344, 120)
        Me.GroupBox4.TabIndex = 76
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "Page margins"
        '
        'tbMarginBottom
        '
        Me.tbMarginBottom.Location = New System.Drawing.Point(208, 56)
        Me.tbMarginBottom.MaxLength = 5
        Me.tbMarginBottom.Name = "tbMarginBottom"
        Me.tbMarginBottom.Size = New System.Drawing.Size(56, 22)
        Me.tbMarginBottom.TabIndex = 82
        Me.tbMarginBottom.Text = "0"
        '
        'tbMarginRight
        '
        Me.tbMarginRight.Location = New System.Drawing.Point(208, 24)
        Me.tbMarginRight.MaxLength = 5
        Me.tbMarginRight.Name = "tbMarginRight"
        Me.tbMarginRight.Size = New System.Drawing.Size(56, 22)
        Me.tbMarginRight.TabIndex = 80
        Me.tbMarginRight.Text = "0"
        '
        'tbMarginTop
        '
        Me.tbMarginTop.Location = New System.Drawing.Point(56, 56)
        Me.tbMarginTop.MaxLength = 5
        Me.tbMarginTop.Name = "tbMarginTop"
        Me.tbMarginTop.Size = New System.Drawing.Size(56, 22)
        Me.tbMarginTop.TabIndex = 81
        Me.tbMarginTop.Text = "0"
        '
        'tbMarginLeft
        '
        Me.tbMarginLeft.Location = New System.Drawing.Point(56, 24)
        Me.tbMarginLeft.MaxLength = 5
        Me.tbMarginLeft.Name = "tbMarginLeft"
        Me.tbMarginLeft.Size = New System.Drawing.Size(56, 22)
        Me.tbMarginLeft.TabIndex = 79
        Me.tbMarginLeft.Text = "0"
        '
        'BLabel20
        '
        Me.BLabel20.Location = New System.Drawing.Point(144, 56)
        Me.BLabel20.Name = "BLabel20"
        Me.BLabel20.Size = New System.Drawing.Size(64, 24)
        Me.BLabel20.TabIndex = 78
        Me.BLabel20.Text = "Bottom:"
        Me.BLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel19
        '
        Me.BLabel19.Location = New System.Drawing.Point(16, 56)
        Me.BLabel19.Name = "BLabel19"
        Me.BLabel19.Size = New System.Drawing.Size(40, 24)
        Me.BLabel19.TabIndex = 76
        Me.BLabel19.Text = "Top:"
        Me.BLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel18
        '
        Me.BLabel18.Location = New System.Drawing.Point(144, 24)
        Me.BLabel18.Name = "BLabel18"
        Me.BLabel18.Size = New System.Drawing.Size(64, 24)
        Me.BLabel18.TabIndex = 74
        Me.BLabel18.Text = "Right:"
        Me.BLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel17
        '
        Me.BLabel17.Location = New System.Drawing.Point(16, 24)
        Me.BLabel17.Name = "BLabel17"
        Me.BLabel17.Size = New System.Drawing.Size(40, 24)
        Me.BLabel17.TabIndex = 72
        Me.BLabel17.Text = "Left:"
        Me.BLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bnColor
        '
        Me.bnColor.Location = New System.Drawing.Point(280, 40)
        Me.bnColor.Name = "bnColor"
        Me.bnColor.Size = New System.Drawing.Size(80, 25)
        Me.bnColor.TabIndex = 74
        Me.bnColor.Text = "Color ..."
        '
        'BLabel5
        '
        Me.BLabel5.Location = New System.Drawing.Point(15, 22)
        Me.BLabel5.Name = "BLabel5"
        Me.BLabel5.Size = New System.Drawing.Size(105, 16)
        Me.BLabel5.TabIndex = 2
        Me.BLabel5.Text = "Font:"
        Me.BLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'udFontSize
        '
        Me.udFontSize.Location = New System.Drawing.Point(216, 40)
        Me.udFontSize.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.udFontSize.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.udFontSize.Name = "udFontSize"
        Me.udFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.udFontSize.Size = New System.Drawing.Size(48, 22)
        Me.udFontSize.TabIndex = 69
        Me.udFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.udFontSize.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'slSample
        '
        Me.slSample.BackColor = System.Drawing.SystemColors.Window
        Me.slSample.Location = New System.Drawing.Point(16, 80)
        Me.slSample.Name = "slSample"
        Me.slSample.Size = New System.Drawing.Size(344, 32)
        Me.slSample.TabIndex = 75
        Me.slSample.Text = "Sample text & color area"
        Me.slSample.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.slSample.UseMnemonic = false
        '
        'cbFont
        '
        Me.cbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFont.Location = New System.Drawing.Point(16, 40)
        Me.cbFont.Name = "cbFont"
        Me.cbFont.Size = New System.Drawing.Size(184, 24)
        Me.cbFont.TabIndex = 0
        '
        'BLabel6
        '
        Me.BLabel6.Location = New System.Drawing.Point(215, 22)
        Me.BLabel6.Name = "BLabel6"
        Me.BLabel6.Size = New System.Drawing.Size(57, 16)
        Me.BLabel6.TabIndex = 70
        Me.BLabel6.Text = "Size:"
        Me.BLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnRounding
        '
        Me.pnRounding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnRounding.AutoScroll = true
        Me.pnRounding.Controls.Add(Me.BLabel4)
        Me.pnRounding.Controls.Add(Me.BLabel3)
        Me.pnRounding.Controls.Add(Me.Panel3)
        Me.pnRounding.Controls.Add(Me.Panel2)
        Me.pnRounding.Location = New System.Drawing.Point(248, 8)
        Me.pnRounding.Name = "pnRounding"
        Me.pnRounding.Size = New System.Drawing.Size(696, 328)
        Me.pnRounding.TabIndex = 3
        '
        'BLabel4
        '
        Me.BLabel4.Location = New System.Drawing.Point(16, 80)
        Me.BLabel4.Name = "BLabel4"
        Me.BLabel4.Size = New System.Drawing.Size(280, 17)
        Me.BLabel4.TabIndex = 16
        Me.BLabel4.Text = "Round Alternate Bid to the nearest:"
        '
        'BLabel3
        '
        Me.BLabel3.Location = New System.Drawing.Point(16, 16)
        Me.BLabel3.Name = "BLabel3"
        Me.BLabel3.Size = New System.Drawing.Size(288, 17)
        Me.BLabel3.TabIndex = 6
        Me.BLabel3.Text = "Round Base Bid to the nearest:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rbAlternateBid0)
        Me.Panel3.Controls.Add(Me.rbAlternateBid100)
        Me.Panel3.Controls.Add(Me.rbAlternateBid10)
        Me.Panel3.Controls.Add(Me.rbAlternateBid1)
        Me.Panel3.Location = New System.Drawing.Point(16, 96)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(432, 40)
        Me.Panel3.TabIndex = 15
        '
        'rbAlternateBid0
        '
        Me.rbAlternateBid0.Location = New System.Drawing.Point(192, 8)
        Me.rbAlternateBid0.Name = "rbAlternateBid0"
        Me.rbAlternateBid0.Size = New System.Drawing.Size(136, 24)
        Me.rbAlternateBid0.TabIndex = 10
        Me.rbAlternateBid0.Text = "do not round"
        '
        'rbAlternateBid10
        '
        Me.rbAlternateBid10.Location = New System.Drawing.Point(64, 8)
        Me.rbAlternateBid10.Name = "rbAlternateBid10"
        Me.rbAlternateBid10.Size = New System.Drawing.Size(64, 24)
        Me.rbAlternateBid10.TabIndex = 7
        Me.rbAlternateBid10.Text = String.Format("{0:c}", 10)
        '
        'rbAlternateBid1
        '
        Me.rbAlternateBid1.Location = New System.Drawing.Point(8, 8)
        Me.rbAlternateBid1.Name = "rbAlternateBid1"
        Me.rbAlternateBid1.Size = New System.Drawing.Size(56, 24)
        Me.rbAlternateBid1.TabIndex = 9
        Me.rbAlternateBid1.Text = String.Format("{0:c}", 1)
        '
        'rbAlternateBid100
        '
        Me.rbAlternateBid100.Location = New System.Drawing.Point(128, 8)
        Me.rbAlternateBid100.Name = "rbAlternateBid100"
        Me.rbAlternateBid100.Size = New System.Drawing.Size(64, 24)
        Me.rbAlternateBid100.TabIndex = 8
        Me.rbAlternateBid100.Text = String.Format("{0:c}", 100)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rbBaseBid0)
        Me.Panel2.Controls.Add(Me.rbBaseBid100)
        Me.Panel2.Controls.Add(Me.rbBaseBid10)
        Me.Panel2.Controls.Add(Me.rbBaseBid1)
        Me.Panel2.Location = New System.Drawing.Point(16, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(432, 40)
        Me.Panel2.TabIndex = 14
        '
        'rbBaseBid0
        '
        Me.rbBaseBid0.Location = New System.Drawing.Point(192, 8)
        Me.rbBaseBid0.Name = "rbBaseBid0"
        Me.rbBaseBid0.Size = New System.Drawing.Size(136, 24)
        Me.rbBaseBid0.TabIndex = 11
        Me.rbBaseBid0.Text = "do not round"
        '
        'rbBaseBid10
        '
        Me.rbBaseBid10.Location = New System.Drawing.Point(64, 8)
        Me.rbBaseBid10.Name = "rbBaseBid10"
        Me.rbBaseBid10.Size = New System.Drawing.Size(64, 24)
        Me.rbBaseBid10.TabIndex = 7
        Me.rbBaseBid10.Text = String.Format("{0:c}", 10)
        '
        'rbBaseBid1
        '
        Me.rbBaseBid1.Location = New System.Drawing.Point(8, 8)
        Me.rbBaseBid1.Name = "rbBaseBid1"
        Me.rbBaseBid1.Size = New System.Drawing.Size(48, 24)
        Me.rbBaseBid1.TabIndex = 9
        Me.rbBaseBid1.Text = String.Format("{0:c}", 1)
        '
        'rbBaseBid100
        '
        Me.rbBaseBid100.Location = New System.Drawing.Point(128, 8)
        Me.rbBaseBid100.Name = "rbBaseBid100"
        Me.rbBaseBid100.Size = New System.Drawing.Size(64, 24)
        Me.rbBaseBid100.TabIndex = 8
        Me.rbBaseBid100.Text = String.Format("{0:c}", 100)
        '
        'pnMisc
        '
        Me.pnMisc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnMisc.AutoScroll = true
        Me.pnMisc.Controls.Add(Me.tbPText)
        Me.pnMisc.Controls.Add(Me.BLabel2)
        Me.pnMisc.Controls.Add(Me.udPercentMarkup)
        Me.pnMisc.Controls.Add(Me.slPercent)
        Me.pnMisc.Controls.Add(Me.BLabel1)
        Me.pnMisc.Location = New System.Drawing.Point(248, 8)
        Me.pnMisc.Name = "pnMisc"
        Me.pnMisc.Size = New System.Drawing.Size(696, 328)
        Me.pnMisc.TabIndex = 4
        '
        'tbPText
        '
        Me.tbPText.Location = New System.Drawing.Point(16, 104)
        Me.tbPText.Name = "tbPText"
        Me.tbPText.Size = New System.Drawing.Size(424, 22)
        Me.tbPText.TabIndex = 70
        Me.tbPText.Text = ""
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(16, 80)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(408, 24)
        Me.BLabel2.TabIndex = 69
        Me.BLabel2.Text = "Text inserted when ""P"" button is pressed in the Part Editor:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'udPercentMarkup
        '
        Me.udPercentMarkup.Location = New System.Drawing.Point(16, 48)
        Me.udPercentMarkup.Name = "udPercentMarkup"
        Me.udPercentMarkup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.udPercentMarkup.Size = New System.Drawing.Size(48, 22)
        Me.udPercentMarkup.TabIndex = 68
        Me.udPercentMarkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'slPercent
        '
        Me.slPercent.Location = New System.Drawing.Point(64, 48)
        Me.slPercent.Name = "slPercent"
        Me.slPercent.Size = New System.Drawing.Size(16, 24)
        Me.slPercent.TabIndex = 67
        Me.slPercent.Text = "%"
        Me.slPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(16, 24)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(248, 24)
        Me.BLabel1.TabIndex = 5
        Me.BLabel1.Text = "Default markup percentage:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(240, 336)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 8)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = false
        '
        'bnSave
        '
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(256, 352)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(88, 25)
        Me.bnSave.TabIndex = 42
        Me.bnSave.Text = "    Save"
        '
        'dlgColor
        '
        Me.dlgColor.AnyColor = true
        '
        'pnCompanyInfo
        '
        Me.pnCompanyInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnCompanyInfo.AutoScroll = true
        Me.pnCompanyInfo.Controls.Add(Me.dgEmails)
        Me.pnCompanyInfo.Controls.Add(Me.dgPhones)
        Me.pnCompanyInfo.Controls.Add(Me.tbZip)
        Me.pnCompanyInfo.Controls.Add(Me.BLabel22)
        Me.pnCompanyInfo.Controls.Add(Me.tbState)
        Me.pnCompanyInfo.Controls.Add(Me.BLabel21)
        Me.pnCompanyInfo.Controls.Add(Me.pbImage)
        Me.pnCompanyInfo.Controls.Add(Me.btAddDefaultPath)
        Me.pnCompanyInfo.Controls.Add(Me.tbCity)
        Me.pnCompanyInfo.Controls.Add(Me.BLabel12)
        Me.pnCompanyInfo.Controls.Add(Me.tbAddress)
        Me.pnCompanyInfo.Controls.Add(Me.BLabel13)
        Me.pnCompanyInfo.Controls.Add(Me.tbCompanyName)
        Me.pnCompanyInfo.Controls.Add(Me.BLabel14)
        Me.pnCompanyInfo.Location = New System.Drawing.Point(248, 8)
        Me.pnCompanyInfo.Name = "pnCompanyInfo"
        Me.pnCompanyInfo.Size = New System.Drawing.Size(696, 328)
        Me.pnCompanyInfo.TabIndex = 43
        '
        'dgEmails
        '
        Me.dgEmails.AllowAdd = false
        Me.dgEmails.AllowDelete = false
        Me.dgEmails.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgEmails.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.dgEmails.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.dgEmails.CaptionForeColor = System.Drawing.SystemColors.WindowText
        Me.dgEmails.CaptionText = "Phone Numbers:"
        Me.dgEmails.CaptionVisible = false
        Me.dgEmails.DataMember = ""
        Me.dgEmails.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgEmails.Location = New System.Drawing.Point(8, 235)
        Me.dgEmails.Name = "dgEmails"
        Me.dgEmails.RowHeadersVisible = false
        Me.dgEmails.RowHeaderWidth = 20
        Me.dgEmails.Size = New System.Drawing.Size(328, 74)
        Me.dgEmails.TabIndex = 90
        Me.dgEmails.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.dgEmails
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = ""
        Me.DataGridTableStyle2.RowHeadersVisible = false
        Me.DataGridTableStyle2.RowHeaderWidth = 7
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Email"
        Me.DataGridTextBoxColumn3.MappingName = "Email"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.Width = 220
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Type"
        Me.DataGridTextBoxColumn4.MappingName = "Type"
        Me.DataGridTextBoxColumn4.ReadOnly = true
        Me.DataGridTextBoxColumn4.Width = 80
        '
        'dgPhones
        '
        Me.dgPhones.AllowAdd = false
        Me.dgPhones.AllowDelete = false
        Me.dgPhones.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgPhones.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.dgPhones.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.dgPhones.CaptionForeColor = System.Drawing.SystemColors.WindowText
        Me.dgPhones.CaptionText = "Phone Numbers:"
        Me.dgPhones.CaptionVisible = false
        Me.dgPhones.DataMember = ""
        Me.dgPhones.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgPhones.Location = New System.Drawing.Point(8, 157)
        Me.dgPhones.Name = "dgPhones"
        Me.dgPhones.RowHeadersVisible = false
        Me.dgPhones.RowHeaderWidth = 20
        Me.dgPhones.Size = New System.Drawing.Size(328, 74)
        Me.dgPhones.TabIndex = 89
        Me.dgPhones.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.dgPhones
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = ""
        Me.DataGridTableStyle1.RowHeadersVisible = false
        Me.DataGridTableStyle1.RowHeaderWidth = 0
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Phone"
        Me.DataGridTextBoxColumn1.MappingName = "Phone"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.Width = 220
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Type"
        Me.DataGridTextBoxColumn2.MappingName = "Type"
        Me.DataGridTextBoxColumn2.ReadOnly = true
        Me.DataGridTextBoxColumn2.Width = 80
        '
        'tbZip
        '
        Me.tbZip.BackColor = System.Drawing.SystemColors.Window
        Me.tbZip.Location = New System.Drawing.Point(232, 130)
        Me.tbZip.MaxLength = 12
        Me.tbZip.Name = "tbZip"
        Me.tbZip.Size = New System.Drawing.Size(104, 22)
        Me.tbZip.TabIndex = 87
        Me.tbZip.Text = ""
        '
        'BLabel22
        '
        Me.BLabel22.Location = New System.Drawing.Point(230, 112)
        Me.BLabel22.Name = "BLabel22"
        Me.BLabel22.Size = New System.Drawing.Size(106, 16)
        Me.BLabel22.TabIndex = 88
        Me.BLabel22.Text = "Zip/Postal Code:"
        Me.BLabel22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbState
        '
        Me.tbState.BackColor = System.Drawing.SystemColors.Window
        Me.tbState.Location = New System.Drawing.Point(160, 130)
        Me.tbState.MaxLength = 50
        Me.tbState.Name = "tbState"
        Me.tbState.Size = New System.Drawing.Size(64, 22)
        Me.tbState.TabIndex = 85
        Me.tbState.Text = ""
        '
        'BLabel21
        '
        Me.BLabel21.Location = New System.Drawing.Point(158, 112)
        Me.BLabel21.Name = "BLabel21"
        Me.BLabel21.Size = New System.Drawing.Size(72, 16)
        Me.BLabel21.TabIndex = 86
        Me.BLabel21.Text = "State/Prov:"
        Me.BLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbImage
        '
        Me.pbImage.Location = New System.Drawing.Point(368, 74)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(134, 99)
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbImage.TabIndex = 84
        Me.pbImage.TabStop = false
        '
        'btAddDefaultPath
        '
        Me.btAddDefaultPath.Location = New System.Drawing.Point(360, 34)
        Me.btAddDefaultPath.Name = "btAddDefaultPath"
        Me.btAddDefaultPath.Size = New System.Drawing.Size(128, 25)
        Me.btAddDefaultPath.TabIndex = 83
        Me.btAddDefaultPath.TabStop = false
        Me.btAddDefaultPath.Text = "Company Logo ..."
        '
        'tbCity
        '
        Me.tbCity.BackColor = System.Drawing.SystemColors.Window
        Me.tbCity.Location = New System.Drawing.Point(10, 130)
        Me.tbCity.MaxLength = 50
        Me.tbCity.Name = "tbCity"
        Me.tbCity.Size = New System.Drawing.Size(142, 22)
        Me.tbCity.TabIndex = 73
        Me.tbCity.Text = ""
        '
        'BLabel12
        '
        Me.BLabel12.Location = New System.Drawing.Point(8, 112)
        Me.BLabel12.Name = "BLabel12"
        Me.BLabel12.Size = New System.Drawing.Size(128, 16)
        Me.BLabel12.TabIndex = 78
        Me.BLabel12.Text = "City:"
        Me.BLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbAddress
        '
        Me.tbAddress.BackColor = System.Drawing.SystemColors.Window
        Me.tbAddress.Location = New System.Drawing.Point(10, 82)
        Me.tbAddress.MaxLength = 255
        Me.tbAddress.Name = "tbAddress"
        Me.tbAddress.Size = New System.Drawing.Size(326, 22)
        Me.tbAddress.TabIndex = 72
        Me.tbAddress.Text = ""
        '
        'BLabel13
        '
        Me.BLabel13.Location = New System.Drawing.Point(8, 64)
        Me.BLabel13.Name = "BLabel13"
        Me.BLabel13.Size = New System.Drawing.Size(208, 16)
        Me.BLabel13.TabIndex = 77
        Me.BLabel13.Text = "Street Address:"
        Me.BLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbCompanyName
        '
        Me.tbCompanyName.BackColor = System.Drawing.SystemColors.Window
        Me.tbCompanyName.Location = New System.Drawing.Point(10, 34)
        Me.tbCompanyName.MaxLength = 255
        Me.tbCompanyName.Name = "tbCompanyName"
        Me.tbCompanyName.Size = New System.Drawing.Size(326, 22)
        Me.tbCompanyName.TabIndex = 71
        Me.tbCompanyName.Text = ""
        '
        'BLabel14
        '
        Me.BLabel14.Location = New System.Drawing.Point(8, 16)
        Me.BLabel14.Name = "BLabel14"
        Me.BLabel14.Size = New System.Drawing.Size(192, 16)
        Me.BLabel14.TabIndex = 81
        Me.BLabel14.Text = "Company Name:"
        Me.BLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dlgOpenImage
        '
        Me.dlgOpenImage.Filter = "Image Files (*.gif;*.jpg;*.jpeg;*.bmp)|*.gif;*.jpg;*.jpeg;*.bmp|All Files (*.*)|*.*"
        Me.dlgOpenImage.Title = "Choose Company Logo"
        '
        'pnHLR
        '
        Me.pnHLR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnHLR.Controls.Add(Me.Label6)
        Me.pnHLR.Controls.Add(Me.lvRates)
        Me.pnHLR.Location = New System.Drawing.Point(248, 8)
        Me.pnHLR.Name = "pnHLR"
        Me.pnHLR.Size = New System.Drawing.Size(696, 328)
        Me.pnHLR.TabIndex = 44
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 239)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "* Double-click to edit"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvRates
        '
        Me.lvRates.BackColor = System.Drawing.SystemColors.Window
        Me.lvRates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chLetter, Me.chRate})
        Me.lvRates.FullRowSelect = true
        Me.lvRates.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvRates.HideSelection = false
        Me.lvRates.Location = New System.Drawing.Point(8, 20)
        Me.lvRates.Name = "lvRates"
        Me.lvRates.Size = New System.Drawing.Size(168, 216)
        Me.lvRates.TabIndex = 3
        Me.lvRates.View = System.Windows.Forms.View.Details
        '
        'chLetter
        '
        Me.chLetter.Text = "   Letter"
        Me.chLetter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chLetter.Width = 65
        '
        'chRate
        '
        Me.chRate.Text = "Rate  "
        Me.chRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chRate.Width = 85
        '
        'pnTimeCard
        '
        Me.pnTimeCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnTimeCard.Controls.Add(Me.btDeleteSub)
        Me.pnTimeCard.Controls.Add(Me.Label3)
        Me.pnTimeCard.Controls.Add(Me.lbPartCategories)
        Me.pnTimeCard.Controls.Add(Me.btAddSub)
        Me.pnTimeCard.Controls.Add(Me.Label2)
        Me.pnTimeCard.Controls.Add(Me.lbSubCategories)
        Me.pnTimeCard.Controls.Add(Me.btADCategory)
        Me.pnTimeCard.Controls.Add(Me.cbCategories)
        Me.pnTimeCard.Controls.Add(Me.Label1)
        Me.pnTimeCard.Location = New System.Drawing.Point(248, 8)
        Me.pnTimeCard.Name = "pnTimeCard"
        Me.pnTimeCard.Size = New System.Drawing.Size(696, 328)
        Me.pnTimeCard.TabIndex = 45
        '
        'btDeleteSub
        '
        Me.btDeleteSub.Location = New System.Drawing.Point(8, 272)
        Me.btDeleteSub.Name = "btDeleteSub"
        Me.btDeleteSub.Size = New System.Drawing.Size(144, 25)
        Me.btDeleteSub.TabIndex = 15
        Me.btDeleteSub.Text = "Delete Sub-category"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(264, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Part Categories:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbPartCategories
        '
        Me.lbPartCategories.ItemHeight = 16
        Me.lbPartCategories.Location = New System.Drawing.Point(264, 96)
        Me.lbPartCategories.Name = "lbPartCategories"
        Me.lbPartCategories.Size = New System.Drawing.Size(256, 164)
        Me.lbPartCategories.TabIndex = 17
        '
        'btAddSub
        '
        Me.btAddSub.Location = New System.Drawing.Point(264, 272)
        Me.btAddSub.Name = "btAddSub"
        Me.btAddSub.Size = New System.Drawing.Size(160, 25)
        Me.btAddSub.TabIndex = 18
        Me.btAddSub.Text = "Add To Sub-categories"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Sub-categories:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbSubCategories
        '
        Me.lbSubCategories.ItemHeight = 16
        Me.lbSubCategories.Location = New System.Drawing.Point(8, 96)
        Me.lbSubCategories.Name = "lbSubCategories"
        Me.lbSubCategories.Size = New System.Drawing.Size(240, 164)
        Me.lbSubCategories.TabIndex = 14
        '
        'btADCategory
        '
        Me.btADCategory.Location = New System.Drawing.Point(264, 32)
        Me.btADCategory.Name = "btADCategory"
        Me.btADCategory.Size = New System.Drawing.Size(152, 25)
        Me.btADCategory.TabIndex = 13
        Me.btADCategory.Text = "Add/Delete Category"
        '
        'cbCategories
        '
        Me.cbCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategories.Location = New System.Drawing.Point(8, 32)
        Me.cbCategories.Name = "cbCategories"
        Me.cbCategories.SelectedId = ""
        Me.cbCategories.Size = New System.Drawing.Size(241, 24)
        Me.cbCategories.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Categories:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnTimeCategories
        '
        Me.pnTimeCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnTimeCategories.Controls.Add(Me.GroupBox2)
        Me.pnTimeCategories.Controls.Add(Me.GroupBox3)
        Me.pnTimeCategories.Location = New System.Drawing.Point(248, 8)
        Me.pnTimeCategories.Name = "pnTimeCategories"
        Me.pnTimeCategories.Size = New System.Drawing.Size(696, 328)
        Me.pnTimeCategories.TabIndex = 46
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btDelete)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lbCategories)
        Me.GroupBox2.Location = New System.Drawing.Point(280, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 288)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Existing Categories"
        '
        'btDelete
        '
        Me.btDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDelete.Location = New System.Drawing.Point(8, 256)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(88, 25)
        Me.btDelete.TabIndex = 9
        Me.btDelete.Text = "   Delete"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(7, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(209, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Time Card Categories:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCategories
        '
        Me.lbCategories.ItemHeight = 16
        Me.lbCategories.Location = New System.Drawing.Point(8, 48)
        Me.lbCategories.Name = "lbCategories"
        Me.lbCategories.Size = New System.Drawing.Size(248, 196)
        Me.lbCategories.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.tbDesc)
        Me.GroupBox3.Controls.Add(Me.btAdd)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(264, 120)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Add New Category"
        '
        'tbDesc
        '
        Me.tbDesc.Location = New System.Drawing.Point(8, 48)
        Me.tbDesc.MaxLength = 50
        Me.tbDesc.Name = "tbDesc"
        Me.tbDesc.Size = New System.Drawing.Size(248, 22)
        Me.tbDesc.TabIndex = 10
        Me.tbDesc.Text = ""
        '
        'btAdd
        '
        Me.btAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAdd.Location = New System.Drawing.Point(8, 80)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(80, 25)
        Me.btAdd.TabIndex = 9
        Me.btAdd.Text = "   Add"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(7, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(225, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Category Description:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bnBack
        '
        Me.bnBack.Location = New System.Drawing.Point(360, 352)
        Me.bnBack.Name = "bnBack"
        Me.bnBack.Size = New System.Drawing.Size(72, 25)
        Me.bnBack.TabIndex = 13
        Me.bnBack.Text = "< Back"
        '
        'pnCostStatus
        '
        Me.pnCostStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnCostStatus.AutoScroll = true
        Me.pnCostStatus.Controls.Add(Me.chSubmittedByCostStatus)
        Me.pnCostStatus.Controls.Add(Me.chSubmittedToInCostStatus)
        Me.pnCostStatus.Controls.Add(Me.tbTitleInCostStatus)
        Me.pnCostStatus.Controls.Add(Me.BLabel8)
        Me.pnCostStatus.Controls.Add(Me.chLogoInCostStatus)
        Me.pnCostStatus.Location = New System.Drawing.Point(248, 8)
        Me.pnCostStatus.Name = "pnCostStatus"
        Me.pnCostStatus.Size = New System.Drawing.Size(696, 328)
        Me.pnCostStatus.TabIndex = 82
        '
        'chSubmittedByCostStatus
        '
        Me.chSubmittedByCostStatus.Location = New System.Drawing.Point(16, 72)
        Me.chSubmittedByCostStatus.Name = "chSubmittedByCostStatus"
        Me.chSubmittedByCostStatus.Size = New System.Drawing.Size(424, 24)
        Me.chSubmittedByCostStatus.TabIndex = 99
        Me.chSubmittedByCostStatus.Text = "Include Submitted By section in Cost Status Report"
        '
        'chSubmittedToInCostStatus
        '
        Me.chSubmittedToInCostStatus.Location = New System.Drawing.Point(16, 48)
        Me.chSubmittedToInCostStatus.Name = "chSubmittedToInCostStatus"
        Me.chSubmittedToInCostStatus.Size = New System.Drawing.Size(424, 24)
        Me.chSubmittedToInCostStatus.TabIndex = 98
        Me.chSubmittedToInCostStatus.Text = "Include Submitted To section in Cost Status Report"
        '
        'tbTitleInCostStatus
        '
        Me.tbTitleInCostStatus.BackColor = System.Drawing.SystemColors.Window
        Me.tbTitleInCostStatus.Location = New System.Drawing.Point(16, 128)
        Me.tbTitleInCostStatus.MaxLength = 255
        Me.tbTitleInCostStatus.Name = "tbTitleInCostStatus"
        Me.tbTitleInCostStatus.Size = New System.Drawing.Size(328, 22)
        Me.tbTitleInCostStatus.TabIndex = 96
        Me.tbTitleInCostStatus.Text = ""
        '
        'BLabel8
        '
        Me.BLabel8.Location = New System.Drawing.Point(14, 105)
        Me.BLabel8.Name = "BLabel8"
        Me.BLabel8.Size = New System.Drawing.Size(306, 24)
        Me.BLabel8.TabIndex = 97
        Me.BLabel8.Text = "Report title:"
        Me.BLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chLogoInCostStatus
        '
        Me.chLogoInCostStatus.Location = New System.Drawing.Point(16, 24)
        Me.chLogoInCostStatus.Name = "chLogoInCostStatus"
        Me.chLogoInCostStatus.Size = New System.Drawing.Size(376, 24)
        Me.chLogoInCostStatus.TabIndex = 95
        Me.chLogoInCostStatus.Text = "Include company logo in Cost Status Report"
        '
        'pnSubcontractor
        '
        Me.pnSubcontractor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnSubcontractor.AutoScroll = true
        Me.pnSubcontractor.Controls.Add(Me.chProjectCostInSubcont)
        Me.pnSubcontractor.Controls.Add(Me.chAlternateListInSubcont)
        Me.pnSubcontractor.Controls.Add(Me.tbProjectsSectionTitleInSubcont)
        Me.pnSubcontractor.Controls.Add(Me.BLabel11)
        Me.pnSubcontractor.Controls.Add(Me.chSubmittedByInSubcont)
        Me.pnSubcontractor.Controls.Add(Me.chSubmittedToInSubcont)
        Me.pnSubcontractor.Controls.Add(Me.tbTitleInSubcont)
        Me.pnSubcontractor.Controls.Add(Me.BLabel7)
        Me.pnSubcontractor.Controls.Add(Me.chLogoInSubcont)
        Me.pnSubcontractor.Location = New System.Drawing.Point(248, 8)
        Me.pnSubcontractor.Name = "pnSubcontractor"
        Me.pnSubcontractor.Size = New System.Drawing.Size(696, 328)
        Me.pnSubcontractor.TabIndex = 83
        '
        'chProjectCostInSubcont
        '
        Me.chProjectCostInSubcont.Location = New System.Drawing.Point(16, 96)
        Me.chProjectCostInSubcont.Name = "chProjectCostInSubcont"
        Me.chProjectCostInSubcont.Size = New System.Drawing.Size(432, 24)
        Me.chProjectCostInSubcont.TabIndex = 112
        Me.chProjectCostInSubcont.Text = "Include Project Cost in Subcontractor Proposal"
        '
        'chAlternateListInSubcont
        '
        Me.chAlternateListInSubcont.Location = New System.Drawing.Point(16, 120)
        Me.chAlternateListInSubcont.Name = "chAlternateListInSubcont"
        Me.chAlternateListInSubcont.Size = New System.Drawing.Size(408, 24)
        Me.chAlternateListInSubcont.TabIndex = 111
        Me.chAlternateListInSubcont.Text = "Include Alternate List in Subcontractor Proposal"
        '
        'tbProjectsSectionTitleInSubcont
        '
        Me.tbProjectsSectionTitleInSubcont.BackColor = System.Drawing.SystemColors.Window
        Me.tbProjectsSectionTitleInSubcont.Location = New System.Drawing.Point(16, 232)
        Me.tbProjectsSectionTitleInSubcont.MaxLength = 255
        Me.tbProjectsSectionTitleInSubcont.Name = "tbProjectsSectionTitleInSubcont"
        Me.tbProjectsSectionTitleInSubcont.Size = New System.Drawing.Size(328, 22)
        Me.tbProjectsSectionTitleInSubcont.TabIndex = 107
        Me.tbProjectsSectionTitleInSubcont.Text = ""
        '
        'BLabel11
        '
        Me.BLabel11.Location = New System.Drawing.Point(14, 208)
        Me.BLabel11.Name = "BLabel11"
        Me.BLabel11.Size = New System.Drawing.Size(298, 24)
        Me.BLabel11.TabIndex = 108
        Me.BLabel11.Text = "Projects section title:"
        Me.BLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chSubmittedByInSubcont
        '
        Me.chSubmittedByInSubcont.Location = New System.Drawing.Point(16, 72)
        Me.chSubmittedByInSubcont.Name = "chSubmittedByInSubcont"
        Me.chSubmittedByInSubcont.Size = New System.Drawing.Size(424, 24)
        Me.chSubmittedByInSubcont.TabIndex = 94
        Me.chSubmittedByInSubcont.Text = "Include Submitted By section in Subcontractor Proposal"
        '
        'chSubmittedToInSubcont
        '
        Me.chSubmittedToInSubcont.Location = New System.Drawing.Point(16, 48)
        Me.chSubmittedToInSubcont.Name = "chSubmittedToInSubcont"
        Me.chSubmittedToInSubcont.Size = New System.Drawing.Size(432, 24)
        Me.chSubmittedToInSubcont.TabIndex = 93
        Me.chSubmittedToInSubcont.Text = "Include Submitted To section in Subcontractor Proposal"
        '
        'tbTitleInSubcont
        '
        Me.tbTitleInSubcont.BackColor = System.Drawing.SystemColors.Window
        Me.tbTitleInSubcont.Location = New System.Drawing.Point(16, 176)
        Me.tbTitleInSubcont.MaxLength = 255
        Me.tbTitleInSubcont.Name = "tbTitleInSubcont"
        Me.tbTitleInSubcont.Size = New System.Drawing.Size(328, 22)
        Me.tbTitleInSubcont.TabIndex = 90
        Me.tbTitleInSubcont.Text = ""
        '
        'BLabel7
        '
        Me.BLabel7.Location = New System.Drawing.Point(14, 152)
        Me.BLabel7.Name = "BLabel7"
        Me.BLabel7.Size = New System.Drawing.Size(314, 24)
        Me.BLabel7.TabIndex = 91
        Me.BLabel7.Text = "Report title:"
        Me.BLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chLogoInSubcont
        '
        Me.chLogoInSubcont.Location = New System.Drawing.Point(16, 24)
        Me.chLogoInSubcont.Name = "chLogoInSubcont"
        Me.chLogoInSubcont.Size = New System.Drawing.Size(384, 24)
        Me.chLogoInSubcont.TabIndex = 89
        Me.chLogoInSubcont.Text = "Include company logo in Subcontractor Proposal"
        '
        'pnFormal
        '
        Me.pnFormal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnFormal.AutoScroll = true
        Me.pnFormal.Controls.Add(Me.chProjectCostInFormal)
        Me.pnFormal.Controls.Add(Me.chAlternateListInFormal)
        Me.pnFormal.Controls.Add(Me.tbProjectsSectionTitleInFormal)
        Me.pnFormal.Controls.Add(Me.BLabel10)
        Me.pnFormal.Controls.Add(Me.chSubmittedByInFormal)
        Me.pnFormal.Controls.Add(Me.chSubmittedToInFormal)
        Me.pnFormal.Controls.Add(Me.tbTitleInFormal)
        Me.pnFormal.Controls.Add(Me.BLabel16)
        Me.pnFormal.Controls.Add(Me.chLogoInFormal)
        Me.pnFormal.Location = New System.Drawing.Point(248, 8)
        Me.pnFormal.Name = "pnFormal"
        Me.pnFormal.Size = New System.Drawing.Size(696, 328)
        Me.pnFormal.TabIndex = 84
        '
        'chProjectCostInFormal
        '
        Me.chProjectCostInFormal.Location = New System.Drawing.Point(16, 96)
        Me.chProjectCostInFormal.Name = "chProjectCostInFormal"
        Me.chProjectCostInFormal.Size = New System.Drawing.Size(384, 24)
        Me.chProjectCostInFormal.TabIndex = 110
        Me.chProjectCostInFormal.Text = "Include Project Cost in Formal Proposal"
        '
        'chAlternateListInFormal
        '
        Me.chAlternateListInFormal.Location = New System.Drawing.Point(16, 120)
        Me.chAlternateListInFormal.Name = "chAlternateListInFormal"
        Me.chAlternateListInFormal.Size = New System.Drawing.Size(384, 24)
        Me.chAlternateListInFormal.TabIndex = 109
        Me.chAlternateListInFormal.Text = "Include Alternate List in Formal Proposal"
        '
        'tbProjectsSectionTitleInFormal
        '
        Me.tbProjectsSectionTitleInFormal.BackColor = System.Drawing.SystemColors.Window
        Me.tbProjectsSectionTitleInFormal.Location = New System.Drawing.Point(16, 232)
        Me.tbProjectsSectionTitleInFormal.MaxLength = 255
        Me.tbProjectsSectionTitleInFormal.Name = "tbProjectsSectionTitleInFormal"
        Me.tbProjectsSectionTitleInFormal.Size = New System.Drawing.Size(328, 22)
        Me.tbProjectsSectionTitleInFormal.TabIndex = 107
        Me.tbProjectsSectionTitleInFormal.Text = ""
        '
        'BLabel10
        '
        Me.BLabel10.Location = New System.Drawing.Point(14, 208)
        Me.BLabel10.Name = "BLabel10"
        Me.BLabel10.Size = New System.Drawing.Size(298, 24)
        Me.BLabel10.TabIndex = 108
        Me.BLabel10.Text = "Projects section title:"
        Me.BLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chSubmittedByInFormal
        '
        Me.chSubmittedByInFormal.Location = New System.Drawing.Point(16, 72)
        Me.chSubmittedByInFormal.Name = "chSubmittedByInFormal"
        Me.chSubmittedByInFormal.Size = New System.Drawing.Size(384, 24)
        Me.chSubmittedByInFormal.TabIndex = 104
        Me.chSubmittedByInFormal.Text = "Include Submitted By section in Formal Proposal"
        '
        'chSubmittedToInFormal
        '
        Me.chSubmittedToInFormal.Location = New System.Drawing.Point(16, 48)
        Me.chSubmittedToInFormal.Name = "chSubmittedToInFormal"
        Me.chSubmittedToInFormal.Size = New System.Drawing.Size(384, 24)
        Me.chSubmittedToInFormal.TabIndex = 103
        Me.chSubmittedToInFormal.Text = "Include Submitted To section in Formal Proposal"
        '
        'tbTitleInFormal
        '
        Me.tbTitleInFormal.BackColor = System.Drawing.SystemColors.Window
        Me.tbTitleInFormal.Location = New System.Drawing.Point(16, 176)
        Me.tbTitleInFormal.MaxLength = 255
        Me.tbTitleInFormal.Name = "tbTitleInFormal"
        Me.tbTitleInFormal.Size = New System.Drawing.Size(328, 22)
        Me.tbTitleInFormal.TabIndex = 101
        Me.tbTitleInFormal.Text = ""
        '
        'BLabel16
        '
        Me.BLabel16.Location = New System.Drawing.Point(14, 152)
        Me.BLabel16.Name = "BLabel16"
        Me.BLabel16.Size = New System.Drawing.Size(290, 24)
        Me.BLabel16.TabIndex = 102
        Me.BLabel16.Text = "Report title:"
        Me.BLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chLogoInFormal
        '
        Me.chLogoInFormal.Location = New System.Drawing.Point(16, 24)
        Me.chLogoInFormal.Name = "chLogoInFormal"
        Me.chLogoInFormal.Size = New System.Drawing.Size(360, 24)
        Me.chLogoInFormal.TabIndex = 100
        Me.chLogoInFormal.Text = "Include company logo in Formal Proposal"
        '
        'pnPreliminary
        '
        Me.pnPreliminary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnPreliminary.AutoScroll = true
        Me.pnPreliminary.Controls.Add(Me.chProjectCostInPrelim)
        Me.pnPreliminary.Controls.Add(Me.chAlternateListInPrelim)
        Me.pnPreliminary.Controls.Add(Me.tbProjectsSectionTitleInPrelim)
        Me.pnPreliminary.Controls.Add(Me.BLabel9)
        Me.pnPreliminary.Controls.Add(Me.chSubmittedByInPrelim)
        Me.pnPreliminary.Controls.Add(Me.chSubmittedToInPrelim)
        Me.pnPreliminary.Controls.Add(Me.tbTitleInPrelim)
        Me.pnPreliminary.Controls.Add(Me.BLabel15)
        Me.pnPreliminary.Controls.Add(Me.chLogoInPrelim)
        Me.pnPreliminary.Location = New System.Drawing.Point(248, 8)
        Me.pnPreliminary.Name = "pnPreliminary"
        Me.pnPreliminary.Size = New System.Drawing.Size(696, 328)
        Me.pnPreliminary.TabIndex = 85
        '
        'chProjectCostInPrelim
        '
        Me.chProjectCostInPrelim.Location = New System.Drawing.Point(16, 96)
        Me.chProjectCostInPrelim.Name = "chProjectCostInPrelim"
        Me.chProjectCostInPrelim.Size = New System.Drawing.Size(392, 24)
        Me.chProjectCostInPrelim.TabIndex = 108
        Me.chProjectCostInPrelim.Text = "Include Project Cost in Preliminary Proposal"
        '
        'chAlternateListInPrelim
        '
        Me.chAlternateListInPrelim.Location = New System.Drawing.Point(16, 120)
        Me.chAlternateListInPrelim.Name = "chAlternateListInPrelim"
        Me.chAlternateListInPrelim.Size = New System.Drawing.Size(392, 24)
        Me.chAlternateListInPrelim.TabIndex = 107
        Me.chAlternateListInPrelim.Text = "Include Alternate List in Preliminary Proposal"
        '
        'tbProjectsSectionTitleInPrelim
        '
        Me.tbProjectsSectionTitleInPrelim.BackColor = System.Drawing.SystemColors.Window
        Me.tbProjectsSectionTitleInPrelim.Location = New System.Drawing.Point(16, 232)
        Me.tbProjectsSectionTitleInPrelim.MaxLength = 255
        Me.tbProjectsSectionTitleInPrelim.Name = "tbProjectsSectionTitleInPrelim"
        Me.tbProjectsSectionTitleInPrelim.Size = New System.Drawing.Size(328, 22)
        Me.tbProjectsSectionTitleInPrelim.TabIndex = 105
        Me.tbProjectsSectionTitleInPrelim.Text = ""
        '
        'BLabel9
        '
        Me.BLabel9.Location = New System.Drawing.Point(14, 208)
        Me.BLabel9.Name = "BLabel9"
        Me.BLabel9.Size = New System.Drawing.Size(322, 24)
        Me.BLabel9.TabIndex = 106
        Me.BLabel9.Text = "Projects section title:"
        Me.BLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chSubmittedByInPrelim
        '
        Me.chSubmittedByInPrelim.Location = New System.Drawing.Point(16, 72)
        Me.chSubmittedByInPrelim.Name = "chSubmittedByInPrelim"
        Me.chSubmittedByInPrelim.Size = New System.Drawing.Size(392, 24)
        Me.chSubmittedByInPrelim.TabIndex = 104
        Me.chSubmittedByInPrelim.Text = "Include Submitted By section in Preliminary Proposal"
        '
        'chSubmittedToInPrelim
        '
        Me.chSubmittedToInPrelim.Location = New System.Drawing.Point(16, 48)
        Me.chSubmittedToInPrelim.Name = "chSubmittedToInPrelim"
        Me.chSubmittedToInPrelim.Size = New System.Drawing.Size(392, 24)
        Me.chSubmittedToInPrelim.TabIndex = 103
        Me.chSubmittedToInPrelim.Text = "Include Submitted To section in Preliminary Proposal"
        '
        'tbTitleInPrelim
        '
        Me.tbTitleInPrelim.BackColor = System.Drawing.SystemColors.Window
        Me.tbTitleInPrelim.Location = New System.Drawing.Point(16, 176)
        Me.tbTitleInPrelim.MaxLength = 255
        Me.tbTitleInPrelim.Name = "tbTitleInPrelim"
        Me.tbTitleInPrelim.Size = New System.Drawing.Size(328, 22)
        Me.tbTitleInPrelim.TabIndex = 101
        Me.tbTitleInPrelim.Text = ""
        '
        'BLabel15
        '
        Me.BLabel15.Location = New System.Drawing.Point(14, 152)
        Me.BLabel15.Name = "BLabel15"
        Me.BLabel15.Size = New System.Drawing.Size(314, 24)
        Me.BLabel15.TabIndex = 102
        Me.BLabel15.Text = "Report title:"
        Me.BLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chLogoInPrelim
        '
        Me.chLogoInPrelim.Location = New System.Drawing.Point(16, 24)
        Me.chLogoInPrelim.Name = "chLogoInPrelim"
        Me.chLogoInPrelim.Size = New System.Drawing.Size(392, 24)
        Me.chLogoInPrelim.TabIndex = 100
        Me.chLogoInPrelim.Text = "Include company logo in Preliminary Proposal"
        '
        'PreferencesForm
        '
        Me.Controls.Add(Me.bnSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tvSection)
        Me.Controls.Add(Me.bnBack)
        Me.Controls.Add(Me.pnCompanyInfo)
        Me.Controls.Add(Me.pnMisc)
        Me.Controls.Add(Me.pnTimeCategories)
        Me.Controls.Add(Me.pnTimeCard)
        Me.Controls.Add(Me.pnRounding)
        Me.Controls.Add(Me.pnPreliminary)
        Me.Controls.Add(Me.pnFormal)
        Me.Controls.Add(Me.pnSubcontractor)
        Me.Controls.Add(Me.pnCostStatus)
        Me.Controls.Add(Me.pnReports)
        Me.Controls.Add(Me.pnHLR)
        Me.Name = "PreferencesForm"
        Me.Size = New System.Drawing.Size(936, 440)
        Me.pnReports.ResumeLayout(false)
        Me.GroupBox4.ResumeLayout(false)
        CType(Me.udFontSize,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnRounding.ResumeLayout(false)
        Me.Panel3.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.pnMisc.ResumeLayout(false)
        CType(Me.udPercentMarkup,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnCompanyInfo.ResumeLayout(false)
        CType(Me.dgEmails,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.dgPhones,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnHLR.ResumeLayout(false)
        Me.pnTimeCard.ResumeLayout(false)
        Me.pnTimeCategories.ResumeLayout(false)
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox3.ResumeLayout(false)
        Me.pnCostStatus.ResumeLayout(false)
        Me.pnSubcontractor.ResumeLayout(false)
        Me.pnFormal.ResumeLayout(false)
        Me.pnPreliminary.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
