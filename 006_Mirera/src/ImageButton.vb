Imports System.Drawing

''' <summary>
''' A PictureBox whose picture follows State. Normal shows StaticImg, Popped (hovered) shows
''' HoverImg and Pushed shows ActiveImg. If the image for the new state is Nothing, State still
''' changes but the current picture stays on screen.
''' </summary>
Public Class ImageButton : Inherits PictureBox

    ''' <summary>
    ''' The setter also puts the value on the displayed Image, so a newly built button shows its
    ''' static picture straight away.
    ''' </summary>
    Public Overloads Property StaticImg() As Image
        Get
            Return _StaticImg
        End Get
        Set(ByVal value As Image)
            MyBase.Image = value
            _StaticImg = value
        End Set
    End Property
    Private _StaticImg As Image

    Public HoverImg As Image
    Public ActiveImg As Image

    Public Style As Styles
    Public State As States
    Public ClickHandler As EventHandler

    Public Enum States
        Normal = 0
        Pushed = 1
        Popped = 2
    End Enum
    Public Enum Styles
        Push = 0
        Flash = 1
    End Enum

    Public Sub New()

    End Sub

    ''' <summary>
    ''' A style of 0 means Push. The click delegate is only stored here; _MouseClick calls it when
    ''' the control's Click event fires.
    ''' </summary>
    Public Sub New(ByVal staticImg As Image, Optional ByVal hoverImg As Image = Nothing, Optional ByVal activeImg As Image = Nothing, Optional ByVal style As Styles = 0, Optional ByVal click As EventHandler = Nothing)
        Me.StaticImg = staticImg
        Me.HoverImg = hoverImg
        Me.ActiveImg = activeImg
        Me.Style = style
        Me.State = 0
        If click IsNot Nothing Then
            ClickHandler = CType(click, EventHandler)
        End If
    End Sub
    ''' <summary>
    ''' Push, Normalize and Pop all return early when already in the target state, so repeated mouse
    ''' events don't reassign the image.
    ''' </summary>
    Public Sub Push()
        If Me.State = States.Pushed Then
            Return
        End If
        If Not Me.ActiveImg Is Nothing Then
            MyBase.Image = Me.ActiveImg
        End If

        Me.State = States.Pushed
    End Sub
    Public Sub Normalize()
        If Me.State = States.Normal Then
            Return
        End If
        If Not Me.StaticImg Is Nothing Then
            MyBase.Image = Me.StaticImg
        End If

        Me.State = States.Normal
    End Sub
    ''' <summary>
    ''' Hover lights only a Normal button, so a Pushed (active) button keeps its active image when
    ''' the pointer re-enters it.
    ''' </summary>
    Private Sub _MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.MouseEnter
        If Not Me.State = States.Normal Then
            Return
        End If

        Me.Pop()
    End Sub
    Private Sub _MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.MouseLeave
        ' Normalizes when Popped, or when Pushed and the style is Flash. A Pushed Push-style
        ' button therefore stays highlighted after the pointer leaves.
        If ((Not Me.State = States.Popped) And ((Not Me.State = States.Pushed) Or (Not Me.Style = Styles.Flash))) Then
            Return
        End If

        Me.Normalize()
    End Sub
    Private Sub _MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown
        If Not e.Button = MouseButtons.Left Then
            Return
        End If

        Me.Push()
    End Sub
    ''' <summary>
    ''' A Flash button ends every release in Popped, showing the hover image. A Push button returns
    ''' to Normal only when released outside its bounds; a release inside leaves it Pushed.
    ''' </summary>
    Private Sub _MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseUp
        If Me.Style = Styles.Flash Then
            Me.Normalize()
            Me.Pop()
        ElseIf ((Me.Style = Styles.Push) AndAlso ((e.X < 0) Or ((e.X > MyBase.Width))) Or ((e.Y < 0) Or ((e.Y > MyBase.Height)))) Then
            Me.Normalize()
        End If
    End Sub
    Private Sub _MouseClick(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click
        If Me.ClickHandler Is Nothing Then
            Return
        End If

        Me.ClickHandler(sender, e)

    End Sub

    Public Sub Pop()
        If Me.State = States.Popped Then
            Return
        End If
        If Not Me.HoverImg Is Nothing Then
            MyBase.Image = Me.HoverImg
        End If

        Me.State = States.Popped
    End Sub


End Class
