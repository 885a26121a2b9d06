''' <summary>
''' Adds nothing to Label; it behaves exactly like a standard Label.
''' </summary>
Public Class BLabel 
    Inherits Label

End Class
