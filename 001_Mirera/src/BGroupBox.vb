''' <summary>
''' Group box subclass whose only member is a base-calling constructor.
''' </summary>
Public Class BGroupBox : Inherits System.Windows.Forms.GroupBox
    Public Sub New()
        MyBase.New()
    End Sub
End Class
