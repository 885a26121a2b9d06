''' <summary>
''' Scrollable panel coloured from the skin's general text and back colours, with public Id and
''' Title strings.
''' </summary>
Public Class Page : Inherits System.Windows.Forms.Panel

    Public Id, Title As String

    Public Sub New()
        MyBase.New()

        Me.AutoScroll = True
        Me.ForeColor = Skin.GetColor("General", "TextColor", "", "")
        Me.BackColor = Skin.GetColor("General", "BackColor", "", "")
    End Sub

End Class
