Partial Class PartEditForm
    Inherits PageControl

#Region "Toolbar Click Handlers"
    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click
        ' PrepareSave gates the whole save; when it returns False nothing is written and the page
        ' stays open.
        If Not PrepareSave() Then Exit Sub
        PartTable.SaveToDatabase(0)

        ' Runs only after the database write, so pages reacting to PartChanged see the saved item
        ' rather than the old one.
        Navigator.SyncAll(Navigator.SyncMessage.PartChanged)
        Navigator.HidePage(GetType(PartEditForm), True)
    End Sub

    Private Sub cbCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCategories.SelectedIndexChanged
        ' The part list depends on the chosen category, so it is rebuilt on every selection
        ' change.
        PopulateParts()
    End Sub

    Private Sub bnAddCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnAddCategory.Click
        Navigator.ShowPage(GetType(PartCategoriesForm), False)
    End Sub

    ''' <summary>
    ''' Adds a prefix to a document. This prefix indicates if it is a preliminary, formal or subcontractor document
    ''' </summary>
    Private Sub btP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btP1.Click
        ' Puts the configured button text, trimmed, in front of the current preliminary text with
        ' one space between them, and adds a trailing space; the btP2 and btP3 handlers do the
        ' same for the formal and subcontractor fields.
        SetField("preliminary", Config("MiscOptions")("PButtonText").ToString.Trim & " " & GetField("preliminary") & " ")
    End Sub
    Private Sub btAddDefaultPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddDefaultPath.Click
        dlgOpenImage.InitialDirectory() = CStr(Config("DefaultImageFolder"))
        ' The path is stored and the preview is refreshed only on OK; cancelling the dialog leaves
        ' image_path as it was.
        If dlgOpenImage.ShowDialog(Me) = DialogResult.OK Then
            SetField("image_path", dlgOpenImage.FileName)
            UpdateImage(dlgOpenImage.FileName)
        End If
    End Sub
    Private Sub btP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btP2.Click
        SetField("formal", Config("MiscOptions")("PButtonText").ToString.Trim & " " & GetField("formal") & " ")
    End Sub
    Private Sub btP3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btP3.Click
        SetField("subcontractor", Config("MiscOptions")("PButtonText").ToString.Trim & " " & GetField("subcontractor") & " ")
    End Sub
    Private Sub btD1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btD1.Click
        ' Both the existing text and the title are trimmed before joining, so a preliminary
        ' "Install" and a title " Door " give "Install Door".
        SetField("preliminary", CStr(GetField("preliminary")).Trim & " " & CStr(GetField("title")).Trim)
    End Sub
    Private Sub btD2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btD2.Click
        SetField("formal", CStr(GetField("formal")).Trim & " " & CStr(GetField("title")))
    End Sub
    Private Sub btD3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btD3.Click
        SetField("subcontractor", CStr(GetField("subcontractor")).Trim & " " & CStr(GetField("title")))
    End Sub
    Private Sub bnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCancel.Click
        Navigator.HidePage(GetType(PartEditForm), True)
    End Sub

#End Region

#Region "Image Tab"

    Private Sub BButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BButton1.Click
        ' The title is joined directly to the caption with no separator, so "Front " and "Door"
        ' give "Front Door".
        Me.SetField("image_caption", CStr(GetField("image_caption")) & CStr(GetField("title")))
    End Sub

#End Region

#Region ""

    ''' <summary>
    ''' The rough-in and finish percentages are paired so that they always add up to 100
    ''' </summary>
    Private Sub udRoughInHours_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udRoughInHours.ValueChanged
        ' The finish handler is detached while finish_hours is written, so a ValueChanged raised
        ' by that write cannot call back into rough-in; it is reattached at once. For example,
        ' rough-in 30 writes finish 70.
        RemoveHandler udFinishHours.ValueChanged, AddressOf udFinishHours_ValueChanged
        SetField("finish_hours", 100 - udRoughInHours.Value)
        AddHandler udFinishHours.ValueChanged, AddressOf udFinishHours_ValueChanged
    End Sub
    Private Sub udFinishHours_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udFinishHours.ValueChanged
        ' Mirror of the rough-in handler: finish 25 writes rough_hours 75, with the rough-in
        ' handler detached during the write so the pair cannot loop.
        RemoveHandler udRoughInHours.ValueChanged, AddressOf udRoughInHours_ValueChanged
        SetField("rough_hours", 100 - udFinishHours.Value)
        AddHandler udRoughInHours.ValueChanged, AddressOf udRoughInHours_ValueChanged
    End Sub
#End Region

#Region "Describe Tab"
    Private Sub bnQPreliminary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnQPreliminary.Click
        ' Trimming first keeps one space before the [qty] token even after repeated clicks; the
        ' trailing space lets the next inserted word follow it directly.
        SetField("preliminary", CStr(GetField("preliminary")).Trim & " [qty] ")
    End Sub
    Private Sub bnQFormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnQFormal.Click
        SetField("formal", CStr(GetField("formal")).Trim & " [qty] ")
    End Sub
    Private Sub bnQSubcontractor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnQSubcont.Click
        SetField("subcontractor", CStr(GetField("subcontractor")).Trim & " [qty] ")
    End Sub


    Private Sub btU1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btU1.Click
        ' Appends the plural name of the checked unit followed by " of ", so "Install" becomes
        ' "Install <plural> of ".
        SetField("preliminary", CStr(GetField("preliminary")).Trim & " " & GetPartCurType() & " of ")
    End Sub
    Private Sub btU2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btU2.Click
        SetField("formal", CStr(GetField("formal")).Trim & " " & GetPartCurType() & " of ")
    End Sub
    Private Sub btU3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btU3.Click
        SetField("subcontractor", CStr(GetField("subcontractor")).Trim & " " & GetPartCurType() & " of ")
    End Sub

    ''' <summary>
    ''' Maps the checked radio button to a PluralText index: units 1, square 2, linear 3, cubic 4,
    ''' dollars 5, hours 6. When no button is checked, the function reaches its end without a Return
    ''' and yields Nothing, which &amp; joins as empty text.
    ''' </summary>
    Private Function GetPartCurType() As String
        If Me.rbUnits.Checked Then
            Return PartTypesObj.PluralText(1)
        ElseIf Me.rbSq.Checked Then
            Return PartTypesObj.PluralText(2)
        ElseIf Me.rbCu.Checked Then
            Return PartTypesObj.PluralText(4)
        ElseIf Me.rbLin.Checked Then
            Return PartTypesObj.PluralText(3)
        ElseIf Me.rbDollars.Checked Then
            Return PartTypesObj.PluralText(5)
        ElseIf Me.rbHours.Checked Then
            Return PartTypesObj.PluralText(6)
        End If
    End Function


#End Region

#Region "Cost Info Tab"
    Private Sub tbQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbQty.TextChanged
        ' Each cost input below calls UpdateInfoBox on every change, so the summary follows each
        ' keystroke or selection.
        UpdateInfoBox()
    End Sub
    Private Sub tbDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDesc.TextChanged
        UpdateInfoBox()
    End Sub
    Private Sub cbLaborRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLaborRate.SelectedIndexChanged
        UpdateInfoBox()
    End Sub
    Private Sub tbUnitCost_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbUnitCost.TextChanged
        UpdateInfoBox()
    End Sub
    Private Sub tbHourlyMult_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbHourlyMult.TextChanged
        UpdateInfoBox()
    End Sub
    Private Sub tbMaterialMult_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMaterialMult.TextChanged
        UpdateInfoBox()
    End Sub
    Private Sub tbConversion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbConversion.TextChanged
        ' The result is cleared first, so text that is not numeric, or is zero, leaves the label
        ' blank instead of showing a stale value.
        tbConvResult.Text = ""
        ' Zero is skipped because its reciprocal would be infinite; the AndAlso keeps CDbl from
        ' running on text that is not numeric.
        If IsNumeric(tbConversion.Text) AndAlso CDbl(tbConversion.Text) <> 0 Then
            ' Shows the inverse factor: an entry of 4 gives 1 / 4 = 0.25, which is then formatted
            ' with up to five decimal places.
            tbConvResult.Text = Format(1 / CDbl(tbConversion.Text), "## ###.#####")
        End If
    End Sub

#End Region

End Class
