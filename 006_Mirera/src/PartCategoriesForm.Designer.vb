Imports WordTemplates

Partial Class PartCategoriesForm
    Inherits PageControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label

    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

    Friend WithEvents GroupBox1 As BGroupBox
    Friend WithEvents rbInsertAfter As BRadioButton
    Friend WithEvents rbInsertBottom As BRadioButton
    Friend WithEvents bnAdd As BButtonNew
    Friend WithEvents btClose As BButton
    Friend WithEvents bnDelete As BButtonDel
    Friend WithEvents BGroupBox1 As BGroupBox
    Friend WithEvents BGroupBox2 As BGroupBox
    Friend WithEvents dgCategories As VelvaRex.GridView
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn3 As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents bnMoveDown As BButtonDown
    Friend WithEvents bnMoveUp As BButtonUp
    Friend WithEvents bnSave As BButtonSave
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New BGroupBox
        Me.rbInsertAfter = New BRadioButton
        Me.rbInsertBottom = New BRadioButton
        Me.bnAdd = New BButtonNew
        Me.btClose = New BButton
        Me.BGroupBox2 = New BGroupBox
        Me.BGroupBox1 = New BGroupBox
        Me.bnMoveDown = New BButtonDown
        Me.bnMoveUp = New BButtonUp
        Me.bnSave = New BButtonSave
        Me.dgCategories = New VelvaRex.GridView
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn3 = New VelvaRex.GridViewTextBoxColumn
        Me.bnDelete = New BButtonDel
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GroupBox1.SuspendLayout()
        Me.BGroupBox2.SuspendLayout()
        Me.BGroupBox1.SuspendLayout()
        CType(Me.dgCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Description:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(16, 48)
        Me.tbName.MaxLength = 50
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(288, 22)
        Me.tbName.TabIndex = 1
        Me.tbName.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(292, 22)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Where would you like to rank the new category?"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbInsertAfter)
        Me.GroupBox1.Controls.Add(Me.rbInsertBottom)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 104)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(281, 72)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        '
        'rbInsertAfter
        '
        Me.rbInsertAfter.Location = New System.Drawing.Point(15, 40)
        Me.rbInsertAfter.Name = "rbInsertAfter"
        Me.rbInsertAfter.Size = New System.Drawing.Size(257, 29)
        Me.rbInsertAfter.TabIndex = 1
        Me.rbInsertAfter.Text = "Insert ahead of selected category"
        '
        'rbInsertBottom
        '
        Me.rbInsertBottom.Checked = True
        Me.rbInsertBottom.Location = New System.Drawing.Point(15, 15)
        Me.rbInsertBottom.Name = "rbInsertBottom"
        Me.rbInsertBottom.Size = New System.Drawing.Size(257, 29)
        Me.rbInsertBottom.TabIndex = 2
        Me.rbInsertBottom.TabStop = True
        Me.rbInsertBottom.Text = "Insert at bottom of category list"
        '
        'bnAdd
        '
        Me.bnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnAdd.Location = New System.Drawing.Point(16, 192)
        Me.bnAdd.Name = "bnAdd"
        Me.bnAdd.Size = New System.Drawing.Size(72, 25)
        Me.bnAdd.TabIndex = 4
        Me.bnAdd.Text = "  Add"
        '
        'btClose
        '
        Me.btClose.Location = New System.Drawing.Point(16, 280)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(72, 25)
        Me.btClose.TabIndex = 5
        Me.btClose.Text = "Close"
        '
        'BGroupBox2
        '
        Me.BGroupBox2.Controls.Add(Me.tbName)
        Me.BGroupBox2.Controls.Add(Me.GroupBox1)
        Me.BGroupBox2.Controls.Add(Me.Label1)
        Me.BGroupBox2.Controls.Add(Me.bnAdd)
        Me.BGroupBox2.Controls.Add(Me.Label2)
        Me.BGroupBox2.Location = New System.Drawing.Point(16, 24)
        Me.BGroupBox2.Name = "BGroupBox2"
        Me.BGroupBox2.Size = New System.Drawing.Size(320, 232)
        Me.BGroupBox2.TabIndex = 46
        Me.BGroupBox2.TabStop = False
        Me.BGroupBox2.Text = "New Category"
        '
        'BGroupBox1
        '
        Me.BGroupBox1.Controls.Add(Me.bnMoveDown)
        Me.BGroupBox1.Controls.Add(Me.bnMoveUp)
        Me.BGroupBox1.Controls.Add(Me.bnSave)
        Me.BGroupBox1.Controls.Add(Me.dgCategories)
        Me.BGroupBox1.Controls.Add(Me.bnDelete)
        Me.BGroupBox1.Location = New System.Drawing.Point(352, 24)
        Me.BGroupBox1.Name = "BGroupBox1"
        Me.BGroupBox1.Size = New System.Drawing.Size(592, 264)
        Me.BGroupBox1.TabIndex = 45
        Me.BGroupBox1.TabStop = False
        Me.BGroupBox1.Text = "Existing Categories"
        '
        'bnMoveDown
        '
        Me.bnMoveDown.Enabled = False
        Me.bnMoveDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnMoveDown.Location = New System.Drawing.Point(552, 64)
        Me.bnMoveDown.Name = "bnMoveDown"
        Me.bnMoveDown.Size = New System.Drawing.Size(26, 26)
        Me.bnMoveDown.TabIndex = 70
        '
        'bnMoveUp
        '
        Me.bnMoveUp.Enabled = False
        Me.bnMoveUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnMoveUp.Location = New System.Drawing.Point(552, 32)
        Me.bnMoveUp.Name = "bnMoveUp"
        Me.bnMoveUp.Size = New System.Drawing.Size(26, 26)
        Me.bnMoveUp.TabIndex = 69
        '
        'bnSave
        '
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(16, 224)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(80, 25)
        Me.bnSave.TabIndex = 63
        Me.bnSave.Text = "   Save"
        '
        'dgCategories
        '
        Me.dgCategories.AllowAdd = False
        Me.dgCategories.AllowDelete = False
        Me.dgCategories.AllowNavigation = False
        Me.dgCategories.AllowSorting = False
        Me.dgCategories.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgCategories.CaptionVisible = False
        Me.dgCategories.DataMember = ""
        Me.dgCategories.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgCategories.Location = New System.Drawing.Point(16, 32)
        Me.dgCategories.Name = "dgCategories"
        Me.dgCategories.RowHeaderWidth = 20
        Me.dgCategories.Size = New System.Drawing.Size(528, 184)
        Me.dgCategories.TabIndex = 62
        Me.dgCategories.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.ColumnHeadersVisible = False
        Me.DataGridTableStyle1.DataGrid = Me.dgCategories
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn1})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "part_categories"
        Me.DataGridTableStyle1.RowHeaderWidth = 20
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Description"
        Me.DataGridTextBoxColumn3.MappingName = "title"
        Me.DataGridTextBoxColumn3.NullText = "[no name]"
        Me.DataGridTextBoxColumn3.Width = 218
        '
        'bnDelete
        '
        Me.bnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDelete.Location = New System.Drawing.Point(104, 224)
        Me.bnDelete.Name = "bnDelete"
        Me.bnDelete.Size = New System.Drawing.Size(80, 25)
        Me.bnDelete.TabIndex = 61
        Me.bnDelete.Text = "    Delete"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Displayed on Proposals"
        Me.DataGridTextBoxColumn1.MappingName = "proposal_text"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.Width = 218
        '
        'PartCategoriesForm
        '
        Me.Controls.Add(Me.BGroupBox2)
        Me.Controls.Add(Me.BGroupBox1)
        Me.Controls.Add(Me.btClose)
        Me.Name = "PartCategoriesForm"
        Me.Size = New System.Drawing.Size(968, 332)
        Me.GroupBox1.ResumeLayout(False)
        Me.BGroupBox2.ResumeLayout(False)
        Me.BGroupBox1.ResumeLayout(False)
        CType(Me.dgCategories, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
