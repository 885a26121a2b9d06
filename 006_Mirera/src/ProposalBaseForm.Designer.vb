Partial Class ProposalBaseForm
    Inherits PageControl

    'Do not modify it using the code editor.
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

    Friend WithEvents Label3 As BLabel
    Friend WithEvents Label4 As BLabel
    Friend WithEvents GroupBox1 As BGroupBox
    Friend WithEvents GroupBox2 As BGroupBox
    Friend WithEvents Label6 As BLabel
    Friend WithEvents GroupBox4 As BGroupBox
    Friend WithEvents tbDate As BTextBox
    Friend WithEvents btQuickCategiries As BButton
    Friend WithEvents tbCategory As BTextBox
    Friend WithEvents lbParts As BListBox
    Friend WithEvents btPrint As BButtonViewReport
    Friend WithEvents tbDesc As BTextBox
    Friend WithEvents lbProjectNums As BLabel
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents BLabel1 As BLabel
    Friend WithEvents cbSchedules As BComboBox
    Friend WithEvents cbProjects As GuiComponents.ProjectsComboBox
    Friend WithEvents tbCustomer As BTextBox
    Friend WithEvents Label1 As BLabel
    Friend WithEvents bnChooseSchedule As BButton
    Friend WithEvents pnSchedule As System.Windows.Forms.Panel
    Friend WithEvents btCategorySave As BButtonSave
    Friend WithEvents lvParts As Mirera.EditableListView
    Friend WithEvents pnCategotiesSelection As System.Windows.Forms.Panel
    Friend WithEvents rbAutomatic As System.Windows.Forms.RadioButton
    Friend WithEvents rbCustom As System.Windows.Forms.RadioButton
    Friend WithEvents lbCategories As System.Windows.Forms.CheckedListBox
    Friend WithEvents lbCategorySelection As BLabel
    Friend WithEvents chQty As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents chReportText As System.Windows.Forms.ColumnHeader
    Friend WithEvents chIcon As System.Windows.Forms.ColumnHeader

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProposalBaseForm))
        Me.lbProjectNums = New Mirera.BLabel
        Me.tbDate = New Mirera.BTextBox
        Me.Label3 = New Mirera.BLabel
        Me.tbDesc = New Mirera.BTextBox
        Me.Label4 = New Mirera.BLabel
        Me.GroupBox1 = New Mirera.BGroupBox
        Me.btCategorySave = New Mirera.BButtonSave
        Me.lbCategories = New System.Windows.Forms.CheckedListBox
        Me.btQuickCategiries = New Mirera.BButton
        Me.tbCategory = New Mirera.BTextBox
        Me.lbCategorySelection = New Mirera.BLabel
        Me.pnCategotiesSelection = New System.Windows.Forms.Panel
        Me.rbAutomatic = New System.Windows.Forms.RadioButton
        Me.rbCustom = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New Mirera.BGroupBox
        Me.lvParts = New Mirera.EditableListView
        Me.chIcon = New System.Windows.Forms.ColumnHeader
        Me.chQty = New System.Windows.Forms.ColumnHeader
        Me.chDescription = New System.Windows.Forms.ColumnHeader
        Me.chReportText = New System.Windows.Forms.ColumnHeader
        Me.Label6 = New Mirera.BLabel
        Me.GroupBox4 = New Mirera.BGroupBox
        Me.btPrint = New Mirera.BButtonViewReport
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.bnChooseSchedule = New Mirera.BButton
        Me.cbSchedules = New Mirera.BComboBox
        Me.BLabel1 = New Mirera.BLabel
        Me.cbProjects = New Mirera.GuiComponents.ProjectsComboBox
        Me.tbCustomer = New Mirera.BTextBox
        Me.Label1 = New Mirera.BLabel
        Me.pnSchedule = New System.Windows.Forms.Panel
        Me.GroupBox1.SuspendLayout()
        Me.pnCategotiesSelection.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnSchedule.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbProjectNums
        '
        Me.lbProjectNums.Location = New System.Drawing.Point(192, 16)
        Me.lbProjectNums.Name = "lbProjectNums"
        Me.lbProjectNums.Size = New System.Drawing.Size(152, 22)
        Me.lbProjectNums.TabIndex = 3
        Me.lbProjectNums.Text = "Report Projects:"
        Me.lbProjectNums.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDate
        '
        Me.tbDate.BackColor = System.Drawing.SystemColors.Window
        Me.tbDate.Location = New System.Drawing.Point(416, 40)
        Me.tbDate.Name = "tbDate"
        Me.tbDate.ReadOnly = True
        Me.tbDate.Size = New System.Drawing.Size(80, 22)
        Me.tbDate.TabIndex = 4
        Me.tbDate.Text = ""
        Me.tbDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(416, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 22)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Date:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDesc
        '
        Me.tbDesc.BackColor = System.Drawing.SystemColors.Window
        Me.tbDesc.Location = New System.Drawing.Point(505, 39)
        Me.tbDesc.Multiline = True
        Me.tbDesc.Name = "tbDesc"
        Me.tbDesc.ReadOnly = True
        Me.tbDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbDesc.Size = New System.Drawing.Size(362, 89)
        Me.tbDesc.TabIndex = 6
        Me.tbDesc.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(505, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(187, 22)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Project Description:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btCategorySave)
        Me.GroupBox1.Controls.Add(Me.lbCategories)
        Me.GroupBox1.Controls.Add(Me.btQuickCategiries)
        Me.GroupBox1.Controls.Add(Me.tbCategory)
        Me.GroupBox1.Controls.Add(Me.lbCategorySelection)
        Me.GroupBox1.Controls.Add(Me.pnCategotiesSelection)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(856, 264)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Categories"
        '
        'btCategorySave
        '
        Me.btCategorySave.Enabled = False
        Me.btCategorySave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCategorySave.Location = New System.Drawing.Point(760, 192)
        Me.btCategorySave.Name = "btCategorySave"
        Me.btCategorySave.Size = New System.Drawing.Size(80, 25)
        Me.btCategorySave.TabIndex = 41
        Me.btCategorySave.Text = "    Save"
        '
        'lbCategories
        '
        Me.lbCategories.Location = New System.Drawing.Point(16, 24)
        Me.lbCategories.Name = "lbCategories"
        Me.lbCategories.Size = New System.Drawing.Size(296, 191)
        Me.lbCategories.TabIndex = 15
        '
        'btQuickCategiries
        '
        Me.btQuickCategiries.Location = New System.Drawing.Point(336, 192)
        Me.btQuickCategiries.Name = "btQuickCategiries"
        Me.btQuickCategiries.Size = New System.Drawing.Size(96, 25)
        Me.btQuickCategiries.TabIndex = 12
        Me.btQuickCategiries.Text = "Quick Text..."
        '
        'tbCategory
        '
        Me.tbCategory.BackColor = System.Drawing.SystemColors.Window
        Me.tbCategory.Location = New System.Drawing.Point(336, 24)
        Me.tbCategory.Multiline = True
        Me.tbCategory.Name = "tbCategory"
        Me.tbCategory.Size = New System.Drawing.Size(504, 152)
        Me.tbCategory.TabIndex = 10
        Me.tbCategory.Text = ""
        '
        'lbCategorySelection
        '
        Me.lbCategorySelection.Location = New System.Drawing.Point(16, 219)
        Me.lbCategorySelection.Name = "lbCategorySelection"
        Me.lbCategorySelection.Size = New System.Drawing.Size(132, 18)
        Me.lbCategorySelection.TabIndex = 43
        Me.lbCategorySelection.Text = "Category Selection:"
        Me.lbCategorySelection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnCategotiesSelection
        '
        Me.pnCategotiesSelection.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.pnCategotiesSelection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnCategotiesSelection.Controls.Add(Me.rbAutomatic)
        Me.pnCategotiesSelection.Controls.Add(Me.rbCustom)
        Me.pnCategotiesSelection.Location = New System.Drawing.Point(16, 245)
        Me.pnCategotiesSelection.Name = "pnCategotiesSelection"
        Me.pnCategotiesSelection.Size = New System.Drawing.Size(200, 14)
        Me.pnCategotiesSelection.TabIndex = 42
        '
        'rbAutomatic
        '
        Me.rbAutomatic.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbAutomatic.Checked = True
        Me.rbAutomatic.Location = New System.Drawing.Point(16, -5)
        Me.rbAutomatic.Name = "rbAutomatic"
        Me.rbAutomatic.Size = New System.Drawing.Size(88, 20)
        Me.rbAutomatic.TabIndex = 1
        Me.rbAutomatic.TabStop = True
        Me.rbAutomatic.Text = "Automatic"
        Me.rbAutomatic.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbCustom
        '
        Me.rbCustom.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbCustom.Location = New System.Drawing.Point(112, -5)
        Me.rbCustom.Name = "rbCustom"
        Me.rbCustom.Size = New System.Drawing.Size(84, 20)
        Me.rbCustom.TabIndex = 3
        Me.rbCustom.Text = "Custom"
        Me.rbCustom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lvParts)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 416)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(856, 296)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parts"
        '
        'lvParts
        '
        Me.lvParts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chIcon, Me.chQty, Me.chDescription, Me.chReportText})
        Me.lvParts.FullRowSelect = True
        Me.lvParts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvParts.HideSelection = False
        Me.lvParts.Location = New System.Drawing.Point(16, 24)
        Me.lvParts.MultiSelect = False
        Me.lvParts.Name = "lvParts"
        Me.lvParts.Size = New System.Drawing.Size(824, 264)
        Me.lvParts.TabIndex = 21
        Me.lvParts.View = System.Windows.Forms.View.Details
        '
        'chIcon
        '
        Me.chIcon.Text = ""
        Me.chIcon.Width = 32
        '
        'chQty
        '
        Me.chQty.Text = "Qty"
        Me.chQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chQty.Width = 52
        '
        'chDescription
        '
        Me.chDescription.Text = "Description"
        Me.chDescription.Width = 179
        '
        'chReportText
        '
        Me.chReportText.Text = "Report Text"
        Me.chReportText.Width = 556
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 21)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Parts:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(16, 352)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(114, 46)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        '
        'btPrint
        '
        Me.btPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPrint.Location = New System.Drawing.Point(16, 720)
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(120, 25)
        Me.btPrint.TabIndex = 20
        Me.btPrint.Text = "    View Report"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(176, 176)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'bnChooseSchedule
        '
        Me.bnChooseSchedule.Location = New System.Drawing.Point(320, 32)
        Me.bnChooseSchedule.Name = "bnChooseSchedule"
        Me.bnChooseSchedule.Size = New System.Drawing.Size(128, 25)
        Me.bnChooseSchedule.TabIndex = 21
        Me.bnChooseSchedule.Text = "Schedule Editor..."
        '
        'cbSchedules
        '
        Me.cbSchedules.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSchedules.Location = New System.Drawing.Point(8, 32)
        Me.cbSchedules.Name = "cbSchedules"
        Me.cbSchedules.SelectedId = ""
        Me.cbSchedules.Size = New System.Drawing.Size(304, 24)
        Me.cbSchedules.TabIndex = 25
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(8, 8)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(135, 24)
        Me.BLabel1.TabIndex = 24
        Me.BLabel1.Text = "Payment Schedule:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbProjects
        '
        Me.cbProjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProjects.DropDownWidth = 160
        Me.cbProjects.Location = New System.Drawing.Point(192, 40)
        Me.cbProjects.Name = "cbProjects"
        Me.cbProjects.SelectedId = ""
        Me.cbProjects.Size = New System.Drawing.Size(216, 24)
        Me.cbProjects.TabIndex = 62
        '
        'tbCustomer
        '
        Me.tbCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.tbCustomer.Location = New System.Drawing.Point(16, 40)
        Me.tbCustomer.Name = "tbCustomer"
        Me.tbCustomer.ReadOnly = True
        Me.tbCustomer.Size = New System.Drawing.Size(168, 22)
        Me.tbCustomer.TabIndex = 64
        Me.tbCustomer.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 24)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "Customer:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnSchedule
        '
        Me.pnSchedule.Controls.Add(Me.cbSchedules)
        Me.pnSchedule.Controls.Add(Me.BLabel1)
        Me.pnSchedule.Controls.Add(Me.bnChooseSchedule)
        Me.pnSchedule.Location = New System.Drawing.Point(8, 72)
        Me.pnSchedule.Name = "pnSchedule"
        Me.pnSchedule.Size = New System.Drawing.Size(496, 64)
        Me.pnSchedule.TabIndex = 65
        '
        'ProposalBaseForm
        '
        Me.Controls.Add(Me.pnSchedule)
        Me.Controls.Add(Me.tbCustomer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btPrint)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbDesc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbDate)
        Me.Controls.Add(Me.lbProjectNums)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cbProjects)
        Me.Name = "ProposalBaseForm"
        Me.Size = New System.Drawing.Size(887, 752)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnCategotiesSelection.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnSchedule.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
