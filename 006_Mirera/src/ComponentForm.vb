Public Class ComponentForm

    Public Shared AltId As Long

    Public Sub New()
        MyBase.New(AltId, ProjectStandardForm.ViewTypes.Component)

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
