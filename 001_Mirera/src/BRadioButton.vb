Imports System.Windows.Forms
''' <summary>
''' Radio button subclass whose only member is a base-calling constructor.
''' </summary>
Public Class BRadioButton : Inherits RadioButton
    Public Sub New()
        MyBase.New()
    End Sub
End Class
