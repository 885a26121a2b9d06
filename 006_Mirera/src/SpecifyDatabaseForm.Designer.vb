Partial Class SpecifyDatabaseForm
	Inherits BForm

	'
	' Clean up any resources being used.
	'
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

	Friend WithEvents lbText As BLabel
	Friend WithEvents fdOpen As System.Windows.Forms.OpenFileDialog
	Friend WithEvents Label1 As BLabel
	Friend WithEvents tbDBPath As BTextBox
	Friend WithEvents btOK As BButton
	Friend WithEvents btDBBrowse As BButton

#Region " Windows Form Designer generated code "
	'
	' Required method for Designer support - do not modify
	' the contents of this method with the code editor.
	'
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lbText = New BLabel()
		Me.tbDBPath = New BTextBox()
		Me.btDBBrowse = New BButton()
		Me.Label1 = New BLabel()
		Me.btOK = New BButton()
		Me.fdOpen = New System.Windows.Forms.OpenFileDialog()
		Me.SuspendLayout()
		'
		'lbText
		'
		Me.lbText.Location = New System.Drawing.Point(16, 16)
		Me.lbText.Name = "lbText"
		Me.lbText.Size = New System.Drawing.Size(528, 96)
		Me.lbText.TabIndex = 0
		'
		'tbDBPath
		'
		Me.tbDBPath.BackColor = System.Drawing.SystemColors.Window
		Me.tbDBPath.Location = New System.Drawing.Point(15, 144)
		Me.tbDBPath.Name = "tbDBPath"
		Me.tbDBPath.ReadOnly = True
		Me.tbDBPath.Size = New System.Drawing.Size(424, 22)
		Me.tbDBPath.TabIndex = 4
		Me.tbDBPath.Text = ""
		'
		'btDBBrowse
		'
		Me.btDBBrowse.Location = New System.Drawing.Point(455, 144)
		Me.btDBBrowse.Name = "btDBBrowse"
		Me.btDBBrowse.Size = New System.Drawing.Size(91, 24)
		Me.btDBBrowse.TabIndex = 5
		Me.btDBBrowse.Text = "Browse ..."
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(15, 122)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(253, 16)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Application Database Path:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btOK
		'
		Me.btOK.Location = New System.Drawing.Point(16, 176)
		Me.btOK.Name = "btOK"
		Me.btOK.Size = New System.Drawing.Size(80, 25)
		Me.btOK.TabIndex = 6
		Me.btOK.Text = "Save"
		'
		'fdOpen
		'
		Me.fdOpen.Filter = "MS Access Database (*.mdb)|*.mdb"
		'
		'SpecifyDatabaseForm
		'
		Me.AcceptButton = Me.btOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
		Me.ClientSize = New System.Drawing.Size(560, 209)
		Me.Controls.Add(Me.btOK)
		Me.Controls.Add(Me.tbDBPath)
		Me.Controls.Add(Me.btDBBrowse)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lbText)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "SpecifyDatabaseForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Please Specify Database"
		Me.ResumeLayout(False)

	End Sub
#End Region

End Class
