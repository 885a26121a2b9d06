''' <summary>
''' Edits go into SchedulesTable, while cbSchedules lists a copy that is rebuilt after each save,
''' delete or create.
''' </summary>
Public Class SchedulesForm
    Inherits PageControl

    ''' <summary>
    ''' Shared by all instances and handed to PersistAs by the constructor.
    ''' </summary>
    Public Shared ViewType As Type = GetType(FormalForm)
    ''' <summary>
    ''' Row positions must match cbSchedules indexes, because rows are read by SelectedIndex.
    ''' </summary>
    Dim SchedulesTable As DBManager.SingleDataTable
    ''' <summary>
    ''' Read once by the constructor; an empty or Nothing value skips preselection.
    ''' </summary>
    Public Shared ScheduleId As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        PersistAs = ViewType

        LoadSchedules()
        PopulateSchedules(ScheduleId)

    End Sub

    ''' <summary>
    ''' Replaces SchedulesTable with a fresh read, so unsaved edits in the old table are dropped.
    ''' </summary>
    Private Sub LoadSchedules()
        SchedulesTable = Globals.DBHandle.GetSingleDataTable("schedules", "", "*", "title")
    End Sub

    Private Sub PopulateSchedules(Optional ByVal ScheduleId As String = "")

        cbSchedules.BeginUpdate()

        ' Lets rows added with a Nothing id, as CreateSchedule does, get an id.
        SchedulesTable.Columns("id").AutoIncrement = True
        cbSchedules.DisplayMember = "title"
        cbSchedules.ValueMember = "id"
        ' A copy is bound, so edits to SchedulesTable reach the list only after it is repopulated.
        cbSchedules.DataSource = CType(SchedulesTable.Copy(), DataTable)


        cbSchedules.EndUpdate()

        ' Nothing and the empty string both fail this string test, so no schedule is reselected.
        If ScheduleId > "" Then
            cbSchedules.SelectedId = ScheduleId
        End If

        bnSave.WatchChanges(New Control() {tbDescription, tbTitle}, Nothing, Nothing, DataRowState.Unchanged)

    End Sub

    ''' <summary>
    ''' The index string converts to a row position, so SelectedIndex 2 reads Rows(2); save is
    ''' disabled so a schedule that has just been shown starts unchanged.
    ''' </summary>
    Private Sub PopulateScheduleInfo(ByVal scheduleIndex As String)
        tbTitle.Text = SchedulesTable.Rows(scheduleIndex)("title").ToString
        tbDescription.Text = SchedulesTable.Rows(scheduleIndex)("description").ToString
        bnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Writes the boxes into the row at the combo's position, saves, broadcasts ScheduleChanged,
    ''' then rebinds and reselects by id.
    ''' </summary>
    Private Sub SaveSchedule(ByVal scheduleIndex As String)

        If tbTitle.Text = "" Then
            MsgBox.Alert("Please enter schedule title", Nothing)
            tbTitle.Focus()
            Exit Sub
        End If

        SchedulesTable.Rows(scheduleIndex)("description") = tbDescription.Text
        SchedulesTable.Rows(scheduleIndex)("title") = tbTitle.Text

        SchedulesTable.SaveToDatabase(CType(0, DataRowState))
        Navigator.SyncAll(Navigator.SyncMessage.ScheduleChanged)
        PopulateSchedules(SchedulesTable.Rows(scheduleIndex)("id"))

    End Sub

    ''' <summary>
    ''' Finds the row by id, so an unknown id does nothing; the boxes are cleared because
    ''' PopulateSchedules gets no id to reselect.
    ''' </summary>
    Private Sub DeleteSchedule(ByVal scheduleId As String)

        Dim SchedulesRows As DataRow()

        SchedulesRows = SchedulesTable.Select("id=" & scheduleId)

        If SchedulesRows.Length > 0 Then
            SchedulesRows(0).Delete()

            tbDescription.Text = ""
            tbTitle.Text = ""

            bnSave.Enabled = False

            SchedulesTable.SaveToDatabase(CType(0, DataRowState))
            Navigator.SyncAll(Navigator.SyncMessage.ScheduleChanged)
            PopulateSchedules()
        End If

    End Sub


    ''' <summary>
    ''' Saves a placeholder row and reloads to get its stored id, then selects the first row titled
    ''' New Schedule, which may be an older one.
    ''' </summary>
    Private Sub CreateSchedule()

        SchedulesTable.Rows.Add(Nothing, "New Schedule", "")
        SchedulesTable.SaveToDatabase(CType(0, DataRowState))

        Navigator.SyncAll(Navigator.SyncMessage.ScheduleChanged)
        LoadSchedules()

        Dim SchedulesRows As DataRow()
        SchedulesRows = SchedulesTable.Select("title='New Schedule'")

        If SchedulesRows.Length > 0 Then
            PopulateSchedules(SchedulesRows(0)("id"))

            tbTitle.Focus()
            tbTitle.Select(0, tbTitle.Text.Length)
        End If

    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Navigator.HidePage(Me.GetType, True)
    End Sub

    Private Sub cbSchedules_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSchedules.SelectedIndexChanged
        ' The description is editable only while a schedule is selected; the title box is not
        ' locked here.
        If cbSchedules.SelectedIndex > -1 Then
            PopulateScheduleInfo(cbSchedules.SelectedIndex)
            tbDescription.ReadOnly = False
        Else
            tbDescription.ReadOnly = True
        End If
    End Sub

    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click

        If cbSchedules.SelectedIndex > -1 Then
            SaveSchedule(cbSchedules.SelectedIndex)
        End If

    End Sub

    Private Sub bnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDelete.Click
        If cbSchedules.SelectedIndex > -1 Then
            If MsgBox.Ask("Are you sure you want to delete selected schedule?", Nothing) Then
                ' Delete passes the selected id, whereas save passes the index.
                DeleteSchedule(cbSchedules.SelectedId)
            End If
        End If
    End Sub

    Private Sub bnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnNew.Click
        CreateSchedule()
    End Sub

End Class
