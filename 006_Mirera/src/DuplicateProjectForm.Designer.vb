<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DuplicateProjectForm
    Inherits BForm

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

    Friend WithEvents slHeader As BLabel
    Friend WithEvents rbAlternate As System.Windows.Forms.RadioButton
    Friend WithEvents rbComponent As System.Windows.Forms.RadioButton
    Friend WithEvents bnDuplicate As BButtonDuplicate
    Friend WithEvents bnCancelRestore As BButton
    Friend WithEvents rbProject As System.Windows.Forms.RadioButton
    Friend WithEvents slFor As BLabel
    Friend WithEvents pnAltStatus As System.Windows.Forms.Panel
    Friend WithEvents cbAltStatus As BComboBox
    Friend WithEvents BLabel15 As BLabel
    Friend WithEvents cbProjects As GuiComponents.ProjectsComboBox
    Friend WithEvents cbCustomers As GuiComponents.CustomersComboBox
    Friend WithEvents lb1 As BLabel
    Friend WithEvents lbProjects As BLabel
    Friend WithEvents pnDuplicateType As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DuplicateProjectForm))
        Me.slHeader = New Mirera.BLabel
        Me.pnDuplicateType = New System.Windows.Forms.Panel
        Me.rbProject = New System.Windows.Forms.RadioButton
        Me.rbComponent = New System.Windows.Forms.RadioButton
        Me.rbAlternate = New System.Windows.Forms.RadioButton
        Me.bnDuplicate = New Mirera.BButtonDuplicate
        Me.bnCancelRestore = New Mirera.BButton
        Me.slFor = New Mirera.BLabel
        Me.pnAltStatus = New System.Windows.Forms.Panel
        Me.cbAltStatus = New Mirera.BComboBox
        Me.BLabel15 = New Mirera.BLabel
        Me.cbProjects = New Mirera.GuiComponents.ProjectsComboBox
        Me.lbProjects = New Mirera.BLabel
        Me.cbCustomers = New Mirera.GuiComponents.CustomersComboBox
        Me.lb1 = New Mirera.BLabel
        Me.pnDuplicateType.SuspendLayout()
        Me.pnAltStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'slHeader
        '
        Me.slHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.slHeader.Location = New System.Drawing.Point(16, 16)
        Me.slHeader.Name = "slHeader"
        Me.slHeader.Size = New System.Drawing.Size(152, 16)
        Me.slHeader.TabIndex = 67
        Me.slHeader.Text = "Duplicate this as a"
        Me.slHeader.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnDuplicateType
        '
        Me.pnDuplicateType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnDuplicateType.Controls.Add(Me.rbProject)
        Me.pnDuplicateType.Controls.Add(Me.rbComponent)
        Me.pnDuplicateType.Controls.Add(Me.rbAlternate)
        Me.pnDuplicateType.Location = New System.Drawing.Point(16, 40)
        Me.pnDuplicateType.Name = "pnDuplicateType"
        Me.pnDuplicateType.Size = New System.Drawing.Size(320, 24)
        Me.pnDuplicateType.TabIndex = 1
        '
        'rbProject
        '
        Me.rbProject.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbProject.Location = New System.Drawing.Point(16, 0)
        Me.rbProject.Name = "rbProject"
        Me.rbProject.Size = New System.Drawing.Size(80, 24)
        Me.rbProject.TabIndex = 1
        Me.rbProject.Text = "Project"
        Me.rbProject.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbComponent
        '
        Me.rbComponent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbComponent.Location = New System.Drawing.Point(232, 0)
        Me.rbComponent.Name = "rbComponent"
        Me.rbComponent.Size = New System.Drawing.Size(96, 24)
        Me.rbComponent.TabIndex = 4
        Me.rbComponent.Text = "Component"
        Me.rbComponent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbAlternate
        '
        Me.rbAlternate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbAlternate.Location = New System.Drawing.Point(120, 0)
        Me.rbAlternate.Name = "rbAlternate"
        Me.rbAlternate.Size = New System.Drawing.Size(84, 24)
        Me.rbAlternate.TabIndex = 3
        Me.rbAlternate.Text = "Alternate"
        Me.rbAlternate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bnDuplicate
        '
        Me.bnDuplicate.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bnDuplicate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnDuplicate.Location = New System.Drawing.Point(16, 208)
        Me.bnDuplicate.Name = "bnDuplicate"
        Me.bnDuplicate.Size = New System.Drawing.Size(96, 25)
        Me.bnDuplicate.TabIndex = 8
        Me.bnDuplicate.Text = "   Duplicate"
        '
        'bnCancelRestore
        '
        Me.bnCancelRestore.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bnCancelRestore.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.bnCancelRestore.Location = New System.Drawing.Point(120, 208)
        Me.bnCancelRestore.Name = "bnCancelRestore"
        Me.bnCancelRestore.Size = New System.Drawing.Size(80, 25)
        Me.bnCancelRestore.TabIndex = 9
        Me.bnCancelRestore.Text = "Cancel"
        '
        'slFor
        '
        Me.slFor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.slFor.Location = New System.Drawing.Point(16, 72)
        Me.slFor.Name = "slFor"
        Me.slFor.Size = New System.Drawing.Size(32, 16)
        Me.slFor.TabIndex = 71
        Me.slFor.Text = "For"
        Me.slFor.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnAltStatus
        '
        Me.pnAltStatus.Controls.Add(Me.cbAltStatus)
        Me.pnAltStatus.Controls.Add(Me.BLabel15)
        Me.pnAltStatus.Location = New System.Drawing.Point(104, 64)
        Me.pnAltStatus.Name = "pnAltStatus"
        Me.pnAltStatus.Size = New System.Drawing.Size(160, 24)
        Me.pnAltStatus.TabIndex = 5
        Me.pnAltStatus.Visible = False
        '
        'cbAltStatus
        '
        Me.cbAltStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAltStatus.ItemHeight = 16
        Me.cbAltStatus.Location = New System.Drawing.Point(56, 0)
        Me.cbAltStatus.Name = "cbAltStatus"
        Me.cbAltStatus.SelectedId = ""
        Me.cbAltStatus.Size = New System.Drawing.Size(104, 24)
        Me.cbAltStatus.TabIndex = 1
        '
        'BLabel15
        '
        Me.BLabel15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BLabel15.Location = New System.Drawing.Point(8, 0)
        Me.BLabel15.Name = "BLabel15"
        Me.BLabel15.Size = New System.Drawing.Size(48, 24)
        Me.BLabel15.TabIndex = 2
        Me.BLabel15.Text = "Status:"
        Me.BLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbProjects
        '
        Me.cbProjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProjects.DropDownWidth = 160
        Me.cbProjects.Location = New System.Drawing.Point(16, 160)
        Me.cbProjects.Name = "cbProjects"
        Me.cbProjects.SelectedId = ""
        Me.cbProjects.Size = New System.Drawing.Size(320, 24)
        Me.cbProjects.TabIndex = 7
        '
        'lbProjects
        '
        Me.lbProjects.Location = New System.Drawing.Point(16, 144)
        Me.lbProjects.Name = "lbProjects"
        Me.lbProjects.Size = New System.Drawing.Size(128, 15)
        Me.lbProjects.TabIndex = 76
        Me.lbProjects.Text = "Customer Projects:"
        Me.lbProjects.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbCustomers
        '
        Me.cbCustomers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCustomers.DropDownWidth = 160
        Me.cbCustomers.Location = New System.Drawing.Point(16, 112)
        Me.cbCustomers.Name = "cbCustomers"
        Me.cbCustomers.SelectedId = ""
        Me.cbCustomers.Size = New System.Drawing.Size(320, 24)
        Me.cbCustomers.TabIndex = 6
        '
        'lb1
        '
        Me.lb1.Location = New System.Drawing.Point(16, 96)
        Me.lb1.Name = "lb1"
        Me.lb1.Size = New System.Drawing.Size(79, 16)
        Me.lb1.TabIndex = 74
        Me.lb1.Text = "Customer:"
        Me.lb1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'DuplicateProjectForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(354, 255)
        Me.Controls.Add(Me.cbProjects)
        Me.Controls.Add(Me.lbProjects)
        Me.Controls.Add(Me.cbCustomers)
        Me.Controls.Add(Me.lb1)
        Me.Controls.Add(Me.pnAltStatus)
        Me.Controls.Add(Me.slFor)
        Me.Controls.Add(Me.bnCancelRestore)
        Me.Controls.Add(Me.bnDuplicate)
        Me.Controls.Add(Me.pnDuplicateType)
        Me.Controls.Add(Me.slHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DuplicateProjectForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Duplicate"
        Me.pnDuplicateType.ResumeLayout(False)
        Me.pnAltStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
