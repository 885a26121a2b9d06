Imports DotNetWidgets
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data

''' <summary>
''' Keeps the save button disabled until something it watches changes: WatchChanges hooks a
''' DataTable's ColumnChanged and RowDeleted events and the TextChanged events of given controls,
''' plus SelectedIndexChanged for combo boxes, and each handler can switch the button on. A column
''' edit enables it at once, or only for listed column names. A row deletion enables it only while
''' the table still reports pending changes. SuspendWatch and ResumeWatch toggle the shared IsActive
''' flag, so loading data into the watched sources leaves the button alone, and both calls leave it
''' disabled.
''' </summary>
Public Class BButtonSave : Inherits BButton
    Private WatchColumnNames() As String
    Private WatchControls() As Control
    Private IsActive As Boolean = True
    ''' <summary>
    ''' DataRowState.Unchanged serves as "no filter", and the row handler then asks GetChanges for
    ''' every kind of change.
    ''' </summary>
    Private WatchedRowState As DataRowState

    Public Sub New()
        Me.Image = Skin.GetImage("Controls", "ButtonSave", "", "")
    End Sub


    Public Sub SuspendWatch()
        Me.Enabled = False
        IsActive = False
    End Sub

    Public Sub ResumeWatch()
        ' Resuming does not enable the button; it stays off until the next watched change arrives.
        Me.Enabled = False
        IsActive = True
    End Sub

    Public Sub WatchChanges(Optional ByVal ctrls() As Control = Nothing, Optional ByVal table As DataTable = Nothing, Optional ByVal columnNames() As String = Nothing, Optional ByVal watchRowState As DataRowState = DataRowState.Unchanged)
        If Not table Is Nothing Then
            ' Removing each handler before adding it keeps one subscription per source, so calling
            ' WatchChanges again for the same table or controls does not make the handlers run
            ' twice.
            RemoveHandler table.ColumnChanged, AddressOf DataTable_ColumnChanged
            AddHandler table.ColumnChanged, AddressOf DataTable_ColumnChanged
            RemoveHandler table.RowDeleted, AddressOf DataTable_RowChanged
            AddHandler table.RowDeleted, AddressOf DataTable_RowChanged
            WatchedRowState = watchRowState
            Me.Enabled = False
        End If

        If Not ctrls Is Nothing Then
            Dim ctrl As Control
            For Each ctrl In ctrls
                If TypeOf ctrl Is ComboBox Then
                    RemoveHandler CType(ctrl, ComboBox).SelectedIndexChanged, AddressOf Control_TextChanged
                    AddHandler CType(ctrl, ComboBox).SelectedIndexChanged, AddressOf Control_TextChanged
                End If
                RemoveHandler ctrl.TextChanged, AddressOf Control_TextChanged
                AddHandler ctrl.TextChanged, AddressOf Control_TextChanged
            Next
            Me.Enabled = False
        End If

        ' Passing Nothing keeps the column list set earlier; this method can replace the list but
        ' never clear it.
        If Not columnNames Is Nothing Then Me.WatchColumnNames = columnNames
    End Sub

    Private Sub DataTable_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        If Me.IsActive Then
            Dim changedTable As DataTable
            If WatchedRowState = DataRowState.Unchanged Then
                changedTable = CType(sender, DataTable).GetChanges
            Else
                changedTable = CType(sender, DataTable).GetChanges(WatchedRowState)
            End If

            ' GetChanges returns Nothing when nothing is pending, so after a deletion the button
            ' is on only while at least one change of the watched kind remains.
            Me.Enabled = (Not changedTable Is Nothing)
        End If
    End Sub

    Private Sub DataTable_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        If Me.IsActive Then
            ' Without a column list any column edit enables the button; with one, only an exact
            ' name match does.
            If Not Me.WatchColumnNames Is Nothing Then
                Dim col As String
                For Each col In Me.WatchColumnNames
                    If e.Column.ColumnName = col Then
                        Me.Enabled = True
                        Exit For
                    End If
                Next
            Else
                Me.Enabled = True
            End If
        End If
    End Sub

    Private Sub Control_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.IsActive Then Me.Enabled = True
    End Sub
End Class

Public Class BButtonDel : Inherits BButton
    Public Sub New()
        Me.Image = Skin.GetImage("Controls", "ButtonDelete", "", "")
    End Sub
End Class

Public Class BButtonEdit : Inherits BButton
    Public Sub New()
        Me.Image = Skin.GetImage("Controls", "ButtonEdit", "", "")
    End Sub
End Class

Public Class BButtonUp : Inherits BButton
    Public Sub New()
        Me.Image = Skin.GetImage("Controls", "ButtonMoveUp", "", "")
    End Sub
End Class

Public Class BButtonDown : Inherits BButton
    Public Sub New()
        Me.Image = Skin.GetImage("Controls", "ButtonMoveDown", "", "")
    End Sub
End Class

Public Class BButtonViewReport : Inherits BButton
    Public Sub New()
        Me.Image = Skin.GetImage("Controls", "ButtonViewReport", "", "")
    End Sub
End Class

Public Class BButtonCloseViewer : Inherits BButton
    Public Sub New()
        Me.Image = Skin.GetImage("Controls", "ButtonCloseViewer", "", "")
    End Sub
End Class

Public Class BButtonRefresh : Inherits BButton
    Public Sub New()
        Me.Image = Skin.GetImage("Controls", "ButtonRefresh", "", "")
    End Sub
End Class

Public Class BButtonDuplicate : Inherits BButton
    Public Sub New()
        Me.Image = Skin.GetImage("Controls", "ButtonDuplicate", "", "")
    End Sub
End Class
