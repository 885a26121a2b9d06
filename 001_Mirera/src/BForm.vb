Public Class BForm
    Inherits Form

    Public Id As String
    Public IsLoaded As Boolean = False

    Public Sub New()
        MyBase.New()

        Me.AutoScroll = True
        ' Colors come from the skin in the constructor with no design-mode check, so the skin is
        ' read in the designer too.
        AutoScale = False
        Me.ForeColor = Skin.GetColor("General", "TextColor", "", "")
        Me.BackColor = Skin.GetColor("General", "BackColor", "", "")

        'set appearance properties here.
        Me.Font = New Font("Arial", 9.75!, FontStyle.Regular, GraphicsUnit.Point)
    End Sub

    ''' <summary>
    ''' Outside design mode the skin font replaces any font set on the form, including the
    ''' constructor's Arial.
    ''' </summary>
    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        If Not Globals.IsDesignMode Then
            Me.Font = Skin.GetFont("General", "Font", "", "")
        End If
        MyBase.OnFontChanged(e)
    End Sub

#Region "Load"

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        IsLoaded = True

        MyBase.OnLoad(e)
    End Sub

#End Region

End Class
