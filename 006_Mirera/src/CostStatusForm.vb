#Region " Imports "

Imports Mirera.DBManager
Imports Mirera.GuiComponents

#End Region

''' <summary>
''' Page for one customer's payments. Payments are listed per report project, and the bound text
''' boxes below the list are used to add or edit one payment at a time.
''' </summary>
Public Class CostStatusForm
    Inherits PageControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        InitInterface()
        SetCustomerName()
        ' Setting the combo's DataSource here raises its SelectedIndexChanged, which loads and
        ' lists the payments for the preselected project.
        PopulateProjects(CurrentState.CustomerId)

        ' Save is tied to the three editor boxes. Every path that fills them from code
        ' suspends this watch first, so only user typing turns Save on.
        bnSave.WatchChanges(New Control() {tbDate, tbComment, tbAmount}, Nothing, Nothing, DataRowState.Unchanged)
    End Sub

    Private Sub InitInterface()
        lvPayments.ColumnChanging = New EditableListView.ColumnChangeHandler(AddressOf Comments_Changing)
        lvPayments.EditableColumns = New ColumnHeader() {chComments}
    End Sub

#End Region

#Region " Data Members "

    ''' <summary>
    ''' Payments of the project chosen in cbProjects, or Nothing when no project is chosen. Its
    ''' row order must match lvPayments item order, because the list index is used as the row
    ''' index.
    ''' </summary>
    Dim PaymentsTable As SingleDataTable
    ''' <summary>
    ''' True only between Add and the next save, selection change or project change. It decides
    ''' whether Save writes only added rows.
    ''' </summary>
    Dim IsAdding As Boolean = False
    ''' <summary>
    ''' Only ever increases, so the wait cursor is shown just on the first report opening.
    ''' </summary>
    Private callCount As Integer
    ''' <summary>
    ''' Cleared while the report page is being shown, so a second click during that time is
    ''' ignored.
    ''' </summary>
    Private reportShowOk As Boolean = True

#End Region

#Region " Navigator interface "

    Public Overrides Sub Sync(ByVal action As Navigator.SyncMessage)
        If action = Navigator.SyncMessage.BoilerplateProjectsChanged Then
            PopulateProjects(CurrentState.CustomerId)
        ElseIf action = Navigator.SyncMessage.CustomerInfoChanged Then
            SetCustomerName()
        ElseIf action = Navigator.SyncMessage.ProjectLoaded Then
            SetCustomerName()
        ElseIf action = Navigator.SyncMessage.ProjectInfoChanged Then
            PopulateProjects(CurrentState.CustomerId)
        End If
    End Sub

#End Region

#Region " Data loading "

    Private Sub SetCustomerName()
        Me.tbCustomer.Text = CurrentState.CustomerFullName
    End Sub

    Private Sub PopulateProjects(ByVal custId As String)
        ' The project list comes from the Boilerplate page's selection, not from the customer
        ' id passed in.
        Dim b As BoilerplateForm = CType(Navigator.GetPage(GetType(BoilerplateForm)), BoilerplateForm)
        Dim SelectedProjects As String = b.GetSelectedProjectIds()

        IsAdding = False
        cbProjects.BeginUpdate()

        ' VB compares Nothing as an empty string, so both Nothing and "" take the Else branch.
        If SelectedProjects > "" Then
            Dim projT As DataTable = Globals.DBHandle.GetDataTable("SELECT id, title FROM projects WHERE id IN (" + SelectedProjects + ")", True, False)

            cbProjects.DisplayMember = "title"
            cbProjects.ValueMember = "id"

            cbProjects.DataSource = projT
            cbProjects.SelectedId = CurrentState.ProjectId
        Else
            ' The DataSource must be detached before Items.Clear, because a bound ComboBox
            ' does not allow its items to be changed.
            cbProjects.DataSource = Nothing
            cbProjects.Items.Clear()
        End If

        cbProjects.EndUpdate()
    End Sub

    Private Sub LoadPayments(ByVal projectId As String)
        bnSave.SuspendWatch()
        ' The bindings are dropped so the boxes stop pointing at the previous project's table.
        ' They are only bound again by Add or Edit.
        tbDate.DataBindings.Clear()
        tbAmount.DataBindings.Clear()
        tbComment.DataBindings.Clear()

        tbDate.Text = ""
        tbAmount.Text = ""
        tbComment.Text = ""

        If projectId > "" Then
            ' CLng turns the id into a numeric filter, for example "42" becomes
            ' "project_id=42". A non-numeric id throws here.
            PaymentsTable = New SingleDataTable("payments", "project_id=" & CLng(projectId), "*", "id")
            PaymentsTable.QueryData()
            ' Rows made by bnNew_Click get an id automatically, which ItemFromRow reads when
            ' the list is rebuilt.
            PaymentsTable.Columns("id").AutoIncrement = True
        Else
            PaymentsTable = Nothing
        End If
    End Sub

#End Region

#Region " List population "

    Private Sub PopulatePayments()
        ' The handler is detached while the list is rebuilt, so clearing items does not cancel
        ' edits or disable the editors. It is also attached here for the first time, because
        ' it has no Handles clause.
        RemoveHandler lvPayments.SelectedIndexChanged, AddressOf lvPayments_SelectedIndexChanged

        lvPayments.BeginUpdate()
        lvPayments.Items.Clear()

        If Not PaymentsTable Is Nothing Then
            For Each row As DataRow In PaymentsTable.Rows
                lvPayments.Items.Add(ItemFromRow(row))
            Next
        End If

        lvPayments.EndUpdate()

        AddHandler lvPayments.SelectedIndexChanged, AddressOf lvPayments_SelectedIndexChanged
    End Sub


    Private Sub EditPaymentItem(ByVal item As UniqueListViewItem)
        ' Discards uncommitted box changes to the row at the binding position. When Save has
        ' already called EndCurrentEdit, there is nothing left to cancel.
        BindingContext(PaymentsTable).CancelCurrentEdit()

        ' The position is still the row that was being edited, so its list item is refreshed
        ' before the position moves on.
        Dim ndx As Integer = CType(BindingContext(PaymentsTable), CurrencyManager).Position

        lvPayments.Items(ndx).Text = Formats.DateToString(PaymentsTable.Rows(ndx)("date_entered"), "", "")
        lvPayments.Items(ndx).SubItems(1).Text = Formats.MoneyToString(PaymentsTable.Rows(ndx)("amount"), "")
        lvPayments.Items(ndx).SubItems(2).Text = IIf(PaymentsTable.Rows(ndx)("comment") Is System.DBNull.Value, "", PaymentsTable.Rows(ndx)("comment"))
        ' Moves the binding to the selected row so the bound boxes show its values. This
        ' relies on the list index being equal to the row index.
        CType(BindingContext(PaymentsTable), CurrencyManager).Position = item.Index

    End Sub

    Private Sub DropUnsavedRows()
        BindingContext(PaymentsTable).CancelCurrentEdit()
        For Each row As DataRow In PaymentsTable.Select("", "", DataViewRowState.Added)
            PaymentsTable.Rows.Remove(row)
        Next
    End Sub

    Private Function ItemFromRow(ByVal row As DataRow) As UniqueListViewItem
        ' The row id is converted to a string implicitly and becomes the item's key.
        Dim rowId As String = row.Item("id")
        Dim item As UniqueListViewItem = New UniqueListViewItem(rowId)

        item.Text = Formats.DateToString(row("date_entered"), "", "")
        item.SubItems.Add(Formats.MoneyToString(row("amount"), ""))
        ' A null comment is shown as empty text. The columns follow the Date, Amount, Comments
        ' headers.
        item.SubItems.Add(IIf(row("comment") Is System.DBNull.Value, "", row("comment")))

        Return item
    End Function

#End Region

#Region " Event Handlers "

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click
        If cbProjects.SelectedId > "" Then
            If IsAdding Then
                ' Commits the box values into the new row before only the Added rows are
                ' written.
                BindingContext(PaymentsTable).EndCurrentEdit()
                PaymentsTable.SaveToDatabase(DataRowState.Added)
                ' The table is reloaded from the database so the list shows stored values. The
                ' new payment is then expected as the last item, which gets selected.
                PaymentsTable.Requery()
                PopulatePayments()

                lvPayments.Items(lvPayments.Items.Count - 1).Selected = True
                lvPayments.Items(lvPayments.Items.Count - 1).EnsureVisible()
            Else
                If lvPayments.SelectedIndices.Count > 0 Then
                    ' Commits the edited values before the list item is refreshed and the
                    ' table is saved.
                    BindingContext(PaymentsTable).EndCurrentEdit()
                    EditPaymentItem(CType(lvPayments.SelectedItems(0), UniqueListViewItem))
                End If
                PaymentsTable.SaveToDatabase(CType(0, DataRowState))
            End If

            ' Save stays off until the watch sees new typing.
            bnSave.Enabled = False
        End If

    End Sub

    Private Sub lvPayments_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any selection change ends an add or edit. An unsaved new row is removed from the
        ' table here, so it never appears in the list.
        BindingContext(PaymentsTable).CancelCurrentEdit()
        If IsAdding Then DropUnsavedRows()
        IsAdding = False

        ' All three boxes are always bound and unbound together, so tbDate's binding count
        ' stands for all of them.
        If tbDate.DataBindings.Count > 0 Then
            tbDate.DataBindings.Clear()
            tbAmount.DataBindings.Clear()
            tbComment.DataBindings.Clear()
        End If

        ' The text is cleared only after unbinding, so the clearing is not written into a row.
        tbAmount.Text = ""
        tbAmount.Enabled = False

        tbComment.Text = ""
        tbComment.Enabled = False

        tbDate.Text = ""
        tbDate.Enabled = False

        ' Edit and Delete need exactly one selected payment.
        bnEdit.Enabled = (lvPayments.SelectedIndices.Count = 1)
        bnDelete.Enabled = (lvPayments.SelectedIndices.Count = 1)

        bnSave.SuspendWatch()
    End Sub

    Private Sub bnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnNew.Click

        If cbProjects.SelectedId > "" Then
            bnSave.SuspendWatch()
            If IsAdding Then DropUnsavedRows()

            Dim newRow As DataRow = PaymentsTable.NewRow
            newRow("date_entered") = Date.Today
            ' The row gets today's date and the selected project before it is bound. Amount
            ' and comment start empty.
            newRow("project_id") = CType(cbProjects.SelectedId, Long)

            PaymentsTable.Rows.Add(newRow)

            If tbDate.DataBindings.Count = 0 Then
                tbDate.DataBindings.Add(New ColumnBinding("Text", PaymentsTable, "date_entered"))
                tbAmount.DataBindings.Add(New ColumnBinding("Text", PaymentsTable, "amount"))
                tbComment.DataBindings.Add(New ColumnBinding("Text", PaymentsTable, "comment"))
            End If

            ' Points the binding at the new last row so the boxes edit it. The list view shows
            ' the row only after Save.
            CType(BindingContext(PaymentsTable), CurrencyManager).Position = PaymentsTable.Rows.Count - 1

            tbAmount.Enabled = True
            tbComment.Enabled = True
            tbDate.Enabled = True

            IsAdding = True
            ' Watching resumes only after the preset values are in place, so Save stays off
            ' until the user types.
            bnSave.ResumeWatch()
        Else
            MsgBox.Inform("No project selected", Nothing)
        End If
    End Sub

    Private Sub bnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDelete.Click
        If lvPayments.SelectedIndices.Count > 0 Then
            If MsgBox.Ask("Are you sure you want to delete selected payment?", Nothing) Then
                Dim tgtItem As UniqueListViewItem = CType(lvPayments.SelectedItems(0), UniqueListViewItem)

                ' The list index is used to find the row. A later Requery restores the match
                ' between list and table.
                PaymentsTable.Rows(tgtItem.Index).Delete()
                PaymentsTable.SaveToDatabase(DataRowState.Deleted)
                PaymentsTable.Requery()
                PopulatePayments()

                ' Selecting the first item raises the selection handler, which resets and
                ' disables the editors.
                If lvPayments.Items.Count > 0 Then lvPayments.Items(0).Selected = True

            End If
        End If
    End Sub

    Private Sub bnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnPrint.Click
        If Me.reportShowOk Then
            Dim b As BoilerplateForm = CType(Navigator.GetPage(GetType(BoilerplateForm)), BoilerplateForm)
            ' Without a Boilerplate page there is no project choice, so that page is shown
            ' instead of the report.
            If b Is Nothing Then
                Navigator.ShowPage(GetType(BoilerplateForm), False)
            Else
                Dim projT As DataTable = b.GetProjectsForReport()

                If projT.Rows.Count = 0 Then
                    MsgBox.Inform("Please choose at least one project in Boilerplate", Nothing)
                Else
                    Me.reportShowOk = False
                    Me.callCount += 1
                    If callCount = 1 Then Me.Cursor = Cursors.WaitCursor
                    Navigator.ShowPage(GetType(PrintingForm), True)
                    If callCount = 1 Then Me.Cursor = Cursors.Default
                    Me.reportShowOk = True
                End If
            End If
        End If
    End Sub

    Private Sub cbProjects_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProjects.SelectedIndexChanged
        IsAdding = False
        LoadPayments(cbProjects.SelectedId)
        PopulatePayments()
        ' The editors were made read-only in the designer. They become writable only while a
        ' project is chosen, but stay disabled until Add or Edit is pressed.
        tbAmount.ReadOnly = (cbProjects.SelectedId = "")
        tbComment.ReadOnly = (cbProjects.SelectedId = "")
        tbDate.ReadOnly = (cbProjects.SelectedId = "")
        tbAmount.Enabled = False
        tbComment.Enabled = False
        tbDate.Enabled = False
        bnEdit.Enabled = False
        bnDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' A comment typed in the list is stored in its payment row, whose index is the item's.
    ''' </summary>
    Private Sub Comments_Changing(ByVal e As EditableListView.ColumnChangeEventArgs)
        PaymentsTable.Rows(e.EditedRowIndex)("comment") = e.NewValue
        PaymentsTable.SaveToDatabase(CType(0, DataRowState))
    End Sub


#End Region

    Private Sub bnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnEdit.Click
        ' Binding may already exist from an earlier Add or Edit. The selection handler removes
        ' it again.
        If tbDate.DataBindings.Count = 0 Then
            tbDate.DataBindings.Add(New ColumnBinding("Text", PaymentsTable, "date_entered"))
            tbAmount.DataBindings.Add(New ColumnBinding("Text", PaymentsTable, "amount"))
            tbComment.DataBindings.Add(New ColumnBinding("Text", PaymentsTable, "comment"))
        End If

        If lvPayments.SelectedIndices.Count > 0 Then
            ' Moves the binding onto the selected row, so the boxes show its stored values.
            EditPaymentItem(CType(lvPayments.SelectedItems(0), UniqueListViewItem))
            bnSave.ResumeWatch()
            tbAmount.Enabled = True
            tbComment.Enabled = True
            tbDate.Enabled = True
        Else
            ' With nothing selected, the boxes stay bound but inert, and Save is not armed.
            bnSave.SuspendWatch()
        End If

    End Sub

End Class
