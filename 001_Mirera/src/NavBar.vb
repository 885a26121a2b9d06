''' <summary>
''' An empty type in the Mirera namespace with no members of its own.
''' </summary>
Public Class NavBar

End Class
