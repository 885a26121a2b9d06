''' <summary>
''' Shared helpers that delete records together with their dependent rows, and that bring a database
''' file's columns, stored queries and tables up to the layout the rest of the program queries.
''' Every id goes through SqlId before it is placed in SQL text.
''' </summary>
Public Class DBAction

    '' processes cascade deletetion
    Public Shared Sub DeleteCustomer(ByVal customerId As String)

        ' The customer row goes first. The projects are found afterwards by their customer_id,
        ' which is still on the project rows.
        Globals.DBHandle.Execute("DELETE FROM customers WHERE id=" & SqlId(customerId))

        Dim row As DataRow
        ' Each project is removed through DeleteProject, so its parts, category overrides and
        ' payments go with it. A customer with no projects loses only its own row.
        Dim projectTable As DataTable = Globals.DBHandle.GetDataTable("SELECT id FROM projects WHERE customer_id=" & SqlId(customerId), True, False)
        For Each row In projectTable.Rows
            DeleteProject(row("id"))
        Next
    End Sub

    Public Shared Sub DeletePartCategory(ByVal categoryId As String)

        ' Removes the category row and every project's per-category text overrides for it.
        Globals.DBHandle.Execute("DELETE FROM part_categories WHERE id=" & SqlId(categoryId))
        Globals.DBHandle.Execute("DELETE FROM project_categories WHERE category_id=" & SqlId(categoryId))

        Dim row As DataRow
        Dim partTable As DataTable = Globals.DBHandle.GetDataTable("SELECT id FROM parts WHERE category_id=" & SqlId(categoryId), True, False)
        ' Each part goes through DeletePart, so parts used in any project are only flagged deleted
        ' and stay in those projects' estimates.
        For Each row In partTable.Rows
            DeletePart(row("id"))
        Next
    End Sub

    Public Shared Sub DeleteBoilerplateHeading(ByVal tableName As String, ByVal headingId As String)

        ' tableName holds both headings and their entries, with each entry pointing at its heading
        ' through category_id. The second statement removes the entries directly under the
        ' heading, one level only.
        Globals.DBHandle.Execute("DELETE FROM " & tableName & " WHERE id=" & SqlId(headingId))
        Globals.DBHandle.Execute("DELETE FROM " & tableName & "  WHERE category_id=" & SqlId(headingId))
    End Sub

    Public Shared Sub DeleteProject(ByVal projectId As String)

        ' Dependent rows are removed before the project itself. ClearDanglingParts runs last
        ' because a flagged part can become unused only after these project_parts rows are gone.
        Globals.DBHandle.Execute("DELETE FROM project_parts WHERE project_id=" & SqlId(projectId))
        Globals.DBHandle.Execute("DELETE FROM project_categories WHERE project_id=" & SqlId(projectId))
        Globals.DBHandle.Execute("DELETE FROM payments WHERE project_id=" & SqlId(projectId))
        Globals.DBHandle.Execute("DELETE FROM projects WHERE id=" & SqlId(projectId))
        ClearDanglingParts()
    End Sub

    Public Shared Sub DeletePart(ByVal partId As String)

        '' a part used in projects is only marked as deleted and kept for reference,
        '' an unused part is physically removed

        Dim projectPartsTable As DataTable = Globals.DBHandle.GetDataTable("SELECT * FROM project_parts WHERE part_id=" & SqlId(partId), True, False)

        ' Example: a part listed in two projects gets deleted=TRUE and keeps showing in both; once
        ' DeleteProject has removed both projects, ClearDanglingParts removes the part.
        If projectPartsTable.Rows.Count > 0 Then
            Globals.DBHandle.Execute("UPDATE parts SET deleted=TRUE WHERE id=" & SqlId(partId))

        Else
            Globals.DBHandle.Execute("DELETE FROM parts WHERE id=" & SqlId(partId))
        End If

    End Sub

    Public Shared Sub DeleteTemplate(ByVal templateId As String)

        '' deletes template along with all associated parts
        Globals.DBHandle.Execute("DELETE FROM template_parts WHERE template_id=" & SqlId(templateId))
        ' Runs after template_parts is cleared, so no template line is left pointing at a missing
        ' template.
        Globals.DBHandle.Execute("DELETE FROM templates WHERE id=" & SqlId(templateId))
    End Sub

    Public Shared Function DuplicatePart(ByVal partId As String) As Long

        '' all fields except id
        Dim fields As String = "include_image, category_id, rank, title, preliminary, formal, subcontractor," & _
            " type_id, is_subcontr_amount, unit_cost, labor_rate_letter, hourly_multiplier," & _
            " material_multiplier, rough_hours, finish_hours, last_updated, image_path, image_caption"

        ' Copies the listed columns of one row into a new row with a single INSERT ... SELECT and
        ' hands back the value ExecuteWithIdentity returns. An id that matches no part, or that
        ' SqlId turns into NULL, inserts nothing.
        Dim Result As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO parts (" & fields & ") " & _
             "SELECT " & fields & " FROM parts WHERE id=" & SqlId(partId))

        Return Result
    End Function

    ''' <summary>
    ''' Upgrades a database in place and can run on every start: each step first checks whether its
    ''' column, stored query or table already exists and leaves it alone if so.
    ''' </summary>
    Public Shared Sub TuneUpDbFormat()

        Dim Procedures As DataTable

        '' update projects table to incorporate print options in the project context
        Dim ProjectsTable As DataTable = Globals.DBHandle.GetDataTable("SELECT TOP 1 * FROM projects", True, False)

        ' Each column is checked separately, so a file that already has some of them gets only the
        ' missing ones.
        If Not ProjectsTable.Columns.Contains("preliminary_custom_selection") Then
            Globals.DBHandle.Execute("ALTER TABLE projects ADD preliminary_custom_selection BIT")
        End If

        If Not ProjectsTable.Columns.Contains("formal_custom_selection") Then
            Globals.DBHandle.Execute("ALTER TABLE projects ADD formal_custom_selection BIT")
        End If

        If Not ProjectsTable.Columns.Contains("subcontractor_custom_selection") Then
            Globals.DBHandle.Execute("ALTER TABLE projects ADD subcontractor_custom_selection BIT")
        End If

        ProjectsTable.Dispose()

        '' update parts-related tables, deleted flag for parts
        Dim PartCategoriesTable As DataTable = Globals.DBHandle.GetDataTable("SELECT TOP 1 * FROM part_categories", True, False)

        ' The proposal_text column and the get_report_categories query that reads it are added
        ' together. Once the column exists, this branch, and with it the query rebuild, is
        ' skipped.
        If Not PartCategoriesTable.Columns.Contains("proposal_text") Then
            ' Report category query for one project. The title prefers proposal_text, then title,
            ' then ''. Categories sharing a proposal text get the lowest rank among them. The
            ' three texts prefer the project's own value from project_categories over the category
            ' default, and both raw values are also returned as _p and _d. The included column is
            ' true when a part of the category is in the project or in a component project whose
            ' ref_project_id points at it.
            Dim QS As String = _
            "PARAMETERS [_project_id] Long;" & vbCrLf & _
            "   SELECT c.id," & vbCrLf & _
            "		IIF(c.proposal_text IS NULL,IIF(c.title IS NULL,'',c.title),c.proposal_text) AS title," & vbCrLf & _
            "		IIF(c.title IS NULL,'',c.title) AS title1," & vbCrLf & _
            "		mrank AS rank," & vbCrLf & _
            "		pc.id AS project_category_id," & vbCrLf & _
            "		IIF(NOT pc.preliminary IS NULL, pc.preliminary," & vbCrLf & _
            "			IIF(c.preliminary IS NULL, '', c.preliminary)) AS preliminary," & vbCrLf & _
            "		IIF(NOT pc.formal IS NULL, pc.formal," & vbCrLf & _
            "			IIF(c.formal IS NULL, '', c.formal)) AS formal," & vbCrLf & _
            "		IIF(NOT pc.subcontractor IS NULL, pc.subcontractor," & vbCrLf & _
            "			IIF(c.subcontractor IS NULL, '', c.subcontractor)) AS subcontractor," & vbCrLf & _
            "		(NOT inc.category IS NULL) AS included," & vbCrLf & _
            "		pc.preliminary AS preliminary_p," & vbCrLf & _
            "		c.preliminary AS preliminary_d," & vbCrLf & _
            "		pc.formal AS formal_p," & vbCrLf & _
            "		c.formal AS formal_d," & vbCrLf & _
            "		pc.subcontractor AS subcontractor_p," & vbCrLf & _
            "		c.subcontractor AS subcontractor_d" & vbCrLf & _
            "	FROM ((part_categories c " & vbCrLf & _
            "       LEFT JOIN " & vbCrLf & _
            "			(SELECT MIN(RANK) AS mrank, proposal_text " & vbCrLf & _
            "               FROM(part_categories)" & vbCrLf & _
            "				GROUP BY proposal_text" & vbCrLf & _
            "			) AS pcr ON c.proposal_text= pcr.proposal_text)" & vbCrLf & _
            "       LEFT JOIN" & vbCrLf & _
            "			(SELECT DISTINCT category_id AS category" & vbCrLf & _
            "				FROM parts p" & vbCrLf & _
            "					INNER JOIN project_parts pp ON pp.part_id=p.id" & vbCrLf & _
            "				WHERE pp.project_id=[_project_id]" & vbCrLf & _
            "					OR pp.project_id IN (SELECT id FROM projects WHERE ref_project_id=[_project_id] AND is_component=TRUE)" & vbCrLf & _
            "			) AS inc " & vbCrLf & _
            "			ON inc.category = c.id)" & vbCrLf & _
            "       LEFT JOIN" & vbCrLf & _
            "			(SELECT * " & vbCrLf & _
            "               FROM project_categories " & vbCrLf & _
            "				WHERE project_categories.project_id = [_project_id]" & vbCrLf & _
            "			) AS pc " & vbCrLf & _
            "			ON pc.category_id = c.id" & vbCrLf & _
            "	ORDER BY c.rank, c.title;"

            Globals.DBHandle.Execute("ALTER TABLE part_categories ADD proposal_text CHAR")
            ' Existing categories get their title as proposal text, so the new column is filled
            ' for every row.
            Globals.DBHandle.Execute("UPDATE part_categories SET proposal_text=title WHERE proposal_text IS NULL OR proposal_text=''")

            ' A schema lookup restricted by procedure name, the third restriction, tells whether
            ' the stored query exists, because dropping a query that does not exist raises an
            ' error.
            Procedures = Globals.DBHandle.Conn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Procedures, New Object() {Nothing, Nothing, "get_report_categories", Nothing})
            If (Procedures.Rows.Count > 0) Then
                Globals.DBHandle.Execute("DROP PROCEDURE get_report_categories")
            End If

            Globals.DBHandle.Execute("CREATE PROCEDURE get_report_categories AS " & QS)
        End If

        PartCategoriesTable.Dispose()

        Dim PartsTable As DataTable = Globals.DBHandle.GetDataTable("SELECT TOP 1 * FROM parts", True, False)

        ' The two part queries below return the deleted column, so they are rebuilt together with
        ' it.
        If Not PartsTable.Columns.Contains("deleted") Then

            ' get_parts: for a project id above 0, or -1 meaning all projects, each part is joined
            ' to its project_parts rows and the project's own values win. For any other id the
            ' project_parts side is empty, so each part appears once with its catalog values and
            ' the labor rate looked up by letter.
            Dim QS As String = "PARAMETERS [_project_id] Long;" & vbCrLf & _
            "SELECT pp1.project_id AS project_id, " & vbCrLf & _
            "	p1.id AS id, " & vbCrLf & _
            "	pp1.id AS project_part_id, " & vbCrLf & _
            "	p1.part_code AS part_code, " & vbCrLf & _
            "	p1.supplier_code AS supplier_code, " & vbCrLf & _
            "	p1.category_id AS category_id, " & vbCrLf & _
            "	p1.rank AS rank, " & vbCrLf & _
            "	p1.title AS title, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.preliminary,p1.preliminary) AS preliminary, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.formal,p1.formal) AS formal, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.subcontractor,p1.subcontractor) AS subcontractor, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.type_id,p1.type_id) AS type_id, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.is_subcontr_amount,p1.is_subcontr_amount) AS is_subcontr_amount, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.unit_cost,p1.unit_cost) AS unit_cost, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.labor_rate_letter,p1.labor_rate_letter) AS labor_rate_letter, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.labor_rate, p1.rate) AS rate, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.hourly_multiplier,p1.hourly_multiplier) AS hourly_multiplier, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.material_multiplier,p1.material_multiplier) AS material_multiplier, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.rough_hours,p1.rough_hours) AS rough_hours, " & vbCrLf & _
            "	IIf([_project_id]>0 Or [_project_id]=-1,pp1.finish_hours,p1.finish_hours) AS finish_hours, " & vbCrLf & _
            "	p1.last_updated AS last_updated, " & vbCrLf & _
            "	p1.image_path AS image_path, " & vbCrLf & _
            "	p1.include_image AS include_image, " & vbCrLf & _
            "	p1.image_caption AS image_caption, " & vbCrLf & _
            "	pp1.qty AS qty, " & vbCrLf & _
            "	p1.deleted AS deleted " & vbCrLf & _
            "FROM (SELECT parts.*, labor_rates.rate FROM parts LEFT JOIN labor_rates ON parts.labor_rate_letter=labor_rates.letter) AS p1 " & vbCrLf & _
            "	LEFT JOIN (SELECT * FROM project_parts WHERE [_project_id]>0 OR [_project_id]=-1) AS pp1 " & vbCrLf & _
            "	ON p1.id = pp1.part_id;"

            ' Costs per part. Type 5 has a unit cost of 1 and only material; type 6 uses the labor
            ' rate as unit cost and has only labor. Otherwise material = material_multiplier ×
            ' unit_cost and labor = hourly_multiplier × rate: unit_cost 10, material_multiplier
            ' 1.5, hourly_multiplier 2 and rate 40 give 15 + 80, so company_unit_cost and
            ' total_cost are 95. A subcontract amount has no material or labor, and its total_cost
            ' is the subcontract cost, e.g. 200 × 1.1 = 220.
            Dim QS2 As String = "PARAMETERS [_project_id] Long;" & vbCrLf & _
            "SELECT material_cost + labor_cost AS company_unit_cost, IIF(is_subcontr_amount, subcont_unit_cost," & vbCrLf & _
            "                        material_cost + labor_cost) AS total_cost, * " & vbCrLf & _
            "FROM (SELECT " & vbCrLf & _
            "                    part_id," & vbCrLf & _
            "                    project_part_id," & vbCrLf & _
            "                    project_id," & vbCrLf & _
            "                    part_title," & vbCrLf & _
            "                    part_rank," & vbCrLf & _
            "                    part_code," & vbCrLf & _
            "                    supplier_code," & vbCrLf & _
            "                    type_id," & vbCrLf & _
            "                    category_id," & vbCrLf & _
            "                    category_rank," & vbCrLf & _
            "                    category_title," & vbCrLf & _
            "                    is_subcontr_amount," & vbCrLf & _
            "                    material_multiplier," & vbCrLf & _
            "                    hourly_multiplier AS install_hours," & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(is_subcontr_amount OR type_id=6, 0," & vbCrLf & _
            "                        IIF(type_id=5, company_unit_cost," & vbCrLf & _
            "                            material_multiplier * company_unit_cost)) AS material_cost," & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(is_subcontr_amount OR type_id=5, 0," & vbCrLf & _
            "                        IIF(type_id=6, labor_rate," & vbCrLf & _
            "                            hourly_multiplier * labor_rate)) AS labor_cost," & vbCrLf & _
            "" & vbCrLf & _
            "                    rough_hours," & vbCrLf & _
            "                    finish_hours," & vbCrLf & _
            "                    labor_rate," & vbCrLf & _
            "                    IIF(whole.labor_rate_letter IS NULL, '', whole.labor_rate_letter) AS labor_rate_letter," & vbCrLf & _
            "                    IIF(type_id=5 or type_id=6,subcontructor_unit_cost,material_multiplier * subcontructor_unit_cost) as subcont_unit_cost," & vbCrLf & _
            "                    IIF(is_subcontr_amount, subcontructor_unit_cost, company_unit_cost) AS unit_cost," & vbCrLf & _
            "                    deleted " & vbCrLf & _
            "                FROM " & vbCrLf & _
            "                (SELECT" & vbCrLf & _
            "                    p.id AS part_id," & vbCrLf & _
            "                    p.project_part_id AS project_part_id," & vbCrLf & _
            "                    p.project_id AS project_id," & vbCrLf & _
            "                    IIF(p.title IS NULL, '', p.title) AS part_title," & vbCrLf & _
            "                    p.rank AS part_rank," & vbCrLf & _
            "                    p.type_id AS type_id," & vbCrLf & _
            "                    IIF(p.part_code IS NULL, '', p.part_code) AS part_code," & vbCrLf & _
            "                    IIF(p.supplier_code IS NULL, '', p.supplier_code) AS supplier_code," & vbCrLf & _
            "                    p.is_subcontr_amount," & vbCrLf & _
            "                    t.singular," & vbCrLf & _
            "                    IIF(c.title IS NULL, '', c.title) AS category_title," & vbCrLf & _
            "                    c.rank AS category_rank," & vbCrLf & _
            "                    c.id AS category_id," & vbCrLf & _
            "                    p.deleted AS deleted," & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(type_id=6 OR (NOT p.is_subcontr_amount AND NOT type_id=5), " & vbCrLf & _
            "                        p.labor_rate_letter, '') AS labor_rate_letter, " & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(NOT p.is_subcontr_amount OR type_id=5, NULL, " & vbCrLf & _
            "                        IIF(p.rough_hours IS NULL, 0, p.rough_hours)) AS rough_hours, " & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(NOT p.is_subcontr_amount OR type_id=5, NULL," & vbCrLf & _
            "                        IIF(p.finish_hours IS NULL, 0, p.finish_hours)) AS finish_hours," & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(p.is_subcontr_amount OR type_id=5, NULL," & vbCrLf & _
            "                        IIF(type_id=6, 1," & vbCrLf & _
            "                            IIF(p.hourly_multiplier IS NULL, 0, p.hourly_multiplier))) AS hourly_multiplier," & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(type_id=5 OR type_id=6, NULL," & vbCrLf & _
            "                            IIF(p.material_multiplier IS NULL, 0, p.material_multiplier)) AS material_multiplier," & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(type_id=6 OR (NOT p.is_subcontr_amount AND NOT type_id=5), " & vbCrLf & _
            "                        IIF(p.rate IS NULL, 0, p.rate), NULL) AS labor_rate, " & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(p.is_subcontr_amount, NULL," & vbCrLf & _
            "                        IIF(p.type_id=6, " & vbCrLf & _
            "" & vbCrLf & _
            "                            IIF(p.rate IS NULL, 0, p.rate)," & vbCrLf & _
            "                                IIF(p.type_id=5, 1, " & vbCrLf & _
            "                                    IIF(p.unit_cost IS NULL, 0, p.unit_cost)))) AS company_unit_cost," & vbCrLf & _
            "" & vbCrLf & _
            "                    IIF(NOT p.is_subcontr_amount, NULL," & vbCrLf & _
            "                        IIF(p.type_id=6, " & vbCrLf & _
            "                            IIF(p.rate IS NULL, 0, p.rate)," & vbCrLf & _
            "                                IIF(p.type_id=5, 1, " & vbCrLf & _
            "                                    IIF(p.unit_cost IS NULL, 0, p.unit_cost)))) AS subcontructor_unit_cost" & vbCrLf & _
            "" & vbCrLf & _
            "                FROM ((get_parts AS p" & vbCrLf & _
            "                    INNER JOIN part_categories c ON p.category_id=c.id))" & vbCrLf & _
            "                    INNER JOIN part_types t ON t.id=p.type_id) whole) AS whole2" & vbCrLf & _
            "ORDER BY category_rank, category_title, part_rank, part_title;"

            ' The column is added first, so the deleted field that get_parts returns exists when
            ' the queries are created.
            Globals.DBHandle.Execute("ALTER TABLE parts ADD deleted BIT")

            '' recreation of stored procedures here
            Procedures = Globals.DBHandle.Conn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Procedures, New Object() {Nothing, Nothing, "get_parts", Nothing})
            If (Procedures.Rows.Count > 0) Then
                Globals.DBHandle.Execute("DROP PROCEDURE get_parts")
            End If

            ' get_parts is recreated before get_calculated_parts, which selects from it.
            Globals.DBHandle.Execute("CREATE PROCEDURE get_parts AS " & QS)

            Procedures = Globals.DBHandle.Conn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Procedures, New Object() {Nothing, Nothing, "get_calculated_parts", Nothing})
            If (Procedures.Rows.Count > 0) Then
                Globals.DBHandle.Execute("DROP PROCEDURE get_calculated_parts")
            End If

            Globals.DBHandle.Execute("CREATE PROCEDURE get_calculated_parts AS " & QS2)

        End If

        PartsTable.Dispose()

        '' update project parts to deal with code changes in project stored procedure
        Dim QS3 As String = "PARAMETERS [_project_id] Long = -1;" & vbCrLf & _
             "SELECT pp.id AS project_part_id, " & vbCrLf & _
             "   cp.part_id, " & vbCrLf & _
             "   cp.project_id, " & vbCrLf & _
             "   cp.part_title, " & vbCrLf & _
             "   cp.type_id, " & vbCrLf & _
             "   cp.category_id, " & vbCrLf & _
             "   cp.category_title, " & vbCrLf & _
             "   cp.category_rank, " & vbCrLf & _
             "   pp.qty*cp.install_hours AS install_hours, " & vbCrLf & _
             "   pp.qty*IIf(cp.is_subcontr_amount And cp.type_id=6,cp.rough_hours/100,cp.rough_hours) AS rough_hours, " & vbCrLf & _
             "   pp.qty*IIf(cp.is_subcontr_amount And cp.type_id=6,cp.finish_hours/100,cp.finish_hours) AS finish_hours, " & vbCrLf & _
             "   pp.qty*cp.material_cost AS material_cost, pp.qty*cp.labor_cost AS labor_cost, " & vbCrLf & _
             "   cp.labor_rate, " & vbCrLf & _
             "   pp.qty*cp.company_unit_cost AS company_unit_cost, " & vbCrLf & _
             "   pp.qty*cp.subcont_unit_cost AS subcont_unit_cost, " & vbCrLf & _
             "   pp.qty*cp.unit_cost AS unit_cost, " & vbCrLf & _
             "   pp.qty*cp.total_cost AS total_cost, " & vbCrLf & _
             "   pp.qty AS qty, " & vbCrLf & _
             "   cp.part_code, " & vbCrLf & _
             "   cp.supplier_code" & vbCrLf & _
             "FROM project_parts AS pp INNER JOIN " & vbCrLf & _
             "   get_calculated_parts AS cp ON pp.id=cp.project_part_id" & vbCrLf & _
             "WHERE ([_project_id]=-1) OR " & vbCrLf & _
             "   (pp.project_id=[_project_id]) OR " & vbCrLf & _
             "   (pp.project_id In " & vbCrLf & _
             "       (SELECT id " & vbCrLf & _
             "       FROM projects " & vbCrLf & _
             "       WHERE ref_project_id=[_project_id] AND " & vbCrLf & _
             "           is_component=TRUE))" & vbCrLf & _
             "ORDER BY cp.category_rank, cp.category_title;"

        Procedures = Globals.DBHandle.Conn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Procedures, New Object() {Nothing, Nothing, "get_project_parts", Nothing})
        If Procedures.Rows.Count > 0 Then
            ' Running the query with -1 and checking its result columns detects a stored query
            ' without part_code and supplier_code, which is then replaced. A query that already
            ' has both columns is left alone.
            PartsTable = Globals.DBHandle.GetDataTable("EXECUTE get_project_parts -1 ", False, False)
            If Not PartsTable.Columns.Contains("part_code") Or Not PartsTable.Columns.Contains("supplier_code") Then
                Globals.DBHandle.Execute("DROP PROCEDURE get_project_parts")
                Globals.DBHandle.Execute("CREATE PROCEDURE get_project_parts AS " & QS3)
            End If
        Else
            Globals.DBHandle.Execute("CREATE PROCEDURE get_project_parts AS " & QS3)
        End If

        PartsTable.Dispose()

        '' check report_categories table and create as necessary
        Dim ReportCategoriesTable As DataTable = Globals.DBHandle.Conn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, "report_categories", "TABLE"})
        ' Created only when the schema lookup finds no table of that name. The unique constraint
        ' allows one include flag per project, category and report type.
        If ReportCategoriesTable.Rows.Count = 0 Then
            Dim QS As String = "CREATE TABLE report_categories (project_id INTEGER NOT NULL, category_id INTEGER NOT NULL, report_type TEXT(25) NOT NULL, include BIT, CONSTRAINT key_unique UNIQUE (project_id, category_id, report_type))"
            Globals.DBHandle.Execute(QS)
        End If

    End Sub

    Public Shared Sub ClearDanglingParts()
        ' Removes only parts that are flagged deleted and referenced by no project_parts row,
        ' since the LEFT JOIN leaves project_id NULL for those. Flagged parts that still appear in
        ' some project stay.
        Globals.DBHandle.Execute("DELETE parts .* FROM parts LEFT JOIN project_parts ON parts.id=project_parts.part_id WHERE project_id IS NULL AND parts.deleted=TRUE")

    End Sub

    ''' <summary>
    ''' Turns an id into SQL text. A whole number with an optional sign and surrounding spaces
    ''' becomes its invariant digits, so " 42 " gives 42. Anything else, including Nothing or "12a",
    ''' gives NULL, and because id=NULL is never true, the statement then touches no rows.
    ''' </summary>
    Private Shared Function SqlId(ByVal value As String) As String
        Dim number As Long
        If Long.TryParse(value, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, number) Then
            Return number.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

End Class
