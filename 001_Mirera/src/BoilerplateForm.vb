' Declares a list item that carries a record Id and Rank, plus enums selecting the report kind and
' an intro or outro view.
Imports System.Text, Microsoft.VisualBasic, System.Data.OleDb
Partial Public Class BoilerplateForm
    Inherits PageControl

    Private Class UniqueListViewItem
        Inherits ListViewItem
        Public Id As Long
        Public Rank As Long
        Sub New(ByVal id As Long, ByVal rank As Long)
            Me.Id = id
            Me.Rank = rank
        End Sub
    End Class

    Public Enum ReportType
        Preliminary
        Formal
        Subcontractor
    End Enum
    Public Enum ViewTypes
        Intro
        Outro
    End Enum


End Class
