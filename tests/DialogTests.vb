''' <summary>
''' Drives the Settings, OutputFile, Backup and Restore forms as a user would, by showing each one,
''' setting its controls and clicking its buttons, then checks My.Settings and the copied files. The
''' constructor resets My.Settings, and xUnit builds a new instance for each test, so each test
''' starts from the default settings. DialogAnswerer answers the modal dialogs that the code opens,
''' in the given order. Its Answered list records the type of each dialog, so the tests check how
''' many prompts appeared and in what order. Server and backup folders are fresh temporary folders
''' made by NewServerFolder and NewFolder.
''' </summary>
Public Class DialogTests
    Public Sub New()
        My.Settings.Reset()
    End Sub

    <Fact>
    Public Sub SettingsSaveAndCloseStoresTheBoxesAndLoadShowsThemAgain()
        ' Show raises Load before the boxes are changed, so Load cannot overwrite the values set
        ' below.
        Using frm As New Settings
            frm.Show()
            frm.chkAutoRestart.Checked = True
            frm.numHour.Value = 5
            frm.numMinute.Value = 30
            frm.numCheckFrequency.Value = 20
            frm.chkRestartIfNotRunning.Checked = True
            frm.chkPlayersGraph.Checked = False
            frm.numPlayersGraphMaxItems.Value = 100
            frm.butOK.PerformClick()
        End Using
        Assert.True(My.Settings.AutoRestart And My.Settings.RestartIfNotRunning And Not My.Settings.ShowPlayersGraph)
        ' CInt makes all four values Integer, so the two arrays compare element by element.
        Assert.Equal({5, 30, 20, 100}, {My.Settings.RestartHours, My.Settings.RestartMinutes, My.Settings.CheckStatusInterval, CInt(My.Settings.MaxPlayersGraphItems)})
        Using frm As New Settings
            frm.Show()
            Assert.True(frm.chkAutoRestart.Checked And frm.chkRestartIfNotRunning.Checked And Not frm.chkPlayersGraph.Checked)
            ' NumericUpDown.Value is a Decimal, hence the D literals.
            Assert.Equal({5D, 30D, 20D, 100D}, {frm.numHour.Value, frm.numMinute.Value, frm.numCheckFrequency.Value, frm.numPlayersGraphMaxItems.Value})
        End Using
    End Sub

    <Fact>
    Public Sub UntickingCheckStatusClearsAndLocksWhatDependsOnIt()
        My.Settings.RestartIfNotRunning = True
        My.Settings.OutputStatus = True
        Using frm As New Settings
            frm.Show()
            frm.chkCheckStatus.Checked = False
            ' Or requires the box to be both unticked and disabled.
            Assert.False(frm.chkRestartIfNotRunning.Checked Or frm.chkRestartIfNotRunning.Enabled)
            Assert.False(frm.chkWriteToFile.Checked Or frm.chkWriteToFile.Enabled)
            frm.chkCheckStatus.Checked = True
            ' Ticking it again only unlocks the boxes; they stay unticked.
            Assert.True(frm.chkRestartIfNotRunning.Enabled And frm.chkWriteToFile.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub EditOutputSavesTheTemplateThatTheStatusPageUses()
        Dim strOutput As String = NewFolder() & "status.html"
        Using frm As New OutputFile
            frm.Show()
            ' Load shows the stored template exactly.
            Assert.Equal(My.Settings.OutputString, frm.txtOutputString.Text)
            frm.txtOutputString.Text = "<p>%Name%: %Status%</p>"
            frm.butOK.PerformClick()
        End Using
        Using frm As New OutputFile
            frm.Show()
            frm.txtOutputString.Text = "not saved"
            ' Closing without OK saves nothing, so "not saved" never reaches the template used
            ' below.
            frm.butClose.PerformClick()
        End Using
        ' The saved template's %Name% and %Status% become "Srv" and "Online", and True reports
        ' that the file was written.
        Assert.True(EM.OutputStatusToFile("", strOutput, "Srv", "Online", "1", "8"))
        Assert.Equal("<p>Srv: Online</p>", File.ReadAllText(strOutput))
    End Sub

    <Fact>
    Public Sub BackupCopiesTheTickedFilesThatExist()
        Dim strServer As String = NewServerFolder()
        Dim strBackup As String = NewFolder()
        My.Settings.BackupPath = strBackup
        Using frm As New Backup, answerer As New DialogAnswerer("OK", "OK")
            frm.Show()
            ' The server folder has no files for these three, so their boxes start unticked and
            ' locked.
            For Each chk As CheckBox In {frm.chkClanMap, frm.chkChatLog, frm.chkChatLogFull}
                Assert.False(chk.Checked Or chk.Enabled)
            Next
            frm.butBackup.PerformClick()
            ' One folder prompt, then one message.
            Assert.Equal({"DialogForm", "MessageBoxForm"}, answerer.Answered)
        End Using
        Assert.Equal(Text2Dat, File.ReadAllText(strBackup & "text2.dat"))
        Assert.Equal(UniverseTxt, File.ReadAllText(strBackup & "universemulti.txt"))
        Assert.False(File.Exists(strBackup & "clanmap.txt"))

        ' A copy that fails, here on a locked file, leaves the previous backup whole.
        File.WriteAllText(strServer & "text2.dat", "200=Changed")
        Using frm As New Backup, answerer As New DialogAnswerer("OK", "Yes", "OK"),
              fsLocked As New FileStream(strServer & "universemulti.txt", FileMode.Open, FileAccess.Read, FileShare.None)
            frm.Show()
            frm.butBackup.PerformClick()
            ' The second prompt is answered Yes and the third OK.
            Assert.Equal({"DialogForm", "MessageBoxForm", "MessageBoxForm"}, answerer.Answered)
        End Using
        ' text2.dat could be copied, yet the backup keeps its old content because another file
        ' failed.
        Assert.Equal(Text2Dat, File.ReadAllText(strBackup & "text2.dat"))
        Assert.Equal(UniverseTxt, File.ReadAllText(strBackup & "universemulti.txt"))
    End Sub

    <Fact>
    Public Sub BackupWithNothingSelectedStopsWithItsMessage()
        NewServerFolder()
        My.Settings.BackupPath = "unchanged"
        Using frm As New Backup, answerer As New DialogAnswerer("OK")
            frm.Show()
            frm.chkServerConfig.Checked = False
            frm.chkPlayerBases.Checked = False
            frm.butBackup.PerformClick()
            ' Only the message appears: no folder prompt is opened when nothing is ticked.
            Assert.Equal({"MessageBoxForm"}, answerer.Answered)
        End Using
        ' BackupPath is untouched when the backup stops early.
        Assert.Equal("unchanged", My.Settings.BackupPath)
    End Sub

    <Fact>
    Public Sub RestoreCopiesTheBackupsFilesOverTheServerFolders()
        Dim strServer As String = NewServerFolder()
        My.Settings.BackupPath = NewFolder("text2.dat", "200=Restored" & vbCrLf, "chatlog.txt", "old chat")
        ' The answerer is created first, so its timer is already running when Load opens its modal
        ' folder prompt inside Show.
        Using answerer As New DialogAnswerer("OK", "Yes", "OK"), frm As New Restore
            ' Its Load asks for the backup folder and ticks what that holds.
            frm.Show()
            Assert.True(frm.chkServerConfig.Checked And frm.chkChatLog.Checked)
            ' The backup has no universemulti.txt, so that box is off and locked.
            Assert.False(frm.chkPlayerBases.Checked Or frm.chkPlayerBases.Enabled)
            frm.butRestore.PerformClick()
            Assert.Equal({"DialogForm", "MessageBoxForm", "MessageBoxForm"}, answerer.Answered)
        End Using
        Assert.Equal("200=Restored" & vbCrLf, File.ReadAllText(strServer & "text2.dat"))
        Assert.Equal("old chat", File.ReadAllText(strServer & "chatlog.txt"))
        ' Files missing from the backup are left as they were on the server.
        Assert.Equal(UniverseTxt, File.ReadAllText(strServer & "universemulti.txt"))

        ' A copy that fails, here on a locked backup file, leaves the server's file in place.
        File.WriteAllText(strServer & "text2.dat", Text2Dat)
        Using answerer As New DialogAnswerer("OK", "Yes", "OK"), frm As New Restore,
              fsLocked As New FileStream(My.Settings.BackupPath & "text2.dat", FileMode.Open, FileAccess.Read, FileShare.None)
            frm.Show()
            frm.butRestore.PerformClick()
            Assert.Equal({"DialogForm", "MessageBoxForm", "MessageBoxForm"}, answerer.Answered)
        End Using
        ' The server's text2.dat keeps the content written just before the failed restore.
        Assert.Equal(Text2Dat, File.ReadAllText(strServer & "text2.dat"))
    End Sub
End Class
