Namespace GuiComponents
Public Class ProjectsComboBox
    Inherits BComboBox

#Region "   New"
    Public Sub New()
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
#End Region

#Region "   Populate"
    Public Overloads Sub Populate(ByVal customerId As String, Optional ByVal selectedValue As String = "")
        MyBase.BeginUpdate()

        ' With no customer the list is emptied. DataSource is cleared first because Windows Forms
        ' refuses Items.Clear on a bound list.
        If customerId = "" Then
            MyBase.DataSource = Nothing
            MyBase.Items.Clear()
        Else
            Dim customerKey As Long
            ' A non-numeric id leaves customerKey at 0, so the query then asks for customer 0.
            Long.TryParse(customerId, customerKey)
            ' Alternates and components are left out, so only a customer's main projects are
            ' listed.
            Dim dt As DataTable = DBHandle.GetDataTable("SELECT * FROM projects WHERE is_alternate=0 AND is_component=0 AND customer_id =" & customerKey, True)
            MyBase.DisplayMember = "title"
            MyBase.ValueMember = "id"
            MyBase.DataSource = dt

            If selectedValue > "" Then
                MyBase.SelectedId = selectedValue
            End If
        End If

        MyBase.EndUpdate()

    End Sub
#End Region
End Class
End Namespace
