Public Class BMoneyTextBox

    Inherits TextBox

    ''' <summary>
    ''' _Text holds the trimmed text the user typed; the visible text is its formatted currency
    ''' form.
    ''' </summary>
    Private _Text As String = "", _RoundBound As Integer
    Private IsEditing As Boolean


    Public Sub New()
        MyBase.New()
        Me.BackColor = Color.White

        Me.TextAlign = HorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' While focused, the box shows the raw entry with a leading space, so it is edited without
    ''' currency symbols.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)

        IsEditing = True

        MyBase.Text = " " & _Text

        IsEditing = False

        MyBase.OnGotFocus(e)

    End Sub

    ''' <summary>
    ''' On leaving, the typed text is saved and replaced by its rounded currency form, e.g. 1234.56
    ''' with RoundBound 10 shows $1,230.00 under US settings.
    ''' </summary>
    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        IsEditing = True

        _Text = MyBase.Text.Trim

        MyBase.Text = Mirera.Formats.MoneyToString( _
                    Formats.StringToRoundedMoney(_Text, 0, _RoundBound))

        IsEditing = False

        MyBase.OnLostFocus(e)
    End Sub

    ''' <summary>
    ''' TextChanged is raised only for user typing, not for the control's own display swaps.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        If Not IsEditing Then

            MyBase.OnTextChanged(e)
        End If
    End Sub

    ''' <summary>
    ''' Get returns the raw entry, not the formatted display; Set formats the display immediately.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            If Me.Focused Then Return MyBase.Text.Trim
            Return _Text
        End Get
        Set(ByVal value As String)

            _Text = value.Trim

            IsEditing = True

            MyBase.Text = " " & Formats.MoneyToString( _
                Formats.StringToRoundedMoney(_Text, 0, _RoundBound))

            IsEditing = False
        End Set
    End Property

    Public WriteOnly Property RoundBound() As Integer
        Set(ByVal value As Integer)
            _RoundBound = value

            IsEditing = True

            ' Reassigning Text reformats the display with the new rounding.
            Text = Text

            IsEditing = False
        End Set
    End Property

End Class
