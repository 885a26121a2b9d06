Imports System.Windows.Forms
''' <summary>
''' Data grid whose scaling also multiplies its column-style widths and row-header width by the
''' horizontal factor.
''' </summary>
Public Class BDataGrid : Inherits System.Windows.Forms.DataGrid
    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub ScaleCore(ByVal dx As Single, ByVal dy As Single)
        MyBase.ScaleCore(dx, dy)

        Dim ts As DataGridTableStyle
        Dim col, lastCol As DataGridColumnStyle
        Dim wres As Integer
        For Each ts In Me.TableStyles
            For Each col In ts.GridColumnStyles
                ' Each width is rounded after scaling, e.g. 75 px at dx 1.25 becomes 94.
                col.Width = CInt(Math.Round(col.Width * dx))
                wres += col.Width
                lastCol = col
            Next
        Next
        ' After the loop ts still holds the last table style, so only that style's row-header
        ' width is scaled.
        If Not ts Is Nothing Then
            ts.RowHeaderWidth = CInt(Math.Round(ts.RowHeaderWidth * dx))
            wres += ts.RowHeaderWidth
        End If
        If wres > 0 And wres < Width Then
        End If
    End Sub
End Class
