Partial Public Class CustomersForm
    Inherits PageControl

    ''' <summary>
    ''' Holds the one-row customers table last loaded by PopulateCustomerInfo. It is set to Nothing
    ''' whenever no customer is selected.
    ''' </summary>
    Dim CustomerTable As DataTable


    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Fills the customer list and passes the current customer id so the list can start on the
        ' customer already in use.
        cbCustomers.Populate(CurrentState.CustomerId)
    End Sub

    'Customer info
    Private Sub PopulateCustomerInfo(ByVal customerId As String)

        ' An empty id means nothing is selected, so every text box is blanked and nothing is
        ' queried. Any other value must convert with CLng, and at least one row must come back, or
        ' the Rows(0) reads below raise an exception.
        If customerId = "" Then
            'no customer selected, clear info
            tbCity.Text = ""
            tbNotes.Text = ""
            tbPFirstName.Text = ""
            tbPLastName.Text = ""
            tbSFirstName.Text = ""
            tbSLastName.Text = ""
            tbState.Text = ""
            tbStreet.Text = ""
            tbZip.Text = ""
            CustomerTable = Nothing

            Exit Sub
        End If

        Dim tbl As DataTable


        '-------------------------------------------------------------
        'Get important info  from CustomerTable
        tbl = Globals.DBHandle.GetDataTable("SELECT * FROM customers WHERE id=" & CLng(customerId), True, False)

        ' ToString turns DBNull columns into empty text, so a customer with a NULL notes or
        ' address shows a blank box rather than failing.
        tbNotes.Text = tbl.Rows(0).Item("notes").ToString
        tbCity.Text = tbl.Rows(0).Item("city").ToString
        tbPFirstName.Text = tbl.Rows(0).Item("first_name").ToString
        tbPLastName.Text = tbl.Rows(0).Item("last_name").ToString
        tbSFirstName.Text = tbl.Rows(0).Item("s_first_name").ToString
        tbSLastName.Text = tbl.Rows(0).Item("s_last_name").ToString
        tbState.Text = tbl.Rows(0).Item("state").ToString
        tbStreet.Text = tbl.Rows(0).Item("address").ToString
        tbZip.Text = tbl.Rows(0).Item("zip").ToString

        CustomerTable = tbl

    End Sub

    Private Sub PopulateProjects(ByVal customerId As String)
        ' Passes the current project id along with the customer so the project list can preselect
        ' the loaded project when it belongs to this customer.
        cbProjects.Populate(customerId, CurrentState.ProjectId)
    End Sub

    Private Sub PopulatePhones(ByVal customerId As String)
        ' With no customer selected the grid is unbound, and the Nothing DataSource is what
        ' cbCustomers_SelectedIndexChanged then hands to bnSave.WatchChanges.
        If customerId = "" Then
            dgPhones.DataSource = Nothing
            Exit Sub
        End If

        Dim tbl As DataTable
        Dim ds As New DataTable

        ' Each Populate method runs its own query for the same customer row, so one selection
        ' change reads the row three times.
        tbl = Globals.DBHandle.GetDataTable("SELECT * FROM customers WHERE id=" & CLng(customerId), True, False)


        ds = GetPhonesTable(tbl)
        ' Points the designer's first table style at the new table so its phone and comment column
        ' styles apply to it.
        dgPhones.TableStyles(0).MappingName = ds.TableName
        dgPhones.DataSource = ds

    End Sub

    ''' <summary>
    ''' Turns the phone columns of row 0 of tbl into five rows (Home, Business, Mobile, Fax, Other),
    ''' each pairing the stored value with a label. SaveCustomer matches those labels, ignoring
    ''' case, to write each number back to its column. Only the first row is read, and tbl must have
    ''' one. NULL numbers are copied across as DBNull.
    ''' </summary>
    Public Shared Function GetPhonesTable(ByVal tbl As DataTable) As DataTable
        Dim ds As New DataTable
        Dim row As DataRow


        ' Columns created with only a name hold strings.
        ds.Columns.AddRange(New DataColumn() {New DataColumn("phone"), _
                                              New DataColumn("comment")})

        row = ds.NewRow
        row.Item("phone") = tbl.Rows(0).Item("phone_home")
        row.Item("comment") = "Home"
        ds.Rows.Add(row)

        row = ds.NewRow
        row.Item("phone") = tbl.Rows(0).Item("phone_business")
        row.Item("comment") = "Business"
        ds.Rows.Add(row)

        row = ds.NewRow
        row.Item("phone") = tbl.Rows(0).Item("phone_mobile")
        row.Item("comment") = "Mobile"
        ds.Rows.Add(row)

        row = ds.NewRow
        row.Item("phone") = tbl.Rows(0).Item("phone_fax")
        row.Item("comment") = "Fax"
        ds.Rows.Add(row)

        row = ds.NewRow
        row.Item("phone") = tbl.Rows(0).Item("phone_other")
        row.Item("comment") = "Other"
        ds.Rows.Add(row)

        Return ds
    End Function

    ''' <summary>
    ''' Builds the four-row e-mail table the same way GetPhonesTable builds the phone table, with
    ''' the labels Personal, Business, Instant Messenger and Other. The row order is fixed and does
    ''' not depend on which addresses are filled.
    ''' </summary>
    Private Sub PopulateEmails(ByVal customerId As String)
        If customerId = "" Then
            dgEmails.DataSource = Nothing
            Exit Sub
        End If

        Dim tbl As DataTable
        Dim ds As DataTable
        Dim row As DataRow

        tbl = Globals.DBHandle.GetDataTable("SELECT * FROM customers WHERE id=" & CLng(customerId), True, False)


        ds = New DataTable

        ds.Columns.AddRange(New DataColumn() {New DataColumn("email"), _
                                              New DataColumn("comment")})

        row = ds.NewRow
        row.Item("email") = tbl.Rows(0).Item("email_personal")
        row.Item("comment") = "Personal"
        ds.Rows.Add(row)

        row = ds.NewRow
        row.Item("email") = tbl.Rows(0).Item("email_business")
        row.Item("comment") = "Business"
        ds.Rows.Add(row)

        row = ds.NewRow
        row.Item("email") = tbl.Rows(0).Item("email_instant_messenger")
        row.Item("comment") = "Instant Messenger"
        ds.Rows.Add(row)

        row = ds.NewRow
        row.Item("email") = tbl.Rows(0).Item("email_other")
        row.Item("comment") = "Other"
        ds.Rows.Add(row)

        ' Maps the grid's first table style to this table so the designer's email and comment
        ' column styles are used.
        dgEmails.TableStyles(0).MappingName = ds.TableName
        dgEmails.DataSource = ds
    End Sub

    Private Sub ClearEmails()
        dgEmails.DataSource = Nothing
    End Sub


    ''' <summary>
    ''' Inserts a row holding only last_name 'New Customer' and returns the identity value reported
    ''' for the insert.
    ''' </summary>
    Private Function CreateCustomer() As Long
        Dim id As Long

        id = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO customers(last_name) VALUES('New Customer')")

        Return id
    End Function


    ''' <summary>
    ''' Gathers every edited value from the text boxes and both grids, then writes them all in one
    ''' UPDATE for the given id. Both grids must be bound, since their DataSource tables are read
    ''' directly. A label no Case matches is skipped, and its variable stays unassigned.
    ''' </summary>
    Private Sub SaveCustomer(ByVal customerId As String)
        Dim tbWorkPhone, tbFaxPhone, tbHomePhone, tbCellPhone, tbOtherPhone As String
        Dim tbWorkEmail, tbInstMessagingEmail, tbHomeEmail, tbOtherEmail As String

        Dim dgPhone As DataTable = CType(dgPhones.DataSource, DataTable)
        Dim dgEmail As DataTable = CType(dgEmails.DataSource, DataTable)

        Dim i As Integer
        Dim field As String

        For i = 0 To dgPhone.Rows.Count - 1
            ' Column lookup by name ignores case here, so "Comment" and "Phone" find the
            ' lower-case columns built by GetPhonesTable.
            field = dgPhone.Rows(i).Item("Comment").ToString.ToLower

            Select Case field

                Case "home"
                    ' IIf evaluates both branches and returns an Object. A DBNull cell becomes
                    ' empty text before it is assigned to the String.
                    tbHomePhone = IIf(dgPhone.Rows(i).Item("Phone") Is DBNull.Value, "", dgPhone.Rows(i).Item("Phone"))

                Case "business"
                    tbWorkPhone = IIf(dgPhone.Rows(i).Item("Phone") Is DBNull.Value, "", dgPhone.Rows(i).Item("Phone"))

                Case "mobile"
                    tbCellPhone = IIf(dgPhone.Rows(i).Item("Phone") Is DBNull.Value, "", dgPhone.Rows(i).Item("Phone"))

                Case "fax"
                    tbFaxPhone = IIf(dgPhone.Rows(i).Item("Phone") Is DBNull.Value, "", dgPhone.Rows(i).Item("Phone"))

                Case "other"
                    tbOtherPhone = IIf(dgPhone.Rows(i).Item("Phone") Is DBNull.Value, "", dgPhone.Rows(i).Item("Phone"))

            End Select
        Next

        For i = 0 To dgEmail.Rows.Count - 1
            field = dgEmail.Rows(i).Item("Comment").ToString.ToLower

            Select Case field
                Case "personal"
                    ' The local names don't match the labels: Personal goes into tbOtherEmail and
                    ' Other into tbHomeEmail. The UPDATE writes tbOtherEmail to email_personal and
                    ' tbHomeEmail to email_other, so each label still returns to the column it was
                    ' read from. Keep both ends paired when renaming.
                    tbOtherEmail = IIf(dgEmail.Rows(i).Item("Email") Is DBNull.Value, "", dgEmail.Rows(i).Item("Email"))

                Case "business"
                    tbWorkEmail = IIf(dgEmail.Rows(i).Item("Email") Is DBNull.Value, "", dgEmail.Rows(i).Item("Email"))

                Case "instant messenger"
                    tbInstMessagingEmail = IIf(dgEmail.Rows(i).Item("Email") Is DBNull.Value, "", dgEmail.Rows(i).Item("Email"))

                Case "other"
                    tbHomeEmail = IIf(dgEmail.Rows(i).Item("Email") Is DBNull.Value, "", dgEmail.Rows(i).Item("Email"))

            End Select
        Next

        ' Every value passes through DBHandle.ToSqlNullStr before it is joined into the statement.
        ' The id is forced through CLng, so a non-numeric id fails before anything runs.
        Globals.DBHandle.Execute("UPDATE customers SET first_name=" & DBHandle.ToSqlNullStr(tbPFirstName.Text) & _
                                        ",last_name=" & DBHandle.ToSqlNullStr(tbPLastName.Text) & _
                                        ",s_first_name=" & DBHandle.ToSqlNullStr(tbSFirstName.Text) & _
                                        ",s_last_name=" & DBHandle.ToSqlNullStr(tbSLastName.Text) & _
                                        ",notes=" & DBHandle.ToSqlNullStr(tbNotes.Text) & _
                                        ",address=" & DBHandle.ToSqlNullStr(tbStreet.Text) & _
                                        ",city=" & DBHandle.ToSqlNullStr(tbCity.Text) & _
                                        ",state=" & DBHandle.ToSqlNullStr(tbState.Text) & _
                                        ",zip=" & DBHandle.ToSqlNullStr(tbZip.Text) & _
                                        ",phone_home=" & DBHandle.ToSqlNullStr(tbHomePhone) & _
                                        ",phone_business=" & DBHandle.ToSqlNullStr(tbWorkPhone) & _
                                        ",phone_mobile=" & DBHandle.ToSqlNullStr(tbCellPhone) & _
                                        ",phone_fax=" & DBHandle.ToSqlNullStr(tbFaxPhone) & _
                                        ",phone_other=" & DBHandle.ToSqlNullStr(tbOtherPhone) & _
                                        ",email_personal=" & DBHandle.ToSqlNullStr(tbOtherEmail) & _
                                        ",email_business=" & DBHandle.ToSqlNullStr(tbWorkEmail) & _
                                        ",email_instant_messenger=" & DBHandle.ToSqlNullStr(tbInstMessagingEmail) & _
                                        ",email_other=" & DBHandle.ToSqlNullStr(tbHomeEmail) & _
                                        " WHERE id=" & CLng(customerId))


        CurrentState.CustomerId = CurrentState.CustomerId

        MainForm.This.SetTitle()

    End Sub


    Public Overrides Sub Sync(ByVal action As Navigator.SyncMessage)
        ' Only ProjectInfoChanged is acted on, by reloading the selected customer's projects.
        ' Every other message is ignored by this page.
        Select Case action
            Case Navigator.SyncMessage.ProjectInfoChanged
                PopulateProjects(cbCustomers.SelectedId)
        End Select
    End Sub

    Private WithEvents Document As Form

    ''' <summary>
    ''' Save-button watching is suspended while the controls reload, so the loaded values do not
    ''' count as edits. Each Populate call builds new DataTables, so WatchChanges must be registered
    ''' again afterwards against the new tables, with Unchanged rows as the baseline.
    ''' </summary>
    Private Sub cbCustomers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCustomers.SelectedIndexChanged
        bnSave.SuspendWatch()

        PopulateProjects(cbCustomers.SelectedId)
        PopulateCustomerInfo(cbCustomers.SelectedId)
        PopulatePhones(cbCustomers.SelectedId)
        PopulateEmails(cbCustomers.SelectedId)

        bnSave.WatchChanges(New Control() {tbCity, tbNotes, tbPFirstName, tbPLastName, tbSFirstName, tbSLastName, tbState, tbStreet, tbZip}, CType(dgPhones.DataSource, DataTable), Nothing, DataRowState.Unchanged)
        bnSave.WatchChanges(Nothing, CType(dgEmails.DataSource, DataTable), Nothing, DataRowState.Unchanged)

        bnSave.ResumeWatch()
    End Sub

    Private Sub bnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnNew.Click
        ' CreateCustomer's new id is handed to Populate so the fresh customer ends up selected.
        cbCustomers.Populate(CreateCustomer())
    End Sub

    Private Sub bnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnDelete.Click
        ' Nothing happens unless a customer is selected and the user confirms.
        If cbCustomers.SelectedIndex > -1 AndAlso MsgBox.Ask("Are you sure you want to delete this customer?", Nothing) Then

            ' Unloads the open project before its customer row is deleted.
            If CLng(cbCustomers.SelectedId) = CurrentState.CustomerId Then
                CurrentState.UnloadProject()
            End If

            DBAction.DeleteCustomer(cbCustomers.SelectedId)
            cbCustomers.Populate("")
            ' Calls the selection handler directly so the fields, grids and project list follow
            ' whatever the reloaded list now shows.
            cbCustomers_SelectedIndexChanged(sender, e)

            ' If the reloaded list leaves nothing selected, the current project is unloaded as
            ' well.
            If cbCustomers.SelectedId = "" Then
                CurrentState.UnloadProject()
            End If

            MainForm.This.SetTitle()
        End If
    End Sub

    Private Sub bnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnSave.Click
        If cbCustomers.SelectedIndex > -1 Then
            ' The id is captured before Populate("") reloads the list, and is then used to
            ' reselect the same customer so the saved names show up in the list.
            Dim selected As String = cbCustomers.SelectedValue.ToString

            SaveCustomer(selected)
            cbCustomers.Populate("")
            cbCustomers.SelectedId = selected
            ' Tells every page that customer data changed.
            Navigator.SyncAll(Navigator.SyncMessage.CustomerInfoChanged)
        End If
    End Sub

    Private Sub bnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnLoad.Click
        ' The > "" test passes for any non-empty id.
        If cbProjects.SelectedId > "" Then
            ' Project and customer are both made current before the title refresh, the
            ' ProjectLoaded broadcast and the switch to the project page, so those steps all see
            ' the new project.
            CurrentState.ProjectId = CLng(cbProjects.SelectedId)
            CurrentState.CustomerId = CLng(cbCustomers.SelectedId)
            MainForm.This.SetTitle()
            Navigator.SyncAll(Navigator.SyncMessage.ProjectLoaded)
            Navigator.ShowPage(GetType(ProjectStandardForm), True)

        Else
            MsgBox.Inform("No project selected.", Nothing)
        End If
    End Sub

    Private Sub bnNewProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnNewProject.Click
        If cbCustomers.SelectedId > "" Then
            Dim id As String

            ' The project date is today's date as text in the current culture's format. The markup
            ' percent comes from the MiscOptions configuration, and markup, is_alternate and
            ' is_component start at 0.
            Globals.DBHandle.Execute("INSERT INTO projects(customer_id, title, project_date, markup_percent, markup, is_alternate, is_component) " & _
                                        "VALUES(" & CLng(cbCustomers.SelectedId) & ", 'New Project','" & _
                                        CStr(Date.Today) & "', " & _
                                        Globals.Config("MiscOptions")("MarkupPercent") & ", 0, 0, 0) ")

            ' SELECT @@IDENTITY returns the last identity value generated on the connection. This
            ' must run right after the INSERT to pick up the new project's id.
            id = Globals.DBHandle.QueryString("SELECT @@IDENTITY")
            ' The list is reloaded first because the new id can only be selected once it is in the
            ' list.
            PopulateProjects(cbCustomers.SelectedId)
            cbProjects.SelectedId = id

            CurrentState.ProjectId = CLng(id)
            CurrentState.CustomerId = CLng(cbCustomers.SelectedId)
            MainForm.This.SetTitle()
            Navigator.SyncAll(Navigator.SyncMessage.ProjectLoaded)
            Navigator.ShowPage(GetType(ProjectStandardForm), True)

        Else
            MsgBox.Inform("No customer selected.", Nothing)
        End If
    End Sub

    Private Sub bnDeleteProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnDeleteProject.Click
        If cbProjects.SelectedIndex > -1 Then
            If MsgBox.Ask("Are you sure you want to delete this project?  All information will be permanently erased.", Nothing) Then

                ' The project is unloaded before deletion when it is the one currently open.
                If CLng(cbProjects.SelectedId) = CurrentState.ProjectId Then
                    CurrentState.UnloadProject()
                End If

                DBAction.DeleteProject(cbProjects.SelectedId)
                PopulateProjects(cbCustomers.SelectedId)

                ' After the reload, an empty project selection means none are left to show, and
                ' the current project is unloaded too when it belongs to this customer.
                If cbProjects.SelectedId = "" AndAlso CLng(cbCustomers.SelectedId) = CurrentState.CustomerId Then
                    CurrentState.UnloadProject()
                End If

                MainForm.This.SetTitle()
            End If
        Else
            MsgBox.Inform("No project selected.", Nothing)
        End If

    End Sub

End Class
