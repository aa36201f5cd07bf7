''' <summary>
''' Tests the Main form against a server folder made by NewServerFolder, with the GameServer.exe
''' there as the process it starts and stops. Some tests call CheckStatus on a form that was never
''' shown, while others show it, click its buttons and let its timers run. Every test that starts a
''' server stops it in a Finally block, so no process outlives the test. The constructor resets
''' My.Settings and sets the two values that Load would otherwise act on.
''' </summary>
Public Class MainTests
    Public Sub New()
        My.Settings.Reset()
        ' As after the first run: Main's Load would otherwise upgrade, and so reload, the settings.
        My.Settings.CallUpgrade = False
        ' Main's Load asks this for the external address: a closed port on this machine.
        My.Settings("ExternalIpUrl") = "http://127.0.0.1:9/"
    End Sub

    Private Shared Sub EndServer(ByVal frm As Main)
        ' Ends the process outside StopServer, so procServer still holds an exited Process, the
        ' case that RestartIfNotRunning handles.
        frm.procServer.Kill()
        frm.procServer.WaitForExit()
    End Sub

    <Fact>
    Public Sub StatusCheckShowsTheServerFolder()
        NewServerFolder()
        Using frm As New Main
            ' The server was never started, so the status is Offline while the folder's contents
            ' are still read.
            frm.CheckStatus()
            Assert.Equal({"Offline", "Test Server", "2 / 16"}, {frm.lblStatus.Text, frm.lblServerName.Text, frm.lblPlayers.Text})
            Assert.Equal({"Ann", "Bob <b>"}, frm.lstPlayers.Items.Cast(Of ListViewItem).Select(Function(lstItem) lstItem.Text))
            ' SubItems(1) holds the base name; the first column is its id.
            Assert.Equal({"Alpha", "Unnamed"}, frm.lstBases.Items.Cast(Of ListViewItem).Select(Function(lstItem) lstItem.SubItems(1).Text))
        End Using
    End Sub

    <Fact>
    Public Sub StartWithoutTheServerExeGivesAMessage()
        ' An empty folder, so the executable does not exist.
        My.Settings.ExeLocation = NewFolder() & "GameServer.exe"
        Using frm As New Main, answerer As New DialogAnswerer("OK")
            frm.Show()
            frm.butStart.PerformClick()
            ' Only the message appears, and no process is started.
            Assert.Equal({"MessageBoxForm"}, answerer.Answered)
            Assert.Equal("Offline", frm.lblStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnEndedServerIsStartedAgainOnlyWhenRestartIfNotRunningIsOn()
        Dim strPath As String = NewServerFolder()
        Using frm As New Main
            frm.Show()
            Try
                frm.butStart.PerformClick()
                Assert.Equal("Online", frm.lblStatus.Text)
                Assert.Equal(strPath, frm.procServer.StartInfo.WorkingDirectory)
                My.Settings.RestartIfNotRunning = True
                EndServer(frm)
                frm.CheckStatus()
                ' The ended server was started again by the check itself.
                Assert.Equal("Online", frm.lblStatus.Text)
                My.Settings.RestartIfNotRunning = False
                EndServer(frm)
                frm.CheckStatus()
                ' With the setting off, the ended server stays down.
                Assert.Equal("Offline", frm.lblStatus.Text)
            Finally
                frm.butStop.PerformClick()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheScheduledRestartStopsAndStartsTheServer()
        NewServerFolder()
        My.Settings.AutoRestart = True
        Using frm As New Main
            frm.Show()
            Try
                frm.butStart.PerformClick()
                Dim procFirst As Process = frm.procServer
                ' Already past, so the next tick of tmrClock fires the restart.
                frm.dtNextRestart = Now.AddSeconds(-1)
                ' The one-second clock does the restart.
                Dim dtGiveUp As Date = Now.AddSeconds(5)
                ' DoEvents lets the timer tick on this thread; the loop ends once procServer is a
                ' new Process or after five seconds.
                While frm.procServer Is procFirst And Now < dtGiveUp
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While
                Assert.True(procFirst.HasExited)
                Assert.False(frm.procServer.HasExited)
                ' The restart also moved dtNextRestart into the future.
                Assert.True(frm.dtNextRestart > Now)
                Assert.StartsWith("Restart in ", frm.lblNextRestart.Text)
            Finally
                frm.butStop.PerformClick()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheGraphKeepsNoMoreThanMaxPlayersGraphItems()
        Dim strPath As String = NewServerFolder()
        My.Settings.MaxPlayersGraphItems = 5
        Using frm As New Main
            File.WriteAllText(strPath & "players.txt", "")
            ' The first check, with an empty players.txt, adds 0 to the graph.
            frm.CheckStatus()
            File.WriteAllText(strPath & "players.txt", PlayersTxt)
            For I As Integer = 1 To 5
                ' Five more checks bring six entries; trimming to five drops the 0.
                frm.CheckStatus()
            Next
            Assert.Equal({2, 2, 2, 2, 2}, frm.lstPlayersGraph)
            ' All at the highest count, the line runs along the top of the box.
            Using bmpGraph As New Bitmap(frm.picPlayersGraph.Width, frm.picPlayersGraph.Height)
                frm.picPlayersGraph.DrawToBitmap(bmpGraph, New Rectangle(Point.Empty, bmpGraph.Size))
                ' Scans down the middle column for the first pixel more green than red, which is
                ' the drawn line.
                Dim intTop As Integer = Enumerable.Range(0, bmpGraph.Height).First(Function(Y) bmpGraph.GetPixel(bmpGraph.Width \ 2, Y).G > bmpGraph.GetPixel(bmpGraph.Width \ 2, Y).R)
                ' With intMax 2 and every count 2, each point has y = 0, so the line lies at the
                ' top.
                Assert.InRange(intTop, 0, 2)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub WithOutputStatusOnTheCheckWritesTheStatusPage()
        Dim strPath As String = NewServerFolder()
        My.Settings.OutputStatus = True
        My.Settings.OutputFile = strPath & "status.html"
        Using frm As New Main
            ' Writing the page needs only CheckStatus, not a shown form.
            frm.CheckStatus()
        End Using
        Dim strPage As String = File.ReadAllText(strPath & "status.html")
        ' Offline, because no server was started.
        Assert.Contains("<h1>Test Server</h1><p>Status: Offline</p><p>Players: 2 / 16</p>", strPage)
        Assert.Contains("<td>Ann</td>", strPage)
        Assert.Contains("<td>Alpha</td>", strPage)
    End Sub
End Class
