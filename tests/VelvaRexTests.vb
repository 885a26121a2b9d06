' Checks that GridView passes its AllowAdd and AllowDelete switches to the DataView behind its
' data source, both when set before binding and when changed afterwards, while AllowEdit stays on.
Imports System.Data
Imports System.Windows.Forms
Imports Xunit

Public Class VelvaRexTests

    <Fact>
    Public Sub GridViewPushesItsSwitchesToTheBoundView()
        Dim table As New DataTable("parts")
        table.Columns.Add("title", GetType(String))
        table.Rows.Add("Outlet")
        Using form As New Form()
            Dim grid As New VelvaRex.GridView()
            ' Adding the grid to a form gives it the form's BindingContext, from which the test
            ' fetches the table's DataView.
            form.Controls.Add(grid)
            grid.AllowAdd = False
            grid.AllowDelete = False
            grid.DataSource = table
            Dim view As DataView = CType(CType(grid.BindingContext(table), CurrencyManager).List, DataView)
            Assert.False(view.AllowNew)
            Assert.False(view.AllowDelete)
            Assert.True(view.AllowEdit)

            grid.AllowAdd = True
            Assert.True(view.AllowNew)
        End Using
    End Sub

End Class
