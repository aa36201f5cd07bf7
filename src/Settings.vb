''' <summary>
''' Presents stored application settings in a dialog and writes them back only when OK is pressed.
''' The Load handler fills the controls first and then sets a flag; SaveSettings does nothing until
''' that flag is set. The status-check box controls whether the restart-if-not-running and
''' write-to-file boxes can be used, both after loading and whenever it changes. OK saves, tells the
''' main form to update its graph visibility, and closes the dialog, while Close throws edits away.
''' </summary>
Public Class Settings
    ''' <summary>
    ''' Stays False until LoadSettings has returned in the Load handler, so saving cannot write
    ''' control defaults over stored values.
    ''' </summary>
    Dim bolFormIsLoaded As Boolean = False

    Private Sub SaveSettings()
        Try
            If bolFormIsLoaded Then
                ' It causes me problems when the form first loads
                My.Settings.AutoRestart = chkAutoRestart.Checked
                ' CInt rounds the NumericUpDown's Decimal value, so a value of 2.5 would be stored
                ' as 2 because of banker's rounding.
                My.Settings.RestartHours = CInt(numHour.Value)
                My.Settings.RestartMinutes = CInt(numMinute.Value)
                My.Settings.ExeLocation = txtExeLocation.Text
                My.Settings.RestartIfNotRunning = chkRestartIfNotRunning.Checked
                My.Settings.CheckStatus = chkCheckStatus.Checked
                My.Settings.CheckStatusInterval = CInt(numCheckFrequency.Value)
                My.Settings.OutputFile = txtOutputFile.Text
                My.Settings.OutputStatus = chkWriteToFile.Checked
                My.Settings.MaxPlayersGraphItems = CLng(numPlayersGraphMaxItems.Value)
                My.Settings.ShowPlayersGraph = chkPlayersGraph.Checked
                My.Settings.Save()
            End If
        Catch ex As Exception
            ' Any exception skips the remaining assignments and Save, so nothing is written to
            ' disk.
            MsgBox("Error saving settings: " & Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub LoadSettings()
        Try
            ' Load settings into controls
            chkAutoRestart.Checked = My.Settings.AutoRestart
            ' A stored value outside the control's Minimum or Maximum throws here, which jumps to
            ' the Catch and leaves the later controls unloaded.
            numHour.Value = My.Settings.RestartHours
            numMinute.Value = My.Settings.RestartMinutes
            txtExeLocation.Text = My.Settings.ExeLocation
            chkRestartIfNotRunning.Checked = My.Settings.RestartIfNotRunning
            chkCheckStatus.Checked = My.Settings.CheckStatus
            numCheckFrequency.Value = My.Settings.CheckStatusInterval
            txtOutputFile.Text = My.Settings.OutputFile
            chkWriteToFile.Checked = My.Settings.OutputStatus
            numPlayersGraphMaxItems.Value = My.Settings.MaxPlayersGraphItems
            chkPlayersGraph.Checked = My.Settings.ShowPlayersGraph

            ' Enable/disable controls
            If chkCheckStatus.Checked = False Then
                ' This applies the dependency again because CheckedChanged fires only if the load
                ' actually changed the box. A stored RestartIfNotRunning of True therefore loads
                ' unchecked when CheckStatus is False.
                chkRestartIfNotRunning.Checked = False
                chkRestartIfNotRunning.Enabled = False
                chkWriteToFile.Checked = False
                chkWriteToFile.Enabled = False
            Else
                chkRestartIfNotRunning.Enabled = True
                chkWriteToFile.Enabled = True
            End If
        Catch ex As Exception
            MsgBox("Error loading settings: " & Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub Settings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors are ignored, so the flag is set and saving becomes possible even if loading
        ' failed.
        On Error Resume Next
        LoadSettings()
        bolFormIsLoaded = True
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOK.Click
        SaveSettings()
        ' This runs after SaveSettings so the main form sees the newly saved graph setting.
        Main.HideShowGraph()
        Me.Close()
    End Sub

    Private Sub butClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butClose.Click
        ' Closes without saving, so any edits are lost.
        Me.Close()
    End Sub

    Private Sub chkCheckStatus_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckStatus.CheckedChanged
        If chkCheckStatus.Checked = False Then
            ' Unchecking the dependent boxes means they are saved as False when status checking is
            ' off.
            chkRestartIfNotRunning.Checked = False
            chkRestartIfNotRunning.Enabled = False
            chkWriteToFile.Checked = False
            chkWriteToFile.Enabled = False
        Else
            chkRestartIfNotRunning.Enabled = True
            chkWriteToFile.Enabled = True
        End If
    End Sub

    Private Sub butBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butBrowse.Click
        dlgBrowse.Title = "Select the location of the server executable"
        dlgBrowse.Filter = "Executable File *.exe|*.exe"
        ' Opens the dialog at the current path; Cancel leaves the text unchanged.
        dlgBrowse.FileName = txtExeLocation.Text
        If dlgBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtExeLocation.Text = dlgBrowse.FileName
        End If
    End Sub

    Private Sub butBrowseTextFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butBrowseTextFile.Click
        dlgSaveFile.Title = "Select the location of the text file"
        dlgSaveFile.Filter = "All Files *.*|*.*|Text File *.txt|*.txt"
        dlgSaveFile.FileName = txtOutputFile.Text
        If dlgSaveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtOutputFile.Text = dlgSaveFile.FileName
        End If
    End Sub

    Private Sub butEditOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butEditOutput.Click
        ' Show is modeless, so this dialog stays usable while the other form is open.
        OutputFile.Show()
    End Sub
End Class
