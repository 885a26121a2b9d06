''' <summary>
''' A proposal page built by ProposalBaseForm in its Subcontractor view.
''' </summary>
Public Class SubcontractorForm
    Inherits ProposalBaseForm

    Public Sub New()
        MyBase.New(ProposalBaseForm.ViewTypes.Subcontractor)

    End Sub

End Class
