Public Class AppMenu

  ''' <summary>
  ''' Shared by every AppMenu instance, so one provider serves all menus.
  ''' </summary>
  Public Shared MenuProvider As DotNetWidgets.DotNetMenuProvider

  ''' <summary>
  ''' Built empty by the constructor. WithEvents lets this class handle its events.
  ''' </summary>
  Public WithEvents Menu As MainMenu

  Public Sub New(ByVal mdi As Boolean)
    Me.Menu = New MainMenu()

  End Sub

  Private Sub SetIcons(ByVal m As Menu, ByVal level As Integer, Optional ByVal s1 As String = "Application Menu", Optional ByVal s2 As String = "", _
    Optional ByVal s3 As String = "", Optional ByVal s4 As String = "")

  End Sub


End Class
