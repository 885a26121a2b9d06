Partial Class TimeCardTotalsForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents slHeader As Mirera.BLabel
    Friend WithEvents lvTotals As System.Windows.Forms.ListView
    Friend WithEvents bnViewReport As Mirera.BButtonViewReport
    Friend WithEvents bnClose As Mirera.BButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.slHeader = New Mirera.BLabel
        Me.lvTotals = New System.Windows.Forms.ListView
        Me.bnViewReport = New Mirera.BButtonViewReport
        Me.bnClose = New Mirera.BButton
        Me.SuspendLayout()
        '
        'slHeader
        '
        Me.slHeader.Location = New System.Drawing.Point(16, 16)
        Me.slHeader.Name = "slHeader"
        Me.slHeader.Size = New System.Drawing.Size(400, 24)
        Me.slHeader.Text = "Time Card Totals"
        '
        'lvTotals
        '
        Me.lvTotals.Columns.Add("Time Card Category", 180, HorizontalAlignment.Left)
        Me.lvTotals.Columns.Add("Labor Hours", 90, HorizontalAlignment.Right)
        Me.lvTotals.Columns.Add("Rough-in Hours", 100, HorizontalAlignment.Right)
        Me.lvTotals.Columns.Add("Finish Hours", 90, HorizontalAlignment.Right)
        Me.lvTotals.Columns.Add("Total Hours", 90, HorizontalAlignment.Right)
        Me.lvTotals.FullRowSelect = True
        Me.lvTotals.Location = New System.Drawing.Point(16, 48)
        Me.lvTotals.Name = "lvTotals"
        Me.lvTotals.Size = New System.Drawing.Size(560, 240)
        Me.lvTotals.TabIndex = 0
        Me.lvTotals.View = System.Windows.Forms.View.Details
        '
        'bnViewReport
        '
        Me.bnViewReport.Location = New System.Drawing.Point(16, 304)
        Me.bnViewReport.Name = "bnViewReport"
        Me.bnViewReport.Size = New System.Drawing.Size(104, 25)
        Me.bnViewReport.TabIndex = 1
        Me.bnViewReport.Text = "View Report"
        '
        'bnClose
        '
        Me.bnClose.Location = New System.Drawing.Point(136, 304)
        Me.bnClose.Name = "bnClose"
        Me.bnClose.Size = New System.Drawing.Size(80, 25)
        Me.bnClose.TabIndex = 2
        Me.bnClose.Text = "Close"
        '
        'TimeCardTotalsForm
        '
        Me.Controls.Add(Me.slHeader)
        Me.Controls.Add(Me.lvTotals)
        Me.Controls.Add(Me.bnViewReport)
        Me.Controls.Add(Me.bnClose)
        Me.Name = "TimeCardTotalsForm"
        Me.Size = New System.Drawing.Size(600, 344)
        Me.ResumeLayout(False)
    End Sub

End Class
