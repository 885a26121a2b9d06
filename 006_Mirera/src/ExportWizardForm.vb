''' <summary>
''' Exports parts in three steps: the database builds temp_partsForExport, the table is copied into
''' the chosen CSV file, and then the table is dropped. The path box is read-only, so the path comes
''' only from the Browse dialog.
''' </summary>
Public Class ExportWizardForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitInterface()
    End Sub

    Private PartExportWizardTitle As String = "Part Export Wizard"

    Private Sub InitInterface()
        Me.Text = PartExportWizardTitle
        lbWelcome.Text = "Welcome to the " & PartExportWizardTitle & " ..."

        Dim f As Font = Skin.GetFont("General", "Bold Font", "", "")
    End Sub

    Private Function ExportParts() As Boolean
        ' The path is placed inside bracketed names in the export query, so a ']' would end a
        ' bracket early.
        If tbFile.Text.IndexOf("]") >= 0 Then
            MsgBox.Alert("The file path cannot contain the character ']'.", Nothing)
            Return False
        End If

        Cursor.Current = Cursors.WaitCursor

        ' SELECT INTO creates the file, so any existing file is deleted first; the save dialog
        ' does not prompt about overwriting.
        If System.IO.File.Exists(tbFile.Text) Then
            System.IO.File.Delete(tbFile.Text)
        End If

        ' Errors are ignored, since the table may not exist yet.
        Try
            'remove old export table
            DBHandle.GetDataTable("DROP table temp_partsForExport", False, False)
        Catch ex As Exception

        End Try

        Try
            'create export table
            DBHandle.GetDataTable("EXECUTE export_parts", False, False)
        Catch ex As Exception
            MsgBox.Alert("The system couldn't export data: " & ex.Message, Nothing)
            Cursor.Current = Cursors.Default
            Return False
        End Try

        ' The directory and the file name go in separately: for C:\out\parts.csv, DATABASE=C:\out
        ' and the table is [parts.csv]; HDR=YES writes the column names.
        Try
            'write table data to CSV file
            DBHandle.GetDataTable("SELECT * INTO [Text;FMT=Delimited;HDR=YES;MAXSCANROWS=200;DATABASE=" & _
                      System.IO.Path.GetDirectoryName(tbFile.Text) & "].[" & System.IO.Path.GetFileName(tbFile.Text) & "] FROM temp_partsForExport", False, False)
        Catch ex As Exception
            MsgBox.Alert("Cannot connect to CSV file: " & ex.Message, Nothing)
            Cursor.Current = Cursors.Default
            Return False
        End Try

        ' A failed drop is ignored, and the export still reports success.
        Try
            'remove export table
            DBHandle.GetDataTable("DROP table temp_partsForExport", False, False)
        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.Default
        Return True
    End Function

    Private Sub bnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnExport.Click
        ' This is a string comparison, so any non-empty path passes; the form closes only when the
        ' export succeeds.
        If tbFile.Text > "" Then
            If ExportParts() Then
                MsgBox.Inform("Parts export completed successfully.", Nothing)
                Me.Close()
            End If
        Else
            MsgBox.Alert("Specify destination CSV file.", Nothing)
        End If
    End Sub

    Private Sub bnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnBrowse.Click
        dlgSave.FileName = "parts.csv"
        If dlgSave.ShowDialog() = DialogResult.OK Then
            tbFile.Text = dlgSave.FileName
        End If
    End Sub

    ''' <summary>
    ''' Esc also triggers this button, since it is the form's CancelButton.
    ''' </summary>
    Private Sub bnCancelRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCancelRestore.Click
        Me.Close()
    End Sub
End Class
