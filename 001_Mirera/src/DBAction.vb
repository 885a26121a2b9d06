Imports System.Data.OleDb

''' <summary>
''' Removes customers, projects, part categories, parts, templates and boilerplate headings together
''' with the rows that point at them, copies a part, and upgrades an older database in place. Every
''' id is passed through Val before it is spliced into SQL, and every statement runs on the shared
''' Globals.DBHandle connection. Deletions cascade by hand: a customer removes its projects, a
''' project removes its lines and then sweeps parts, and a category removes its parts through
''' DeletePart. A part still used by a project is only flagged deleted, and ClearDanglingParts later
''' removes flagged parts that no project references.
''' </summary>
Public Class DBAction
	Public Shared Sub DeleteCustomer(ByVal customerId As String)
		' Val keeps the leading number of the text, so " 42" becomes "42" and "7abc" becomes "7".
		' An empty or non-numeric id becomes "0", which matches no row unless an id of 0 exists.
		customerId = CStr(Val(customerId))
		Globals.DBHandle.Execute("DELETE FROM customers WHERE id=" & customerId, False)
		
		'dangling projects:
		Dim t As DataTable = Globals.DBHandle.GetDataTable("SELECT id FROM projects WHERE customer_id=" & customerId)
		' Each project goes through DeleteProject, so its parts, categories and payments are
		' removed too. row("id") is converted to String on the call.
		For Each row As DataRow In t.Rows
			DeleteProject(row("id"))
		Next
	End Sub
	
	''' <summary>
	''' Removes the category, its per-project links and then its parts. DeletePart decides for each
	''' part, so parts still listed on a project survive as flagged rows.
	''' </summary>
	Public Shared Sub DeletePartCategory(ByVal categoryId As String)
		categoryId = CStr(Val(categoryId))
		Globals.DBHandle.Execute("DELETE FROM part_categories WHERE id=" & categoryId, False)
		Globals.DBHandle.Execute("DELETE FROM project_categories WHERE category_id=" & categoryId, False)
		
		'dangling parts:
		Dim t As DataTable = Globals.DBHandle.GetDataTable("SELECT id FROM parts WHERE category_id=" & categoryId)
		For Each row As DataRow In t.Rows
			DeletePart(row("id"))
		Next
	End Sub
	
	''' <summary>
	''' Removes a heading and the rows of the same table whose category_id equals it, so one level
	''' of child rows goes with it and deeper rows are not visited. The table name is inserted as
	''' given.
	''' </summary>
	Public Shared Sub DeleteBoilerplateHeading(ByVal tableName As String, ByVal headingId As String)
		headingId = CStr(Val(headingId))
		Globals.DBHandle.Execute("DELETE FROM " & tableName & " WHERE id=" & headingId, False)
		Globals.DBHandle.Execute("DELETE FROM " & tableName & "  WHERE category_id=" & headingId, False)
	End Sub
	
	''' <summary>
	''' Child rows in project_parts, project_categories and payments are deleted before the project
	''' itself. Afterwards ClearDanglingParts removes parts that were flagged deleted and were kept
	''' only by this project's lines.
	''' </summary>
	Public Shared Sub DeleteProject(ByVal projectId As String)
		projectId = CStr(Val(projectId))
		Globals.DBHandle.Execute("DELETE FROM project_parts WHERE project_id=" & projectId, False)	
		Globals.DBHandle.Execute("DELETE FROM project_categories WHERE project_id=" & projectId, False)
		Globals.DBHandle.Execute("DELETE FROM payments WHERE project_id=" & projectId, False)
		Globals.DBHandle.Execute("DELETE FROM projects WHERE id=" & projectId, False)
		
		DBAction.ClearDanglingParts()
	End Sub
	
	''' <summary>
	''' Chooses between a soft and a hard delete. If any project_parts row references the part, the
	''' row stays with deleted=TRUE so those project lines still resolve. Otherwise the part row is
	''' removed outright.
	''' </summary>
	Public Shared Sub DeletePart(ByVal partId As String)
		partId = CStr(Val(partId))
		Dim dt As DataTable = Globals.DBHandle.GetDataTable("SELECT * FROM project_parts WHERE part_id=" & partId)
		If dt.Rows.Count > 0 Then
			Globals.DBHandle.Execute("UPDATE parts SET deleted=TRUE WHERE id=" & partId, False)	
		Else
			Globals.DBHandle.Execute("DELETE FROM parts WHERE id=" & partId, False)
		End If
	End Sub
	
	Public Shared Sub DeleteTemplate(ByVal templateId As String)
		templateId = CStr(Val(templateId))
		Globals.DBHandle.Execute("DELETE FROM template_parts WHERE template_id=" & templateId, False)
		Globals.DBHandle.Execute("DELETE FROM templates WHERE id=" & templateId, False)
	End Sub
	
	''' <summary>
	''' Copies one part row inside the database with INSERT ... SELECT, so the copy never passes
	''' through a DataTable. The new id is read back through ExecuteWithIdentity.
	''' </summary>
	Public Shared Function DuplicatePart(ByVal partId As String) As Long
		partId = CStr(Val(partId))
		' Only these columns are copied. Others, such as part_code, supplier_code, subcontractor,
		' include_image and deleted, are left to the table's defaults, and the database assigns
		' id. A non-numeric partId becomes 0 and selects nothing unless a part with id 0 exists.
		Dim columns As String = "category_id, rank, title, preliminary, formal, type_id, " & _
		"is_subcontr_amount, unit_cost, labor_rate_letter, hourly_multiplier, material_multiplier, rough_hours, " & _
		"finish_hours, last_updated, image_path, image_caption"
		Dim newId As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO parts (" & _
		columns & ") SELECT " & columns & " FROM parts WHERE id=" & partId)
		Return newId
	End Function
	
	''' <summary>
	''' Upgrades an older database file in place and can be run repeatedly. Every change is guarded
	''' by a check for the column, query or table it would add, so an up-to-date file is left alone.
	''' </summary>
	Public Shared Sub TuneUpDbFormat()
		' TOP 1 is enough because GetDataTable fills the schema first, so the column list is known
		' even when projects has no rows.
		Dim temp As DataTable = Globals.DBHandle.GetDataTable("SELECT TOP 1 * FROM projects")
		Dim query As String
		If Not temp.Columns.Contains("preliminary_custom_selection") Then
			query = "ALTER TABLE projects ADD preliminary_custom_selection BIT"
			Globals.DBHandle.Execute(query)
		End If
		If Not temp.Columns.Contains("formal_custom_selection") Then
			query = "ALTER TABLE projects ADD formal_custom_selection BIT"
			Globals.DBHandle.Execute(query)
		End If		
		If Not temp.Columns.Contains("subcontractor_custom_selection") Then
			query = "ALTER TABLE projects ADD subcontractor_custom_selection BIT"
			Globals.DBHandle.Execute(query)
		End If
		temp.Dispose()
		
		temp = Globals.DBHandle.GetDataTable("SELECT TOP 1 * FROM parts")
		' The deleted column also marks the parts upgrade. The two stored queries are rebuilt only
		' when it is missing, because both of them select it.
		If Not temp.Columns.Contains("deleted") Then
			' Text of get_parts. When _project_id is positive or -1, the project_parts derived
			' table keeps all its rows, not only that project's. Each part then appears once per
			' project line, with the values from pp1 and with project_id returned for filtering.
			' Otherwise the derived table is empty, every part appears once with null project
			' columns, and each IIf falls back to the part's own values. The rate is looked up by
			' labor_rate_letter.
			Dim procedureQuery As String = "PARAMETERS [_project_id] Long;" & vbNewLine & _
			"SELECT pp1.project_id AS project_id, " & vbNewLine & _
			vbTab & "p1.id AS id, " & vbNewLine & _
			vbTab & "pp1.id AS project_part_id, " & vbNewLine & _
			vbTab & "p1.part_code AS part_code, " & vbNewLine & _
			vbTab & "p1.supplier_code AS supplier_code, " & vbNewLine & _
			vbTab & "p1.category_id AS category_id, " & vbNewLine & _
			vbTab & "p1.rank AS rank, " & vbNewLine & _
			vbTab & "p1.title AS title, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.preliminary,p1.preliminary) AS preliminary, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.formal,p1.formal) AS formal, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.subcontractor,p1.subcontractor) AS subcontractor, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.type_id,p1.type_id) AS type_id, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.is_subcontr_amount,p1.is_subcontr_amount) AS is_subcontr_amount, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.unit_cost,p1.unit_cost) AS unit_cost, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.labor_rate_letter,p1.labor_rate_letter) AS labor_rate_letter, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.labor_rate,p1.rate) AS rate, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.hourly_multiplier,p1.hourly_multiplier) AS hourly_multiplier, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.material_multiplier,p1.material_multiplier) AS material_multiplier, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.rough_hours,p1.rough_hours) AS rough_hours, " & vbNewLine & _
			vbTab & "IIf(@_project_id>0 Or @_project_id=-1,pp1.finish_hours,p1.finish_hours) AS finish_hours, " & vbNewLine & _
			vbTab & "p1.last_updated AS last_updated, " & vbNewLine & _
			vbTab & "p1.image_path AS image_path, " & vbNewLine & _
			vbTab & "p1.include_image AS include_image, " & vbNewLine & _
			vbTab & "p1.image_caption AS image_caption, " & vbNewLine & _
			vbTab & "pp1.qty AS qty, " & vbNewLine & _
			vbTab & "p1.deleted AS deleted " & vbNewLine & _
			"FROM (SELECT parts.*, labor_rates.rate FROM parts LEFT JOIN labor_rates ON parts.labor_rate_letter=labor_rates.letter) AS p1 " & vbNewLine & _
			vbTab & "LEFT JOIN (SELECT * FROM project_parts WHERE @_project_id>0 OR @_project_id=-1) AS pp1 " & vbNewLine & _
			vbTab & "ON p1.id = pp1.part_id;"
			' Text of get_calculated_parts, which reads from get_parts. Take a part that is not a
			' subcontract amount and whose type_id is neither 5 nor 6, with unit_cost 10,
			' material_multiplier 1.5, hourly_multiplier 2 and rate 40. Its material_cost is 15,
			' its labor_cost is 80, the outer company_unit_cost and total_cost are both 95, and
			' unit_cost stays 10. A subcontract part with unit_cost 200 gets zero material and
			' labor and a total_cost of 200. The inner joins drop parts without a matching
			' category or type.
			Dim procedureQuery2 As String = "PARAMETERS _project_id Long;" & vbNewLine & _
				"SELECT material_cost + labor_cost AS company_unit_cost, IIF(is_subcontr_amount, subcont_unit_cost," & vbNewLine & _
				"                        material_cost + labor_cost) AS total_cost, * " & vbNewLine & _
				"FROM (SELECT " & vbNewLine & _
				"                    part_id," & vbNewLine & _
				"                    project_part_id," & vbNewLine & _
				"                    project_id," & vbNewLine & _
				"                    part_title," & vbNewLine & _
				"                    part_rank," & vbNewLine & _
				"                    part_code," & vbNewLine & _
				"                    supplier_code," & vbNewLine & _
				"                    type_id," & vbNewLine & _
				"                    category_id," & vbNewLine & _
				"                    category_rank," & vbNewLine & _
				"                    category_title," & vbNewLine & _
				"                    is_subcontr_amount," & vbNewLine & _
				"                    material_multiplier," & vbNewLine & _
				"                    hourly_multiplier AS install_hours," & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(is_subcontr_amount OR type_id=6, 0," & vbNewLine & _
				"                        IIF(type_id=5, company_unit_cost," & vbNewLine & _
				"                            material_multiplier * company_unit_cost)) AS material_cost," & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(is_subcontr_amount OR type_id=5, 0," & vbNewLine & _
				"                        IIF(type_id=6, labor_rate," & vbNewLine & _
				"                            hourly_multiplier * labor_rate)) AS labor_cost," & vbNewLine & _
				"" & vbNewLine & _
				"                    rough_hours," & vbNewLine & _
				"                    finish_hours," & vbNewLine & _
				"                    labor_rate," & vbNewLine & _
				"                    IIF(whole.labor_rate_letter IS NULL, '', whole.labor_rate_letter) AS labor_rate_letter," & vbNewLine & _
				"                    subcont_unit_cost," & vbNewLine & _
				"                    IIF(is_subcontr_amount, subcont_unit_cost, company_unit_cost) AS unit_cost," & vbNewLine & _
				"                    deleted " & vbNewLine & _
				"                FROM " & vbNewLine & _
				"                (SELECT" & vbNewLine & _
				"                    p.id AS part_id," & vbNewLine & _
				"                    p.project_part_id AS project_part_id," & vbNewLine & _
				"                    p.project_id AS project_id," & vbNewLine & _
				"                    IIF(p.title IS NULL, '', p.title) AS part_title," & vbNewLine & _
				"                    p.rank AS part_rank," & vbNewLine & _
				"                    p.type_id AS type_id," & vbNewLine & _
				"                    IIF(p.part_code IS NULL, '', p.part_code) AS part_code," & vbNewLine & _
				"                    IIF(p.supplier_code IS NULL, '', p.supplier_code) AS supplier_code," & vbNewLine & _
				"                    p.is_subcontr_amount," & vbNewLine & _
				"                    t.singular," & vbNewLine & _
				"                    IIF(c.title IS NULL, '', c.title) AS category_title," & vbNewLine & _
				"                    c.rank AS category_rank," & vbNewLine & _
				"                    c.id AS category_id," & vbNewLine & _
				"                    p.deleted AS deleted," & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(type_id=6 OR (NOT p.is_subcontr_amount AND NOT type_id=5), " & vbNewLine & _
				"                        p.labor_rate_letter, '') AS labor_rate_letter, " & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(NOT p.is_subcontr_amount OR type_id=5, NULL, " & vbNewLine & _
				"                        IIF(p.rough_hours IS NULL, 0, p.rough_hours)) AS rough_hours, " & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(NOT p.is_subcontr_amount OR type_id=5, NULL," & vbNewLine & _
				"                        IIF(p.finish_hours IS NULL, 0, p.finish_hours)) AS finish_hours," & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(p.is_subcontr_amount OR type_id=5, NULL," & vbNewLine & _
				"                        IIF(type_id=6, 1," & vbNewLine & _
				"                            IIF(p.hourly_multiplier IS NULL, 0, p.hourly_multiplier))) AS hourly_multiplier," & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(p.is_subcontr_amount OR type_id=5 OR type_id=6, NULL," & vbNewLine & _
				"                            IIF(p.material_multiplier IS NULL, 0, p.material_multiplier)) AS material_multiplier," & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(type_id=6 OR (NOT p.is_subcontr_amount AND NOT type_id=5), " & vbNewLine & _
				"                        IIF(p.rate IS NULL, 0, p.rate), NULL) AS labor_rate, " & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(p.is_subcontr_amount, NULL," & vbNewLine & _
				"                        IIF(p.type_id=6, " & vbNewLine & _
				"" & vbNewLine & _
				"                            IIF(p.rate IS NULL, 0, p.rate)," & vbNewLine & _
				"                                IIF(p.type_id=5, 1, " & vbNewLine & _
				"                                    IIF(p.unit_cost IS NULL, 0, p.unit_cost)))) AS company_unit_cost," & vbNewLine & _
				"" & vbNewLine & _
				"                    IIF(NOT p.is_subcontr_amount, NULL," & vbNewLine & _
				"                        IIF(p.type_id=6, " & vbNewLine & _
				"                            IIF(p.rate IS NULL, 0, p.rate)," & vbNewLine & _
				"                                IIF(p.type_id=5, 1, " & vbNewLine & _
				"                                    IIF(p.unit_cost IS NULL, 0, p.unit_cost)))) AS subcont_unit_cost" & vbNewLine & _
				"" & vbNewLine & _
				"                FROM ((get_parts AS p" & vbNewLine & _
				"                    INNER JOIN part_categories c ON p.category_id=c.id))" & vbNewLine & _
				"                    INNER JOIN part_types t ON t.id=p.type_id) whole) AS whole2" & vbNewLine & _
				"ORDER BY category_rank, category_title, part_rank, part_title;"
			' The column is added before the queries are recreated, so the new definitions refer
			' to a column that exists.
			query = "ALTER TABLE parts ADD deleted BIT"
			Globals.DBHandle.Execute(query)
			' The schema lookup filters stored procedures by name. An existing query is dropped
			' first because CREATE PROCEDURE fails when the name is already taken.
			Dim getPartsSchema As DataTable = Globals.DBHandle.Conn.GetOleDbSchemaTable(OleDbSchemaGuid.Procedures, New Object() {Nothing, Nothing, "get_parts", Nothing})
			If getPartsSchema.Rows.Count > 0 Then
				Globals.DBHandle.Execute("DROP PROCEDURE get_parts", False)
			End If
			' get_parts is created before get_calculated_parts, whose text reads from it.
			Globals.DBHandle.Execute("CREATE PROCEDURE get_parts AS " & procedureQuery, False)
			Dim calcPartsSchema As DataTable = Globals.DBHandle.Conn.GetOleDbSchemaTable(OleDbSchemaGuid.Procedures, New Object() {Nothing, Nothing, "get_calculated_parts", Nothing})
			If calcPartsSchema.Rows.Count > 0 Then
				Globals.DBHandle.Execute("DROP PROCEDURE get_calculated_parts", False)
			End If
			Globals.DBHandle.Execute("CREATE PROCEDURE get_calculated_parts AS " & procedureQuery2, False)
		End If
		temp.Dispose()
		
		' The restriction array holds catalog, schema, table name and table type, so this finds
		' report_categories only as a user table.
		Dim reportCategoriesSchema As DataTable = Globals.DBHandle.Conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, "report_categories", "TABLE"})
		If reportCategoriesSchema.Rows.Count = 0 Then
			' The unique constraint allows one row per project, category and report type.
			Dim createQuery As String = _
			"CREATE TABLE report_categories (" & _
			"project_id INTEGER NOT NULL, " & _
			"category_id INTEGER NOT NULL, " & _
			"report_type TEXT(25) NOT NULL, " & _
			"include BIT, " & _
			"CONSTRAINT key_unique UNIQUE (project_id, category_id, report_type))"
			Globals.DBHandle.Execute(createQuery)
		End If	
	End Sub
	
	
	''' <summary>
	''' Removes parts that are flagged deleted and that no project_parts row references any more.
	''' The LEFT JOIN leaves project_id null for exactly those parts. Parts that were never flagged
	''' are kept even when unused.
	''' </summary>
	Public Shared Sub ClearDanglingParts()
		Globals.DBHandle.Execute("DELETE parts .* FROM parts LEFT JOIN project_parts ON parts.id=project_parts.part_id WHERE project_id IS NULL AND parts.deleted=TRUE", False)
	End Sub

End Class
