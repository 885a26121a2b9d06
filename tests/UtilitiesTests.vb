' Drives the program's utility forms through their controls and checks what they leave behind: the
' settings file, the database, backup files and an IIF export. Each test starts with ShowMain and
' works on shared state in Globals and CurrentState, so values such as the last backup path carry
' from one step to the next within a test. Clicks that may raise message boxes or file dialogs are
' wrapped in Dialogs. Its callback sets each form's answer, and its Seen list is compared with the
' expected message texts.
Imports System.IO
Imports Mirera
Imports Xunit

Public Class UtilitiesTests

    <Fact>
    Public Sub SettingsAreSavedToConfig()
        ShowMain()
        Dim images As String = NewFolder()
        Dim settings As New ConfigForm()
        settings.Show()
        settings.tbDefPath.Text = images
        settings.chAutoDetect.Checked = True
        ' The combo's values are the enum member names as strings, and the saved setting is
        ' expected to hold the same name.
        settings.cbBackupOptions.SelectedValue = ConfigForm.DBBackupOptions.OncePerWeek.ToString()
        settings.tbBackupPath.Text = images
        Click(settings, "btOK")

        ' Reads the saved file back through a separate ConfigManager rather than Globals.Config,
        ' so the assertions see what actually reached the file.
        Dim saved As New ConfigManager(Path.Combine(Folder, "Config.dat"))
        Assert.Equal(images, saved("DefaultImageFolder"))
        Assert.True(CBool(saved("AutoDetectResolution")))
        Assert.Equal("OncePerWeek", saved("DBBackupOption"))
        Assert.Equal(images, saved("DBBackupFolder"))
    End Sub

    <Fact>
    Public Sub ABackupIsRestoredOverTheDatabase()
        ShowMain()
        Dim copy As String = Path.Combine(NewFolder(), "backup.mdb")
        Globals.DBHandle.Execute("INSERT INTO customers (last_name) VALUES ('Kept')")
        Dim backup As New BackupRestoreForm(BackupRestoreForm.Action.Backup)
        backup.Show()
        backup.tbBackupPath.Text = copy
        Using New Dialogs()
            Click(backup, "bnBackup")
        End Using
        Assert.True(File.Exists(copy))
        ' The restore form below takes its default file from this setting, which is why the path
        ' must be recorded here.
        Assert.Equal(copy, Globals.Config("LastDatabaseBackFile"))

        Globals.DBHandle.Execute("DELETE FROM customers")
        Dim restore As New BackupRestoreForm(BackupRestoreForm.Action.Restore)
        restore.Show()
        Assert.Equal(copy, restore.tbRestoreFile.Text)
        ' Answering No to the restore prompt must leave the emptied table as it is, so the count
        ' stays at zero until the second click.
        Using New Dialogs(Sub(f As Form) f.DialogResult = DialogResult.No)
            Click(restore, "bnRestore")
        End Using
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM customers"))
        Using New Dialogs()
            Click(restore, "bnRestore")
        End Using
        Assert.Equal("Kept", Scalar("SELECT last_name FROM customers"))
    End Sub

    <Fact>
    Public Sub BackupAndRestoreRefuseTheLiveDatabase()
        ShowMain()
        ' The file dialogs give the path with forward slashes.
        Dim live As String = CStr(Globals.Config("MainDatabaseFile")).Replace("\", "/")
        Dim size As Long = New FileInfo(live).Length
        For Each action As BackupRestoreForm.Action In New BackupRestoreForm.Action() {BackupRestoreForm.Action.Backup, BackupRestoreForm.Action.Restore}
            Dim form As New BackupRestoreForm(action)
            form.Show()
            ' The cast gives both branches the common type FileDialog. Without it, If has no
            ' single type that fits both the save dialog and the open dialog.
            Dim dialog As FileDialog = If(action = BackupRestoreForm.Action.Backup, CType(form.dlgSave, FileDialog), form.dlgOpen)
            ' Mono's file dialog would open in the folder that it last showed, which may be gone.
            dialog.InitialDirectory = Folder
            Dim shown As Integer = 0
            ' The first form shown is the file dialog, which is given the live path. After that,
            ' DialogForm instances are cancelled and every other form is answered Yes, so any
            ' overwrite prompt would go ahead and only the refusal can keep the file intact.
            Using dialogs As New Dialogs(Sub(f As Form)
                                             shown += 1
                                             If shown = 1 Then
                                                 Dialogs.Choose(dialog, live)
                                             Else
                                                 f.DialogResult = If(f.GetType().Name = "DialogForm", DialogResult.Cancel, DialogResult.Yes)
                                             End If
                                         End Sub)
                Click(form, If(action = BackupRestoreForm.Action.Backup, "bnBackupBrowse", "bnRestoreBrowse"))
                Assert.Contains(dialogs.Seen, Function(s) s.Contains(If(action = BackupRestoreForm.Action.Backup, "cannot overwrite source database", "Source and destination are the same")))
            End Using
            Assert.NotEqual(live, If(action = BackupRestoreForm.Action.Backup, form.tbBackupPath, form.tbRestoreFile).Text.Replace("\", "/"))
            form.Dispose()
        Next
        ' An unchanged size after both passes shows that neither the backup nor the restore wrote
        ' over the live file.
        Assert.Equal(size, New FileInfo(live).Length)
    End Sub

    <Fact>
    Public Sub TheLoadedProjectIsExportedForQuickBooks()
        ShowMain()
        Dim company As Long = AddParts()
        Dim customer As Long = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO customers (first_name, last_name, city) VALUES ('Ann', 'Smith', 'Austin')")
        ' Setting ProjectId and CustomerId here takes the place of loading the project in the
        ' customers screen, which the export requires, as the last test shows.
        CurrentState.ProjectId = Globals.DBHandle.ExecuteWithIdentity("INSERT INTO projects (customer_id, title, project_date, markup_percent, markup, is_alternate, is_component) VALUES (" & customer & ", 'House', '12/18/2026', 10, 19.5, 0, 0)")
        CurrentState.CustomerId = customer
        Globals.DBHandle.Execute("INSERT INTO project_parts (project_id, part_id, qty, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, labor_rate, hourly_multiplier, material_multiplier) VALUES (" & CurrentState.ProjectId & ", " & company & ", 3, 1, 0, 10, 'A', 25, 2, 1.5)")
        Dim file As String = Path.Combine(NewFolder(), "house.iif")

        Dim export As New ExportForm()
        export.Show()
        export.tbFile.Text = file
        Using New Dialogs()
            Click(export, "bnExport")
        End Using

        Dim lines() As String = IO.File.ReadAllLines(file)
        Assert.Equal("CUST" & vbTab & "Smith, Ann" & vbTab & "Ann Smith", String.Join(vbTab, lines(1).Split(vbTab(0)).Take(3)))
        ' The total 214.50 is the split amount 195.00 (quantity 3 at 65.00) plus the project's
        ' stored markup of 19.5, which is also 10 percent of 195.
        Assert.Contains("TRNS" & vbTab & "ESTIMATE" & vbTab & "12/18/2026" & vbTab & "Estimates" & vbTab & "Smith, Ann" & vbTab & "214.50" & vbTab & CurrentState.ProjectId & vbTab & "House", lines)
        ' The split line carries its amount and quantity as negatives, against the positive total
        ' on the transaction line.
        Assert.Contains("SPL" & vbTab & "ESTIMATE" & vbTab & "12/18/2026" & vbTab & "Estimates" & vbTab & vbTab & "-195.00" & vbTab & "-3" & vbTab & "65.00" & vbTab & "Stud" & vbTab & "Stud", lines)
        Assert.Equal("ENDTRNS", lines(lines.Length - 1))
    End Sub

    <Fact>
    Public Sub QuickBooksExportNeedsALoadedProject()
        ShowMain()
        Dim export As New ExportForm()
        export.Show()
        export.tbFile.Text = Path.Combine(NewFolder(), "none.iif")
        Using dialogs As New Dialogs()
            Click(export, "bnExport")
            Assert.Equal("You should first load project in Customers Manager.", dialogs.Seen(0))
        End Using
        ' No file may exist afterwards, so the refusal has to come before anything is written.
        Assert.False(File.Exists(export.tbFile.Text))
    End Sub

End Class
