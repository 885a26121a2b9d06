Imports System.Drawing
Imports System.Windows.Forms
''' <summary>
''' Picture box acting as a three-state image button, where Normal shows the static image, Popped
''' the hover image and Pushed the active image. Mouse enter pops a normal button and a left mouse
''' down pushes it. On mouse up, Flash style returns to the hover look at once, while Push style
''' stays pressed until the pointer is released outside or a caller calls Normalize. Clicks are
''' passed on to ClickHandler.
''' </summary>
Public Class ImageButton : Inherits PictureBox
    Private _StaticImg As Image
    Public HoverImg, ActiveImg As Image
    Public Style As Styles
    Public ClickHandler As EventHandler
    Public State As States
    Public Enum Styles
        Push
        Flash
    End Enum
    Public Enum States
        Normal
        Pushed
        Popped
    End Enum

    Public Property StaticImg() As Image
        Get
            Return _StaticImg
        End Get
        Set(ByVal Value As Image)
            Me.Image = Value
            _StaticImg = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal staticImage As Image, Optional ByVal hoverImage As Image = Nothing, Optional ByVal activeImage As Image = Nothing, Optional ByVal buttonStyle As Styles = Styles.Push, Optional ByVal clickAction As EventHandler = Nothing)
        MyBase.New()
        Me.StaticImg = staticImage
        Me.HoverImg = hoverImage
        Me.ActiveImg = activeImage
        Me.Style = buttonStyle
        Me.State = States.Normal
        If Not clickAction Is Nothing Then Me.ClickHandler = clickAction
    End Sub

    ''' <summary>
    ''' Each state change exits early when the button is already in that state, and it swaps the
    ''' image only if that image exists, but it records the new state either way.
    ''' </summary>
    Public Sub Push()
        If State = States.Pushed Then Exit Sub

        If Not ActiveImg Is Nothing Then Me.Image = ActiveImg
        State = States.Pushed
    End Sub

    Public Sub Normalize()
        If State = States.Normal Then Exit Sub

        If Not StaticImg Is Nothing Then Me.Image = StaticImg
        State = States.Normal
    End Sub
    Public Sub Pop()
        If State = States.Popped Then Exit Sub

        If Not HoverImg Is Nothing Then Me.Image = HoverImg
        State = States.Popped
    End Sub

    Private Sub _MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
        ' Only a normal button pops, so a pressed Push-style button keeps its active image while
        ' hovered.
        If State = States.Normal Then Pop()
    End Sub

    Private Sub _MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        If State = States.Popped Or (State = States.Pushed And Style = Styles.Flash) Then Normalize()
    End Sub

    Private Sub _MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then Push()
    End Sub

    Private Sub _MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        If Style = Styles.Flash Then
            Normalize()
            Pop()
        ElseIf Style = Styles.Push Then
            ' Released outside the bounds, a Push-style press is undone; released inside, the
            ' button stays pushed.
            If e.X < 0 Or e.X > Width Or e.Y < 0 Or e.Y > Height Then Normalize()
        End If
    End Sub

    Private Sub _MouseClick(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        If Not ClickHandler Is Nothing Then ClickHandler.Invoke(sender, e)
    End Sub
End Class
