Partial Class ReasonAskBox
    Inherits BForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lbText As BLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbCaption As BLabel
    Friend WithEvents tbText As BTextBox
    Friend WithEvents btThird As BButton
    Friend WithEvents btFourth As BButton
    Friend WithEvents btFirst As BButton
    Friend WithEvents btSecond As BButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReasonAskBox))
        Me.lbText = New BLabel
        Me.btThird = New BButton
        Me.btFourth = New BButton
        Me.btFirst = New BButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btSecond = New BButton
        Me.lbCaption = New BLabel
        Me.tbText = New BTextBox
        Me.SuspendLayout()
        '
        'lbText
        '
        Me.lbText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbText.Location = New System.Drawing.Point(88, 24)
        Me.lbText.Name = "lbText"
        Me.lbText.Size = New System.Drawing.Size(576, 80)
        Me.lbText.TabIndex = 0
        '
        'btThird
        '
        Me.btThird.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btThird.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.btThird.Location = New System.Drawing.Point(328, 240)
        Me.btThird.Name = "btThird"
        Me.btThird.Size = New System.Drawing.Size(176, 24)
        Me.btThird.TabIndex = 3
        Me.btThird.Text = "Yes to All"
        '
        'btFourth
        '
        Me.btFourth.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btFourth.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btFourth.Location = New System.Drawing.Point(512, 240)
        Me.btFourth.Name = "btFourth"
        Me.btFourth.Size = New System.Drawing.Size(152, 24)
        Me.btFourth.TabIndex = 4
        Me.btFourth.Text = "No to All"
        '
        'btFirst
        '
        Me.btFirst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btFirst.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btFirst.Location = New System.Drawing.Point(8, 240)
        Me.btFirst.Name = "btFirst"
        Me.btFirst.Size = New System.Drawing.Size(168, 24)
        Me.btFirst.TabIndex = 1
        Me.btFirst.Text = "Yes"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(32, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'btSecond
        '
        Me.btSecond.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btSecond.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btSecond.Location = New System.Drawing.Point(184, 240)
        Me.btSecond.Name = "btSecond"
        Me.btSecond.Size = New System.Drawing.Size(136, 24)
        Me.btSecond.TabIndex = 2
        Me.btSecond.Text = "No"
        '
        'lbCaption
        '
        Me.lbCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCaption.Location = New System.Drawing.Point(80, 112)
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(303, 17)
        Me.lbCaption.TabIndex = 8
        '
        'tbText
        '
        Me.tbText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbText.Location = New System.Drawing.Point(80, 144)
        Me.tbText.Multiline = True
        Me.tbText.Name = "tbText"
        Me.tbText.Size = New System.Drawing.Size(584, 80)
        Me.tbText.TabIndex = 9
        Me.tbText.Text = ""
        '
        'ReasonAskBox
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = False
        Me.ClientSize = New System.Drawing.Size(674, 279)
        Me.Controls.Add(Me.tbText)
        Me.Controls.Add(Me.lbCaption)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btFirst)
        Me.Controls.Add(Me.btSecond)
        Me.Controls.Add(Me.btFourth)
        Me.Controls.Add(Me.btThird)
        Me.Controls.Add(Me.lbText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReasonAskBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
