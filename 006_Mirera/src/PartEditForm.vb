Imports Mirera.Constants

Partial Public Class PartEditForm
    Inherits PageControl

    Friend WithEvents tbPreliminary As Mirera.BTextBox
    Friend WithEvents btAddDefaultPath As Mirera.BButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents BButton1 As Mirera.BButton
    Friend WithEvents tbFormal As Mirera.BTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbCategories As Mirera.GuiComponents.PartCategoriesComboBox
    Friend WithEvents cbLaborRate As Mirera.GuiComponents.LaborRatesComboBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btP2 As Mirera.BButton
    Friend WithEvents btD2 As Mirera.BButton
    Friend WithEvents rbInsertAfter As Mirera.BRadioButton
    Friend WithEvents lb2 As Mirera.BLabel
    Friend WithEvents lbParts As Mirera.BListBox
    Friend WithEvents rbInsertBottom As Mirera.BRadioButton
    Friend WithEvents tbDesc As Mirera.BTextBox
    Friend WithEvents tbImagePath As Mirera.BTextBox
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Friend WithEvents lb5 As Mirera.BLabel
    Friend WithEvents btD1 As Mirera.BButton
    Friend WithEvents lb3 As Mirera.BLabel
    Friend WithEvents bnSave As Mirera.BButtonSave
    Friend WithEvents BLabel1 As Mirera.BLabel
    Friend WithEvents btP1 As Mirera.BButton
    Friend WithEvents lb4 As Mirera.BLabel
    Friend WithEvents lb1 As BLabel
    Friend WithEvents bnAddCategory As BButton
    Friend WithEvents lb16 As BLabel
    Friend WithEvents lb15 As BLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Shared by every instance and read by the constructor, so it must be set before the form
    ''' is created; PopulateCategories passes it to the category combo, whose selection then
    ''' drives the parts list and a new part's default category.
    ''' </summary>
    Public Shared CategoryId As Long = 0
    ''' <summary>
    ''' Zero means a new part is being created; any other value is the id of the part row to
    ''' load and edit. Like CategoryId, it must be set before construction, because
    ''' InitInterface and SetBinding both read it.
    ''' </summary>
    Public Shared PartId As Long = 0
    ''' <summary>
    ''' Holds exactly one row, either a fresh blank row for a new part or the loaded part, and
    ''' every bound control on the form edits that row.
    ''' </summary>
    Private PartTable As DBManager.SingleDataTable
    ''' <summary>
    ''' Supplies the plural captions for the unit-type radio buttons by index.
    ''' </summary>
    Private PartTypesObj As New Mirera.GuiComponents.PartTypes()

    ''' <summary>
    ''' The call order matters. InitInterface attaches the CheckedChanged handlers before
    ''' SetBinding checks the loaded type's radio button, so loading fires them.
    ''' PopulateCategories must run before PopulateParts and SetBinding, which both read
    ''' cbCategories.SelectedId. PopulateParts runs before SetBinding sets an existing part's
    ''' category, so the list reflects the category chosen from CategoryId.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        PartTypesObj = New Mirera.GuiComponents.PartTypes()

        InitInterface() 'Sets the look and feel of the components
        PopulateCategories() 'Populates the categories cb
        PopulateParts() 'Populates the parts list
        SetBinding()

    End Sub

    'Sets: the look and feel of the components, the datasources (such as the 
    'comboboxes datasource), etc
    Private Sub InitInterface()
        ' Each unit-type button gets its skin image and its caption from
        ' PartTypesObj.PluralText, using that button's own index.
        rbUnits.Image = Skin.GetImage("Parts", "Part Type Images", "Units", "")
        rbUnits.Text = PartTypesObj.PluralText(1)
        rbLin.Image = Skin.GetImage("Parts", "Part Type Images", "Lin Feet", "")
        rbLin.Text = PartTypesObj.PluralText(3)
        rbSq.Image = Skin.GetImage("Parts", "Part Type Images", "Sq Feet", "")
        rbSq.Text = PartTypesObj.PluralText(2)
        rbCu.Image = Skin.GetImage("Parts", "Part Type Images", "Cu Yds", "")
        rbCu.Text = PartTypesObj.PluralText(4)
        rbDollars.Image = Skin.GetImage("Parts", "Part Type Images", "Dollars", "")
        rbDollars.Text = PartTypesObj.PluralText(5)
        rbHours.Image = Skin.GetImage("Parts", "Part Type Images", "Hours", "")
        rbHours.Text = PartTypesObj.PluralText(6)

        slHeader.Font = Skin.GetFont("General", "BoldFont", "", "")

        ' The cost-source buttons and the unit-type buttons all share one handler.
        ' CheckedChanged fires whenever Checked changes, so the handler runs when a button is
        ' cleared as well as when one is set.
        AddHandler rbCompanyCost.CheckedChanged, AddressOf SwitchPartTypesEvent
        AddHandler rbSubContrCost.CheckedChanged, AddressOf SwitchPartTypesEvent

        AddHandler rbUnits.CheckedChanged, AddressOf SwitchPartTypesEvent
        AddHandler rbLin.CheckedChanged, AddressOf SwitchPartTypesEvent
        AddHandler rbSq.CheckedChanged, AddressOf SwitchPartTypesEvent
        AddHandler rbCu.CheckedChanged, AddressOf SwitchPartTypesEvent
        AddHandler rbDollars.CheckedChanged, AddressOf SwitchPartTypesEvent
        AddHandler rbHours.CheckedChanged, AddressOf SwitchPartTypesEvent

        'The pn Types is here to work around some display problems for scrollable panels
        pnTypesHolder.AutoScroll = False
        ' pnUnitCost.Right already includes that panel's left offset, so adding the other
        ' three panel widths makes the holder wide enough to show all four side by side
        ' without scrolling. For example, Left 10 and Width 100 plus three 80-wide panels
        ' gives 350, and gbFormula becomes 370.
        pnTypesHolder.Width = pnUnitCost.Right + pnLaborRate.Width + pnHourlyMult.Width + pnMaterialMult.Width
        gbFormula.Width = pnTypesHolder.Width + 20

        ' Only an existing part can keep its current rank, so the option is shown and
        ' preselected. The other two rank options stack below it. The parts list loses the
        ' option's height at its top and moves down by the same amount, so its bottom edge
        ' stays put: Top 50 and Height 200 with a 20-high option become Top 70 and Height 180,
        ' still ending at 250.
        If PartId <> 0 Then
            rbSameRank.Checked = True
            rbSameRank.Show()
            rbInsertAfter.Top = rbSameRank.Bottom
            rbInsertBottom.Top = rbInsertAfter.Bottom
            lbParts.Height -= rbSameRank.Height
            lbParts.Top += rbSameRank.Height
        End If

        slTimeNote1.Font = Skin.GetFont("General", "SmallerFont", "", "")
        slHourlyMultPer.Font = Skin.GetFont("General", "SmallerFont", "", "")
        slMaterialMultNote.Font = Skin.GetFont("General", "SmallerFont", "", "")
        Label10.Font = Skin.GetFont("General", "SmallerFont", "", "")

    End Sub

    'Populates and binds the textboxes
    Private Sub SetBinding()

        ' For a new part, the parts columns are loaded with the filter id is null, and a blank
        ' row is added below for the bindings to edit.
        If PartId = 0 Then
            'New part
            PartTable = Globals.DBHandle.GetSingleDataTable("parts", "id is null", "*", "")
            ' The string comparison is true for any non-empty id, so the default category is
            ' set only when the combo has a selection; CLng requires that id to be numeric.
            If cbCategories.SelectedId > "" Then
                PartTable.Columns("category_id").DefaultValue = CLng(cbCategories.SelectedId)
            End If
            ' Lets the table give the row an id itself, so the user never supplies one.
            PartTable.Columns("id").AutoIncrement = True
            ' Column defaults are copied into a row when NewRow creates it, so these must be
            ' set before the row is added at 215. That is why a new part starts as a Unit type
            ' with a material multiplier of 1 and today's date.
            PartTable.Columns("last_updated").DefaultValue = Date.Today
            PartTable.Columns("type_id").DefaultValue = Mirera.Constants.PartType.Unit
            PartTable.Columns("material_multiplier").DefaultValue = 1.0F

            PartTable.Rows.Add(PartTable.NewRow)

        Else
            ' Expects the part to exist: if no row matches the id, Rows(0) throws.
            PartTable = Globals.DBHandle.GetSingleDataTable("parts", "id = " & PartId, "*", "")
            PartTable.Columns("id").AutoIncrement = True
            ' Selects the part's own category in the combo; this happens after PopulateParts
            ' has already run.
            cbCategories.SelectedId = CStr(PartTable.Rows(0).Item("category_id"))
        End If

        ' Each binding links a control property to a PartTable column; since the table has a
        ' single row, every edit lands on the part being edited.
        tbDate.DataBindings.Add(New ColumnBinding("Text", PartTable, "last_updated"))
        tbDesc.DataBindings.Add(New ColumnBinding("Text", PartTable, "title"))
        tbPartCode.DataBindings.Add(New ColumnBinding("Text", PartTable, "part_code"))
        tbSupplierCode.DataBindings.Add(New ColumnBinding("Text", PartTable, "supplier_code"))
        tbPreliminary.DataBindings.Add(New ColumnBinding("Text", PartTable, "preliminary"))
        tbFormal.DataBindings.Add(New ColumnBinding("Text", PartTable, "formal"))
        tbSubcont.DataBindings.Add(New ColumnBinding("Text", PartTable, "Subcontractor"))

        tbUnitCost.DataBindings.Add(New ColumnBinding("Text", PartTable, "unit_cost"))
        tbHourlyMult.DataBindings.Add(New ColumnBinding("Text", PartTable, "hourly_multiplier"))
        tbMaterialMult.DataBindings.Add(New ColumnBinding("Text", PartTable, "material_multiplier"))

        tbRoughInHours.DataBindings.Add(New ColumnBinding("Text", PartTable, "rough_hours"))
        tbFinishHours.DataBindings.Add(New ColumnBinding("Text", PartTable, "finish_hours"))

        ' The up-down controls are bound to the same hours columns as the text boxes above, so
        ' both controls show the same stored value.
        udRoughInHours.DataBindings.Add(New ColumnBinding("Text", PartTable, "rough_hours"))
        udFinishHours.DataBindings.Add(New ColumnBinding("Text", PartTable, "finish_hours"))

        tbImagePath.DataBindings.Add(New ColumnBinding("Text", PartTable, "image_path"))
        tbImageCaption.DataBindings.Add(New ColumnBinding("Text", PartTable, "image_caption"))
        chIncludeImageInReports.DataBindings.Add(New ColumnBinding("Checked", PartTable, "include_image"))

        ' Null columns are skipped, so for a new part the labor rate combo keeps whatever it
        ' already selects.
        If TypeOf PartTable.Rows(0).Item("labor_rate_letter") IsNot System.DBNull Then
            cbLaborRate.SelectedId = CStr(PartTable.Rows(0).Item("labor_rate_letter"))
        End If

        ' Both cost-source buttons are set explicitly from the one flag. When the flag is
        ' null, neither is touched here.
        If TypeOf PartTable.Rows(0).Item("is_subcontr_amount") IsNot System.DBNull Then
            rbCompanyCost.Checked = Not CBool(PartTable.Rows(0).Item("is_subcontr_amount"))
            rbSubContrCost.Checked = CBool(PartTable.Rows(0).Item("is_subcontr_amount"))
        End If

        ' CInt throws on a null type_id, so a loaded part needs a type. A value outside these
        ' cases leaves no type button checked by this block.
        Select Case CInt(PartTable.Rows(0).Item("type_id"))
            Case Mirera.Constants.PartType.Unit
                rbUnits.Checked = True

            Case Mirera.Constants.PartType.SqFoot
                rbSq.Checked = True

            Case Mirera.Constants.PartType.LinFoot
                rbLin.Checked = True

            Case Mirera.Constants.PartType.CuYard
                rbCu.Checked = True

            Case Mirera.Constants.PartType.Dollar
                rbDollars.Checked = True

            Case Mirera.Constants.PartType.Hour
                rbHours.Checked = True

        End Select

        ' Called directly so the panels match the loaded type and cost source even when no
        ' Checked value changed above and no handler fired.
        SwitchPartTypes()

        If TypeOf PartTable.Rows(0).Item("image_path") IsNot System.DBNull Then
            ' A path that cannot be opened ends in the alert inside UpdateImage rather than an
            ' exception here.
            UpdateImage(CStr(PartTable.Rows(0).Item("image_path")))
        End If

    End Sub

    Private Sub PopulateCategories()
        ' Passes the shared CategoryId as text; the combo's resulting SelectedId is what
        ' PopulateParts and SetBinding read afterwards.
        cbCategories.Populate(CStr(CategoryId), "")
    End Sub

    Private Sub PopulateParts()

        ' Suppresses list redraws while the data source is swapped; EndUpdate at the end
        ' restores them.
        Me.lbParts.BeginUpdate()

        If cbCategories.SelectedId > "" Then
            ' Ordering by rank and then title puts parts with equal ranks in alphabetical
            ' order, so ranks 1 "B", 1 "A" and 2 "C" list as A, B, C. The value member is the
            ' rank, not the part id, so a selected item yields a rank.
            Dim DT As DataTable = Globals.DBHandle.GetDataTable("SELECT rank, title FROM parts WHERE category_id=" & CLng(cbCategories.SelectedId) & " ORDER BY rank, title", True, False)
            lbParts.DisplayMember = "title"
            lbParts.ValueMember = "rank"

            ' The display and value members are set before the data source, so the list binds
            ' once with both already in place.
            lbParts.DataSource = DT
        Else
            ' With no category selected, the list is emptied rather than left showing another
            ' category's parts.
            lbParts.DataSource = Nothing
        End If

        Me.lbParts.EndUpdate()

    End Sub

    ''' <summary>
    ''' Only a category change is handled, and it reloads the category combo alone; the parts
    ''' list and the bound part row are not refreshed here.
    ''' </summary>
    Public Overrides Sub Sync(ByVal action As Navigator.SyncMessage)
        If action = Navigator.SyncMessage.CategoryChanged Then
            PopulateCategories()
        End If
    End Sub

    'Updates the image. The mechanism for updating the image path is something else
    'Should be called when path changes
    Private Sub UpdateImage(ByVal path As String)
        'Update preview picture, size and align
        Try
            ' Image.FromFile keeps the file open for as long as the image is alive.
            pbImage.Image = System.Drawing.Image.FromFile(path)

            ' Scales the picture to fill the box when either dimension is too large and shows
            ' it at its native size when it fits. An 800x600 picture in a 200x150 box is
            ' stretched, without keeping its aspect ratio; a 100x80 picture is centered.
            If pbImage.Image.Width > pbImage.Width Or pbImage.Image.Height > pbImage.Height Then
                pbImage.SizeMode = PictureBoxSizeMode.StretchImage
            Else
                pbImage.SizeMode = PictureBoxSizeMode.CenterImage
            End If
            ' Raised so the preview draws above any controls overlapping the picture box.
            pbImage.BringToFront()
        Catch ex As System.Exception
            ' Any load failure, such as a missing file or an unreadable format, shows this
            ' alert, and the picture box keeps its previous image because the assignment never
            ' happened.
            MsgBox.Alert("Can't load part image. Check whether the path is valid.", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Updates the visible cost panels first and then the info box.
    ''' </summary>
    Private Sub SwitchPartTypesEvent(ByVal sender As Object, ByVal ev As EventArgs)
        SwitchPartTypes()
        UpdateInfoBox()
    End Sub

End Class
