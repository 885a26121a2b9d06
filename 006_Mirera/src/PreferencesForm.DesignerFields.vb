#Region " Imports "


#End Region

Partial Public Class PreferencesForm
    Inherits PageControl


#Region " Form Designer Fields "

#End Region


End Class
