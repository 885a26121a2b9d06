Namespace GuiComponents
Public Class CustomersComboBox
    Inherits BComboBox

#Region "   New"
    Public Sub New()
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub
#End Region

#Region "   Populate"
    Public Overloads Sub Populate(Optional ByVal selectedValue As String = "")
        ' full_name joins whichever name parts are present. Smith and Ann give "Smith, Ann", only
        ' Smith gives "Smith", only Ann gives "Ann", and neither gives an empty string. Rows sort
        ' by last name, then first name.
        Dim dt As DataTable = DBHandle.GetDataTable("SELECT IIf(last_name Is Null, '', last_name +  IIF(NOT first_name IS NULL, ', ', '')) + IIF(first_name IS NULL, '', first_name) AS full_name, id FROM customers ORDER BY last_name, first_name", True)

        MyBase.BeginUpdate()
        MyBase.DisplayMember = "full_name"
        MyBase.ValueMember = "id"
        MyBase.DataSource = dt

        ' Selecting after binding lets the id be matched to a loaded row.
        If selectedValue > "" Then
            MyBase.SelectedId = selectedValue
        End If

        MyBase.EndUpdate()
    End Sub
#End Region
End Class
End Namespace
