Imports System.Data.OleDb

''' <summary>
''' Shows the project's hours per time card category: the labor (install), rough-in and finish
''' hours of the project's parts whose part category is linked to the time card category as a
''' sub-category. View Report prints the same totals.
''' </summary>
Partial Public Class TimeCardTotalsForm
    Inherits PageControl

    Public Shared ProjectId As Long

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        PersistAs = GetType(ProjectStandardForm)
        PopulateTotals()
    End Sub

    Private Shared Function Hours(ByVal value As Object) As Double
        If TypeOf value Is DBNull Then Return 0
        Return CDbl(value)
    End Function

    ''' <summary>
    ''' One row per time card category, in title order, with the hours summed over the project's
    ''' parts (and its components' parts) in the linked part categories.
    ''' </summary>
    Public Function GetTotalsForReport() As DataTable
        Dim totals As New DataTable("Totals")
        totals.Columns.Add("Category", GetType(String))
        totals.Columns.Add("LaborHours", GetType(Double))
        totals.Columns.Add("RoughHours", GetType(Double))
        totals.Columns.Add("FinishHours", GetType(Double))
        totals.Columns.Add("TotalHours", GetType(Double))

        Dim parts As DataTable = DBHandle.GetDataTable("EXECUTE get_project_parts " & ProjectId, True, False)
        Dim categories As DataTable = DBHandle.GetDataTable("SELECT id, title FROM time_card_categories ORDER BY title", True, False)
        Dim links As DataTable = DBHandle.GetDataTable("SELECT category_id, part_category_id FROM time_card_subcategories", True, False)

        For Each category As DataRow In categories.Rows
            Dim labor, rough, finish As Double
            labor = 0 : rough = 0 : finish = 0
            For Each link As DataRow In links.Select("category_id=" & category("id"))
                For Each part As DataRow In parts.Select("category_id=" & link("part_category_id"))
                    labor += Hours(part("install_hours"))
                    rough += Hours(part("rough_hours"))
                    finish += Hours(part("finish_hours"))
                Next
            Next
            totals.Rows.Add(category("title"), labor, rough, finish, labor + rough + finish)
        Next
        Return totals
    End Function

    ''' <summary>
    ''' One row naming the project that the totals are for.
    ''' </summary>
    Public Function GetOptionsForReport() As DataTable
        Dim options As New DataTable("Options")
        options.Columns.Add("ProjectId", GetType(Long))
        options.Columns.Add("ProjectTitle", GetType(String))
        options.Rows.Add(ProjectId, DBHandle.QueryString("SELECT title FROM projects WHERE id=" & ProjectId))
        Return options
    End Function

    Private Sub PopulateTotals()
        lvTotals.Items.Clear()
        For Each row As DataRow In GetTotalsForReport().Rows
            Dim item As New ListViewItem(row("Category").ToString())
            For Each column As String In New String() {"LaborHours", "RoughHours", "FinishHours", "TotalHours"}
                item.SubItems.Add(Formats.DoubleToString(row(column), "0", 2))
            Next
            lvTotals.Items.Add(item)
        Next
    End Sub

    Public Overrides Sub Sync(ByVal message As Navigator.SyncMessage)
        Select Case message
            Case Navigator.SyncMessage.ProjectPartChanged, Navigator.SyncMessage.TimeCategoryChanged, Navigator.SyncMessage.PartChanged
                PopulateTotals()
        End Select
    End Sub

    Private Sub bnViewReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnViewReport.Click
        Navigator.ShowPage(GetType(PrintingForm), True)
    End Sub

    Private Sub bnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnClose.Click
        Navigator.HidePage(Me.GetType, True)
    End Sub

End Class
