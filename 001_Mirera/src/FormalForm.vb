' Constructs the page by passing ViewTypes.Formal to the base constructor.
Partial Public Class FormalForm

    Public Sub New()
        MyBase.New(ViewTypes.Formal)
    End Sub

End Class
