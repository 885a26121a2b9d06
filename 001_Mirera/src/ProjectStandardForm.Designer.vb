Partial Class ProjectStandardForm
    Inherits PageControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnMama As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnMama = New System.Windows.Forms.Panel
        Me.pnMama.Location = New System.Drawing.Point(0, 0)
        Me.pnMama.Name = "pnMama"
        Me.pnMama.TabIndex = 0
        Me.Name = "ProjectStandardForm"
        Me.Size = New System.Drawing.Size(1064, 880)
    End Sub

End Class
