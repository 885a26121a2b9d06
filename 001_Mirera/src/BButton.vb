Public Class BButton
    Inherits Button


    Public Sub New()
        MyBase.New()
    End Sub

End Class


''' <summary>
''' Shows the skin's ButtonNew image, loaded when the button is constructed.
''' </summary>
Public Class BButtonNew
    Inherits BButton

    Public Sub New()
        MyBase.New()
        Me.Image = Skin.GetImage("Controls", "ButtonNew", "", "")
    End Sub

End Class

''' <summary>
''' Shows the skin's ButtonAddLarge image, loaded when the button is constructed.
''' </summary>
Public Class BButtonNewLarge
    Inherits BButton

    Public Sub New()
        MyBase.New()
        Me.Image = Skin.GetImage("Controls", "ButtonAddLarge", "", "")
    End Sub

End Class
