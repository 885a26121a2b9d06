''' <summary>
''' An empty page whose constructor only runs the designer's blank layout.
''' </summary>
Public Class PartCategoriesForm
    Inherits PageControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

End Class
