Namespace GuiComponents
Public Class LaborRatesComboBox
    Inherits BComboBox

#Region "   Vars"
    ''' <summary>
    ''' Kept after Populate because SelectedRate searches it, so Populate must run before
    ''' SelectedRate is read.
    ''' </summary>
    Private DtRates As DataTable
#End Region

#Region "   New"
    Public Sub New()
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
#End Region

#Region "   Populate"
    Public Overloads Sub Populate(Optional ByVal selectedValue As String = "")
        ' display_text joins the letter, the rate and /hr in SQL, while the letter is what gets
        ' stored as the value.
        DtRates = DBHandle.GetDataTable("SELECT rate, letter, letter+' $'+format(rate, '') +'/hr' AS display_text FROM labor_rates ORDER BY letter", True)

        MyBase.BeginUpdate()
        MyBase.DisplayMember = "display_text"
        MyBase.ValueMember = "letter"
        MyBase.DataSource = DtRates
        If selectedValue > "" Then
            MyBase.SelectedId = selectedValue
        End If

        MyBase.EndUpdate()
    End Sub
#End Region

#Region "   SelectedRate"
    Public ReadOnly Property SelectedRate() As Decimal
        Get
            ' Finds rows whose letter equals the selected value. The first match gives the rate,
            ' and no match gives 0.
            Dim dr() As DataRow = DtRates.Select("letter='" & SelectedId & "'")

            If dr.Length > 0 Then
                Return CDec(dr(0).Item("rate"))
            Else
                Return 0D
            End If

        End Get
    End Property
#End Region
End Class
End Namespace
