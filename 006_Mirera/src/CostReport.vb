Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The cost status report: the projects with their payments to date and payment history.
''' </summary>
Public Class CostReport
    Inherits ReportClass

    Public Sub New()
        AddSection(New TextObject("ReportTitle", 0, 10800), New FieldObject("ReportDate", 7200, 3600))
        AddSection(New FieldObject("Title", 0, 5400), New FieldObject("Total", 5400, 2700), New FieldObject("PaidToDate", 8100, 2700))
        AddSection(New FieldObject("DateReceived", 0, 2700), New FieldObject("Amount", 2700, 2700), New FieldObject("Comment", 5400, 5400))
    End Sub

End Class
