Imports System.Threading

''' <summary>
''' Tests EM's readers, the status page, the external address lookup, the path helpers and the
''' restart time against files in temporary folders; each instance starts from reset settings.
''' </summary>
Public Class EMTests
    Public Sub New()
        My.Settings.Reset()
    End Sub

    Private Shared Function Texts(ByVal lstItem As ListViewItem) As String()
        ' SubItems(0) is the item's own text, so the array holds every column, first one included.
        Return lstItem.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(subItem) subItem.Text).ToArray()
    End Function

    <Fact>
    Public Sub ReadersTakeTheServerFolderFiles()
        Dim strPath As String = NewFolder("text2.dat", Text2Dat, "players.txt", PlayersTxt, "universemulti.txt", UniverseTxt)
        Assert.Equal("Test Server", EM.GetServerName(strPath & "text2.dat"))
        Assert.Equal("16", EM.GetMaxPlayerCount(strPath & "text2.dat"))

        Dim lstPlayers As New ListViewFlickerFree
        Assert.Equal(2, EM.LoadPlayersIntoListView(lstPlayers, strPath & "players.txt"))
        ' players.txt holds a count, then four fields for each player: "2,Ann,1,2,3,Bob <b>,4,5,6"
        ' gives two rows.
        Assert.Equal({"Ann", "1", "2", "3"}, Texts(lstPlayers.Items(0)))
        ' Names are kept as written; HTML encoding happens only on output.
        Assert.Equal({"Bob <b>", "4", "5", "6"}, Texts(lstPlayers.Items(1)))

        Dim lstBases As New ListViewFlickerFree
        ' The "-Player" line is skipped, so only the two "-Station" lines become rows.
        Assert.Equal(2, EM.LoadBasesIntoListView(lstBases, strPath & "universemulti.txt"))
        Assert.Equal({"1", "Alpha", "1", "2", "3", "10", "20", "30", "Trade Station"}, Texts(lstBases.Items(0)))
        ' The empty name shows as "Unnamed", and the test expects type 12 shown as "Energy
        ' Station".
        Assert.Equal({"2", "Unnamed", "4", "5", "6", "40", "50", "60", "Energy Station"}, Texts(lstBases.Items(1)))
    End Sub

    <Fact>
    Public Sub AMissingOrEmptyFileGivesNothing()
        Dim strPath As String = NewFolder("text2.dat", "", "players.txt", "", "universemulti.txt", "")
        Dim lstView As New ListViewFlickerFree
        ' The stale row shows that loading clears the list even when the file is empty.
        lstView.Items.Add("stale")
        Assert.Equal(0, EM.LoadPlayersIntoListView(lstView, strPath & "players.txt"))
        Assert.Empty(lstView.Items)
        Assert.Equal(0, EM.LoadPlayersIntoListView(lstView, strPath & "none.txt"))
        Assert.Equal(0, EM.LoadBasesIntoListView(lstView, strPath & "universemulti.txt"))
        Assert.Equal(0, EM.LoadBasesIntoListView(lstView, strPath & "none.txt"))
        Assert.Equal("", EM.GetServerName(strPath & "text2.dat"))
        Assert.Equal("", EM.GetMaxPlayerCount(strPath & "none.dat"))
    End Sub

    <Fact>
    Public Sub StatusPageFillsTheTemplateWithTheEncodedLists()
        Dim strPath As String = NewFolder("players.txt", PlayersTxt, "universemulti.txt", UniverseTxt)
        ' The ListViews are discarded, yet the page below lists these players and bases, so EM
        ' keeps the loaded rows itself.
        EM.LoadPlayersIntoListView(New ListViewFlickerFree, strPath & "players.txt")
        EM.LoadBasesIntoListView(New ListViewFlickerFree, strPath & "universemulti.txt")
        ' After Reset, the default template is used.
        Assert.True(EM.OutputStatusToFile("", strPath & "status.html", "Test Server", "Online", "2", "16"))
        Dim strPage As String = File.ReadAllText(strPath & "status.html")
        Assert.Contains("<h1>Test Server</h1><p>Status: Online</p><p>Players: 2 / 16</p>", strPage)
        ' "<" and ">" in a player name are written as entities.
        Assert.Contains("<tr><td>Bob &lt;b&gt;</td><td>4</td><td>5</td><td>6</td></tr>", strPage)
        Assert.Contains("<tr><td>Unnamed</td><td>4</td>", strPage)
        ' No %Word% placeholder is left unfilled.
        Assert.DoesNotMatch("%[A-Za-z]+%", strPage)
        ' False when the output folder does not exist.
        Assert.False(EM.OutputStatusToFile("", strPath & "none" & Path.DirectorySeparatorChar & "status.html", "", "", "", ""))
    End Sub

    <Fact>
    Public Sub ExternalIpIsTheDottedQuadInTheServicesPage()
        My.Settings("ExternalIpUrl") = ServeOnce("<html><body>Current IP Address: 198.51.100.7</body></html>")
        ' The dotted quad is taken out of the surrounding page text.
        Assert.Equal("198.51.100.7", EM.GetExternalIp())
        My.Settings("ExternalIpUrl") = ServeOnce("<html><body>No address</body></html>")
        Assert.Equal("Unkown", EM.GetExternalIp())
    End Sub

    ''' <summary>
    ''' Answers one HTTP request on 127.0.0.1 with the page, and returns the address to ask.
    ''' </summary>
    Private Shared Function ServeOnce(ByVal strPage As String) As String
        ' Port 0 lets the system choose a free port, which is read back for the returned address.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        ' Serves exactly one request and then stops listening, so each ServeOnce call answers a
        ' single GetExternalIp.
        Tasks.Task.Run(Sub()
                           Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient(), stream As Net.Sockets.NetworkStream = client.GetStream()
                               Dim bytRequest(4095) As Byte
                               ' The request is read but not parsed; any request gets the same
                               ' page.
                               stream.Read(bytRequest, 0, bytRequest.Length)
                               ' A status line, a blank line, then the body; closing the
                               ' connection marks where the body ends.
                               Dim bytAnswer() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & vbCrLf & strPage)
                               stream.Write(bytAnswer, 0, bytAnswer.Length)
                           End Using
                           listener.Stop()
                       End Sub)
        Return "http://127.0.0.1:" & CType(listener.LocalEndpoint, Net.IPEndPoint).Port & "/"
    End Function

    <Fact>
    Public Sub ALinuxPathGivesItsFolderWithTheTrailingSeparator()
        Assert.Equal("/srv/game/", Common.getFolderFromFullFilePath("/srv/game/GameServer.exe"))
        Assert.Equal("/srv/backup/", Common.ProperPath("/srv/backup"))
        ' A separator is added only when one is missing.
        Assert.Equal("/srv/backup/", Common.ProperPath("/srv/backup/"))
    End Sub

    <Fact>
    Public Sub NextRestartIsTodayOrTomorrowAtTheGivenTime()
        ' The current minute has begun, so it comes next tomorrow; 23:59 comes today; 24:00 is the
        ' coming midnight and 7:60 is 8:00. Each is the first such time that is not past.
        For Each intTime As Integer() In {({Now.Hour, Now.Minute}), ({23, 59}), ({24, 0}), ({7, 60})}
            Dim dtNext As Date = EM.monitorTimeNextUpdate(intTime(0), intTime(1))
            ' Mod wraps past midnight: 24:00 gives 1440 Mod 1440 = 0, midnight, and 7:60 gives 480
            ' minutes, 8:00.
            Assert.Equal(TimeSpan.FromMinutes((intTime(0) * 60 + intTime(1)) Mod (24 * 60)), dtNext.TimeOfDay)
            ' The next time is never past and never more than a day away.
            Assert.True(dtNext >= Now AndAlso dtNext <= Now.AddDays(1))
        Next
    End Sub
End Class
