Namespace GuiComponents
Public Class PartTypes


#Region "   Vars"
  Public ImagesList As ImageList
  ''' <summary>
  ''' Sized 7 so that indexes 1 to 6 match the part type images at ImagesList positions 1 to 6.
  ''' Index 0, the category icon slot, stays Nothing.
  ''' </summary>
  Public SingularText(6) As String
  Public PluralText(6) As String
  Public DataSource As DataTable
#End Region


#Region "   New"
  Public Sub New()

    ImagesList = New ImageList
    ImagesList.Images.Add(Skin.GetImage("Parts", "Category Icon", "", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Units", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Sq Feet", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Lin Feet", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Cu Yds", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Dollars", ""))
    ImagesList.Images.Add(Skin.GetImage("Parts", "Part Type Images", "Hours", ""))
    ' All images take the size of the Units image.
    ImagesList.ImageSize = New Size(Skin.GetImage("Parts", "Part Type Images", "Units", "").Width, Skin.GetImage("Parts", "Part Type Images", "Units", "").Height)

    Dim dt As DataTable = DBHandle.GetDataTable("SELECT * FROM part_types ORDER BY id", True)
    ' If the query fails, the images stay loaded but the text arrays and DataSource remain empty.
    If dt Is Nothing Then Exit Sub

    ' Row i-1 in id order fills slot i, so part_types needs at least six rows or this loop throws.
    For i As Integer = 1 To 6
      SingularText(i) = CStr(dt.Rows(i - 1).Item("singular"))
      PluralText(i) = CStr(dt.Rows(i - 1).Item("plural"))
    Next

    DataSource = dt
  End Sub
#End Region

  ''' <summary>
  ''' Default property, so partTypes(2) returns the Sq Feet image.
  ''' </summary>
  Default Public ReadOnly Property Image(ByVal index As Integer) As Image
    Get
      Return ImagesList.Images(index)
    End Get
  End Property
End Class
End Namespace
