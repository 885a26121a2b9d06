' Drives the customers page of the main window through its buttons, as a user would, and checks
' the outcome with SQL through Scalar and with the main window's title. The tests create, save and
' delete a customer; create, reload and delete a project; delete a customer with linked project
' rows; and ask for a project with no customer chosen. Clicks that raise a confirmation run inside
' a Dialogs scope, which answers each modal box with Yes so the click can return.
Imports Mirera
Imports Xunit

Public Class CustomersTests

    <Fact>
    Public Sub CreateSaveAndDeleteACustomer()
        ShowMain()
        Dim page As CustomersForm = ShowPage(Of CustomersForm)()

        ' Into the phones grid of no customer and out of it to New, as clicks move the focus.
        Control(Of VelvaRex.GridView)(page, "dgPhones").Focus()
        Control(Of Button)(page, "bnNew").Focus()
        Click(page, "bnNew")
        ' The id is read after New and before Save, and the SQL check below finds the saved row by
        ' it.
        Dim id As String = Control(Of GuiComponents.CustomersComboBox)(page, "cbCustomers").SelectedId
        Control(Of TextBox)(page, "tbPFirstName").Text = "Ann"
        Control(Of TextBox)(page, "tbPLastName").Text = "Smith"
        Control(Of TextBox)(page, "tbCity").Text = "Austin"
        Click(page, "bnSave")

        Assert.Equal("Smith|Ann|Austin", Scalar("SELECT last_name || '|' || first_name || '|' || city FROM customers WHERE id=" & id))
        ' The combo box lists a customer as last name, comma, first name.
        Assert.Equal("Smith, Ann", Control(Of GuiComponents.CustomersComboBox)(page, "cbCustomers").Text)

        Using New Dialogs()
            Click(page, "bnDelete")
        End Using
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM customers"))
    End Sub

    <Fact>
    Public Sub CreateLoadAndDeleteAProject()
        Dim main As MainForm = ShowMain()
        ' Set before the project exists, so the new project takes 15 as its markup_percent, which
        ' reads back as "15.0".
        Globals.Config("MiscOptions")("MarkupPercent") = 15D
        Dim page As CustomersForm = ShowPage(Of CustomersForm)()
        Click(page, "bnNew")

        Click(page, "bnNewProject")
        Dim project As Long = CurrentState.ProjectId
        Assert.NotEqual(0L, project)
        Assert.Equal("New Project|15.0", Scalar("SELECT title || '|' || markup_percent FROM projects WHERE id=" & project))
        Assert.Equal(Globals.AppName & " - New Customer > New Project", main.Text)
        Assert.IsType(Of ProjectStandardForm)(Navigator.ActivePage)

        page = ShowPage(Of CustomersForm)()
        ' Unloading first clears the loaded project, so the check after Load shows that Load alone
        ' brought the id back.
        CurrentState.UnloadProject()
        Click(page, "bnLoad")
        Assert.Equal(project, CurrentState.ProjectId)

        page = ShowPage(Of CustomersForm)()
        Using New Dialogs()
            Click(page, "bnDeleteProject")
        End Using
        Assert.Equal(0L, CurrentState.ProjectId)
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM projects"))
        Assert.Equal(Globals.AppName, main.Text)
    End Sub

    <Fact>
    Public Sub DeletingACustomerRemovesItsProjectsLinesAndPayments()
        ShowMain()
        ' Rows go straight into the database, one in each table that hangs off the project, so the
        ' loop at the end shows the delete reaching all of them.
        Dim customer As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO customers (last_name) VALUES ('Smith')")
        Dim project As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO projects (customer_id, title) VALUES (" & customer & ", 'House')")
        Globals.DBHandle.Execute("INSERT INTO project_parts (project_id, part_id, qty) VALUES (" & project & ", 1, 2)")
        Globals.DBHandle.Execute("INSERT INTO payments (project_id, amount) VALUES (" & project & ", 100)")
        Globals.DBHandle.Execute("INSERT INTO project_categories (project_id, category_id) VALUES (" & project & ", 1)")
        Dim page As CustomersForm = ShowPage(Of CustomersForm)()

        Using New Dialogs()
            Click(page, "bnDelete")
        End Using

        For Each table As String In New String() {"customers", "projects", "project_parts", "payments", "project_categories"}
            Assert.Equal("0", Scalar("SELECT COUNT(*) FROM " & table))
        Next
    End Sub

    <Fact>
    Public Sub ANewProjectNeedsACustomer()
        ShowMain()
        Dim page As CustomersForm = ShowPage(Of CustomersForm)()
        Using dialogs As New Dialogs()
            Click(page, "bnNewProject")
            ' Seen(0) is the first dialog's text, here the message box's message.
            Assert.Equal("No customer selected.", dialogs.Seen(0))
        End Using
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM projects"))
    End Sub

End Class
