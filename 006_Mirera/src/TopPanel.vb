Imports System.Windows.Forms
Imports Microsoft.VisualBasic

''' <summary>
''' A Panel holding a header picture and four ImageButtons laid out left to right from skin values.
''' Activate keeps at most one button pushed, matching the page being shown.
''' </summary>
Public Class TopPanel : Inherits Panel

    Public Sub New()
        '-----------
        'skinner needs access
        If Globals.IsDesignMode Then
            Return
        End If

        Me.Construct()

    End Sub

    Private ibParts, ibTemplates, ibOptions, ibUpdatePrice As ImageButton
    ''' <summary>
    ''' The button last set by Activate; a repeat call for the same page returns early without
    ''' touching any button.
    ''' </summary>
    Private ActiveImageButton As ImageButton

    ''' <summary>
    ''' Maps a form type to its button; the three part-related forms share ibParts. A type with no
    ''' mapping leaves nActivate as Nothing, so every button is normalized and False is returned.
    ''' </summary>
    Public Function Activate(ByVal fr As Type) As Boolean
        '-------------------------
        Dim nActivate As ImageButton

        If (fr Is GetType(PartsForm)) Or (fr Is GetType(PartEditForm)) Or (fr Is GetType(PartCategoriesForm)) Then
            nActivate = Me.ibParts
        ElseIf fr Is GetType(TemplatesForm) Then
            nActivate = Me.ibTemplates
        ElseIf fr Is GetType(PreferencesForm) Then
            nActivate = Me.ibOptions
        ElseIf (fr Is GetType(CheckForUpdatesForm)) Or (fr Is GetType(PriceWizardStartUp)) Then
            nActivate = Me.ibUpdatePrice
        End If

        ' Also true when both are Nothing, so a second unmapped type in a row returns True without
        ' normalizing.
        If Me.ActiveImageButton Is nActivate Then
            Return True
        End If

        Me.ActiveImageButton = nActivate

        ' All four are normalized before the push, so the previously active button reverts.
        ' Normalize does nothing on buttons already Normal.
        Me.ibParts.Normalize()
        Me.ibTemplates.Normalize()
        Me.ibOptions.Normalize()
        Me.ibUpdatePrice.Normalize()

        If nActivate Is Nothing Then
            Return False
        Else
            nActivate.Push()
            Return True
        End If

    End Function
    Public Sub Construct()
        '-----------------
        Dim PicHeader As New PictureBox
        Dim HeaderHeight As Integer
        Dim HeaderOffset As Integer

        ' This height is applied to the header, to every button and to the panel itself.
        HeaderHeight = Skin.GetInt("TopPanel", "Height", "", "")
        HeaderOffset = Skin.GetInt("TopPanel", "Header", "Offset", "")

        PicHeader.Image = Skin.GetImage("TopPanel", "Header", "Image", "")


        PicHeader.Height = HeaderHeight
        ' The width comes only from the header image; with no image the PictureBox keeps its
        ' default width.
        If Not PicHeader.Image Is Nothing Then PicHeader.Width = PicHeader.Image.Width

        PicHeader.Left = HeaderOffset
        PicHeader.SizeMode = Windows.Forms.PictureBoxSizeMode.CenterImage

        ' A Toggle value of True gives the Push style, which stays pressed after a release inside
        ' the button. False gives Flash, which goes back to hover on release.
        ibParts = New ImageButton( _
     Skin.GetImage("TopPanel", "PartsIcon", "Static", ""), _
     Skin.GetImage("TopPanel", "PartsIcon", "Hover", ""), _
     Skin.GetImage("TopPanel", "PartsIcon", "Active", ""), _
     IIf(Skin.GetBool("TopPanel", "PartsIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
     AddressOf Me.Parts_Click _
     )
        ' Each button's Left is the previous control's Right plus its own skin offset. Creation
        ' order therefore fixes the layout, and moving one button shifts those after it.
        ibParts.Left = PicHeader.Right + Skin.GetInt("TopPanel", "PartsIcon", "Offset", "")
        ibParts.Height = HeaderHeight
        ibParts.SizeMode = Windows.Forms.PictureBoxSizeMode.CenterImage

        ibTemplates = New ImageButton( _
     Skin.GetImage("TopPanel", "TemplatesIcon", "Static", ""), _
     Skin.GetImage("TopPanel", "TemplatesIcon", "Hover", ""), _
     Skin.GetImage("TopPanel", "TemplatesIcon", "Active", ""), _
     IIf(Skin.GetBool("TopPanel", "TemplatesIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
     AddressOf Me.Templates_Click _
     )
        ibTemplates.Left = ibParts.Right + Skin.GetInt("TopPanel", "TemplatesIcon", "Offset", "")
        ibTemplates.Height = HeaderHeight
        ibTemplates.SizeMode = Windows.Forms.PictureBoxSizeMode.CenterImage

        ibOptions = New ImageButton( _
     Skin.GetImage("TopPanel", "OptionsIcon", "Static", ""), _
     Skin.GetImage("TopPanel", "OptionsIcon", "Hover", ""), _
     Skin.GetImage("TopPanel", "OptionsIcon", "Active", ""), _
     IIf(Skin.GetBool("TopPanel", "OptionsIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
     AddressOf Me.Options_Click _
     )
        ibOptions.Left = ibTemplates.Right + Skin.GetInt("TopPanel", "OptionsIcon", "Offset", "")
        ibOptions.Height = HeaderHeight
        ibOptions.SizeMode = Windows.Forms.PictureBoxSizeMode.CenterImage

        ibUpdatePrice = New ImageButton( _
     Skin.GetImage("TopPanel", "UpdateIcon", "Static", ""), _
     Skin.GetImage("TopPanel", "UpdateIcon", "Hover", ""), _
     Skin.GetImage("TopPanel", "UpdateIcon", "Active", ""), _
     IIf(Skin.GetBool("TopPanel", "UpdateIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
     AddressOf Me.Update_Click _
     )
        ibUpdatePrice.Left = ibOptions.Right + Skin.GetInt("TopPanel", "UpdateIcon", "Offset", "")
        ibUpdatePrice.Height = HeaderHeight
        ibUpdatePrice.SizeMode = Windows.Forms.PictureBoxSizeMode.CenterImage

        ' Added only after positioning; Height is then fixed to the header height.
        Me.Controls.AddRange(New Control() {PicHeader, ibParts, ibTemplates, ibOptions, ibUpdatePrice})
        Me.Height = HeaderHeight

    End Sub
    ''' <summary>
    ''' Any resize, for example from docking, has its height put back to the skin value; width is
    ''' left free.
    ''' </summary>
    Private Sub Resized(ByVal o As Object, ByVal ev As EventArgs) Handles MyBase.Resize
        '--------------------
        'skinner needs access
        If Globals.IsDesignMode Then
            Return
        End If

        Me.Height = Skin.GetInt("TopPanel", "Height", "", "")
    End Sub
    ''' <summary>
    ''' Activate runs before ShowPage so the highlight changes before the page is shown.
    ''' </summary>
    Private Sub Parts_Click(ByVal sender As Object, ByVal e As EventArgs)
        '-------------------
        Me.Activate(GetType(PartsForm))
        Navigator.ShowPage(GetType(PartsForm), False)

    End Sub
    Private Sub Templates_Click(ByVal sender As Object, ByVal e As EventArgs)
        '----------------------
        Me.Activate(GetType(TemplatesForm))
        Navigator.ShowPage(GetType(TemplatesForm), False)
    End Sub
    Private Sub Options_Click(ByVal sender As Object, ByVal e As EventArgs)
        '-------------------
        Me.Activate(GetType(PreferencesForm))
        Navigator.ShowPage(GetType(PreferencesForm), False)
    End Sub
    Private Sub Update_Click(ByVal sender As Object, ByVal e As EventArgs)
        '-------------------
        Me.Activate(GetType(PriceWizardStartUp))
        Navigator.ShowPage(GetType(PriceWizardStartUp), False)
    End Sub


End Class
