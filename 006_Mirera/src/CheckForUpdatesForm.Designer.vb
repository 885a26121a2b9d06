Partial Class CheckForUpdatesForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lbText As System.Windows.Forms.Label
    Friend WithEvents bnCheck As System.Windows.Forms.Button
    Friend WithEvents bnCancel As System.Windows.Forms.Button
    Friend WithEvents lvFiles As Mirera.EditableListView
    Friend WithEvents colFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUpdateName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CheckForUpdatesForm))
        Me.lbText = New System.Windows.Forms.Label
        Me.bnCheck = New System.Windows.Forms.Button
        Me.bnCancel = New System.Windows.Forms.Button
        Me.lvFiles = New Mirera.EditableListView
        Me.colUpdateName = New System.Windows.Forms.ColumnHeader
        Me.colFileName = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'lbText
        '
        Me.lbText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbText.Location = New System.Drawing.Point(8, 16)
        Me.lbText.Name = "lbText"
        Me.lbText.Size = New System.Drawing.Size(456, 56)
        Me.lbText.TabIndex = 0
        Me.lbText.Text = "Press Check Now button to seach for price updates (Note: This feature requires yo" & _
            "u to be online. Connect to the internet before proceeding)"
        '
        'bnCheck
        '
        Me.bnCheck.Location = New System.Drawing.Point(360, 264)
        Me.bnCheck.Name = "bnCheck"
        Me.bnCheck.Size = New System.Drawing.Size(104, 23)
        Me.bnCheck.TabIndex = 1
        Me.bnCheck.Text = "Check Now"
        '
        'bnCancel
        '
        Me.bnCancel.Location = New System.Drawing.Point(240, 264)
        Me.bnCancel.Name = "bnCancel"
        Me.bnCancel.Size = New System.Drawing.Size(104, 23)
        Me.bnCancel.TabIndex = 2
        Me.bnCancel.Text = "Cancel"
        '
        'lvFiles
        '
        Me.lvFiles.CheckBoxes = True
        Me.lvFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colUpdateName, Me.colFileName, Me.colDate})
        Me.lvFiles.FullRowSelect = True
        Me.lvFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvFiles.Location = New System.Drawing.Point(8, 80)
        Me.lvFiles.MultiSelect = False
        Me.lvFiles.Name = "lvFiles"
        Me.lvFiles.Size = New System.Drawing.Size(456, 168)
        Me.lvFiles.TabIndex = 3
        Me.lvFiles.View = System.Windows.Forms.View.Details
        Me.lvFiles.Visible = False
        '
        'colUpdateName
        '
        Me.colUpdateName.Text = "Title"
        Me.colUpdateName.Width = 200
        '
        'colFileName
        '
        Me.colFileName.Text = "File"
        Me.colFileName.Width = 150
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 100
        '
        'CheckForUpdatesForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(472, 302)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lvFiles, Me.bnCancel, Me.bnCheck, Me.lbText})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CheckForUpdatesForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Check For Price Updates"
        Me.ResumeLayout(False)

    End Sub

End Class
