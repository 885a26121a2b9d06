Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The estimate report over the ProjectStandardDataset tables. Its "Project Info" subreport shows
''' the project's title (Field1) and description (Field2).
''' </summary>
Public Class ProjectStandard
    Inherits ReportClass

    Private Class ProjectInfo
        Inherits ReportClass

        Public Sub New()
            AddSection(New FieldObject("Field1", 0, 10800), New FieldObject("Field2", 0, 10800))
        End Sub
    End Class

    Public Sub New()
        AddSection(New TextObject("ReportTitle", 0, 10800))
        AddSubreport("Project Info", New ProjectInfo)
        AddSection(New FieldObject("Category", 0, 2700), New FieldObject("Description", 2700, 5400), New FieldObject("Total", 8100, 2700))
    End Sub

End Class
