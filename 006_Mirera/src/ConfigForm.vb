Imports System.IO

Public Class ConfigForm
    Inherits BForm

    ''' <summary>
    ''' Stored in config as "DBBackupOption"; the members keep their default values 0 to 3 in
    ''' declaration order, so reordering them changes what saved settings mean.
    ''' </summary>
    Public Enum DBBackupOptions
        ProgramStarted
        OncePerWeek
        OncePerMonth
        BackupDisabled
    End Enum

    ''' <summary>
    ''' populateBackupOptions runs right after InitializeComponent so the combo has its data source
    ''' before any selection is set; PopulateSkins runs last, after the config values have been
    ''' copied into the controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        populateBackupOptions()
        tbDBPath.Text = Globals.Config.Item("MainDatabaseFile")
        tbDefPath.Text = Globals.Config.Item("DefaultImageFolder")
        tbBackupPath.Text = Globals.Config.Item("DBBackupFolder")
        chAutoDetect.Checked = Globals.Config.Item("AutoDetectResolution")
        PopulateSkins()
    End Sub

    Private Sub populateBackupOptions()
        Dim BackupOptions As New DataTable
        With BackupOptions.Columns
            .AddRange(New DataColumn() {New DataColumn("OptionName"), New DataColumn("OptionId")})
        End With

        Dim f As DataRow
        f = BackupOptions.NewRow
        f.Item("OptionName") = "Every time the program is started"
        f.Item("OptionId") = DBBackupOptions.ProgramStarted
        BackupOptions.Rows.Add(f)

        f = BackupOptions.NewRow
        f.Item("OptionName") = "Once per week"
        f.Item("OptionId") = DBBackupOptions.OncePerWeek
        BackupOptions.Rows.Add(f)

        f = BackupOptions.NewRow
        f.Item("OptionName") = "Once per month"
        f.Item("OptionId") = DBBackupOptions.OncePerMonth
        BackupOptions.Rows.Add(f)

        f = BackupOptions.NewRow
        f.Item("OptionName") = "Disable Auto Backup"
        f.Item("OptionId") = DBBackupOptions.BackupDisabled
        BackupOptions.Rows.Add(f)

        ' DisplayMember and ValueMember are set before DataSource so the combo shows OptionName
        ' and returns OptionId as soon as it binds.
        cbBackupOptions.DisplayMember = "OptionName"
        cbBackupOptions.ValueMember = "OptionId"
        cbBackupOptions.DataSource = BackupOptions

        ' Set after binding so the saved value can be matched against the OptionId column.
        cbBackupOptions.SelectedValue = Globals.Config.Item("DBBackupOption")
    End Sub

    Private Sub PopulateSkins()
        ' GetFiles returns full paths, which the loop shortens in place to bare skin names.
        Dim skinfiles As String() = System.IO.Directory.GetFiles(Globals.Config.Item("SkinFolder"), "*.skin")
        ' Stays -1 when no file matches CurrentSkin, and assigning -1 to SelectedIndex leaves the
        ' combo with no selection.
        Dim CurrentSkinId As Integer = -1

        For i As Integer = 0 To skinfiles.Length - 1

            ' Keeps only the file name, for example "C:\Skins\Blue.skin" becomes "Blue.skin",
            ' which is the form CurrentSkin is compared in.
            skinfiles(i) = System.IO.Path.GetFileName(skinfiles(i))

            If skinfiles(i) = Globals.Config.Item("CurrentSkin") Then
                CurrentSkinId = i
            End If

            ' No backslash is left, so LastIndexOf("\") is -1 and the length reduces to the dot
            ' position: "Blue.skin" gives 4, which yields "Blue".
            skinfiles(i) = skinfiles(i).Substring(0, skinfiles(i).LastIndexOf(".") - skinfiles(i).LastIndexOf("\") - 1)

        Next

        cbSkins.DataSource = skinfiles
        ' The index found in the loop matches the combo index because the array is bound in the
        ' same order.
        cbSkins.SelectedIndex = CurrentSkinId
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        If Globals.Config.Item("MainDatabaseFile") <> tbDBPath.Text Then
            Globals.Config.Item("MainDatabaseFile") = tbDBPath.Text
            MsgBox.Inform("You must restart the application in order for the selected database to take effect", Nothing)
        End If

        Globals.Config.Item("DefaultImageFolder") = tbDefPath.Text

        ' The extension is added back so the comparison and the saved value use the same
        ' "Name.skin" form as PopulateSkins.
        If cbSkins.SelectedItem IsNot Nothing AndAlso Globals.Config.Item("CurrentSkin") <> cbSkins.SelectedItem.ToString & ".skin" Then
            MsgBox.Inform("The new skin will be applied next time you run the application", Nothing)
            Globals.Config.Item("CurrentSkin") = cbSkins.SelectedItem.ToString & ".skin"
        End If

        Globals.Config.Item("AutoDetectResolution") = chAutoDetect.Checked

        Globals.Config.Item("DBBackupOption") = cbBackupOptions.SelectedValue
        Globals.Config.Item("DBBackupFolder") = tbBackupPath.Text

        Globals.Config.Save()

        Me.Close()
    End Sub

    ''' <summary>
    ''' FileOk fires only when the user confirms a file, so cancelling the dialog leaves the path
    ''' unchanged.
    ''' </summary>
    Private Sub OnFileChosen(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fdOpen.FileOk
        tbDBPath.Text = fdOpen.FileName
    End Sub

    Private Sub btDBBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDBBrowse.Click
        fdOpen.ShowDialog(Me)
    End Sub

    Private Sub btDefaultFolderBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDefaultFolderBrowse.Click
        If fbdOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            tbDefPath.Text = fbdOpen.SelectedPath
        End If
    End Sub

    Private Sub btDefaultBackupBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDefaultBackupBrowse.Click
        If fbkOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            tbBackupPath.Text = fbkOpen.SelectedPath
        End If
    End Sub

End Class
