Partial Class BackupRestoreForm
    Inherits Mirera.BForm

#Region "Form elements"

    Friend WithEvents pnRestore As System.Windows.Forms.Panel
    Friend WithEvents pnBackup As System.Windows.Forms.Panel
    Friend WithEvents Label1 As Mirera.BLabel
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents bnBackupBrowse As Mirera.BButton
    Friend WithEvents tbBackupPath As Mirera.BTextBox
    Friend WithEvents bnBackup As Mirera.BButton
    Friend WithEvents bnRestore As Mirera.BButton
    Friend WithEvents bnRestoreBrowse As Mirera.BButton
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents tbRestoreFile As Mirera.BTextBox
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bnCancelBackup As Mirera.BButton
    Friend WithEvents bnCancelRestore As Mirera.BButton
#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BackupRestoreForm))
        Me.pnRestore = New System.Windows.Forms.Panel
        Me.bnCancelRestore = New Mirera.BButton
        Me.bnRestore = New Mirera.BButton
        Me.bnRestoreBrowse = New Mirera.BButton
        Me.BLabel1 = New Mirera.BLabel
        Me.tbRestoreFile = New Mirera.BTextBox
        Me.pnBackup = New System.Windows.Forms.Panel
        Me.bnCancelBackup = New Mirera.BButton
        Me.bnBackup = New Mirera.BButton
        Me.bnBackupBrowse = New Mirera.BButton
        Me.Label1 = New Mirera.BLabel
        Me.tbBackupPath = New Mirera.BTextBox
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.pnRestore.SuspendLayout()
        Me.pnBackup.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnRestore
        '
        Me.pnRestore.AutoScroll = True
        Me.pnRestore.Controls.AddRange(New System.Windows.Forms.Control() {Me.bnCancelRestore, Me.bnRestore, Me.bnRestoreBrowse, Me.BLabel1, Me.tbRestoreFile})
        Me.pnRestore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnRestore.Name = "pnRestore"
        Me.pnRestore.Size = New System.Drawing.Size(578, 126)
        Me.pnRestore.TabIndex = 0
        '
        'bnCancelRestore
        '
        Me.bnCancelRestore.Location = New System.Drawing.Point(152, 80)
        Me.bnCancelRestore.Name = "bnCancelRestore"
        Me.bnCancelRestore.Size = New System.Drawing.Size(80, 25)
        Me.bnCancelRestore.TabIndex = 11
        Me.bnCancelRestore.Text = "Cancel"
        '
        'bnRestore
        '
        Me.bnRestore.Location = New System.Drawing.Point(24, 79)
        Me.bnRestore.Name = "bnRestore"
        Me.bnRestore.Size = New System.Drawing.Size(120, 25)
        Me.bnRestore.TabIndex = 10
        Me.bnRestore.Text = "Restore Backup"
        '
        'bnRestoreBrowse
        '
        Me.bnRestoreBrowse.Location = New System.Drawing.Point(456, 47)
        Me.bnRestoreBrowse.Name = "bnRestoreBrowse"
        Me.bnRestoreBrowse.Size = New System.Drawing.Size(91, 25)
        Me.bnRestoreBrowse.TabIndex = 9
        Me.bnRestoreBrowse.Text = "Browse ..."
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(24, 23)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(168, 24)
        Me.BLabel1.TabIndex = 8
        Me.BLabel1.Text = "Source Backup File:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbRestoreFile
        '
        Me.tbRestoreFile.BackColor = System.Drawing.SystemColors.Window
        Me.tbRestoreFile.Location = New System.Drawing.Point(24, 47)
        Me.tbRestoreFile.Name = "tbRestoreFile"
        Me.tbRestoreFile.ReadOnly = True
        Me.tbRestoreFile.Size = New System.Drawing.Size(424, 22)
        Me.tbRestoreFile.TabIndex = 7
        Me.tbRestoreFile.Text = ""
        '
        'pnBackup
        '
        Me.pnBackup.AutoScroll = True
        Me.pnBackup.Controls.AddRange(New System.Windows.Forms.Control() {Me.bnCancelBackup, Me.bnBackup, Me.bnBackupBrowse, Me.Label1, Me.tbBackupPath})
        Me.pnBackup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnBackup.Name = "pnBackup"
        Me.pnBackup.Size = New System.Drawing.Size(578, 126)
        Me.pnBackup.TabIndex = 1
        '
        'bnCancelBackup
        '
        Me.bnCancelBackup.Location = New System.Drawing.Point(152, 80)
        Me.bnCancelBackup.Name = "bnCancelBackup"
        Me.bnCancelBackup.Size = New System.Drawing.Size(80, 25)
        Me.bnCancelBackup.TabIndex = 7
        Me.bnCancelBackup.Text = "Cancel"
        '
        'bnBackup
        '
        Me.bnBackup.Location = New System.Drawing.Point(24, 80)
        Me.bnBackup.Name = "bnBackup"
        Me.bnBackup.Size = New System.Drawing.Size(120, 25)
        Me.bnBackup.TabIndex = 6
        Me.bnBackup.Text = "Create Backup"
        '
        'bnBackupBrowse
        '
        Me.bnBackupBrowse.Location = New System.Drawing.Point(456, 48)
        Me.bnBackupBrowse.Name = "bnBackupBrowse"
        Me.bnBackupBrowse.Size = New System.Drawing.Size(91, 25)
        Me.bnBackupBrowse.TabIndex = 5
        Me.bnBackupBrowse.Text = "Browse ..."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Database Backup File:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbBackupPath
        '
        Me.tbBackupPath.BackColor = System.Drawing.SystemColors.Window
        Me.tbBackupPath.Location = New System.Drawing.Point(24, 48)
        Me.tbBackupPath.Name = "tbBackupPath"
        Me.tbBackupPath.ReadOnly = True
        Me.tbBackupPath.Size = New System.Drawing.Size(424, 22)
        Me.tbBackupPath.TabIndex = 3
        Me.tbBackupPath.Text = ""
        '
        'dlgSave
        '
        Me.dlgSave.DefaultExt = "mdb"
        Me.dlgSave.Filter = "MS Access Database (*.mdb)|*.mdb"
        Me.dlgSave.OverwritePrompt = False
        Me.dlgSave.Title = "Choose backup file or enter new file name"
        '
        'dlgOpen
        '
        Me.dlgOpen.Filter = "MS Access Database (*.mdb)|*.mdb"
        Me.dlgOpen.Title = "Choose backup file"
        '
        'BackupRestoreForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = False
        Me.ClientSize = New System.Drawing.Size(578, 126)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnRestore, Me.pnBackup})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BackupRestoreForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnRestore.ResumeLayout(False)
        Me.pnBackup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
