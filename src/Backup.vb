''' <summary>
''' Lets the user choose which of five files in the folder of the configured executable to copy into
''' a chosen folder, and remembers those choices in application settings. On load, stored choices
''' are applied first; then boxes for files that don't exist are unchecked and disabled. Only after
''' that does the loaded flag let checkbox changes be written back. The backup button checks that
''' something is selected, asks for a folder starting from the last one used, runs DoBackup and
''' stores the folder. DoBackup asks before overwriting an existing backup, copies each chosen file
''' under a temporary name, deletes the old files and renames the copies into place.
''' </summary>
Public Class Backup

    ''' <summary>
    ''' Stays False while Backup_Load applies stored values and disables boxes for missing files, so
    ''' the CheckedChanged events those steps raise are ignored by SaveSettings. It is set True as
    ''' the last step of loading.
    ''' </summary>
    Private bolFormIsLoaded As Boolean = False

    ''' <summary>
    ''' Unchecks and disables each box whose file is missing from the folder of
    ''' My.Settings.ExeLocation, and enables it when the file is present. For a present file, the
    ''' Checked value set by LoadSettings is left alone. Any exception is swallowed, leaving the
    ''' boxes as they were.
    ''' </summary>
    Private Sub CheckExistingFiles()
        Try
            ' Each file name below is appended directly to this path, so the lookups only hit the
            ' folder if the path ends with a separator.
            Dim strPath As String = Common.ProperPath(Common.getFolderFromFullFilePath(My.Settings.ExeLocation))

            'Check to see if server configuration exists
            If Not IO.File.Exists(strPath & "text2.dat") Then
                ' Unchecking here raises CheckedChanged, but during load SaveSettings ignores it,
                ' so the stored preference for this file is kept.
                chkServerConfig.Checked = False
                chkServerConfig.Enabled = False
            Else
                chkServerConfig.Enabled = True
            End If

            'Check to make sure universemulti.txt exists
            If Not IO.File.Exists(strPath & "universemulti.txt") Then
                chkPlayerBases.Checked = False
                chkPlayerBases.Enabled = False
            Else
                chkPlayerBases.Enabled = True
            End If

            'Check to make sure clanmap.txt exists
            If Not IO.File.Exists(strPath & "clanmap.txt") Then
                chkClanMap.Checked = False
                chkClanMap.Enabled = False
            Else
                chkClanMap.Enabled = True
            End If

            'Check to make sure chatlog.txt exists
            If Not IO.File.Exists(strPath & "chatlog.txt") Then
                chkChatLog.Checked = False
                chkChatLog.Enabled = False
            Else
                chkChatLog.Enabled = True
            End If

            'Check to make sure chatlogfull.txt exists
            If Not IO.File.Exists(strPath & "chatlogfull.txt") Then
                chkChatLogFull.Checked = False
                chkChatLogFull.Enabled = False
            Else
                chkChatLogFull.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the five stored preferences onto the boxes. It runs before CheckExistingFiles so that
    ''' missing files can change what is shown without changing what is stored.
    ''' </summary>
    Private Sub LoadSettings()
        Try
            chkServerConfig.Checked = My.Settings.BackupConfig
            chkPlayerBases.Checked = My.Settings.BackupBases
            chkClanMap.Checked = My.Settings.BackupClanMap
            chkChatLog.Checked = My.Settings.BackupChatLog
            chkChatLogFull.Checked = My.Settings.BackupChatLogFull
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the choices of the enabled boxes and saves them on every checkbox change, but only once
    ''' the form has loaded. A box disabled for a missing file keeps the stored preference.
    ''' </summary>
    Private Sub SaveSettings()
        Try
            If bolFormIsLoaded Then
                If chkServerConfig.Enabled Then My.Settings.BackupConfig = chkServerConfig.Checked
                If chkPlayerBases.Enabled Then My.Settings.BackupBases = chkPlayerBases.Checked
                If chkClanMap.Enabled Then My.Settings.BackupClanMap = chkClanMap.Checked
                If chkChatLog.Enabled Then My.Settings.BackupChatLog = chkChatLog.Checked
                If chkChatLogFull.Enabled Then My.Settings.BackupChatLogFull = chkChatLogFull.Checked

                My.Settings.Save()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' File names are appended directly to strBackupFolder, so it must end with a separator.
    ''' Example: with all five boxes checked and an old backup present, the user confirms, five .new
    ''' copies are written, the five old files are deleted, and the copies are renamed.
    ''' </summary>
    Private Sub DoBackup(ByVal strBackupFolder As String)
        Try
            Dim strSourcePath As String = Common.ProperPath(Common.getFolderFromFullFilePath(My.Settings.ExeLocation))
            Dim strBackupPath As String
            Dim bolFilesExist As Boolean = False
            Dim msgReply As MsgBoxResult

            ' Work goes ahead only when the folder derived from ExeLocation exists; otherwise the
            ' message is shown and nothing is copied.
            If IO.Directory.Exists(strSourcePath) Then
                'Check whether a backup already exists at the destination
                If IO.File.Exists(strBackupFolder & "text2.dat") Then bolFilesExist = True

                If IO.File.Exists(strBackupFolder & "universemulti.txt") Then bolFilesExist = True

                If IO.File.Exists(strBackupFolder & "clanmap.txt") Then bolFilesExist = True

                If IO.File.Exists(strBackupFolder & "chatlog.txt") Then bolFilesExist = True

                If IO.File.Exists(strBackupFolder & "chatlogfull.txt") Then bolFilesExist = True

                ' One matching file of the five is enough to prompt, whether or not its box is
                ' checked.
                If bolFilesExist = True Then
                    ' DefaultButton2 makes No the default, so pressing Enter keeps the old backup.
                    msgReply = MsgBox("A backup already exists at this location. Do you want to overwite it?", _
                                      MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)

                    If msgReply = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            Else
                MsgBox("The destination folder could not be found. Backup terminated.", _
                       MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Each chosen file is first copied in as "<name>.new", so a failed copy leaves the old
            ' backup whole.
            If chkServerConfig.Checked = True Then
                strBackupPath = strSourcePath & "text2.dat"
                ' The True argument lets a leftover .new file from an earlier failed run be
                ' overwritten.
                IO.File.Copy(strBackupPath, strBackupFolder & "text2.dat.new", True)
            End If

            If chkPlayerBases.Checked = True Then
                strBackupPath = strSourcePath & "universemulti.txt"
                IO.File.Copy(strBackupPath, strBackupFolder & "universemulti.txt.new", True)
            End If

            If chkClanMap.Checked = True Then
                strBackupPath = strSourcePath & "clanmap.txt"
                IO.File.Copy(strBackupPath, strBackupFolder & "clanmap.txt.new", True)
            End If

            If chkChatLog.Checked = True Then
                strBackupPath = strSourcePath & "chatlog.txt"
                IO.File.Copy(strBackupPath, strBackupFolder & "chatlog.txt.new", True)
            End If

            If chkChatLogFull.Checked = True Then
                strBackupPath = strSourcePath & "chatlogfull.txt"
                IO.File.Copy(strBackupPath, strBackupFolder & "chatlogfull.txt.new", True)
            End If

            'Delete the old backup files, then give the new copies their names
            If IO.File.Exists(strBackupFolder & "text2.dat") Then Kill(strBackupFolder & "text2.dat")

            If IO.File.Exists(strBackupFolder & "universemulti.txt") Then Kill(strBackupFolder & "universemulti.txt")

            If IO.File.Exists(strBackupFolder & "clanmap.txt") Then Kill(strBackupFolder & "clanmap.txt")

            If IO.File.Exists(strBackupFolder & "chatlog.txt") Then Kill(strBackupFolder & "chatlog.txt")

            If IO.File.Exists(strBackupFolder & "chatlogfull.txt") Then Kill(strBackupFolder & "chatlogfull.txt")

            ' Only copies made in this run are renamed. They are sure to exist, because a failed
            ' copy above would have jumped to the Catch before this point.
            If chkServerConfig.Checked = True Then Rename(strBackupFolder & "text2.dat.new", strBackupFolder & "text2.dat")
            If chkPlayerBases.Checked = True Then Rename(strBackupFolder & "universemulti.txt.new", strBackupFolder & "universemulti.txt")
            If chkClanMap.Checked = True Then Rename(strBackupFolder & "clanmap.txt.new", strBackupFolder & "clanmap.txt")
            If chkChatLog.Checked = True Then Rename(strBackupFolder & "chatlog.txt.new", strBackupFolder & "chatlog.txt")
            If chkChatLogFull.Checked = True Then Rename(strBackupFolder & "chatlogfull.txt.new", strBackupFolder & "chatlogfull.txt")

            MsgBox("Backup completed successfully!", _
                                 MsgBoxStyle.Information)

        Catch ex As Exception
            ' Any failed copy, delete or rename ends up here, and the files already handled stay as
            ' they are. Before the old backup is deleted, that means it is still whole.
            MsgBox("Error backing up: " & Err.Description, _
                   MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: stored values go on first, missing files then override them on screen,
    ''' and only then are later changes saved.
    ''' </summary>
    Private Sub Backup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSettings()
        CheckExistingFiles()
        bolFormIsLoaded = True
    End Sub

    ''' <summary>
    ''' Each of the five handlers calls SaveSettings, which writes every enabled box at once rather
    ''' than just the one that changed.
    ''' </summary>
    Private Sub chkServerConfig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkServerConfig.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkPlayerBases_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlayerBases.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkClanMap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClanMap.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkChatLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChatLog.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkChatLogFull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChatLogFull.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub butBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBackup.Click
        Try
            ' When all five boxes are unchecked, including disabled ones, the handler stops here
            ' before the folder dialog opens.
            If Not chkChatLog.Checked And Not chkChatLogFull.Checked And _
               Not chkClanMap.Checked And Not chkPlayerBases.Checked And _
               Not chkServerConfig.Checked Then

                MsgBox("No items have been selected to backup.", _
                       MsgBoxStyle.Exclamation)

                Exit Sub
            End If

            With dlgBrowse
                .Description = "Select backup location"
                ' The dialog opens at the folder used for the last backup.
                .SelectedPath = My.Settings.BackupPath
                .ShowNewFolderButton = True
                ' Cancelling leaves the stored backup folder unchanged.
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End With

            DoBackup(Common.ProperPath(dlgBrowse.SelectedPath))

            ' DoBackup handles its own errors and returns normally, so the chosen folder is stored
            ' whatever the backup's outcome. It becomes the starting folder next time.
            My.Settings.BackupPath = dlgBrowse.SelectedPath
            My.Settings.Save()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closing saves nothing, because choices were already saved as each box changed.
    ''' </summary>
    Private Sub butClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub
End Class
