Option Strict On
Imports ADODB
Imports Mirera.Controls
Imports DotNetWidgets

Namespace GuiComponents
''' <summary>
''' Loads the part-type icons and their singular and plural names once, at construction. ImagesList
''' slot 0 holds the category icon and slots 1 to 6 hold the six part-type images, so slot i lines
''' up with SingularText(i) and PluralText(i).
''' </summary>
Public Class PartTypes
  Public DataSource As DataTable
  ''' <summary>
  ''' Sized 0 to 6 with slot 0 left empty, so each text is addressed by the same 1-based number as
  ''' its image.
  ''' </summary>
  Public SingularText(6) As String
  Public PluralText(6) As String
  Public ImagesList As New ImageList
  ''' <summary>
  ''' Type ids of assembly and custom text parts, which show no per-unit cost or install hours.
  ''' No row of part_types has them yet.
  ''' </summary>
  Public Const Assembly As Integer = 7
  Public Const CustomText As Integer = 8
  Public Sub New()
    ImagesList.Images.Add(Skin.GetImage("Parts", "Category Icon", "", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Units", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Sq Feet", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Lin Feet", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Cu Yds", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Dollars", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Hours", ""))
    ' The ImageList draws every entry at this one size, which is taken from the Units image.
    ImagesList.ImageSize = New System.Drawing.Size(Skin.GetImage("Parts", "Part Type Images", "Units", "").Width, Skin.GetImage("Parts", "Part Type Images", "Units", "").Height)

    ' Copies the first six rows by id into slots 1 to 6, so the table needs at least six rows.
    ' When the table is Nothing, both arrays stay empty and DataSource stays Nothing.
    Dim tbl As DataTable = DBHandle.GetDataTable("SELECT * FROM part_types ORDER BY id", True, False)
    If Not tbl Is Nothing Then
      For i As Integer = 1 To 6
        SingularText(i) = CStr(tbl.Rows(i - 1)("singular"))
        PluralText(i) = CStr(tbl.Rows(i - 1)("plural"))
      Next
      DataSource = tbl
    End If
  End Sub
  ''' <summary>
  ''' Index 0 returns the category icon and indexes 1 to 6 return the part-type images, in the order
  ''' they were added.
  ''' </summary>
  Default Public ReadOnly Property Image(ByVal index As Integer) As Image
    Get
      Return ImagesList.Images(index)
    End Get
  End Property
End Class


Public Class PartCategoriesComboBox
  Inherits BComboBox
  Public Sub New()
    MyBase.New()
    Me.DropDownStyle = ComboBoxStyle.DropDownList
  End Sub

  Public Sub Populate(Optional ByVal selectedValue As String = "", Optional ByVal addItemText As String = "")
    Dim tbl As DataTable
    ' Only whether addItemText is empty matters here. Any non-empty text switches to the table
    ' with a heading row, but the text itself is never shown.
    If addItemText > "" Then
      tbl = Database.PartCategories.TableWithHeading
    Else
      tbl = Database.PartCategories.Table
    End If

    ' The display and value columns are set before DataSource so the binding uses them. The
    ' selection is applied last so it searches the new rows, and BeginUpdate/EndUpdate keep the
    ' list from redrawing in between.
    Me.BeginUpdate()
    Me.DisplayMember = "title"
    Me.ValueMember = "id"
    Me.DataSource = tbl
    If selectedValue > "" Then Me.SelectedId = selectedValue
    Me.EndUpdate()
  End Sub
End Class


Public Class TemplatesComboBox
  Inherits BComboBox
  Public Sub New()
    MyBase.New()
    Me.DropDownStyle = ComboBoxStyle.DropDownList
  End Sub

  Public Sub Populate(Optional ByVal selectedValue As String = "")
    Dim tbl As DataTable


    tbl = DBHandle.GetDataTable("SELECT id, title FROM templates ORDER BY title", True, False)

    Me.BeginUpdate()
    Me.DisplayMember = "title"
    Me.ValueMember = "id"
    Me.DataSource = tbl
    If selectedValue > "" Then Me.SelectedId = selectedValue
    Me.EndUpdate()
  End Sub
End Class


Public Class LaborRatesComboBox
  Inherits BComboBox
  Private DtRates As DataTable

  Public Sub New()
    MyBase.New()

    Me.DropDownStyle = ComboBoxStyle.DropDownList

    ' Fills the list at once only when MainForm.This exists. Otherwise the list stays empty until
    ' Populate is called.
    If Not MainForm.This Is Nothing Then
      Populate()
    End If
  End Sub

  Public Sub Populate(Optional ByVal selectedValue As String = "")
    Dim sql As String
    ' Builds the display text in SQL so the currency symbol sits where the current culture puts
    ' it. For letter A, rate 25 and symbol $, patterns 0 to 3 give "A $25/hr", "A 25$/hr", "A $
    ' 25/hr" and "A 25 $/hr".
    sql = "SELECT rate, letter, letter & ' "
    Select Case System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyPositivePattern
      Case 0 : sql &= System.Globalization.NumberFormatInfo.CurrentInfo.CurrencySymbol & "' & rate & "
      Case 1 : sql &= "' & rate & '" & System.Globalization.NumberFormatInfo.CurrentInfo.CurrencySymbol & "' &"
      Case 2 : sql &= System.Globalization.NumberFormatInfo.CurrentInfo.CurrencySymbol & " ' & rate & "
      Case 3 : sql &= "' & rate & ' " & System.Globalization.NumberFormatInfo.CurrentInfo.CurrencySymbol & "' &"
    End Select
    sql &= "'/hr' AS display_text FROM labor_rates ORDER BY letter"

    DtRates = DBHandle.GetDataTable(sql, True, False)

    Me.BeginUpdate()
    Me.DisplayMember = "display_text"
    Me.ValueMember = "letter"
    Me.DataSource = DtRates
    If selectedValue > "" Then Me.SelectedId = selectedValue
    Me.EndUpdate()
  End Sub

  ''' <summary>
  ''' Populate must have run first. Looks up the selected letter in the cached DtRates table and
  ''' returns 0 when no row matches, as with no selection.
  ''' </summary>
  Public ReadOnly Property SelectedRate() As Decimal
    Get
      Dim drs As DataRow() = DtRates.Select("letter='" & Me.SelectedId & "'")
      If drs.Length > 0 Then
        Return CDec(drs(0)("rate"))
      Else
        Return 0
      End If
    End Get
  End Property
End Class


Public Class CustomersComboBox
  Inherits BComboBox
  Public Sub New()
    MyBase.New()
    Me.DropDownStyle = ComboBoxStyle.DropDownList
  End Sub

  Public Sub Populate(Optional ByVal selectedValue As String = "")
    Dim tbl As DataTable

    ' full_name adds the comma only when both names exist: Smith and Ann give "Smith, Ann", only
    ' Smith gives "Smith", only Ann gives "Ann", and neither gives an empty string.
    tbl = DBHandle.GetDataTable("SELECT IIf(last_name Is Null, '', last_name +  IIF(NOT first_name IS NULL, ', ', '')) + IIF(first_name IS NULL, '', first_name) AS full_name, id FROM customers ORDER BY last_name, first_name", True, False)

    Me.BeginUpdate()
    Me.DisplayMember = "full_name"
    Me.ValueMember = "id"
    Me.DataSource = tbl
    If selectedValue > "" Then Me.SelectedId = selectedValue
    Me.EndUpdate()
  End Sub
End Class


Public Class ProjectsComboBox
  Inherits BComboBox
  Public Sub New()
    MyBase.New()
    Me.DropDownStyle = ComboBoxStyle.DropDownList
  End Sub

  Public Sub Populate(ByVal customerId As String, Optional ByVal selectedValue As String = "")
    Dim tbl As DataTable

    Me.BeginUpdate()
    ' An empty customer id clears the list instead of querying.
    If customerId = "" Then
      Me.DataSource = Nothing
      Me.Items.Clear()
    Else
      Dim customerKey As Long
      ' A non-numeric id leaves customerKey at 0, so the query then asks for customer 0. Only the
      ' parsed number goes into the SQL text.
      Long.TryParse(customerId, customerKey)
      ' Lists only the customer's own projects, leaving out rows flagged as alternates or
      ' components.
      tbl = DBHandle.GetDataTable("SELECT * FROM projects WHERE is_alternate=0 AND is_component=0 AND customer_id =" & customerKey.ToString(), True, False)

      Me.DisplayMember = "title"
      Me.ValueMember = "id"
      Me.DataSource = tbl
      If selectedValue > "" Then Me.SelectedId = selectedValue
    End If
    Me.EndUpdate()
  End Sub
End Class

''' <summary>
''' Carries a string key alongside the text the item shows.
''' </summary>
Public Class UniqueListViewItem
  Inherits System.Windows.Forms.ListViewItem
  Public Id As String
  Public Sub New(ByVal id As String)
    Me.Id = id
  End Sub
End Class

End Namespace
