Imports System.Windows.Forms
''' <summary>
''' Moves a control towards a target position in fixed steps on each Windows Forms timer tick, then
''' places it exactly and calls an optional callback. Public fields hold a reusable setup for the
''' parameterless Draw, and the other Draw takes its values as arguments. Either way the values are
''' copied into private working fields read by the tick handler and Finish, so changing the public
''' fields during a slide has no effect. A Draw call made while a slide is running is ignored.
''' </summary>
Public Class SlideOperator

    Private WithEvents Time As Timer
    Public Control As Control
    Public Delegate Sub OnArriveDelegate(ByVal ctrl As Control)
    Public Interval, SlideTop, SlideLeft, StepTop, StepLeft As Integer
    Public OnArrive As OnArriveDelegate

    Private _Control As Control
    Private _Interval, _SlideTop, _SlideLeft, _StepTop, _StepLeft As Integer
    Private _OnArrive As OnArriveDelegate

    ''' <summary>
    ''' True when no slide is running, that is, when the timer is stopped.
    ''' </summary>
    Public ReadOnly Property IsReady() As Boolean
        Get
            Return Not Time.Enabled
        End Get
    End Property

    Public Sub New()
        Time = New Timer()
    End Sub

    Public Sub New(ByVal ctrl As Control, ByVal topTo As Integer, ByVal leftTo As Integer, ByVal topStep As Integer, ByVal leftStep As Integer, ByVal speed As Integer, Optional ByVal arriveCallback As OnArriveDelegate = Nothing)
        Me.New()
        Interval = speed
        Control = ctrl
        SlideTop = topTo
        SlideLeft = leftTo
        StepTop = topStep
        StepLeft = leftStep
        Me.OnArrive = arriveCallback
    End Sub

    Public Sub Draw(ByVal ctrl As Control, ByVal topTo As Integer, ByVal leftTo As Integer, ByVal topStep As Integer, ByVal leftStep As Integer, ByVal speed As Integer, Optional ByVal arriveCallback As OnArriveDelegate = Nothing)
        If Time.Enabled Then Exit Sub
        _Control = ctrl
        _SlideTop = topTo
        _SlideLeft = leftTo
        _StepTop = topStep
        _StepLeft = leftStep
        _Interval = speed
        _OnArrive = arriveCallback
        PerformSliding()
    End Sub

    Public Sub Draw()
        If Time.Enabled Then Exit Sub
        ' This overload refuses to start when any target or step is zero, so a target of 0 on
        ' either axis needs the other overload.
        If Control Is Nothing Or SlideTop = 0 Or SlideLeft = 0 Or StepTop = 0 Or StepLeft = 0 Then Exit Sub

        _Control = Control
        _SlideTop = SlideTop
        _SlideLeft = SlideLeft
        _StepTop = StepTop
        _StepLeft = StepLeft
        _Interval = Interval
        _OnArrive = OnArrive
        PerformSliding()
    End Sub

    Public Sub Finish()
        If _Control Is Nothing Then Exit Sub
        _Control.Left = _SlideLeft
        _Control.Top = _SlideTop
        Time.Stop()
        Time.Enabled = False
        If Not _OnArrive Is Nothing Then _OnArrive(_Control)
    End Sub

    Private Sub PerformSliding()
        ' The interval is in milliseconds and must be at least 1 for the timer.
        Time.Interval = _Interval
        Time.Enabled = True
        Time.Start()
    End Sub

    Private Sub OnTimeTick(ByVal sender As Object, ByVal e As EventArgs) Handles Time.Tick
        ' Arrival is detected on the tick after the last step, and only then do Finish and the
        ' callback run.
        If _Control.Top = _SlideTop And _Control.Left = _SlideLeft Then
            Me.Finish()
            Exit Sub
        End If

        If _Control.Top <> _SlideTop Then
            ' Snaps to the target when less than one step remains, e.g. from Top 0 to 25 with step
            ' 10 it goes 10, 20, then 25; the step is added unchanged, so its sign must point
            ' towards the target.
            If Math.Abs(_Control.Top - _SlideTop) < Math.Abs(_StepTop) Or _StepTop = 0 Then
                _Control.Top = _SlideTop
            Else
                _Control.Top += _StepTop
            End If
        End If

        If _Control.Left <> _SlideLeft Then
            If Math.Abs(_Control.Left - _SlideLeft) < Math.Abs(_StepLeft) Or _StepLeft = 0 Then
                _Control.Left = _SlideLeft
            Else
                _Control.Left += _StepLeft
            End If
        End If
    End Sub
End Class
