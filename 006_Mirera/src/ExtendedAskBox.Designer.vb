Partial Class ExtendedAskBox
    Inherits BForm

#Region " Windows Form Designer generated code "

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tbYesToAll As Mirera.BButton
    Friend WithEvents btNoToAll As Mirera.BButton
    Friend WithEvents btYes As Mirera.BButton
    Friend WithEvents lbText As Mirera.BLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btNo As Mirera.BButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ExtendedAskBox))
        Me.lbText = New Mirera.BLabel
        Me.tbYesToAll = New Mirera.BButton
        Me.btNoToAll = New Mirera.BButton
        Me.btYes = New Mirera.BButton
        Me.btNo = New Mirera.BButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'lbText
        '
        Me.lbText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbText.Location = New System.Drawing.Point(88, 24)
        Me.lbText.Name = "lbText"
        Me.lbText.Size = New System.Drawing.Size(472, 80)
        Me.lbText.TabIndex = 0
        '
        'tbYesToAll
        '
        Me.tbYesToAll.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.tbYesToAll.Location = New System.Drawing.Point(272, 120)
        Me.tbYesToAll.Name = "tbYesToAll"
        Me.tbYesToAll.Size = New System.Drawing.Size(88, 24)
        Me.tbYesToAll.TabIndex = 3
        Me.tbYesToAll.Text = "Yes to All"
        '
        'btNoToAll
        '
        Me.btNoToAll.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btNoToAll.Location = New System.Drawing.Point(376, 120)
        Me.btNoToAll.Name = "btNoToAll"
        Me.btNoToAll.Size = New System.Drawing.Size(92, 24)
        Me.btNoToAll.TabIndex = 4
        Me.btNoToAll.Text = "No to All"
        '
        'btYes
        '
        Me.btYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btYes.Location = New System.Drawing.Point(80, 120)
        Me.btYes.Name = "btYes"
        Me.btYes.Size = New System.Drawing.Size(80, 24)
        Me.btYes.TabIndex = 1
        Me.btYes.Text = "Yes"
        '
        'btNo
        '
        Me.btNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btNo.Location = New System.Drawing.Point(176, 120)
        Me.btNo.Name = "btNo"
        Me.btNo.Size = New System.Drawing.Size(82, 24)
        Me.btNo.TabIndex = 2
        Me.btNo.Text = "No"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Bitmap)
        Me.PictureBox1.Location = New System.Drawing.Point(32, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 40)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'ExtendedAskBox
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = False
        Me.CancelButton = Me.btNo
        Me.ClientSize = New System.Drawing.Size(570, 151)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PictureBox1, Me.btYes, Me.btNo, Me.btNoToAll, Me.tbYesToAll, Me.lbText})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExtendedAskBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
