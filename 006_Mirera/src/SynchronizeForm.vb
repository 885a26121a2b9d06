''' <summary>
''' The Synchronize Databases and Create Replica dialog. Its menu items are built hidden, and Jet
''' replication is not to be had here; it holds only what the menu's handlers use.
''' </summary>
Public Class SynchronizeForm
    Inherits BForm

    Public Shared This As SynchronizeForm

    Public Enum ViewTypes
        Synchronize
        Replicate
    End Enum

    Public Sub New(ByVal viewType As ViewTypes)
        MyBase.New()
        This = Me
        Me.Text = IIf(viewType = ViewTypes.Synchronize, "Synchronize Databases", "Create Replica")
    End Sub

End Class
