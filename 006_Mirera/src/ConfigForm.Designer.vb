<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigForm
    Inherits BForm

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents tbDBPath As Mirera.BTextBox
    Friend WithEvents Label1 As Mirera.BLabel
    Friend WithEvents btDBBrowse As Mirera.BButton
    Friend WithEvents btOK As Mirera.BButton
    Friend WithEvents btCancel As Mirera.BButton
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ConfigForm))
        Me.tbDBPath = New Mirera.BTextBox
        Me.Label1 = New Mirera.BLabel
        Me.btDBBrowse = New Mirera.BButton
        Me.btOK = New Mirera.BButton
        Me.btCancel = New Mirera.BButton
        Me.tbDefPath = New Mirera.BTextBox
        Me.Label2 = New Mirera.BLabel
        Me.cbSkins = New Mirera.BComboBox
        Me.BLabel1 = New Mirera.BLabel
        Me.chAutoDetect = New System.Windows.Forms.CheckBox
        Me.btDefaultFolderBrowse = New Mirera.BButton
        Me.fdOpen = New System.Windows.Forms.OpenFileDialog
        Me.fbdOpen = New System.Windows.Forms.FolderBrowserDialog
        Me.btDefaultBackupBrowse = New Mirera.BButton
        Me.BLabel2 = New Mirera.BLabel
        Me.tbBackupPath = New Mirera.BTextBox
        Me.BLabel3 = New Mirera.BLabel
        Me.cbBackupOptions = New Mirera.GuiComponents.CustomersComboBox
        Me.fbkOpen = New System.Windows.Forms.FolderBrowserDialog
        Me.SuspendLayout()
        '
        'tbDBPath
        '
        Me.tbDBPath.BackColor = System.Drawing.SystemColors.Window
        Me.tbDBPath.Location = New System.Drawing.Point(16, 29)
        Me.tbDBPath.Name = "tbDBPath"
        Me.tbDBPath.ReadOnly = True
        Me.tbDBPath.Size = New System.Drawing.Size(424, 22)
        Me.tbDBPath.TabIndex = 1
        Me.tbDBPath.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(253, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Application Database Path:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btDBBrowse
        '
        Me.btDBBrowse.Location = New System.Drawing.Point(456, 29)
        Me.btDBBrowse.Name = "btDBBrowse"
        Me.btDBBrowse.Size = New System.Drawing.Size(91, 24)
        Me.btDBBrowse.TabIndex = 2
        Me.btDBBrowse.Text = "Browse ..."
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(16, 317)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(80, 25)
        Me.btOK.TabIndex = 5
        Me.btOK.Text = "Save"
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(104, 317)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(82, 25)
        Me.btCancel.TabIndex = 6
        Me.btCancel.Text = "Close"
        '
        'tbDefPath
        '
        Me.tbDefPath.BackColor = System.Drawing.SystemColors.Window
        Me.tbDefPath.Location = New System.Drawing.Point(16, 85)
        Me.tbDefPath.Name = "tbDefPath"
        Me.tbDefPath.ReadOnly = True
        Me.tbDefPath.Size = New System.Drawing.Size(424, 22)
        Me.tbDefPath.TabIndex = 3
        Me.tbDefPath.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(253, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Default Image Folder:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbSkins
        '
        Me.cbSkins.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSkins.Location = New System.Drawing.Point(16, 253)
        Me.cbSkins.Name = "cbSkins"
        Me.cbSkins.SelectedId = ""
        Me.cbSkins.Size = New System.Drawing.Size(272, 24)
        Me.cbSkins.TabIndex = 4
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(16, 234)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(256, 16)
        Me.BLabel1.TabIndex = 36
        Me.BLabel1.Text = "Application Skin:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chAutoDetect
        '
        Me.chAutoDetect.Location = New System.Drawing.Point(16, 277)
        Me.chAutoDetect.Name = "chAutoDetect"
        Me.chAutoDetect.Size = New System.Drawing.Size(456, 24)
        Me.chAutoDetect.TabIndex = 37
        Me.chAutoDetect.Text = "Auto-detect my screen resolution and choose the most fitting skin"
        '
        'btDefaultFolderBrowse
        '
        Me.btDefaultFolderBrowse.Location = New System.Drawing.Point(456, 85)
        Me.btDefaultFolderBrowse.Name = "btDefaultFolderBrowse"
        Me.btDefaultFolderBrowse.Size = New System.Drawing.Size(91, 24)
        Me.btDefaultFolderBrowse.TabIndex = 38
        Me.btDefaultFolderBrowse.Text = "Browse ..."
        '
        'fdOpen
        '
        Me.fdOpen.Filter = "MS Access Database (*.mdb)|*.mdb"
        '
        'btDefaultBackupBrowse
        '
        Me.btDefaultBackupBrowse.Location = New System.Drawing.Point(456, 141)
        Me.btDefaultBackupBrowse.Name = "btDefaultBackupBrowse"
        Me.btDefaultBackupBrowse.Size = New System.Drawing.Size(91, 24)
        Me.btDefaultBackupBrowse.TabIndex = 41
        Me.btDefaultBackupBrowse.Text = "Browse ..."
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(16, 122)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(253, 16)
        Me.BLabel2.TabIndex = 40
        Me.BLabel2.Text = "Default Database Backup Folder:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbBackupPath
        '
        Me.tbBackupPath.BackColor = System.Drawing.SystemColors.Window
        Me.tbBackupPath.Location = New System.Drawing.Point(16, 141)
        Me.tbBackupPath.Name = "tbBackupPath"
        Me.tbBackupPath.ReadOnly = True
        Me.tbBackupPath.Size = New System.Drawing.Size(424, 22)
        Me.tbBackupPath.TabIndex = 39
        Me.tbBackupPath.Text = ""
        '
        'BLabel3
        '
        Me.BLabel3.Location = New System.Drawing.Point(16, 179)
        Me.BLabel3.Name = "BLabel3"
        Me.BLabel3.Size = New System.Drawing.Size(256, 16)
        Me.BLabel3.TabIndex = 42
        Me.BLabel3.Text = "Auto-backup the Database:"
        Me.BLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbBackupOptions
        '
        Me.cbBackupOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBackupOptions.DropDownWidth = 160
        Me.cbBackupOptions.Location = New System.Drawing.Point(16, 197)
        Me.cbBackupOptions.Name = "cbBackupOptions"
        Me.cbBackupOptions.SelectedId = ""
        Me.cbBackupOptions.Size = New System.Drawing.Size(272, 24)
        Me.cbBackupOptions.TabIndex = 43
        '
        'ConfigForm
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(570, 363)
        Me.Controls.Add(Me.cbBackupOptions)
        Me.Controls.Add(Me.BLabel3)
        Me.Controls.Add(Me.btDefaultBackupBrowse)
        Me.Controls.Add(Me.BLabel2)
        Me.Controls.Add(Me.tbBackupPath)
        Me.Controls.Add(Me.btDefaultFolderBrowse)
        Me.Controls.Add(Me.chAutoDetect)
        Me.Controls.Add(Me.BLabel1)
        Me.Controls.Add(Me.cbSkins)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbDefPath)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btDBBrowse)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbDBPath)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfigForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Application Configuration"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents tbDefPath As Mirera.BTextBox
    Friend WithEvents Label2 As Mirera.BLabel
    Friend WithEvents cbSkins As Mirera.BComboBox
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents chAutoDetect As System.Windows.Forms.CheckBox
    Friend WithEvents btDefaultFolderBrowse As Mirera.BButton
    Friend WithEvents fdOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdOpen As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BLabel2 As Mirera.BLabel
    Friend WithEvents BLabel3 As Mirera.BLabel
    Friend WithEvents btDefaultBackupBrowse As Mirera.BButton
    Friend WithEvents tbBackupPath As Mirera.BTextBox
    Friend WithEvents fbkOpen As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cbBackupOptions As Mirera.GuiComponents.CustomersComboBox
End Class
