''' <summary>
''' List box subclass adding nothing beyond the base constructor.
''' </summary>
Public Class BListBox
    Inherits System.Windows.Forms.ListBox

    Public Sub New()
        MyBase.New()
    End Sub

End Class
