Imports System.Drawing
Imports System.Collections
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Restyles and resizes a Crystal Reports document and its subreports. The constructor records
''' the report and the text style it was built with. SetStyle shifts the font size of each field
''' and text object by the change in body text size and picks header styles by how far an object
''' sits above the body size. SetFormat applies page margins and stretches object widths and
''' positions by the change in printable width. Both walk into subreports and refresh them, and
''' SetReportDataSource gives the same data to the main report and each subreport.
''' </summary>
Public Class CrystalReportStyler

    ''' <summary>
    ''' Multiplier from PageSettings margins, which are in hundredths of an inch, to report
    ''' margins; a margin of 100, one inch, becomes 1400.
    ''' </summary>
    Public Const TwipsInInch As Integer = 1440
    Public Const MarginsInInch As Integer = 14

    ''' <summary>
    ''' Font and color pair used both for the body text style and for the style worked out for
    ''' each object.
    ''' </summary>
    Public Class TextAppearance
        Public Font As Font
        Public Color As Color
        Public Sub New(ByVal textFont As Font, ByVal textColor As Color)
            Me.Font = textFont
            Me.Color = textColor
        End Sub
    End Class

    ''' <summary>
    ''' GetObjectStyle works from the size difference between these two, so SetStyle moves the
    ''' current style to the previous one before it restyles.
    ''' </summary>
    Private TextPrevStyle As TextAppearance
    Private TextCurStyle As TextAppearance
    Private ReportDoc As ReportDocument

    ''' <summary>
    ''' textNativeStyle should describe the report's existing body text, since the first
    ''' SetStyle measures its size change from it.
    ''' </summary>
    Public Sub New(ByVal report As ReportDocument, ByVal textNativeStyle As TextAppearance)
        If textNativeStyle Is Nothing Or report Is Nothing Then
            Throw New ArgumentNullException("", "At least one parameter is Nothing")
        Else
            ReportDoc = report
            TextCurStyle = textNativeStyle
        End If
    End Sub

    ''' <summary>
    ''' Reads the printable width before the margins are applied and divides the new width by
    ''' it. Example: a width of 10800 before and 9720 after gives a delta of 0.9, so an object
    ''' at Left 1000 with Width 2000 moves to Left 900 with Width 1800.
    ''' </summary>
    Public Sub SetFormat(ByVal setup As PageSettings)
        Dim curMargin As Margins = setup.Margins
        Dim reportMargins As PageMargins
        Dim delta As Double = ReportDoc.PrintOptions.PageContentWidth

        Dim configMargins As Hashtable
        Dim configPrint As Hashtable

        reportMargins = ReportDoc.PrintOptions.PageMargins
        reportMargins.leftMargin = curMargin.Left * MarginsInInch
        reportMargins.topMargin = curMargin.Top * MarginsInInch
        reportMargins.rightMargin = curMargin.Right * MarginsInInch
        reportMargins.bottomMargin = curMargin.Bottom * MarginsInInch

        ' Writes the margins in inches into the ReportOptions Margins table held by the
        ' config, so 75 becomes 0.75; nothing is saved to disk here.
        configPrint = Globals.Config.Item("ReportOptions")
        configMargins = configPrint.Item("Margins")

        configMargins("Left") = curMargin.Left / 100
        configMargins("Right") = curMargin.Right / 100
        configMargins("Top") = curMargin.Top / 100
        configMargins("Bottom") = curMargin.Bottom / 100

        ' This must happen before PageContentWidth is read again, because the ratio needs the
        ' new width.
        ReportDoc.PrintOptions.ApplyPageMargins(reportMargins)

        delta = ReportDoc.PrintOptions.PageContentWidth / delta
        FixReportWidth(ReportDoc, delta)
        ReportDoc.Refresh()
    End Sub

    ''' <summary>
    ''' headers gives fixed styles by whole points above the body size: index 0 for objects at
    ''' body size, index 1 for objects one point larger, and so on. items is looked up by
    ''' subreport object name to give each subreport its own table.
    ''' </summary>
    Public Sub SetStyle(ByVal text As TextAppearance, ByVal headers() As TextAppearance, ByVal items As Hashtable)
        If text Is Nothing Then
            Throw New ArgumentNullException("", "At least one parameter is Nothing")
        Else
            TextPrevStyle = TextCurStyle
            TextCurStyle = text
            SetReportDocStyle(ReportDoc, headers, items)
        End If
    End Sub


    ''' <summary>
    ''' Scales the horizontal position and width of field, text and subreport objects. It
    ''' recurses into each subreport with the same factor so that nested content keeps its
    ''' proportions; other object kinds are left as they are.
    ''' </summary>
    Private Sub FixReportWidth(ByVal report As ReportDocument, ByVal delta As Double)
        Dim tempReport As ReportDocument
        For Each obj As ReportObject In report.ReportDefinition.ReportObjects
            If TypeOf obj Is FieldObject Then
                With CType(obj, FieldObject)
                    .Width *= delta
                    .Left *= delta
                End With
            ElseIf TypeOf obj Is TextObject Then
                With CType(obj, TextObject)
                    .Width *= delta
                    .Left *= delta
                End With
            ElseIf TypeOf obj Is SubreportObject Then
                With CType(obj, SubreportObject)
                    .Width *= delta
                    .Left *= delta
                    tempReport = report.OpenSubreport(.SubreportName)
                    FixReportWidth(tempReport, delta)
                    tempReport.Refresh()
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each subreport object on the main report is opened and given the same data, then
    ''' refreshed.
    ''' </summary>
    Public Sub SetReportDataSource(ByVal data As Object)
        ReportDoc.SetDataSource(data)
        Dim tempReport As ReportDocument

        For Each obj As ReportObject In ReportDoc.ReportDefinition.ReportObjects
            If TypeOf obj Is SubreportObject Then
                With CType(obj, SubreportObject)
                    tempReport = ReportDoc.OpenSubreport(.SubreportName)
                    tempReport.SetDataSource(data)
                    tempReport.Refresh()
                End With
            End If
        Next
    End Sub

    Private Sub SetReportDocStyle(ByVal report As ReportDocument, ByVal headers() As TextAppearance, ByVal items As Hashtable)
        Dim obj As ReportObject
        Dim objWidth As Integer
        Dim itemStyle As TextAppearance
        Dim itemField As FieldObject
        Dim itemText As TextObject
        Dim tempReport As ReportDocument
        Dim tempTable As Hashtable
        Dim tempObject As SubreportObject

        For Each obj In report.ReportDefinition.ReportObjects
            objWidth = obj.Width ' keep the width of the field, which might change
            If TypeOf obj Is FieldObject Then
                itemField = CType(obj, FieldObject)
                itemStyle = New TextAppearance(itemField.Font, itemField.Color)
                itemStyle = GetObjectStyle(itemStyle, headers, items)
                itemField.ApplyFont(itemStyle.Font)
                itemField.Color = itemStyle.Color
                itemField.Width = objWidth
            ElseIf TypeOf obj Is TextObject Then
                itemText = CType(obj, TextObject)
                itemStyle = New TextAppearance(itemText.Font, itemText.Color)
                itemStyle = GetObjectStyle(itemStyle, headers, items)
                itemText.ApplyFont(itemStyle.Font)
                itemText.Color = itemStyle.Color
                itemText.Width = objWidth
            ElseIf TypeOf obj Is SubreportObject Then
                tempObject = CType(obj, SubreportObject)
                tempReport = report.OpenSubreport(tempObject.SubreportName)
                ' With no items table, each subreport gets the headers alone; otherwise it
                ' gets the entry stored under the subreport object's name, which may be
                ' Nothing.
                If items Is Nothing Then
                    SetReportDocStyle(tempReport, headers, Nothing)
                Else
                    tempTable = items(obj.Name)
                    SetReportDocStyle(tempReport, headers, tempTable)
                End If
                tempReport.Refresh()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shifts the object's size by the change in body size, then measures how far it sits above
    ''' the new body size. Example: the body goes from 10 to 12 pt, so a 14 pt header becomes 16
    ''' pt, four above the body. With five or more header definitions it takes headers(4);
    ''' otherwise it gets a 16 pt font in the body's family with its own style and the body
    ''' color. Objects smaller than the body always get the computed font.
    ''' </summary>
    Private Function GetObjectStyle(ByVal curObjectStyle As TextAppearance, ByVal headerDefinitions() As TextAppearance, ByVal item As Hashtable) As TextAppearance
        Dim delta As Single = TextCurStyle.Font.SizeInPoints - TextPrevStyle.Font.SizeInPoints
        Dim newSize As Single = curObjectStyle.Font.SizeInPoints + delta
        Dim deltaIndex As Single = newSize - TextCurStyle.Font.SizeInPoints
        If deltaIndex >= 0 AndAlso Not headerDefinitions Is Nothing Then
            If headerDefinitions.Length > CInt(deltaIndex) Then Return headerDefinitions(deltaIndex)
        End If
        Dim measured As New Font(TextCurStyle.Font.FontFamily, newSize, curObjectStyle.Font.Style, GraphicsUnit.Point)
        Return New TextAppearance(measured, TextCurStyle.Color)
    End Function

End Class
