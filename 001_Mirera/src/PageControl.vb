''' <summary>
''' Base for scrollable pages; Sync, OnShow and OnHide are empty hooks for subclasses to override.
''' </summary>
Public Class PageControl
    Inherits UserControl

    Public Id As Type
    Public IsLoaded As Boolean = False
    Public PersistAs As Type

    Public Sub New()
        MyBase.New()

        Me.AutoScroll = True
        
        'set appearance properties here.
        Me.Font = New Font("Arial", 9.75!, FontStyle.Regular, GraphicsUnit.Point)
    End Sub

    Public Overridable Sub Sync(ByVal message As Navigator.SyncMessage)

    End Sub

    ''' <summary>
    ''' At run time any font assignment, including the Arial set in the constructor, is replaced by
    ''' the skin's general font; the designer keeps Arial.
    ''' </summary>
    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        If Not Globals.IsDesignMode Then
            Me.Font = Skin.GetFont("General", "Font", "", "")
        End If

        MyBase.OnFontChanged(e)
    End Sub

#Region "Load"

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Set before the base call so Load handlers already see IsLoaded as True.
        IsLoaded = True

        MyBase.OnLoad(e)
    End Sub

#End Region

#Region "Show"

    Public Overridable Sub OnShow()

    End Sub

#End Region

#Region "Hide"

    Public Overridable Sub OnHide()

    End Sub

#End Region


End Class
