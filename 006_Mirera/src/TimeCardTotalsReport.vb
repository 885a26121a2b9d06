Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The time card totals report: the loaded project's hours per time card category.
''' </summary>
Public Class TimeCardTotalsReport
    Inherits ReportClass

    Public Sub New()
        AddSection(New TextObject("ReportTitle", 0, 10800), New FieldObject("ReportDate", 7200, 3600))
        AddSection(New FieldObject("Category", 0, 5400), New FieldObject("RoughHours", 5400, 1800), New FieldObject("FinishHours", 7200, 1800), New FieldObject("TotalHours", 9000, 1800))
    End Sub

End Class
