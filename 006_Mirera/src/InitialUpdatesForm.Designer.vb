Partial Class InitialUpdatesForm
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbUpdatePricesAddParts As Mirera.BRadioButton
    Friend WithEvents rbUpdatePrice As Mirera.BRadioButton
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents btNextStep1 As Mirera.BButton
    Friend WithEvents btCancel As Mirera.BButton
    Friend WithEvents lbWelcome As Mirera.BLabel
    Friend WithEvents pnStep1 As System.Windows.Forms.Panel
    Friend WithEvents lvParts As EditableListView
    Friend WithEvents pnStepFinish As System.Windows.Forms.Panel
    Friend WithEvents lbStepNumber4 As Mirera.BLabel
    Friend WithEvents BLabel3 As Mirera.BLabel
    Friend WithEvents tbResults As Mirera.BTextBox
    Friend WithEvents btFinish As Mirera.BButton
    Friend WithEvents lbInfo2 As Mirera.BLabel
    Friend WithEvents lbInfo3 As Mirera.BLabel
    Friend WithEvents lbInfo1 As Mirera.BLabel
    Friend WithEvents lbStatus As Mirera.BLabel
    Friend WithEvents tmrStart As System.Windows.Forms.Timer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(InitialUpdatesForm))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbUpdatePricesAddParts = New Mirera.BRadioButton()
        Me.rbUpdatePrice = New Mirera.BRadioButton()
        Me.BLabel1 = New Mirera.BLabel()
        Me.btNextStep1 = New Mirera.BButton()
        Me.btCancel = New Mirera.BButton()
        Me.lbWelcome = New Mirera.BLabel()
        Me.pnStep1 = New System.Windows.Forms.Panel()
        Me.lbStatus = New Mirera.BLabel()
        Me.lbInfo3 = New Mirera.BLabel()
        Me.lbInfo2 = New Mirera.BLabel()
        Me.lbInfo1 = New Mirera.BLabel()
        Me.lvParts = New EditableListView()
        Me.pnStepFinish = New System.Windows.Forms.Panel()
        Me.lbStepNumber4 = New Mirera.BLabel()
        Me.BLabel3 = New Mirera.BLabel()
        Me.tbResults = New Mirera.BTextBox()
        Me.btFinish = New Mirera.BButton()
        Me.tmrStart = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.pnStep1.SuspendLayout()
        Me.pnStepFinish.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbUpdatePricesAddParts, Me.rbUpdatePrice})
        Me.Panel1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Panel1.Location = New System.Drawing.Point(24, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(336, 52)
        Me.Panel1.TabIndex = 11
        Me.Panel1.Visible = False
        '
        'rbUpdatePricesAddParts
        '
        Me.rbUpdatePricesAddParts.Location = New System.Drawing.Point(8, 26)
        Me.rbUpdatePricesAddParts.Name = "rbUpdatePricesAddParts"
        Me.rbUpdatePricesAddParts.Size = New System.Drawing.Size(304, 21)
        Me.rbUpdatePricesAddParts.TabIndex = 2
        Me.rbUpdatePricesAddParts.Text = "Update prices and add new parts to database."
        '
        'rbUpdatePrice
        '
        Me.rbUpdatePrice.Checked = True
        Me.rbUpdatePrice.Location = New System.Drawing.Point(8, 5)
        Me.rbUpdatePrice.Name = "rbUpdatePrice"
        Me.rbUpdatePrice.Size = New System.Drawing.Size(304, 24)
        Me.rbUpdatePrice.TabIndex = 1
        Me.rbUpdatePrice.TabStop = True
        Me.rbUpdatePrice.Text = "Update prices only. Do not add any new parts."
        '
        'BLabel1
        '
        Me.BLabel1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.BLabel1.Location = New System.Drawing.Point(24, 64)
        Me.BLabel1.Name = "BLabel1"
        Me.BLabel1.Size = New System.Drawing.Size(240, 16)
        Me.BLabel1.TabIndex = 10
        Me.BLabel1.Text = "How do you want to import part data?"
        Me.BLabel1.Visible = False
        '
        'btNextStep1
        '
        Me.btNextStep1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btNextStep1.Enabled = False
        Me.btNextStep1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.btNextStep1.Location = New System.Drawing.Point(424, 353)
        Me.btNextStep1.Name = "btNextStep1"
        Me.btNextStep1.Size = New System.Drawing.Size(102, 25)
        Me.btNextStep1.TabIndex = 5
        Me.btNextStep1.Text = "Next Step >"
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.btCancel.Location = New System.Drawing.Point(16, 353)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(103, 25)
        Me.btCancel.TabIndex = 4
        Me.btCancel.Text = "Cancel"
        '
        'lbWelcome
        '
        Me.lbWelcome.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbWelcome.Location = New System.Drawing.Point(16, 8)
        Me.lbWelcome.Name = "lbWelcome"
        Me.lbWelcome.Size = New System.Drawing.Size(504, 46)
        Me.lbWelcome.TabIndex = 2
        '
        'pnStep1
        '
        Me.pnStep1.AutoScroll = True
        Me.pnStep1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbStatus, Me.lbInfo3, Me.lbInfo2, Me.lbInfo1, Me.lvParts, Me.Panel1, Me.BLabel1, Me.btNextStep1, Me.btCancel, Me.lbWelcome})
        Me.pnStep1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnStep1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.pnStep1.Location = New System.Drawing.Point(0, 0)
        Me.pnStep1.Name = "pnStep1"
        Me.pnStep1.Size = New System.Drawing.Size(542, 390)
        Me.pnStep1.TabIndex = 3
        '
        'lbStatus
        '
        Me.lbStatus.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStatus.Location = New System.Drawing.Point(16, 248)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(496, 40)
        Me.lbStatus.TabIndex = 16
        '
        'lbInfo3
        '
        Me.lbInfo3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfo3.Location = New System.Drawing.Point(16, 192)
        Me.lbInfo3.Name = "lbInfo3"
        Me.lbInfo3.Size = New System.Drawing.Size(496, 40)
        Me.lbInfo3.TabIndex = 15
        Me.lbInfo3.Text = "This process will not add any new parts to your database."
        '
        'lbInfo2
        '
        Me.lbInfo2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfo2.Location = New System.Drawing.Point(16, 120)
        Me.lbInfo2.Name = "lbInfo2"
        Me.lbInfo2.Size = New System.Drawing.Size(496, 65)
        Me.lbInfo2.TabIndex = 14
        Me.lbInfo2.Text = "Information such as the Material Multiplier, Hours/Unit, Hourly Labor Rate, Unit " & _
            "Type, Category, Part Description, and Proposal Text will remain unchanged."
        '
        'lbInfo1
        '
        Me.lbInfo1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfo1.Location = New System.Drawing.Point(16, 64)
        Me.lbInfo1.Name = "lbInfo1"
        Me.lbInfo1.Size = New System.Drawing.Size(496, 40)
        Me.lbInfo1.TabIndex = 13
        Me.lbInfo1.Text = "This feature scans a remote server and uses the Supplier Code associated with each" & _
            " of the parts to update the costs."
        '
        'lvParts
        '
        Me.lvParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvParts.BackColor = System.Drawing.SystemColors.Window
        Me.lvParts.CheckBoxes = True
        Me.lvParts.FullRowSelect = True
        Me.lvParts.GridLines = True
        Me.lvParts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvParts.Location = New System.Drawing.Point(104, 160)
        Me.lvParts.Name = "lvParts"
        Me.lvParts.Size = New System.Drawing.Size(88, 64)
        Me.lvParts.TabIndex = 12
        Me.lvParts.View = System.Windows.Forms.View.Details
        Me.lvParts.Visible = False
        '
        'pnStepFinish
        '
        Me.pnStepFinish.AutoScroll = True
        Me.pnStepFinish.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbStepNumber4, Me.BLabel3, Me.tbResults, Me.btFinish})
        Me.pnStepFinish.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnStepFinish.Location = New System.Drawing.Point(0, 0)
        Me.pnStepFinish.Name = "pnStepFinish"
        Me.pnStepFinish.Size = New System.Drawing.Size(542, 390)
        Me.pnStepFinish.TabIndex = 15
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
        Me.tbResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        'tmrStart
        '
        Me.tmrStart.Interval = 45000
        '
        'InitialUpdatesForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(542, 390)
        Me.Controls.Add(Me.pnStep1)
        Me.Controls.Add(Me.pnStepFinish)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(550, 350)
        Me.Name = "InitialUpdatesForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Price Update Wizard"
        Me.Panel1.ResumeLayout(False)
        Me.pnStep1.ResumeLayout(False)
        Me.pnStepFinish.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
