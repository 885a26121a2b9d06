Imports VelvaRex
Imports Mirera.GuiComponents

Partial Class PartsForm
    Inherits PageControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lb1 As BLabel
    Friend WithEvents btAddPart As BButtonNew
    Friend WithEvents btEditPart As BButtonEdit
    Friend WithEvents btDeletePart As BButtonDel
    Friend WithEvents bnCatEditor As BButton
    Friend WithEvents cbCategories As Mirera.GuiComponents.PartCategoriesComboBox
    Friend WithEvents bnAddDuplicate As BButtonDuplicate
    Friend WithEvents btP2 As BButton
    Friend WithEvents btP1 As BButton
    Friend WithEvents lb5 As BLabel
    Friend WithEvents lb4 As BLabel
    Friend WithEvents tbFormal As BTextBox
    Friend WithEvents tbPreliminary As BTextBox
    Friend WithEvents bnSave As BButtonSave
    Friend WithEvents gvParts As VelvaRex.GridView
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents colCategory As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents colDescription As VelvaRex.GridViewImageColumn
    Friend WithEvents colCost As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents colPer As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents colUnitType As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents colHours As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents colRate As VelvaRex.GridViewComboBoxColumn
    Friend WithEvents colMaterial As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents colCode As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents bnSaveParts As BButtonSave
    Friend WithEvents bnPrint As BButtonViewReport
    Friend WithEvents gbPrint As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ynUnitCost As System.Windows.Forms.CheckBox
    Friend WithEvents ynUnitType As System.Windows.Forms.CheckBox
    Friend WithEvents ynHourMalt As System.Windows.Forms.CheckBox
    Friend WithEvents ynRate As System.Windows.Forms.CheckBox
    Friend WithEvents ynMatMult As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbSubcont As BTextBox
    Friend WithEvents btP3 As BButton
    Friend WithEvents BLabel1 As BLabel
    Friend WithEvents ynCodeNum As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbMaterialMult As System.Windows.Forms.TextBox
    Friend WithEvents bnChangeMatMult As BButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.bnCatEditor = New BButton
        Me.btAddPart = New BButtonNew
        Me.btEditPart = New BButtonEdit
        Me.btDeletePart = New BButtonDel
        Me.lb1 = New BLabel
        Me.cbCategories = New PartCategoriesComboBox
        Me.bnAddDuplicate = New BButtonDuplicate
        Me.btP2 = New BButton
        Me.btP1 = New BButton
        Me.lb5 = New BLabel
        Me.lb4 = New BLabel
        Me.tbFormal = New BTextBox
        Me.tbPreliminary = New BTextBox
        Me.bnSave = New BButtonSave
        Me.gvParts = New VelvaRex.GridView
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.colCategory = New VelvaRex.GridViewTextBoxColumn
        Me.colDescription = New VelvaRex.GridViewImageColumn
        Me.colCost = New VelvaRex.GridViewTextBoxColumn
        Me.colPer = New VelvaRex.GridViewTextBoxColumn
        Me.colUnitType = New VelvaRex.GridViewTextBoxColumn
        Me.colHours = New VelvaRex.GridViewTextBoxColumn
        Me.colRate = New VelvaRex.GridViewComboBoxColumn
        Me.colMaterial = New VelvaRex.GridViewTextBoxColumn
        Me.colCode = New VelvaRex.GridViewTextBoxColumn
        Me.bnSaveParts = New BButtonSave
        Me.bnPrint = New BButtonViewReport
        Me.gbPrint = New System.Windows.Forms.GroupBox
        Me.ynCodeNum = New System.Windows.Forms.CheckBox
        Me.ynMatMult = New System.Windows.Forms.CheckBox
        Me.ynRate = New System.Windows.Forms.CheckBox
        Me.ynHourMalt = New System.Windows.Forms.CheckBox
        Me.ynUnitType = New System.Windows.Forms.CheckBox
        Me.ynUnitCost = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbSubcont = New BTextBox
        Me.btP3 = New BButton
        Me.BLabel1 = New BLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tbMaterialMult = New System.Windows.Forms.TextBox
        Me.bnChangeMatMult = New BButton
        CType(Me.gvParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPrint.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bnCatEditor
        '
        Me.bnCatEditor.Location = New System.Drawing.Point(381, 40)
        Me.bnCatEditor.Name = "bnCatEditor"
        Me.bnCatEditor.Size = New System.Drawing.Size(123, 25)
        Me.bnCatEditor.TabIndex = 1
        Me.bnCatEditor.Text = "Category Editor..."
        '
        'btAddPart
        '
        Me.btAddPart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAddPart.Location = New System.Drawing.Point(104, 656)
        Me.btAddPart.Name = "btAddPart"
        Me.btAddPart.Size = New System.Drawing.Size(82, 25)
        Me.btAddPart.TabIndex = 7
        Me.btAddPart.Text = "   Add"
        '
        'btEditPart
        '
        Me.btEditPart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEditPart.Location = New System.Drawing.Point(328, 656)
        Me.btEditPart.Name = "btEditPart"
        Me.btEditPart.Size = New System.Drawing.Size(82, 25)
        Me.btEditPart.TabIndex = 8
        Me.btEditPart.Text = "   Edit"
        '
        'btDeletePart
        '
        Me.btDeletePart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDeletePart.Location = New System.Drawing.Point(416, 656)
        Me.btDeletePart.Name = "btDeletePart"
        Me.btDeletePart.Size = New System.Drawing.Size(83, 25)
        Me.btDeletePart.TabIndex = 9
        Me.btDeletePart.Text = "   Delete"
        '
        'lb1
        '
        Me.lb1.Location = New System.Drawing.Point(16, 16)
        Me.lb1.Name = "lb1"
        Me.lb1.Size = New System.Drawing.Size(127, 22)
        Me.lb1.TabIndex = 11
        Me.lb1.Text = "Category:"
        Me.lb1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbCategories
        '
        Me.cbCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategories.Location = New System.Drawing.Point(16, 40)
        Me.cbCategories.Name = "cbCategories"
        Me.cbCategories.SelectedId = ""
        Me.cbCategories.Size = New System.Drawing.Size(357, 24)
        Me.cbCategories.TabIndex = 12
        '
        'bnAddDuplicate
        '
        Me.bnAddDuplicate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnAddDuplicate.Location = New System.Drawing.Point(192, 656)
        Me.bnAddDuplicate.Name = "bnAddDuplicate"
        Me.bnAddDuplicate.Size = New System.Drawing.Size(128, 25)
        Me.bnAddDuplicate.TabIndex = 42
        Me.bnAddDuplicate.Text = "   Add Duplicate"
        '
        'btP2
        '
        Me.btP2.Location = New System.Drawing.Point(864, 141)
        Me.btP2.Name = "btP2"
        Me.btP2.Size = New System.Drawing.Size(24, 24)
        Me.btP2.TabIndex = 57
        Me.btP2.TabStop = False
        Me.btP2.Text = "P"
        '
        'btP1
        '
        Me.btP1.Location = New System.Drawing.Point(864, 93)
        Me.btP1.Name = "btP1"
        Me.btP1.Size = New System.Drawing.Size(24, 24)
        Me.btP1.TabIndex = 56
        Me.btP1.TabStop = False
        Me.btP1.Text = "P"
        '
        'lb5
        '
        Me.lb5.Location = New System.Drawing.Point(16, 120)
        Me.lb5.Name = "lb5"
        Me.lb5.Size = New System.Drawing.Size(101, 22)
        Me.lb5.TabIndex = 55
        Me.lb5.Text = "Formal Text:"
        Me.lb5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb4
        '
        Me.lb4.Location = New System.Drawing.Point(16, 72)
        Me.lb4.Name = "lb4"
        Me.lb4.Size = New System.Drawing.Size(133, 21)
        Me.lb4.TabIndex = 54
        Me.lb4.Text = "Preliminary Text:"
        Me.lb4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbFormal
        '
        Me.tbFormal.BackColor = System.Drawing.SystemColors.Window
        Me.tbFormal.Location = New System.Drawing.Point(16, 142)
        Me.tbFormal.Name = "tbFormal"
        Me.tbFormal.Size = New System.Drawing.Size(840, 22)
        Me.tbFormal.TabIndex = 53
        Me.tbFormal.Text = ""
        '
        'tbPreliminary
        '
        Me.tbPreliminary.BackColor = System.Drawing.SystemColors.Window
        Me.tbPreliminary.Location = New System.Drawing.Point(16, 94)
        Me.tbPreliminary.Name = "tbPreliminary"
        Me.tbPreliminary.Size = New System.Drawing.Size(840, 22)
        Me.tbPreliminary.TabIndex = 52
        Me.tbPreliminary.Text = ""
        '
        'bnSave
        '
        Me.bnSave.Enabled = False
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(520, 40)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(152, 26)
        Me.bnSave.TabIndex = 58
        Me.bnSave.Text = "     Save Sub-headings"
        '
        'gvParts
        '
        Me.gvParts.AllowAdd = False
        Me.gvParts.AllowDelete = False
        Me.gvParts.BackgroundColor = System.Drawing.SystemColors.Window
        Me.gvParts.CaptionVisible = False
        Me.gvParts.DataMember = ""
        Me.gvParts.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gvParts.Location = New System.Drawing.Point(16, 232)
        Me.gvParts.Name = "gvParts"
        Me.gvParts.RowHeaderWidth = 20
        Me.gvParts.Size = New System.Drawing.Size(872, 416)
        Me.gvParts.TabIndex = 59
        Me.gvParts.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.gvParts
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.colCategory, Me.colDescription, Me.colCost, Me.colPer, Me.colUnitType, Me.colHours, Me.colRate, Me.colMaterial, Me.colCode})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "PartsView"
        Me.DataGridTableStyle1.RowHeaderWidth = 20
        '
        'colCategory
        '
        Me.colCategory.Format = ""
        Me.colCategory.FormatInfo = Nothing
        Me.colCategory.HeaderText = "Category"
        Me.colCategory.MappingName = "Category"
        Me.colCategory.ReadOnly = True
        Me.colCategory.SelectRowOnCellFocus = True
        Me.colCategory.Width = 125
        '
        'colDescription
        '
        Me.colDescription.Format = ""
        Me.colDescription.FormatInfo = Nothing
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.MappingName = "Part"
        Me.colDescription.ReadOnly = True
        Me.colDescription.SelectRowOnCellFocus = True
        Me.colDescription.Width = 250
        '
        'colCost
        '
        Me.colCost.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCost.Format = "c"
        Me.colCost.FormatInfo = Nothing
        Me.colCost.HeaderText = "Cost   "
        Me.colCost.MappingName = "Cost"
        Me.colCost.NullText = ""
        Me.colCost.SelectRowOnCellFocus = True
        Me.colCost.Width = 85
        '
        'colPer
        '
        Me.colPer.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.colPer.Format = ""
        Me.colPer.FormatInfo = Nothing
        Me.colPer.MappingName = "Per"
        Me.colPer.NullText = ""
        Me.colPer.ReadOnly = True
        Me.colPer.SelectRowOnCellFocus = True
        Me.colPer.Width = 35
        '
        'colUnitType
        '
        Me.colUnitType.Format = ""
        Me.colUnitType.FormatInfo = Nothing
        Me.colUnitType.HeaderText = "Unit Type"
        Me.colUnitType.MappingName = "Unit"
        Me.colUnitType.NullText = ""
        Me.colUnitType.ReadOnly = True
        Me.colUnitType.SelectRowOnCellFocus = True
        Me.colUnitType.Width = 70
        '
        'colHours
        '
        Me.colHours.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colHours.Format = ""
        Me.colHours.FormatInfo = Nothing
        Me.colHours.HeaderText = "Hrs/Unit"
        Me.colHours.MappingName = "Hours"
        Me.colHours.NullText = ""
        Me.colHours.SelectRowOnCellFocus = True
        Me.colHours.Width = 65
        '
        'colRate
        '
        Me.colRate.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.colRate.Format = ""
        Me.colRate.FormatInfo = Nothing
        Me.colRate.HeaderText = "HLR"
        Me.colRate.MappingName = "Rate"
        Me.colRate.NullText = ""
        Me.colRate.SelectRowOnCellFocus = True
        Me.colRate.Width = 50
        '
        'colMaterial
        '
        Me.colMaterial.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colMaterial.Format = ""
        Me.colMaterial.FormatInfo = Nothing
        Me.colMaterial.HeaderText = "Mat. Mult."
        Me.colMaterial.MappingName = "Material"
        Me.colMaterial.NullText = ""
        Me.colMaterial.SelectRowOnCellFocus = True
        Me.colMaterial.Width = 70
        '
        'colCode
        '
        Me.colCode.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.colCode.Format = ""
        Me.colCode.FormatInfo = Nothing
        Me.colCode.HeaderText = "Code #"
        Me.colCode.MappingName = "Code"
        Me.colCode.NullText = ""
        Me.colCode.SelectRowOnCellFocus = True
        Me.colCode.Width = 70
        '
        'bnSaveParts
        '
        Me.bnSaveParts.Enabled = False
        Me.bnSaveParts.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSaveParts.Location = New System.Drawing.Point(16, 656)
        Me.bnSaveParts.Name = "bnSaveParts"
        Me.bnSaveParts.Size = New System.Drawing.Size(80, 25)
        Me.bnSaveParts.TabIndex = 60
        Me.bnSaveParts.Text = "    Save"
        '
        'bnPrint
        '
        Me.bnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnPrint.Location = New System.Drawing.Point(14, 94)
        Me.bnPrint.Name = "bnPrint"
        Me.bnPrint.Size = New System.Drawing.Size(122, 25)
        Me.bnPrint.TabIndex = 61
        Me.bnPrint.Text = "    View Report"
        '
        'gbPrint
        '
        Me.gbPrint.Controls.Add(Me.ynCodeNum)
        Me.gbPrint.Controls.Add(Me.ynMatMult)
        Me.gbPrint.Controls.Add(Me.ynRate)
        Me.gbPrint.Controls.Add(Me.ynHourMalt)
        Me.gbPrint.Controls.Add(Me.ynUnitType)
        Me.gbPrint.Controls.Add(Me.ynUnitCost)
        Me.gbPrint.Controls.Add(Me.Label1)
        Me.gbPrint.Controls.Add(Me.bnPrint)
        Me.gbPrint.Location = New System.Drawing.Point(16, 696)
        Me.gbPrint.Name = "gbPrint"
        Me.gbPrint.Size = New System.Drawing.Size(296, 128)
        Me.gbPrint.TabIndex = 62
        Me.gbPrint.TabStop = False
        Me.gbPrint.Text = "Print Master List"
        '
        'ynCodeNum
        '
        Me.ynCodeNum.Location = New System.Drawing.Point(200, 64)
        Me.ynCodeNum.Name = "ynCodeNum"
        Me.ynCodeNum.Size = New System.Drawing.Size(88, 24)
        Me.ynCodeNum.TabIndex = 68
        Me.ynCodeNum.Text = "Code #"
        '
        'ynMatMult
        '
        Me.ynMatMult.Location = New System.Drawing.Point(104, 64)
        Me.ynMatMult.Name = "ynMatMult"
        Me.ynMatMult.Size = New System.Drawing.Size(96, 24)
        Me.ynMatMult.TabIndex = 67
        Me.ynMatMult.Text = "Mat. Mult."
        '
        'ynRate
        '
        Me.ynRate.Location = New System.Drawing.Point(15, 64)
        Me.ynRate.Name = "ynRate"
        Me.ynRate.Size = New System.Drawing.Size(89, 24)
        Me.ynRate.TabIndex = 66
        Me.ynRate.Text = "HLR"
        '
        'ynHourMalt
        '
        Me.ynHourMalt.Location = New System.Drawing.Point(200, 40)
        Me.ynHourMalt.Name = "ynHourMalt"
        Me.ynHourMalt.Size = New System.Drawing.Size(88, 24)
        Me.ynHourMalt.TabIndex = 65
        Me.ynHourMalt.Text = "Hrs/Unit"
        '
        'ynUnitType
        '
        Me.ynUnitType.Location = New System.Drawing.Point(104, 40)
        Me.ynUnitType.Name = "ynUnitType"
        Me.ynUnitType.Size = New System.Drawing.Size(96, 24)
        Me.ynUnitType.TabIndex = 64
        Me.ynUnitType.Text = "Unit Type"
        '
        'ynUnitCost
        '
        Me.ynUnitCost.Location = New System.Drawing.Point(15, 40)
        Me.ynUnitCost.Name = "ynUnitCost"
        Me.ynUnitCost.Size = New System.Drawing.Size(89, 24)
        Me.ynUnitCost.TabIndex = 63
        Me.ynUnitCost.Text = "Unit Cost"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 16)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Include additional values:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(320, 816)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(8, 16)
        Me.Label2.TabIndex = 63
        '
        'tbSubcont
        '
        Me.tbSubcont.BackColor = System.Drawing.SystemColors.Window
        Me.tbSubcont.Location = New System.Drawing.Point(16, 192)
        Me.tbSubcont.Name = "tbSubcont"
        Me.tbSubcont.Size = New System.Drawing.Size(840, 22)
        Me.tbSubcont.TabIndex = 64
        Me.tbSubcont.Text = ""
        '
        'btP3
        '
        Me.btP3.Location = New System.Drawing.Point(864, 192)
        Me.btP3.Name = "btP3"
        Me.btP3.Size = New System.Drawing.Size(24, 24)
        Me.btP3.TabIndex = 66
        Me.btP3.TabStop = False
        Me.btP3.Text = "P"
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(16, 168)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(144, 22)
        Me.BLabel1.TabIndex = 65
        Me.BLabel1.Text = "Subcontractor Text:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tbMaterialMult)
        Me.GroupBox1.Controls.Add(Me.bnChangeMatMult)
        Me.GroupBox1.Location = New System.Drawing.Point(320, 696)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 80)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Change material multiplier for all the parts displayed to: "
        '
        'tbMaterialMult
        '
        Me.tbMaterialMult.Location = New System.Drawing.Point(16, 40)
        Me.tbMaterialMult.MaxLength = 7
        Me.tbMaterialMult.Name = "tbMaterialMult"
        Me.tbMaterialMult.Size = New System.Drawing.Size(64, 22)
        Me.tbMaterialMult.TabIndex = 62
        Me.tbMaterialMult.Text = ""
        Me.tbMaterialMult.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'bnChangeMatMult
        '
        Me.bnChangeMatMult.Enabled = False
        Me.bnChangeMatMult.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnChangeMatMult.Location = New System.Drawing.Point(96, 38)
        Me.bnChangeMatMult.Name = "bnChangeMatMult"
        Me.bnChangeMatMult.Size = New System.Drawing.Size(88, 25)
        Me.bnChangeMatMult.TabIndex = 61
        Me.bnChangeMatMult.Text = "Change"
        '
        'PartsForm
        '
        Me.Controls.Add(Me.tbSubcont)
        Me.Controls.Add(Me.btP3)
        Me.Controls.Add(Me.BLabel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.gbPrint)
        Me.Controls.Add(Me.bnSaveParts)
        Me.Controls.Add(Me.gvParts)
        Me.Controls.Add(Me.bnSave)
        Me.Controls.Add(Me.tbPreliminary)
        Me.Controls.Add(Me.tbFormal)
        Me.Controls.Add(Me.btP2)
        Me.Controls.Add(Me.btP1)
        Me.Controls.Add(Me.lb5)
        Me.Controls.Add(Me.lb4)
        Me.Controls.Add(Me.bnAddDuplicate)
        Me.Controls.Add(Me.cbCategories)
        Me.Controls.Add(Me.bnCatEditor)
        Me.Controls.Add(Me.lb1)
        Me.Controls.Add(Me.btEditPart)
        Me.Controls.Add(Me.btAddPart)
        Me.Controls.Add(Me.btDeletePart)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "PartsForm"
        Me.Size = New System.Drawing.Size(816, 712)
        CType(Me.gvParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPrint.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
