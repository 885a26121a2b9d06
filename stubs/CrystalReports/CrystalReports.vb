' Stand-in for Crystal Reports (CrystalDecisions.CrystalReports.Engine, .Shared and
' .Windows.Forms), a reporting engine and renderer that this machine can't have. It holds only the
' members that Mirera calls: a report document with sections, report objects and subreports that
' the program's report classes declare, its print options, and a viewer that shows the tables of
' the data set handed to SetDataSource as plain text, so that a user sees the report's data.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms

Namespace Global.CrystalDecisions.Shared

    Public Structure PageMargins
        Public leftMargin As Integer
        Public topMargin As Integer
        Public rightMargin As Integer
        Public bottomMargin As Integer
    End Structure

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ReportObject
        Public Name As String
        Public Left As Integer
        Public Width As Integer

        Public Sub New(ByVal name As String, ByVal left As Integer, ByVal width As Integer)
            Me.Name = name
            Me.Left = left
            Me.Width = width
        End Sub
    End Class

    ' A report object that draws text in a font and colour.
    Public MustInherit Class TextReportObject
        Inherits ReportObject
        Private _font As Font = New Font("Courier New", 10)
        Public Color As Color = Color.Black

        Protected Sub New(ByVal name As String, ByVal left As Integer, ByVal width As Integer)
            MyBase.New(name, left, width)
        End Sub

        Public ReadOnly Property Font() As Font
            Get
                Return _font
            End Get
        End Property

        ''' <summary>
        ''' The font and Color are stored here, but nothing draws with them, since the viewer shows
        ''' only ToText's plain text. In Crystal Reports they change how the object prints.
        ''' </summary>
        Public Sub ApplyFont(ByVal font As Font)
            _font = font
        End Sub
    End Class

    Public Class FieldObject
        Inherits TextReportObject
        Public Sub New(ByVal name As String, ByVal left As Integer, ByVal width As Integer)
            MyBase.New(name, left, width)
        End Sub
    End Class

    Public Class TextObject
        Inherits TextReportObject
        Public Sub New(ByVal name As String, ByVal left As Integer, ByVal width As Integer)
            MyBase.New(name, left, width)
        End Sub
    End Class

    Public Class SubreportObject
        Inherits ReportObject
        Public ReadOnly SubreportName As String
        Public Sub New(ByVal subreportName As String, ByVal left As Integer, ByVal width As Integer)
            MyBase.New(subreportName, left, width)
            Me.SubreportName = subreportName
        End Sub
    End Class

    Public Class ReportObjects
        Implements IEnumerable
        Private ReadOnly _list As New List(Of ReportObject)

        Friend Sub Add(ByVal obj As ReportObject)
            _list.Add(obj)
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ReportObject
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As ReportObject
            Get
                Return _list.Find(Function(o) o.Name = name)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class Section
        Public ReadOnly ReportObjects As New ReportObjects
    End Class

    Public Class ReportDefinition
        Public ReadOnly Sections As New List(Of Section)

        ' Every object of every section.
        Public ReadOnly Property ReportObjects() As ReportObjects
            Get
                Dim all As New ReportObjects
                For Each s As Section In Sections
                    For Each o As ReportObject In s.ReportObjects
                        all.Add(o)
                    Next
                Next
                Return all
            End Get
        End Property
    End Class

    Public Class PrintOptions
        ' A letter page, 8.5 by 11 inches, in twips.
        Private Const PaperWidth As Integer = 12240
        Private Const PaperHeight As Integer = 15840
        Private _margins As New CrystalDecisions.Shared.PageMargins
        Public PaperOrientation As CrystalDecisions.Shared.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait

        Public ReadOnly Property PageMargins() As CrystalDecisions.Shared.PageMargins
            Get
                Return _margins
            End Get
        End Property

        Public Sub ApplyPageMargins(ByVal margins As CrystalDecisions.Shared.PageMargins)
            _margins = margins
        End Sub

        ''' <summary>
        ''' Uses a fixed letter page, turned for Landscape, whereas the real PrintOptions takes the
        ''' paper size from the report. For example, portrait with 720-twip left and right margins
        ''' gives 12240 - 720 - 720 = 10800.
        ''' </summary>
        Public ReadOnly Property PageContentWidth() As Integer
            Get
                Dim width As Integer = If(PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape, PaperHeight, PaperWidth)
                Return width - _margins.leftMargin - _margins.rightMargin
            End Get
        End Property
    End Class

    Public Class ReportDocument
        Public ReadOnly PrintOptions As New PrintOptions
        Public ReadOnly ReportDefinition As New ReportDefinition
        Private ReadOnly _subreports As New Dictionary(Of String, ReportDocument)
        Private _data As Object

        ' Declares a section of the report with its objects, in order.
        Protected Sub AddSection(ByVal ParamArray objects() As ReportObject)
            Dim s As New Section
            For Each o As ReportObject In objects
                s.ReportObjects.Add(o)
            Next
            ReportDefinition.Sections.Add(s)
        End Sub

        ' Places a subreport in a section of its own.
        Protected Sub AddSubreport(ByVal name As String, ByVal report As ReportDocument)
            _subreports(name) = report
            AddSection(New SubreportObject(name, 0, PrintOptions.PageContentWidth))
        End Sub

        Public Function OpenSubreport(ByVal name As String) As ReportDocument
            Return _subreports(name)
        End Function

        Public Sub SetDataSource(ByVal data As Object)
            _data = data
        End Sub

        ''' <summary>
        ''' Does nothing here. The real ReportDocument.Refresh reloads the report's data, but this
        ''' stub's ToText always reads the object handed to SetDataSource as it stands at that
        ''' moment.
        ''' </summary>
        Public Sub Refresh()
        End Sub

        ' The report's data as text: each table of the data set with its columns and rows.
        Public Overridable Function ToText() As String
            Dim text As New StringBuilder
            Dim tables As New List(Of DataTable)
            If TypeOf _data Is DataSet Then
                For Each t As DataTable In CType(_data, DataSet).Tables
                    tables.Add(t)
                Next
            ElseIf TypeOf _data Is DataTable Then
                tables.Add(CType(_data, DataTable))
            End If
            text.AppendLine(Me.GetType().Name)
            For Each t As DataTable In tables
                text.AppendLine().AppendLine("== " & t.TableName & " ==")
                For Each row As DataRow In t.Rows
                    Dim cells As New List(Of String)
                    For Each c As DataColumn In t.Columns
                        Dim value As Object = row(c)
                        Dim shown As String = If(TypeOf value Is Byte(), "(image)", Convert.ToString(value))
                        cells.Add(c.ColumnName & ": " & shown.Replace(vbCr, "").Replace(vbLf, " / "))
                    Next
                    text.AppendLine(String.Join(" | ", cells.ToArray()))
                Next
            Next
            Return text.ToString()
        End Function
    End Class

    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace

Namespace Global.CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl
        Private ReadOnly _page As New TextBox
        ''' <summary>
        ''' These settings are kept, but nothing here reads them. The real viewer uses them to show
        ''' or hide its group tree, buttons and page edge, to allow drill-down, and to filter
        ''' records by SelectionFormula.
        ''' </summary>
        Public ActiveViewIndex As Integer
        Public DisplayBackgroundEdge As Boolean
        Public DisplayGroupTree As Boolean
        Public EnableDrillDown As Boolean
        Public SelectionFormula As String
        Public ShowCloseButton As Boolean
        Public ShowGroupTreeButton As Boolean
        Public ShowTextSearchButton As Boolean
        Private _source As Object

        Public Sub New()
            _page.Multiline = True
            _page.ReadOnly = True
            _page.ScrollBars = ScrollBars.Both
            _page.WordWrap = False
            _page.Dock = DockStyle.Fill
            _page.Font = New Font(FontFamily.GenericMonospace, 9)
            Controls.Add(_page)
        End Sub

        Public Property ReportSource() As Object
            Get
                Return _source
            End Get
            Set(ByVal value As Object)
                _source = value
                RefreshReport()
            End Set
        End Property

        ' The text the viewer shows.
        Public ReadOnly Property PageText() As String
            Get
                Return _page.Text
            End Get
        End Property

        Public Sub RefreshReport()
            Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(_source, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            _page.Text = If(report Is Nothing, "", report.ToText().Replace(vbLf, vbCrLf))
        End Sub
    End Class

End Namespace
