Imports System.Windows.Forms.Cursor
''' <summary>
''' Moves a control toward a target Top/Left by fixed steps on each timer tick. When it arrives it
''' stops the timer and calls OnArrive with the control.
''' </summary>
Public Class SlideOperator

    Public Sub New()
        '--------------
        Time = New Timer

    End Sub

    Private WithEvents Time As Timer


    Delegate Sub OnArriveDelegate(ctrl As Control)

    ''' <summary>
    ''' True while no slide is running; both Draw overloads ignore calls made while the timer is
    ''' enabled.
    ''' </summary>
    Public ReadOnly Property IsReady() As Boolean
        Get
            Return Not Time.Enabled
        End Get
    End Property


#Region "Sliding"

    ''' <summary>
    ''' Only fills the public fields and the timer interval; nothing moves until the parameterless
    ''' Draw is called.
    ''' </summary>
    Public Sub New(ctrl As Control, topTo As Integer, leftTo As Integer, topStep As Integer, leftStep As Integer, speed As Integer, Optional ByVal onArrive As OnArriveDelegate = Nothing)
        '--------------------
        Me.New()
        Time.Interval = speed
        Interval = speed
        Control = ctrl
        SlideTop = topTo
        SlideLeft = leftTo
        StepTop = topStep
        StepLeft = leftStep
        Me.OnArrive = onArrive

    End Sub
    ''' <summary>
    ''' Copies the arguments into the private fields that the tick reads, so later edits to the
    ''' public fields don't disturb a running slide. Unlike the other overload it accepts zero
    ''' values, and a zero step snaps that axis to its target on the first tick.
    ''' </summary>
    Public Sub Draw(ctrl As Control, topTo As Integer, leftTo As Integer, topStep As Integer, leftStep As Integer, speed As Integer, Optional ByVal onArrive As OnArriveDelegate = Nothing)
        '--------------------
        If Time.Enabled Then
            Return
        End If

        _Control = ctrl
        _SlideTop = topTo
        _SlideLeft = leftTo
        _StepTop = topStep
        _StepLeft = leftStep
        _Interval = speed
        _OnArrive = onArrive

        PerformSliding()

    End Sub
    Public Sub Draw()
        '------------
        If Me.Time.Enabled Then
            Return
        End If
        ' A zero target or a zero step in the public fields makes this overload do nothing.
        If ((Me.Control Is Nothing) Or (Me.SlideTop = 0) Or (Me.SlideLeft = 0) Or (Me.StepTop = 0) Or (Me.StepLeft = 0)) Then

            Return

        End If


        _Control = Control
        _SlideTop = SlideTop
        _SlideLeft = SlideLeft
        _StepTop = StepTop
        _StepLeft = StepLeft
        _Interval = Interval
        _OnArrive = OnArrive

        PerformSliding()

    End Sub

    Private Sub PerformSliding()
        '-----------------------
        Time.Interval = _Interval
        Time.Enabled = True
        Time.Start()

    End Sub

    Private Sub OnTimeTick(ByVal sender As Object, ByVal e As EventArgs) Handles Time.Tick
        '-----------------
        If (_Control.Top = _SlideTop) And (_Control.Left = _SlideLeft) Then
            Finish()
            Return
        End If

        If _Control.Top <> _SlideTop Then

            ' Snaps when less than one step remains. Example: Top 100, target 130, step 20 gives
            ' 120 on the first tick, then 10 < 20 snaps it to 130. The step is added with the sign
            ' the caller gave.
            If ((Math.Abs(_Control.Top - _SlideTop) < Math.Abs(_StepTop)) Or _StepTop = 0) Then

                _Control.Top = _SlideTop

            Else

                _Control.Top += _StepTop

            End If

        End If
        If _Control.Left <> _SlideLeft Then

            If ((Math.Abs(_Control.Left - _SlideLeft) < Math.Abs(_StepLeft)) Or _StepLeft = 0) Then

                _Control.Left = _SlideLeft

            Else

                _Control.Left += _StepLeft

            End If

        End If


    End Sub
    ''' <summary>
    ''' Public, so a caller can end a slide at once. It places the control at the target, stops the
    ''' timer and fires OnArrive, and does nothing if no slide was ever started.
    ''' </summary>
    Public Sub Finish()
        '-----------
        If _Control Is Nothing Then
            Return
        End If

        _Control.Left = _SlideLeft
        _Control.Top = _SlideTop


        Time.Stop()
        Time.Enabled = False


        If _OnArrive IsNot Nothing Then

            _OnArrive(_Control)

        End If
    End Sub


    Public Control As Control
    Public Interval As Integer
    Public SlideTop As Integer
    Public SlideLeft As Integer
    Public StepTop As Integer
    Public StepLeft As Integer
    Public OnArrive As OnArriveDelegate


    Private _Control As Control
    Private _Interval As Integer
    Private _SlideTop As Integer
    Private _SlideLeft As Integer
    Private _StepTop As Integer
    Private _StepLeft As Integer
    Private _OnArrive As OnArriveDelegate

#End Region


End Class
