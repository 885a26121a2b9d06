Partial Public Class FormalForm
    Inherits ProposalBaseForm

End Class
