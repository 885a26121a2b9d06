Partial Class ImportWizardForm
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

    Friend WithEvents btPrevStep1 As Mirera.BButton
    Friend WithEvents lbWelcome As Mirera.BLabel
    Friend WithEvents Label2 As Mirera.BLabel
    Friend WithEvents pnStep1 As System.Windows.Forms.Panel
    Friend WithEvents pnStep2 As System.Windows.Forms.Panel
    Friend WithEvents pnStep3 As System.Windows.Forms.Panel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BLabel2 As Mirera.BLabel
    Friend WithEvents Label3 As Mirera.BLabel
    Friend WithEvents btNextStep1 As Mirera.BButton
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents btCancel1 As Mirera.BButton
    Friend WithEvents btNextStep2 As Mirera.BButton
    Friend WithEvents btCancel2 As Mirera.BButton
    Friend WithEvents btCancel3 As Mirera.BButton
    Friend WithEvents lvParts As Mirera.EditableListView
    Friend WithEvents btBrowse As Mirera.BButton
    Friend WithEvents rbUpdatePrice As Mirera.BRadioButton
    Friend WithEvents rbUpdatePricesAddParts As Mirera.BRadioButton
    Friend WithEvents tbFilePath As Mirera.BTextBox
    Friend WithEvents rbUpdateAllAddParts As Mirera.BRadioButton
    Friend WithEvents BLabel4 As Mirera.BLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btPrevStep2 As Mirera.BButton
    Friend WithEvents rbPartsPresented As Mirera.BRadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbPreferences As Mirera.BTextBox
    Friend WithEvents btSelectAll As Mirera.BButton
    Friend WithEvents tbUnselectAll As Mirera.BButton
    Friend WithEvents rbPartsAlphabetically As Mirera.BRadioButton
    Friend WithEvents lbStep3 As Mirera.BLabel
    Friend WithEvents pnStepFinish As System.Windows.Forms.Panel
    Friend WithEvents btImport As Mirera.BButton
    Friend WithEvents tbResults As Mirera.BTextBox
    Friend WithEvents btFinish As Mirera.BButton
    Friend WithEvents BLabel3 As Mirera.BLabel
    Friend WithEvents lbStepNumber1 As Mirera.BLabel
    Friend WithEvents lbStepNumber2 As Mirera.BLabel
    Friend WithEvents lbStepNumber3 As Mirera.BLabel
    Friend WithEvents lbStepNumber4 As Mirera.BLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbCategoriesAlphabetically As Mirera.BRadioButton
    Friend WithEvents rbCategoriesPresented As Mirera.BRadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ImportWizardForm))
        Me.pnStep1 = New System.Windows.Forms.Panel
        Me.lbStepNumber1 = New Mirera.BLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.rbPartsAlphabetically = New Mirera.BRadioButton
        Me.rbPartsPresented = New Mirera.BRadioButton
        Me.BLabel4 = New Mirera.BLabel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.rbCategoriesAlphabetically = New Mirera.BRadioButton
        Me.rbCategoriesPresented = New Mirera.BRadioButton
        Me.BLabel2 = New Mirera.BLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbUpdateAllAddParts = New Mirera.BRadioButton
        Me.rbUpdatePricesAddParts = New Mirera.BRadioButton
        Me.rbUpdatePrice = New Mirera.BRadioButton
        Me.BLabel1 = New Mirera.BLabel
        Me.btNextStep1 = New Mirera.BButton
        Me.btCancel1 = New Mirera.BButton
        Me.Label2 = New Mirera.BLabel
        Me.lbWelcome = New Mirera.BLabel
        Me.tbFilePath = New Mirera.BTextBox
        Me.btBrowse = New Mirera.BButton
        Me.pnStep2 = New System.Windows.Forms.Panel
        Me.lbStepNumber2 = New Mirera.BLabel
        Me.tbUnselectAll = New Mirera.BButton
        Me.btSelectAll = New Mirera.BButton
        Me.lvParts = New Mirera.EditableListView
        Me.btPrevStep1 = New Mirera.BButton
        Me.Label3 = New Mirera.BLabel
        Me.btNextStep2 = New Mirera.BButton
        Me.btCancel2 = New Mirera.BButton
        Me.pnStep3 = New System.Windows.Forms.Panel
        Me.lbStepNumber3 = New Mirera.BLabel
        Me.tbPreferences = New Mirera.BTextBox
        Me.btPrevStep2 = New Mirera.BButton
        Me.lbStep3 = New Mirera.BLabel
        Me.btImport = New Mirera.BButton
        Me.btCancel3 = New Mirera.BButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.pnStepFinish = New System.Windows.Forms.Panel
        Me.lbStepNumber4 = New Mirera.BLabel
        Me.BLabel3 = New Mirera.BLabel
        Me.tbResults = New Mirera.BTextBox
        Me.btFinish = New Mirera.BButton
        Me.pnStep1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnStep2.SuspendLayout()
        Me.pnStep3.SuspendLayout()
        Me.pnStepFinish.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnStep1
        '
        Me.pnStep1.AutoScroll = True
        Me.pnStep1.Controls.Add(Me.lbStepNumber1)
        Me.pnStep1.Controls.Add(Me.GroupBox1)
        Me.pnStep1.Controls.Add(Me.btNextStep1)
        Me.pnStep1.Controls.Add(Me.btCancel1)
        Me.pnStep1.Controls.Add(Me.Label2)
        Me.pnStep1.Controls.Add(Me.lbWelcome)
        Me.pnStep1.Controls.Add(Me.tbFilePath)
        Me.pnStep1.Controls.Add(Me.btBrowse)
        Me.pnStep1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnStep1.Location = New System.Drawing.Point(0, 0)
        Me.pnStep1.Name = "pnStep1"
        Me.pnStep1.Size = New System.Drawing.Size(542, 390)
        Me.pnStep1.TabIndex = 0
        '
        'lbStepNumber1
        '
        Me.lbStepNumber1.Location = New System.Drawing.Point(16, 64)
        Me.lbStepNumber1.Name = "lbStepNumber1"
        Me.lbStepNumber1.Size = New System.Drawing.Size(56, 15)
        Me.lbStepNumber1.TabIndex = 9
        Me.lbStepNumber1.Text = "Step 1."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.BLabel4)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.BLabel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.BLabel1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(504, 216)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rbPartsAlphabetically)
        Me.Panel3.Controls.Add(Me.rbPartsPresented)
        Me.Panel3.Location = New System.Drawing.Point(256, 56)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(232, 50)
        Me.Panel3.TabIndex = 11
        '
        'rbPartsAlphabetically
        '
        Me.rbPartsAlphabetically.Location = New System.Drawing.Point(8, 26)
        Me.rbPartsAlphabetically.Name = "rbPartsAlphabetically"
        Me.rbPartsAlphabetically.Size = New System.Drawing.Size(112, 21)
        Me.rbPartsAlphabetically.TabIndex = 2
        Me.rbPartsAlphabetically.Text = "Alphabetically"
        '
        'rbPartsPresented
        '
        Me.rbPartsPresented.Checked = True
        Me.rbPartsPresented.Location = New System.Drawing.Point(8, 5)
        Me.rbPartsPresented.Name = "rbPartsPresented"
        Me.rbPartsPresented.Size = New System.Drawing.Size(200, 24)
        Me.rbPartsPresented.TabIndex = 1
        Me.rbPartsPresented.TabStop = True
        Me.rbPartsPresented.Text = "As presented in CSV file"
        '
        'BLabel4
        '
        Me.BLabel4.Location = New System.Drawing.Point(256, 24)
        Me.BLabel4.Name = "BLabel4"
        Me.BLabel4.Size = New System.Drawing.Size(232, 32)
        Me.BLabel4.TabIndex = 10
        Me.BLabel4.Text = "In what order do you want to import new parts?"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rbCategoriesAlphabetically)
        Me.Panel2.Controls.Add(Me.rbCategoriesPresented)
        Me.Panel2.Location = New System.Drawing.Point(8, 56)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(224, 50)
        Me.Panel2.TabIndex = 9
        '
        'rbCategoriesAlphabetically
        '
        Me.rbCategoriesAlphabetically.Location = New System.Drawing.Point(8, 26)
        Me.rbCategoriesAlphabetically.Name = "rbCategoriesAlphabetically"
        Me.rbCategoriesAlphabetically.Size = New System.Drawing.Size(112, 21)
        Me.rbCategoriesAlphabetically.TabIndex = 2
        Me.rbCategoriesAlphabetically.Text = "Alphabetically"
        '
        'rbCategoriesPresented
        '
        Me.rbCategoriesPresented.Checked = True
        Me.rbCategoriesPresented.Location = New System.Drawing.Point(8, 5)
        Me.rbCategoriesPresented.Name = "rbCategoriesPresented"
        Me.rbCategoriesPresented.Size = New System.Drawing.Size(192, 24)
        Me.rbCategoriesPresented.TabIndex = 1
        Me.rbCategoriesPresented.TabStop = True
        Me.rbCategoriesPresented.Text = "As presented in CSV file"
        '
        'BLabel2
        '
        Me.BLabel2.Location = New System.Drawing.Point(8, 24)
        Me.BLabel2.Name = "BLabel2"
        Me.BLabel2.Size = New System.Drawing.Size(224, 32)
        Me.BLabel2.TabIndex = 8
        Me.BLabel2.Text = "In what order do you want to import new categories?"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbUpdateAllAddParts)
        Me.Panel1.Controls.Add(Me.rbUpdatePricesAddParts)
        Me.Panel1.Controls.Add(Me.rbUpdatePrice)
        Me.Panel1.Location = New System.Drawing.Point(8, 132)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 80)
        Me.Panel1.TabIndex = 7
        '
        'rbUpdateAllAddParts
        '
        Me.rbUpdateAllAddParts.Location = New System.Drawing.Point(8, 45)
        Me.rbUpdateAllAddParts.Name = "rbUpdateAllAddParts"
        Me.rbUpdateAllAddParts.Size = New System.Drawing.Size(456, 24)
        Me.rbUpdateAllAddParts.TabIndex = 3
        Me.rbUpdateAllAddParts.Text = "Overwrite all part data for duplicates and add new parts to database."
        '
        'rbUpdatePricesAddParts
        '
        Me.rbUpdatePricesAddParts.Location = New System.Drawing.Point(8, 26)
        Me.rbUpdatePricesAddParts.Name = "rbUpdatePricesAddParts"
        Me.rbUpdatePricesAddParts.Size = New System.Drawing.Size(344, 21)
        Me.rbUpdatePricesAddParts.TabIndex = 2
        Me.rbUpdatePricesAddParts.Text = "Update prices and add new parts to database."
        '
        'rbUpdatePrice
        '
        Me.rbUpdatePrice.Checked = True
        Me.rbUpdatePrice.Location = New System.Drawing.Point(8, 5)
        Me.rbUpdatePrice.Name = "rbUpdatePrice"
        Me.rbUpdatePrice.Size = New System.Drawing.Size(344, 24)
        Me.rbUpdatePrice.TabIndex = 1
        Me.rbUpdatePrice.TabStop = True
        Me.rbUpdatePrice.Text = "Update prices only. Do not add any new parts."
        '
        'BLabel1
        '
        Me.BLabel1.Location = New System.Drawing.Point(8, 116)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(240, 16)
        Me.BLabel1.TabIndex = 6
        Me.BLabel1.Text = "How do you want to import part data?"
        '
        'btNextStep1
        '
        Me.btNextStep1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btNextStep1.Location = New System.Drawing.Point(424, 352)
        Me.btNextStep1.Name = "btNextStep1"
        Me.btNextStep1.Size = New System.Drawing.Size(102, 25)
        Me.btNextStep1.TabIndex = 5
        Me.btNextStep1.Text = "Next Step >"
        '
        'btCancel1
        '
        Me.btCancel1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel1.Location = New System.Drawing.Point(16, 352)
        Me.btCancel1.Name = "btCancel1"
        Me.btCancel1.Size = New System.Drawing.Size(103, 25)
        Me.btCancel1.TabIndex = 4
        Me.btCancel1.Text = "Cancel"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(72, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(440, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Specify source CSV file and import options"
        '
        'lbWelcome
        '
        Me.lbWelcome.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbWelcome.Location = New System.Drawing.Point(16, 8)
        Me.lbWelcome.Name = "lbWelcome"
        Me.lbWelcome.Size = New System.Drawing.Size(504, 46)
        Me.lbWelcome.TabIndex = 2
        '
        'tbFilePath
        '
        Me.tbFilePath.BackColor = System.Drawing.SystemColors.Window
        Me.tbFilePath.Location = New System.Drawing.Point(16, 88)
        Me.tbFilePath.Name = "tbFilePath"
        Me.tbFilePath.ReadOnly = True
        Me.tbFilePath.Size = New System.Drawing.Size(400, 22)
        Me.tbFilePath.TabIndex = 1
        Me.tbFilePath.Text = ""
        '
        'btBrowse
        '
        Me.btBrowse.Location = New System.Drawing.Point(424, 88)
        Me.btBrowse.Name = "btBrowse"
        Me.btBrowse.Size = New System.Drawing.Size(85, 25)
        Me.btBrowse.TabIndex = 2
        Me.btBrowse.Text = "Browse ..."
        '
        'pnStep2
        '
        Me.pnStep2.AutoScroll = True
        Me.pnStep2.Controls.Add(Me.lbStepNumber2)
        Me.pnStep2.Controls.Add(Me.tbUnselectAll)
        Me.pnStep2.Controls.Add(Me.btSelectAll)
        Me.pnStep2.Controls.Add(Me.lvParts)
        Me.pnStep2.Controls.Add(Me.btPrevStep1)
        Me.pnStep2.Controls.Add(Me.Label3)
        Me.pnStep2.Controls.Add(Me.btNextStep2)
        Me.pnStep2.Controls.Add(Me.btCancel2)
        Me.pnStep2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnStep2.Location = New System.Drawing.Point(0, 0)
        Me.pnStep2.Name = "pnStep2"
        Me.pnStep2.Size = New System.Drawing.Size(542, 390)
        Me.pnStep2.TabIndex = 1
        '
        'lbStepNumber2
        '
        Me.lbStepNumber2.Location = New System.Drawing.Point(16, 8)
        Me.lbStepNumber2.Name = "lbStepNumber2"
        Me.lbStepNumber2.Size = New System.Drawing.Size(49, 15)
        Me.lbStepNumber2.TabIndex = 12
        Me.lbStepNumber2.Text = "Step 2."
        '
        'tbUnselectAll
        '
        Me.tbUnselectAll.Location = New System.Drawing.Point(104, 304)
        Me.tbUnselectAll.Name = "tbUnselectAll"
        Me.tbUnselectAll.Size = New System.Drawing.Size(88, 25)
        Me.tbUnselectAll.TabIndex = 3
        Me.tbUnselectAll.Text = "Unselect All"
        '
        'btSelectAll
        '
        Me.btSelectAll.Location = New System.Drawing.Point(16, 304)
        Me.btSelectAll.Name = "btSelectAll"
        Me.btSelectAll.Size = New System.Drawing.Size(80, 25)
        Me.btSelectAll.TabIndex = 2
        Me.btSelectAll.Text = "Select All"
        '
        'lvParts
        '
        Me.lvParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvParts.BackColor = System.Drawing.SystemColors.Window
        Me.lvParts.CheckBoxes = True
        Me.lvParts.FullRowSelect = True
        Me.lvParts.GridLines = True
        Me.lvParts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvParts.Location = New System.Drawing.Point(16, 30)
        Me.lvParts.Name = "lvParts"
        Me.lvParts.Size = New System.Drawing.Size(510, 258)
        Me.lvParts.TabIndex = 1
        Me.lvParts.View = System.Windows.Forms.View.Details
        '
        'btPrevStep1
        '
        Me.btPrevStep1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPrevStep1.Location = New System.Drawing.Point(312, 352)
        Me.btPrevStep1.Name = "btPrevStep1"
        Me.btPrevStep1.Size = New System.Drawing.Size(103, 25)
        Me.btPrevStep1.TabIndex = 4
        Me.btPrevStep1.Text = "< Prev Step"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(64, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(405, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Choose parts you want to import to the application database"
        '
        'btNextStep2
        '
        Me.btNextStep2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btNextStep2.Location = New System.Drawing.Point(424, 352)
        Me.btNextStep2.Name = "btNextStep2"
        Me.btNextStep2.Size = New System.Drawing.Size(102, 25)
        Me.btNextStep2.TabIndex = 6
        Me.btNextStep2.Text = "Next Step >"
        '
        'btCancel2
        '
        Me.btCancel2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel2.Location = New System.Drawing.Point(16, 352)
        Me.btCancel2.Name = "btCancel2"
        Me.btCancel2.Size = New System.Drawing.Size(103, 25)
        Me.btCancel2.TabIndex = 5
        Me.btCancel2.Text = "Cancel"
        '
        'pnStep3
        '
        Me.pnStep3.AutoScroll = True
        Me.pnStep3.Controls.Add(Me.lbStepNumber3)
        Me.pnStep3.Controls.Add(Me.tbPreferences)
        Me.pnStep3.Controls.Add(Me.btPrevStep2)
        Me.pnStep3.Controls.Add(Me.lbStep3)
        Me.pnStep3.Controls.Add(Me.btImport)
        Me.pnStep3.Controls.Add(Me.btCancel3)
        Me.pnStep3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnStep3.Location = New System.Drawing.Point(0, 0)
        Me.pnStep3.Name = "pnStep3"
        Me.pnStep3.Size = New System.Drawing.Size(542, 390)
        Me.pnStep3.TabIndex = 2
        '
        'lbStepNumber3
        '
        Me.lbStepNumber3.Location = New System.Drawing.Point(16, 8)
        Me.lbStepNumber3.Name = "lbStepNumber3"
        Me.lbStepNumber3.Size = New System.Drawing.Size(49, 15)
        Me.lbStepNumber3.TabIndex = 14
        Me.lbStepNumber3.Text = "Step 3."
        '
        'tbPreferences
        '
        Me.tbPreferences.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPreferences.BackColor = System.Drawing.SystemColors.Window
        Me.tbPreferences.Location = New System.Drawing.Point(16, 32)
        Me.tbPreferences.Multiline = True
        Me.tbPreferences.Name = "tbPreferences"
        Me.tbPreferences.ReadOnly = True
        Me.tbPreferences.Size = New System.Drawing.Size(510, 224)
        Me.tbPreferences.TabIndex = 1
        Me.tbPreferences.Text = ""
        '
        'btPrevStep2
        '
        Me.btPrevStep2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPrevStep2.Location = New System.Drawing.Point(312, 352)
        Me.btPrevStep2.Name = "btPrevStep2"
        Me.btPrevStep2.Size = New System.Drawing.Size(103, 25)
        Me.btPrevStep2.TabIndex = 2
        Me.btPrevStep2.Text = "< Prev Step"
        '
        'lbStep3
        '
        Me.lbStep3.Location = New System.Drawing.Point(64, 8)
        Me.lbStep3.Name = "lbStep3"
        Me.lbStep3.Size = New System.Drawing.Size(448, 16)
        Me.lbStep3.TabIndex = 9
        Me.lbStep3.Text = "Check your preferences and press Import button to complete the operation"
        '
        'btImport
        '
        Me.btImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btImport.Location = New System.Drawing.Point(424, 352)
        Me.btImport.Name = "btImport"
        Me.btImport.Size = New System.Drawing.Size(102, 25)
        Me.btImport.TabIndex = 4
        Me.btImport.Text = "Import"
        '
        'btCancel3
        '
        Me.btCancel3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel3.Location = New System.Drawing.Point(16, 352)
        Me.btCancel3.Name = "btCancel3"
        Me.btCancel3.Size = New System.Drawing.Size(103, 25)
        Me.btCancel3.TabIndex = 3
        Me.btCancel3.Text = "Cancel"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "CSV Files (*.csv)|*.csv"
        '
        'pnStepFinish
        '
        Me.pnStepFinish.AutoScroll = True
        Me.pnStepFinish.Controls.Add(Me.lbStepNumber4)
        Me.pnStepFinish.Controls.Add(Me.BLabel3)
        Me.pnStepFinish.Controls.Add(Me.tbResults)
        Me.pnStepFinish.Controls.Add(Me.btFinish)
        Me.pnStepFinish.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnStepFinish.Location = New System.Drawing.Point(0, 0)
        Me.pnStepFinish.Name = "pnStepFinish"
        Me.pnStepFinish.Size = New System.Drawing.Size(542, 390)
        Me.pnStepFinish.TabIndex = 14
        '
        'lbStepNumber4
        '
        Me.lbStepNumber4.Location = New System.Drawing.Point(16, 8)
        Me.lbStepNumber4.Name = "lbStepNumber4"
        Me.lbStepNumber4.Size = New System.Drawing.Size(49, 15)
        Me.lbStepNumber4.TabIndex = 15
        Me.lbStepNumber4.Text = "Finish."
        '
        'BLabel3
        '
        Me.BLabel3.Location = New System.Drawing.Point(64, 8)
        Me.BLabel3.Name = "BLabel3"
        Me.BLabel3.Size = New System.Drawing.Size(392, 16)
        Me.BLabel3.TabIndex = 14
        Me.BLabel3.Text = "Import results"
        '
        'tbResults
        '
        Me.tbResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbResults.BackColor = System.Drawing.SystemColors.Window
        Me.tbResults.Location = New System.Drawing.Point(16, 32)
        Me.tbResults.Multiline = True
        Me.tbResults.Name = "tbResults"
        Me.tbResults.ReadOnly = True
        Me.tbResults.Size = New System.Drawing.Size(510, 152)
        Me.tbResults.TabIndex = 1
        Me.tbResults.Text = ""
        '
        'btFinish
        '
        Me.btFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btFinish.Location = New System.Drawing.Point(424, 352)
        Me.btFinish.Name = "btFinish"
        Me.btFinish.Size = New System.Drawing.Size(102, 25)
        Me.btFinish.TabIndex = 2
        Me.btFinish.Text = "Finish"
        '
        'ImportWizardForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.CancelButton = Me.btCancel1
        Me.ClientSize = New System.Drawing.Size(542, 390)
        Me.Controls.Add(Me.pnStep3)
        Me.Controls.Add(Me.pnStep2)
        Me.Controls.Add(Me.pnStep1)
        Me.Controls.Add(Me.pnStepFinish)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(550, 350)
        Me.Name = "ImportWizardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnStep1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnStep2.ResumeLayout(False)
        Me.pnStep3.ResumeLayout(False)
        Me.pnStepFinish.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
