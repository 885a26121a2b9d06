Partial Class ExportForm
    Inherits BForm

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbProject As Mirera.BLabel
    Friend WithEvents Label2 As Mirera.BLabel
    Friend WithEvents tbFile As Mirera.BTextBox
    Friend WithEvents bnBrowse As Mirera.BButton
    Friend WithEvents bnExport As Mirera.BButton
    Friend WithEvents bnClose As Mirera.BButton
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbProject = New Mirera.BLabel
        Me.Label2 = New Mirera.BLabel
        Me.tbFile = New Mirera.BTextBox
        Me.bnBrowse = New Mirera.BButton
        Me.bnExport = New Mirera.BButton
        Me.bnClose = New Mirera.BButton
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'lbProject
        '
        Me.lbProject.Location = New System.Drawing.Point(24, 16)
        Me.lbProject.Name = "lbProject"
        Me.lbProject.Size = New System.Drawing.Size(496, 40)
        Me.lbProject.Text = "No project is loaded."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(440, 16)
        Me.Label2.Text = "Specify destination IIF file"
        '
        'tbFile
        '
        Me.tbFile.BackColor = System.Drawing.SystemColors.Window
        Me.tbFile.Location = New System.Drawing.Point(24, 96)
        Me.tbFile.Name = "tbFile"
        Me.tbFile.ReadOnly = True
        Me.tbFile.Size = New System.Drawing.Size(400, 22)
        Me.tbFile.TabIndex = 1
        '
        'bnBrowse
        '
        Me.bnBrowse.Location = New System.Drawing.Point(432, 96)
        Me.bnBrowse.Name = "bnBrowse"
        Me.bnBrowse.Size = New System.Drawing.Size(91, 25)
        Me.bnBrowse.TabIndex = 2
        Me.bnBrowse.Text = "Browse ..."
        '
        'bnExport
        '
        Me.bnExport.Location = New System.Drawing.Point(24, 144)
        Me.bnExport.Name = "bnExport"
        Me.bnExport.Size = New System.Drawing.Size(88, 25)
        Me.bnExport.TabIndex = 3
        Me.bnExport.Text = "Export"
        '
        'bnClose
        '
        Me.bnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bnClose.Location = New System.Drawing.Point(128, 144)
        Me.bnClose.Name = "bnClose"
        Me.bnClose.Size = New System.Drawing.Size(80, 25)
        Me.bnClose.TabIndex = 4
        Me.bnClose.Text = "Close"
        '
        'dlgSave
        '
        Me.dlgSave.DefaultExt = "iif"
        Me.dlgSave.Filter = "QuickBooks Import File (*.iif)|*.iif"
        Me.dlgSave.Title = "Choose file or enter new file name"
        '
        'ExportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.CancelButton = Me.bnClose
        Me.ClientSize = New System.Drawing.Size(544, 188)
        Me.Controls.Add(Me.bnClose)
        Me.Controls.Add(Me.bnExport)
        Me.Controls.Add(Me.bnBrowse)
        Me.Controls.Add(Me.tbFile)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbProject)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
