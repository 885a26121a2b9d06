Partial Class ProjectTemplateForm
    Inherits PageControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lb1 As BLabel
    Friend WithEvents chCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents chUnitType As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvParts As EditableListView
    Friend WithEvents BLabel1 As BLabel
    Friend WithEvents chQty As System.Windows.Forms.ColumnHeader
    Friend WithEvents chLaborCost As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCost As System.Windows.Forms.ColumnHeader
    Friend WithEvents chMaterialCost As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbTemplates As BComboBox
    Friend WithEvents tbDescription As BTextBox
    Friend WithEvents bnCalcQty As BButton
    Friend WithEvents bnClearQty As BButton
    Friend WithEvents chTotal As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents bnChange As BButton
    Friend WithEvents BLabel2 As BLabel
    Friend WithEvents tbTotal As BTextBox
    Friend WithEvents rbAsMain As System.Windows.Forms.RadioButton
    Friend WithEvents rbAsAlt As System.Windows.Forms.RadioButton
    Friend WithEvents rbAsCom As System.Windows.Forms.RadioButton
    Friend WithEvents BLabel12 As BLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents slTitleT As BLabel
    Friend WithEvents slBaseBid As BLabel
    Friend WithEvents slTitleAdd As BLabel
    Friend WithEvents slTitleBid As BLabel
    Friend WithEvents slTypeText As BLabel
    Friend WithEvents tbTypeQty As BTextBox
    Friend WithEvents bnAdd As BButtonNewLarge
    Friend WithEvents tbBaseBid As BMoneyTextBox
    Friend WithEvents BLabel3 As BLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbAsExistingAltComp As System.Windows.Forms.RadioButton
    Friend WithEvents cbAltStatus As BComboBox
    Friend WithEvents BLabel4 As BLabel
    Friend WithEvents cbCompAltList As BComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lb1 = New BLabel()
        Me.tbBaseBid = New BMoneyTextBox()
        Me.slTitleBid = New BLabel()
        Me.slBaseBid = New BLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BLabel4 = New BLabel()
        Me.cbCompAltList = New BComboBox()
        Me.rbAsExistingAltComp = New System.Windows.Forms.RadioButton()
        Me.slTitleAdd = New BLabel()
        Me.slTitleT = New BLabel()
        Me.rbAsMain = New System.Windows.Forms.RadioButton()
        Me.rbAsAlt = New System.Windows.Forms.RadioButton()
        Me.cbAltStatus = New BComboBox()
        Me.BLabel12 = New BLabel()
        Me.rbAsCom = New System.Windows.Forms.RadioButton()
        Me.bnAdd = New BButtonNewLarge()
        Me.tbTotal = New BTextBox()
        Me.BLabel2 = New BLabel()
        Me.bnChange = New BButton()
        Me.bnClearQty = New BButton()
        Me.bnCalcQty = New BButton()
        Me.slTypeText = New BLabel()
        Me.tbTypeQty = New BTextBox()
        Me.BLabel1 = New BLabel()
        Me.tbDescription = New BTextBox()
        Me.lvParts = New EditableListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.chQty = New System.Windows.Forms.ColumnHeader()
        Me.chUnitType = New System.Windows.Forms.ColumnHeader()
        Me.chDescription = New System.Windows.Forms.ColumnHeader()
        Me.chCategory = New System.Windows.Forms.ColumnHeader()
        Me.chMaterialCost = New System.Windows.Forms.ColumnHeader()
        Me.chLaborCost = New System.Windows.Forms.ColumnHeader()
        Me.chCost = New System.Windows.Forms.ColumnHeader()
        Me.chTotal = New System.Windows.Forms.ColumnHeader()
        Me.cbTemplates = New BComboBox()
        Me.BLabel3 = New BLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lb1
        '
        Me.lb1.Location = New System.Drawing.Point(16, 16)
        Me.lb1.Name = "lb1"
        Me.lb1.Size = New System.Drawing.Size(64, 22)
        Me.lb1.TabIndex = 11
        Me.lb1.Text = "Template:"
        Me.lb1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbBaseBid
        '
        Me.tbBaseBid.BackColor = System.Drawing.SystemColors.Window
        Me.tbBaseBid.Location = New System.Drawing.Point(768, 592)
        Me.tbBaseBid.Name = "tbBaseBid"
        Me.tbBaseBid.ReadOnly = True
        Me.tbBaseBid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbBaseBid.Size = New System.Drawing.Size(96, 22)
        Me.tbBaseBid.TabIndex = 74
        Me.tbBaseBid.Text = ""
        Me.tbBaseBid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'slTitleBid
        '
        Me.slTitleBid.Location = New System.Drawing.Point(608, 595)
        Me.slTitleBid.Name = "slTitleBid"
        Me.slTitleBid.Size = New System.Drawing.Size(152, 45)
        Me.slTitleBid.TabIndex = 83
        Me.slTitleBid.Text = "%title%:"
        Me.slTitleBid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'slBaseBid
        '
        Me.slBaseBid.Location = New System.Drawing.Point(616, 578)
        Me.slBaseBid.Name = "slBaseBid"
        Me.slBaseBid.Size = New System.Drawing.Size(149, 15)
        Me.slBaseBid.TabIndex = 75
        Me.slBaseBid.Text = "Base Bid + Acc. Alts for:"
        Me.slBaseBid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BLabel4)
        Me.GroupBox1.Controls.Add(Me.cbCompAltList)
        Me.GroupBox1.Controls.Add(Me.rbAsExistingAltComp)
        Me.GroupBox1.Controls.Add(Me.slTitleAdd)
        Me.GroupBox1.Controls.Add(Me.slTitleT)
        Me.GroupBox1.Controls.Add(Me.rbAsMain)
        Me.GroupBox1.Controls.Add(Me.rbAsAlt)
        Me.GroupBox1.Controls.Add(Me.cbAltStatus)
        Me.GroupBox1.Controls.Add(Me.BLabel12)
        Me.GroupBox1.Controls.Add(Me.rbAsCom)
        Me.GroupBox1.Controls.Add(Me.bnAdd)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 536)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 112)
        Me.GroupBox1.TabIndex = 73
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Adding Manner"
        '
        'BLabel4
        '
        Me.BLabel4.Location = New System.Drawing.Point(352, 76)
        Me.BLabel4.Name = "BLabel4"
        Me.BLabel4.Size = New System.Drawing.Size(32, 24)
        Me.BLabel4.TabIndex = 85
        Me.BLabel4.Text = "List:"
        Me.BLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbCompAltList
        '
        Me.cbCompAltList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompAltList.Enabled = False
        Me.cbCompAltList.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.cbCompAltList.ItemHeight = 16
        Me.cbCompAltList.Location = New System.Drawing.Point(392, 76)
        Me.cbCompAltList.Name = "cbCompAltList"
        Me.cbCompAltList.SelectedId = ""
        Me.cbCompAltList.Size = New System.Drawing.Size(176, 24)
        Me.cbCompAltList.TabIndex = 84
        '
        'rbAsExistingAltComp
        '
        Me.rbAsExistingAltComp.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.rbAsExistingAltComp.Location = New System.Drawing.Point(352, 52)
        Me.rbAsExistingAltComp.Name = "rbAsExistingAltComp"
        Me.rbAsExistingAltComp.Size = New System.Drawing.Size(216, 20)
        Me.rbAsExistingAltComp.TabIndex = 83
        Me.rbAsExistingAltComp.Text = "In Existing Component/Alternate"
        '
        'slTitleAdd
        '
        Me.slTitleAdd.Location = New System.Drawing.Point(144, 17)
        Me.slTitleAdd.Name = "slTitleAdd"
        Me.slTitleAdd.Size = New System.Drawing.Size(304, 32)
        Me.slTitleAdd.TabIndex = 82
        '
        'slTitleT
        '
        Me.slTitleT.Location = New System.Drawing.Point(16, 16)
        Me.slTitleT.Name = "slTitleT"
        Me.slTitleT.Size = New System.Drawing.Size(131, 22)
        Me.slTitleT.TabIndex = 72
        Me.slTitleT.Text = "Add this Template to:"
        Me.slTitleT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbAsMain
        '
        Me.rbAsMain.Checked = True
        Me.rbAsMain.Location = New System.Drawing.Point(16, 52)
        Me.rbAsMain.Name = "rbAsMain"
        Me.rbAsMain.Size = New System.Drawing.Size(120, 20)
        Me.rbAsMain.TabIndex = 75
        Me.rbAsMain.TabStop = True
        Me.rbAsMain.Text = "In Main Window"
        '
        'rbAsAlt
        '
        Me.rbAsAlt.Location = New System.Drawing.Point(136, 52)
        Me.rbAsAlt.Name = "rbAsAlt"
        Me.rbAsAlt.Size = New System.Drawing.Size(96, 20)
        Me.rbAsAlt.TabIndex = 76
        Me.rbAsAlt.Text = "As Alternate"
        '
        'cbAltStatus
        '
        Me.cbAltStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAltStatus.Enabled = False
        Me.cbAltStatus.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.cbAltStatus.ItemHeight = 16
        Me.cbAltStatus.Location = New System.Drawing.Point(140, 76)
        Me.cbAltStatus.Name = "cbAltStatus"
        Me.cbAltStatus.SelectedId = ""
        Me.cbAltStatus.Size = New System.Drawing.Size(128, 24)
        Me.cbAltStatus.TabIndex = 79
        '
        'BLabel12
        '
        Me.BLabel12.Location = New System.Drawing.Point(92, 76)
        Me.BLabel12.Name = "BLabel12"
        Me.BLabel12.Size = New System.Drawing.Size(52, 24)
        Me.BLabel12.TabIndex = 80
        Me.BLabel12.Text = "Status:"
        Me.BLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbAsCom
        '
        Me.rbAsCom.Location = New System.Drawing.Point(240, 52)
        Me.rbAsCom.Name = "rbAsCom"
        Me.rbAsCom.Size = New System.Drawing.Size(112, 20)
        Me.rbAsCom.TabIndex = 77
        Me.rbAsCom.Text = "As Component"
        '
        'bnAdd
        '
        Me.bnAdd.Enabled = False
        Me.bnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnAdd.Location = New System.Drawing.Point(472, 16)
        Me.bnAdd.Name = "bnAdd"
        Me.bnAdd.Size = New System.Drawing.Size(88, 32)
        Me.bnAdd.TabIndex = 81
        Me.bnAdd.Text = "       Add"
        Me.bnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbTotal
        '
        Me.tbTotal.BackColor = System.Drawing.SystemColors.Window
        Me.tbTotal.Location = New System.Drawing.Point(768, 536)
        Me.tbTotal.Name = "tbTotal"
        Me.tbTotal.ReadOnly = True
        Me.tbTotal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbTotal.Size = New System.Drawing.Size(96, 22)
        Me.tbTotal.TabIndex = 70
        Me.tbTotal.Text = ""
        Me.tbTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(672, 536)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(103, 22)
        Me.BLabel2.TabIndex = 71
        Me.BLabel2.Text = "Template Total:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bnChange
        '
        Me.bnChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnChange.Location = New System.Drawing.Point(16, 136)
        Me.bnChange.Name = "bnChange"
        Me.bnChange.Size = New System.Drawing.Size(112, 25)
        Me.bnChange.TabIndex = 69
        Me.bnChange.Text = "   Change Qty"
        '
        'bnClearQty
        '
        Me.bnClearQty.Location = New System.Drawing.Point(240, 136)
        Me.bnClearQty.Name = "bnClearQty"
        Me.bnClearQty.Size = New System.Drawing.Size(144, 25)
        Me.bnClearQty.TabIndex = 67
        Me.bnClearQty.Text = "Clear Quantities"
        '
        'bnCalcQty
        '
        Me.bnCalcQty.Location = New System.Drawing.Point(240, 96)
        Me.bnCalcQty.Name = "bnCalcQty"
        Me.bnCalcQty.Size = New System.Drawing.Size(144, 25)
        Me.bnCalcQty.TabIndex = 66
        Me.bnCalcQty.Text = "Calculate Quantities"
        '
        'slTypeText
        '
        Me.slTypeText.Location = New System.Drawing.Point(98, 96)
        Me.slTypeText.Name = "slTypeText"
        Me.slTypeText.Size = New System.Drawing.Size(88, 22)
        Me.slTypeText.TabIndex = 64
        Me.slTypeText.Text = "Square Feet:"
        Me.slTypeText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbTypeQty
        '
        Me.tbTypeQty.BackColor = System.Drawing.SystemColors.Window
        Me.tbTypeQty.Location = New System.Drawing.Point(16, 96)
        Me.tbTypeQty.MaxLength = 4
        Me.tbTypeQty.Name = "tbTypeQty"
        Me.tbTypeQty.Size = New System.Drawing.Size(80, 22)
        Me.tbTypeQty.TabIndex = 63
        Me.tbTypeQty.Text = ""
        Me.tbTypeQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(400, 16)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(152, 22)
        Me.BLabel1.TabIndex = 62
        Me.BLabel1.Text = "Description:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDescription
        '
        Me.tbDescription.BackColor = System.Drawing.SystemColors.Window
        Me.tbDescription.Location = New System.Drawing.Point(400, 40)
        Me.tbDescription.Multiline = True
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.ReadOnly = True
        Me.tbDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbDescription.Size = New System.Drawing.Size(464, 80)
        Me.tbDescription.TabIndex = 61
        Me.tbDescription.Text = ""
        '
        'lvParts
        '
        Me.lvParts.AutoArrange = False
        Me.lvParts.CheckBoxes = True
        Me.lvParts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.chQty, Me.chUnitType, Me.chDescription, Me.chCategory, Me.chMaterialCost, Me.chLaborCost, Me.chCost, Me.chTotal})
        Me.lvParts.FullRowSelect = True
        Me.lvParts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvParts.HideSelection = False
        Me.lvParts.Location = New System.Drawing.Point(16, 168)
        Me.lvParts.MultiSelect = False
        Me.lvParts.Name = "lvParts"
        Me.lvParts.Size = New System.Drawing.Size(848, 360)
        Me.lvParts.TabIndex = 41
        Me.lvParts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 23
        '
        'chQty
        '
        Me.chQty.Text = "Qty"
        Me.chQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chQty.Width = 40
        '
        'chUnitType
        '
        Me.chUnitType.Text = ""
        Me.chUnitType.Width = 80
        '
        'chDescription
        '
        Me.chDescription.Text = "Description"
        Me.chDescription.Width = 237
        '
        'chCategory
        '
        Me.chCategory.Text = "Category"
        Me.chCategory.Width = 120
        '
        'chMaterialCost
        '
        Me.chMaterialCost.Text = "Material"
        Me.chMaterialCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chMaterialCost.Width = 75
        '
        'chLaborCost
        '
        Me.chLaborCost.Text = "Labor"
        Me.chLaborCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chLaborCost.Width = 75
        '
        'chCost
        '
        Me.chCost.Text = "Sub-Cont."
        Me.chCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chCost.Width = 85
        '
        'chTotal
        '
        Me.chTotal.Text = "Total"
        Me.chTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chTotal.Width = 85
        '
        'cbTemplates
        '
        Me.cbTemplates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTemplates.Location = New System.Drawing.Point(16, 40)
        Me.cbTemplates.Name = "cbTemplates"
        Me.cbTemplates.SelectedId = ""
        Me.cbTemplates.Size = New System.Drawing.Size(368, 24)
        Me.cbTemplates.TabIndex = 12
        '
        'BLabel3
        '
        Me.BLabel3.Location = New System.Drawing.Point(16, 72)
        Me.BLabel3.Name = "BLabel3"
        Me.BLabel3.Size = New System.Drawing.Size(152, 22)
        Me.BLabel3.TabIndex = 84
        Me.BLabel3.Text = "Template Quantity:"
        Me.BLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(656, 632)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(40, 32)
        Me.Panel1.TabIndex = 85
        '
        'ProjectTemplateForm
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BLabel3)
        Me.Controls.Add(Me.tbBaseBid)
        Me.Controls.Add(Me.slTitleBid)
        Me.Controls.Add(Me.slBaseBid)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbTotal)
        Me.Controls.Add(Me.BLabel2)
        Me.Controls.Add(Me.bnChange)
        Me.Controls.Add(Me.bnClearQty)
        Me.Controls.Add(Me.bnCalcQty)
        Me.Controls.Add(Me.BLabel1)
        Me.Controls.Add(Me.tbDescription)
        Me.Controls.Add(Me.lvParts)
        Me.Controls.Add(Me.cbTemplates)
        Me.Controls.Add(Me.lb1)
        Me.Controls.Add(Me.slTypeText)
        Me.Controls.Add(Me.tbTypeQty)
        Me.Name = "ProjectTemplateForm"
        Me.Size = New System.Drawing.Size(912, 680)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
