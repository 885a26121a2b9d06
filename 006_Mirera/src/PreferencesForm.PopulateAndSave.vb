Partial Public Class PreferencesForm
    Inherits PageControl

    ''' <summary>
    ''' Clears the picture before loading so that a failed load leaves the box empty rather than
    ''' showing the old logo. Any exception from the path or the file is caught and ignored, so a
    ''' bad path just leaves no image.
    ''' </summary>
    Private Sub UpdateImage(ByVal path As String)
        Try
            pbImage.Image = Nothing
            ' IndexOf returns -1 when the text is absent, so a path containing "null.bmp"
            ' anywhere, in any folder, is treated as "no logo" and never loaded.
            If path.IndexOf("null.bmp") = -1 Then
                pbImage.Image = System.Drawing.Image.FromFile(path)
                ' AutoSize makes the picture box take the image's own pixel size instead of
                ' stretching or clipping it.
                pbImage.SizeMode = PictureBoxSizeMode.AutoSize
                pbImage.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills lvRates from labor_rates, ordered by letter, and keeps the rows in HLRTable.
    ''' SaveChanges later pairs list item i with table row i, so the list order must match the row
    ''' order. Items are appended to whatever the list already holds.
    ''' </summary>
    Private Sub PopulateRates()
        HLRTable = Globals.DBHandle.GetSingleDataTable("labor_rates", "", "*", "letter")
        Dim row As DataRow
        Dim ListItem As GuiComponents.UniqueListViewItem
        For Each row In HLRTable.Rows
            ' The letter goes to the item's constructor as well as its text; the leading spaces in
            ' the display text only indent it.
            ListItem = New GuiComponents.UniqueListViewItem(row("letter"))
            ListItem.Text = "    " & row("letter")
            ListItem.SubItems.Add(Formats.MoneyToString(row("rate"), "$0.00"))
            lvRates.Items.Add(ListItem)
        Next
        ' Only the rate column can be edited, so the letters that key each rate stay fixed.
        lvRates.EditableColumns = New ColumnHeader() {chRate}
        lvRates.ColumnChanging = AddressOf LabotRate_Changing
    End Sub
    Public Sub LabotRate_Changing(ByVal e As EditableListView.ColumnChangeEventArgs)
        ' Any result below zero cancels the edit, which refuses negative entries and text that
        ' does not convert. A result of zero or more is rewritten with "$0.00", matching the format
        ' PopulateRates used.
        Dim val As Decimal = Formats.StringToMoney(e.NewValue, -1)
        If val >= 0 Then
            e.NewValue = Formats.MoneyToString(val, "$0.00")
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The section panels share one area, and the chosen one is brought to the top. The back button
    ''' is hidden first and shown again only for "Time Card Categories". An unknown name still hides
    ''' the button but leaves the current panel on top.
    ''' </summary>
    Private Sub SetVisible(ByVal sectionName As String)
        Me.bnBack.Hide()
        Select Case sectionName
            Case "General"
                Me.pnReports.BringToFront()
            Case "Preliminary Proposal"
                Me.pnPreliminary.BringToFront()
            Case "Formal Proposal"
                Me.pnFormal.BringToFront()
            Case "Subcontractor Proposal"
                Me.pnSubcontractor.BringToFront()
            Case "Cost Status Report"
                Me.pnCostStatus.BringToFront()
            Case "Rounding"
                Me.pnRounding.BringToFront()
            Case "Miscellaneous"
                Me.pnMisc.BringToFront()
            Case "My Company Info"
                Me.pnCompanyInfo.BringToFront()
            Case "HLR Editor"
                Me.pnHLR.BringToFront()
            Case "Time Card Editor"
                Me.pnTimeCard.BringToFront()
            Case "Time Card Categories"
                Me.pnTimeCategories.BringToFront()
                Me.bnBack.Show()
        End Select
    End Sub
    Private Sub ClearTimeCategories()
        lbCategories.DataSource = Nothing
    End Sub

    Private Sub PopulateTimeCategories()
        Dim tbl As DataTable
        tbl = Globals.DBHandle.GetDataTable("SELECT id, title FROM time_card_categories ORDER BY title", True, False)
        lbCategories.DisplayMember = "title"
        lbCategories.ValueMember = "id"
        ' ValueMember is id, so the selected value is the category id that DeleteCategory and
        ' AddSubCategory expect.
        lbCategories.DataSource = tbl
    End Sub
    Private Sub DeleteCategory(ByVal catId As String)
        ' Val then CLng turns the id text into a whole number, so only a number reaches the SQL
        ' text. Val("12abc") gives 12, and text with no leading digits gives 0.
        Globals.DBHandle.GetDataTable("DELETE FROM time_card_categories WHERE id=" & CLng(Val(catId)), True, False)
        ' Removes the category's subcategory links as well, so no time_card_subcategories rows
        ' keep pointing at the deleted category.
        Globals.DBHandle.GetDataTable("DELETE FROM time_card_subcategories WHERE category_id=" & CLng(Val(catId)), True, False)
    End Sub
    Private Sub AddCategory()
        ' An empty description is refused with a message, and nothing is inserted.
        If tbDesc.Text = "" Then
            MsgBox.Alert("Enter category description", Nothing)
            Exit Sub
        End If
        Globals.DBHandle.GetDataTable("INSERT INTO time_card_categories(title) VALUES(" & Globals.DBHandle.ToSqlNullStr(tbDesc.Text) & ")", True, False)
    End Sub

    Private Sub ClearCategories()
        ' The handler is removed before unbinding so that clearing the DataSource does not fire it
        ' on an empty list. PopulateCategories adds it back, so these two must be called as a
        ' pair, as Sync does, or the handler is attached twice.
        RemoveHandler cbCategories.SelectedIndexChanged, AddressOf cbCategories_SelectedIndexChanged
        cbCategories.DataSource = Nothing
    End Sub
    Private Sub PopulateCategories()
        Dim tbl As DataTable
        cbCategories.BeginUpdate()
        tbl = Globals.DBHandle.GetDataTable("SELECT id, title FROM time_card_categories ORDER BY title", True, False)
        cbCategories.DisplayMember = "title"
        cbCategories.ValueMember = "id"
        cbCategories.DataSource = tbl
        cbCategories.EndUpdate()
        ' The handler is attached only after binding, so the index changes caused by binding do
        ' not reach it. It is then called directly once, so the initially selected category gets
        ' the same handling as a user's choice.
        AddHandler cbCategories.SelectedIndexChanged, AddressOf cbCategories_SelectedIndexChanged
        cbCategories_SelectedIndexChanged(New Object, New EventArgs)
    End Sub

    Private Sub ClearSubCategories()
        ' Items cannot be cleared while a DataSource is bound, so the list is unbound first.
        lbSubCategories.DataSource = Nothing
        lbSubCategories.Items.Clear()
    End Sub

    Private Sub PopulateSubCategories(ByVal catId As String)
        Dim tbl As DataTable
        ' The list shows the part category title but its value is the subcategory link id (s.id).
        ' DeleteSubCategory therefore removes only the link, never the part category.
        tbl = Globals.DBHandle.GetDataTable("SELECT pc.title, s.id FROM part_categories as pc INNER JOIN time_card_subcategories s ON pc.id=s.part_category_id WHERE category_id=" & CLng(Val(catId)), True, False)
        lbSubCategories.DisplayMember = "title"
        lbSubCategories.ValueMember = "id"
        lbSubCategories.DataSource = tbl
    End Sub

    Private Sub DeleteSubCategory(ByVal subcatId As String)
        Globals.DBHandle.GetDataTable("DELETE FROM time_card_subcategories WHERE id=" & CLng(Val(subcatId)), True, False)
    End Sub

    Private Sub PopulatePartCategories()
        Dim tbl As DataTable
        ' Part categories are ordered by rank first, with title only breaking ties.
        tbl = Globals.DBHandle.GetDataTable("SELECT rank, id, title FROM part_categories Order BY rank, title", True, False)
        lbPartCategories.DisplayMember = "title"
        lbPartCategories.ValueMember = "id"
        lbPartCategories.DataSource = tbl
    End Sub
    Private Sub AddSubCategory(ByVal catId As String, ByVal partCatId As String)
        ' Both ids are forced to numbers the same way as in DeleteCategory, so non-numeric text
        ' becomes 0.
        Globals.DBHandle.GetDataTable("INSERT INTO time_card_subcategories(category_id, part_category_id) VALUES(" & CLng(Val(catId)) & "," & CLng(Val(partCatId)) & ")", True, False)
    End Sub

    Public Overrides Sub Sync(ByVal action As Navigator.SyncMessage)
        ' Only TimeCategoryChanged is handled, by rebinding the category combo; every other
        ' message is ignored by this page.
        Select Case action
            Case Navigator.SyncMessage.TimeCategoryChanged
                ClearCategories()
                PopulateCategories()
        End Select
    End Sub
    ''' <summary>
    ''' Writes every section in turn: report options, logo, company phones and e-mails, labor rates,
    ''' rounding, then miscellaneous options. roundingConfiguration first holds the report
    ''' "Includes" table, and is later pointed at the stored RoundOptions table.
    ''' </summary>
    Private Sub SaveChanges()
        Dim AlternateIndex As Integer
        Dim BaseIndex As Integer
        Dim i As Integer

        Dim appConfiguration As New Hashtable
        Dim roundingConfiguration As Hashtable
        Dim marginsConfiguration As Hashtable

        marginsConfiguration = New Hashtable
        roundingConfiguration = New Hashtable

        'app
        appConfiguration("BaseFont") = slSample.Font
        ' The sample label's font and color are what get stored as the report base font and color.
        appConfiguration("BaseColor") = slSample.ForeColor

        ' Margins are stored as the raw text from the boxes, without being parsed here.
        marginsConfiguration("Top") = tbMarginTop.Text
        marginsConfiguration("Left") = tbMarginLeft.Text
        marginsConfiguration("Bottom") = tbMarginBottom.Text
        marginsConfiguration("Right") = tbMarginRight.Text
        'reports
        roundingConfiguration("LogoInPreliminary") = chLogoInPrelim.Checked
        roundingConfiguration("SubmittedByInPreliminary") = chSubmittedByInPrelim.Checked
        roundingConfiguration("SubmittedToInPreliminary") = chSubmittedToInPrelim.Checked
        roundingConfiguration("ProjectCostInPreliminary") = chProjectCostInPrelim.Checked
        roundingConfiguration("AlternateListInPreliminary") = chAlternateListInPrelim.Checked
        roundingConfiguration("ReportTitleInPreliminary") = tbTitleInPrelim.Text
        roundingConfiguration("ProjectsSectionTitleInPreliminary") = tbProjectsSectionTitleInPrelim.Text

        roundingConfiguration("LogoInFormal") = chLogoInFormal.Checked
        roundingConfiguration("SubmittedByInFormal") = chSubmittedByInFormal.Checked
        roundingConfiguration("SubmittedToInFormal") = chSubmittedToInFormal.Checked
        roundingConfiguration("ProjectCostInFormal") = chProjectCostInFormal.Checked
        roundingConfiguration("AlternateListInFormal") = chAlternateListInFormal.Checked
        roundingConfiguration("ReportTitleInFormal") = tbTitleInFormal.Text
        roundingConfiguration("ProjectsSectionTitleInFormal") = tbProjectsSectionTitleInFormal.Text

        roundingConfiguration("LogoInSubcontractor") = chLogoInSubcont.Checked
        roundingConfiguration("SubmittedByInSubcontractor") = chSubmittedByInSubcont.Checked
        roundingConfiguration("SubmittedToInSubcontractor") = chSubmittedToInSubcont.Checked
        roundingConfiguration("ProjectCostInSubcontractor") = chProjectCostInSubcont.Checked
        roundingConfiguration("AlternateListInSubcontractor") = chAlternateListInSubcont.Checked
        roundingConfiguration("ReportTitleInSubcontractor") = tbTitleInSubcont.Text
        roundingConfiguration("ProjectsSectionTitleInSubcontractor") = tbProjectsSectionTitleInSubcont.Text

        ' The cost status report has no project cost, alternate list or section title keys, unlike
        ' the three proposal reports.
        roundingConfiguration("LogoInCostStatus") = chLogoInCostStatus.Checked
        roundingConfiguration("SubmittedByInCostStatus") = chSubmittedByCostStatus.Checked
        roundingConfiguration("SubmittedToInCostStatus") = chSubmittedToInCostStatus.Checked
        roundingConfiguration("ReportTitleInCostStatus") = tbTitleInCostStatus.Text

        appConfiguration("Margins") = marginsConfiguration
        appConfiguration("Includes") = roundingConfiguration
        ' ReportOptions is replaced by a new table each save, so keys not set above do not carry
        ' over.
        Globals.Config.Item("ReportOptions") = appConfiguration

        'image
        Globals.Config("CompanyLogo") = Me.pbImage.Image

        'phones
        For i = 0 To Me.PhonesTable.Rows.Count - 1
            Dim key As String
            ' The type is lowercased, so "Business" and "business" both set phone_business. Types
            ' not listed are skipped, and when two rows share a type the later row wins.
            key = Me.PhonesTable.Rows(i)("Type").ToString.ToLower

            Select Case key
                Case "home"
                    ' All values go into row 0, so CompanyTable must hold at least one row before
                    ' saving.
                    CompanyTable.Rows(0)("phone_home") = Me.PhonesTable.Rows(i)("Phone")
                Case "business"
                    CompanyTable.Rows(0)("phone_business") = Me.PhonesTable.Rows(i)("Phone")
                Case "mobile"
                    CompanyTable.Rows(0)("phone_mobile") = Me.PhonesTable.Rows(i)("Phone")
                Case "fax"
                    CompanyTable.Rows(0)("phone_fax") = Me.PhonesTable.Rows(i)("Phone")
                Case "other"
                    CompanyTable.Rows(0)("phone_other") = Me.PhonesTable.Rows(i)("Phone")
            End Select
        Next
        'emails
        For i = 0 To Me.EmailsTable.Rows.Count - 1
            Dim key As String
            ' E-mail types are matched the same way as phones: case is ignored, unknown types are
            ' skipped, and the last duplicate wins.
            key = Me.EmailsTable.Rows(i)("Type").ToString.ToLower

            Select Case key
                Case "personal"
                    CompanyTable.Rows(0)("email_personal") = Me.EmailsTable.Rows(i)("Email")
                Case "business"
                    CompanyTable.Rows(0)("email_business") = Me.EmailsTable.Rows(i)("Email")
                Case "instant messenger"
                    CompanyTable.Rows(0)("email_instant_messenger") = Me.EmailsTable.Rows(i)("Email")
                Case "other"
                    CompanyTable.Rows(0)("email_other") = Me.EmailsTable.Rows(i)("Email")
            End Select
        Next
        ' Commits edits still pending in controls bound to CompanyTable into the row before it is
        ' written.
        Me.BindingContext(CompanyTable).EndCurrentEdit()
        CompanyTable.SaveToDatabase(CType(0, DataRowState))
        'HLR
        For i = 0 To Me.lvRates.Items.Count - 1
            ' Item i is paired with row i, relying on the order PopulateRates built. SubItems(1)
            ' is the formatted rate column, and 0 is passed here where the edit check passes -1.
            HLRTable.Rows(i)("rate") = Formats.StringToMoney(Me.lvRates.Items(i).SubItems(1).Text, 0)
        Next
        HLRTable.Columns("letter").Unique = True
        ' Only rows in the Modified state are written, so unchanged rates are left alone.
        HLRTable.SaveToDatabase(DataRowState.Modified)

        ' Other pages are told parts changed once company and rate data are saved.
        Navigator.SyncAll(Navigator.SyncMessage.PartChanged)


        ' RoundOptions is read back and its keys are set in place. Unlike the other sections, it
        ' is never assigned back to Config here.
        roundingConfiguration = Globals.Config("RoundOptions")
        ' The first checked button in the order 0, 1, 10 decides the value; if none of those is
        ' checked the result is 100. For example, with rbAlternateBid10 checked, AlternateIndex is
        ' 10.
        AlternateIndex = IIf(rbAlternateBid0.Checked, 0, IIf(rbAlternateBid1.Checked, 1, IIf(rbAlternateBid10.Checked, 10, 100)))
        BaseIndex = IIf(rbBaseBid0.Checked, 0, IIf(rbBaseBid1.Checked, 1, IIf(rbBaseBid10.Checked, 10, 100)))
        roundingConfiguration("AlternateBid") = AlternateIndex
        roundingConfiguration("BaseBid") = BaseIndex
        Navigator.SyncAll(Navigator.SyncMessage.RoundingChanged)

        ' MiscOptions is also rebuilt from scratch, so it ends up holding only these two keys.
        appConfiguration = New Hashtable
        appConfiguration("MarkupPercent") = udPercentMarkup.Value
        appConfiguration("PButtonText") = tbPText.Text
        Globals.Config("MiscOptions") = appConfiguration
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are disposed only on an explicit Dispose, not when finalizing.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
