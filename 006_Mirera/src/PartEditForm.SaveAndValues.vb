Imports Mirera.Controls.Interop
Imports Mirera.GuiComponents
Imports Mirera.Business
Imports Mirera.Graphics
Imports Mirera.Utils
Partial Public Class PartEditForm
    Inherits Mirera.PageControl

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Releases the designer's components container only on an explicit dispose, then always lets
    ''' the base page control finish its own cleanup.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' Sets the unit captions from the measure radio button, then lays out only the panels that fit
    ''' the cost source and measure, packed left to right on the top row, each placed at the
    ''' previous panel's Right edge.
    ''' </summary>
    Private Sub SwitchPartTypes()

        Dim PartType As String
        ' Falls back to "?" when none of the four measure units is checked, which is the case for
        ' the dollar and hour types.
        PartType = IIf(rbUnits.Checked, "unit", IIf(rbSq.Checked, "sq. foot", IIf(rbLin.Checked, "lin. foot", _
                        IIf(rbCu.Checked, "cu. yd.", "?"))))


        slUnitCostPer.Text = "Per " & PartType
        slHourlyMultPer.Text = "Hours required to install one " & PartType


        ' Every panel is hidden first so panels from an earlier selection never stay visible; for
        ' the dollar type, or when neither cost source is checked, all of them stay hidden.
        pnHourlyMult.Hide()
        pnLaborRate.Hide()
        pnMaterialMult.Hide()
        pnTime.Hide()
        pnTimeSubcontHours.Hide()
        pnUnitCost.Hide()
        If rbCompanyCost.Checked Then
            If rbUnits.Checked Or rbSq.Checked Or rbLin.Checked Or rbCu.Checked Then
                ' Company cost by measure, for example square feet, shows unit cost, labor rate,
                ' hourly multiplier and material multiplier in that order.
                ShowAt(pnUnitCost, 0, 0)
                ShowAt(pnLaborRate, pnUnitCost.Right, 0)
                ShowAt(pnHourlyMult, pnLaborRate.Right, 0)
                ShowAt(pnMaterialMult, pnHourlyMult.Right, 0)
            ElseIf rbHours.Checked Then
                ShowAt(pnLaborRate, 0, 0)
            End If
        ElseIf rbSubContrCost.Checked Then
            If rbUnits.Checked Or rbSq.Checked Or rbLin.Checked Or rbCu.Checked Then
                ShowAt(pnUnitCost, 0, 0)
                ShowAt(pnTime, pnUnitCost.Right, 0)
                ShowAt(pnMaterialMult, pnTime.Right, 0)
            ElseIf rbHours.Checked Then
                ShowAt(pnLaborRate, 0, 0)
                ShowAt(pnTimeSubcontHours, pnLaborRate.Right, 0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves a panel to the given coordinates in its parent and makes it visible.
    ''' </summary>
    Private Sub ShowAt(ByRef pn As Panel, ByVal left As Integer, ByVal top As Integer)
        pn.Left = left
        pn.Top = top
        pn.Show()
    End Sub

    'verify data and set save rank
    'save extra data fields to Part table from controls
    Private Function PrepareSave() As Boolean
        ' Pushes any pending edit in a bound control into the PartTable row, so the checks and
        ' writes below see the last typed value.
        Me.BindingContext(PartTable).EndCurrentEdit()
        ' Each check alerts, focuses the offending control and returns False at the first failure,
        ' so the row is only written after every check passes.
        If cbCategories.SelectedIndex = -1 Then
            MsgBox.Alert("Please choose Part Category", Nothing)
            cbCategories.Focus()
            Return False
        End If

        If tbDesc.Text = "" Then
            MsgBox.Alert("Please enter Part Description", Nothing)
            tbDesc.Focus()
            Return False
        End If

        'verify part code and supplier code
        If tbPartCode.Text <> "" Then
            ' The current part is excluded by id so it never matches itself; a duplicate only
            ' warns, and the user may confirm and go on.
            Dim DtPartsWithPartCode As DataTable = DBHandle.GetSingleDataTable("parts", "part_code=" & DBHandle.ToSqlStr(tbPartCode.Text) & _
                " AND id<>" & PartId, "*", "")
            If DtPartsWithPartCode.Rows.Count > 0 Then
                If Not Mirera.MsgBox.Ask("There is a part with the same part code # already in the database. Are you sure?", Nothing) Then
                    tbPartCode.Focus()
                    Return False
                End If
            End If
        ElseIf tbSupplierCode.Text <> "" Then
            ' Runs only when the part code is empty, and it checks the supplier code the same way.
            Dim DtPartsWithSupplierCode As DataTable = DBHandle.GetSingleDataTable("parts", "supplier_code=" & DBHandle.ToSqlStr(tbSupplierCode.Text) & _
                        " AND id<>" & PartId, "*", "")
            If DtPartsWithSupplierCode.Rows.Count > 0 Then
                If Not Mirera.MsgBox.Ask("There is a part with the same supplier code # already in the database. Are you sure?", Nothing) Then
                    tbSupplierCode.Focus()
                    Return False
                End If
            End If
        End If
        'verify current field values
        If rbCompanyCost.Checked Then
            If rbUnits.Checked Or rbSq.Checked Or rbLin.Checked Or rbCu.Checked Then
                If tbUnitCost.Text = "" Then
                    MsgBox.Alert("Enter Unit Cost", Nothing)
                    tbUnitCost.Focus()
                    Return False
                ElseIf tbHourlyMult.Text = "" Then
                    MsgBox.Alert("Enter Hourly Multiplier", Nothing)
                    tbHourlyMult.Focus()
                    Return False
                ElseIf tbMaterialMult.Text = "" Then
                    MsgBox.Alert("Enter Material Multiplier", Nothing)
                    tbMaterialMult.Focus()
                    Return False
                End If
            End If
        ElseIf rbSubContrCost.Checked Then
            If rbUnits.Checked Or rbSq.Checked Or rbLin.Checked Or rbCu.Checked Then
                If tbUnitCost.Text = "" Then
                    MsgBox.Alert("Enter Sub-contractor Unit Cost", Nothing)
                    tbUnitCost.Focus()
                    Return False
                End If
            End If
            If rbHours.Checked Then
                ' The two percentages must total exactly 100, for example 60 rough-in and 40
                ' finish.
                If udRoughInHours.Value + udFinishHours.Value <> 100 Then
                    MsgBox.Alert("Rough-in time and Finish time must add up to 100%", Nothing)
                    udRoughInHours.Focus()
                    Return False
                End If
            End If

            ' For sub-contract pricing by measure the material multiplier is required.
            If (rbUnits.Checked Or rbSq.Checked Or rbLin.Checked Or rbCu.Checked) AndAlso tbMaterialMult.Text = "" Then
                MsgBox.Alert("Enter Material Multiplier", Nothing)
                tbMaterialMult.Focus()
                Return False
            End If
        End If

        'setting data
        If IsDBNull(PartTable.Rows(0)("last_updated")) Then
            PartTable.Rows(0)("last_updated") = Date.Today()
        End If

        PartTable.Rows(0)("category_id") = CLng(cbCategories.SelectedId)
        PartTable.Rows(0)("labor_rate_letter") = cbLaborRate.SelectedId
        ' GetSaveRank may already renumber other parts in the database, so every call that reaches
        ' this line changes stored ranks before the row itself is saved.
        PartTable.Rows(0)("rank") = GetSaveRank()
        PartTable.Rows(0)("is_subcontr_amount") = rbSubContrCost.Checked
        ' If no type radio button is checked, type_id keeps its previous value.
        If rbUnits.Checked Then
            PartTable.Rows(0)("type_id") = Constants.PartType.Unit
        ElseIf rbSq.Checked Then
            PartTable.Rows(0)("type_id") = Constants.PartType.SqFoot
        ElseIf rbLin.Checked Then
            PartTable.Rows(0)("type_id") = Constants.PartType.LinFoot
        ElseIf rbCu.Checked Then
            PartTable.Rows(0)("type_id") = Constants.PartType.CuYard
        ElseIf rbDollars.Checked Then
            PartTable.Rows(0)("type_id") = Constants.PartType.Dollar
        ElseIf rbHours.Checked Then
            PartTable.Rows(0)("type_id") = Constants.PartType.Hour
        End If

        Return True
    End Function

    ''' <summary>
    ''' Picks the catalog rank for the part. Keeping the same rank returns the row's current rank;
    ''' an empty list gives 1; inserting at the bottom takes the last item's rank plus one;
    ''' inserting after takes the selected item's rank. If neither insert option is checked, the
    ''' result stays 1.
    ''' </summary>
    Private Function GetSaveRank() As Integer
        Dim result As Integer = 1
        If rbSameRank.Checked Then
            result = PartTable.Rows(0)("rank")
        ElseIf lbParts.Items.Count = 0 Then
            result = 1
        Else
            If rbInsertBottom.Checked Then
                ' Example: when the last listed part has rank 5, the new rank is 6.
                result = CType(CType(lbParts.Items(lbParts.Items.Count - 1), DataRowView).Row("rank"), Integer) + 1
            ElseIf rbInsertAfter.Checked Then
                result = CType(CType(lbParts.Items(lbParts.SelectedIndex), DataRowView).Row("rank"), Integer)
            End If
            ' Opens a slot by shifting every part in the table whose rank is at or above the
            ' result, across all categories, so the new rank is not shared.
            DBHandle.Execute("UPDATE parts SET rank = rank + 1 WHERE rank >= " & CStr(result))
        End If
        Return result
    End Function

    ''' <summary>
    ''' Writes straight into the row, then refreshes the currency manager so the bound controls show
    ''' the new value at once.
    ''' </summary>
    Private Sub SetField(ByVal name As String, ByVal value As Object)
        PartTable.Rows(0)(name) = value
        CType(Me.BindingContext(PartTable), CurrencyManager).Refresh()
    End Sub

    ''' <summary>
    ''' DBNull comes back as an empty string, so callers can assign the result directly to text
    ''' properties.
    ''' </summary>
    Private Function GetField(ByVal name As String) As Object
        If IsDBNull(PartTable.Rows(0)(name)) Then
            Return ""
        Else
            Return PartTable.Rows(0)(name)
        End If
    End Function

    ''' <summary>
    ''' Fills the summary labels from GetPartValues, multiplying each per-unit cost by the quantity.
    ''' Example: unit cost 10, material multiplier 1.2 and quantity 3 show material as $36.00.
    ''' </summary>
    Private Sub UpdateInfoBox()
        Dim Values As DsPartValues.PartSnapshotRow = GetPartValues()
        slPartQty.Text = PartTypesObj.PluralText(Values.TypeId).ToLower() & " of "
        slPartTitle.Text = Values.Desc
        ' TypeId 5 is the dollar type as set in GetPartValues, where a per-unit price line would
        ' say nothing.
        If Values.TypeId <> 5 Then
            slPartTitle.Text = slPartTitle.Text & vbCrLf & vbCrLf & "costing " & Formats.MoneyToString(Values.UnitCost, "$0.00") & _
                " per " & PartTypesObj.SingularText(Values.TypeId).ToLower()
        End If
        ' The hours line is left out for the hour (6) and dollar (5) types, and whenever
        ' InstallHours was never set; only company-cost parts set it. Example: 0.5 hours times
        ' quantity 4 reads "taking 2 hours to install".
        If Not (Values.TypeId = 6) And Not (Values.TypeId = 5) AndAlso Not Values.IsInstallHoursNull() Then
            Dim TotalHours As Single = Values.InstallHours * Values.Qty
            slPartTitle.Text = slPartTitle.Text & vbCrLf & "taking " & TotalHours.ToString("#0.#") & " hours to install"
        End If
        slCMaterial.Text = Formats.MoneyToString(Values.MaterialCost * Values.Qty, "$0.00")
        slCLabor.Text = Formats.MoneyToString(Values.LaborCost * Values.Qty, "$0.00")
        slCSubCont.Text = Formats.MoneyToString(Values.SubcontUnitCost * Values.Qty, "$0.00")
        slCTotal.Text = Formats.MoneyToString(Values.TotalCost * Values.Qty, "$0.00")
    End Sub

    ''' <summary>
    ''' Works out the costs from the current control values alone, in a new detached snapshot row,
    ''' and never touches PartTable.
    ''' </summary>
    Private Function GetPartValues() As DsPartValues.PartSnapshotRow
        Dim MaterialMult As Double
        Dim Snapshot As New DsPartValues.PartSnapshotDataTable()
        Dim Values As DsPartValues.PartSnapshotRow = Snapshot.NewPartSnapshotRow()
        Values.Desc = tbDesc.Text
        ' A quantity that cannot be parsed becomes 0, which makes every total in UpdateInfoBox
        ' zero.
        Values.Qty = Formats.StringToInt(tbQty.Text, 0)
        Values.SubcontAmountInd = rbSubContrCost.Checked
        If rbUnits.Checked Then
            Values.TypeId = 1
        ElseIf rbSq.Checked Then
            Values.TypeId = 2
        ElseIf rbLin.Checked Then
            Values.TypeId = 3
        ElseIf rbCu.Checked Then
            Values.TypeId = 4
        ElseIf rbDollars.Checked Then
            Values.TypeId = 5
        ElseIf rbHours.Checked Then
            Values.TypeId = 6
        End If
        ' Unit cost is the selected labor rate for hours, 1 for dollars, and otherwise the typed
        ' unit cost, with 0 when it cannot be parsed.
        Values.UnitCost = IIf(Values.TypeId = 6, cbLaborRate.SelectedRate, IIf(Values.TypeId = 5, 1, Formats.StringToMoney(tbUnitCost.Text, 0)))
        ' Labor applies only to company-cost parts that are not dollars. Hours count as one hour
        ' at the rate; otherwise it is install hours times rate, for example 2 hours at 40 gives
        ' 80.
        If Not (Values.SubcontAmountInd Or Values.TypeId = 5) Then
            Values.InstallHours = IIf(Values.TypeId = 6, 1, Formats.StringToDouble(tbHourlyMult.Text, 0))
            Values.LaborCost = IIf(Values.TypeId = 6, cbLaborRate.SelectedRate, Values.InstallHours * cbLaborRate.SelectedRate)
        Else
            Values.LaborCost = 0D
        End If
        ' The material multiplier is ignored for dollar and hour types.
        MaterialMult = IIf(Values.TypeId = 5 Or Values.TypeId = 6, 0, Formats.StringToDouble(tbMaterialMult.Text, 0))
        ' Material is 0 for sub-contract or hours, the unit cost itself for dollars, and otherwise
        ' multiplier times unit cost, for example 1.2 times 10 gives 12.
        Values.MaterialCost = IIf(Values.SubcontAmountInd Or Values.TypeId = 6, 0D, IIf(Values.TypeId = 5, Values.UnitCost, MaterialMult * Values.UnitCost))
        ' Sub-contract cost stays 0 unless the sub-contract option is on; then it follows the same
        ' measure-based pattern as material cost.
        Values.SubcontUnitCost = IIf(Not Values.SubcontAmountInd, 0, IIf(Values.TypeId = 6, Values.UnitCost, IIf(Values.TypeId = 5, 1, MaterialMult * Values.UnitCost)))
        Values.TotalCost = Values.MaterialCost + Values.LaborCost + Values.SubcontUnitCost
        Return Values
    End Function

    ''' <summary>
    ''' Treats DBNull as zero, multiplies the decimal value by the quantity, and formats it as
    ''' money; for example 12.5 with quantity 3 gives "$37.50".
    ''' </summary>
    Private Function MultiplyMoney(ByVal value As Object, ByVal qty As Long) As String
        If value Is DBNull.Value Then
            value = 0
        End If
        Return Formats.MoneyToString(CDec(value) * qty, "$0.00")
    End Function

End Class
