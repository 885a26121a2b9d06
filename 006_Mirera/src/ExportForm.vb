Imports System.IO
Imports System.Globalization

''' <summary>
''' Export to QuickBooks: writes the loaded project's customer and its estimate lines to an IIF
''' file, QuickBooks' tab-separated import format, at the path the user picks. The estimate is one
''' ESTIMATE transaction whose split lines are the project's parts (with their items) and its
''' markup.
''' </summary>
Public Class ExportForm

    Public Shared This As ExportForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        This = Me
        Me.Text = "Export to QuickBooks"
        If CurrentState.ProjectId > 0 Then
            lbProject.Text = CurrentState.CustomerName & " > " & CurrentState.ProjectFullName
        End If
    End Sub

    ''' <summary>
    ''' One IIF row: the fields joined by tabs, with tabs and line breaks inside a field turned into
    ''' spaces.
    ''' </summary>
    Private Shared Function IifRow(ByVal ParamArray fields() As Object) As String
        Dim cells(fields.Length - 1) As String
        For i As Integer = 0 To fields.Length - 1
            cells(i) = Convert.ToString(fields(i), CultureInfo.InvariantCulture).Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ").Trim()
        Next
        Return String.Join(vbTab, cells)
    End Function

    Private Shared Function Amount(ByVal value As Object) As String
        If TypeOf value Is DBNull Then Return "0.00"
        Return CDec(value).ToString("0.00", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The price of one unit of a line: its total over its quantity.
    ''' </summary>
    Private Shared Function UnitPrice(ByVal part As DataRow) As String
        If TypeOf part("total_cost") Is DBNull OrElse CLng(part("qty")) = 0 Then Return Amount(part("total_cost"))
        Return Amount(CDec(part("total_cost")) / CLng(part("qty")))
    End Function

    ''' <summary>
    ''' QuickBooks item names are at most 31 characters; a part is named by its part code, or by its
    ''' title when it has none.
    ''' </summary>
    Private Shared Function ItemName(ByVal part As DataRow) As String
        Dim name As String = part("part_code").ToString().Trim()
        If name = "" Then name = part("part_title").ToString().Trim()
        If name.Length > 31 Then name = name.Substring(0, 31)
        Return name
    End Function

    ''' <summary>
    ''' Writes the loaded project as an IIF file to path.
    ''' </summary>
    Public Shared Sub WriteIif(ByVal path As String)
        Dim customer As DataRow = DBHandle.GetDataTable("SELECT * FROM customers WHERE id=" & CurrentState.CustomerId, True, False).Rows(0)
        Dim project As DataRow = DBHandle.GetDataTable("SELECT * FROM projects WHERE id=" & CurrentState.ProjectId, True, False).Rows(0)
        Dim parts As DataTable = DBHandle.GetDataTable("EXECUTE get_project_parts " & CurrentState.ProjectId, True, False)
        Dim name As String = CurrentState.CustomerFullName
        Dim day As String = CDate(IIf(TypeOf project("project_date") Is DBNull, Date.Today, project("project_date"))).ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)
        Dim markup As Decimal = IIf(TypeOf project("markup") Is DBNull, 0D, project("markup"))
        Dim total As Decimal = markup

        Using w As New StreamWriter(path, False, System.Text.Encoding.Default)
            w.WriteLine(IifRow("!CUST", "NAME", "BADDR1", "BADDR2", "BADDR3", "PHONE1", "PHONE2", "FAXNUM", "EMAIL"))
            w.WriteLine(IifRow("CUST", name, customer("first_name").ToString() & " " & customer("last_name").ToString(), customer("address"), _
                customer("city").ToString() & ", " & customer("state").ToString() & " " & customer("zip").ToString(), _
                customer("phone_business"), customer("phone_home"), customer("phone_fax"), _
                IIf(customer("email_business").ToString() > "", customer("email_business"), customer("email_personal"))))

            w.WriteLine(IifRow("!INVITEM", "NAME", "INVITEMTYPE", "DESC", "PRICE"))
            For Each part As DataRow In parts.Rows
                w.WriteLine(IifRow("INVITEM", ItemName(part), "OTHC", part("part_title"), UnitPrice(part)))
                total += CDec(IIf(TypeOf part("total_cost") Is DBNull, 0D, part("total_cost")))
            Next
            If markup <> 0 Then w.WriteLine(IifRow("INVITEM", "Markup", "OTHC", "Markup", ""))

            w.WriteLine(IifRow("!TRNS", "TRNSTYPE", "DATE", "ACCNT", "NAME", "AMOUNT", "DOCNUM", "MEMO"))
            w.WriteLine(IifRow("!SPL", "TRNSTYPE", "DATE", "ACCNT", "NAME", "AMOUNT", "QNTY", "PRICE", "INVITEM", "MEMO"))
            w.WriteLine(IifRow("!ENDTRNS"))
            w.WriteLine(IifRow("TRNS", "ESTIMATE", day, "Estimates", name, Amount(total), project("id"), project("title")))
            For Each part As DataRow In parts.Rows
                w.WriteLine(IifRow("SPL", "ESTIMATE", day, "Estimates", "", "-" & Amount(part("total_cost")), "-" & part("qty").ToString(), _
                    UnitPrice(part), ItemName(part), part("part_title")))
            Next
            If markup <> 0 Then w.WriteLine(IifRow("SPL", "ESTIMATE", day, "Estimates", "", Amount(-markup), "", "", "Markup", "Markup"))
            w.WriteLine(IifRow("ENDTRNS"))
        End Using
    End Sub

    Private Sub bnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnBrowse.Click
        dlgSave.FileName = CurrentState.ProjectName & ".iif"
        If dlgSave.ShowDialog() = DialogResult.OK Then
            tbFile.Text = dlgSave.FileName
        End If
    End Sub

    Private Sub bnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnExport.Click
        If CurrentState.ProjectId <= 0 Then
            MsgBox.Alert("You should first load project in Customers Manager.", Nothing)
        ElseIf tbFile.Text = "" Then
            MsgBox.Alert("Specify destination IIF file.", Nothing)
        Else
            WriteIif(tbFile.Text)
            MsgBox.Inform("The project was exported to " & tbFile.Text & ".", Nothing)
            Me.Close()
        End If
    End Sub

    Private Sub bnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnClose.Click
        Me.Close()
    End Sub

End Class
