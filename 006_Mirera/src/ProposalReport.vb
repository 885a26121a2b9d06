Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The proposal report (Preliminary, Formal and Subcontractor) over the ProposalDataset tables.
''' </summary>
Public Class ProposalReport
    Inherits ReportClass

    Public Sub New()
        AddSection(New TextObject("ReportTitle", 0, 10800), New FieldObject("ReportDate", 7200, 3600))
        AddSection(New TextObject("ProjectsSectionTitle", 0, 10800), New FieldObject("Title", 0, 7200), New FieldObject("Total", 7200, 3600))
        AddSection(New FieldObject("Description", 0, 10800))
    End Sub

End Class
