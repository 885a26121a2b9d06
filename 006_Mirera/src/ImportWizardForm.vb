Imports System.Data.OleDb
Imports System.IO
Imports DotNetWidgets

Public Class ImportWizardForm

    ''' <summary>
    ''' Connection handle opened on the chosen source file through ConnectXls; it is
    ''' disconnected and reconnected whenever the source file changes, and disconnected when the
    ''' wizard finishes or closes.
    ''' </summary>
    Private XlsDBHandle As DBManager
    ''' <summary>
    ''' Set when a new source file is chosen (by Browse or by loading the next batch file). It
    ''' tells PopulateParts to reload the list; PopulateParts clears it only after a successful
    ''' read.
    ''' </summary>
    Private SourceFileChanged As Boolean

    Private PartImportWizardTitle As String = "Part Import Wizard"
    ''' <summary>
    ''' When True on close, the Closed handler asks Navigator to resync categories. The Finish
    ''' path clears it after syncing itself, so the sync does not run twice.
    ''' </summary>
    Private UpdatePerformed As Boolean = False
    ''' <summary>
    ''' Used only by GetPartType, which matches a part's unit text against SingularText(5).
    ''' </summary>
    Private PartTypesObj As New GuiComponents.PartTypes()

    ''' <summary>
    ''' Optional batch of update files. Each item holds the supplier name in SubItems(0), a file
    ''' name relative to the application's Database folder in SubItems(1), and a last-modified
    ''' value in SubItems(2), as read by step 1 and the Finish handler.
    ''' </summary>
    Public FileItems() As ListViewItem
    Public Files() As String
    ''' <summary>
    ''' Zero-based index into FileItems of the file being imported. The Finish handler advances
    ''' it by one after each file.
    ''' </summary>
    Public CurrectUpdatesFile As Integer

    ''' <summary>
    ''' Shows exactly one wizard panel (1 to 4) by hiding all four and then showing the
    ''' requested one. Because pnStep2 always goes from hidden to visible, its VisibleChanged
    ''' handler fires each time step 2 is shown and calls PopulateParts. Any other number hides
    ''' nothing and shows nothing.
    ''' </summary>
    Private Sub MakeVisible(ByVal panelNumber As Integer)

        If panelNumber = 1 Then
            'First step - choose source file
            pnStep1.Visible = False
            pnStep2.Visible = False
            pnStep3.Visible = False
            pnStepFinish.Visible = False

            ' In batch mode the path comes from the current FileItems entry instead of the
            ' Browse dialog, and Browse is disabled. For example, with CurrectUpdatesFile = 1
            ' the entry is used only when FileItems has at least two items.
            If Not FileItems Is Nothing Then
                If FileItems.Length >= CurrectUpdatesFile + 1 Then
                    btBrowse.Enabled = False
                    tbFilePath.Text = Auxilary.ToAbsolutePath("%Application Folder%Database\" & FileItems(CurrectUpdatesFile).SubItems(1).Text)

                    ' The old connection is dropped before the next file is connected, so only
                    ' one source file is open at a time.
                    XlsDBHandle.Disconnect()
                    XlsDBHandle.ConnectXls(tbFilePath.Text)
                    ' Forces step 2 to re-read the list for the newly loaded file instead of
                    ' keeping the previous file's rows.
                    SourceFileChanged = True
                End If
            End If


            pnStep1.Visible = True

        ElseIf panelNumber = 2 Then
            'Second step - choose parts to import
            pnStep1.Visible = False
            pnStep2.Visible = False
            pnStep3.Visible = False
            pnStepFinish.Visible = False

            ' Setting Visible here is what triggers PopulateParts through
            ' pnStep2_VisibleChanged.
            pnStep2.Visible = True
            CancelButton = btCancel1
        ElseIf panelNumber = 3 Then
            'Third step - review preferences
            pnStep1.Visible = False
            pnStep2.Visible = False
            pnStep3.Visible = False
            pnStepFinish.Visible = False

            pnStep3.Visible = True
        ElseIf panelNumber = 4 Then
            pnStep1.Visible = False
            pnStep2.Visible = False
            pnStep3.Visible = False
            pnStepFinish.Visible = False


            pnStepFinish.Visible = True

        End If
    End Sub

    Private Function PrepareJetRegistryEntries(ByVal typeGuessRows As Integer) As Hashtable

        Dim list As New Hashtable

        If typeGuessRows > 0 Then

            Dim regsk As Microsoft.Win32.RegistryKey
            Dim key As String = "SOFTWARE\Microsoft\Jet\"


            regsk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(key)
            Dim subKey As String

            For Each subKey In regsk.GetSubKeyNames
                Try
                    Dim reSubKey As Microsoft.Win32.RegistryKey = regsk.OpenSubKey(subKey & "\Engines\Excel\")

                    Dim value As Object = reSubKey.GetValue("TypeGuessRows", Nothing)
                    list.Add(subKey, value)
                    reSubKey.SetValue("TypeGuessRows", 10)
                Catch ex As ArgumentException
                End Try
            Next

        End If
        Return list
    End Function

    Private Sub RestoreJetRegistryEntries(ByVal hash As Hashtable)
        Dim regsk As Microsoft.Win32.RegistryKey
        Dim key As String = "SOFTWARE\Microsoft\Jet\"

        regsk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(key)
        Dim subKey As String

        For Each subKey In hash.Keys
            Dim reSubKey As Microsoft.Win32.RegistryKey = regsk.OpenSubKey(subKey & "\Engines\Excel\")

            reSubKey.SetValue("TypeGuessRows", hash.Item(subKey))
        Next

    End Sub

    ''' <summary>
    ''' Fills lvParts from the CSV named in tbFilePath. It makes one column per CSV header and
    ''' one checked item per data row, so a cell's sub-item index equals its CSV column index.
    ''' It returns at once when SourceFileChanged is False, so returning to step 2 keeps the
    ''' user's checkbox choices.
    ''' </summary>
    Private Sub PopulateParts()
        If SourceFileChanged = False Then
            Exit Sub
        End If

        Try
            ' The table may not exist, so any error from the drop is swallowed.
            DBHandle.Execute("DROP TABLE IMPORT_DATA")
        Catch
        End Try

        Dim dt As DataTable

        Dim table As String

        Try
            table = "[IMPORT DATA]"
            ' Reads the file through the Jet text driver. HDR=YES takes column names from the
            ' first line, IMEX=1 reads mixed columns as text, and CharacterSet=1252 sets the
            ' code page. The directory becomes the DATABASE and the file name becomes the
            ' table.
            Dim sql As String = "SELECT * FROM [Text;FMT=CSVDelimited;HDR=YES;IMEX=1;CharacterSet=1252;DATABASE=" & Path.GetDirectoryName(tbFilePath.Text) & "].[" & Path.GetFileName(tbFilePath.Text) & "]"
            dt = DBHandle.GetDataTable(sql, False, True)
        Catch ex As Exception
            ' On a read failure the list keeps its previous contents and SourceFileChanged
            ' stays True, so the next visit to step 2 retries the read.
            MsgBox.Alert("Cannot find '" & tbFilePath.Text & "' file or incorrect file format", Nothing)
            Return
        End Try


        Cursor.Current = Cursors.WaitCursor

        lvParts.Columns.Clear()
        lvParts.Items.Clear()

        Dim i, j As Integer
        For i = 0 To dt.Columns.Count - 1
            lvParts.Columns.Add(dt.Columns(i).ToString, 100, HorizontalAlignment.Left)
        Next

        Dim partItem As ListViewItem

        For j = 0 To dt.Rows.Count - 1
            ' Column 0 becomes the item text and columns 1 onward become sub-items. For a
            ' 17-column file each item therefore has sub-items 0 to 16.
            partItem = New ListViewItem(dt.Rows(j).Item(0).ToString)
            lvParts.Items.Add(partItem)
            ' Every row starts checked, so by default all rows are imported.
            partItem.Checked = True
            For i = 1 To dt.Columns.Count - 1
                partItem.SubItems.Add(dt.Rows(j).Item(i).ToString)
            Next
        Next

        Cursor.Current = Cursors.Default

        ' Cleared only after the list is fully built. A later visit to step 2 then skips the
        ' reload.
        SourceFileChanged = False
    End Sub

    ''' <summary>
    ''' Builds the read-only summary shown in step 3 from the current path and the three radio
    ''' groups. It is called just before step 3 is shown.
    ''' </summary>
    Public Sub ShowPreferences()
        tbPreferences.Text = "Source file: " & tbFilePath.Text & vbCrLf & vbCrLf

        tbPreferences.Text &= "Categories import order: " & IIf(rbCategoriesPresented.Checked, rbCategoriesPresented.Text, rbCategoriesAlphabetically.Text) & vbCrLf
        tbPreferences.Text &= "Parts import order: " & IIf(rbPartsPresented.Checked, rbPartsPresented.Text, rbPartsAlphabetically.Text) & vbCrLf

        ' If neither the overwrite option nor the price-only option is checked, the third
        ' option's text is shown.
        tbPreferences.Text &= "Import method: " & IIf(rbUpdateAllAddParts.Checked, rbUpdateAllAddParts.Text, _
            IIf(rbUpdatePrice.Checked, rbUpdatePrice.Text, rbUpdatePricesAddParts.Text)) & vbCrLf

    End Sub

    ''' <summary>
    ''' Maps a unit description to a part type number by case-insensitive substring tests. The
    ''' first match wins, so the order of the tests decides the result. For example, "Sq Ft"
    ''' gives 2, "Lin M" gives 3, "Cu Yd" gives 4, "Labour hrs" gives 6, and text matching none
    ''' of the tests gives 1.
    ''' </summary>
    Public Function GetPartType(ByVal name As String) As Integer
        name = name.ToLower()

        ' "sq" is tested before "lin" and "cu". A text containing both "sq" and "lin"
        ' therefore gets type 2.
        If name.IndexOf("sq") > -1 Then
            Return 2
        ElseIf name.IndexOf("lin") > -1 Then
            Return 3
        ElseIf name.IndexOf("cu") > -1 Then
            Return 4
        ElseIf name.IndexOf("hrs") > -1 Or name.IndexOf("hour") > -1 Then
            Return 6
        ElseIf name.IndexOf(PartTypesObj.SingularText(5)) > -1 Then
            Return 5
        Else
            Return 1
        End If

    End Function

    ''' <summary>
    ''' Runs the import for the checked rows. It assigns temporary ranks and auto supplier
    ''' codes, optionally re-sorts, then inserts or updates each row by supplier code according
    ''' to the chosen method. Finally it shows the counts on the finish panel.
    ''' </summary>
    Public Sub ImportParts()

        ' The CopyDatabase call comes first, before any part or category is written.
        MainForm.CopyDatabase(Config("DBBackupFolder"), "ClearEst_UpdateAutoBackup.mdb")

        Cursor = Cursors.WaitCursor

        'Duplicate handling chosen by the user
        Dim updateDuplicateSilently As Boolean = False
        ' The first duplicate always prompts. The user's answer can change these flags for all
        ' remaining duplicates in this run.
        Dim askOnDuplicate As Boolean = True

        Const categoryTableName = "part_categories"
        ' The categories table is loaded once and reused for every row, so categories added
        ' for earlier rows are found for later ones.
        Dim categoriesTable As DBManager.SingleDataTable = DBHandle.GetSingleDataTable(categoryTableName, "", "*", "")

        'enable ID AutoIncrement:
        categoriesTable.Columns("id").AutoIncrement = True

        Dim categoryID As Long

        Dim listViewItemComparer As Comparison.ListViewComparer
        Dim lvi As ListViewItem
        Dim i As Integer

        Dim partItems As Array
        ' The checked items are copied into a separate array, so sorting reorders only this
        ' array, not the list view.
        partItems = Array.CreateInstance(GetType(ListViewItem), lvParts.CheckedItems.Count)
        lvParts.CheckedItems.CopyTo(partItems, 0)

        Dim columnIndices As New ArrayList()

        Dim sql As String
        Dim rows As Array

        Dim randomNumber As Integer
        Dim randomGenerator As New Random


        ' New ranks continue after the current maximum. If the highest part_rank is 40, the
        ' first row gets 41, the third gets 43. An empty table (DBNull) starts at 1. Category
        ' ranks are based the same way.
        Dim maxPartsRank As Object = Database.Parts.Table.Compute("MAX(part_rank)", "")
        maxPartsRank = CLng(IIf(TypeOf maxPartsRank Is DBNull, 0, maxPartsRank)) + 1

        Dim maxCategoriesRank As Object = categoriesTable.Compute("MAX(rank)", "")
        maxCategoriesRank = CLng(IIf(TypeOf maxCategoriesRank Is DBNull, 0, maxCategoriesRank)) + 1

        Dim addedRecords As Integer
        Dim updatedRecords As Integer

        ' Two sub-items are appended to each row: a part rank, then a category rank. With a
        ' 17-column file they land at indices 17 and 18, which is where the sort, insert and
        ' update code read them.
        For i = 0 To partItems.Length - 1
            lvi = partItems(i)

            'Add temp part rank
            lvi.SubItems.Add(New ListViewItem.ListViewSubItem(lvi, maxPartsRank + i))

            'Add temp part rank for Category Rank generation
            lvi.SubItems.Add(New ListViewItem.ListViewSubItem(lvi, maxCategoriesRank + i))

            ' A blank supplier code is replaced by "AUTO" plus a random number from 100000 to
            ' 999998. The number is redrawn until no part in Database.Parts.Table has that
            ' code, for example "AUTO482913".
            If lvi.SubItems(1).Text.Trim = "" Then
                randomNumber = randomGenerator.Next(100000, 999999)
                While Database.Parts.Table.Select("supplier_code=" & DBHandle.ToSqlStr("AUTO" & randomNumber)).Length > 0
                    randomNumber = randomGenerator.Next(100000, 999999)
                End While
                lvi.SubItems(1).Text = "AUTO" & randomNumber
            End If

        Next

        'Now resort array
        If rbCategoriesAlphabetically.Checked Then
            ' The comparer is given sub-item columns 2 (category) and 18 (category rank) with
            ' alphabetic comparison.
            columnIndices.Add(2)
            columnIndices.Add(18)
            listViewItemComparer = New Comparison.ListViewComparer(columnIndices, Comparison.ComparisonMethod.Alpha)
            Array.Sort(partItems, listViewItemComparer)

            For i = 0 To partItems.Length - 1
                lvi = partItems(i)
                ' After sorting, category ranks are reassigned in the new order. With base 6,
                ' the first sorted row gets 6, the second 7, and so on.
                lvi.SubItems(18).Text = maxCategoriesRank + i
            Next
        End If

        If rbPartsAlphabetically.Checked Then
            columnIndices.Clear()
            columnIndices.Add(3)
            If listViewItemComparer Is Nothing Then _
                listViewItemComparer = New Comparison.ListViewComparer(columnIndices, Comparison.ComparisonMethod.Alpha)
            Array.Sort(partItems, listViewItemComparer)

            For i = 0 To partItems.Length - 1
                lvi = partItems(i)
                ' Part ranks at index 17 are renumbered in sorted order from maxPartsRank,
                ' overwriting the presentation-order ranks set earlier.
                lvi.SubItems(17).Text = maxPartsRank + i
            Next
        End If

        Dim skipDuplicate As Boolean
        Dim updateDuplicate As Boolean

        ' Each row either becomes an INSERT (when skipDuplicate is set, meaning no part exists
        ' with that supplier code), an UPDATE of the existing part (when updateDuplicate is
        ' set), or nothing.
        For i = 0 To partItems.Length - 1
            updateDuplicate = False
            skipDuplicate = False
            lvi = partItems(i)

            ' A row that fails validation leaves both flags False. After the cost parse it
            ' reaches none of the write branches.
            If ValidateData(lvi) Then
                sql = "SELECT title FROM parts WHERE supplier_code=" & DBHandle.ToSqlStr(lvi.SubItems(1).Text) & " and deleted=0"
                ' Duplicates are found in the in-memory parts table by supplier code.
                rows = Database.Parts.Table.Select("supplier_code=" & DBHandle.ToSqlStr(lvi.SubItems(1).Text))
                If rows.Length > 0 Then
                    'Exists
                    'ask to replace:
                    If updateDuplicateSilently Then
                        updateDuplicate = True
                    ElseIf askOnDuplicate Then
                        'This is relevant when user presses the Skip or Update button accordingly
                        Dim myAskBox As New ExtendedAskBox("Are you sure you want to replace part '" _
                         & rows(0)("part_title").ToString & "' with '" & lvi.SubItems(3).Text & "'?" _
                         , PartImportWizardTitle)

                        ' Yes updates this part only. Ignore updates this and every later
                        ' duplicate without asking. Abort turns off both asking and silent
                        ' update, so this and all later duplicates are left unchanged. Any
                        ' other result leaves this part unchanged and asks again next time.
                        Select Case myAskBox.ShowDialog(Me)
                            Case System.Windows.Forms.DialogResult.Yes
                                updateDuplicate = True
                            Case System.Windows.Forms.DialogResult.Ignore
                                updateDuplicate = True
                                updateDuplicateSilently = True
                                askOnDuplicate = False
                            Case System.Windows.Forms.DialogResult.Abort
                                updateDuplicateSilently = False
                                askOnDuplicate = False
                        End Select
                        Me.Cursor = Cursors.WaitCursor
                    End If

                Else
                    ' A supplier code not yet present is marked for insertion unless the
                    ' price-only option is chosen, in which case the row is ignored.
                    If rbUpdatePrice.Checked = False Then
                        'IF NOT EXIST
                        skipDuplicate = True
                    End If
                End If
            End If

            Dim numStyles As New Globalization.NumberFormatInfo
            ' The part type comes from column 5's unit text.
            Dim partType As Integer = GetPartType(lvi.SubItems(5).Text)
            Dim unitCost As Double

            Try
                ' Type flag "C" takes the cost from column 6; any other flag, including "S",
                ' takes column 7. Both are parsed with the application's current culture.
                If lvi.SubItems(4).Text = "C" Then
                    unitCost = Convert.ToDouble(lvi.SubItems(6).Text, Application.CurrentCulture.NumberFormat)
                Else
                    unitCost = Convert.ToDouble(lvi.SubItems(7).Text, Application.CurrentCulture.NumberFormat)
                End If
            Catch ex As Exception
                Dim msg As String = ""
                If lvi.SubItems(4).Text = "C" Then
                    msg = "Company Unit Cost is not in a correct currency format. Problem entry part code: " & lvi.SubItems(0).Text
                Else
                    msg = "Sub-Cont Unit Cost is not in a correct currency format. Problem entry part code: " & lvi.SubItems(0).Text
                End If
                MsgBox.Alert(msg, PartImportWizardTitle)

                ' A cost that cannot be parsed cancels both insert and update for this row,
                ' after the alert.
                skipDuplicate = False
                updateDuplicate = False

                Me.Cursor = Cursors.WaitCursor

            End Try

            ' New part: its category is found or created first, so that its id can go into the
            ' INSERT.
            If skipDuplicate = True Then

                ' The category rank passed here only matters when the category is new; an
                ' existing category keeps its rank.
                categoryID = AddPartsCategory(categoriesTable, lvi.SubItems(2).Text, lvi.SubItems(18).Text, "")


                sql = "INSERT INTO parts(" & _
                "part_code, " & _
                "supplier_code, " & _
                "category_id, " & _
                "title, " & _
                "rank, " & _
                "is_subcontr_amount, " & _
                "type_id, " & _
                "unit_cost, " & _
                "labor_rate_letter, " & _
                "hourly_multiplier, " & _
                "material_multiplier, " & _
                "rough_hours, " & _
                "finish_hours, " & _
                "last_updated, " & _
                "image_path, " & _
                "preliminary, " & _
                "formal, " & _
                "subcontractor" & _
                ") VALUES(" & _
                DBHandle.ToSqlStr(lvi.SubItems(0).Text) & ", " & _
                DBHandle.ToSqlStr(lvi.SubItems(1).Text) & ", " & _
                categoryID & ", " & _
                DBHandle.ToSqlNullStr(lvi.SubItems(3).Text) & ", " & _
                ToRankValue(lvi.SubItems(17).Text) & ", " & _
                IIf(lvi.SubItems(4).Text = "S", "-1", "0") & ", " & _
                partType & ", " & _
                unitCost.ToString & ", " & _
                DBHandle.ToSqlNullStr(lvi.SubItems(8).Text) & ", " & _
                Formats.StringToDouble(lvi.SubItems(9).Text, 0) & ", " & _
                Formats.StringToDouble(lvi.SubItems(10).Text, 0) & ", " & _
                Formats.StringToDouble(lvi.SubItems(11).Text, 0) & ", " & _
                Formats.StringToDouble(lvi.SubItems(12).Text, 0) & ", " & _
                DBHandle.ToSqlNullStr(Date.Today) & ", " & _
                DBHandle.ToSqlNullStr(lvi.SubItems(16).Text) & ", " & _
                DBHandle.ToSqlNullStr(lvi.SubItems(13).Text) & ", " & _
                DBHandle.ToSqlNullStr(lvi.SubItems(14).Text) & ", " & _
                DBHandle.ToSqlNullStr(lvi.SubItems(15).Text) & _
                ")"

                ' A row is counted as added only if the INSERT reports at least one affected
                ' row.
                If DBHandle.Execute(sql) > 0 Then addedRecords += 1
            ElseIf updateDuplicate = True And (rbUpdatePrice.Checked Or rbUpdatePricesAddParts.Checked) Then

                'Then update it:
                sql = "UPDATE parts SET " & _
                    "title=" & DBHandle.ToSqlNullStr(lvi.SubItems(3).Text) & ", " & _
                    "is_subcontr_amount=" & IIf(lvi.SubItems(4).Text = "C", 0, -1) & ", " & _
                    "unit_cost=" & unitCost & ", " & _
                    "last_updated=" & DBHandle.ToSqlNullStr(Date.Today) & _
                    " WHERE supplier_code=" & DBHandle.ToSqlStr(lvi.SubItems(1).Text) & _
                    " AND deleted=0"

                ' The price-only update above changes only title, the company/sub-contract
                ' flag, unit_cost and last_updated on the non-deleted part with this supplier
                ' code.
                If DBHandle.Execute(sql) > 0 Then updatedRecords += 1

            ElseIf updateDuplicate = True And rbUpdateAllAddParts.Checked Then
                'Then update it:
                categoryID = AddPartsCategory(categoriesTable, lvi.SubItems(2).Text, lvi.SubItems(18).Text, "")


                ' Full overwrite: every imported column, including the category and the
                ' index-17 rank, replaces the stored values. The category is resolved or
                ' created first, as for inserts.
                sql = "UPDATE parts SET " & _
                    "part_code=" & DBHandle.ToSqlStr(lvi.SubItems(0).Text) & ", " & _
                    "category_id=" & categoryID & ", " & _
                    "title=" & DBHandle.ToSqlNullStr(lvi.SubItems(3).Text) & ", " & _
                    "rank=" & ToRankValue(lvi.SubItems(17).Text) & ", " & _
                    "is_subcontr_amount=" & IIf(lvi.SubItems(4).Text = "S", "-1", "0") & ", " & _
                    "type_id=" & partType & ", " & _
                    "unit_cost=" & vbTab & unitCost.ToString & ", " & _
                    "labor_rate_letter=" & vbTab & DBHandle.ToSqlNullStr(lvi.SubItems(8).Text) & ", " & _
                    "hourly_multiplier=" & vbTab & Formats.StringToDouble(lvi.SubItems(9).Text, 0) & ", " & _
                    "material_multiplier= " & Formats.StringToDouble(lvi.SubItems(10).Text, 0) & ", " & _
                    "rough_hours=" & vbTab & Formats.StringToDouble(lvi.SubItems(11).Text, 0) & ", " & _
                    "finish_hours=" & vbTab & Formats.StringToDouble(lvi.SubItems(12).Text, 0) & ", " & _
                    "last_updated=" & vbTab & DBHandle.ToSqlNullStr(Date.Today) & ", " & _
                    "image_path=" & vbTab & DBHandle.ToSqlNullStr(lvi.SubItems(16).Text) & ", " & _
                    "preliminary=" & vbTab & DBHandle.ToSqlNullStr(lvi.SubItems(13).Text) & ", " & _
                    "formal=" & vbTab & DBHandle.ToSqlNullStr(lvi.SubItems(14).Text) & ", " & _
                    "subcontractor=" & vbTab & DBHandle.ToSqlNullStr(lvi.SubItems(15).Text) & _
                    " WHERE supplier_code=" & DBHandle.ToSqlStr(lvi.SubItems(1).Text) & _
                    " AND deleted=0"

                ' Counted once per row when at least one non-deleted part matched.
                If DBHandle.Execute(sql) > 0 Then updatedRecords += 1
            End If


        Next

        ' The parts are imported, so closing the wizard tells the other pages.
        UpdatePerformed = True

        ' Counts all non-deleted parts after the import; the unchanged count below is derived
        ' from this total.
        sql = "SELECT COUNT(*) FROM parts WHERE " & _
         " deleted=0"
        Dim totalRecords As Integer = DBHandle.QueryString(sql)


        MakeVisible(4)

        ' Unchanged is the total minus updated minus added. With 500 parts, 20 updated and 30
        ' added, it shows 450.
        tbResults.Text = "Import operation has completed successfully with the following results: " & _
         vbCrLf & vbCrLf & " Parts Updated:" & vbTab & "    " & updatedRecords & vbCrLf & _
         " Parts Unchanged:    " & totalRecords - updatedRecords - addedRecords & vbCrLf & _
         " Parts Added:" & vbTab & "    " & addedRecords & vbCrLf

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Parses an integer rank in the current culture after trimming. TryParse leaves value at 0
    ''' on failure, so a blank or non-numeric rank becomes 0.
    ''' </summary>
    Private Function ToRankValue(ByVal text As String) As Long
        Dim value As Long
        Long.TryParse(text.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.CurrentCulture, value)
        Return value
    End Function

    ''' <summary>
    ''' Returns the id of the category whose title matches categoryTitle. If none exists, it
    ''' first adds a row whose proposal_text defaults to the title when proposalText is empty.
    ''' The row is then saved to the database, so the id is the stored one.
    ''' </summary>
    Private Function AddPartsCategory(ByVal categoriesTable As DBManager.SingleDataTable, ByVal categoryTitle As String, ByVal categoryRank As Integer, Optional ByVal proposalText As String = "") As Object
        Dim newCategoryDataRow As DataRow

        Dim rows As DataRow()
        ' The lookup uses the trimmed title, so " Fixings" and "Fixings" find the same
        ' category.
        rows = categoriesTable.Select("title=" & DBHandle.ToSqlNullStr(categoryTitle.Trim))
        If rows.Length = 0 Then
            'Add new one:
            newCategoryDataRow = categoriesTable.NewRow
            newCategoryDataRow("title") = categoryTitle.Trim
            newCategoryDataRow("rank") = categoryRank
            If proposalText.Length = 0 Then
                newCategoryDataRow("proposal_text") = categoryTitle
            Else
                newCategoryDataRow("proposal_text") = proposalText
            End If
            newCategoryDataRow("rank") = categoryRank

            categoriesTable.Rows.Add(newCategoryDataRow)

            ' After the save, the table is re-queried so that the new row carries the id
            ' assigned by the database, not the local auto-increment value.
            categoriesTable.SaveToDatabase(0)
            categoriesTable.Requery()
        End If

        ' The select is repeated after a possible insert, so rows(0) exists on both paths.
        rows = categoriesTable.Select("title=" & DBHandle.ToSqlNullStr(categoryTitle.Trim))
        AddPartsCategory = CLng(rows(0)("id"))

    End Function

    ''' <summary>
    ''' Checks a row before it is written, stopping at the first failure with an alert and
    ''' returning False. Part and supplier codes must be at most 10 characters, category and
    ''' part descriptions must be non-empty, the type flag must be "C" or "S", and the image
    ''' path (column 16) must be at most 255 characters.
    ''' </summary>
    Private Function ValidateData(ByVal item As ListViewItem) As Boolean
        Dim message As String

        ' At least 18 sub-items are required, which a 17-column file meets only after the two
        ' rank sub-items are appended.
        If item.SubItems.Count < 18 Then
            message = "The file format is incorrect. Requred fields are not found in the table."
            MsgBox.Alert(message, PartImportWizardTitle)

            Return False
        End If

        If item.SubItems(0).Text.Length > 10 Then
            message = "Part code length must be less or equal to 10 characters. Problem entry: """ & item.SubItems(0).Text & """"
            MsgBox.Alert(message, PartImportWizardTitle)

            Return False
        End If

        If item.SubItems(1).Text.Length > 10 Then
            message = "Supplier code must be less or equal to 10 characters. Problem entry: """ & item.SubItems(1).Text & """"
            MsgBox.Alert(message, PartImportWizardTitle)

            Return False
        End If

        If item.SubItems(2).Text.Length < 1 Then
            message = "Category description can't be empty. Problem entry: """ & item.SubItems(2).Text & """"
            MsgBox.Alert(message, PartImportWizardTitle)

            Return False
        End If

        If item.SubItems(3).Text.Length < 1 Then
            message = "Part description can't be empty. Problem entry: """ & item.SubItems(3).Text & """"
            MsgBox.Alert(message, PartImportWizardTitle)

            Return False
        End If

        ' The comparison is exact and case-sensitive with no trimming, so "c" or "C " is
        ' rejected.
        If item.SubItems(4).Text <> "C" And item.SubItems(4).Text <> "S" Then
            message = "Company Or Sub-Cont must be of value ""S"" or ""C"" . Problem entry: """ & item.SubItems(4).Text & """"
            MsgBox.Alert(message, PartImportWizardTitle)

            Return False
        End If

        If item.SubItems(16).Text.Length > 255 Then
            message = "Image file path value can't be longer that 255 characters. Problem entry: """ & item.SubItems(16).Text & """"
            MsgBox.Alert(message, PartImportWizardTitle)

            Return False
        End If


        Return True
    End Function

    ''' <summary>
    ''' Controls must exist before InitInterface sets their text and fonts. XlsDBHandle is
    ''' created here, before Load calls MakeVisible(1), which may disconnect and reconnect it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Sets the form title, the welcome text and the step-number label fonts from the
        ' shared wizard title and the skin.
        InitInterface()

        'Add any initialization after the InitializeComponent() call

        XlsDBHandle = New DBManager

    End Sub


    Private Sub InitInterface()

        Me.Text = PartImportWizardTitle
        lbWelcome.Text = "Welcome to the " & PartImportWizardTitle & " ..."

        ' Change step number labels font as all labels are bold
        Dim normalFont As System.Drawing.Font = Skin.GetFont("General", "Bold Font", "", "")
        Me.lbStepNumber1.Font = normalFont
        Me.lbStepNumber2.Font = normalFont
        Me.lbStepNumber3.Font = normalFont
        Me.lbStepNumber4.Font = normalFont
    End Sub

    ''' <summary>
    ''' Starting at step 1 also loads the first batch file when FileItems is set.
    ''' </summary>
    Private Sub ImportWizardForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MakeVisible(1)


    End Sub

    ''' <summary>
    ''' The source connection is always released on close. The category sync runs only when
    ''' UpdatePerformed is True.
    ''' </summary>
    Private Sub ImportWizardForm_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        XlsDBHandle.Disconnect()

        If UpdatePerformed Then Navigator.SyncAll(Navigator.SyncMessage.CategoryChanged)

    End Sub

    ''' <summary>
    ''' A chosen file marks the list for reload and replaces the open source connection.
    ''' Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub btBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBrowse.Click
        Me.OpenFileDialog1.InitialDirectory = Config("DefaultImageFolder")

        Dim result As DialogResult = Me.OpenFileDialog1.ShowDialog()
        If result = DialogResult.OK Then
            Me.tbFilePath.Text = Me.OpenFileDialog1.FileName
            SourceFileChanged = True

            XlsDBHandle.Disconnect()
            XlsDBHandle.ConnectXls(Me.tbFilePath.Text)
        End If
    End Sub

    Private Sub btCancel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Step 2 is reachable only once a path is set, either by Browse or from the batch list.
    ''' </summary>
    Private Sub btNextStep1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNextStep1.Click
        If Me.tbFilePath.Text = "" Then
            MsgBox.Alert("Specify file to import from.", PartImportWizardTitle)
        Else
            MakeVisible(2)
        End If
    End Sub

    Private Sub btNextStep2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNextStep2.Click
        ' A file with fewer than 17 columns cannot supply the fields read by the import, so
        ' step 3 is blocked.
        If lvParts.Columns.Count < 17 Then
            MsgBox.Alert("The file format is incorrect. Requred fields are not found in the table.", PartImportWizardTitle)
        Else
            ShowPreferences()
            MakeVisible(3)
        End If
    End Sub

    Private Sub btPrevStep1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrevStep1.Click
        MakeVisible(1)
    End Sub

    Private Sub btPrevStep2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrevStep2.Click
        MakeVisible(2)
    End Sub


    Private Sub btCancel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel2.Click
        Me.Close()
    End Sub

    Private Sub btCancel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel3.Click
        Me.Close()
    End Sub

    Private Sub pnStep1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnStep1.VisibleChanged

    End Sub

    Private Sub pnStep2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnStep2.VisibleChanged
        ' Runs only when the panel becomes visible, not when it is hidden.
        If pnStep2.Visible Then
            PopulateParts()
        End If
    End Sub

    Private Sub pnStep3_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnStep3.VisibleChanged

    End Sub

    ''' <summary>
    ''' Import runs directly from step 3 with the current list and option choices.
    ''' </summary>
    Private Sub btFinish_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btImport.Click
        ImportParts()
    End Sub

    ''' <summary>
    ''' Checks every row. The counterpart below unchecks them all.
    ''' </summary>
    Private Sub btSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelectAll.Click
        Dim i As Integer
        For i = 0 To Me.lvParts.Items.Count - 1
            Me.lvParts.Items(i).Checked = True
        Next
    End Sub

    Private Sub tbUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbUnselectAll.Click
        Dim i As Integer
        For i = 0 To Me.lvParts.Items.Count - 1
            Me.lvParts.Items(i).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Records the finished batch file, then either moves to the next batch file or ends the
    ''' wizard.
    ''' </summary>
    Private Sub btFinish_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFinish.Click
        If Not FileItems Is Nothing Then
            If FileItems.Length > CurrectUpdatesFile Then
                ' Writes a price_updates row with the current entry's supplier name, file name
                ' and last-modified value. It is written only when CurrectUpdatesFile is
                ' within FileItems.
                DBHandle.Execute("INSERT INTO price_updates (supplier_name, file_name, last_modified) VALUES (" & DBHandle.ToSqlNullStr(FileItems(CurrectUpdatesFile).SubItems(0).Text) & ", " & DBHandle.ToSqlNullStr(FileItems(CurrectUpdatesFile).SubItems(1).Text) & ", " & DBHandle.ToSqlNullStr(FileItems(CurrectUpdatesFile).SubItems(2).Text) & ")")
            End If
        End If

        ' With more files left, the index advances and step 1 reloads with the next file.
        ' Otherwise the connection is closed, categories are synced and the form closes.
        If Not FileItems Is Nothing AndAlso FileItems.Length > CurrectUpdatesFile + 1 Then
            CurrectUpdatesFile = CurrectUpdatesFile + 1
            MakeVisible(1)
        Else
            XlsDBHandle.Disconnect()
            Navigator.SyncAll(Navigator.SyncMessage.CategoryChanged)
            ' Cleared after the explicit sync, so the Closed handler does not sync a second
            ' time.
            UpdatePerformed = False
            Me.Close()
        End If
    End Sub

    Private Sub pnStep3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnStep3.Paint

    End Sub

    Private Sub pnStepFinish_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnStepFinish.Paint

    End Sub

    Private Sub BLabel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BLabel3.Click

    End Sub
End Class
