''' <summary>
''' Runs and watches one game-server process and shows what its folder holds. StartServer launches
''' the file in My.Settings.ExeLocation with that file's folder as working directory and keeps the
''' Process in procServer. StopServer kills it, waits for it to end and clears the field.
''' CheckStatus is the single refresh path: it may relaunch an ended server, reads text2.dat,
''' players.txt and universemulti.txt through EM into the labels and lists, adds the player count to
''' lstPlayersGraph for the Paint handler, and may write the status page. tmrCheckStatus calls it on
''' a timer, and tmrClock performs the restart due at dtNextRestart.
''' </summary>
Public Class Main
    ''' <summary>
    ''' The server process started here. Under Mono a managed .exe runs as a 'mono' process, so the
    ''' Process is kept instead of being looked up by name. Stop sets it back to Nothing.
    ''' </summary>
    Friend procServer As Process
    ''' <summary>
    ''' Set only after Process.Start returns, and read only while ServerRunning is True, so its
    ''' value before the first start is never shown.
    ''' </summary>
    Private dtServerStarted As Date
    ''' <summary>
    ''' The moment tmrClock compares Now against; ApplySettings and each due restart replace it.
    ''' </summary>
    Friend dtNextRestart As Date
    ''' <summary>
    ''' Player counts drawn by the players graph, oldest first.
    ''' </summary>
    Friend lstPlayersGraph As New List(Of Integer)

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Settings are upgraded before anything below reads them.
        Common.progSettingsUpgrade()
        Me.Text = "EM Server Manager v" & Common.ProgVersion
        lblIP4Address.Text = EM.GetIP4Address()
        lblExternalIP.Text = EM.GetExternalIp()
        HideShowGraph()
        ApplySettings()
        ' Runs once before the timer's first tick, so the lists show the folder at once;
        ' procServer is still Nothing here, so the status is Offline.
        CheckStatus()
    End Sub

    Public Sub HideShowGraph()
        picPlayersGraph.Visible = My.Settings.ShowPlayersGraph
    End Sub

    ''' <summary>
    ''' Sets the status check timer and the next restart time from My.Settings.
    ''' </summary>
    Private Sub ApplySettings()
        ' The setting is in seconds, so 20 gives 20000 milliseconds.
        tmrCheckStatus.Interval = My.Settings.CheckStatusInterval * 1000
        tmrCheckStatus.Enabled = My.Settings.CheckStatus
        ' Recomputed here, so a restart time changed in Settings takes effect without waiting for
        ' the old time.
        dtNextRestart = EM.monitorTimeNextUpdate(My.Settings.RestartHours, My.Settings.RestartMinutes)
    End Sub

    Private Function ServerRunning() As Boolean
        ' AndAlso keeps HasExited from being read on Nothing.
        Return procServer IsNot Nothing AndAlso Not procServer.HasExited
    End Function

    Private Sub StartServer()
        ' Keeps at most one server, so a live Process is never replaced in procServer and lost.
        If ServerRunning() Then Exit Sub
        ' An empty location fails this check too.
        If Not IO.File.Exists(My.Settings.ExeLocation) Then
            MsgBox("The server executable could not be found. Check its location in Settings.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            Dim psiServer As New ProcessStartInfo(My.Settings.ExeLocation)
            ' The server reads its files from its own folder, and the tests expect this folder
            ' with its trailing separator.
            psiServer.WorkingDirectory = Common.getFolderFromFullFilePath(My.Settings.ExeLocation)
            ' Without the shell, Process.Start runs the file itself and returns its Process, which
            ' ServerRunning then needs.
            psiServer.UseShellExecute = False
            procServer = Process.Start(psiServer)
            dtServerStarted = Now
        Catch ex As Exception
            MsgBox("Error starting server: " & Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub StopServer()
        Try
            If ServerRunning() Then
                procServer.Kill()
                ' Waits for the process to end, so a StartServer that follows at once, as in the
                ' scheduled restart, never runs beside the old process.
                procServer.WaitForExit()
            End If
            ' Cleared even for a server that had already ended, so CheckStatus does not restart a
            ' server that was stopped here.
            procServer = Nothing
        Catch ex As Exception
            MsgBox("Error stopping server: " & Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Restarts a server that has ended when RestartIfNotRunning is on, then shows the status, the
    ''' players and bases read from the server folder, adds to the graph and writes the status page.
    ''' </summary>
    Public Sub CheckStatus()
        ' ProperPath supplies the trailing separator, so file names can be appended:
        ' "/srv/game/GameServer.exe" becomes "/srv/game/".
        Dim strPath As String = Common.ProperPath(Common.getFolderFromFullFilePath(My.Settings.ExeLocation))

        ' A server that was never started, or was stopped, has procServer Nothing; only one that
        ' ended by itself is started again.
        If My.Settings.RestartIfNotRunning AndAlso procServer IsNot Nothing AndAlso procServer.HasExited Then
            StartServer()
        End If

        ' Taken after the possible restart, so a restart that succeeds shows Online.
        Dim strStatus As String = If(ServerRunning(), "Online", "Offline")
        Dim strServerName As String = EM.GetServerName(strPath & "text2.dat")
        Dim strMaxPlayers As String = EM.GetMaxPlayerCount(strPath & "text2.dat")
        Dim intPlayers As Integer = EM.LoadPlayersIntoListView(lstPlayers, strPath & "players.txt")
        EM.LoadBasesIntoListView(lstBases, strPath & "universemulti.txt")

        lblStatus.Text = strStatus
        lblServerName.Text = strServerName
        lblPlayers.Text = intPlayers & " / " & strMaxPlayers

        lstPlayersGraph.Add(intPlayers)
        ' While rather than If, so after the maximum is lowered in Settings the next check drops
        ' every surplus entry; for example 7 kept with a maximum of 5 removes the two oldest.
        While lstPlayersGraph.Count > My.Settings.MaxPlayersGraphItems
            lstPlayersGraph.RemoveAt(0)
        End While
        picPlayersGraph.Invalidate()

        If My.Settings.OutputStatus Then
            EM.OutputStatusToFile(strPath & "text2.dat", My.Settings.OutputFile, strServerName, strStatus, CStr(intPlayers), strMaxPlayers)
        End If
    End Sub

    Private Sub tmrCheckStatus_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCheckStatus.Tick
        CheckStatus()
    End Sub

    Private Sub tmrClock_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrClock.Tick
        If ServerRunning() Then
            EM.UpTime = EM.GetTimeSince(dtServerStarted)
        Else
            EM.UpTime = ""
        End If
        lblUpTime.Text = EM.UpTime

        If My.Settings.AutoRestart Then
            lblNextRestart.Text = EM.monitorTimeUntilNextUpdate(My.Settings.RestartHours, My.Settings.RestartMinutes)
            ' An overdue time fires on the next one-second tick.
            If Now >= dtNextRestart Then
                ' Taken first, so that a tick during a message box below cannot restart again.
                dtNextRestart = EM.monitorTimeNextUpdate(My.Settings.RestartHours, My.Settings.RestartMinutes)
                ' A stopped server stays stopped, but the next time has already moved on.
                If ServerRunning() Then
                    StopServer()
                    StartServer()
                    CheckStatus()
                End If
            End If
        Else
            lblNextRestart.Text = ""
        End If
    End Sub

    Private Sub picPlayersGraph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPlayersGraph.Paint
        ' DrawLines needs two points, and with one point the x step would divide by zero.
        If lstPlayersGraph.Count < 2 Then Exit Sub
        ' The highest kept count reaches the top of the box.
        Dim intMax As Integer = Math.Max(1, lstPlayersGraph.Max())
        Dim sngWidth As Single = picPlayersGraph.ClientSize.Width - 1
        Dim sngHeight As Single = picPlayersGraph.ClientSize.Height - 1
        Dim ptPoints(lstPlayersGraph.Count - 1) As PointF
        For I As Integer = 0 To lstPlayersGraph.Count - 1
            ' Traced: counts {0, 2, 4} in a 201 by 101 box give intMax 4 and points (0,100),
            ' (100,50), (200,0).
            ptPoints(I) = New PointF(I * sngWidth / (lstPlayersGraph.Count - 1), sngHeight - lstPlayersGraph(I) * sngHeight / intMax)
        Next
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.DrawLines(Pens.Green, ptPoints)
    End Sub

    Private Sub butStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butStart.Click
        StartServer()
        CheckStatus()
    End Sub

    Private Sub butStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butStop.Click
        StopServer()
        CheckStatus()
    End Sub

    Private Sub butSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSettings.Click
        ' A form shown with ShowDialog is only hidden when it closes, so Using disposes it.
        Using frmSettings As New Settings
            frmSettings.ShowDialog(Me)
        End Using
        ' Runs whether or not the dialog saved, so the timer and restart time always match the
        ' stored settings.
        ApplySettings()
    End Sub

    Private Sub butBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butBackup.Click
        Using frmBackup As New Backup
            frmBackup.ShowDialog(Me)
        End Using
    End Sub

    Private Sub butRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butRestore.Click
        Using frmRestore As New Restore
            frmRestore.ShowDialog(Me)
        End Using
    End Sub
End Class
