Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The master parts list. Its PartList subreport has a header section (0) and a details section
''' (2) with the same columns: category, title, then the optional columns in the order of the
''' MasterListDataset Options columns that show them.
''' </summary>
Public Class MasterListReport
    Inherits ReportClass

    Private Class PartList
        Inherits ReportClass

        Public Sub New()
            AddSection(New TextObject("CategoryHeader", 0, 2000), New TextObject("TitleHeader", 2000, 3000), New TextObject("UnitTypeHeader", 5000, 900), _
                       New TextObject("MatMultHeader", 5900, 900), New TextObject("HrsUnitHeader", 6800, 900), New TextObject("HLRHeader", 7700, 600), _
                       New TextObject("CostHeader", 8300, 1200), New TextObject("CodeNumHeader", 9500, 1300))
            AddSection(New FieldObject("Category", 0, 10800))
            AddSection(New FieldObject("CategoryId", 0, 2000), New FieldObject("Title", 2000, 3000), New FieldObject("UnitType", 5000, 900), _
                       New FieldObject("MatMult", 5900, 900), New FieldObject("HrsUnit", 6800, 900), New FieldObject("HLR", 7700, 600), _
                       New FieldObject("Cost", 8300, 1200), New FieldObject("CodeNum", 9500, 1300))
        End Sub
    End Class

    Public Sub New()
        AddSection(New TextObject("ReportTitle", 0, 10800))
        AddSubreport("PartList", New PartList)
    End Sub

End Class
