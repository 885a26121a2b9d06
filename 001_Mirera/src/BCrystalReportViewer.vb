Imports CrystalDecisions.Windows.Forms

Public Class BCrystalReportViewer
    Inherits CrystalReportViewer

    ''' <summary>
    ''' Takes its font and background color from the skin's General section as soon as it is
    ''' constructed.
    ''' </summary>
    Sub New()
        MyBase.New()

        'set appearance properties here.
        Me.Font = Skin.GetFont("General", "Font", "", "")
        Me.BackColor = Skin.GetColor("General", "BackColor", "", "")

    End Sub

End Class
