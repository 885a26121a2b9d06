Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Adjusts a loaded ReportDocument and its subreports: margins and widths through SetFormat, fonts
''' and colors through SetStyle, and data through SetReportDataSource.
''' </summary>
Public Class CrystalReportStyler
  Public Const TwipsInInch As Integer = 1440
  ''' <summary>
  ''' Factor applied to each Margins value in SetFormat, so a margin of 50 becomes 700 in the
  ''' report.
  ''' </summary>
  Public Const MarginsInInch As Integer = 14
  ''' <summary>
  ''' Base text style before the last SetStyle. GetObjectStyle measures the font size change against
  ''' it, so it is read only after SetStyle has set it.
  ''' </summary>
  Private TextPrevStyle As TextAppearance
  Private TextCurStyle As TextAppearance
  Private Report As ReportDocument

#Region "   New"
  Public Sub New(ByVal report As ReportDocument, ByVal textNativeStyle As TextAppearance)
    ' Or evaluates both tests, and either Nothing throws before any field is set.
    If textNativeStyle Is Nothing Or report Is Nothing Then
      Throw New ArgumentNullException("", "At least one parameter is Nothing")
    Else
      Me.Report = report
      TextCurStyle = textNativeStyle
    End If
  End Sub
#End Region


#Region "   SetFormat"
  Public Sub SetFormat(ByVal setup As System.Drawing.Printing.PageSettings)
    Dim margin As System.Drawing.Printing.Margins = setup.Margins
    ' Content width before the new margins, kept to compute the scaling ratio.
    Dim originalWidth As Double = Report.PrintOptions.PageContentWidth

    'Apply new margins
    Dim reportMargin As PageMargins = Report.PrintOptions.PageMargins
    reportMargin.leftMargin = margin.Left * MarginsInInch
    reportMargin.topMargin = margin.Top * MarginsInInch
    reportMargin.rightMargin = margin.Right * MarginsInInch
    reportMargin.bottomMargin = margin.Bottom * MarginsInInch

    'update config
    Dim tabl As Hashtable = CType(Config("ReportOptions"), Hashtable)

    Dim tablHsh As Hashtable = CType(tabl("Margins"), Hashtable)
    ' Margins are in hundredths of an inch, so 50 is saved as 0.5 into the Margins table inside
    ' Config's ReportOptions.
    tablHsh("Left") = margin.Left / 100
    tablHsh("Right") = margin.Right / 100
    tablHsh("Top") = margin.Top / 100
    tablHsh("Bottom") = margin.Bottom / 100

    ' The new margins take effect here, after which PageContentWidth reports the changed content
    ' area.
    Report.PrintOptions.ApplyPageMargins(reportMargin)

    ' For example, a content width of 10000 before and 9000 after gives 0.9, so every object's
    ' left and width shrink by a tenth.
    originalWidth = Report.PrintOptions.PageContentWidth / originalWidth

    FixReportWidth(Report, originalWidth)
    Report.Refresh()
  End Sub
#End Region

#Region "   SetStyle"
  Public Sub SetStyle(ByVal text As TextAppearance, ByVal headers() As TextAppearance, ByVal items As Hashtable)
    If text Is Nothing Then Throw New ArgumentNullException("", "At least one parameter is Nothing")

    TextPrevStyle = TextCurStyle
    TextCurStyle = text
    SetReportDocStyle(Report, headers, items)
  End Sub
#End Region

#Region "   FixReportWidth"
  ''' <summary>
  ''' Scales the left and width of field, text and subreport objects by delta, then recurses into
  ''' each subreport with the same ratio. CInt rounds each result.
  ''' </summary>
  Private Sub FixReportWidth(ByVal report As ReportDocument, ByVal delta As Double)
    For Each obj As ReportObject In report.ReportDefinition.ReportObjects
      If TypeOf obj Is FieldObject Then
        Dim fobj As FieldObject = CType(obj, FieldObject)
        fobj.Width = CInt(fobj.Width * delta)
        fobj.Left = CInt(fobj.Left * delta)
      ElseIf TypeOf obj Is TextObject Then
        Dim tobj As TextObject = CType(obj, TextObject)
        tobj.Width = CInt(tobj.Width * delta)
        tobj.Left = CInt(tobj.Left * delta)
      ElseIf TypeOf obj Is SubreportObject Then
        Dim sobj As SubreportObject = CType(obj, SubreportObject)
        sobj.Width = CInt(sobj.Width * delta)
        sobj.Left = CInt(sobj.Left * delta)
        Dim subrep As ReportDocument = report.OpenSubreport(sobj.SubreportName)
        FixReportWidth(subrep, delta)
        subrep.Refresh()
      End If
    Next
  End Sub

#End Region

#Region "   SetReportDataSource"
  ''' <summary>
  ''' The same data object goes to the main report and to each subreport placed directly in it, and
  ''' each subreport is refreshed.
  ''' </summary>
  Public Sub SetReportDataSource(ByVal data As Object)
    Report.SetDataSource(data)

    For Each obj As ReportObject In Report.ReportDefinition.ReportObjects
      If TypeOf obj Is SubreportObject Then
        Dim sobj As SubreportObject = CType(obj, SubreportObject)
        Dim subrep As ReportDocument = Report.OpenSubreport(sobj.SubreportName)
        subrep.SetDataSource(data)
        subrep.Refresh()
      End If
    Next
  End Sub
#End Region

#Region "   SetReportDocStyle"
  Private Sub SetReportDocStyle(ByVal report As ReportDocument, ByVal headers() As TextAppearance, ByVal items As Hashtable)
    Dim subrep As ReportDocument
    Dim style As TextAppearance

    For Each obj As ReportObject In report.ReportDefinition.ReportObjects
      ' Width is saved before the font is applied and written back afterwards, so restyling keeps
      ' each object's width.
      Dim w As Integer = obj.Width

      If TypeOf obj Is FieldObject Then
        Dim fobj As FieldObject = CType(obj, FieldObject)
        style = New TextAppearance(fobj.Font, fobj.Color)
        style = GetObjectStyle(style, headers, items)
        fobj.ApplyFont(style.Font)
        fobj.Color = style.Color
        fobj.Width = w

      ElseIf TypeOf obj Is TextObject Then
        Dim fobj As TextObject = CType(obj, TextObject)
        style = New TextAppearance(fobj.Font, fobj.Color)
        style = GetObjectStyle(style, headers, items)
        fobj.ApplyFont(style.Font)
        fobj.Color = style.Color
        fobj.Width = w
      ElseIf TypeOf obj Is SubreportObject Then
        Dim sobj As SubreportObject = CType(obj, SubreportObject)
        subrep = report.OpenSubreport(sobj.SubreportName)
        Dim reportItems As Hashtable
        ' items maps subreport object names to their own item tables. Without items, reportItems
        ' stays Nothing.
        If Not items Is Nothing Then reportItems = CType(items(sobj.Name), Hashtable)
        SetReportDocStyle(subrep, headers, reportItems)
        subrep.Refresh()
      End If

    Next
  End Sub
#End Region

#Region "   GetObjectStyle"
  ''' <summary>
  ''' For example, a previous base of 10 pt, a current base of 12 pt and an object at 14 pt give
  ''' delta 2, pointSize 16 and headerDelta 4. With five or more headers the result is
  ''' headerDefinitions(4); otherwise it is a 16 pt font in the current base family, keeping the
  ''' object's font style and using the base color.
  ''' </summary>
  Private Function GetObjectStyle(ByVal curObjectStyle As TextAppearance, ByVal headerDefinitions() As TextAppearance, ByVal item As Hashtable) As TextAppearance
    Dim delta As Single = TextCurStyle.Font.SizeInPoints - TextPrevStyle.Font.SizeInPoints
    Dim pointSize As Single = curObjectStyle.Font.SizeInPoints + delta
    Dim headerDelta As Single = pointSize - TextCurStyle.Font.SizeInPoints

    'Get deafult header styles
    If headerDelta >= 0 AndAlso Not headerDefinitions Is Nothing AndAlso headerDefinitions.Length > CInt(headerDelta) Then
      Return headerDefinitions(CInt(headerDelta))
    Else
      'for non-header controls
      Dim newFont As New Drawing.Font(TextCurStyle.Font.FontFamily, pointSize, curObjectStyle.Font.Style, GraphicsUnit.Point)
      Dim ap As New TextAppearance(newFont, TextCurStyle.Color)

      Return ap
    End If

  End Function

#End Region

#Region "   TextAppearance"
  ''' <summary>
  ''' Pairs a font with a color, used for the base text style, the header definitions and the
  ''' per-object results.
  ''' </summary>
  Public Class TextAppearance
    Public Font As System.Drawing.Font
    Public Color As System.Drawing.Color

    Public Sub New(ByVal font As System.Drawing.Font, ByVal color As System.Drawing.Color)
      Me.Font = font
      Me.Color = color
    End Sub
  End Class
#End Region

End Class
