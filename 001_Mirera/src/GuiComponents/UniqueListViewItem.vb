Namespace GuiComponents
Public Class UniqueListViewItem
    Inherits ListViewItem
    ''' <summary>
    ''' Record key kept beside the displayed item, filled by the constructor.
    ''' </summary>
    Public Id As String


    Public Sub New(ByVal id As String)
        MyBase.New()

        Me.Id = id
    End Sub
End Class
End Namespace
