Partial Public Class MainForm

#Region " Form Designer "
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnContent As System.Windows.Forms.Panel
    Public WithEvents barStatus As System.Windows.Forms.StatusBar
    Friend WithEvents pnLeft As LeftPanel
    Friend WithEvents _TopSeparator As System.Windows.Forms.Panel
    Friend WithEvents pnTop As TopPanel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Private components As System.ComponentModel.Container
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
        Me.barStatus = New System.Windows.Forms.StatusBar
        Me.pnLeft = New LeftPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnTop = New TopPanel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.pnContent = New System.Windows.Forms.Panel
        Me._TopSeparator = New System.Windows.Forms.Panel
        Me.Panel2.SuspendLayout()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'barStatus
        '
        Me.barStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.barStatus.Location = New System.Drawing.Point(0, 629)
        Me.barStatus.Name = "barStatus"
        Me.barStatus.Size = New System.Drawing.Size(826, 22)
        Me.barStatus.TabIndex = 1
        Me.barStatus.Visible = False
        '
        'pnLeft
        '
        Me.pnLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnLeft.Location = New System.Drawing.Point(0, 1)
        Me.pnLeft.Name = "pnLeft"
        Me.pnLeft.Size = New System.Drawing.Size(92, 628)
        Me.pnLeft.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(100, 1)
        Me.Panel2.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(100, 2)
        Me.Panel3.TabIndex = 4
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Panel7)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(92, 1)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(734, 35)
        Me.pnTop.TabIndex = 19
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1, 35)
        Me.Panel7.TabIndex = 19
        '
        'pnContent
        '
        Me.pnContent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnContent.Location = New System.Drawing.Point(92, 36)
        Me.pnContent.Name = "pnContent"
        Me.pnContent.Size = New System.Drawing.Size(734, 593)
        Me.pnContent.TabIndex = 0
        '
        '_TopSeparator
        '
        Me._TopSeparator.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me._TopSeparator.Dock = System.Windows.Forms.DockStyle.Top
        Me._TopSeparator.Location = New System.Drawing.Point(0, 0)
        Me._TopSeparator.Name = "_TopSeparator"
        Me._TopSeparator.Size = New System.Drawing.Size(826, 1)
        Me._TopSeparator.TabIndex = 22
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(826, 651)
        Me.Controls.Add(Me.pnContent)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.pnLeft)
        Me.Controls.Add(Me.barStatus)
        Me.Controls.Add(Me._TopSeparator)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "MainForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel2.ResumeLayout(False)
        Me.pnTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            DBHandle.Disconnect()
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
