''' <summary>
''' Fixes the view type to Preliminary, so this page can be created with no argument.
''' </summary>
Public Class PreliminaryForm : Inherits ProposalBaseForm

    Sub New()
        MyBase.New(ProposalBaseForm.ViewTypes.Preliminary)
    End Sub

End Class
