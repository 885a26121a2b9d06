Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.Odbc
Imports System.Globalization
Imports Mirera.Globals
Imports DBManager
Imports VelvaRex

Partial Public Class PreferencesForm
	Inherits PageControl

	Friend WithEvents rbAlternateBid0 As System.Windows.Forms.RadioButton
	Friend WithEvents rbAlternateBid10 As System.Windows.Forms.RadioButton
	Friend WithEvents rbAlternateBid1 As System.Windows.Forms.RadioButton
	Friend WithEvents BLabel14 As BLabel
	Friend WithEvents rbAlternateBid100 As System.Windows.Forms.RadioButton
	Friend WithEvents tbProjectsSectionTitleInPrelim As BTextBox
	Friend WithEvents BLabel13 As BLabel
	Friend WithEvents tbProjectsSectionTitleInFormal As BTextBox
	Friend WithEvents tbProjectsSectionTitleInSubcont As BTextBox
	Friend WithEvents chAlternateListInPrelim As System.Windows.Forms.CheckBox
	Friend WithEvents chProjectCostInPrelim As System.Windows.Forms.CheckBox
	Friend WithEvents chProjectCostInFormal As System.Windows.Forms.CheckBox
	Friend WithEvents chAlternateListInFormal As System.Windows.Forms.CheckBox
	Friend WithEvents dlgOpenImage As System.Windows.Forms.OpenFileDialog
	Friend WithEvents chProjectCostInSubcont As System.Windows.Forms.CheckBox
	Friend WithEvents chAlternateListInSubcont As System.Windows.Forms.CheckBox
	Friend WithEvents udPercentMarkup As System.Windows.Forms.NumericUpDown
	Friend WithEvents slPercent As System.Windows.Forms.Label
	Friend WithEvents BLabel12 As BLabel
	Friend WithEvents btAddDefaultPath As BButton
	Friend WithEvents bnSave As BButtonSave
	Friend WithEvents BLabel1 As BLabel
	Friend WithEvents BLabel2 As BLabel
	Friend WithEvents BLabel5 As BLabel
	Friend WithEvents pnRounding As System.Windows.Forms.Panel
	Friend WithEvents dgPhones As VelvaRex.GridView
	Friend WithEvents BLabel6 As BLabel
	Friend WithEvents tvSection As System.Windows.Forms.TreeView
	Friend WithEvents tbPText As System.Windows.Forms.TextBox
	Friend WithEvents tbCompanyName As BTextBox
	Friend WithEvents pnReports As System.Windows.Forms.Panel
	Friend WithEvents DataGridTableStyle2 As VelvaRex.GridViewTableStyle
	Friend WithEvents bnColor As BButton
	Friend WithEvents DataGridTextBoxColumn3 As VelvaRex.GridViewTextBoxColumn
	Friend WithEvents pbImage As System.Windows.Forms.PictureBox
	Friend WithEvents udFontSize As System.Windows.Forms.NumericUpDown
	Friend WithEvents DataGridTextBoxColumn4 As VelvaRex.GridViewTextBoxColumn
	Friend WithEvents GroupBox1 As BGroupBox
	Friend WithEvents slSample As System.Windows.Forms.Label
	Friend WithEvents cbFont As System.Windows.Forms.ComboBox
	Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
	Friend WithEvents pnCompanyInfo As System.Windows.Forms.Panel
	Friend WithEvents BLabel11 As BLabel
	Friend WithEvents DataGridTableStyle1 As VelvaRex.GridViewTableStyle
	Friend WithEvents DataGridTextBoxColumn1 As VelvaRex.GridViewTextBoxColumn
	Friend WithEvents DataGridTextBoxColumn2 As VelvaRex.GridViewTextBoxColumn
	Friend WithEvents BLabel3 As BLabel
	Friend WithEvents BLabel10 As BLabel
	Friend WithEvents BLabel9 As BLabel
	Friend WithEvents BLabel4 As BLabel
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel

	''' <summary>
	''' Holds the company_info rows; after PopulateCompanyInfo it always has at least one row, and
	''' only Rows(0) is bound and read.
	''' </summary>
	Private CompanyTable As SingleDataTable
	Private HLRTable As SingleDataTable
	''' <summary>
	''' PhonesTable and EmailsTable exist only in memory, with one row per phone or e-mail column of
	''' the company row and no link back to the database.
	''' </summary>
	Private PhonesTable As DataTable
	Private EmailsTable As DataTable
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Builds the controls, loads every settings group into them, and finally selects the first
	''' section node.
	''' </summary>
	Public Sub New()
		' Currency digits are zero only while InitializeComponent runs, so any currency text
		' formatted while the designer controls are created has no decimal places.
		Dim oldDigits = NumberFormatInfo.CurrentInfo.CurrencyDecimalDigits
		NumberFormatInfo.CurrentInfo.CurrencyDecimalDigits = 0
	
		'
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		'
		Me.InitializeComponent()
		
		' Restoring the saved value keeps the zero-digit setting from reaching the rest of the
		' application, which reads the same current culture.
		NumberFormatInfo.CurrentInfo.CurrencyDecimalDigits = oldDigits
	
		' The Populate calls must follow InitializeComponent because they write into the controls
		' it creates.
		PopulateReports
		PopulateCompanyInfo
		PopulateRates
		PopulateTimeCategories
		PopulateCategories
		PopulatePartCategories
		PopulateRounding
		PopulateMisc
		' Runs last, so anything triggered by the selection change sees fully loaded controls;
		' Nodes(0) throws ArgumentOutOfRangeException if the tree has no nodes.
		tvSection.SelectedNode = tvSection.Nodes(0)
	End Sub
	
	''' <summary>
	''' Hashtable values come back as Object and are converted on assignment. A missing key yields
	''' Nothing, which becomes 0 for the markup and empty text for the button caption.
	''' NumericUpDown.Value throws ArgumentOutOfRangeException if the stored markup lies outside the
	''' control's Minimum to Maximum range.
	''' </summary>
	Private Sub PopulateMisc
		Dim MiscOptions as Hashtable = Globals.Config ("MiscOptions")
		udPercentMarkup.Value = MiscOptions("MarkupPercent")
		tbPText.Text = MiscOptions("PButtonText")
	End Sub
	
	Private Sub PopulateReports
		Dim ReportOptions as Hashtable = Globals.Config ("ReportOptions")
		Dim Font As Font = ReportOptions("BaseFont")
		Dim Margins As Hashtable = ReportOptions("Margins")
		Dim Includes as Hashtable = ReportOptions ("Includes")
		' BeginUpdate and EndUpdate stop the combo repainting while the whole list of installed
		' font families is loaded.
		cbFont.BeginUpdate
		cbFont.DisplayMember = "Name"
		cbFont.ValueMember = "Name"
		' The combo is bound to FontFamily.Families and shows each family's Name. FindStringExact
		' looks up the stored font's family name; if that family is not installed it returns -1,
		' which leaves the combo with no selection.
		cbFont.DataSource = System.Drawing.FontFamily.Families
		cbFont.SelectedIndex = cbFont.FindStringExact (Font.FontFamily.Name)
		cbFont.EndUpdate
		' SizeInPoints is a Single and is converted to Decimal; a size outside the up-down range
		' throws ArgumentOutOfRangeException.
		udFontSize.Value = Font.SizeInPoints
		' Margin values are converted to strings for the numeric text boxes, so whatever the
		' Margins table holds is shown as text.
		tbMarginTop.Text = Margins ("Top")
		tbMarginBottom.Text = Margins ("Bottom")
		tbMarginLeft.Text = Margins ("Left")
		tbMarginRight.Text = Margins ("Right")
		' The sample label takes the stored base colour, so the chosen report colour is visible
		' next to the font settings.
		slSample.ForeColor = ReportOptions ("BaseColor")
		
		' Each report kind reads its own keys, named by option plus report suffix. A key missing
		' from the Hashtable returns Nothing, which becomes False for a check box and an empty
		' string for a title box.
		chLogoInPrelim.Checked = Includes ("LogoInPreliminary")
		chSubmittedByInPrelim.Checked = Includes ("SubmittedByInPreliminary")
		chSubmittedToInPrelim.Checked = Includes ("SubmittedToInPreliminary")
		chProjectCostInPrelim.Checked = Includes ("ProjectCostInPreliminary")
		chAlternateListInPrelim.Checked = Includes ("AlternateListInPreliminary")
		tbTitleInPrelim.Text = Includes ("ReportTitleInPreliminary")
		tbProjectsSectionTitleInPrelim.Text = Includes ("ProjectsSectionTitleInPreliminary")
		
		chLogoInFormal.Checked = Includes ("LogoInFormal")
		chSubmittedByInFormal.Checked = Includes ("SubmittedByInFormal")
		chSubmittedToInFormal.Checked = Includes ("SubmittedToInFormal")
		chProjectCostInFormal.Checked = Includes ("ProjectCostInFormal")
		chAlternateListInFormal.Checked = Includes ("AlternateListInFormal")
		tbTitleInFormal.Text = Includes ("ReportTitleInFormal")
		tbProjectsSectionTitleInFormal.Text = Includes ("ProjectsSectionTitleInFormal")
		
		chLogoInSubcont.Checked = Includes ("LogoInSubcontractor")
		chSubmittedByInSubcont.Checked = Includes ("SubmittedByInSubcontractor")
		chSubmittedToInSubcont.Checked = Includes ("SubmittedToInSubcontractor")
		chProjectCostInSubcont.Checked = Includes ("ProjectCostInSubcontractor")
		chAlternateListInSubcont.Checked = Includes ("AlternateListInSubcontractor")
		tbTitleInSubcont.Text = Includes ("ReportTitleInSubcontractor")
		tbProjectsSectionTitleInSubcont.Text = Includes ("ProjectsSectionTitleInSubcontractor")
		
		' The cost status report has only logo, submitted-by, submitted-to and title options. Its
		' submitted-by box is named chSubmittedByCostStatus, without "In", although its key is
		' SubmittedByInCostStatus.
		chLogoInCostStatus.Checked = Includes ("LogoInCostStatus")
		chSubmittedByCostStatus.Checked = Includes ("SubmittedByInCostStatus")
		chSubmittedToInCostStatus.Checked = Includes ("SubmittedToInCostStatus")
		tbTitleInCostStatus.Text = Includes ("ReportTitleInCostStatus")
	End Sub
	
	''' <summary>
	''' Every radio button is set explicitly, so any button checked by default in the designer is
	''' overwritten by the comparison results.
	''' </summary>
	Private Sub PopulateRounding
		Dim RoundOptions as Hashtable = Globals.Config ("RoundOptions")
		' A missing key gives Nothing, which converts to 0 for an Integer.
		Dim BaseBid as Integer = RoundOptions ("BaseBid")
		Dim AlternateBid as Integer = RoundOptions ("AlternateBid")
		' At most one comparison in each group can be true, so at most one button is checked. For
		' example, BaseBid = 10 checks only rbBaseBid10, a missing key (0) checks rbBaseBid0, and
		' a value such as 5 checks none, leaving the group with no selection.
		rbBaseBid0.Checked = (BaseBid = 0)
		rbBaseBid1.Checked = (BaseBid = 1)
		rbBaseBid10.Checked = (BaseBid = 10)
		rbBaseBid100.Checked = (BaseBid = 100)
		rbAlternateBid0.Checked = (AlternateBid = 0)
		rbAlternateBid1.Checked = (AlternateBid = 1)
		rbAlternateBid10.Checked = (AlternateBid = 10)
		rbAlternateBid100.Checked = (AlternateBid = 100)
	End Sub

	''' <summary>
	''' Loads the company row, binds the address fields to it, and copies its phone and e-mail
	''' columns into two grid tables. It then shows the stored logo.
	''' </summary>
	Private Sub PopulateCompanyInfo()
		' General Company Information
		CompanyTable = Globals.DBHandle.GetSingleDataTable("company_info", "", "*", "")
		' AutoIncrement gives the row created by NewRow below an id without the code supplying
		' one.
		CompanyTable.Columns("id").AutoIncrement = True
		' An empty table gets one blank row, which is saved and then re-read. This guarantees
		' Rows(0) for every later step, and the Requery reloads what the database stored for that
		' row.
		If CompanyTable.Rows.Count = 0 Then
			CompanyTable.Rows.Add(CompanyTable.NewRow)
			CompanyTable.SaveToDatabase(CType(0, DataRowState))
			CompanyTable.Requery
		End If
		
		' Each ColumnBinding ties a text box's Text to one company_info column of CompanyTable.
		tbCompanyName.DataBindings.Add (New ColumnBinding ("Text", CompanyTable, "company_name"))
		tbAddress.DataBindings.Add (New ColumnBinding ("Text", CompanyTable, "address"))
		tbCity.DataBindings.Add (New ColumnBinding ("Text", CompanyTable, "city"))
		tbState.DataBindings.Add (New ColumnBinding ("Text", CompanyTable, "state"))
		tbZip.DataBindings.Add (New ColumnBinding ("Text", CompanyTable, "zip"))

		' Phone Numbers
		PhonesTable = New DataTable
		' The columns are created without a DataType, so they default to String; a DBNull from an
		' empty database column is stored as it is.
		With PhonesTable.Columns
			.AddRange (New DataColumn () {New DataColumn ("Phone"), New DataColumn ("Type")})
		End With
		
		' Rows are added in a fixed order, one per phone column, with Type naming the source: row
		' 0 is phone_home and row 4 is phone_other. Edits in dgPhones change only PhonesTable, and
		' this method never writes them back to CompanyTable.
		Dim NewRow as DataRow = PhonesTable.NewRow
		NewRow ("Phone") = CompanyTable.Rows (0) ("phone_home")
		NewRow ("Type") = "Home"
		PhonesTable.Rows.Add (NewRow)
		
		NewRow = PhonesTable.NewRow
		NewRow ("Phone") = CompanyTable.Rows (0) ("phone_business")
		NewRow ("Type") = "Business"
		PhonesTable.Rows.Add (NewRow)
		
		NewRow = PhonesTable.NewRow
		NewRow ("Phone") = CompanyTable.Rows (0) ("phone_mobile")
		NewRow ("Type") = "Mobile"
		PhonesTable.Rows.Add (NewRow)
		
		NewRow = PhonesTable.NewRow
		NewRow ("Phone") = CompanyTable.Rows (0) ("phone_fax")
		NewRow ("Type") = "Fax"
		PhonesTable.Rows.Add (NewRow)
		
		NewRow = PhonesTable.NewRow
		NewRow ("Phone") = CompanyTable.Rows (0) ("phone_other")
		NewRow ("Type") = "Other"
		PhonesTable.Rows.Add (NewRow)
		
		' Setting DataSource after all five rows are added means the grid opens with the complete
		' list.
		dgPhones.DataSource = PhonesTable

		' E-mails
		EmailsTable = New DataTable
		' The same column-to-row layout as the phones, with four rows: row 0 is email_personal and
		' row 3 is email_other.
		With EmailsTable.Columns
			.AddRange (New DataColumn () {New DataColumn ("Email"), New DataColumn ("Type")})
		End With
		
		NewRow = EmailsTable.NewRow
		NewRow ("Email") = CompanyTable.Rows (0) ("email_personal")
		NewRow ("Type") = "Personal"
		EmailsTable.Rows.Add (NewRow)

		NewRow = EmailsTable.NewRow
		NewRow ("Email") = CompanyTable.Rows (0) ("email_business")
		NewRow ("Type") = "Business"
		EmailsTable.Rows.Add (NewRow)

		NewRow = EmailsTable.NewRow
		NewRow ("Email") = CompanyTable.Rows (0) ("email_instant_messenger")
		NewRow ("Type") = "Instant Messenger"
		EmailsTable.Rows.Add (NewRow)

		NewRow = EmailsTable.NewRow
		NewRow ("Email") = CompanyTable.Rows (0) ("email_other")
		NewRow ("Type") = "Other"
		EmailsTable.Rows.Add (NewRow)

		dgEmails.DataSource = EmailsTable

		' Logo
		pbImage.Image = Globals.Config ("CompanyLogo")
		' StretchImage scales the logo to the box's size without keeping its aspect ratio; if the
		' CompanyLogo setting is Nothing, the box stays empty.
		pbImage.SizeMode = PictureBoxSizeMode.StretchImage
	End Sub

End Class
