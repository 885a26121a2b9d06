Namespace GuiComponents
Public Class TemplatesComboBox
  Inherits BComboBox

#Region "   New"
  Public Sub New()
    MyBase.DropDownStyle = ComboBoxStyle.DropDownList

  End Sub
#End Region

#Region "   Populate"
  ''' <summary>
  ''' Unlike categories, templates are queried fresh on every call. They are sorted by title, with
  ''' id as the value.
  ''' </summary>
  Public Overloads Sub Populate(Optional ByVal selectedValue As String = "")
    Dim dt As DataTable = DBHandle.GetDataTable("SELECT id, title FROM templates ORDER BY title", True)

    MyBase.BeginUpdate()
    MyBase.DisplayMember = "title"
    MyBase.ValueMember = "id"
    MyBase.DataSource = dt
    ' An empty selectedValue keeps whatever selection binding produced.
    If selectedValue > "" Then
      MyBase.SelectedId = selectedValue
    End If

    MyBase.EndUpdate()

  End Sub
#End Region
End Class
End Namespace
