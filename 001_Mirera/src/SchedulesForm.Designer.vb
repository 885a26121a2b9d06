<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SchedulesForm
    Inherits Mirera.PageControl

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btClose As Mirera.BButton
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents bnNew As Mirera.BButtonNew
    Friend WithEvents bnDelete As Mirera.BButtonDel
    Friend WithEvents bnSave As Mirera.BButtonSave
    Friend WithEvents cbSchedules As Mirera.BComboBox
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents BLabel2 As Mirera.BLabel
    Friend WithEvents tbTitle As Mirera.BTextBox
    Friend WithEvents tbDescription As Mirera.BTextBox
    Friend WithEvents Label1 As Mirera.BLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btClose = New Mirera.BButton
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.bnNew = New Mirera.BButtonNew
        Me.tbDescription = New Mirera.BTextBox
        Me.bnDelete = New Mirera.BButtonDel
        Me.bnSave = New Mirera.BButtonSave
        Me.cbSchedules = New Mirera.BComboBox
        Me.BLabel1 = New Mirera.BLabel
        Me.BLabel2 = New Mirera.BLabel
        Me.tbTitle = New Mirera.BTextBox
        Me.Label1 = New Mirera.BLabel
        Me.SuspendLayout()
        '
        'btClose
        '
        Me.btClose.Location = New System.Drawing.Point(120, 352)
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
        Me.bnNew.Location = New System.Drawing.Point(416, 104)
        Me.bnNew.Name = "bnNew"
        Me.bnNew.Size = New System.Drawing.Size(136, 25)
        Me.bnNew.TabIndex = 37
        Me.bnNew.Text = "  New Schedule"
        '
        'tbDescription
        '
        Me.tbDescription.BackColor = System.Drawing.SystemColors.Window
        Me.tbDescription.Location = New System.Drawing.Point(16, 155)
        Me.tbDescription.Multiline = True
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.ReadOnly = True
        Me.tbDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbDescription.Size = New System.Drawing.Size(536, 184)
        Me.tbDescription.TabIndex = 39
        Me.tbDescription.Text = ""
        Me.tbDescription.WordWrap = False
        '
        'bnDelete
        '
        Me.bnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDelete.Location = New System.Drawing.Point(416, 48)
        Me.bnDelete.Name = "bnDelete"
        Me.bnDelete.Size = New System.Drawing.Size(136, 25)
        Me.bnDelete.TabIndex = 38
        Me.bnDelete.Text = "    Delete Schedule"
        '
        'bnSave
        '
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(16, 352)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(88, 25)
        Me.bnSave.TabIndex = 40
        Me.bnSave.Text = "    Save"
        '
        'cbSchedules
        '
        Me.cbSchedules.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSchedules.Location = New System.Drawing.Point(16, 48)
        Me.cbSchedules.Name = "cbSchedules"
        Me.cbSchedules.SelectedId = ""
        Me.cbSchedules.Size = New System.Drawing.Size(388, 24)
        Me.cbSchedules.TabIndex = 42
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(16, 24)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(135, 24)
        Me.BLabel1.TabIndex = 41
        Me.BLabel1.Text = "Payment Schedules:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BLabel1.UseMnemonic = False
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(16, 131)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(168, 24)
        Me.BLabel2.TabIndex = 43
        Me.BLabel2.Text = "Text:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbTitle
        '
        Me.tbTitle.BackColor = System.Drawing.SystemColors.Window
        Me.tbTitle.Location = New System.Drawing.Point(16, 104)
        Me.tbTitle.MaxLength = 50
        Me.tbTitle.Name = "tbTitle"
        Me.tbTitle.Size = New System.Drawing.Size(387, 22)
        Me.tbTitle.TabIndex = 66
        Me.tbTitle.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 24)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Title:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SchedulesForm
        '
        Me.Controls.Add(Me.tbTitle)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BLabel2)
        Me.Controls.Add(Me.cbSchedules)
        Me.Controls.Add(Me.BLabel1)
        Me.Controls.Add(Me.bnNew)
        Me.Controls.Add(Me.tbDescription)
        Me.Controls.Add(Me.bnDelete)
        Me.Controls.Add(Me.bnSave)
        Me.Controls.Add(Me.btClose)
        Me.Name = "SchedulesForm"
        Me.Size = New System.Drawing.Size(600, 424)
        Me.ResumeLayout(False)

    End Sub

End Class
