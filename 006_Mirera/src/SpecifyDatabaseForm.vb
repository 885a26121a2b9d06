''' <summary>
''' Summary description for SpecifyDatabaseForm.
''' </summary>
Partial Public Class SpecifyDatabaseForm

	Public Sub New()
		MyBase.New()

		InitializeComponent()
		' The configured path feeds both the message and the read-only text box, so pressing Save
		' without browsing keeps the same path.
		lbText.Text = "The following database is currently unavailable, or you need permissions to view its data: '" & Config("MainDatabaseFile") & "'. Please locate the database you would like to open below."
		tbDBPath.Text = Config("MainDatabaseFile")

		' Cancel is the default result, so any close other than Save reports Cancel and leaves
		' Config unchanged.
		Me.DialogResult = DialogResult.Cancel
	End Sub

	Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
		Me.DialogResult = DialogResult.OK
		Config("MainDatabaseFile") = Me.tbDBPath.Text
		Me.Close()
	End Sub

	Private Sub btDBBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDBBrowse.Click
		fdOpen.ShowDialog(Me)
	End Sub

	''' <summary>
	''' FileOk fires only when a file is confirmed, so a cancelled browse keeps the previous path.
	''' </summary>
	Private Sub OnFileChosen(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fdOpen.FileOk
		tbDBPath.Text = fdOpen.FileName
	End Sub

End Class
