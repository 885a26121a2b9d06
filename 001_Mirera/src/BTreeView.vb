''' <summary>
''' Adds nothing to TreeView; it behaves exactly like a standard TreeView.
''' </summary>
Public Class BTreeView
    Inherits TreeView


End Class
