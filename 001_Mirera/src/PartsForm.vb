''' <summary>
''' A blank page whose constructor only runs the designer layout.
''' </summary>
Public Class PartsForm
    Inherits PageControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

End Class
