Imports System.Data.OleDb

Partial Public Class TimeCardTotalsForm
    Inherits PageControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        PersistAs = GetType(ProjectStandardForm)
    End Sub

End Class
