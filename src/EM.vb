' Collects server status for display and publishing: the local and external IPv4 addresses, a
' countdown to a daily restart time, readable elapsed time, values from a key=value config file,
' and bases and players read from text files into list views. LoadBasesIntoListView and
' LoadPlayersIntoListView each clear and refill a list view and rebuild the matching module-level
' HTML table string. OutputStatusToFile then puts those strings, together with the caller's name,
' status and counts, into the template in My.Settings.OutputString and writes the result to a
' file. The loaders must therefore run first for the lists to appear in the output. Errors are
' mostly trapped inside each function, which then returns a fallback such as an empty string, 0 or
' False.
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

Module EM
    ''' <summary>
    ''' HTML table of players, rebuilt by LoadPlayersIntoListView and substituted for %PlayerList%
    ''' by OutputStatusToFile; it is the empty string when the last load found no players.
    ''' </summary>
    Public PlayerListHTML As String = ""
    ''' <summary>
    ''' HTML table of bases, rebuilt by LoadBasesIntoListView and substituted for %BaseList%; it is
    ''' empty when the last load found no "-Station" lines.
    ''' </summary>
    Public BasesListHTML As String = ""
    Public UpTime As String = ""

    Public Function GetIP4Address() As String

        Dim IP4Address As String = String.Empty

        For Each IPA As IPAddress In Dns.GetHostAddresses(Dns.GetHostName())

            ' "InterNetwork" is the AddressFamily name for IPv4, so IPv6 entries are passed over
            ' and the first IPv4 address in resolver order wins; with none, the empty string is
            ' returned.
            If IPA.AddressFamily.ToString() = "InterNetwork" Then

                IP4Address = IPA.ToString()

                Exit For

            End If

        Next

        Return IP4Address

    End Function

    ''' <summary>
    ''' Asks the service at My.Settings.ExternalIpUrl for this machine's address and keeps only the
    ''' first dotted-quad number in the reply, so surrounding text or markup in the reply is
    ''' ignored.
    ''' </summary>
    Public Function GetExternalIp() As String
        Try
            Dim wc As New WebClient()
            Dim ip As String = wc.DownloadString(My.Settings.ExternalIpUrl)

            Dim myRegex As New Regex("\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}")
            Dim matches As MatchCollection = myRegex.Matches(ip)
            ' When the reply holds no dotted quad, Item(0) throws and the Catch returns "Unkown",
            ' just as it does for any download failure.
            ip = matches.Item(0).ToString()

            Return ip


        Catch
            Return "Unkown"
        End Try
    End Function



    ''' <summary>
    ''' Returns the next moment the clock reads intHour:intMinute, which is today's time if it is
    ''' not yet past, otherwise the same time tomorrow. For 04:30 asked at 10:00, today's 04:30 has
    ''' passed, so tomorrow 04:30 is returned.
    ''' </summary>
    Public Function monitorTimeNextUpdate(ByVal intHour As Integer, intMinute As Integer) As Date
        On Error Resume Next
        Dim dtNextUpdate As Date

        ' Today plus the hours and minutes, so 24:00 is the coming midnight and 7:60 is 8:00.
        dtNextUpdate = DateAdd(DateInterval.Minute, intHour * 60 + intMinute, Today)
        ' A target exactly equal to Now is kept for today.
        If dtNextUpdate < Now Then
            dtNextUpdate = DateAdd(DateInterval.Day, 1, dtNextUpdate)
        End If

        Return dtNextUpdate
    End Function

    ''' <summary>
    ''' Splits the gap from Now to monitorTimeNextUpdate by whole division. For 9000 seconds, 9000 \
    ''' 3600 = 2 hours with remainder 1800, then 1800 \ 60 = 30 minutes and 0 seconds.
    ''' </summary>
    Public Function monitorTimeUntilNextUpdate(intHour As Integer, intMinute As Integer) As String
        On Error Resume Next
        Dim intHoursLeft, intMinutesLeft As Integer
        Dim intSecsLeft As Long

        ' get seconds left

        Dim dtNextUpdate As Date = monitorTimeNextUpdate(intHour, intMinute)
        intSecsLeft = (DateDiff(DateInterval.Second, Now, dtNextUpdate))

        intHoursLeft = intSecsLeft \ 3600
        intSecsLeft = intSecsLeft Mod 3600

        intMinutesLeft = intSecsLeft \ 60
        intSecsLeft = intSecsLeft Mod 60

        Return "Restart in " & intHoursLeft & " hrs, " & intMinutesLeft & " mins, " & intSecsLeft & " secs."

    End Function

    ''' <summary>
    ''' Describes the time from theDateTime to Now in words, choosing units by size. A year or more
    ''' returns only "Over N years". Otherwise days are named when present, hours only under three
    ''' days, minutes only under one day, and seconds only when days, hours and minutes are all
    ''' zero.
    ''' </summary>
    Public Function GetTimeSince(ByVal theDateTime As Date) As String
        On Error Resume Next
        Dim strTimeSince As String = ""

        Dim iTimeSince = DateDiff("s", theDateTime, Now)

        Dim iYearsSince As Integer
        Dim iDaysSince As Integer
        Dim iHoursSince As Integer
        Dim iMinutesSince As Integer
        Dim iSecondsSince As Integer
        '// how many whole years?

        iYearsSince = iTimeSince \ 31536000
        ' A year is counted as 365 days (31536000 seconds), and each Mod passes the remainder down
        ' to the next smaller unit. For example, 90061 seconds gives 1 day, 1 hour, 1 minute and 1
        ' second, which the rules below print as "1 day, 1 hour".
        iTimeSince = iTimeSince Mod 31536000
        iDaysSince = iTimeSince \ 86400
        iTimeSince = iTimeSince Mod 86400
        iHoursSince = iTimeSince \ 3600
        iTimeSince = iTimeSince Mod 3600
        iMinutesSince = iTimeSince \ 60
        iSecondsSince = iTimeSince Mod 60


        If iYearsSince > 0 Then
            If iYearsSince > 1 Then
                strTimeSince = "Over " & iYearsSince & " years"
            Else
                strTimeSince = "Over 1 year"
            End If
            Return strTimeSince
        End If


        If iDaysSince > 0 Then
            If iDaysSince > 1 Then
                If strTimeSince <> "" Then
                    strTimeSince &= ", "
                End If
                strTimeSince = strTimeSince & iDaysSince & " days"
            Else
                If strTimeSince <> "" Then
                    strTimeSince &= ", "
                End If
                strTimeSince = strTimeSince & iDaysSince & " day"
            End If
        End If

        If iDaysSince < 3 And iHoursSince > 0 Then
            If iHoursSince > 1 Then
                If strTimeSince <> "" Then
                    strTimeSince &= ", "
                End If
                strTimeSince = strTimeSince & iHoursSince & " hours"
            Else
                If strTimeSince <> "" Then
                    strTimeSince &= ", "
                End If
                strTimeSince = strTimeSince & iHoursSince & " hour"
            End If

        End If

        If iDaysSince < 1 And iMinutesSince > 0 Then
            If iMinutesSince > 1 Then
                If strTimeSince <> "" Then
                    strTimeSince &= ", "
                End If
                strTimeSince = strTimeSince & iMinutesSince & " minutes"
            Else
                If strTimeSince <> "" Then
                    strTimeSince &= ", "
                End If
                strTimeSince = strTimeSince & iMinutesSince & " minute"
            End If

        End If

        ' Seconds are printed only when nothing larger is present. A zero or negative difference,
        ' as for any date later than Now, makes every part at most zero and falls to "Less than 1
        ' second".
        If iDaysSince < 1 And iHoursSince < 1 And iMinutesSince < 1 And iSecondsSince > 0 Then
            If iSecondsSince > 1 Then
                If strTimeSince <> "" Then
                    strTimeSince &= ", "
                End If
                strTimeSince = strTimeSince & iSecondsSince & " seconds"
            Else
                If strTimeSince <> "" Then
                    strTimeSince &= ", "
                End If
                strTimeSince = strTimeSince & iSecondsSince & " second"
            End If

        ElseIf iDaysSince < 1 And iHoursSince < 1 And iMinutesSince < 1 And iSecondsSince < 1 Then
            strTimeSince = "Less than 1 second"
        End If
        Return strTimeSince

    End Function

    ''' <summary>
    ''' Mid takes a length, not an end position. For "200=MyServer" followed by CRLF, the "=" is at
    ''' 4 and the CR at 13, giving start 5 and length 13 - 5 = 8, exactly "MyServer"; pos - 5 equals
    ''' the value length whenever the key has three characters.
    ''' </summary>
    Public Function TrimConfigValue(ByVal strConfigLine As String) As String
        Try

            Dim intTokenStart = InStr(strConfigLine, "=") + 1
            Dim intTokenEnd = InStr(strConfigLine, vbNewLine) - 5 ' take off end crap

            ' With no line break InStr gives 0, so both lengths are negative, Mid throws, and the
            ' Catch returns the empty string.
            If intTokenEnd < 1 Then
                intTokenEnd = InStr(strConfigLine, vbNewLine) - 2
            End If

            Return Mid(strConfigLine, intTokenStart, intTokenEnd)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function GetConfigValue(ByVal strFilename As String, ByVal strConfigLine As String) As String
        Try
            Dim strFile As String = ""
            Dim match As Match
            Dim reg As Regex

            ' The key text is used as pattern text, and the match must end in a CR LF pair, since
            ' both alternatives are vbNewLine. A value on the last line with no line break after
            ' it is therefore not found.
            reg = New Regex(strConfigLine & "=(.)*(" & vbNewLine & "|" & vbNewLine & ")")
            ' A missing or unreadable file throws here and ends in the outer Catch with the empty
            ' string.
            strFile = File.ReadAllText(strFilename)
            If strFile = "" Then
                Return ""
            End If
            ' Only the first match in the file counts, and its text, from the key through the
            ' CRLF, is handed to TrimConfigValue.
            match = reg.Match(strFile)

            If (match.Success) Then
                Return TrimConfigValue(match.Value)
            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' GetConfigValue traps its own errors and gives "" for a missing key or file, so the caller
    ''' gets the empty string in those cases rather than "Unknown".
    ''' </summary>
    Function GetServerName(ByVal strFilename As String) As String
        Try
            Return GetConfigValue(strFilename, "200")

        Catch
            Return "Unknown"
        End Try

    End Function

    ''' <summary>
    ''' As with GetServerName, a missing key or file yields "" from GetConfigValue, not the "0"
    ''' below.
    ''' </summary>
    Function GetMaxPlayerCount(ByVal strFilename As String) As String
        Try
            Return GetConfigValue(strFilename, "952")

        Catch
            Return "0"
        End Try


    End Function

    ''' <summary>
    ''' Maps the type codes "1", "10", "11", "12" and "13" to names; any other text comes back
    ''' unchanged.
    ''' </summary>
    Public Function GetBaseTypeFromNo(ByVal strBaseType As String) As String
        Try
            Select Case strBaseType
                Case "1"
                    Return ("Trade Station")
                Case "10"
                    Return ("Constructor")
                Case "11"
                    Return ("Research Station")
                Case "12"
                    Return ("Energy Station")
                Case "13"
                    Return ("Ore Processor")

                Case Else
                    Return strBaseType
            End Select
        Catch ex As Exception
            Return strBaseType
        End Try
    End Function

    ''' <summary>
    ''' Returns the text after the first "=", or the whole line when there is none. Len is passed as
    ''' the Mid length and reaches past the end, so the rest of the line is taken; "x=12" gives
    ''' start 3, length 4, result "12".
    ''' </summary>
    Public Function TrimValue(ByVal strLine As String) As String
        Try

            Dim intTokenStart = InStr(strLine, "=") + 1
            Dim intTokenEnd = Len(strLine)

            ' Len is below 1 only for an empty or Nothing line; the fallback length is then
            ' negative, Mid throws, and the Catch returns "".
            If intTokenEnd < 1 Then
                intTokenEnd = InStr(strLine, vbNewLine) - 2
            End If

            Return Mid(strLine, intTokenStart, intTokenEnd)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds lstView and BasesListHTML from the bases file line by line and returns the number
    ''' of rows. It returns 0 when the file is missing or a line fails to parse.
    ''' </summary>
    Public Function LoadBasesIntoListView(ByVal lstView As ListViewFlickerFree, ByVal strBasesFile As String) As Integer
        Dim intBases As Integer = 0
        Dim intSelectedItem As Integer = -1
        ' save last selected item so we can select it again later
        If lstView.Items.Count > 0 Then
            If lstView.SelectedItems.Count = 1 Then
                intSelectedItem = lstView.SelectedItems(0).Index
            End If
        End If

        ' The list and the HTML are cleared before the file is checked, so a missing file leaves
        ' both empty.
        lstView.Items.Clear()

        BasesListHTML = ""
        Dim objStreamReader As StreamReader = Nothing

        Try

            If Not File.Exists(strBasesFile) Then
                Return 0
            End If

            Dim strStorage = ""
            Dim strValues(12) As String
            objStreamReader = New StreamReader(strBasesFile)
            Dim strTempValue As String = ""

            While objStreamReader.Peek() <> -1
                strStorage = objStreamReader.ReadLine()
                ' Only lines starting with "-Station" become rows. Field 0 is the tag, and each
                ' later field keeps the text after its "=". A matching line with fewer than ten
                ' fields throws, and the Catch closes the file and returns 0.
                If Left(strStorage, 8) = "-Station" Then

                    ' Field 1 fills the first list column but is left out of the HTML, whose Name
                    ' column takes field 2. Fields 3 to 8 fill SX through Z, and field 9 goes
                    ' through GetBaseTypeFromNo.
                    strValues = Split(strStorage, ",")

                    intBases += 1
                    ' The header is written only before the first matching row and the closing tag
                    ' only if a row was written, so a file with no stations leaves the string
                    ' empty.
                    If BasesListHTML = "" Then
                        BasesListHTML &= "<table width=""100%""><tr><th>Name</th><th>SX</th><th>SY</th><th>SZ</th><th>X</th><th>Y</th><th>Z</th><th>Type</th></tr>"
                    End If

                    Dim lstItem As New ListViewItem
                    lstItem.Text = TrimValue(strValues(1))
                    strTempValue = TrimValue(strValues(2))
                    If strTempValue = "" Then
                        strTempValue = "Unnamed"
                    End If


                    lstItem.SubItems.Add(strTempValue)
                    If strTempValue = "" Then

                        BasesListHTML &= "<tr><td>&nbsp;</td>"
                    Else
                        BasesListHTML &= "<tr><td>" & WebUtility.HtmlEncode(strTempValue) & "</td>"
                    End If
                    lstItem.SubItems.Add(TrimValue(strValues(3)))
                    BasesListHTML &= "<td>" & WebUtility.HtmlEncode(TrimValue(strValues(3))) & "</td>"
                    lstItem.SubItems.Add(TrimValue(strValues(4)))
                    BasesListHTML &= "<td>" & WebUtility.HtmlEncode(TrimValue(strValues(4))) & "</td>"
                    lstItem.SubItems.Add(TrimValue(strValues(5)))
                    BasesListHTML &= "<td>" & WebUtility.HtmlEncode(TrimValue(strValues(5))) & "</td>"
                    lstItem.SubItems.Add(TrimValue(strValues(6)))
                    BasesListHTML &= "<td>" & WebUtility.HtmlEncode(TrimValue(strValues(6))) & "</td>"
                    lstItem.SubItems.Add(TrimValue(strValues(7)))
                    BasesListHTML &= "<td>" & WebUtility.HtmlEncode(TrimValue(strValues(7))) & "</td>"
                    lstItem.SubItems.Add(TrimValue(strValues(8)))
                    BasesListHTML &= "<td>" & WebUtility.HtmlEncode(TrimValue(strValues(8))) & "</td>"

                    lstItem.SubItems.Add(GetBaseTypeFromNo(TrimValue(strValues(9))))
                    BasesListHTML &= "<td>" & WebUtility.HtmlEncode(GetBaseTypeFromNo(TrimValue(strValues(9)))) & "</td></tr>"
                    lstView.Items.Add(lstItem)

                End If
            End While

            If BasesListHTML <> "" Then
                BasesListHTML &= "</table>"
            End If

            objStreamReader.Close()


            ' The saved index is reused only if a row was selected and it is still in range after
            ' the list is rebuilt.
            If intSelectedItem >= 0 And intSelectedItem < lstView.Items.Count Then

                lstView.Items(intSelectedItem).Selected = True
                lstView.Items(intSelectedItem).Focused = True

                lstView.Items(intSelectedItem).EnsureVisible()

            End If

        Catch
            ' Rows added before a failure remain in the list view and in BasesListHTML.
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
            Return 0
        End Try

        Return intBases
    End Function

    ''' <summary>
    ''' Reads the whole players file as one comma-separated text. Field 0 is skipped, and each
    ''' following group of four fields becomes a row of name, SX, SY and SZ.
    ''' </summary>
    Public Function LoadPlayersIntoListView(ByVal lstView As ListViewFlickerFree, ByVal strPlayersFile As String) As Integer
        Dim intPlayers = 0
        Dim intSelectedItem As Integer = -1
        ' save last selected item so we can select it again later
        If lstView.Items.Count > 0 Then
            If lstView.SelectedItems.Count = 1 Then
                intSelectedItem = lstView.SelectedItems(0).Index
            End If
        End If

        lstView.Items.Clear()

        PlayerListHTML = ""

        Try
            If Not File.Exists(strPlayersFile) Then
                Return 0
            End If

            Dim strStorage = File.ReadAllText(strPlayersFile)
            If strStorage = "" Then
                Return 0
            End If


            Dim strValues() As String

            strValues = Split(strStorage, ",")

            For I As Integer = 1 To UBound(strValues) - 1 Step 4
                intPlayers += 1

                Dim lstItem As New ListViewItem
                lstItem.Text = strValues(I)
                lstItem.SubItems.Add(strValues(I + 1))
                lstItem.SubItems.Add(strValues(I + 2))
                lstItem.SubItems.Add(strValues(I + 3))
                lstView.Items.Add(lstItem)
                If PlayerListHTML = "" Then
                    PlayerListHTML &= "<table width=""100%""><tr><th>Name</th><th>SX</th><th>SY</th><th>SZ</th></tr>"
                End If
                PlayerListHTML &= "<tr><td>" & WebUtility.HtmlEncode(strValues(I)) & "</td><td>" & WebUtility.HtmlEncode(strValues(I + 1)) & "</td><td>" & WebUtility.HtmlEncode(strValues(I + 2)) & "</td><td>" & WebUtility.HtmlEncode(strValues(I + 3)) & "</td></tr>"
            Next
            If PlayerListHTML <> "" Then
                PlayerListHTML &= "</table>"
            End If

            ' Selection is restored by position, not by content, so after a reload it lands on
            ' whatever row now holds that index.
            If intSelectedItem >= 0 And intSelectedItem < lstView.Items.Count Then
                lstView.Items(intSelectedItem).Selected = True
                lstView.Items(intSelectedItem).Focused = True

                lstView.Items(intSelectedItem).EnsureVisible()
            End If
        Catch ex As Exception
            ' A short last group indexes past the array and lands here; rows added so far stay in
            ' the list, but the count returned is 0.
            Return 0
        End Try

        Return intPlayers
    End Function

    ''' <summary>
    ''' Removes CRLF pairs first and then any lone LF or CR, so no line-break characters remain.
    ''' </summary>
    Public Function RemoveNewlines(ByVal strTheString As String) As String
        Try
            Dim strTmp As String = strTheString
            strTmp = Replace(strTmp, vbNewLine, "")
            strTmp = Replace(strTmp, vbLf, "")
            strTmp = Replace(strTmp, vbCr, "")
            Return strTmp
        Catch
            Return strTheString

        End Try
    End Function

    ''' <summary>
    ''' Fills the template in My.Settings.OutputString and overwrites strOutputFilename with it,
    ''' returning False if anything fails. The list tokens take whatever HTML the last loader calls
    ''' left.
    ''' </summary>
    Public Function OutputStatusToFile(ByVal strConfigFilename As String, ByVal strOutputFilename As String, ByVal strServerName As String, ByVal strStatus As String, ByVal strPlayers As String, ByVal strMaxPlayers As String) As Boolean
        Try
            Dim strTmp As String = My.Settings.OutputString
            ' Replacements run in this order over the growing text and are case-sensitive, so a
            ' server name containing a later token such as %Status% has that token replaced too.
            strTmp = Replace(strTmp, "%Name%", strServerName)
            strTmp = Replace(strTmp, "%Players%", strPlayers)
            strTmp = Replace(strTmp, "%MaxPlayers%", strMaxPlayers)
            strTmp = Replace(strTmp, "%Status%", strStatus)
            strTmp = Replace(strTmp, "%PlayerList%", PlayerListHTML)
            strTmp = Replace(strTmp, "%BaseList%", BasesListHTML)

            File.WriteAllText(strOutputFilename, strTmp)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Module


''' <summary>
''' ListView that turns on its protected DoubleBuffered property, so the clear-and-refill done by
''' the two loaders redraws with less flicker.
''' </summary>
Public Class ListViewFlickerFree
    Inherits ListView
    Public Sub New()
        Me.DoubleBuffered = True   'anti flicker
    End Sub

End Class
