Partial Class AboutForm
    Inherits Mirera.BForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lbVersion As Mirera.BLabel
    Friend WithEvents lbCopy As Mirera.BLabel
    Friend WithEvents tbRegKey As Mirera.BTextBox
    Friend WithEvents lbRegKey As Mirera.BLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AboutForm))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lbVersion = New Mirera.BLabel
        Me.lbCopy = New Mirera.BLabel
        Me.lbRegKey = New Mirera.BLabel
        Me.tbRegKey = New Mirera.BTextBox
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(328, 80)
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'lbVersion
        '
        Me.lbVersion.Location = New System.Drawing.Point(16, 96)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(296, 24)
        Me.lbVersion.TabIndex = 7
        Me.lbVersion.Text = "Clear Estimates Version 1.0.100."
        '
        'lbCopy
        '
        Me.lbCopy.Location = New System.Drawing.Point(16, 120)
        Me.lbCopy.Name = "lbCopy"
        Me.lbCopy.Size = New System.Drawing.Size(296, 24)
        Me.lbCopy.TabIndex = 8
        Me.lbCopy.Text = "© 2005 Clear Estimates.  All rights reserved."
        '
        'lbRegKey
        '
        Me.lbRegKey.Location = New System.Drawing.Point(14, 150)
        Me.lbRegKey.Name = "lbRegKey"
        Me.lbRegKey.Size = New System.Drawing.Size(290, 16)
        Me.lbRegKey.TabIndex = 9
        Me.lbRegKey.Text = "Registration Key:"
        '
        'tbRegKey
        '
        Me.tbRegKey.BackColor = System.Drawing.SystemColors.Window
        Me.tbRegKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbRegKey.Enabled = False
        Me.tbRegKey.Location = New System.Drawing.Point(16, 168)
        Me.tbRegKey.Name = "tbRegKey"
        Me.tbRegKey.ReadOnly = True
        Me.tbRegKey.Size = New System.Drawing.Size(296, 22)
        Me.tbRegKey.TabIndex = 10
        Me.tbRegKey.Text = ""
        '
        'AboutForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(328, 203)
        Me.Controls.Add(Me.tbRegKey)
        Me.Controls.Add(Me.lbRegKey)
        Me.Controls.Add(Me.lbCopy)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.PictureBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AboutForm"
        Me.ResumeLayout(False)

    End Sub

End Class
