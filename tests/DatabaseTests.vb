' Checks the database layer on a freshly opened database (OpenNew): the schema after tune-up, the
' cost columns that the part and project-line queries calculate, saving through a SingleDataTable,
' the ids ExecuteWithIdentity returns, and DBAction.DeletePart. AddParts fills the catalog and
' returns the id of a part, which two tests then put on a project line. Results are read back with
' Scalar and GetDataTable.
Imports Mirera
Imports Xunit

Public Class DatabaseTests

    ''' <summary>
    ''' Throws when no row has that part_title, since (0) is taken from an empty array.
    ''' </summary>
    Private Shared Function Part(ByVal table As DataTable, ByVal title As String) As DataRow
        Return table.Select("part_title='" & title & "'")(0)
    End Function

    <Fact>
    Public Sub TuneUpBringsTheShippedSchemaUpToDate()
        OpenNew()

        ' TOP 1 is enough, as only the column set of each table is checked.
        Assert.True(Globals.DBHandle.GetDataTable("SELECT TOP 1 * FROM parts").Columns.Contains("deleted"))
        Assert.True(Globals.DBHandle.GetDataTable("SELECT TOP 1 * FROM part_categories").Columns.Contains("proposal_text"))
        Assert.True(Globals.DBHandle.GetDataTable("SELECT TOP 1 * FROM projects").Columns.Contains("formal_custom_selection"))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM report_categories"))
        ' No project has id -1, so only the columns of the result matter here.
        Dim parts As DataTable = Globals.DBHandle.GetDataTable("EXECUTE get_project_parts -1", False, False)
        Assert.True(parts.Columns.Contains("supplier_code"))
    End Sub

    <Fact>
    Public Sub CalculatedPartsCostAsTheirQueriesDefine()
        OpenNew()
        Dim company As Long = AddParts()

        Dim catalog As DataTable = Globals.Database.Parts.Table
        Assert.Equal(15.0, CDbl(Part(catalog, "Stud")("material_cost")))
        Assert.Equal(50.0, CDbl(Part(catalog, "Stud")("labor_cost")))
        Assert.Equal(65.0, CDbl(Part(catalog, "Stud")("total_cost")))
        ' Roofing's figures are compared to six decimal places rather than exactly.
        Assert.Equal(220.0, CDbl(Part(catalog, "Roofing")("subcont_unit_cost")), 6)
        Assert.Equal(220.0, CDbl(Part(catalog, "Roofing")("total_cost")), 6)
        Assert.Equal(1.0, CDbl(Part(catalog, "Permit")("material_cost")))
        Assert.Equal(25.0, CDbl(Part(catalog, "Cleanup")("labor_cost")))
        Assert.Equal(25.0, CDbl(Part(catalog, "Cleanup")("total_cost")))

        Dim project As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO projects (customer_id, title) VALUES (1, 'House')")
        Globals.DBHandle.Execute("INSERT INTO project_parts (project_id, part_id, qty, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, labor_rate, hourly_multiplier, material_multiplier) VALUES (" & project & ", " & company & ", 3, 1, 0, 10, 'A', 25, 2, 1.5)")
        Dim lines As DataTable = Globals.DBHandle.GetDataTable("EXECUTE get_project_parts " & project, True, False)
        Assert.Equal(1, lines.Rows.Count)
        ' The expected figures fit hours = qty × hourly_multiplier = 3 × 2 = 6, and cost = qty ×
        ' unit_cost × material_multiplier + hours × labor_rate = 3 × 10 × 1.5 + 6 × 25 = 45 + 150
        ' = 195.
        Assert.Equal(195.0, CDbl(lines.Rows(0)("total_cost")))
        Assert.Equal(6.0, CDbl(lines.Rows(0)("install_hours")))
    End Sub

    <Fact>
    Public Sub SingleDataTableSavesInsertsUpdatesAndDeletes()
        OpenNew()
        Dim table As New DBManager.SingleDataTable("customers", "", "id, last_name, city")
        table.QueryData()
        ' Marked AutoIncrement so that rows added with a null id can be held until saved; the test
        ' sets it again after each Requery.
        table.Columns("id").AutoIncrement = True

        table.Rows.Add(Nothing, "Smith", "Austin")
        table.Rows.Add(Nothing, "Jones", "Waco")
        table.SaveToDatabase()
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM customers"))

        table.Requery()
        table.Columns("id").AutoIncrement = True
        table.Select("last_name='Smith'")(0)("city") = "Dallas"
        table.Select("last_name='Jones'")(0).Delete()
        table.SaveToDatabase()
        Assert.Equal("Dallas", Scalar("SELECT city FROM customers WHERE last_name='Smith'"))
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM customers"))

        ' Saving the added rows alone leaves the other edits to be saved later.
        table.Select("last_name='Smith'")(0)("city") = "Houston"
        table.Rows.Add(Nothing, "Brown", "Tyler")
        ' Only the added Brown row is saved here; Smith's Houston edit stays pending until the
        ' plain SaveToDatabase after it.
        table.SaveToDatabase(DataRowState.Added)
        table.SaveToDatabase()
        Assert.Equal("Houston", Scalar("SELECT city FROM customers WHERE last_name='Smith'"))
    End Sub

    <Fact>
    Public Sub ExecuteWithIdentityReturnsTheNewId()
        OpenNew()
        Dim first As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO customers (last_name) VALUES ('New Customer')")
        Dim second As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO customers (last_name) VALUES ('New Customer')")

        ' Each insert returns its own new id, consecutive ones here, and the later one is the
        ' table's largest.
        Assert.Equal(first + 1, second)
        Assert.Equal(CStr(second), Scalar("SELECT MAX(id) FROM customers"))
    End Sub

    <Fact>
    Public Sub DeletePartKeepsAPartInUseAsDeletedAndRemovesAnUnusedOne()
        OpenNew()
        Dim used As Long = AddParts()
        Dim unused As Long = CLng(Scalar("SELECT id FROM parts WHERE title='Permit'"))
        Globals.DBHandle.Execute("INSERT INTO project_parts (project_id, part_id, qty) VALUES (1, " & used & ", 1)")

        DBAction.DeletePart(used)
        DBAction.DeletePart(unused)

        ' The part on a project line stays, with deleted read as "True"; the unused one is gone.
        Assert.Equal("True", Globals.DBHandle.GetDataTable("SELECT deleted FROM parts WHERE id=" & used).Rows(0)(0).ToString())
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM parts WHERE id=" & unused))
    End Sub

End Class
