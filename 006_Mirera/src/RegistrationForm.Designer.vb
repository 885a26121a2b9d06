Partial Class RegistrationForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbText As System.Windows.Forms.Label
    Friend WithEvents pn1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnBottom As System.Windows.Forms.Panel
    Friend WithEvents bnLater As BButton
    Friend WithEvents bnExit As BButton
    Friend WithEvents bnNext As BButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lbCode As System.Windows.Forms.Label
    Friend WithEvents lb4 As Mirera.BLabel
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents tbRegKey As Mirera.BTextBox
    Friend WithEvents tbActKey As Mirera.BTextBox
    Friend WithEvents bnGetKey As Mirera.BButton
    Friend WithEvents bnRegister As Mirera.BButton
    Friend WithEvents lbDaysRemaining As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(RegistrationForm))
        Me.lbText = New System.Windows.Forms.Label
        Me.pn1 = New System.Windows.Forms.Panel
        Me.bnGetKey = New Mirera.BButton
        Me.tbRegKey = New Mirera.BTextBox
        Me.tbActKey = New Mirera.BTextBox
        Me.bnRegister = New Mirera.BButton
        Me.BLabel1 = New Mirera.BLabel
        Me.lb4 = New Mirera.BLabel
        Me.lbCode = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.bnExit = New Mirera.BButton
        Me.bnLater = New Mirera.BButton
        Me.bnNext = New Mirera.BButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnBottom = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbDaysRemaining = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.pn1.SuspendLayout()
        Me.pnBottom.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbText
        '
        Me.lbText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbText.Location = New System.Drawing.Point(16, 8)
        Me.lbText.Name = "lbText"
        Me.lbText.Size = New System.Drawing.Size(560, 104)
        Me.lbText.TabIndex = 0
        Me.lbText.Text = "Welcome to Clear Estimates! This version of the software will work for a limited " & _
            "time before you will be required to enter a registration key.  If you already hav" & _
            "e an activation number enter it into the box below then click the Get Key button" & _
            ".  This will open your web browser to a site that will display your Registration" & _
            " Key.  Copy and paste this key into the other box below, then click the Register" & _
            " Now button.  This will require an Internet connection to verify the authenticit" & _
            "y of your activation number."
        '
        'pn1
        '
        Me.pn1.Controls.Add(Me.bnGetKey)
        Me.pn1.Controls.Add(Me.lbText)
        Me.pn1.Controls.Add(Me.tbRegKey)
        Me.pn1.Controls.Add(Me.tbActKey)
        Me.pn1.Controls.Add(Me.bnRegister)
        Me.pn1.Controls.Add(Me.BLabel1)
        Me.pn1.Controls.Add(Me.lb4)
        Me.pn1.Controls.Add(Me.lbCode)
        Me.pn1.Controls.Add(Me.Label17)
        Me.pn1.Location = New System.Drawing.Point(8, 104)
        Me.pn1.Name = "pn1"
        Me.pn1.Size = New System.Drawing.Size(584, 288)
        Me.pn1.TabIndex = 3
        '
        'bnGetKey
        '
        Me.bnGetKey.Location = New System.Drawing.Point(408, 110)
        Me.bnGetKey.Name = "bnGetKey"
        Me.bnGetKey.Size = New System.Drawing.Size(104, 24)
        Me.bnGetKey.TabIndex = 12
        Me.bnGetKey.Text = "Get Key"
        '
        'tbRegKey
        '
        Me.tbRegKey.BackColor = System.Drawing.SystemColors.Window
        Me.tbRegKey.Location = New System.Drawing.Point(136, 144)
        Me.tbRegKey.Name = "tbRegKey"
        Me.tbRegKey.Size = New System.Drawing.Size(256, 22)
        Me.tbRegKey.TabIndex = 13
        Me.tbRegKey.Text = ""
        '
        'tbActKey
        '
        Me.tbActKey.BackColor = System.Drawing.SystemColors.Window
        Me.tbActKey.Location = New System.Drawing.Point(136, 112)
        Me.tbActKey.Name = "tbActKey"
        Me.tbActKey.Size = New System.Drawing.Size(256, 22)
        Me.tbActKey.TabIndex = 10
        Me.tbActKey.Text = ""
        '
        'bnRegister
        '
        Me.bnRegister.Location = New System.Drawing.Point(408, 142)
        Me.bnRegister.Name = "bnRegister"
        Me.bnRegister.Size = New System.Drawing.Size(104, 24)
        Me.bnRegister.TabIndex = 15
        Me.bnRegister.Text = "Register Now"
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(16, 150)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(120, 16)
        Me.BLabel1.TabIndex = 14
        Me.BLabel1.Text = "Registration Key:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb4
        '
        Me.lb4.Location = New System.Drawing.Point(16, 118)
        Me.lb4.Name = "lb4"
        Me.lb4.Size = New System.Drawing.Size(120, 16)
        Me.lb4.TabIndex = 11
        Me.lb4.Text = "Activation Number:"
        Me.lb4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCode
        '
        Me.lbCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCode.Location = New System.Drawing.Point(16, 248)
        Me.lbCode.Name = "lbCode"
        Me.lbCode.Size = New System.Drawing.Size(560, 34)
        Me.lbCode.TabIndex = 2
        Me.lbCode.Text = "Call 1 (800) 555 - 0100 or email support@vendor.example if you have any diffic" & _
            "ulties registering."
        '
        'Label17
        '
        Me.Label17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.Location = New System.Drawing.Point(16, 176)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(560, 64)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "If you do not have an activation number, please click the Subscribe Now button bel" & _
            "ow to be directed to our website’s purchase information page, or the Continue to" & _
            " Program button. Thank you for your support, and we hope that Clear Estimates can" & _
            " benefit your business. "
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(8, 456)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(584, 16)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.vendor.example"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(594, 80)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'bnExit
        '
        Me.bnExit.Location = New System.Drawing.Point(392, 24)
        Me.bnExit.Name = "bnExit"
        Me.bnExit.Size = New System.Drawing.Size(136, 24)
        Me.bnExit.TabIndex = 12
        Me.bnExit.Text = "Exit Program"
        '
        'bnLater
        '
        Me.bnLater.Location = New System.Drawing.Point(64, 24)
        Me.bnLater.Name = "bnLater"
        Me.bnLater.Size = New System.Drawing.Size(136, 24)
        Me.bnLater.TabIndex = 11
        Me.bnLater.Text = "Continue to Program"
        '
        'bnNext
        '
        Me.bnNext.Location = New System.Drawing.Point(224, 24)
        Me.bnNext.Name = "bnNext"
        Me.bnNext.Size = New System.Drawing.Size(136, 24)
        Me.bnNext.TabIndex = 10
        Me.bnNext.Text = "Subscribe Now"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(0, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 4)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        '
        'pnBottom
        '
        Me.pnBottom.Controls.Add(Me.bnExit)
        Me.pnBottom.Controls.Add(Me.bnLater)
        Me.pnBottom.Controls.Add(Me.bnNext)
        Me.pnBottom.Controls.Add(Me.GroupBox1)
        Me.pnBottom.Controls.Add(Me.GroupBox3)
        Me.pnBottom.Location = New System.Drawing.Point(0, 392)
        Me.pnBottom.Name = "pnBottom"
        Me.pnBottom.Size = New System.Drawing.Size(592, 64)
        Me.pnBottom.TabIndex = 15
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Location = New System.Drawing.Point(1, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(591, 4)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(568, 4)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Location = New System.Drawing.Point(8, 472)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(584, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "© 2007 Clear Estimates.  All rights reserved."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbDaysRemaining
        '
        Me.lbDaysRemaining.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDaysRemaining.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lbDaysRemaining.Location = New System.Drawing.Point(24, 88)
        Me.lbDaysRemaining.Name = "lbDaysRemaining"
        Me.lbDaysRemaining.Size = New System.Drawing.Size(528, 16)
        Me.lbDaysRemaining.TabIndex = 16
        Me.lbDaysRemaining.Text = "g"
        Me.lbDaysRemaining.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(0, 104)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(592, 4)
        Me.GroupBox5.TabIndex = 17
        Me.GroupBox5.TabStop = False
        '
        'RegistrationForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(594, 499)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.lbDaysRemaining)
        Me.Controls.Add(Me.pnBottom)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.pn1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegistrationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Register Now!"
        Me.pn1.ResumeLayout(False)
        Me.pnBottom.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
