Imports System.Windows.Forms
Imports System.Data

''' <summary>
''' Combo box that reads and selects items by the string form of their value-member column.
''' </summary>
Public Class BComboBox : Inherits ComboBox

    Public Property SelectedId() As String
        Get
            If SelectedValue Is Nothing Then
                Return ""
            Else
                Return SelectedValue.ToString
            End If
        End Get
        Set(ByVal id As String)
            ' Items must be DataRowView rows, as when bound to a DataTable or DataView, or the
            ' cast fails; the first row whose value-member text equals id is selected. An
            ' unmatched non-empty id leaves the selection unchanged, and an empty id clears it.
            Dim i As Integer
            Dim row As DataRow
            For i = 0 To Me.Items.Count - 1
                row = CType(Me.Items(i), DataRowView).Row
                If row(Me.ValueMember).ToString = id Then
                    Me.SelectedIndex = i
                    Exit Property
                End If
            Next

            If id = "" Then
                Me.SelectedIndex = -1
            End If
        End Set
    End Property

End Class
