Partial Class CustomersForm

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.lb1 = New Mirera.BLabel
        Me.gbEditArea = New Mirera.BGroupBox
        Me.dgEmails = New VelvaRex.GridView
        Me.DataGridTableStyle1 = New VelvaRex.GridViewTableStyle
        Me.DataGridTextBoxColumn1 = New VelvaRex.GridViewTextBoxColumn
        Me.DataGridTextBoxColumn2 = New VelvaRex.GridViewTextBoxColumn
        Me.dgPhones = New VelvaRex.GridView
        Me.DataGridTableStyle2 = New VelvaRex.GridViewTableStyle
        Me.DataGridTextBoxColumn3 = New VelvaRex.GridViewTextBoxColumn
        Me.DataGridTextBoxColumn4 = New VelvaRex.GridViewTextBoxColumn
        Me.tbZip = New Mirera.BTextBox
        Me.tbState = New Mirera.BTextBox
        Me.tbCity = New Mirera.BTextBox
        Me.tbStreet = New Mirera.BTextBox
        Me.tbSLastName = New Mirera.BTextBox
        Me.tbSFirstName = New Mirera.BTextBox
        Me.tbPLastName = New Mirera.BTextBox
        Me.bl9 = New Mirera.BLabel
        Me.lb7 = New Mirera.BLabel
        Me.lb8 = New Mirera.BLabel
        Me.lb2 = New Mirera.BLabel
        Me.lb6 = New Mirera.BLabel
        Me.lb5 = New Mirera.BLabel
        Me.tbPFirstName = New Mirera.BTextBox
        Me.lb3 = New Mirera.BLabel
        Me.lb4 = New Mirera.BLabel
        Me.bnDelete = New Mirera.BButtonDel
        Me.bnSave = New Mirera.BButtonSave
        Me.bnNewProject = New Mirera.BButtonNew
        Me.BLabel2 = New Mirera.BLabel
        Me.bnLoad = New Mirera.BButton
        Me.BLabel1 = New Mirera.BLabel
        Me.bnNew = New Mirera.BButtonNew
        Me.cbCustomers = New Mirera.GuiComponents.CustomersComboBox
        Me.tbNotes = New Mirera.BTextBox
        Me.cbProjects = New Mirera.GuiComponents.ProjectsComboBox
        Me.bnDeleteProject = New Mirera.BButtonDel
        Me.gbEditArea.SuspendLayout()
        CType(Me.dgEmails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPhones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lb1
        '
        Me.lb1.Location = New System.Drawing.Point(14, 22)
        Me.lb1.Name = "lb1"
        Me.lb1.Size = New System.Drawing.Size(79, 16)
        Me.lb1.TabIndex = 2
        Me.lb1.Text = "Customers:"
        Me.lb1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbEditArea
        '
        Me.gbEditArea.Controls.Add(Me.dgEmails)
        Me.gbEditArea.Controls.Add(Me.dgPhones)
        Me.gbEditArea.Controls.Add(Me.tbZip)
        Me.gbEditArea.Controls.Add(Me.tbState)
        Me.gbEditArea.Controls.Add(Me.tbCity)
        Me.gbEditArea.Controls.Add(Me.tbStreet)
        Me.gbEditArea.Controls.Add(Me.tbSLastName)
        Me.gbEditArea.Controls.Add(Me.tbSFirstName)
        Me.gbEditArea.Controls.Add(Me.tbPLastName)
        Me.gbEditArea.Controls.Add(Me.bl9)
        Me.gbEditArea.Controls.Add(Me.lb7)
        Me.gbEditArea.Controls.Add(Me.lb8)
        Me.gbEditArea.Controls.Add(Me.lb2)
        Me.gbEditArea.Controls.Add(Me.lb6)
        Me.gbEditArea.Controls.Add(Me.lb5)
        Me.gbEditArea.Controls.Add(Me.tbPFirstName)
        Me.gbEditArea.Controls.Add(Me.lb3)
        Me.gbEditArea.Controls.Add(Me.lb4)
        Me.gbEditArea.Location = New System.Drawing.Point(320, 24)
        Me.gbEditArea.Name = "gbEditArea"
        Me.gbEditArea.Size = New System.Drawing.Size(392, 432)
        Me.gbEditArea.TabIndex = 9
        Me.gbEditArea.TabStop = False
        Me.gbEditArea.Text = "Customer Data"
        '
        'dgEmails
        '
        Me.dgEmails.AllowAdd = False
        Me.dgEmails.AllowDelete = False
        Me.dgEmails.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgEmails.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.dgEmails.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.dgEmails.CaptionForeColor = System.Drawing.SystemColors.WindowText
        Me.dgEmails.CaptionText = "Phone Numbers:"
        Me.dgEmails.CaptionVisible = False
        Me.dgEmails.DataMember = ""
        Me.dgEmails.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgEmails.Location = New System.Drawing.Point(16, 328)
        Me.dgEmails.Name = "dgEmails"
        Me.dgEmails.RowHeaderWidth = 20
        Me.dgEmails.Size = New System.Drawing.Size(360, 88)
        Me.dgEmails.TabIndex = 60
        Me.dgEmails.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.dgEmails
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = ""
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Email"
        Me.DataGridTextBoxColumn1.MappingName = "email"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.Width = 205
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Type"
        Me.DataGridTextBoxColumn2.MappingName = "comment"
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.ReadOnly = True
        Me.DataGridTextBoxColumn2.Width = 110
        '
        'dgPhones
        '
        Me.dgPhones.AllowAdd = False
        Me.dgPhones.AllowDelete = False
        Me.dgPhones.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgPhones.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.dgPhones.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.dgPhones.CaptionForeColor = System.Drawing.SystemColors.WindowText
        Me.dgPhones.CaptionText = "Phone Numbers:"
        Me.dgPhones.CaptionVisible = False
        Me.dgPhones.DataMember = ""
        Me.dgPhones.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgPhones.Location = New System.Drawing.Point(16, 224)
        Me.dgPhones.Name = "dgPhones"
        Me.dgPhones.RowHeaderWidth = 20
        Me.dgPhones.Size = New System.Drawing.Size(360, 88)
        Me.dgPhones.TabIndex = 59
        Me.dgPhones.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.dgPhones
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = ""
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Phone"
        Me.DataGridTextBoxColumn3.MappingName = "phone"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.Width = 205
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Type"
        Me.DataGridTextBoxColumn4.MappingName = "comment"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.ReadOnly = True
        Me.DataGridTextBoxColumn4.Width = 110
        '
        'tbZip
        '
        Me.tbZip.BackColor = System.Drawing.SystemColors.Window
        Me.tbZip.Location = New System.Drawing.Point(272, 184)
        Me.tbZip.MaxLength = 12
        Me.tbZip.Name = "tbZip"
        Me.tbZip.Size = New System.Drawing.Size(104, 22)
        Me.tbZip.TabIndex = 10
        Me.tbZip.Text = ""
        '
        'tbState
        '
        Me.tbState.BackColor = System.Drawing.SystemColors.Window
        Me.tbState.Location = New System.Drawing.Point(200, 184)
        Me.tbState.MaxLength = 50
        Me.tbState.Name = "tbState"
        Me.tbState.Size = New System.Drawing.Size(64, 22)
        Me.tbState.TabIndex = 9
        Me.tbState.Text = ""
        '
        'tbCity
        '
        Me.tbCity.BackColor = System.Drawing.SystemColors.Window
        Me.tbCity.Location = New System.Drawing.Point(16, 184)
        Me.tbCity.MaxLength = 50
        Me.tbCity.Name = "tbCity"
        Me.tbCity.Size = New System.Drawing.Size(176, 22)
        Me.tbCity.TabIndex = 8
        Me.tbCity.Text = ""
        '
        'tbStreet
        '
        Me.tbStreet.BackColor = System.Drawing.SystemColors.Window
        Me.tbStreet.Location = New System.Drawing.Point(16, 136)
        Me.tbStreet.MaxLength = 255
        Me.tbStreet.Name = "tbStreet"
        Me.tbStreet.Size = New System.Drawing.Size(360, 22)
        Me.tbStreet.TabIndex = 7
        Me.tbStreet.Text = ""
        '
        'tbSLastName
        '
        Me.tbSLastName.BackColor = System.Drawing.SystemColors.Window
        Me.tbSLastName.Location = New System.Drawing.Point(200, 88)
        Me.tbSLastName.MaxLength = 50
        Me.tbSLastName.Name = "tbSLastName"
        Me.tbSLastName.Size = New System.Drawing.Size(176, 22)
        Me.tbSLastName.TabIndex = 6
        Me.tbSLastName.Text = ""
        '
        'tbSFirstName
        '
        Me.tbSFirstName.BackColor = System.Drawing.SystemColors.Window
        Me.tbSFirstName.Location = New System.Drawing.Point(16, 88)
        Me.tbSFirstName.MaxLength = 50
        Me.tbSFirstName.Name = "tbSFirstName"
        Me.tbSFirstName.Size = New System.Drawing.Size(176, 22)
        Me.tbSFirstName.TabIndex = 5
        Me.tbSFirstName.Text = ""
        '
        'tbPLastName
        '
        Me.tbPLastName.Location = New System.Drawing.Point(200, 40)
        Me.tbPLastName.MaxLength = 50
        Me.tbPLastName.Name = "tbPLastName"
        Me.tbPLastName.Size = New System.Drawing.Size(176, 22)
        Me.tbPLastName.TabIndex = 4
        Me.tbPLastName.Text = ""
        '
        'bl9
        '
        Me.bl9.Location = New System.Drawing.Point(270, 167)
        Me.bl9.Name = "bl9"
        Me.bl9.Size = New System.Drawing.Size(104, 15)
        Me.bl9.TabIndex = 12
        Me.bl9.Text = "Zip/Postal Code:"
        Me.bl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb7
        '
        Me.lb7.Location = New System.Drawing.Point(14, 167)
        Me.lb7.Name = "lb7"
        Me.lb7.Size = New System.Drawing.Size(48, 15)
        Me.lb7.TabIndex = 11
        Me.lb7.Text = "City:"
        Me.lb7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb8
        '
        Me.lb8.Location = New System.Drawing.Point(198, 167)
        Me.lb8.Name = "lb8"
        Me.lb8.Size = New System.Drawing.Size(74, 15)
        Me.lb8.TabIndex = 10
        Me.lb8.Text = "State/Prov:"
        Me.lb8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb2
        '
        Me.lb2.Location = New System.Drawing.Point(14, 23)
        Me.lb2.Name = "lb2"
        Me.lb2.Size = New System.Drawing.Size(136, 15)
        Me.lb2.TabIndex = 9
        Me.lb2.Text = "Primary First Name:"
        Me.lb2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb6
        '
        Me.lb6.Location = New System.Drawing.Point(14, 119)
        Me.lb6.Name = "lb6"
        Me.lb6.Size = New System.Drawing.Size(104, 15)
        Me.lb6.TabIndex = 8
        Me.lb6.Text = "Street Address:"
        Me.lb6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb5
        '
        Me.lb5.Location = New System.Drawing.Point(198, 71)
        Me.lb5.Name = "lb5"
        Me.lb5.Size = New System.Drawing.Size(152, 15)
        Me.lb5.TabIndex = 7
        Me.lb5.Text = "Secondary Last Name:"
        Me.lb5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbPFirstName
        '
        Me.tbPFirstName.Location = New System.Drawing.Point(16, 40)
        Me.tbPFirstName.MaxLength = 50
        Me.tbPFirstName.Name = "tbPFirstName"
        Me.tbPFirstName.Size = New System.Drawing.Size(176, 22)
        Me.tbPFirstName.TabIndex = 3
        Me.tbPFirstName.Text = ""
        '
        'lb3
        '
        Me.lb3.Location = New System.Drawing.Point(198, 23)
        Me.lb3.Name = "lb3"
        Me.lb3.Size = New System.Drawing.Size(136, 15)
        Me.lb3.TabIndex = 6
        Me.lb3.Text = "Primary Last Name:"
        Me.lb3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb4
        '
        Me.lb4.Location = New System.Drawing.Point(14, 71)
        Me.lb4.Name = "lb4"
        Me.lb4.Size = New System.Drawing.Size(144, 15)
        Me.lb4.TabIndex = 5
        Me.lb4.Text = "Secondary First Name:"
        Me.lb4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bnDelete
        '
        Me.bnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDelete.Location = New System.Drawing.Point(152, 72)
        Me.bnDelete.Name = "bnDelete"
        Me.bnDelete.Size = New System.Drawing.Size(144, 25)
        Me.bnDelete.TabIndex = 3
        Me.bnDelete.Text = "    Delete Customer"
        '
        'bnSave
        '
        Me.bnSave.Enabled = False
        Me.bnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnSave.Location = New System.Drawing.Point(16, 448)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(88, 25)
        Me.bnSave.TabIndex = 36
        Me.bnSave.Text = "    Save"
        '
        'bnNewProject
        '
        Me.bnNewProject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnNewProject.Location = New System.Drawing.Point(16, 192)
        Me.bnNewProject.Name = "bnNewProject"
        Me.bnNewProject.Size = New System.Drawing.Size(128, 25)
        Me.bnNewProject.TabIndex = 5
        Me.bnNewProject.Text = "   New Project"
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(14, 231)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(120, 15)
        Me.BLabel2.TabIndex = 60
        Me.BLabel2.Text = "Customer Notes:"
        Me.BLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bnLoad
        '
        Me.bnLoad.Location = New System.Drawing.Point(16, 160)
        Me.bnLoad.Name = "bnLoad"
        Me.bnLoad.Size = New System.Drawing.Size(280, 25)
        Me.bnLoad.TabIndex = 6
        Me.bnLoad.Text = "Load This Project"
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(14, 112)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(128, 15)
        Me.BLabel1.TabIndex = 30
        Me.BLabel1.Text = "Customer Projects:"
        Me.BLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bnNew
        '
        Me.bnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnNew.Location = New System.Drawing.Point(16, 72)
        Me.bnNew.Name = "bnNew"
        Me.bnNew.Size = New System.Drawing.Size(128, 25)
        Me.bnNew.TabIndex = 2
        Me.bnNew.Text = "   New Customer"
        '
        'cbCustomers
        '
        Me.cbCustomers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCustomers.DropDownWidth = 160
        Me.cbCustomers.Location = New System.Drawing.Point(16, 40)
        Me.cbCustomers.Name = "cbCustomers"
        Me.cbCustomers.SelectedId = ""
        Me.cbCustomers.Size = New System.Drawing.Size(282, 24)
        Me.cbCustomers.TabIndex = 1
        '
        'tbNotes
        '
        Me.tbNotes.Location = New System.Drawing.Point(16, 248)
        Me.tbNotes.Multiline = True
        Me.tbNotes.Name = "tbNotes"
        Me.tbNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbNotes.Size = New System.Drawing.Size(284, 192)
        Me.tbNotes.TabIndex = 7
        Me.tbNotes.Text = ""
        '
        'cbProjects
        '
        Me.cbProjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProjects.DropDownWidth = 160
        Me.cbProjects.Location = New System.Drawing.Point(16, 128)
        Me.cbProjects.Name = "cbProjects"
        Me.cbProjects.SelectedId = ""
        Me.cbProjects.Size = New System.Drawing.Size(282, 24)
        Me.cbProjects.TabIndex = 4
        '
        'bnDeleteProject
        '
        Me.bnDeleteProject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDeleteProject.Location = New System.Drawing.Point(152, 192)
        Me.bnDeleteProject.Name = "bnDeleteProject"
        Me.bnDeleteProject.Size = New System.Drawing.Size(144, 25)
        Me.bnDeleteProject.TabIndex = 61
        Me.bnDeleteProject.Text = "  Delete Project"
        '
        'CustomersForm
        '
        Me.Controls.Add(Me.bnDeleteProject)
        Me.Controls.Add(Me.cbProjects)
        Me.Controls.Add(Me.bnNewProject)
        Me.Controls.Add(Me.BLabel2)
        Me.Controls.Add(Me.bnLoad)
        Me.Controls.Add(Me.BLabel1)
        Me.Controls.Add(Me.bnNew)
        Me.Controls.Add(Me.cbCustomers)
        Me.Controls.Add(Me.gbEditArea)
        Me.Controls.Add(Me.lb1)
        Me.Controls.Add(Me.tbNotes)
        Me.Controls.Add(Me.bnDelete)
        Me.Controls.Add(Me.bnSave)
        Me.Name = "CustomersForm"
        Me.Size = New System.Drawing.Size(736, 536)
        Me.gbEditArea.ResumeLayout(False)
        CType(Me.dgEmails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPhones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbEditArea As BGroupBox
    Friend WithEvents lb1 As BLabel
    Friend WithEvents tbPFirstName As BTextBox
    Friend WithEvents lb4 As BLabel
    Friend WithEvents lb3 As BLabel
    Friend WithEvents lb5 As BLabel
    Friend WithEvents lb6 As BLabel
    Friend WithEvents lb2 As BLabel
    Friend WithEvents lb8 As BLabel
    Friend WithEvents lb7 As BLabel
    Friend WithEvents bl9 As BLabel
    Friend WithEvents tbPLastName As BTextBox
    Friend WithEvents tbSLastName As BTextBox
    Friend WithEvents tbStreet As BTextBox
    Friend WithEvents tbCity As BTextBox
    Friend WithEvents tbState As BTextBox
    Friend WithEvents tbZip As BTextBox
    Friend WithEvents tbSFirstName As BTextBox
    Friend WithEvents bnSave As BButtonSave
    Friend WithEvents cbCustomers As GuiComponents.CustomersComboBox
    Friend WithEvents BLabel1 As BLabel
    Friend WithEvents BLabel2 As BLabel
    Friend WithEvents tbNotes As BTextBox
    Friend WithEvents dgPhones As VelvaRex.GridView
    Friend WithEvents bnDelete As BButtonDel
    Friend WithEvents bnLoad As BButton
    Friend WithEvents bnNew As BButtonNew
    Friend WithEvents DataGridTableStyle2 As VelvaRex.GridViewTableStyle
    Friend WithEvents DataGridTextBoxColumn3 As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents bnNewProject As BButtonNew
    Friend WithEvents cbProjects As GuiComponents.ProjectsComboBox
    Friend WithEvents bnDeleteProject As BButtonDel
    Friend WithEvents dgEmails As VelvaRex.GridView
    Friend WithEvents DataGridTableStyle1 As VelvaRex.GridViewTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As VelvaRex.GridViewTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As VelvaRex.GridViewTextBoxColumn

End Class
