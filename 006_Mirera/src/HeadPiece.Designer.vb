Partial Class HeadPiece
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbCopyright As BLabel
    Friend WithEvents lbEvaluation As BLabel
    Friend WithEvents lbRegister As BLabel

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(HeadPiece))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lbRegister = New Mirera.BLabel
        Me.lbCopyright = New Mirera.BLabel
        Me.lbEvaluation = New Mirera.BLabel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(388, 312)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lbRegister)
        Me.Panel1.Controls.Add(Me.lbCopyright)
        Me.Panel1.Controls.Add(Me.lbEvaluation)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(390, 314)
        Me.Panel1.TabIndex = 1
        '
        'lbRegister
        '
        Me.lbRegister.BackColor = System.Drawing.Color.Transparent
        Me.lbRegister.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbRegister.Image = CType(resources.GetObject("lbRegister.Image"), System.Drawing.Image)
        Me.lbRegister.Location = New System.Drawing.Point(12, 270)
        Me.lbRegister.Name = "lbRegister"
        Me.lbRegister.Size = New System.Drawing.Size(312, 16)
        Me.lbRegister.TabIndex = 3
        Me.lbRegister.Text = "Evaluaton version."
        '
        'lbCopyright
        '
        Me.lbCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lbCopyright.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbCopyright.Image = CType(resources.GetObject("lbCopyright.Image"), System.Drawing.Image)
        Me.lbCopyright.Location = New System.Drawing.Point(12, 286)
        Me.lbCopyright.Name = "lbCopyright"
        Me.lbCopyright.Size = New System.Drawing.Size(312, 16)
        Me.lbCopyright.TabIndex = 2
        Me.lbCopyright.Text = "© 2007 Clear Estimates. All rights reserved"
        Me.lbCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbEvaluation
        '
        Me.lbEvaluation.BackColor = System.Drawing.Color.Transparent
        Me.lbEvaluation.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbEvaluation.Image = CType(resources.GetObject("lbEvaluation.Image"), System.Drawing.Image)
        Me.lbEvaluation.Location = New System.Drawing.Point(12, 253)
        Me.lbEvaluation.Name = "lbEvaluation"
        Me.lbEvaluation.Size = New System.Drawing.Size(312, 32)
        Me.lbEvaluation.TabIndex = 1
        Me.lbEvaluation.Text = "Evaluaton version."
        '
        'HeadPiece
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(390, 314)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "HeadPiece"
        Me.Opacity = 0
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HeadPiece"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
