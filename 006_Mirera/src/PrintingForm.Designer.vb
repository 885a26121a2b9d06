Imports CrystalDecisions.Windows.Forms

Partial Class PrintingForm
    Inherits PageControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ReportViewer As BCrystalReportViewer
    Friend WithEvents dlgPageSetup As System.Windows.Forms.PageSetupDialog
    Friend WithEvents bnPageSetup As BButton
    Friend WithEvents bnClose As BButtonCloseViewer
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ReportViewer = New BCrystalReportViewer()
        Me.dlgPageSetup = New System.Windows.Forms.PageSetupDialog()
        Me.bnPageSetup = New BButton()
        Me.bnClose = New BButtonCloseViewer()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ReportViewer
        '
        Me.ReportViewer.ActiveViewIndex = -1
        Me.ReportViewer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReportViewer.DisplayBackgroundEdge = False
        Me.ReportViewer.DisplayGroupTree = False
        Me.ReportViewer.EnableDrillDown = False
        Me.ReportViewer.Location = New System.Drawing.Point(8, 8)
        Me.ReportViewer.Name = "ReportViewer"
        Me.ReportViewer.ReportSource = Nothing
        Me.ReportViewer.SelectionFormula = ""
        Me.ReportViewer.ShowCloseButton = False
        Me.ReportViewer.ShowGroupTreeButton = False
        Me.ReportViewer.ShowTextSearchButton = False
        Me.ReportViewer.Size = New System.Drawing.Size(696, 448)
        Me.ReportViewer.TabIndex = 0
        '
        'dlgPageSetup
        '
        Me.dlgPageSetup.AllowOrientation = False
        Me.dlgPageSetup.AllowPaper = False
        '
        'bnPageSetup
        '
        Me.bnPageSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bnPageSetup.Location = New System.Drawing.Point(472, 6)
        Me.bnPageSetup.Name = "bnPageSetup"
        Me.bnPageSetup.Size = New System.Drawing.Size(96, 24)
        Me.bnPageSetup.TabIndex = 1
        Me.bnPageSetup.Text = "Page Setup"
        Me.bnPageSetup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'bnClose
        '
        Me.bnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bnClose.Location = New System.Drawing.Point(584, 6)
        Me.bnClose.Name = "bnClose"
        Me.bnClose.Size = New System.Drawing.Size(120, 24)
        Me.bnClose.TabIndex = 2
        Me.bnClose.Text = "   Close Viewer"
        Me.bnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DataGrid1
        '
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(8, 40)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(144, 392)
        Me.DataGrid1.TabIndex = 3
        Me.DataGrid1.Visible = False
        '
        'PrintingForm
        '
        Me.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.bnClose)
        Me.Controls.Add(Me.bnPageSetup)
        Me.Controls.Add(Me.ReportViewer)
        Me.Name = "PrintingForm"
        Me.Size = New System.Drawing.Size(712, 464)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
