Partial Class ExportWizardForm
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
    Friend WithEvents lbWelcome As Mirera.BLabel
    Friend WithEvents Label2 As Mirera.BLabel
    Friend WithEvents bnCancelRestore As Mirera.BButton
    Friend WithEvents bnExport As Mirera.BButton
    Friend WithEvents tbFile As Mirera.BTextBox
    Friend WithEvents bnBrowse As Mirera.BButton
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ExportWizardForm))
        Me.lbWelcome = New Mirera.BLabel
        Me.Label2 = New Mirera.BLabel
        Me.bnCancelRestore = New Mirera.BButton
        Me.bnExport = New Mirera.BButton
        Me.bnBrowse = New Mirera.BButton
        Me.tbFile = New Mirera.BTextBox
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'lbWelcome
        '
        Me.lbWelcome.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbWelcome.Location = New System.Drawing.Point(20, 8)
        Me.lbWelcome.Name = "lbWelcome"
        Me.lbWelcome.Size = New System.Drawing.Size(504, 46)
        Me.lbWelcome.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(440, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Specify destination CSV file "
        '
        'bnCancelRestore
        '
        Me.bnCancelRestore.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bnCancelRestore.Location = New System.Drawing.Point(128, 160)
        Me.bnCancelRestore.Name = "bnCancelRestore"
        Me.bnCancelRestore.Size = New System.Drawing.Size(80, 25)
        Me.bnCancelRestore.TabIndex = 16
        Me.bnCancelRestore.Text = "Cancel"
        '
        'bnExport
        '
        Me.bnExport.Location = New System.Drawing.Point(24, 160)
        Me.bnExport.Name = "bnExport"
        Me.bnExport.Size = New System.Drawing.Size(88, 25)
        Me.bnExport.TabIndex = 15
        Me.bnExport.Text = "Export"
        '
        'bnBrowse
        '
        Me.bnBrowse.Location = New System.Drawing.Point(432, 96)
        Me.bnBrowse.Name = "bnBrowse"
        Me.bnBrowse.Size = New System.Drawing.Size(91, 25)
        Me.bnBrowse.TabIndex = 14
        Me.bnBrowse.Text = "Browse ..."
        '
        'tbFile
        '
        Me.tbFile.BackColor = System.Drawing.SystemColors.Window
        Me.tbFile.Location = New System.Drawing.Point(24, 96)
        Me.tbFile.Name = "tbFile"
        Me.tbFile.ReadOnly = True
        Me.tbFile.Size = New System.Drawing.Size(400, 22)
        Me.tbFile.TabIndex = 13
        Me.tbFile.Text = ""
        '
        'dlgSave
        '
        Me.dlgSave.DefaultExt = "csv"
        Me.dlgSave.Filter = "CSV File (*.csv)|*.csv"
        Me.dlgSave.OverwritePrompt = False
        Me.dlgSave.Title = "Choose file or enter new file name"
        '
        'ExportWizardForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.CancelButton = Me.bnCancelRestore
        Me.ClientSize = New System.Drawing.Size(544, 204)
        Me.Controls.Add(Me.bnCancelRestore)
        Me.Controls.Add(Me.bnExport)
        Me.Controls.Add(Me.bnBrowse)
        Me.Controls.Add(Me.tbFile)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbWelcome)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ExportWizardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
