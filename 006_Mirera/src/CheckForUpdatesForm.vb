#Region "Imports section"

Imports System.IO
Imports System.Data
Imports System.Configuration

#End Region


''' <summary>
''' Form driven by a two-state button: the first press lists the supplier files from the online
''' sheet, and the second downloads the ticked files and hands them to the import wizard.
''' </summary>
Public Class CheckForUpdatesForm
    Inherits Mirera.BForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitInterface()
    End Sub

    ''' <summary>
    ''' Base address; file names from the sheet are appended to it directly, so it must end with a
    ''' separator for the joined address to work.
    ''' </summary>
    Private URL As String
    Private UsePassword As Boolean
    ''' <summary>
    ''' Stay Nothing when UsePassword is off, and are then passed as Nothing to every download.
    ''' </summary>
    Private UserName As String
    Private Password As String

#Region " Initializations "
    Private Sub InitInterface()
        ' AppSettings returns Nothing for a missing key, so the ToString calls make both keys
        ' required; any value other than "1" turns credentials off.
        URL = ConfigurationSettings.AppSettings("PriceUpdateURI").ToString
        UsePassword = (ConfigurationSettings.AppSettings("PriceUpdateUsePassword").ToString = "1")

        If UsePassword Then
            UserName = ConfigurationSettings.AppSettings("PriceUpdateUserName").ToString
            Password = ConfigurationSettings.AppSettings("PriceUpdatePassword").ToString
        End If
    End Sub
#End Region

    Private Sub CheckUpdates()
        Dim tmpLvi As ListViewItem, i As Integer, DBHandle As DBManager, _
                                            ds As DataTable, tmp As DataTable

        Cursor.Current = Cursors.WaitCursor

        ' The supplier list is itself a spreadsheet fetched from the same address and overwritten
        ' locally before being opened through the Excel connection.
        If Not Net.DowloadFile(ToAbsolutePath("%Application Folder%\Database\suppliers.xls"), URL + "suppliers.xls", _
                            UserName, Password) Then
            MsgBox.Alert("Can't connect to the Internet or download resource file.", Nothing)
            Exit Sub
        End If

        DBHandle = New DBManager

        If Not DBHandle.ConnectXls(ToAbsolutePath("%Application Folder%\Database\suppliers.xls")) Then
            Cursor.Current = Cursors.Default
            DBHandle.DisconnectXls()
            Exit Sub
        End If

        ' Newest rows come first; Process relies on this order when it reverses the ticked items.
        ds = DBHandle.GetDataTable("Select * from [Suppliers$] order by [Date] desc", True, False)

        lvFiles.Items.Clear()
        For i = 0 To ds.Rows.Count - 1
            ' Column 0 is the title, column 1 the file name later used for the download, and
            ' column 2 the date, parsed with the current culture.
            tmpLvi = New ListViewItem(ds.Rows(i)(0).ToString)
            tmpLvi.SubItems.Add(ds.Rows(i)(1).ToString)
            tmpLvi.SubItems.Add(CType(ds.Rows(i)(2).ToString, DateTime).ToShortDateString)
            lvFiles.Items.Add(tmpLvi)

            ' Only the latest recorded import for this supplier matters, and it is read from the
            ' main database rather than from the spreadsheet.
            tmp = Globals.DBHandle.GetDataTable("SELECT top 1 last_modified FROM price_updates WHERE supplier_name=" & _
                            Globals.DBHandle.ToSqlStr(ds.Rows(i)(0).ToString) & " ORDER BY last_modified desc", True, False)

            ' A supplier with no recorded import is always pre-ticked.
            If (tmp.Rows.Count = 0) Or _
                    (tmp.Rows.Count > 0 AndAlso ds.Rows(i)(2) > tmp.Rows(0)("last_modified")) Then
                tmpLvi.Checked = True
            End If
        Next

        If lvFiles.Items.Count > 0 Then
            lvFiles.Visible = True
        Else
            lvFiles.Visible = False
        End If

        DBHandle.DisconnectXls()
        DBHandle = Nothing

        ' The caption doubles as the mode flag read by bnCheck_Click, so changing this text
        ' changes what the next press does.
        bnCheck.Text = "Update"

        lbText.Text = "Select price update files you'd like to download and click update button to proceed " & _
            "with the Part Import Wizard. "

        Cursor.Current = Cursors.Default
    End Sub

    Private Function IsInsideFolder(ByVal folder As String, ByVal filePath As String) As Boolean
        Try
            ' The trailing separator stops a sibling such as C:\App\Database2 matching the base
            ' C:\App\Database\; a name like ..\x.xls resolves to C:\App\x.xls and fails the prefix
            ' test.
            Dim baseFull As String = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim full As String = Path.GetFullPath(filePath)
            Return full.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' Paths that GetFullPath rejects count as outside, so the file is reported as not
            ' downloadable.
            Return False
        End Try
    End Function

    Private Sub Process()
        Dim tmpF As ListViewItem, localPath As String

        For Each tmpF In lvFiles.CheckedItems
            Cursor.Current = Cursors.WaitCursor
            'download the file
            localPath = ToAbsolutePath("%Application Folder%\Database\" + tmpF.SubItems(1).Text)
            If Not IsInsideFolder(ToAbsolutePath("%Application Folder%\Database"), localPath) OrElse _
                    Not Net.DowloadFile(localPath, URL + tmpF.SubItems(1).Text, _
                        UserName, Password) Then
                MsgBox.Alert("Due to some reason the update file " + tmpF.SubItems(1).Text + " can't be downloaded.", Nothing)
                ' Unticking a failed file leaves CheckedItems holding only files now on disk,
                ' which is exactly what the wizard receives.
                tmpF.Checked = False
            End If
        Next

        Cursor.Current = Cursors.Default

        If lvFiles.CheckedItems.Count > 0 Then
            If AppMenu.ImportWizardFormHandle Is Nothing Then
                AppMenu.ImportWizardFormHandle = New ImportWizardForm
            ElseIf Not AppMenu.ImportWizardFormHandle.IsDisposed Then
                AppMenu.ImportWizardFormHandle.Close()
                AppMenu.ImportWizardFormHandle = New ImportWizardForm
            Else
                AppMenu.ImportWizardFormHandle = New ImportWizardForm
            End If

            AppMenu.ImportWizardFormHandle.FileItems = Array.CreateInstance(GetType(ListViewItem), lvFiles.CheckedItems.Count)
            lvFiles.CheckedItems.CopyTo(AppMenu.ImportWizardFormHandle.FileItems, 0)
            ' Ticked items copy in list order, newest first; reversing hands the wizard the oldest
            ' first, so items A (newer) and B (older) arrive as B, A.
            Array.Reverse(AppMenu.ImportWizardFormHandle.FileItems)
            AppMenu.ImportWizardFormHandle.Show()
            Me.Close()
        Else
            MsgBox.Alert("None of the selected files could be downloaded.", Nothing)
        End If

    End Sub

    Private Sub bnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCheck.Click
        ' Compared in lower case against the designer's initial "Check Now" caption.
        If bnCheck.Text.ToLower = "check now" Then
            CheckUpdates()
        Else
            ' When the list is hidden because the sheet had no rows, Process still runs and
            ' reports that nothing could be downloaded.
            If lvFiles.Visible And lvFiles.CheckedItems.Count = 0 Then
                MsgBox.Alert("You have not selected a price update. Please select at least one.", Nothing)
            Else
                Process()
            End If
        End If
    End Sub

    Private Sub bnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCancel.Click
        Me.Close()
    End Sub

    Private Sub lvFiles_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvFiles.ItemCheck
    End Sub


End Class
