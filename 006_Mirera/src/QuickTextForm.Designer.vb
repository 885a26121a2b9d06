Imports DotNetWidgets
Imports Mirera.Core
Partial Class QuickTextForm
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

    Friend WithEvents btClose As Mirera.BButton
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents bnNew As Mirera.BButtonNew
    Friend WithEvents bnDelete As Mirera.BButtonDel
    Friend WithEvents bnSave As Mirera.BButtonSave
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents BLabel2 As Mirera.BLabel
    Friend WithEvents tbDescription As Mirera.BTextBox
    Friend WithEvents cbItems As Mirera.BComboBox
    Friend WithEvents cbCategories As Mirera.GuiComponents.PartCategoriesComboBox
    Friend WithEvents lb1 As Mirera.BLabel
    Friend WithEvents bnCatEditor As Mirera.BButton
    Friend WithEvents bnUse As Mirera.BButton
    '
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btClose = New Mirera.BButton()
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.bnNew = New Mirera.BButtonNew()
        Me.tbDescription = New Mirera.BTextBox()
        Me.bnDelete = New Mirera.BButtonDel()
        Me.bnSave = New Mirera.BButtonSave()
        Me.cbItems = New Mirera.BComboBox()
        Me.BLabel1 = New Mirera.BLabel()
        Me.BLabel2 = New Mirera.BLabel()
        Me.cbCategories = New Mirera.GuiComponents.PartCategoriesComboBox()
        Me.lb1 = New Mirera.BLabel()
        Me.bnCatEditor = New Mirera.BButton()
        Me.bnUse = New Mirera.BButton()
        Me.SuspendLayout()
        '
        'btClose
        '
        Me.btClose.Location = New System.Drawing.Point(120, 376)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(80, 25)
        Me.btClose.TabIndex = 5
        Me.btClose.Text = "Close"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.MappingName = ""
        Me.DataGridTextBoxColumn1.Width = -1
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "ccc"
        Me.DataGridTextBoxColumn2.MappingName = "title"
        Me.DataGridTextBoxColumn2.Width = 230
        '
        'bnNew
        '
        Me.bnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnNew.Location = New System.Drawing.Point(440, 128)
        Me.bnNew.Name = "bnNew"
        Me.bnNew.Size = New System.Drawing.Size(120, 26)
        Me.bnNew.TabIndex = 37
        Me.bnNew.Text = "  New Item"
        '
        'tbDescription
        '
        Me.tbDescription.BackColor = System.Drawing.SystemColors.Window
        Me.tbDescription.Location = New System.Drawing.Point(16, 184)
        Me.tbDescription.Multiline = True
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbDescription.Size = New System.Drawing.Size(544, 184)
        Me.tbDescription.TabIndex = 39
        Me.tbDescription.Text = ""
        Me.tbDescription.WordWrap = False
        '
        'bnDelete
        '
        Me.bnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDelete.Location = New System.Drawing.Point(440, 96)
        Me.bnDelete.Name = "bnDelete"
        Me.bnDelete.Size = New System.Drawing.Size(120, 26)
        Me.bnDelete.TabIndex = 38
        Me.bnDelete.Text = "    Delete Item"
        '
        'bnSave
        '
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(16, 376)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(88, 26)
        Me.bnSave.TabIndex = 40
        Me.bnSave.Text = "    Save"
        '
        'cbItems
        '
        Me.cbItems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbItems.Location = New System.Drawing.Point(16, 96)
        Me.cbItems.Name = "cbItems"
        Me.cbItems.SelectedId = ""
        Me.cbItems.Size = New System.Drawing.Size(416, 24)
        Me.cbItems.TabIndex = 42
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(16, 72)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(120, 24)
        Me.BLabel1.TabIndex = 41
        Me.BLabel1.Text = "Quick Text Items:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(16, 160)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(168, 24)
        Me.BLabel2.TabIndex = 43
        Me.BLabel2.Text = "Item Text:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbCategories
        '
        Me.cbCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategories.Location = New System.Drawing.Point(16, 40)
        Me.cbCategories.Name = "cbCategories"
        Me.cbCategories.SelectedId = ""
        Me.cbCategories.Size = New System.Drawing.Size(416, 24)
        Me.cbCategories.TabIndex = 45
        '
        'lb1
        '
        Me.lb1.Location = New System.Drawing.Point(16, 16)
        Me.lb1.Name = "lb1"
        Me.lb1.Size = New System.Drawing.Size(127, 22)
        Me.lb1.TabIndex = 44
        Me.lb1.Text = "Category:"
        Me.lb1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bnCatEditor
        '
        Me.bnCatEditor.Location = New System.Drawing.Point(440, 40)
        Me.bnCatEditor.Name = "bnCatEditor"
        Me.bnCatEditor.Size = New System.Drawing.Size(120, 25)
        Me.bnCatEditor.TabIndex = 46
        Me.bnCatEditor.Text = "Category Editor..."
        '
        'bnUse
        '
        Me.bnUse.Location = New System.Drawing.Point(16, 128)
        Me.bnUse.Name = "bnUse"
        Me.bnUse.Size = New System.Drawing.Size(104, 25)
        Me.bnUse.TabIndex = 47
        Me.bnUse.Text = "Use This Item"
        '
        'QuickTextForm
        '
        Me.Controls.Add(Me.bnUse)
        Me.Controls.Add(Me.bnCatEditor)
        Me.Controls.Add(Me.cbCategories)
        Me.Controls.Add(Me.lb1)
        Me.Controls.Add(Me.BLabel2)
        Me.Controls.Add(Me.cbItems)
        Me.Controls.Add(Me.BLabel1)
        Me.Controls.Add(Me.bnNew)
        Me.Controls.Add(Me.tbDescription)
        Me.Controls.Add(Me.bnDelete)
        Me.Controls.Add(Me.bnSave)
        Me.Controls.Add(Me.btClose)
        Me.Name = "QuickTextForm"
        Me.Size = New System.Drawing.Size(600, 448)
        Me.ResumeLayout(False)

    End Sub

End Class
