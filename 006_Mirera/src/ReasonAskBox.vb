Public Class ReasonAskBox

    Inherits BForm

    ''' <summary>
    ''' Values for the constructor's buttons argument: dlgOptYESNO shows two buttons, Yes and No.
    ''' </summary>
    Public Enum DialogOptions
        dlgOptYESNO = 2
    End Enum

    ''' <summary>
    ''' Used by the designer and by the other constructor; on its own it leaves every button's Tag
    ''' empty, so Clicked stays 0 whichever button is pressed.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' The buttons count picks which buttons show: 0 or 1 shows only btSecond, 2 shows btSecond and
    ''' btThird, 3 shows the first three, and any other value, negatives included, shows all four.
    ''' For example, buttons=2 makes button1 Tag 1 with DialogResult Yes and button2 Tag 2 with
    ''' DialogResult No.
    ''' </summary>
    Public Sub New(ByVal text As String, Optional ByVal title As String = "", Optional ByVal caption As String = "", Optional ByVal buttons As Integer = 1, Optional ByVal button1 As String = "Yes", Optional ByVal button2 As String = "No", Optional ByVal button3 As String = "Cancel", Optional ByVal button4 As String = "Help")
        Me.New()

        Me.Text = title
        lbText.Text = text
        lbCaption.Text = caption
        Select Case buttons
            Case 0, 1 'One button
                btSecond.Visible = True
                btSecond.Tag = 1
                btSecond.Text = button1
                btSecond.DialogResult = DialogResult.Yes
                btFirst.Visible = False
                btThird.Visible = False
                btFourth.Visible = False
            Case 2
                btSecond.Visible = True
                btSecond.Text = button1
                btSecond.Tag = 1
                btSecond.DialogResult = DialogResult.Yes
                btThird.Visible = True
                btThird.Text = button2
                btThird.Tag = 2
                btThird.DialogResult = DialogResult.No
                btFirst.Visible = False
                btFourth.Visible = False
            ' With three or four buttons the DialogResults stay as InitializeComponent set them:
            ' Yes, No, Ignore and Abort, from left to right.
            Case 3
                btFirst.Visible = True
                btFirst.Text = button1
                btFirst.Tag = 1
                btSecond.Visible = True
                btSecond.Text = button2
                btSecond.Tag = 2
                btThird.Visible = True
                btThird.Text = button3
                btThird.Tag = 3
                btFourth.Visible = False
            Case Else
                btFirst.Visible = True
                btFirst.Text = button1
                btFirst.Tag = 1
                btSecond.Visible = True
                btSecond.Text = button2
                btSecond.Tag = 2
                btThird.Visible = True
                btThird.Text = button3
                btThird.Tag = 3
                btFourth.Visible = True
                btFourth.Text = button4
                btFourth.Tag = 4
        End Select
    End Sub

    ''' <summary>
    ''' Stays 0 until a tagged button is clicked, so closing the window another way leaves 0.
    ''' </summary>
    Private intClicked As Integer
    Public ReadOnly Property Clicked() As Integer
        Get
            Return intClicked
        End Get
    End Property

    Public ReadOnly Property Reason() As String
        Get
            ' The text typed in the multiline box, with no check, so it may be empty.
            Return tbText.Text
        End Get
    End Property
    Private Sub button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFourth.Click, btFirst.Click, btThird.Click, btSecond.Click
        ' Tag holds the 1-based number the constructor gave the button, so Clicked reports that
        ' number, not the button's label.
        If TypeOf sender Is Control AndAlso CType(sender, Control).Tag IsNot Nothing Then
            intClicked = CInt(CType(sender, Control).Tag)
        End If
    End Sub
End Class
