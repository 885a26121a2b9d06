Partial Class CostStatusForm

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.bnSave = New Mirera.BButtonSave
        Me.bnPrint = New Mirera.BButtonViewReport
        Me.lvPayments = New Mirera.EditableListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.chComments = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.tbCustomer = New Mirera.BTextBox
        Me.Label1 = New Mirera.BLabel
        Me.tbDate = New Mirera.BTextBox
        Me.BLabel2 = New Mirera.BLabel
        Me.tbAmount = New Mirera.BTextBox
        Me.BLabel3 = New Mirera.BLabel
        Me.tbComment = New Mirera.BTextBox
        Me.BLabel4 = New Mirera.BLabel
        Me.bnNew = New Mirera.BButtonNew
        Me.bnDelete = New Mirera.BButtonDel
        Me.lbProjectNums = New Mirera.BLabel
        Me.cbProjects = New Mirera.GuiComponents.ProjectsComboBox
        Me.bnEdit = New Mirera.BButtonEdit
        Me.SuspendLayout()
        '
        'bnSave
        '
        Me.bnSave.Enabled = False
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(320, 424)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(80, 25)
        Me.bnSave.TabIndex = 4
        Me.bnSave.Text = "    Save"
        '
        'bnPrint
        '
        Me.bnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnPrint.Location = New System.Drawing.Point(424, 424)
        Me.bnPrint.Name = "bnPrint"
        Me.bnPrint.Size = New System.Drawing.Size(120, 25)
        Me.bnPrint.TabIndex = 5
        Me.bnPrint.Text = "    View Report"
        '
        'lvPayments
        '
        Me.lvPayments.AutoArrange = False
        Me.lvPayments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.chComments})
        Me.lvPayments.FullRowSelect = True
        Me.lvPayments.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvPayments.HideSelection = False
        Me.lvPayments.Location = New System.Drawing.Point(16, 80)
        Me.lvPayments.MultiSelect = False
        Me.lvPayments.Name = "lvPayments"
        Me.lvPayments.Size = New System.Drawing.Size(856, 328)
        Me.lvPayments.TabIndex = 6
        Me.lvPayments.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Date"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Amount"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 100
        '
        'chComments
        '
        Me.chComments.Text = "Comments"
        Me.chComments.Width = 621
        '
        'tbCustomer
        '
        Me.tbCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.tbCustomer.Location = New System.Drawing.Point(16, 40)
        Me.tbCustomer.Name = "tbCustomer"
        Me.tbCustomer.ReadOnly = True
        Me.tbCustomer.Size = New System.Drawing.Size(224, 22)
        Me.tbCustomer.TabIndex = 66
        Me.tbCustomer.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 24)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Customer:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDate
        '
        Me.tbDate.BackColor = System.Drawing.SystemColors.Window
        Me.tbDate.Enabled = False
        Me.tbDate.Location = New System.Drawing.Point(24, 480)
        Me.tbDate.MaxLength = 10
        Me.tbDate.Name = "tbDate"
        Me.tbDate.ReadOnly = True
        Me.tbDate.Size = New System.Drawing.Size(104, 22)
        Me.tbDate.TabIndex = 70
        Me.tbDate.Text = ""
        Me.tbDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(32, 456)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(104, 24)
        Me.BLabel2.TabIndex = 69
        Me.BLabel2.Text = "Payment Date:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbAmount
        '
        Me.tbAmount.BackColor = System.Drawing.SystemColors.Window
        Me.tbAmount.Enabled = False
        Me.tbAmount.Location = New System.Drawing.Point(136, 480)
        Me.tbAmount.MaxLength = 10
        Me.tbAmount.Name = "tbAmount"
        Me.tbAmount.ReadOnly = True
        Me.tbAmount.Size = New System.Drawing.Size(112, 22)
        Me.tbAmount.TabIndex = 72
        Me.tbAmount.Text = ""
        Me.tbAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BLabel3
        '
        Me.BLabel3.Location = New System.Drawing.Point(136, 456)
        Me.BLabel3.Name = "BLabel3"
        Me.BLabel3.Size = New System.Drawing.Size(112, 24)
        Me.BLabel3.TabIndex = 71
        Me.BLabel3.Text = "Payment Amount:"
        Me.BLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbComment
        '
        Me.tbComment.BackColor = System.Drawing.SystemColors.Window
        Me.tbComment.Enabled = False
        Me.tbComment.Location = New System.Drawing.Point(256, 480)
        Me.tbComment.MaxLength = 5000
        Me.tbComment.Multiline = True
        Me.tbComment.Name = "tbComment"
        Me.tbComment.ReadOnly = True
        Me.tbComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbComment.Size = New System.Drawing.Size(616, 22)
        Me.tbComment.TabIndex = 73
        Me.tbComment.Text = ""
        '
        'BLabel4
        '
        Me.BLabel4.Location = New System.Drawing.Point(264, 456)
        Me.BLabel4.Name = "BLabel4"
        Me.BLabel4.Size = New System.Drawing.Size(104, 24)
        Me.BLabel4.TabIndex = 74
        Me.BLabel4.Text = "Comment:"
        Me.BLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bnNew
        '
        Me.bnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnNew.Location = New System.Drawing.Point(32, 424)
        Me.bnNew.Name = "bnNew"
        Me.bnNew.Size = New System.Drawing.Size(72, 25)
        Me.bnNew.TabIndex = 75
        Me.bnNew.Text = "   Add"
        '
        'bnDelete
        '
        Me.bnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDelete.Location = New System.Drawing.Point(120, 424)
        Me.bnDelete.Name = "bnDelete"
        Me.bnDelete.Size = New System.Drawing.Size(80, 25)
        Me.bnDelete.TabIndex = 76
        Me.bnDelete.Text = "    Delete"
        '
        'lbProjectNums
        '
        Me.lbProjectNums.Location = New System.Drawing.Point(254, 18)
        Me.lbProjectNums.Name = "lbProjectNums"
        Me.lbProjectNums.Size = New System.Drawing.Size(152, 22)
        Me.lbProjectNums.TabIndex = 77
        Me.lbProjectNums.Text = "Report Projects:"
        Me.lbProjectNums.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbProjects
        '
        Me.cbProjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProjects.DropDownWidth = 160
        Me.cbProjects.Location = New System.Drawing.Point(256, 40)
        Me.cbProjects.Name = "cbProjects"
        Me.cbProjects.SelectedId = ""
        Me.cbProjects.Size = New System.Drawing.Size(344, 24)
        Me.cbProjects.TabIndex = 78
        '
        'bnEdit
        '
        Me.bnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnEdit.Location = New System.Drawing.Point(224, 424)
        Me.bnEdit.Name = "bnEdit"
        Me.bnEdit.Size = New System.Drawing.Size(80, 25)
        Me.bnEdit.TabIndex = 79
        Me.bnEdit.Text = " Edit"
        '
        'CostStatusForm
        '
        Me.Controls.Add(Me.bnEdit)
        Me.Controls.Add(Me.lbProjectNums)
        Me.Controls.Add(Me.cbProjects)
        Me.Controls.Add(Me.bnNew)
        Me.Controls.Add(Me.bnDelete)
        Me.Controls.Add(Me.BLabel4)
        Me.Controls.Add(Me.tbComment)
        Me.Controls.Add(Me.tbAmount)
        Me.Controls.Add(Me.BLabel3)
        Me.Controls.Add(Me.tbDate)
        Me.Controls.Add(Me.BLabel2)
        Me.Controls.Add(Me.tbCustomer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvPayments)
        Me.Controls.Add(Me.bnPrint)
        Me.Controls.Add(Me.bnSave)
        Me.Name = "CostStatusForm"
        Me.Size = New System.Drawing.Size(888, 512)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvPayments As Mirera.EditableListView
    Friend WithEvents tbCustomer As Mirera.BTextBox
    Friend WithEvents Label1 As Mirera.BLabel
    Friend WithEvents BLabel2 As Mirera.BLabel
    Friend WithEvents BLabel3 As Mirera.BLabel
    Friend WithEvents BLabel4 As Mirera.BLabel
    Friend WithEvents bnSave As Mirera.BButtonSave
    Friend WithEvents tbDate As Mirera.BTextBox
    Friend WithEvents tbAmount As Mirera.BTextBox
    Friend WithEvents tbComment As Mirera.BTextBox
    Friend WithEvents bnNew As Mirera.BButtonNew
    Friend WithEvents bnDelete As Mirera.BButtonDel
    Friend WithEvents bnPrint As Mirera.BButtonViewReport
    Friend WithEvents lbProjectNums As Mirera.BLabel
    Friend WithEvents cbProjects As Mirera.GuiComponents.ProjectsComboBox
    Friend WithEvents chComments As System.Windows.Forms.ColumnHeader
    Friend WithEvents bnEdit As Mirera.BButtonEdit

End Class
