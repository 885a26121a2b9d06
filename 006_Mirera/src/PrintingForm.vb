Imports Mirera.Data
Imports Mirera.Excel
Imports System.Text.RegularExpressions
Imports System.IO
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Public Class PrintingForm
    ''' <summary>
    ''' The page that was active when this form was built. Its type chooses the report, and the
    ''' Create methods cast it to their own form type.
    ''' </summary>
    Public Caller As PageControl
    Private Boilerplate As BoilerplateForm
    ''' <summary>
    ''' The report is created in the constructor. The page setup handler later reads its margins
    ''' from here.
    ''' </summary>
    Private ReportDoc As ReportClass
    ''' <summary>
    ''' Holds the tables that every Create method shares. Several of them find earlier tables by
    ''' name (Projects, Categories, Alternates, Schedule), so the order in which they are called
    ''' matters.
    ''' </summary>
    Private ReportDataSet As DataSet
    Private Styler As CrystalReportStyler

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Caller = Navigator.ActivePage
        If Caller Is Nothing Then
            Exit Sub
        End If
        ' The page persists under the caller's PersistAs when the caller has one, and under the
        ' caller's type when it does not.
        PersistAs = IIf(Caller.PersistAs Is Nothing, Caller.GetType, Caller.PersistAs)
        Boilerplate = Navigator.GetPage(GetType(BoilerplateForm))

        ' Only proposal and cost status reports need the boilerplate page. Parts, project standard
        ' and time card totals can be printed without it. For the other callers the user is told
        ' what to do, and construction stops before any report exists.
        If Boilerplate Is Nothing And Not TypeOf (Caller) Is PartsForm And Not TypeOf (Caller) Is ProjectStandardForm _
            And Not TypeOf (Caller) Is TimeCardTotalsForm Then
            MsgBox.Inform("Before accessing reports configure Boilerplate", Nothing)
            Exit Sub
        End If

        ReportDataSet = New DataSet

        ' The caller's type selects both the report class and the data set builder. A caller that
        ' matches none of these leaves ReportDoc unset.
        If TypeOf Caller Is ProposalBaseForm Then
            ReportDoc = New ProposalReport
            CreateProposalDataSet()
        ElseIf TypeOf Caller Is CostStatusForm Then
            ReportDoc = New CostReport
            CreatePaymentDataSet()
        ElseIf TypeOf Caller Is PartsForm Then
            ReportDoc = New MasterListReport
            CreateMasterListDataSet()
            ' The parts options table that controls which columns appear is also passed in here,
            ' so the layout of the subreport follows those options.
            AdjustMasterListReport(ReportDoc, DirectCast(Caller, PartsForm).GetOptionsForReport)
        ElseIf TypeOf Caller Is ProjectStandardForm Then
            ReportDoc = New ProjectStandard
            CreateProjectSrandardDataSet()

            ' The Options table has just been added by CreateProjectSrandardDataSet. Its first
            ' row's IsSummary flag picks portrait for the summary and landscape for the detailed
            ' layout.
            If CBool(ReportDataSet.Tables("Options").Rows(0)("IsSummary")) Then
                ReportDoc.PrintOptions.PaperOrientation = PaperOrientation.Portrait
            Else
                ReportDoc.PrintOptions.PaperOrientation = PaperOrientation.Landscape
                Dim customerSubreport As ReportDocument = ReportDoc.OpenSubreport("Project Info")
                ' In the landscape layout, Field2 in the Project Info subreport is made wider to
                ' fill the page.
                customerSubreport.ReportDefinition.ReportObjects("Field2").Width = 15240
            End If
        ElseIf TypeOf Caller Is TimeCardTotalsForm Then
            ReportDoc = New TimeCardTotalsReport
            CreateTimeCardTotalsDataSet()
        End If

        ' Boilerplate is read again so that grouping can happen for any caller whose data set has a
        ' Projects table whenever the boilerplate page exists. Grouping runs after the data set is
        ' built because it rewrites the Projects, Categories, Parts, Payment, Payments and
        ' Alternates tables that were already filled.
        Boilerplate = Navigator.GetPage(GetType(BoilerplateForm))
        If Not Boilerplate Is Nothing Then
            If Boilerplate.ProjectsGrouped AndAlso ReportDataSet.Tables.Contains("Projects") Then GroupProjects()
        End If

        ' DataGrid1 is hidden in the designer, but it is bound to the same tables the report uses.
        DataGrid1.DataSource = ReportDataSet

        ' This Courier New appearance is what the styler is constructed with.
        Dim appearance As New CrystalReportStyler.TextAppearance(New System.Drawing.Font("Courier New", 10), Color.Black)

        Styler = New CrystalReportStyler(ReportDoc, appearance)
        Styler.SetReportDataSource(ReportDataSet)

        ' On Win95, Win98 and WinME, SetStyle is skipped. There the configured base font and color
        ' from GetReportStyle are not applied.
        Select Case Registration.GetOSVersion()
            Case "Win95", "Win98", "WinME"
            Case Else
                Styler.SetStyle(GetReportStyle(), Nothing, Nothing)
        End Select

        Dim margins As New Margins
        Dim options As Hashtable = Config("ReportOptions")
        Dim marginOptions As Hashtable = options("Margins")

        ' The configured margins are multiplied by 100 to get System.Drawing.Printing.Margins
        ' values, which are in hundredths of an inch. A configured 0.75 becomes 75.
        margins.Left = marginOptions("Left") * 100
        margins.Right = marginOptions("Right") * 100
        margins.Top = marginOptions("Top") * 100
        margins.Bottom = marginOptions("Bottom") * 100

        Dim format As New PageSettings
        format.Margins = margins

        Navigator.HidePage(GetType(PreferencesForm), True)

        Styler.SetFormat(format)

        ' The report is refreshed after data, style and format are all set, and only then handed
        ' to the viewer.
        ReportDoc.Refresh()
        ReportViewer.ReportSource = ReportDoc
    End Sub

    ''' <summary>
    ''' Builds the text appearance from the BaseFont and BaseColor entries of the ReportOptions
    ''' configuration.
    ''' </summary>
    Private Function GetReportStyle() As CrystalReportStyler.TextAppearance
        Dim options As Hashtable = Config("ReportOptions")
        Dim appearance As New CrystalReportStyler.TextAppearance(options("BaseFont"), options("BaseColor"))

        Return appearance
    End Function

    ''' <summary>
    ''' Lays out the PartList subreport columns from right to left. Report objects 2 and up are
    ''' optional columns. Object k is shown when option column k - 2 in the first options row is
    ''' true. Each shown column is packed against the right edge, with a gap of partNameDisplayWidth
    ''' between columns. Objects 0 and 1 then share the space that is left over, 40/60. Every change
    ''' in section 0 is copied to the matching object in section 2, so the headers and the values
    ''' stay aligned.
    ''' </summary>
    Private Sub AdjustMasterListReport(ByRef report As ReportDocument, ByVal table As DataTable)
        Dim partsReport As ReportDocument = report.OpenSubreport("PartList")
        Dim partNameDisplayWidth As Object = 120
        Dim fieldsCount As Integer = partsReport.ReportDefinition.Sections(0).ReportObjects.Count

        ' The start point is the right edge of the last object. For example, Left 6000 plus Width
        ' 1000 gives 7000.
        Dim rightCorner As Integer = partsReport.ReportDefinition.Sections(0).ReportObjects(fieldsCount - 1).Left + partsReport.ReportDefinition.Sections(0).ReportObjects(fieldsCount - 1).Width
        For k As Integer = fieldsCount - 1 To 2 Step -1
            If table.Rows(0)(k - 2) Then
                ' An enabled column keeps its width and moves so that its right edge sits
                ' partNameDisplayWidth left of rightCorner. With rightCorner 7000 and width 1000,
                ' Left becomes 5880, and that becomes the new rightCorner. Disabled columns are
                ' not moved.
                partsReport.ReportDefinition.Sections(0).ReportObjects(k).Left = rightCorner - partNameDisplayWidth - partsReport.ReportDefinition.Sections(0).ReportObjects(k).Width
                partsReport.ReportDefinition.Sections(2).ReportObjects(k).Left = partsReport.ReportDefinition.Sections(0).ReportObjects(k).Left
                partsReport.ReportDefinition.Sections(2).ReportObjects(k).Width = partsReport.ReportDefinition.Sections(0).ReportObjects(k).Width
                rightCorner = partsReport.ReportDefinition.Sections(0).ReportObjects(k).Left
            End If
        Next

        Dim offset As Integer = rightCorner - partsReport.ReportDefinition.Sections(0).ReportObjects(1).Left + partsReport.ReportDefinition.Sections(0).ReportObjects(1).Width

        ' The free width is rightCorner minus two gaps. Object 1 gets 60% of it and is placed one
        ' gap left of rightCorner. With rightCorner 5880, the free width is 5640, so object 1 is
        ' 3384 wide and sits at Left 2376.
        partsReport.ReportDefinition.Sections(0).ReportObjects(1).Width = 0.6 * (rightCorner - 2 * partNameDisplayWidth)
        partsReport.ReportDefinition.Sections(0).ReportObjects(1).Left = rightCorner - partNameDisplayWidth - partsReport.ReportDefinition.Sections(0).ReportObjects(1).Width
        ' Object 0 gets the other 40% less one gap. With the same numbers, 2256 - 120 gives 2136.
        partsReport.ReportDefinition.Sections(0).ReportObjects(0).Width = 0.4 * (rightCorner - 2 * partNameDisplayWidth) - partNameDisplayWidth

        partsReport.ReportDefinition.Sections(2).ReportObjects(1).Width = partsReport.ReportDefinition.Sections(0).ReportObjects(1).Width
        partsReport.ReportDefinition.Sections(2).ReportObjects(1).Left = partsReport.ReportDefinition.Sections(0).ReportObjects(1).Left
        partsReport.ReportDefinition.Sections(2).ReportObjects(0).Width = partsReport.ReportDefinition.Sections(0).ReportObjects(0).Width
    End Sub

    ''' <summary>
    ''' The order of these calls is required. Projects must exist before categories and parts, and
    ''' before alternates. Schedule and Alternates must exist before CreateOptionsTable reads them.
    ''' CreateOptionsTable relies on Boilerplate, which the constructor only allows to be missing
    ''' for the other report types.
    ''' </summary>
    Private Sub CreateProposalDataSet()
        Dim form As ProposalBaseForm = Caller

        CreateCustomerTable()
        CreateCompanyTable()
        CreateProjectsTable()
        CreateIntroOutroTables()
        CreateCategoriesPartsTables(form)
        CreateScheduleTable(form)
        CreateGeneralTable(form)
        CreateAlternatesTable()
        CreateOptionsTable()
        CreateImageGallery(Boilerplate, form)
    End Sub

    ''' <summary>
    ''' CreateProjectsTable must run before the alternates and payment tables, because both of them
    ''' loop over the Projects rows.
    ''' </summary>
    Private Sub CreatePaymentDataSet()
        Dim form As CostStatusForm = Caller

        CreateCustomerTable()
        CreateCompanyTable()
        CreateProjectsTable()
        CreateAlternatesTable()
        CreateGeneralTable(form)

        CreatePaymentTable()
        CreatePaymentHistoryTable()

        CreateOptionsTable()
    End Sub

    Private Sub CreateMasterListDataSet()
        Dim form As PartsForm = Caller

        ' The three tables built by the parts form make up the whole master list data. No customer
        ' or company data is added.
        ReportDataSet.Tables.Add(form.GetPartsForReport)
        ReportDataSet.Tables.Add(form.GetCategoriesForReport)
        ReportDataSet.Tables.Add(form.GetOptionsForReport)
    End Sub

    Private Sub CreateProjectSrandardDataSet()
        Dim form As ProjectStandardForm = Caller

        CreateCustomerTable()
        CreateGeneralTable(form)
        ReportDataSet.Tables.Add(form.GetProjectInfoForReport())
        ReportDataSet.Tables.Add(form.GetProjectSummaryForReport())
        ReportDataSet.Tables.Add(form.GetProjectDetailsForReport())
        ReportDataSet.Tables.Add(form.GetProjectTotalsForReport())
        ReportDataSet.Tables.Add(form.GetOptionsForReport())
    End Sub

    Private Sub CreateTimeCardTotalsDataSet()
        Dim form As TimeCardTotalsForm = Caller
        CreateCustomerTable()
        CreateGeneralTable(form)
        ReportDataSet.Tables.Add(form.GetTotalsForReport())
        ReportDataSet.Tables.Add(form.GetOptionsForReport())
    End Sub

    Private Sub CreateImageGallery(ByVal boilerForm As BoilerplateForm, ByVal proposalForm As ProposalBaseForm)
        ' A preliminary caller maps to Preliminary and a formal caller maps to Formal. Every other
        ' caller is treated as Subcontractor.
        Dim reportTypeInForm As BoilerplateForm.ReportType = IIf(TypeOf proposalForm Is PreliminaryForm, _
                                                     BoilerplateForm.ReportType.Preliminary, _
                                                     IIf(TypeOf proposalForm Is FormalForm, _
                                                     BoilerplateForm.ReportType.Formal, _
                                                     BoilerplateForm.ReportType.Subcontractor))
        Dim firstImagesTable As New ProposalDataset.ImageGalleryDataTable
        Dim lastImagesTable As New ProposalDataset.ImageGallery1DataTable

        ' When the gallery is off, empty gallery tables are still added, so the report finds both
        ' tables by name.
        If Not boilerForm.IsImageGallerySelected(reportTypeInForm) Then
            ReportDataSet.Tables.Add(firstImagesTable)
            ReportDataSet.Tables.Add(lastImagesTable)
            Exit Sub
        End If

        ' Selects each distinct part from the selected projects that has a non-empty image path
        ' and whose include_image flag is true.
        Dim partsTable As DataTable = DBHandle.GetDataTable( _
            "SELECT DISTINCT p.id, image_path, image_caption " & _
            "FROM parts p INNER JOIN project_parts pp ON p.id = pp.part_id " & _
            "WHERE pp.project_id IN (" & boilerForm.GetSelectedProjectIds & ") AND " & _
              "NOT (image_path IS NULL OR image_path='') AND " & _
              "include_image = true ", True, False)
        Dim row As DataRow
        Dim count As Integer = 0


        ' Images are dealt out alternately: even positions go to the first table and odd positions
        ' to the second. Both share lnk = floor(count / 2), which pairs them side by side. With
        ' five images, the first table gets images 0, 2 and 4 with lnk 0, 1 and 2, and the second
        ' table gets images 1 and 3 with lnk 0 and 1.
        For Each partRow As DataRow In partsTable.Rows
            Try
                Dim image As Image = System.Drawing.Image.FromFile(CType(partRow("image_path"), String))

                If count Mod 2 = 0 Then
                    row = firstImagesTable.NewRow()
                Else
                    row = lastImagesTable.NewRow()
                End If

                row("Caption") = partRow("image_caption")
                ' SetImageToColumn uses only the column's data type and ordinal, so the first
                ' table's Image column serves rows of both tables.
                SetImageToColumn(firstImagesTable.Columns("Image"), row, image)
                image.Dispose()
                row("lnk") = CInt(Math.Floor(count / 2))

                If count Mod 2 = 0 Then
                    firstImagesTable.Rows.Add(row)
                Else
                    lastImagesTable.Rows.Add(row)
                End If

                count += 1
            Catch
                ' An image that cannot be loaded is reported and skipped. Because count is not
                ' advanced, the remaining images keep pairing without a gap.
                MsgBox.Alert("Cannot load part image: " & partRow("image_path"), Nothing)
            End Try
        Next

        ' When the count is odd, the last image in the first table has no partner. A blank 1x1
        ' white bitmap with an empty caption is added under the same lnk to complete the pair.
        If count Mod 2 = 1 Then
            Dim image As New System.Drawing.Bitmap(1, 1)
            image.SetPixel(image.Width - 1, image.Height - 1, Color.White)

            row = lastImagesTable.NewRow()
            row("Caption") = ""
            SetImageToColumn(firstImagesTable.Columns("Image"), row, image)

            row("lnk") = CInt(Math.Floor(count / 2))
            lastImagesTable.Rows.Add(row)
        End If

        ReportDataSet.Tables.Add(firstImagesTable)
        ReportDataSet.Tables.Add(lastImagesTable)
    End Sub

    ''' <summary>
    ''' Adds one row per project, holding the sum of its payments. The SUM result comes back as a
    ''' string and is converted by StringToMoney, which is given 0 as its second argument.
    ''' </summary>
    Private Sub CreatePaymentTable()
        Dim table As New ProposalDataset.PaymentDataTable
        Dim projectsTable As DataTable = ReportDataSet.Tables("Projects")
        Dim row As DataRow

        For Each projectRow As DataRow In projectsTable.Rows
            row = table.NewRow
            row("ProjectId") = projectRow("Id")
            row("PaidToDate") = StringToMoney(DBHandle.QueryString("SELECT SUM(amount) FROM payments WHERE project_id=" & projectRow("Id")), 0)
            table.Rows.Add(row)
        Next

        ReportDataSet.Tables.Add(table)
    End Sub

    ''' <summary>
    ''' Copies every payment of every project into the history table, one row each, tagged with the
    ''' project Id. DateReceived is filled from date_entered.
    ''' </summary>
    Private Sub CreatePaymentHistoryTable()
        Dim table As New ProposalDataset.PaymentsDataTable
        Dim infoTable As DataTable
        Dim projectsTable As DataTable = ReportDataSet.Tables("Projects")
        Dim row, payRow As DataRow

        For Each projectRow As DataRow In projectsTable.Rows
            infoTable = DBHandle.GetDataTable("SELECT * FROM payments WHERE project_id=" & projectRow("Id"))
            For Each infoRow As DataRow In infoTable.Rows
                row = table.NewRow

                row("ProjectId") = projectRow("Id")
                row("Amount") = infoRow("amount")
                row("DateReceived") = infoRow("date_entered")
                row("Comment") = infoRow("comment")

                table.Rows.Add(row)
            Next
        Next

        ReportDataSet.Tables.Add(table)
    End Sub

    ''' <summary>
    ''' Expects a customer row for CurrentState.CustomerId to exist, because the first row is read
    ''' without checking. Builds a single row with the name, the street, a "city, state zip" line
    ''' and a phone list.
    ''' </summary>
    Private Function CreateCustomerTable()
        Dim customerTable, phonesTable As DataTable
        Dim row As DataRow

        customerTable = DBHandle.GetDataTable("SELECT * FROM customers WHERE id=" & CurrentState.CustomerId, True, False)
        Dim table As DataTable = New ProposalDataset.CustomerDataTable

        table.Rows.Add(table.NewRow())
        table.Rows(0).Item("Name") = customerTable.Rows(0)("first_name").ToString() & " " & _
                           customerTable.Rows(0)("last_name").ToString()

        ' A second name is appended only when its first or last name is non-empty. This gives
        ' "First Last and SFirst SLast".
        If customerTable.Rows(0)("s_first_name").ToString() > "" Or customerTable.Rows(0)("s_last_name").ToString() > "" Then
            table.Rows(0).Item("Name") &= " and " & _
                                        customerTable.Rows(0)("s_first_name").ToString() & " " & _
                                        customerTable.Rows(0)("s_last_name").ToString()
        End If

        table.Rows(0).Item("Street") = customerTable.Rows(0)("address").ToString()
        table.Rows(0).Item("Address") = customerTable.Rows(0)("city").ToString() & ", " & _
                                             customerTable.Rows(0)("state").ToString() & " " & _
                                             customerTable.Rows(0)("zip").ToString()

        phonesTable = CustomersForm.GetPhonesTable(customerTable)

        table.Rows(0).Item("Phones") = ""
        ' Each non-empty phone goes on its own line. A phone whose comment is exactly "Other" is
        ' printed as the bare number. Any other phone is printed as "comment: number".
        For Each row In phonesTable.Rows
            If row("phone").ToString() > "" Then
                If table.Rows(0).Item("Phones") > "" Then table.Rows(0).Item("Phones") &= vbCrLf
                If row("comment").ToString().CompareTo("Other") = 0 Then
                    table.Rows(0).Item("Phones") &= row("phone").ToString()
                Else
                    table.Rows(0).Item("Phones") &= row("comment").ToString() & ": " & row("phone").ToString()
                End If
            End If
        Next

        ReportDataSet.Tables.Add(table)
    End Function

    ''' <summary>
    ''' Always adds one company row. If company_info is empty, the row's fields stay unset.
    ''' </summary>
    Private Function CreateCompanyTable()
        Dim table As New ProposalDataset.CompanyDataTable
        Dim infoTable As DataTable


        infoTable = DBHandle.GetDataTable("SELECT * FROM company_info", True, False)

        table.Rows.Add(table.NewRow())
        If infoTable.Rows.Count > 0 Then

            table.Rows(0).Item("Title") = infoTable.Rows(0)("company_name")

            table.Rows(0).Item("Street") = infoTable.Rows(0)("address")
            ' The address line is built from the parts that are present, and each separator is
            ' added only when text is already there. City X, no state and zip 123 give "X 123".
            table.Rows(0).Item("Address") = IIf(Not TypeOf infoTable.Rows(0)("city") Is DBNull, infoTable.Rows(0)("city"), "")
            If Not (TypeOf infoTable.Rows(0)("state") Is DBNull) AndAlso infoTable.Rows(0)("state").trim() > "" Then
                If table.Rows(0).Item("Address") > "" Then table.Rows(0).Item("Address") &= ", "
                table.Rows(0).Item("Address") &= infoTable.Rows(0)("state")
            End If
            If Not (TypeOf infoTable.Rows(0)("zip") Is DBNull) AndAlso infoTable.Rows(0)("zip").trim() > "" Then
                If table.Rows(0).Item("Address") > "" Then table.Rows(0).Item("Address") &= " "
                table.Rows(0).Item("Address") &= infoTable.Rows(0)("zip")
            End If

            table.Rows(0).Item("Phones") = ""
            ' Each phone that is present becomes a labelled line, in the order home, business,
            ' mobile, fax, other. A line break goes before a phone only when earlier text exists.
            ' The other phone has no label.
            If table.Rows(0).Item("Phones") > "" And infoTable.Rows(0)("phone_home").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= vbCrLf
            If infoTable.Rows(0)("phone_home").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= "Home: " & infoTable.Rows(0)("phone_home").ToString()
            If table.Rows(0).Item("Phones") > "" And infoTable.Rows(0)("phone_business").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= vbCrLf
            If infoTable.Rows(0)("phone_business").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= "Business: " & infoTable.Rows(0)("phone_business").ToString()
            If table.Rows(0).Item("Phones") > "" And infoTable.Rows(0)("phone_mobile").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= vbCrLf
            If infoTable.Rows(0)("phone_mobile").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= "Mobile: " & infoTable.Rows(0)("phone_mobile").ToString()
            If table.Rows(0).Item("Phones") > "" And infoTable.Rows(0)("phone_fax").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= vbCrLf
            If infoTable.Rows(0)("phone_fax").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= "Fax: " & infoTable.Rows(0)("phone_fax").ToString()
            If table.Rows(0).Item("Phones") > "" And infoTable.Rows(0)("phone_other").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= vbCrLf
            If infoTable.Rows(0)("phone_other").ToString().Trim() > "" Then table.Rows(0).Item("Phones") &= infoTable.Rows(0)("phone_other").ToString()

        End If

        ReportDataSet.Tables.Add(table)
    End Function

    Private Sub CreateProjectsTable()
        ReportDataSet.Tables.Add(Boilerplate.GetProjectsForReport)
    End Sub

    ''' <summary>
    ''' The intro and outro boilerplate texts are fetched for the report type matching the caller. A
    ''' caller that is neither preliminary nor formal counts as Subcontractor.
    ''' </summary>
    Private Sub CreateIntroOutroTables()
        ReportDataSet.Tables.Add(Boilerplate.GetBoilerplateForReport(BoilerplateForm.ViewTypes.Intro, _
                                                                  IIf(TypeOf (Caller) Is PreliminaryForm, _
                                                                      BoilerplateForm.ReportType.Preliminary, _
                                                                      IIf(TypeOf (Caller) Is FormalForm, _
                                                                          BoilerplateForm.ReportType.Formal, _
                                                                          BoilerplateForm.ReportType.Subcontractor))))
        ReportDataSet.Tables.Add(Boilerplate.GetBoilerplateForReport(BoilerplateForm.ViewTypes.Outro, _
                                                                  IIf(TypeOf (Caller) Is PreliminaryForm, _
                                                                      BoilerplateForm.ReportType.Preliminary, _
                                                                      IIf(TypeOf (Caller) Is FormalForm, _
                                                                          BoilerplateForm.ReportType.Formal, _
                                                                          BoilerplateForm.ReportType.Subcontractor))))
    End Sub

    Private Sub CreateCategoriesPartsTables(ByVal proposalForm As ProposalBaseForm)
        ' Categories are derived from the Projects table, and parts from the Categories table that
        ' was just added, so these two lines must stay in this order.
        ReportDataSet.Tables.Add(proposalForm.GetCategoriesForReport(ReportDataSet.Tables("Projects")))
        ReportDataSet.Tables.Add(proposalForm.GetPartsForReport(ReportDataSet.Tables("Categories")))
    End Sub

    Private Sub CreateScheduleTable(ByVal proposalForm As ProposalBaseForm)
        ReportDataSet.Tables.Add(proposalForm.GetScheduleForReport)
    End Sub

    ''' <summary>
    ''' The report title depends on the form type. Proposal forms take both title texts from the
    ''' Includes options. Cost status takes only the report title. Project standard and time card
    ''' totals build their title in code.
    ''' </summary>
    Private Sub CreateGeneralTable(ByVal form As PageControl)
        Dim table As New ProposalDataset.GeneralDataTable
        Dim options As Hashtable = Config("ReportOptions")
        Dim includesOption As Hashtable = options("Includes")

        table.Rows.Add(table.NewRow())
        If TypeOf form Is PreliminaryForm Then
            table.Rows(0).Item("ReportTitle") = includesOption("ReportTitleInPreliminary")
            table.Rows(0).Item("ProjectsSectionTitle") = includesOption("ProjectsSectionTitleInPreliminary")
        ElseIf TypeOf form Is FormalForm Then
            table.Rows(0).Item("ReportTitle") = includesOption("ReportTitleInFormal")
            table.Rows(0).Item("ProjectsSectionTitle") = includesOption("ProjectsSectionTitleInFormal")
        ElseIf TypeOf form Is SubcontractorForm Then
            table.Rows(0).Item("ReportTitle") = includesOption("ReportTitleInSubcontractor")
            table.Rows(0).Item("ProjectsSectionTitle") = includesOption("ProjectsSectionTitleInSubcontractor")
        ElseIf TypeOf form Is CostStatusForm Then
            table.Rows(0).Item("ReportTitle") = includesOption("ReportTitleInCostStatus")
        ElseIf TypeOf form Is ProjectStandardForm Then
            table.Rows(0).Item("ReportTitle") = CurrentState.CustomerName & " > " & CurrentState.ProjectFullName
        ElseIf TypeOf form Is TimeCardTotalsForm Then
            table.Rows(0).Item("ReportTitle") = "Time Card Totals"
        End If

        table.Rows(0).Item("ReportDate") = Date.Today.ToLongDateString
        ' The configured company logo is stored as image bytes. With no logo, the column is
        ' DBNull.
        SetImageToColumn(table.Columns("Image"), table.Rows(0), Config("CompanyLogo"))

        ReportDataSet.Tables.Add(table)
    End Sub

    Private Sub CreateOptionsTable()
        Dim table As New ProposalDataset.OptionsDataTable
        Dim row As ProposalDataset.OptionsRow

        table.Rows.Add(table.NewRow)
        row = table.Rows(0)
        ' This flag is computed before GroupProjects collapses the projects. That is why
        ' ProjectsGrouped is checked here directly.
        row.ProjectsAreMultiple = ReportDataSet.Tables("Projects").Rows.Count > 1 And _
                                  Not Boilerplate.ProjectsGrouped
        row.ReportIsFormal = TypeOf Caller Is FormalForm
        row.HasImageGallery = Boilerplate.IsImageGallerySelected(IIf(TypeOf (Caller) Is PreliminaryForm, _
                                                                      BoilerplateForm.ReportType.Preliminary, _
                                                                      IIf(TypeOf (Caller) Is FormalForm, _
                                                                          BoilerplateForm.ReportType.Formal, _
                                                                          BoilerplateForm.ReportType.Subcontractor)))
        Dim options As Hashtable = Config("ReportOptions")
        Dim includesOption As Hashtable = options("Includes")

        ' Alternates are shown only when there are any and the Includes option for the caller's
        ' type allows them. Callers that are not proposal forms, such as cost status, always allow
        ' them.
        row.HasAlternates = (ReportDataSet.Tables("Alternates").Rows.Count > 0) And _
                            IIf(TypeOf Caller Is FormalForm, includesOption("AlternateListInFormal"), _
                                IIf(TypeOf Caller Is PreliminaryForm, includesOption("AlternateListInPreliminary"), _
                                IIf(TypeOf Caller Is SubcontractorForm, includesOption("AlternateListInSubcontractor"), True)))

        row.HasProjectCost = IIf(TypeOf Caller Is FormalForm, includesOption("ProjectCostInFormal"), _
                                 IIf(TypeOf Caller Is PreliminaryForm, includesOption("ProjectCostInPreliminary"), _
                                 IIf(TypeOf Caller Is SubcontractorForm, includesOption("ProjectCostInSubcontractor"), True)))

        ' These three options fall back to the CostStatus keys when the caller is not one of the
        ' proposal forms.
        Dim hasLogoInReport As Boolean = IIf(TypeOf Caller Is FormalForm, includesOption("LogoInFormal"), _
                                 IIf(TypeOf Caller Is PreliminaryForm, includesOption("LogoInPreliminary"), _
                                 IIf(TypeOf Caller Is SubcontractorForm, includesOption("LogoInSubcontractor"), includesOption("LogoInCostStatus"))))
        Dim customerInfoType_By As Boolean = IIf(TypeOf Caller Is FormalForm, includesOption("SubmittedByInFormal"), _
                                 IIf(TypeOf Caller Is PreliminaryForm, includesOption("SubmittedByInPreliminary"), _
                                 IIf(TypeOf Caller Is SubcontractorForm, includesOption("SubmittedByInSubcontractor"), includesOption("SubmittedByInCostStatus"))))
        Dim customerInfoType_To As Boolean = IIf(TypeOf Caller Is FormalForm, includesOption("SubmittedToInFormal"), _
                                 IIf(TypeOf Caller Is PreliminaryForm, includesOption("SubmittedToInPreliminary"), _
                                 IIf(TypeOf Caller Is SubcontractorForm, includesOption("SubmittedToInSubcontractor"), includesOption("SubmittedToInCostStatus"))))

        ' The two flags map to "both", "by", "to" or "none".
        row.CustomerInfoType = IIf(customerInfoType_By And customerInfoType_To, "both", IIf(customerInfoType_By, "by", IIf(customerInfoType_To, "to", "none")))
        row.HasLogo = Not (Config("CompanyLogo") Is Nothing) And hasLogoInReport

        ' Only proposal data sets contain a Schedule table. In the cost status data set,
        ' HasPayment is never assigned here.
        If ReportDataSet.Tables.Contains("Schedule") Then row.HasPayment = ReportDataSet.Tables("Schedule").Rows.Count > 0

        ReportDataSet.Tables.Add(table)
    End Sub


    ''' <summary>
    ''' Runs the get_project_alternates stored procedure for each project. It keeps rows that are
    ''' not components and are not Declined, and rounds their total by the AlternateBid round
    ''' option.
    ''' </summary>
    Private Sub CreateAlternatesTable()
        Dim table As New ProposalDataset.AlternatesDataTable
        Dim infoTable As DataTable
        Dim row As DataRow

        For Each projectRow As DataRow In ReportDataSet.Tables("Projects").Rows
            infoTable = DBHandle.GetDataTable("EXECUTE get_project_alternates " & projectRow("Id"))

            For Each infoRow As DataRow In infoTable.Rows
                If infoRow("is_component") = 0 And infoRow("status") <> "Declined" Then
                    row = table.NewRow
                    row("Id") = infoRow("id")
                    row("ProjectId") = projectRow("Id")
                    row("Title") = infoRow("title")
                    row("Description") = infoRow("description")
                    row("Total") = StringToRoundedMoney(infoRow("total_cost"), 0, Config("RoundOptions")("AlternateBid"))
                    row("Status") = infoRow("status")

                    table.rows.add(row)
                End If
            Next
        Next

        ReportDataSet.Tables.Add(table)
    End Sub

    ''' <summary>
    ''' Merges every project into one project row. Categories, parts, payments and alternates are
    ''' moved onto that row, and at the end the Projects table is replaced with a table holding only
    ''' the merged row.
    ''' </summary>
    Private Sub GroupProjects()
        Dim mainProjectRow, childProjectRow, categoryRow As DataRow
        Dim topProject As New ProposalDataset.ProjectsDataTable
        Dim row As DataRow
        Dim categoryId As Long
        Dim descriptionFilter As String
        Dim removeDescriptionDupes As Regex
        Dim payment As ProposalDataset.PaymentRow
        Dim payments As ProposalDataset.PaymentsRow

        mainProjectRow = topProject.NewRow
        mainProjectRow("Id") = 0
        mainProjectRow("Title") = ""
        mainProjectRow("Description") = ""
        mainProjectRow("Total") = 0

        For Each childProjectRow In ReportDataSet.Tables("Projects").Rows
            ' The merged Id is the sum of the child Ids. Projects 3 and 5 give 8. Titles and
            ' descriptions are joined line by line, and the totals are added together.
            mainProjectRow("Id") += childProjectRow("Id")

            If mainProjectRow("Title") > "" Then mainProjectRow("Title") &= vbCrLf
            mainProjectRow("Title") &= childProjectRow("Title")

            If mainProjectRow("Description") > "" Then mainProjectRow("Description") &= vbCrLf
            mainProjectRow("Description") &= childProjectRow("Description")

            mainProjectRow("Total") += childProjectRow("Total")
        Next

        If ReportDataSet.Tables.Contains("Categories") Then
            For Each childProjectRow In ReportDataSet.Tables("Categories").Rows
                ' Each category row moves to the merged project. Parts that point at this row's Id
                ' are moved to its CategoryId. Every part is also assigned to the merged project.
                childProjectRow("ProjectId") = mainProjectRow("Id")
                categoryId = childProjectRow("CategoryId")

                For Each categoryRow In ReportDataSet.Tables("Parts").Rows
                    If categoryRow("CategoryId") = childProjectRow("Id") Then
                        categoryRow("CategoryId") = categoryId
                    End If
                    categoryRow("ProjectId") = mainProjectRow("Id")
                Next

                ' A category whose Id occurs more than once among rows not yet marked is set to
                ' ProjectId -1. Otherwise the descriptions of all rows sharing its CategoryId are
                ' merged into this row.
                If ReportDataSet.Tables("Categories").Compute("COUNT(Id)", "Id=" & categoryId & " AND projectID<>-1") > 1 Then
                    childProjectRow("ProjectId") = -1
                Else
                    Dim rows As DataRow() = ReportDataSet.Tables("Categories").Select("CategoryId=" & childProjectRow("CategoryId"))
                    descriptionFilter = ""

                    For Each row In rows
                        If row("Description") <> "" Then
                            ' The regex matches a whole line equal to the trimmed description,
                            ' ignoring case and surrounding spaces, so each description is added
                            ' only once. "Paint walls", "paint walls " and "Trim" give "Paint
                            ' walls" and "Trim" on two lines.
                            removeDescriptionDupes = New Regex("^\s*" & Regex.Escape(row("Description").Trim()) & "\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)

                            If Not removeDescriptionDupes.IsMatch(descriptionFilter) Then
                                If descriptionFilter > "" Then descriptionFilter += vbCrLf
                                descriptionFilter &= row("Description")
                            End If
                        End If
                    Next
                    childProjectRow("Description") = descriptionFilter
                    childProjectRow("Id") = categoryId
                End If
            Next
        End If

        ' The per-project payment rows collapse into one row. ProjectIds are summed in the same
        ' way as the merged project Id, and PaidToDate is summed too.
        If ReportDataSet.Tables.Contains("Payment") Then
            payment = ReportDataSet.Tables("Payment").NewRow
            payment("ProjectId") = 0
            payment("PaidToDate") = 0

            For Each childProjectRow In ReportDataSet.Tables("Payment").Rows
                payment("ProjectId") += childProjectRow("ProjectId")
                payment("PaidToDate") += childProjectRow("PaidToDate")
            Next

            ReportDataSet.Tables("Payment").Rows.Clear()
            ReportDataSet.Tables("Payment").Rows.Add(payment)
        End If

        If ReportDataSet.Tables.Contains("Payments") Then
            payments = ReportDataSet.Tables("Payments").NewRow
            For Each childProjectRow In ReportDataSet.Tables("Payments").Rows
                childProjectRow("ProjectId") = mainProjectRow("Id")
            Next
        End If

        For Each childProjectRow In ReportDataSet.Tables("Alternates").Rows
            childProjectRow("ProjectId") = mainProjectRow("Id")
        Next

        topProject.Rows.Add(mainProjectRow)
        ' The old Projects table is removed first, because the data set cannot hold two tables
        ' with the same name.
        ReportDataSet.Tables.Remove("Projects")
        ReportDataSet.Tables.Add(topProject)
    End Sub

    ''' <summary>
    ''' Writes the image into the row as BMP bytes, or DBNull when there is no image. Nothing
    ''' happens unless the column holds a byte array.
    ''' </summary>
    Private Sub SetImageToColumn(ByVal column As DataColumn, ByVal row As DataRow, ByVal image As Image)
        Dim stream As MemoryStream

        If column.DataType IsNot GetType(Byte()) Then Exit Sub

        If image Is Nothing Then
            row(column.Ordinal) = DBNull.Value
        Else
            stream = New MemoryStream
            image.Save(stream, Imaging.ImageFormat.Bmp)
            row(column.Ordinal) = stream.ToArray
        End If
    End Sub

    Private Sub bnPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnPageSetup.Click
        Try
            Dim print As PageMargins, margins As Margins
            print = ReportDoc.PrintOptions.PageMargins

            margins = New Margins
            ' Each Crystal page margin is divided by 14 to get a Margins value. For example, 1400
            ' becomes 100.
            margins.Left = print.leftMargin / 14
            margins.Top = print.topMargin / 14
            margins.Bottom = print.bottomMargin / 14
            margins.Right = print.rightMargin / 14
            dlgPageSetup.PageSettings = New PageSettings
            dlgPageSetup.PageSettings.Margins = margins

            ' Once the dialog is accepted, the new settings are applied through the styler, the
            ' same way the constructor applies its settings, and the viewer is refreshed.
            If dlgPageSetup.ShowDialog() = DialogResult.OK Then
                Navigator.HidePage(GetType(PreferencesForm), True)
                Styler.SetFormat(dlgPageSetup.PageSettings)
                ReportViewer.RefreshReport()
            End If
        Catch ex As InvalidPrinterException
            MsgBox.Inform("There are no printers installed on your computer. Install a printer to access the Page Setup option.", Nothing)
        End Try
    End Sub

    Private Sub bnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnClose.Click
        ' Closing hides this page through Navigator.
        Navigator.HidePage(Me.GetType, True)
    End Sub
End Class
