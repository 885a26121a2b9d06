Imports System.IO

''' <summary>
''' Both modes share this one form: the backup and restore panels each fill the whole client area,
''' so whichever is brought to the front is the only one the user sees.
''' </summary>
Public Class BackupRestoreForm

    ' Define the Action enumeration
    Public Enum Action As Integer
        Backup  ' Backup db
        Restore ' Restore db from backup
    End Enum

#Region "Constructor & custom initialization"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal formAction As BackupRestoreForm.Action)
        Me.New()

        If formAction = BackupRestoreForm.Action.Backup Then
            Me.Text = Globals.AppName & " - Backup Database"

            ' Initialize controls
            Me.dlgSave.InitialDirectory = Auxilary.ToAbsolutePath("%Application Folder%Database\")
            ' Pre-fills a target such as "Database\DB Backup MM-dd-yyyy.mdb", so Create Backup
            ' works without browsing. The text box is read-only, so only this line and the Browse
            ' button set it.
            Me.tbBackupPath.Text = Auxilary.ToAbsolutePath("%Application Folder%Database\") & Me.DefaultBackupFileName
            Me.pnBackup.BringToFront()

        ElseIf formAction = BackupRestoreForm.Action.Restore Then
            Me.Text = Globals.AppName & " - Restore Database Backup"

            ' Initialize controls
            Me.dlgOpen.InitialDirectory = Auxilary.ToAbsolutePath("%Application Folder%Database\")
            Me.pnRestore.BringToFront()

            ' The path of the last backup is offered only while that file still exists. Otherwise
            ' the source box stays empty until the user browses.
            If File.Exists(Globals.Config("LastDatabaseBackFile")) Then
                Me.tbRestoreFile.Text = Globals.Config("LastDatabaseBackFile")
                Me.dlgOpen.FileName = Globals.Config("LastDatabaseBackFile")
            End If

        End If

    End Sub

#End Region

#Region "Public shared methods"

    ''' <summary>
    ''' Shared entry point: it builds the form in backup mode and shows it modally, so the call
    ''' returns only after the dialog closes.
    ''' </summary>
    Public Shared Sub BackupDb()
        Dim f As New BackupRestoreForm(BackupRestoreForm.Action.Backup)

        f.ShowDialog()
        f.Dispose()
    End Sub

    Public Shared Sub RestoreDb()
        Dim f As New BackupRestoreForm(BackupRestoreForm.Action.Restore)

        f.ShowDialog()
        f.Dispose()
    End Sub

#End Region

#Region "Private properties"

    Private ReadOnly Property DefaultBackupFileName() As String
        Get
            ' A "/" in a custom date format is replaced by the culture's date separator. Where
            ' that separator is a slash, Replace turns it into a dash, because a file name cannot
            ' contain a slash.
            Return "DB Backup " & Date.Today.ToString("MM/dd/yyyy").Replace("/", "-") & ".mdb"
        End Get
    End Property

#End Region

#Region "Backup tab events"

    ' Browse for backup file
    Private Sub bnBackupBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnBackupBrowse.Click
        ' The dated name is suggested afresh on every browse, whatever the previous choice was.
        Me.dlgSave.FileName = Me.DefaultBackupFileName

        If Me.dlgSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Compared with forward slashes turned into backslashes, as MainForm.CopyDatabase does.
            If Me.dlgSave.FileName.Replace("/", "\") = Globals.Config("MainDatabaseFile").Replace("/", "\") Then
                MsgBox.Alert("You cannot overwrite source database with backup. Choose another file.", Nothing)
                ' Clicking the button again reopens the dialog. This repeats until the user picks
                ' a file other than the live database or cancels.
                Me.bnBackupBrowse.PerformClick()
            Else
                Me.tbBackupPath.Text = Me.dlgSave.FileName
            End If
        End If
    End Sub

    ' Perform backup
    Private Sub bnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnBackup.Click
        ' Copy database file to backup location
        File.Copy(Globals.Config("MainDatabaseFile"), Me.tbBackupPath.Text, True)
        ' File.Copy throws on failure, so the message and the remembered path are reached only
        ' after a finished copy. That remembered path is what restore mode later pre-fills.
        MsgBox.Inform("Backup successfully created", Me.Text)
        Globals.Config("LastDatabaseBackFile") = Me.tbBackupPath.Text
        Me.Close()
    End Sub

#End Region

#Region "Restore tab events"

    ' Perform restore
    Private Sub bnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnRestore.Click

        If MsgBox.Ask("This action will overwrite the database to which the application is currently connected." & vbCrLf & "Do you want to continue?", Nothing) Then
            ' Pages are hidden and the connection is closed before the copy, so nothing uses the
            ' database while its file is overwritten.
            Navigator.HideAllPages()
            Globals.DBHandle.Disconnect()

            ' Copy backup file to db location
            Try
                File.Copy(Me.tbRestoreFile.Text, Globals.Config("MainDatabaseFile"), True)
            Catch ex As Exception
                Globals.DBHandle.Connect()
                MsgBox.Alert(ex.Message, Nothing)
                Return
            End Try

            ' Reopens the connection on the freshly copied file before the dialog closes.
            Globals.DBHandle.Connect()
            Me.Close()
        End If
    End Sub

#End Region

#Region "Cancel events"
    ''' <summary>
    ''' Cancel closes the form without copying or saving anything.
    ''' </summary>
    Private Sub bnCancelBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCancelBackup.Click
        Me.Close()
    End Sub

    Private Sub bnCancelRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnCancelRestore.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' The source box is read-only, so this handler and the remembered path are the only ways to
    ''' choose a restore source. Picking the live database reopens the dialog, as on the backup
    ''' side.
    ''' </summary>
    Private Sub bnRestoreBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnRestoreBrowse.Click
        If Me.dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Compared with forward slashes turned into backslashes, as MainForm.CopyDatabase does.
            If dlgOpen.FileName.Replace("/", "\") = Globals.Config("MainDatabaseFile").Replace("/", "\") Then
                MsgBox.Alert("Source and destination are the same. Choose another file.", Nothing)
                Me.bnRestoreBrowse.PerformClick()
            Else
                Me.tbRestoreFile.Text = dlgOpen.FileName
            End If
        End If
    End Sub
End Class
