' Downloads price-update files from a subscription server and applies them to the local parts
' database through a two-panel wizard. On load, StartGetFiles launches a background
' GetPriceUpdateFiles worker. Its ThreadDone handler fetches a listing file, downloads each listed
' file into a per-worker temporary folder and records the local paths in FilesName.
' CheckThreadsState then hands ShowState back to the form once no other worker is active, and
' ShowState enables Next, reopens the subscription dialog or closes the main form. Next joins the
' workers and calls Process, which backs up the database, loads each file into the IMPORT_DATA
' table and updates matching unit costs before showing totals on the finish panel.
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Threading
Imports System.Configuration

Public Class InitialUpdatesForm
#Region "Class Members Declaration"
''' <summary>
''' Server base address for the listing and update files; the caller must set it before the form
''' loads, because StartGetFiles, AreaDoneEventHandler and ProcessFile all read it.
''' </summary>
Public UpdateURL As String
Dim URL As String
''' <summary>
''' Starts empty and grows by one for each optional PriceUpdateURI2..PriceUpdateURI10 key found in
''' the configuration.
''' </summary>
Dim URL2() As String = New String() {}
Dim UsePassword As Boolean
Dim UserName As String
Dim Password As String
Dim PriceUpdateWizardTitle As String = "Price Update Wizard"

Private WithEvents GetFiles1 As GetPriceUpdateFiles
Private WithEvents GetFiles2 As GetPriceUpdateFiles
Private WithEvents GetFiles3 As GetPriceUpdateFiles
Private WithEvents GetFiles4 As GetPriceUpdateFiles
Private WithEvents GetFiles5 As GetPriceUpdateFiles
Private WithEvents GetFiles6 As GetPriceUpdateFiles
Private WithEvents GetFiles7 As GetPriceUpdateFiles
Private WithEvents GetFiles8 As GetPriceUpdateFiles
Private WithEvents GetFiles9 As GetPriceUpdateFiles
Private WithEvents GetFiles10 As GetPriceUpdateFiles

''' <summary>
''' Set by CheckUpdates and reset to empty by Process; the download results are kept in FilesName
''' instead.
''' </summary>
Private Files() As String
''' <summary>
''' Set to True before each file in Process so that PopulateParts reimports it; PopulateParts sets
''' it back to False only after IMPORT_DATA was built, and ProcessFile skips the price update while
''' it is still True.
''' </summary>
Private SourceFileChanged As Boolean

''' <summary>
''' Running totals shown on the finish panel; Process zeroes them before its loop and ImportParts
''' adds to them.
''' </summary>
Private CommonUpdated As Integer
Private CommonInserted As Integer
Private allCounter As Integer
''' <summary>
''' 0 until ShowState reports a result, then 1 on success or -1 on failure.
''' </summary>
Private FormState As Integer

Private Const WAITING As String = "Please wait while we establish a connection with the server..."
Private Const FAILURE As String = "An internet connection cannot be established or the server is too busy. Please try again later."
Private Const SUCCESS As String = "Connection established!"
Private Const NOTSUBSCRIBED As String = "You have not subscrition on the service!"
''' <summary>
''' Local paths of every downloaded update file, appended by AreaDoneEventHandler and sorted by
''' Process before import.
''' </summary>
Private FilesName() As String = New String() {}

Private Thread1 As System.Threading.Thread
Private Thread2 As System.Threading.Thread
Private Thread3 As System.Threading.Thread
Private Thread4 As System.Threading.Thread
Private Thread5 As System.Threading.Thread
Private Thread6 As System.Threading.Thread
Private Thread7 As System.Threading.Thread
Private Thread8 As System.Threading.Thread
Private Thread9 As System.Threading.Thread
Private Thread10 As System.Threading.Thread
#End Region

#Region " Form Functional Methods"
Public Sub New()

	' This call is required by the Windows Form Designer.
	InitializeComponent()

	' Add any initialization after the InitializeComponent() call

	InitInterface()

End Sub

Private Sub InitInterface()

	Text = PriceUpdateWizardTitle
	lbWelcome.Text = "Welcome to the " + PriceUpdateWizardTitle + " ..."

	Dim boldFont As Font = Skin.GetFont("General", "Bold Font", "", "")

	' The PriceUpdateURI key must exist, since calling ToString on a missing setting throws.
	URL = ConfigurationSettings.AppSettings("PriceUpdateURI").ToString
	Dim i As Integer

	For i = 2 To 10
		If Not ConfigurationSettings.AppSettings("PriceUpdateURI" + i.ToString.Trim) Is Nothing Then

			' Grows the array by one slot while keeping its contents. With keys 2 and 5 present,
			' URL2 ends as two entries in that order.
			ReDim Preserve URL2(URL2.Length)
			URL2(URL2.Length - 1) = ConfigurationSettings.AppSettings("PriceUpdateURI" + i.ToString.Trim).ToString

		End If
	Next

	' Only the exact value "1" turns credentials on; otherwise UserName and Password stay Nothing
	' and are passed to the downloads as such.
	UsePassword = ConfigurationSettings.AppSettings("PriceUpdateUsePassword").ToString = "1"

	If UsePassword Then
		UserName = ConfigurationSettings.AppSettings("PriceUpdateUserName").ToString
		Password = ConfigurationSettings.AppSettings("PriceUpdatePassword").ToString
	End If

	FormState = 0

End Sub


''' <summary>
''' Reads the file list from Registration and reports any failure in a message box instead of
''' letting it escape.
''' </summary>
Private Sub CheckUpdates()
	Try
		Files = Registration.FileNameURI
		Cursor.Current = Cursors.Default
	Catch oE As Exception
		MessageBox.Show(oE.Message)
	End Try
End Sub

Private Sub Process()
		Files = New String() {}

	Cursor.Current = Cursors.Default
	' Sorting makes the files import in name order, so a later file's prices win when two files
	' touch the same supplier code.
	Array.Sort(FilesName)
	Cursor.Current = Cursors.Default


	If FilesName.Length > 0 Then
		'back up database
		MainForm.CopyDatabase(Globals.Config("DBBackupFolder"), "ClearEst_UpdateAutoBackup.mdb")
		CommonUpdated = 0
		CommonInserted = 0
		Dim i As Integer
		For i = 0 To FilesName.Length - 1
			SourceFileChanged = True
			' Only ProcessFile's count of changed prices is added here; CommonInserted stays 0 on
			' this path.
			CommonUpdated += ProcessFile(CStr(FilesName(i)))
		Next
		Dim strWHERE As String = "SELECT COUNT(*) FROM parts WHERE  deleted=0"
		' Unchanged is derived from the count of non-deleted parts. For example, 500 parts with 20
		' updated and 0 inserted shows 480 unchanged.
		allCounter = CInt(DBHandle.QueryString(strWHERE))
		tbResults.Text = "Import operation has completed successfully with the following results: " + ControlChars.NewLine + ControlChars.NewLine + _
		 " Parts Updated:      " & CStr(CommonUpdated) + ControlChars.NewLine + _
		 " Parts Unchanged:    " & CStr(allCounter - CommonUpdated - CommonInserted) + ControlChars.NewLine + _
		 " Parts Added:        " & CStr(CommonInserted) + ControlChars.NewLine
	Else
		tbResults.Text = "None of the files could be downloaded."
	End If

	' Switches to the finish panel whether or not any file was processed.
	MakeVisible(4)

End Sub



''' <summary>
''' Returns the number of parts whose unit cost changed for one file, or 0 when the file could not
''' be loaded into IMPORT_DATA.
''' </summary>
Private Function ProcessFile(ByVal FileName As String) As Integer

	ProcessFile = 0

	PopulateParts(FileName)

	If Not SourceFileChanged Then

		' Joins parts to the imported rows on supplier code (column F1) and copies the cost from
		' column F2. Rows whose price already matches are left out, so they are not counted as
		' updated.
		ProcessFile = DBHandle.Execute("UPDATE parts, IMPORT_DATA SET parts.unit_cost = [IMPORT_DATA].[F2] WHERE parts.unit_cost<>[IMPORT_DATA].[F2] AND parts.supplier_code=[IMPORT_DATA].[F1]")

		' Logs the import with the server address and file name, each clipped to its last 100
		' characters. A 130-character address keeps the characters from index 30 onward.
		DBHandle.Execute("INSERT INTO price_updates (supplier_name, file_name, last_modified) VALUES (" _
			& DBHandle.ToSqlNullStr(UpdateURL.Substring(IIf(UpdateURL.Length > 100, UpdateURL.Length - 100, 0))) & ", " _
			& DBHandle.ToSqlNullStr(FileName.Substring(IIf(FileName.Length > 100, FileName.Length - 100, 0))) & ", " _
			& DBHandle.ToSqlNullStr(Date.Today) & ")")


	End If

End Function


''' <summary>
''' Checks one list row against the field rules, alerts on the first rule that fails and returns
''' False, so ImportParts skips that row.
''' </summary>
Private Function ValidateData(ByVal item As ListViewItem) As Boolean

	Dim Message As String

	'Make sure that enough field are available
	If item.SubItems.Count < 18 Then
		Message = "The file format is incorrect. Requred fields are not found in the table."
		MsgBox.Alert(Message, PriceUpdateWizardTitle)
		Return False
	End If

	'Check length of the Part Code (must be less or equal to 10 characters)
	If item.SubItems(0).Text.Length > 10 Then
		Message = "Part code length must be less or equal to 10 characters. Problem entry: ""{0}""".Replace("{0}", item.SubItems(0).Text)
		MsgBox.Alert(Message, PriceUpdateWizardTitle)
		Return False
	End If

	'Check length of the Supplier Code (must be less or equal to 10 characters)
	If item.SubItems(1).Text.Length > 10 Then
		Message = "Supplier code must be less or equal to 10 characters. Problem entry: ""{0}""".Replace("{0}", item.SubItems(1).Text)
		MsgBox.Alert(Message, PriceUpdateWizardTitle)
		Return False
	End If

	'Make sure that Category Description is not empty (if no description found in the table then Title will be empty string)
	If item.SubItems(2).Text.Length < 1 Then
		Message = "Category description can't be empty. Problem entry: ""{0}""".Replace("{0}", item.SubItems(2).Text)
		MsgBox.Alert(Message, PriceUpdateWizardTitle)
		Return False
	End If

	'Make sure that Part Description is not empty (if no description found in the table then Title will be empty string)
	If item.SubItems(3).Text.Length < 1 Then
		Message = "Part description can't be empty. Problem entry: ""{0}""".Replace("{0}", item.SubItems(3).Text)
		MsgBox.Alert(Message, PriceUpdateWizardTitle)
		Return False
	End If

	'Make sure then Company or Sub-Cont is set to "C" or "S"
	If item.SubItems(4).Text <> "C" And item.SubItems(4).Text <> "S" Then
		Message = "Company Or Sub-Cont must be of value ""S"" or ""C"" . Problem entry: ""{0}""".Replace("{0}", item.SubItems(4).Text)
		MsgBox.Alert(Message, PriceUpdateWizardTitle)
		Return False
	End If

	'Check length of the Image File Patch value (must be less or equal to 255 characters)
	If item.SubItems(16).Text.Length > 255 Then
		Message = "Image file path value can't be longer that 255 characters. Problem entry: ""{0}""".Replace("{0}", item.SubItems(16).Text)
		MsgBox.Alert(Message, PriceUpdateWizardTitle)
		Return False
	End If

	Return True

End Function

''' <summary>
''' Maps a unit name to a part type by substring, tested in order: "Sq Ft" gives 2, "linear" 3,
''' "cubic" 4, "Hours" 6, "dollars" 5 and anything else 1. A name such as "sq lin" gives 2 because
''' the first match wins.
''' </summary>
Private Function GetPartType(ByVal name As String) As Integer

	name = name.ToLower()

	Dim pt As Integer

	If name.IndexOf("sq") > -1 Then
		pt = 2
	ElseIf name.IndexOf("lin") > -1 Then
		pt = 3
	ElseIf name.IndexOf("cu") > -1 Then
		pt = 4
	ElseIf name.IndexOf("hrs") > -1 Or name.IndexOf("hour") > -1 Then
		pt = 6
	ElseIf name.IndexOf("dollar") > -1 Then
		pt = 5
	Else
		pt = 1
	End If

	Return pt

End Function


''' <summary>
''' Returns the id of the category whose trimmed title matches, creating and saving the category
''' first when none exists. The id comes back as a Long boxed in an Object.
''' </summary>
Private Function AddPartsCategory(ByVal categoriesTable As DBManager.SingleDataTable, ByVal categoryTitle As String, ByVal categoryRank As Integer) As Object

	Dim returnValue As Object

	Dim rows As DataRow() = categoriesTable.Select("title=" & DBHandle.ToSqlNullStr(categoryTitle.Trim))

	If rows.Length = 0 Then
		Dim row As DataRow
		row = categoriesTable.NewRow
		row("title") = categoryTitle.Trim
		row("rank") = categoryRank
		categoriesTable.Rows.Add(row)
		' After saving, Requery reloads the table so the second Select sees the id the database
		' assigned.
		categoriesTable.SaveToDatabase(0)
		categoriesTable.Requery()
	End If

	rows = categoriesTable.Select("title=" & DBHandle.ToSqlNullStr(categoryTitle.Trim))

	returnValue = CLng(rows(0)("id"))

	Return returnValue

End Function

''' <summary>
''' Only panel numbers 1 and 4 change anything; any other value leaves both panels as they are.
''' </summary>
Private Sub MakeVisible(ByVal panelNumber As Integer)

	If panelNumber = 1 Then
		pnStepFinish.Visible = False
		pnStep1.Visible = True
	Else
		If panelNumber = 4 Then
			pnStep1.Visible = False
			pnStepFinish.Visible = True
		End If
	End If

End Sub

#End Region

#Region " Form Event Methods"

	Private Sub bnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	Private Sub lvFiles_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
		 
	End Sub

	Private Sub InitialUpdatesForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		MakeVisible(1)
		' Starts the server request as soon as the first panel is shown, so the status is ready by
		' the time the user acts.
		StartGetFiles()

 End Sub

	''' <summary>
	''' Asks the subscription service for the update at UpdateURL in the background: GetFiles1 runs
	''' on Thread1, and its ThreadDone downloads the listed files and shows the state; tmrStart
	''' shows the state if the answer is slow.
	''' </summary>
	Private Sub StartGetFiles()
		GetFiles1 = New GetPriceUpdateFiles
		GetFiles1.ID = 1
		GetFiles1.URI = UpdateURL
		' The worker also receives the PriceUpdate setting; that key must exist or ToString
		' throws.
		GetFiles1.URLcheck = ConfigurationSettings.AppSettings("PriceUpdate").ToString
		Thread1 = New Thread(AddressOf GetFiles1.GetFiles)
		Thread1.IsBackground = True
		' The timer starts before the thread so that a slow reply still gets a status through
		' tmrStart_Tick.
		tmrStart.Start()
		Thread1.Start()
	End Sub


	Private Sub pnStep1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnStep1.Paint

	End Sub


	Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
		Me.Close()
	End Sub


	Private Sub btNextStep1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNextStep1.Click

		Cursor.Current = Cursors.WaitCursor

		' Each running worker is joined on the UI thread, so Process only starts after every
		' download has added its path to FilesName.
		If Thread1.ThreadState = ThreadState.Running Then
			Thread1.Join()
		End If

		If Not Thread2 Is Nothing Then
			If Thread2.ThreadState = ThreadState.Running Then
				Thread2.Join()
			End If
		End If


		If Not Thread3 Is Nothing Then
			If Thread3.ThreadState = ThreadState.Running Then
				Thread3.Join()
			End If
		End If

		If Not Thread4 Is Nothing Then
			If Thread4.ThreadState = ThreadState.Running Then
				Thread4.Join()
			End If
		End If

		If Not Thread5 Is Nothing Then
			If Thread5.ThreadState = ThreadState.Running Then
				Thread5.Join()
			End If
		End If

		If Not Thread6 Is Nothing Then
			If Thread6.ThreadState = ThreadState.Running Then
				Thread6.Join()
			End If
		End If

		If Not Thread7 Is Nothing Then
			If Thread7.ThreadState = ThreadState.Running Then
				Thread7.Join()
			End If
		End If

		If Not Thread8 Is Nothing Then
			If Thread8.ThreadState = ThreadState.Running Then
				Thread8.Join()
			End If
		End If

		If Not Thread9 Is Nothing Then
			If Thread9.ThreadState = ThreadState.Running Then
				Thread9.Join()
			End If
		End If

		If Not Thread10 Is Nothing Then
			If Thread10.ThreadState = ThreadState.Running Then
				Thread10.Join()
			End If
		End If


		Cursor.Current = Cursors.Default


		Process()

	End Sub

	''' <summary>
	''' Imports or updates the checked list rows into parts, depending on the radio buttons, and
	''' adds the counts to the wizard totals.
	''' </summary>
	Public Sub ImportParts()
		Me.Cursor = Cursors.WaitCursor

		Dim everyIsAsked As Boolean = False

		Dim categories As DBManager.SingleDataTable = DBHandle.GetSingleDataTable("part_categories", "", "*", "")
		' Lets rows that AddPartsCategory adds locally get an id value before SaveToDatabase; the
		' stored id is read back after Requery.
		categories.Columns("id").AutoIncrement = True

		Dim category_id As Long
		Dim categoryRank As Object, partRank As Object
		Dim i As Integer, rowsImported As Integer
		' The checked rows are copied into an array first, so the loop works on a fixed set while
		' it appends subitems.
		Dim tableRows As Array = Array.CreateInstance(GetType(ListViewItem), lvParts.CheckedItems.Count)
		lvParts.CheckedItems.CopyTo(tableRows, 0)


		Dim rowsUpdated As Integer
		Dim itemsToImport As ArrayList = New ArrayList
		Dim parts As Array
		Dim strWHERE As String
		Dim autoNewSuppliersCode As Integer
		partRank = Database.Parts.Table.Compute("MAX(part_rank)", "")
		' Each rank starts one above the current maximum, or at 1 for an empty table. With a
		' maximum part_rank of 40, the row at i=2 gets 43.
		partRank = CLng(IIf(TypeOf partRank Is DBNull, 0, partRank)) + 1
		categoryRank = categories.Compute("MAX(rank)", "")
		categoryRank = CLng(IIf(TypeOf categoryRank Is DBNull, 0, categoryRank)) + 1

		Dim rnd As Random = New Random()
		For i = 0 To tableRows.Length - 1
			Dim item As ListViewItem = CType(tableRows(i), ListViewItem)


			' When a row arrives with 17 subitems, these two land at indexes 17 and 18, which the
			' INSERT reads as part rank and category rank.
			item.SubItems.Add(New ListViewItem.ListViewSubItem(item, CType(partRank + i, String)))
			item.SubItems.Add(New ListViewItem.ListViewSubItem(item, CType(categoryRank + i, String)))
			If item.SubItems(1).Text.Trim = "" Then
				' A blank supplier code becomes "AUTO" plus a six-digit number, redrawn until no
				' part in the loaded parts table has that code.
				autoNewSuppliersCode = rnd.Next(100000, 999999)
				While Database.Parts.Table.Select("supplier_code=" & DBHandle.ToSqlStr("AUTO" & CStr(autoNewSuppliersCode))).Length > 0
					autoNewSuppliersCode = rnd.Next(100000, 999999)
				End While

				item.SubItems(1).Text = "AUTO" & CStr(autoNewSuppliersCode)
			End If

		Next

		For i = 0 To tableRows.Length - 1
			Dim insertItem As Boolean = False
			Dim updateItem As Boolean = False
			Dim item As ListViewItem = CType(tableRows(i), ListViewItem)

			If ValidateData(item) Then

				strWHERE = "SELECT title FROM parts WHERE supplier_code=" & DBHandle.ToSqlStr(item.SubItems(1).Text) & " and deleted=0"
				' Whether the part exists is decided from the in-memory parts table, by supplier
				' code alone.
				parts = Database.Parts.Table.Select("supplier_code=" & DBHandle.ToSqlStr(item.SubItems(1).Text))

				If parts.Length > 0 Then
					updateItem = True
				Else
					' In price-only mode a supplier code that is not found is skipped rather than
					' added.
					If Not rbUpdatePrice.Checked Then
						insertItem = True
					End If
				End If


			Else
				Continue For
			End If

			Dim nfi As NumberFormatInfo = New NumberFormatInfo()

			Dim type_id As Integer = GetPartType(item.SubItems(5).Text)
			Dim unit_cost As Double
			Try
				' Company rows ("C") take their cost from column 6 and sub-contractor rows from
				' column 7, parsed with the current culture. In en-US, "1,234.50" gives 1234.5.
				If item.SubItems(4).Text = "C" Then

					unit_cost = Convert.ToDouble(item.SubItems(6).Text, Application.CurrentCulture.NumberFormat)

				Else

					unit_cost = Convert.ToDouble(item.SubItems(7).Text, Application.CurrentCulture.NumberFormat)

				End If


			Catch oE As Exception
				Dim msg As String = ""
				If item.SubItems(4).Text = "C" Then
					msg = "Company Unit Cost is not in a correct currency format. Problem entry part code: " & item.SubItems(0).Text
				Else
					msg = "Sub-Cont Unit Cost is not in a correct currency format. Problem entry part code: " & item.SubItems(0).Text
				End If
				MsgBox.Alert(msg, PriceUpdateWizardTitle)
				' A cost that cannot be parsed clears both flags, so the row is neither inserted
				' nor updated, and the loop moves on.
				insertItem = False
				updateItem = False
				' Puts the wait cursor back after the alert, since the remaining rows are still
				' being processed.
				Me.Cursor = Cursors.WaitCursor
			End Try


			If insertItem Then

				category_id = AddPartsCategory(categories, item.SubItems(2).Text, CInt(item.SubItems(18).Text))

				' Values go in column order: subitems 0 and 1 are the codes, 3 the title, 17 the
				' rank, and 4 sets -1 for "S" or 0 otherwise. Subitems 9 to 12 are parsed with a
				' default of 0, and 16 is the image path.
				strWHERE = "INSERT INTO parts(part_code, supplier_code, category_id, title, rank, is_subcontr_amount, type_id, unit_cost, labor_rate_letter, hourly_multiplier, material_multiplier, rough_hours, finish_hours, last_updated, image_path, preliminary, formal, subcontractor) VALUES(" & _
																		DBHandle.ToSqlStr(item.SubItems(0).Text) & ", " & _
																		DBHandle.ToSqlStr(item.SubItems(1).Text) & ", " & _
																		CStr(category_id) & ", " & _
																		DBHandle.ToSqlNullStr(item.SubItems(3).Text) & ", " & _
																		item.SubItems(17).Text & ", " & _
																		IIf(item.SubItems(4).Text = "S", "-1", "0") & ", " & _
																		CStr(type_id) & ", " & _
																		unit_cost.ToString() & ", " & _
																		DBHandle.ToSqlNullStr(item.SubItems(8).Text) & ", " & _
																		Formats.StringToDouble(item.SubItems(9).Text, 0) & ", " & _
																		Formats.StringToDouble(item.SubItems(10).Text, 0) & ", " & _
																		Formats.StringToDouble(item.SubItems(11).Text, 0) & ", " & _
																		Formats.StringToDouble(item.SubItems(12).Text, 0) & ", " & _
																		DBHandle.ToSqlNullStr(Date.Today) & ", " & _
																		DBHandle.ToSqlNullStr(item.SubItems(16).Text)


				' Subitems 13 to 15 fill the last three columns and close the VALUES list.
				strWHERE = strWHERE + ", " & DBHandle.ToSqlNullStr(item.SubItems(13).Text) & _
																		", " & DBHandle.ToSqlNullStr(item.SubItems(14).Text) & _
																		", " & DBHandle.ToSqlNullStr(item.SubItems(15).Text) & ")"
				If DBHandle.Execute(strWHERE) > 0 Then
					rowsImported += 1
				End If

			ElseIf updateItem And (rbUpdatePrice.Checked Or rbUpdatePricesAddParts.Checked) Then
				' An update changes only the title, the company/sub-contractor flag, the cost and
				' the date, and only for parts that are not deleted.
				strWHERE = "UPDATE parts SET title=" & DBHandle.ToSqlNullStr(item.SubItems(3).Text) & _
				 ", is_subcontr_amount=" & IIf(item.SubItems(4).Text = "C", 0, -1) & _
				 ", unit_cost=" & unit_cost & _
				 ", last_updated=" & DBHandle.ToSqlNullStr(Date.Today) & _
				 " WHERE supplier_code=" & DBHandle.ToSqlStr(item.SubItems(1).Text) & _
				 " and deleted=0"
				If DBHandle.Execute(strWHERE) > 0 Then
					rowsUpdated += 1
				End If
			End If

		Next


		CommonUpdated += (rowsUpdated)
		CommonInserted += (rowsImported)

		Me.Cursor = Cursors.Default

	End Sub


	''' <summary>
	''' Rebuilds the IMPORT_DATA table from one delimited text file, but only when SourceFileChanged
	''' asks for it.
	''' </summary>
	Private Sub PopulateParts(ByVal FileName As String)

		If Not SourceFileChanged Then Exit Sub


		Try
			' The drop fails harmlessly when the table does not exist yet, so its error is
			' ignored.
			DBHandle.Execute("DROP TABLE IMPORT_DATA")
		Catch

		End Try

		Try
			' The Jet text driver treats the file's folder as the database and the file as a
			' table. HDR=NO makes the first line data and names the columns F1, F2 and so on,
			' which ProcessFile relies on.
			Dim strSQL As String = "SELECT * INTO IMPORT_DATA FROM [Text;FMT=Delimited;HDR=NO;IMEX=1;CharacterSet=1252;DATABASE=" & System.IO.Path.GetDirectoryName(FileName) & "].[" & System.IO.Path.GetFileName(FileName) & "]"
			DBHandle.Execute(strSQL)
			Dim tmpRec As DataTable = DBHandle.GetDataTable("SELECT * FROM [IMPORT_DATA]", False, False)

		Catch oE As Exception
			MsgBox.Alert(oE.Message, Nothing)
			' Returning here leaves SourceFileChanged True, so ProcessFile skips the price update
			' for this file.
			Return
		End Try
		SourceFileChanged = False

	End Sub

	Private Sub btFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFinish.Click
		' Tells other views that categories may have changed before the wizard closes.
		Navigator.SyncAll(Navigator.SyncMessage.CategoryChanged)
		Close()
	End Sub

 	Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
 
	End Sub

	Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
	End Sub

	Private Sub InitialUpdatesForm_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

	End Sub

	Private Sub InitialUpdatesForm_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Enter
	End Sub

	Private Sub InitialUpdatesForm_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
	End Sub

	Private Sub tmrStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStart.Tick
		' Stopped first so the timer reports only once; ShowState stops it again in case a worker
		' reports first.
		tmrStart.Stop()
		ShowState("Timer")
	End Sub

#End Region


#Region "Get Files Implementation"

	''' <summary>
	''' Acts on the first worker's State: 0 enables Next, 1 swaps in a fresh subscription dialog and
	''' closes this form, 2 clears the registration key and closes the main form, and 3 shows the
	''' failure text. Any other value leaves the status as it was.
	''' </summary>
	Private Sub ShowState(Optional ByVal strFrom As String = "")
		tmrStart.Stop()
		If Not GetFiles1 Is Nothing Then
			Select Case (GetFiles1.State)
				Case 0 'STATE_SUCCESS
					lbStatus.Text = SUCCESS
					lbStatus.ForeColor = Color.Green
					FormState = 1
					btNextStep1.Enabled = True

				Case 1
					' Any subscription form that is already open is closed first, so only the new
					' modal one is shown.
					If Not SubscriptionForm.This Is Nothing AndAlso Not SubscriptionForm.This.IsDisposed Then
						SubscriptionForm.This.Close()
						SubscriptionForm.This.Dispose()
					End If
					Dim subscription As SubscriptionForm = New SubscriptionForm
					Me.Hide()
					subscription.ShowDialog()
					Me.Close()
					Me.Dispose()

				Case 3 'STATE_FAILURE
					lbStatus.Text = FAILURE
					lbStatus.ForeColor = Color.Black
					FormState = -1
				Case 2 'NOT Subscribed
					MsgBox.Alert("Your subscription to Clear Estimates has been cancelled. " & ControlChars.NewLine & "You will need to purchase a license to Clear Estimates or re-subscribe to continue using the program.", "Price Update")
					Registration.RegKey = ""
					MainForm.This.Close()
					Me.Close()
					Me.Dispose()

			End Select
		End If

	End Sub

	''' <summary>
	''' Runs when a worker finishes. On State 0 it downloads the listing and each file it names; in
	''' every case it then checks whether all workers are done.
	''' </summary>
	Sub AreaDoneEventHandler(ByRef objGetFiles As Mirera.GetPriceUpdateFiles) Handles GetFiles10.ThreadDone, GetFiles8.ThreadDone, GetFiles9.ThreadDone, GetFiles6.ThreadDone, GetFiles7.ThreadDone, GetFiles5.ThreadDone, GetFiles4.ThreadDone, GetFiles3.ThreadDone, GetFiles2.ThreadDone, GetFiles1.ThreadDone
		If objGetFiles.State = 0 Then

			Dim strFileListing As String
			Dim line As String
			Dim iFileNo As Integer

			' Each worker gets its own folder named after its ID, emptied if it already exists, so
			' files from an earlier run are not imported again.
			Dim strFolder As String = Auxilary.ToAbsolutePath("%Application Folder%\Database\" + objGetFiles.ID.ToString + ".TMP")
			If Len(Dir(strFolder, FileAttribute.Directory)) > 0 Then
				Kill(strFolder & "\*.*")
			Else
				MkDir(strFolder)
			End If

			strFileListing = "update2736.csv"
			If Net.DowloadFile(Auxilary.ToAbsolutePath(strFolder & "\" & strFileListing), UpdateURL & IIf(UpdateURL.EndsWith("/"), "", "/") & strFileListing, UserName, Password) Then
				iFileNo = FreeFile()
				FileOpen(iFileNo, Auxilary.ToAbsolutePath(strFolder & "\" & strFileListing), OpenMode.Input, OpenAccess.Default, OpenShare.Default)
				Try
					Do
						line = LineInput(iFileNo)
						' An empty line ends the listing early; otherwise reading stops at the
						' end-of-stream exception, which is caught and ignored.
						If line.Length <= 0 Then
							Exit Do 'nothing to read
						Else
							Dim localFile As String = Auxilary.ToAbsolutePath(strFolder & "\" & line)
							' A listed name is downloaded only if it resolves inside the worker's
							' folder, so an entry such as "..\a.csv" is skipped.
							If IsPathInFolder(strFolder, localFile) AndAlso Net.DowloadFile(localFile, UpdateURL & IIf(UpdateURL.EndsWith("/"), "", "/") & line, UserName, Password) Then
								ReDim Preserve FilesName(FilesName.Length)
								FilesName(FilesName.GetUpperBound(0)) = localFile
							End If
						End If
					Loop
				Catch oE As IO.EndOfStreamException
				Finally
					FileClose(iFileNo)
					' The listing file is closed and deleted even when reading fails, leaving only
					' the update files in the folder.
					Kill(Auxilary.ToAbsolutePath(strFolder & "\" & strFileListing))
				End Try
			End If
		End If
		CheckThreadsState(objGetFiles.ID)
	End Sub

	Private Function IsPathInFolder(ByVal folder As String, ByVal path As String) As Boolean
		Try
			' The trailing separator makes a folder such as "1.TMP2" fail to match "1.TMP". The
			' comparison ignores case, and any path error returns False.
			Dim baseFull As String = System.IO.Path.GetFullPath(folder).TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
			Dim fullPath As String = System.IO.Path.GetFullPath(path)
			Return fullPath.ToLower(CultureInfo.InvariantCulture).StartsWith(baseFull.ToLower(CultureInfo.InvariantCulture))
		Catch
			Return False
		End Try
	End Function

	Sub LoadDoneEventHandler(ByVal ID As Integer, ByVal State As Integer, ByVal FileInst() As String) Handles GetFiles10.Loaded, GetFiles8.Loaded, GetFiles9.Loaded, GetFiles6.Loaded, GetFiles7.Loaded, GetFiles5.Loaded, GetFiles4.Loaded, GetFiles3.Loaded, GetFiles2.Loaded, GetFiles1.Loaded
	End Sub

	''' <summary>
	''' Treats each worker other than the calling one as still active unless its thread is waiting
	''' or has numeric state 256. When none is active, it shows the state.
	''' </summary>
	Sub CheckThreadsState(ByVal CurrentTread As Integer)
		Dim bStillActive As Boolean = False
		If Not GetFiles1 Is Nothing And Not CurrentTread = 1 Then
			If Not (Thread1.ThreadState = ThreadState.WaitSleepJoin Or Thread1.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not GetFiles2 Is Nothing And Not CurrentTread = 2 Then
			If Not (Thread2.ThreadState = ThreadState.WaitSleepJoin Or Thread2.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not GetFiles3 Is Nothing And Not CurrentTread = 3 Then
			If Not (Thread3.ThreadState = ThreadState.WaitSleepJoin Or Thread3.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not GetFiles4 Is Nothing And Not CurrentTread = 4 Then
			If Not (Thread4.ThreadState = ThreadState.WaitSleepJoin Or Thread4.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not GetFiles5 Is Nothing And Not CurrentTread = 5 Then
			If Not (Thread5.ThreadState = ThreadState.WaitSleepJoin Or Thread5.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not GetFiles6 Is Nothing And Not CurrentTread = 6 Then
			If Not (Thread6.ThreadState = ThreadState.WaitSleepJoin Or Thread6.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not GetFiles7 Is Nothing And Not CurrentTread = 7 Then
			If Not (Thread7.ThreadState = ThreadState.WaitSleepJoin Or Thread7.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not GetFiles8 Is Nothing And Not CurrentTread = 8 Then
			If Not (Thread8.ThreadState = ThreadState.WaitSleepJoin Or Thread8.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not GetFiles9 Is Nothing And Not CurrentTread = 9 Then
			If Not (Thread9.ThreadState = ThreadState.WaitSleepJoin Or Thread9.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not GetFiles10 Is Nothing And Not CurrentTread = 10 Then
			If Not (Thread10.ThreadState = ThreadState.WaitSleepJoin Or Thread10.ThreadState = 256) Then
				bStillActive = True
			End If
		End If
		If Not bStillActive Then
			' ThreadDone comes on the worker's thread; the state is shown on the form's own.
			BeginInvoke(New Action(Of String)(AddressOf ShowState), "CheckTreadState")
		End If
	End Sub

#End Region

	Private Sub InitialUpdatesForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		If Not Thread1 Is Nothing Then
			' Threads are aborted on close, so a download still in progress does not outlive the
			' form.
			If Not Thread1.ThreadState = 256 Or Thread1.ThreadState = 128 Then
				Thread1.Abort()
			End If
		End If
		If Not Thread2 Is Nothing Then
			If Not Thread1.ThreadState = 256 Or Thread1.ThreadState = 128 Then
			End If
			Thread2.Abort()
		End If
		If Not Thread3 Is Nothing Then
			If Not Thread1.ThreadState = 256 Or Thread1.ThreadState = 128 Then
			End If
			Thread3.Abort()
		End If
		If Not Thread4 Is Nothing Then
			If Not Thread1.ThreadState = 256 Or Thread1.ThreadState = 128 Then
			End If
			Thread4.Abort()
		End If
		If Not Thread5 Is Nothing Then
			If Not Thread1.ThreadState = 256 Or Thread1.ThreadState = 128 Then
			End If
			Thread5.Abort()
		End If
		If Not Thread6 Is Nothing Then
			If Not Thread1.ThreadState = 256 Or Thread6.ThreadState = 128 Then
			End If
			Thread6.Abort()
		End If
		If Not Thread7 Is Nothing Then
			If Not Thread1.ThreadState = 256 Or Thread7.ThreadState = 128 Then
			End If
			Thread7.Abort()
		End If
		If Not Thread8 Is Nothing Then
			If Not Thread1.ThreadState = 256 Or Thread8.ThreadState = 128 Then
			End If
			Thread8.Abort()
		End If
		If Not Thread9 Is Nothing Then
			If Not Thread1.ThreadState = 256 Or Thread9.ThreadState = 128 Then
			End If
			Thread9.Abort()
		End If
		If Not Thread10 Is Nothing Then
			If Not Thread10.ThreadState = 256 Or Thread10.ThreadState = 128 Then
			End If
			Thread10.Abort()
		End If

		' Errors are skipped from here on, so a missing file or a folder that cannot be removed
		' does not stop the cleanup.
		On Error Resume Next


		Dim i As Integer
		For i = FilesName.GetLowerBound(0) To FilesName.GetUpperBound(0)
			Kill(FilesName(i))
		Next

		' Tries all ten worker folders, whether or not a worker used them.
		For i = 1 To 10
			RmDir(Auxilary.ToAbsolutePath("%Application Folder%\Database\" & i.ToString + ".TMP"))
		Next

		On Error GoTo 0


	End Sub

	Private Sub lbInfo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbInfo2.Click

	End Sub
End Class
