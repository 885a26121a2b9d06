Namespace GuiComponents
Public Class PartCategoriesComboBox
  Inherits BComboBox

#Region "   New"
  Public Sub New()
    MyBase.DropDownStyle = ComboBoxStyle.DropDownList
  End Sub
#End Region


#Region "   Populate"
  ''' <summary>
  ''' Binds to the shared category cache, so a Requery elsewhere shows up on the next Populate.
  ''' </summary>
  Public Overloads Sub Populate(Optional ByVal selectedValue As String = "", Optional ByVal addItemText As String = "")
    Dim dt As DataTable

    ' Any non-empty addItemText picks the table with the leading All Categories row. The text
    ' itself is not displayed.
    If addItemText > "" Then
      dt = Database.PartCategories.TableWithHeading
    Else
      dt = Database.PartCategories.Table
    End If

    MyBase.BeginUpdate()
    MyBase.DisplayMember = "title"
    MyBase.ValueMember = "id"
    MyBase.DataSource = dt
    ' Selection is set after binding so the value can be matched to a loaded row.
    If selectedValue > "" Then
      MyBase.SelectedId = selectedValue
    End If

    MyBase.EndUpdate()
  End Sub
#End Region

End Class
End Namespace
