' A page control that runs the base constructor, then InitializeComponent.
Partial Public Class CostStatusForm
    Inherits PageControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub


End Class
