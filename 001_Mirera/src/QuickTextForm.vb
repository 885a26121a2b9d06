Partial Public Class QuickTextForm : Inherits Mirera.PageControl

    ''' <summary>
    ''' Shared, so one value holds across every QuickTextForm instance.
    ''' </summary>
    Public Shared CategoryId As String
    Dim ItemsTable As DBManager.SingleDataTable
    Dim caller As ProposalBaseForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Takes whichever page is active when this form is constructed, so it must be created
        ' while a proposal page is showing.
        caller = Navigator.ActivePage
        ' With no active page, the constructor returns early and PersistAs is left unset.
        ' Otherwise PersistAs gets the caller's runtime type, for example PreliminaryForm.
        If caller Is Nothing Then
            Exit Sub
        Else
            'persist as Item Type (Preliminary, Formal, Subcontractor)
            Me.PersistAs = caller.GetType
        End If
    End Sub

End Class
