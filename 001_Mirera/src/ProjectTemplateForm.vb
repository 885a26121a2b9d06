' A page control holding a parts DataTable and a Hashtable of part check states.
Partial Public Class ProjectTemplateForm
    Inherits PageControl

    Private PartsTable As DataTable
    Private PartsCheckState As Hashtable

End Class
