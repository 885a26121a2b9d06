Public Class BMainForm
    Inherits Form

    Public Sub New()
        MyBase.New()
        AutoScroll = False
        AutoScale = False
        If Not Globals.IsDesignMode Then
            SetTitle()
            Me.ForeColor = Skin.GetColor("General", "TextColor", "", "")
            Me.BackColor = Skin.GetColor("General", "BackColor", "", "")
        End If

        'set appearance properties here.
        Me.Font = New Font("Arial", 9.75!, FontStyle.Regular, GraphicsUnit.Point)
    End Sub

    ''' <summary>
    ''' Outside design mode the skin font replaces any font assigned, including the Arial set in the
    ''' constructor.
    ''' </summary>
    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        If Not Globals.IsDesignMode Then
            Me.Font = Skin.GetFont("General", "Font", "", "")
        End If
        MyBase.OnFontChanged(e)
    End Sub

    ''' <summary>
    ''' Always shows the application name, adding " - customer &gt; project" only when both names
    ''' are non-empty; Nothing counts as empty in Visual Basic string comparison.
    ''' </summary>
    Public Sub SetTitle()
        Me.Text = Globals.AppName
        If CurrentState.CustomerName > "" And CurrentState.ProjectName > "" Then
            Me.Text &= " - " & CurrentState.CustomerName & " > " & CurrentState.ProjectName
        End If

    End Sub
   
End Class
