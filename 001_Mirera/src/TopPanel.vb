Imports System.Windows.Forms
''' <summary>
''' Top navigation bar built from skin settings: a logo followed by Parts, Templates and Options
''' image buttons, each placed after the previous one plus a skin offset. Clicking Parts or
''' Templates first marks its button through Activate and then asks Navigator to show the matching
''' form. Outside callers can also call Activate to keep the highlighted button in line with the
''' page shown. The bar's height is pinned to the skin value on every resize, and in design mode
''' construction is skipped, leaving an empty panel.
''' </summary>
Public Class TopPanel : Inherits Panel

    Private ibParts, ibTemplates, ibOptions As ImageButton

    Private ActiveImageButton As ImageButton
    Public Sub New()
        MyBase.New()

        If Globals.IsDesignMode Then Exit Sub
        Construct()
    End Sub

    ''' <summary>
    ''' All three buttons are normalized before the mapped one is pushed, so at most one looks
    ''' pressed. PartCategoriesForm shares the Parts button, and a type with no button leaves none
    ''' pressed. Returns True only when the mapped button is already the active one.
    ''' </summary>
    Public Function Activate(ByVal fr As Type) As Boolean
        Dim ib As ImageButton
        If fr Is GetType(PartsForm) Or fr Is GetType(PartCategoriesForm) Then
            ib = ibParts
        ElseIf fr Is GetType(TemplatesForm) Then
            ib = ibTemplates
        End If

        If ActiveImageButton Is ib Then Return True
        ActiveImageButton = ib

        ibParts.Normalize()
        ibTemplates.Normalize()
        ibOptions.Normalize()
        If ib Is Nothing Then Return False
        ib.Push()
    End Function

    Public Sub Construct()
        Dim h, hOffset As Integer
        Dim pbLogo As New PictureBox

        ' h sets the height of the logo, of each button and of the bar itself.
        h = Skin.GetInt("TopPanel", "Height", "", "")
        hOffset = Skin.GetInt("TopPanel", "Header", "Offset", "")
        pbLogo.Image = Skin.GetImage("TopPanel", "Header", "Image", "")
        pbLogo.Height = h
        If Not pbLogo.Image Is Nothing Then pbLogo.Width = pbLogo.Image.Width

        pbLogo.Left = hOffset
        pbLogo.SizeMode = PictureBoxSizeMode.CenterImage

        ' The skin's Toggle flag picks Push style, which stays pressed after a click, over Flash.
        ibParts = New ImageButton(Skin.GetImage("TopPanel", "PartsIcon", "Static", ""), Skin.GetImage("TopPanel", "PartsIcon", "Hover", ""), Skin.GetImage("TopPanel", "PartsIcon", "Active", ""), IIf(Skin.GetBool("TopPanel", "PartsIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), AddressOf Parts_Click)
        ibParts.Left = pbLogo.Right + Skin.GetInt("TopPanel", "PartsIcon", "Offset", "")
        ibParts.Height = h
        ibParts.SizeMode = PictureBoxSizeMode.CenterImage

        ibTemplates = New ImageButton(Skin.GetImage("TopPanel", "TemplatesIcon", "Static", ""), Skin.GetImage("TopPanel", "TemplatesIcon", "Hover", ""), Skin.GetImage("TopPanel", "TemplatesIcon", "Active", ""), IIf(Skin.GetBool("TopPanel", "TemplatesIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), AddressOf Templates_Click)
        ibTemplates.Left = ibParts.Right + Skin.GetInt("TopPanel", "TemplatesIcon", "Offset", "")
        ibTemplates.Height = h
        ibTemplates.SizeMode = PictureBoxSizeMode.CenterImage

        ibOptions = New ImageButton(Skin.GetImage("TopPanel", "OptionsIcon", "Static", ""), Skin.GetImage("TopPanel", "OptionsIcon", "Hover", ""), Skin.GetImage("TopPanel", "OptionsIcon", "Active", ""), IIf(Skin.GetBool("TopPanel", "OptionsIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), AddressOf Options_Click)
        ibOptions.Left = ibTemplates.Right + Skin.GetInt("TopPanel", "OptionsIcon", "Offset", "")
        ibOptions.Height = h

        ibOptions.SizeMode = PictureBoxSizeMode.CenterImage

        Me.Controls.AddRange(New Control() {pbLogo, ibParts, ibTemplates, ibOptions})
        Me.Height = h
    End Sub

    Private Sub Resized(ByVal o As Object, ByVal ev As EventArgs) Handles Me.Resize
        If Globals.IsDesignMode Then Exit Sub
        Me.Height = Skin.GetInt("TopPanel", "Height", "", "")
    End Sub
    Private Sub Parts_Click(ByVal sender As Object, ByVal e As EventArgs)
        Activate(GetType(PartsForm))
        Navigator.ShowPage(GetType(PartsForm), False)
    End Sub
    Private Sub Templates_Click(ByVal sender As Object, ByVal e As EventArgs)
        Activate(GetType(TemplatesForm))
        Navigator.ShowPage(GetType(TemplatesForm), False)
    End Sub

    Private Sub Options_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
End Class
