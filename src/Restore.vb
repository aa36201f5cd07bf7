' Restores selected data files from a backup folder the user picks into the folder that holds the
' configured executable. On load, a folder browser asks for the backup folder and the form closes
' if it is cancelled. Each of five known files then gets its checkbox enabled and ticked if it is
' found there, or unticked and disabled if not. The restore button needs at least one ticked box
' and passes the chosen folder to RestoreFiles, which asks for confirmation and then replaces each
' ticked file. Checkbox states can be read from and written to My.Settings, and writing only takes
' effect after loading has finished.
Option Strict On
Option Explicit On 

Imports System.IO

Public Class Restore

#Region "Declarations"
    ''' <summary>
    ''' Set true only as the last step of Restore_Load. SaveSettings writes nothing while it is
    ''' false, so checkbox changes made during loading are never persisted.
    ''' </summary>
    Private bolFormIsLoaded As Boolean = False
#End Region

#Region "Private methods"
    ''' <summary>
    ''' Each checkbox mirrors whether its file exists in the chosen backup folder, so the user can
    ''' only tick files that were present when the folder was selected. If an exception occurs, the
    ''' boxes keep whatever state they had reached.
    ''' </summary>
    Private Sub CheckExistingFiles()
        Try
            ' File names are appended directly to this value, so it serves as the folder prefix
            ' for all five existence checks.
            Dim strSource As String = Common.ProperPath(dlgBrowse.SelectedPath)

            If File.Exists(strSource & "text2.dat") = False Then
                Me.chkServerConfig.Checked = False
                Me.chkServerConfig.Enabled = False
            Else
                Me.chkServerConfig.Enabled = True
                Me.chkServerConfig.Checked = True
            End If

            If File.Exists(strSource & "universemulti.txt") = False Then
                Me.chkPlayerBases.Checked = False
                Me.chkPlayerBases.Enabled = False
            Else
                Me.chkPlayerBases.Enabled = True
                Me.chkPlayerBases.Checked = True
            End If

            If File.Exists(strSource & "clanmap.txt") = False Then
                Me.chkClanMap.Checked = False
                Me.chkClanMap.Enabled = False
            Else
                Me.chkClanMap.Enabled = True
                Me.chkClanMap.Checked = True
            End If

            If File.Exists(strSource & "chatlog.txt") = False Then
                Me.chkChatLog.Checked = False
                Me.chkChatLog.Enabled = False
            Else
                Me.chkChatLog.Enabled = True
                Me.chkChatLog.Checked = True
            End If

            If File.Exists(strSource & "chatlogfull.txt") = False Then
                Me.chkChatLogFull.Checked = False
                Me.chkChatLogFull.Enabled = False
            Else
                Me.chkChatLogFull.Enabled = True
                Me.chkChatLogFull.Checked = True
            End If
        Catch ex As Exception
            ' Don't do anything
        End Try
    End Sub

    ' Loads settings from My.Settings
    Private Sub LoadSettings()
        Try
            Me.chkServerConfig.Checked = My.Settings.BackupConfig
            Me.chkPlayerBases.Checked = My.Settings.BackupBases
            Me.chkClanMap.Checked = My.Settings.BackupClanMap
            Me.chkChatLog.Checked = My.Settings.BackupChatLog
            Me.chkChatLogFull.Checked = My.Settings.BackupChatLogFull

        Catch ex As Exception
            ' if loading fails, just continue - use whatever settings are in the form designer
        End Try
    End Sub

    ' Saves settings to My.Settings.
    Private Sub SaveSettings()
        Try
            ' Keeps writes out until loading is done. My.Settings.Save then persists all five
            ' values together.
            If bolFormIsLoaded = True Then
                My.Settings.BackupConfig = Me.chkServerConfig.Checked
                My.Settings.BackupBases = Me.chkPlayerBases.Checked
                My.Settings.BackupClanMap = Me.chkClanMap.Checked
                My.Settings.BackupChatLog = Me.chkChatLog.Checked
                My.Settings.BackupChatLogFull = Me.chkChatLogFull.Checked
                My.Settings.Save()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ' Does the restore work - copying files back from the backup folder
    Private Sub RestoreFiles(ByVal strBackupFolder As String)
        Try
            ' The destination is the folder of the saved executable path, in the same form as the
            ' source, so file names can be appended to it directly.
            Dim strDestination As String = Common.ProperPath(Common.getFolderFromFullFilePath(My.Settings.ExeLocation))

            ' Check if the target folder exists. If it doesn't, show an alert and exit
            If Directory.Exists(strDestination) = True Then
                ' DefaultButton2 makes No the default button, so pressing Enter cancels the
                ' restore.
                Dim result As MsgBoxResult = MsgBox("Are you sure you want to restore selected files from the backup? This operation is not reversible.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2)
                If result = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                MsgBox("The destination folder could not be found. Restore terminated.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Server config
            If Me.chkServerConfig.Checked = True Then
                ' The backup is copied in beside the current file first, so a failed copy leaves the
                ' current file in place.
                File.Copy(strBackupFolder & "text2.dat", strDestination & "text2.dat.new", True)
                ' The old file has to be removed first because Rename raises an error when the
                ' target name already exists. The overwrite flag on File.Copy replaces any .new
                ' file left behind by an earlier run.
                If File.Exists(strDestination & "text2.dat") = True Then Kill(strDestination & "text2.dat")
                Rename(strDestination & "text2.dat.new", strDestination & "text2.dat")
            End If

            ' Player bases
            If Me.chkPlayerBases.Checked = True Then
                ' Uses the same copy, delete and rename steps as the server config. An exception
                ' in any step jumps to the handler, so files earlier in the sequence stay restored
                ' and later ones are left untouched.
                File.Copy(strBackupFolder & "universemulti.txt", strDestination & "universemulti.txt.new", True)
                If File.Exists(strDestination & "universemulti.txt") = True Then Kill(strDestination & "universemulti.txt")
                Rename(strDestination & "universemulti.txt.new", strDestination & "universemulti.txt")
            End If

            ' Clan map
            If Me.chkClanMap.Checked = True Then
                File.Copy(strBackupFolder & "clanmap.txt", strDestination & "clanmap.txt.new", True)
                If File.Exists(strDestination & "clanmap.txt") = True Then Kill(strDestination & "clanmap.txt")
                Rename(strDestination & "clanmap.txt.new", strDestination & "clanmap.txt")
            End If

            ' Chat log
            If Me.chkChatLog.Checked = True Then
                File.Copy(strBackupFolder & "chatlog.txt", strDestination & "chatlog.txt.new", True)
                If File.Exists(strDestination & "chatlog.txt") = True Then Kill(strDestination & "chatlog.txt")
                Rename(strDestination & "chatlog.txt.new", strDestination & "chatlog.txt")
            End If

            ' Full chat log
            If Me.chkChatLogFull.Checked = True Then
                File.Copy(strBackupFolder & "chatlogfull.txt", strDestination & "chatlogfull.txt.new", True)
                If File.Exists(strDestination & "chatlogfull.txt") = True Then Kill(strDestination & "chatlogfull.txt")
                Rename(strDestination & "chatlogfull.txt.new", strDestination & "chatlogfull.txt")
            End If

            ' Reached only when every ticked file passed through its copy, delete and rename
            ' without an exception.
            MsgBox("Restore completed successfully!", MsgBoxStyle.Information)

        Catch ex As Exception
            ' Inside this handler, Err.Description carries the message of the caught exception.
            MsgBox("Error restoring: " & Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

#End Region

#Region "Form methods"
    ' Form load
    Private Sub Restore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any statement that raises an error is skipped and execution continues with the next one,
        ' so a failure here never stops the form from loading.
        On Error Resume Next
        Me.dlgBrowse.Description = "Select the folder containing the backup"
        ' Opens the browser at the last saved backup location.
        Me.dlgBrowse.SelectedPath = My.Settings.BackupPath
        Me.dlgBrowse.ShowNewFolderButton = False
        ' Cancelling closes the form before CheckExistingFiles runs and before bolFormIsLoaded is
        ' set.
        If Me.dlgBrowse.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Me.Close()
            Exit Sub
        End If

        Me.CheckExistingFiles()

        Me.bolFormIsLoaded = True
    End Sub

    Private Sub chkServerConfig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkServerConfig.CheckedChanged
    End Sub

    Private Sub chkPlayerBases_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlayerBases.CheckedChanged
    End Sub

    Private Sub chkClanMap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClanMap.CheckedChanged
    End Sub

    Private Sub chkChatLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChatLog.CheckedChanged
    End Sub

    Private Sub chkChatLogFull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChatLogFull.CheckedChanged
    End Sub

    Private Sub butRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRestore.Click
        Try
            ' The restore proceeds if any one box is ticked. For example, with only chkClanMap
            ' ticked the condition is false and RestoreFiles runs with the browsed folder.
            If Me.chkChatLog.Checked = False And Me.chkChatLogFull.Checked = False And Me.chkClanMap.Checked = False And Me.chkPlayerBases.Checked = False And Me.chkServerConfig.Checked = False Then
                MsgBox("No items have been selected to restore.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Do restore
            Me.RestoreFiles(Common.ProperPath(Me.dlgBrowse.SelectedPath))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without restoring anything.
    ''' </summary>
    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub
#End Region
End Class
