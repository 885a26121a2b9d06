' Owner-draws Windows Forms menu items. SetDrawSpecial switches an item to owner drawing and hooks
' MeasureItem and DrawItem to it, and SetImageIndex records which ImageList picture the item
' shows. Both handlers take their font from MenuFont and their text from ItemText, so the measured
' size and the painted text agree. Items whose parent is a MainMenu sit on the menu bar and get no
' icon column. Every other item gets a 24-pixel column for its icon or check mark. Colours,
' ImageList and OwnerForm are read on every paint.
Option Strict On
Imports System.Collections.Generic

Namespace Global.DotNetWidgets

    ''' <summary>
    ''' Draws the menu items given to SetDrawSpecial itself, in the colours of its Colours set,
    ''' with the icon that SetImageIndex gave each item from ImageList.
    ''' </summary>
    Public Class DotNetMenuProvider

        ''' <summary>
        ''' Background and highlight colours of the drawn items; the highlight's border and the
        ''' icon column are worked out from the highlight base colour.
        ''' </summary>
        Public Class MenuColours
            Public Background As Color = SystemColors.Menu
            Public Highlight As Color = SystemColors.Highlight
            Public HighlightBorder As Color = SystemColors.Highlight
            Public IconColumn As Color = SystemColors.Control

            Public Sub SetHighlightColourBase(ByVal c As Color)
                If c.IsEmpty Then Return
                HighlightBorder = c
                ' Moves each channel two thirds of the way toward white, using integer division. A
                ' base of (0, 120, 215) gives 0+170, 120+90 and 215+26, which is (170, 210, 241).
                ' The base itself becomes the border, and an empty colour changes nothing.
                Highlight = Color.FromArgb(c.R + (255 - c.R) * 2 \ 3, c.G + (255 - c.G) * 2 \ 3, c.B + (255 - c.B) * 2 \ 3)
            End Sub

            Public Sub SetBackgroundColour(ByVal c As Color)
                If c.IsEmpty Then Return
                Background = c
                ' Darkens each channel by a sixteenth, rounding down, so the icon column stands
                ' just off the background: 240 becomes 240*15\16 = 225.
                IconColumn = Color.FromArgb(c.R * 15 \ 16, c.G * 15 \ 16, c.B * 15 \ 16)
            End Sub
        End Class

        Private Const IconWidth As Integer = 24
        Public OwnerForm As Form
        Public ReadOnly Colours As New MenuColours
        Public ReadOnly ImageList As New ImageList
        Private ReadOnly ImageIndexes As New Dictionary(Of MenuItem, Integer)

        Public Sub SetDrawSpecial(ByVal item As MenuItem, ByVal value As Boolean)
            ' Removing first means repeated calls never attach the handlers twice. Removing a
            ' handler that is not attached does nothing.
            RemoveHandler item.MeasureItem, AddressOf MeasureItem
            RemoveHandler item.DrawItem, AddressOf DrawItem
            item.OwnerDraw = value
            If value Then
                AddHandler item.MeasureItem, AddressOf MeasureItem
                AddHandler item.DrawItem, AddressOf DrawItem
            End If
        End Sub

        ''' <summary>
        ''' A later call replaces the item's earlier index. DrawItem treats an index at or beyond
        ''' the image count as no image.
        ''' </summary>
        Public Sub SetImageIndex(ByVal item As MenuItem, ByVal index As Integer)
            ImageIndexes(item) = index
        End Sub

        Private Function MenuFont() As Font
            If OwnerForm IsNot Nothing Then Return OwnerForm.Font
            Return SystemInformation.MenuFont
        End Function

        Private Shared Function IsTopLevel(ByVal item As MenuItem) As Boolean
            Return TypeOf item.Parent Is MainMenu
        End Function

        Private Shared Function ItemText(ByVal item As MenuItem) As String
            If item.ShowShortcut AndAlso item.Shortcut <> Shortcut.None Then
                Return item.Text & vbTab & New KeysConverter().ConvertToString(CType(item.Shortcut, Keys))
            End If
            Return item.Text
        End Function

        Private Sub MeasureItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            If item.Text = "-" Then
                e.ItemHeight = 5
                e.ItemWidth = 10
                Return
            End If
            ' Tabs are measured as six spaces, because this MeasureString call has no tab stops to
            ' expand them.
            Dim size As SizeF = e.Graphics.MeasureString(ItemText(item).Replace(vbTab, "      "), MenuFont())
            If IsTopLevel(item) Then
                e.ItemWidth = CInt(size.Width)
                e.ItemHeight = CInt(size.Height) + 4
            Else
                ' Leaves room for the icon column plus 16 pixels. Height is at least 16 plus 6, so
                ' a 13-pixel line of text still gets 22 pixels, enough for a 16-pixel icon or
                ' check mark.
                e.ItemWidth = CInt(size.Width) + IconWidth + 16
                e.ItemHeight = Math.Max(CInt(size.Height), 16) + 6
            End If
        End Sub

        Private Sub DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            ' Mono asks for hidden items too; they take no room and draw nothing.
            If Not item.Visible Then Return
            Dim g As Graphics = e.Graphics
            Dim bounds As Rectangle = e.Bounds
            ' HotLight counts as selected, so hot-tracked items on the menu bar are highlighted
            ' too.
            Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected OrElse
                                      (e.State And DrawItemState.HotLight) = DrawItemState.HotLight
            Dim top As Boolean = IsTopLevel(item)

            ' Painted over the whole bounds first, so the column, highlight and text all draw over
            ' one uniform background.
            Using back As New SolidBrush(Colours.Background)
                g.FillRectangle(back, bounds)
            End Using
            If Not top Then
                Using column As New SolidBrush(Colours.IconColumn)
                    g.FillRectangle(column, bounds.Left, bounds.Top, IconWidth, bounds.Height)
                End Using
            End If

            If item.Text = "-" Then
                Using pen As New Pen(ControlPaint.Dark(Colours.Background))
                    g.DrawLine(pen, bounds.Left + IconWidth + 2, bounds.Top + 2, bounds.Right, bounds.Top + 2)
                End Using
                Return
            End If

            If selected AndAlso item.Enabled Then
                ' One pixel smaller because DrawRectangle paints the right and bottom edges one
                ' pixel past the width and height, which would fall outside the bounds.
                Dim box As New Rectangle(bounds.Left, bounds.Top, bounds.Width - 1, bounds.Height - 1)
                Using fill As New SolidBrush(Colours.Highlight), border As New Pen(Colours.HighlightBorder)
                    g.FillRectangle(fill, box)
                    g.DrawRectangle(border, box)
                End Using
            End If

            Dim index As Integer
            If Not top AndAlso ImageIndexes.TryGetValue(item, index) AndAlso index < ImageList.Images.Count Then
                ' Centres the image vertically: a 22-pixel item with 16-pixel images puts it 3
                ' pixels below the top.
                Dim y As Integer = bounds.Top + (bounds.Height - ImageList.ImageSize.Height) \ 2
                If item.Enabled Then
                    ImageList.Draw(g, bounds.Left + 4, y, index)
                Else
                    ControlPaint.DrawImageDisabled(g, ImageList.Images(index), bounds.Left + 4, y, Colours.Background)
                End If
            ElseIf Not top AndAlso item.Checked Then
                ControlPaint.DrawMenuGlyph(g, bounds.Left + 4, bounds.Top + (bounds.Height - 16) \ 2, 16, 16, MenuGlyph.Checkmark)
            End If

            Dim textColor As Color = If(item.Enabled, SystemColors.MenuText, SystemColors.GrayText)
            Dim format As New StringFormat()
            format.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
            format.LineAlignment = StringAlignment.Center
            ' The first tab stop, 60 pixels from where the text starts, is where the shortcut text
            ' that ItemText appends after the tab begins.
            format.SetTabStops(0, New Single() {60})
            Dim textBounds As New RectangleF(bounds.Left + If(top, 2, IconWidth + 6), bounds.Top, bounds.Width, bounds.Height)
            Using brush As New SolidBrush(textColor)
                g.DrawString(ItemText(item), MenuFont(), brush, textBounds, format)
            End Using
        End Sub

    End Class

End Namespace
