Partial Class ExceptionForm
    Inherits Mirera.BForm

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

    Friend WithEvents Label1 As Mirera.BLabel
    Friend WithEvents bnClose As System.Windows.Forms.Button
    Friend WithEvents tbText As Mirera.BTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ExceptionForm))
        Me.tbText = New Mirera.BTextBox
        Me.Label1 = New Mirera.BLabel
        Me.bnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'tbText
        '
        Me.tbText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbText.Location = New System.Drawing.Point(8, 64)
        Me.tbText.Multiline = True
        Me.tbText.Name = "tbText"
        Me.tbText.ReadOnly = True
        Me.tbText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbText.Size = New System.Drawing.Size(566, 272)
        Me.tbText.TabIndex = 0
        Me.tbText.Text = ""
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(566, 46)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Error occured. Please send the information below to developers."
        '
        'bnClose
        '
        Me.bnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bnClose.Location = New System.Drawing.Point(8, 352)
        Me.bnClose.Name = "bnClose"
        Me.bnClose.Size = New System.Drawing.Size(104, 23)
        Me.bnClose.TabIndex = 2
        Me.bnClose.Text = "Close"
        '
        'ExceptionForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(584, 393)
        Me.Controls.Add(Me.bnClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbText)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 420)
        Me.Name = "ExceptionForm"
        Me.Text = "Error"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
