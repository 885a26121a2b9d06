Option Strict Off
Option Explicit On
Partial Class BoilerplateForm
#Region "Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New BLabel
		Me.tbCustomer = New BTextBox
		Me.lvProjects = New ASK.WinControls.ListViewControls.CheckedListView
		Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
		Me.tbProjectDescr = New BTextBox
		Me.Label3 = New BLabel
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.rbSubdivided = New BRadioButton
		Me.rbGrouped = New BRadioButton
		Me.Label4 = New BLabel
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.rbOutro = New BRadioButton
		Me.rbIntro = New BRadioButton
		Me.lvOutroHeadings = New ASK.WinControls.ListViewControls.CheckedListView
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
		Me.tbHeadingDescr = New BTextBox
		Me.btAdd = New BButtonNew
		Me.btDelete = New BButtonDel
		Me.lvIntroHeadings = New ASK.WinControls.ListViewControls.CheckedListView
		Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
		Me.tbHeadingTitle = New BTextBox
		Me.BLabel1 = New BLabel
		Me.BLabel2 = New BLabel
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.bnMoveDown = New BButtonDown
		Me.bnMoveUp = New BButtonUp
		Me.bnSave = New BButtonSave
		Me.GroupBox1 = New BGroupBox
		Me.rbInsertAfter = New BRadioButton
		Me.rbInsertBottom = New BRadioButton
		Me.Label2 = New System.Windows.Forms.Label
		Me.Panel1.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(216, 24)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Customer:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbCustomer
		'
		Me.tbCustomer.BackColor = System.Drawing.SystemColors.Window
		Me.tbCustomer.Location = New System.Drawing.Point(16, 40)
		Me.tbCustomer.Name = "tbCustomer"
		Me.tbCustomer.ReadOnly = True
		Me.tbCustomer.Size = New System.Drawing.Size(336, 22)
		Me.tbCustomer.TabIndex = 1
		Me.tbCustomer.TabStop = False
		Me.tbCustomer.Text = ""
		'
		'lvProjects
		'
		Me.lvProjects.Boxes.Add(True)
		Me.lvProjects.Boxes.Add(False)
		Me.lvProjects.CheckBoxWidth = 10
		Me.lvProjects.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5})
		Me.lvProjects.FullRowSelect = True
		Me.lvProjects.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvProjects.Location = New System.Drawing.Point(16, 72)
		Me.lvProjects.MultiSelect = False
		Me.lvProjects.Name = "lvProjects"
		Me.lvProjects.Size = New System.Drawing.Size(336, 160)
		Me.lvProjects.TabIndex = 3
		Me.lvProjects.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = ""
		Me.ColumnHeader4.Width = 25
		'
		'ColumnHeader5
		'
		Me.ColumnHeader5.Text = "Project"
		Me.ColumnHeader5.Width = 307
		'
		'tbProjectDescr
		'
		Me.tbProjectDescr.BackColor = System.Drawing.SystemColors.Window
		Me.tbProjectDescr.Location = New System.Drawing.Point(368, 40)
		Me.tbProjectDescr.Multiline = True
		Me.tbProjectDescr.Name = "tbProjectDescr"
		Me.tbProjectDescr.ReadOnly = True
		Me.tbProjectDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.tbProjectDescr.Size = New System.Drawing.Size(440, 192)
		Me.tbProjectDescr.TabIndex = 4
		Me.tbProjectDescr.Text = ""
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(368, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(264, 24)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Project Description(s):"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.rbSubdivided)
		Me.Panel1.Controls.Add(Me.rbGrouped)
		Me.Panel1.Enabled = False
		Me.Panel1.Location = New System.Drawing.Point(8, 264)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(256, 48)
		Me.Panel1.TabIndex = 6
		'
		'rbSubdivided
		'
		Me.rbSubdivided.Checked = True
		Me.rbSubdivided.Location = New System.Drawing.Point(11, 0)
		Me.rbSubdivided.Name = "rbSubdivided"
		Me.rbSubdivided.Size = New System.Drawing.Size(184, 24)
		Me.rbSubdivided.TabIndex = 9
		Me.rbSubdivided.TabStop = True
		Me.rbSubdivided.Text = "subdivided"
		'
		'rbGrouped
		'
		Me.rbGrouped.Location = New System.Drawing.Point(11, 24)
		Me.rbGrouped.Name = "rbGrouped"
		Me.rbGrouped.Size = New System.Drawing.Size(197, 24)
		Me.rbGrouped.TabIndex = 8
		Me.rbGrouped.Text = "grouped together"
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(16, 240)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(256, 24)
		Me.Label4.TabIndex = 7
		Me.Label4.Text = "In reports, keep these projects:"
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.rbOutro)
		Me.Panel2.Controls.Add(Me.rbIntro)
		Me.Panel2.Location = New System.Drawing.Point(6, 16)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(328, 40)
		Me.Panel2.TabIndex = 7
		'
		'rbOutro
		'
		Me.rbOutro.Appearance = System.Windows.Forms.Appearance.Button
		Me.rbOutro.Location = New System.Drawing.Point(75, 8)
		Me.rbOutro.Name = "rbOutro"
		Me.rbOutro.Size = New System.Drawing.Size(80, 24)
		Me.rbOutro.TabIndex = 12
		Me.rbOutro.Text = "Outro"
		Me.rbOutro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'rbIntro
		'
		Me.rbIntro.Appearance = System.Windows.Forms.Appearance.Button
		Me.rbIntro.Checked = True
		Me.rbIntro.Location = New System.Drawing.Point(3, 8)
		Me.rbIntro.Name = "rbIntro"
		Me.rbIntro.Size = New System.Drawing.Size(72, 24)
		Me.rbIntro.TabIndex = 11
		Me.rbIntro.TabStop = True
		Me.rbIntro.Text = "Intro"
		Me.rbIntro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lvOutroHeadings
		'
		Me.lvOutroHeadings.Boxes.Add(True)
		Me.lvOutroHeadings.Boxes.Add(True)
		Me.lvOutroHeadings.Boxes.Add(True)
		Me.lvOutroHeadings.Boxes.Add(False)
		Me.lvOutroHeadings.CheckBoxWidth = 10
		Me.lvOutroHeadings.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader10, Me.ColumnHeader3})
		Me.lvOutroHeadings.FullRowSelect = True
		Me.lvOutroHeadings.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvOutroHeadings.HideSelection = False
		Me.lvOutroHeadings.Location = New System.Drawing.Point(8, 56)
		Me.lvOutroHeadings.MultiSelect = False
		Me.lvOutroHeadings.Name = "lvOutroHeadings"
		Me.lvOutroHeadings.Size = New System.Drawing.Size(312, 200)
		Me.lvOutroHeadings.TabIndex = 8
		Me.lvOutroHeadings.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "P"
		Me.ColumnHeader1.Width = 25
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "F"
		Me.ColumnHeader2.Width = 25
		'
		'ColumnHeader10
		'
		Me.ColumnHeader10.Text = "S"
		Me.ColumnHeader10.Width = 25
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "Heading"
		Me.ColumnHeader3.Width = 210
		'
		'tbHeadingDescr
		'
		Me.tbHeadingDescr.BackColor = System.Drawing.SystemColors.Window
		Me.tbHeadingDescr.Location = New System.Drawing.Point(360, 104)
		Me.tbHeadingDescr.Multiline = True
		Me.tbHeadingDescr.Name = "tbHeadingDescr"
		Me.tbHeadingDescr.ReadOnly = True
		Me.tbHeadingDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.tbHeadingDescr.Size = New System.Drawing.Size(440, 152)
		Me.tbHeadingDescr.TabIndex = 9
		Me.tbHeadingDescr.Text = ""
		'
		'btAdd
		'
		Me.btAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btAdd.Location = New System.Drawing.Point(16, 96)
		Me.btAdd.Name = "btAdd"
		Me.btAdd.Size = New System.Drawing.Size(72, 24)
		Me.btAdd.TabIndex = 80
		Me.btAdd.Text = "   Add"
		'
		'btDelete
		'
		Me.btDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btDelete.Location = New System.Drawing.Point(8, 264)
		Me.btDelete.Name = "btDelete"
		Me.btDelete.Size = New System.Drawing.Size(88, 24)
		Me.btDelete.TabIndex = 50
		Me.btDelete.Text = "   Delete"
		'
		'lvIntroHeadings
		'
		Me.lvIntroHeadings.Boxes.Add(True)
		Me.lvIntroHeadings.Boxes.Add(True)
		Me.lvIntroHeadings.Boxes.Add(True)
		Me.lvIntroHeadings.Boxes.Add(False)
		Me.lvIntroHeadings.CheckBoxWidth = 10
		Me.lvIntroHeadings.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader9, Me.ColumnHeader8})
		Me.lvIntroHeadings.FullRowSelect = True
		Me.lvIntroHeadings.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvIntroHeadings.HideSelection = False
		Me.lvIntroHeadings.Location = New System.Drawing.Point(8, 56)
		Me.lvIntroHeadings.MultiSelect = False
		Me.lvIntroHeadings.Name = "lvIntroHeadings"
		Me.lvIntroHeadings.Size = New System.Drawing.Size(312, 200)
		Me.lvIntroHeadings.TabIndex = 33
		Me.lvIntroHeadings.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader6
		'
		Me.ColumnHeader6.Text = "P"
		Me.ColumnHeader6.Width = 25
		'
		'ColumnHeader7
		'
		Me.ColumnHeader7.Text = "F"
		Me.ColumnHeader7.Width = 25
		'
		'ColumnHeader9
		'
		Me.ColumnHeader9.Text = "S"
		Me.ColumnHeader9.Width = 25
		'
		'ColumnHeader8
		'
		Me.ColumnHeader8.Text = "Heading"
		Me.ColumnHeader8.Width = 210
		'
		'tbHeadingTitle
		'
		Me.tbHeadingTitle.BackColor = System.Drawing.SystemColors.Window
		Me.tbHeadingTitle.Location = New System.Drawing.Point(360, 56)
		Me.tbHeadingTitle.MaxLength = 250
		Me.tbHeadingTitle.Name = "tbHeadingTitle"
		Me.tbHeadingTitle.ReadOnly = True
		Me.tbHeadingTitle.Size = New System.Drawing.Size(440, 22)
		Me.tbHeadingTitle.TabIndex = 15
		Me.tbHeadingTitle.Text = ""
		'
		'BLabel1
		'
		Me.BLabel1.Location = New System.Drawing.Point(360, 32)
		Me.BLabel1.Name = "BLabel1"
		Me.BLabel1.Size = New System.Drawing.Size(232, 24)
		Me.BLabel1.TabIndex = 16
		Me.BLabel1.Text = "Heading Title:"
		Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'BLabel2
		'
		Me.BLabel2.Location = New System.Drawing.Point(360, 80)
		Me.BLabel2.Name = "BLabel2"
		Me.BLabel2.Size = New System.Drawing.Size(248, 24)
		Me.BLabel2.TabIndex = 17
		Me.BLabel2.Text = "Boilerplate Text:"
		Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.bnMoveDown)
		Me.GroupBox2.Controls.Add(Me.bnMoveUp)
		Me.GroupBox2.Controls.Add(Me.bnSave)
		Me.GroupBox2.Controls.Add(Me.GroupBox1)
		Me.GroupBox2.Controls.Add(Me.tbHeadingDescr)
		Me.GroupBox2.Controls.Add(Me.tbHeadingTitle)
		Me.GroupBox2.Controls.Add(Me.btDelete)
		Me.GroupBox2.Controls.Add(Me.BLabel1)
		Me.GroupBox2.Controls.Add(Me.BLabel2)
		Me.GroupBox2.Controls.Add(Me.Panel2)
		Me.GroupBox2.Controls.Add(Me.lvIntroHeadings)
		Me.GroupBox2.Controls.Add(Me.lvOutroHeadings)
		Me.GroupBox2.Location = New System.Drawing.Point(8, 328)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(816, 448)
		Me.GroupBox2.TabIndex = 19
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Boilerplate Information"
		'
		'bnMoveDown
		'
		Me.bnMoveDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.bnMoveDown.Location = New System.Drawing.Point(324, 88)
		Me.bnMoveDown.Name = "bnMoveDown"
		Me.bnMoveDown.Size = New System.Drawing.Size(26, 26)
		Me.bnMoveDown.TabIndex = 31
		'
		'bnMoveUp
		'
		Me.bnMoveUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.bnMoveUp.Location = New System.Drawing.Point(324, 56)
		Me.bnMoveUp.Name = "bnMoveUp"
		Me.bnMoveUp.Size = New System.Drawing.Size(26, 26)
		Me.bnMoveUp.TabIndex = 30
		'
		'bnSave
		'
		Me.bnSave.Enabled = False
		Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.bnSave.Location = New System.Drawing.Point(360, 264)
		Me.bnSave.Name = "bnSave"
		Me.bnSave.Size = New System.Drawing.Size(80, 25)
		Me.bnSave.TabIndex = 47
		Me.bnSave.Text = "    Save"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.rbInsertAfter)
		Me.GroupBox1.Controls.Add(Me.rbInsertBottom)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.btAdd)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 304)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(312, 128)
		Me.GroupBox1.TabIndex = 66
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "New Heading"
		'
		'rbInsertAfter
		'
		Me.rbInsertAfter.Location = New System.Drawing.Point(16, 64)
		Me.rbInsertAfter.Name = "rbInsertAfter"
		Me.rbInsertAfter.Size = New System.Drawing.Size(280, 29)
		Me.rbInsertAfter.TabIndex = 1
		Me.rbInsertAfter.Text = "Insert ahead of selected heading"
		'
		'rbInsertBottom
		'
		Me.rbInsertBottom.Checked = True
		Me.rbInsertBottom.Location = New System.Drawing.Point(16, 40)
		Me.rbInsertBottom.Name = "rbInsertBottom"
		Me.rbInsertBottom.Size = New System.Drawing.Size(280, 29)
		Me.rbInsertBottom.TabIndex = 2
		Me.rbInsertBottom.TabStop = True
		Me.rbInsertBottom.Text = "Insert at bottom of heading list"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 21)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(292, 22)
		Me.Label2.TabIndex = 45
		Me.Label2.Text = "Where would you like to rank the new heading?"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'BoilerplateForm
		'
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.tbProjectDescr)
		Me.Controls.Add(Me.lvProjects)
		Me.Controls.Add(Me.tbCustomer)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Label4)
		Me.Name = "BoilerplateForm"
		Me.Size = New System.Drawing.Size(848, 784)
		Me.Panel1.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Label1 As Mirera.BLabel
	Friend WithEvents tbCustomer As Mirera.BTextBox
	Friend WithEvents lvProjects As ASK.WinControls.ListViewControls.CheckedListView
	Friend WithEvents Label3 As Mirera.BLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As Mirera.BLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tbProjectDescr As Mirera.BTextBox
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbGrouped As Mirera.BRadioButton
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbHeadingTitle As Mirera.BTextBox
    Friend WithEvents btDelete As Mirera.BButtonDel
    Friend WithEvents rbSubdivided As Mirera.BRadioButton
    Friend WithEvents bnSave As Mirera.BButtonSave
    Friend WithEvents btAdd As Mirera.BButtonNew
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents bnMoveDown As Mirera.BButtonDown
    Friend WithEvents rbIntro As Mirera.BRadioButton
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents rbOutro As Mirera.BRadioButton
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents BLabel2 As Mirera.BLabel
	Friend WithEvents tbHeadingDescr As Mirera.BTextBox
    Friend WithEvents lvIntroHeadings As ASK.WinControls.ListViewControls.CheckedListView
    Friend WithEvents lvOutroHeadings As ASK.WinControls.ListViewControls.CheckedListView
    Friend WithEvents rbInsertAfter As Mirera.BRadioButton
    Friend WithEvents rbInsertBottom As Mirera.BRadioButton
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents bnMoveUp As Mirera.BButtonUp
    Friend WithEvents GroupBox1 As Mirera.BGroupBox

#End Region
End Class
