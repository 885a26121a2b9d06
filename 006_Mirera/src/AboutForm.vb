Public Class AboutForm

    ''' <summary>
    ''' Each constructor call overwrites this with the newest instance, so it refers to the last
    ''' About form built.
    ''' </summary>
    Public Shared This As AboutForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        This = Me
        This.Text = "About " & Globals.AppName
        lbVersion.Text = Globals.AppName & " Version " & Globals.VersionNumber
        lbCopy.Text = "© 2007 " & Globals.AppName & ".  All rights reserved."

        ' Either key being empty counts as unregistered; the key is shown only when both are set.
        If Registration.ActKey = "" Or Registration.RegKey = "" Then
            ' Appending to the designer text "Registration Key:" gives "Registration Key: not
            ' registered."
            lbRegKey.Text &= " not registered."
            tbRegKey.Visible = False
        Else
            tbRegKey.Text = Registration.RegKey
        End If
    End Sub

End Class
