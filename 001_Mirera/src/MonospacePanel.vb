Imports System.Windows.Forms

''' <summary>
''' Panel that lines its children up left to right with a fixed gap.
''' </summary>
Public Class MonospacePanel : Inherits Panel

    Public i As Integer

    Public Property PartType() As Integer
        Get
            Return i
        End Get
        Set(ByVal Value As Integer)
            i = Value
        End Set
    End Property
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Children are placed in Controls order and the first keeps its Left; with space 4 and a first
    ''' child ending at 50, the second starts at 54.
    ''' </summary>
    Public Sub Abjust(ByVal space As Integer)
        Dim c, p As Control
        For Each c In Me.Controls
            If Not p Is Nothing Then
                c.Left = p.Right + space
            End If
            p = c
        Next
    End Sub


End Class
