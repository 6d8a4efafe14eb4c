Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' The jobs that are done in the main window alone, or against the stand-in game server.
''' </summary>
Public Class WindowTests

    ''' <summary>
    ''' Saves settings typed in the main window, then restarts from the same folder and checks that
    ''' they come back.
    ''' </summary>
    <Fact>
    Public Sub Job02_SettingsAreSavedShownAfterRestartAndNonNumericKeepsItsValue()
        Dim theFolder As String = NewFolder()
        Dim theSettingsFile As String = Path.Combine(theFolder, "RconnectSettings.xml")
        StartProgram(theFolder)
        Try
            UI(Sub()
                   Window.textBoxServerAddress.Text = "gameserver.example"
                   Window.textBoxHttpPort.Text = "64100"
                   Window.checkBoxWarnBeforeBan.Checked = True
               End Sub)
            Click(Window.buttonSaveServerSettings)
            ' The file is read right after the click, so the save has to be finished by the time
            ' Click returns.
            Assert.Contains("<httpServerAddress>gameserver.example</httpServerAddress>", File.ReadAllText(theSettingsFile))

            ' A cleared number box unticks its check box; a non-numeric one keeps its value and the rest are saved.
            UI(Sub()
                   Window.textBoxAntiLag.Text = ""
                   Window.textBoxAllowedConnectTime.Text = ""
                   Window.textBoxGUIAutoRefreshInterval.Text = ""
                   ' Or is used rather than OrElse, so both Checked values are read; the assertion
                   ' fails if either box is still ticked after its number box is cleared.
                   Assert.False(Window.checkBoxSlowConnect.Checked Or Window.checkBoxGUIRefresh.Checked)
                   ' abc cannot be read as a port, so the next save has to keep 64100 while still
                   ' storing the new address.
                   Window.textBoxHttpPort.Text = "abc"
                   Window.textBoxServerAddress.Text = "gameserver2.example"
               End Sub)
            Click(Window.buttonSaveServerSettings)
            ' Only the port is checked here; the new address is checked after the restart.
            Assert.Contains("<httpServerPort>64100</httpServerPort>", File.ReadAllText(theSettingsFile))
        Finally
            CloseProgram()
        End Try
        ' Resetting these shared fields means the checks after the restart can only pass if the
        ' second start reads the values from RconnectSettings.xml.
        httpServerAddress = "localhost"
        WarnBeforeBan = False

        StartProgram(theFolder)
        Try
            UI(Sub()
                   Assert.Equal("gameserver2.example", Window.textBoxServerAddress.Text)
                   Assert.Equal("64100", Window.textBoxHttpPort.Text)
                   Assert.True(Window.checkBoxWarnBeforeBan.Checked)
               End Sub)
        Finally
            CloseProgram()
            ' Cleared again so that the True loaded from the file is not left in the field for
            ' whatever runs next.
            WarnBeforeBan = False
        End Try
    End Sub

    ''' <summary>
    ''' Starts with one ban on disk that matches nobody who is connected, adds an IP ban for Bob
    ''' through the ban window, checks that only Bob is kicked, then deletes the new ban through a
    ''' filtered list.
    ''' </summary>
    <Fact>
    Public Sub Job06_BanSavedInBanWindowKicksMatchingPlayer()
        Using server As New StandIn(AliceAndBob)
            Dim theFolder As String = NewFolder()
            ' IP fields are written as patterns, hence the escaped dots; 192\.0\.2\.99 matches
            ' neither connected player.
            File.WriteAllText(Path.Combine(theFolder, "RconnectBans.xml"), "<rconnectBans><rconnectBanEntry><Title>Griefer Gus</Title><IP>192\.0\.2\.99</IP></rconnectBanEntry></rconnectBans>")
            StartProgram(theFolder)
            Try
                ConnectTo(server.Port)
                WaitForLog("CONNECTED: Bob")
                Click(Window.buttonAddBan)
                Dim theBanWindow As banWindow = OpenForm(Of banWindow)()
                UI(Sub()
                       theBanWindow.textBoxBanTitle.Text = "Bob's range"
                       theBanWindow.textBoxBanIP.Text = "198\.51\.100\..*"
                       theBanWindow.textBoxBanReason.Text = "cheating"
                       theBanWindow.checkBoxBanActive.Checked = True
                       theBanWindow.buttonSave.PerformClick()
                   End Sub)
                ' Saving the ban is expected to kick the match at once; slot 2 is Bob, as the #2
                ' in the BANNED line shows.
                server.WaitForCommand("kickid 2")
                WaitForLog("BANNED: 'Bob' (198.51.100.7 Profile: 1002 #2) Reason: ")
                ' Alice, in slot 1, must not be kicked by either ban.
                Assert.False(server.Received("kickid 1"))
                ' Bans stay in listBans until this Save writes them, so only after this click does
                ' the file gain the new title.
                Click(Window.buttonSaveBanSettings)
                Assert.Contains("Bob's range", File.ReadAllText(Path.Combine(theFolder, "RconnectBans.xml")))

                ' Delete under a search removes the ban that the search shows.
                Click(Window.buttonBansRefresh, Sub() Window.textBoxBansSearch.Text = "Bob")
                Click(Window.buttonDeleteBan, Sub() Window.listViewBans.Items(0).Selected = True)
                ' Only the ban loaded from disk is left, at index 0, which shows that the right
                ' entry was removed.
                Assert.Equal("Griefer Gus", CType(listBans.BanArrayList(0), CustomBan).Title)
                Assert.Equal(1, listBans.BanArrayList.Count)
            Finally
                CloseProgram()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Downloads bans from a locally served page into a list that already holds two. It checks
    ''' which entries are added, that a failed download returns -1, and that the download settings
    ''' survive a save and a redraw.
    ''' </summary>
    <Fact>
    Public Sub Job07_DownloadNowImportsNewBansAndSkipsHeldOnes()
        Dim theFolder As String = NewFolder()
        ' Two bans are held before the download: one by IP and profile, one by user name only.
        File.WriteAllText(Path.Combine(theFolder, "RconnectBans.xml"), "<rconnectBans><rconnectBanEntry><Title>held</Title><IP>203\.0\.113\.5</IP><ProfileID>1001</ProfileID></rconnectBanEntry><rconnectBanEntry><Title>by name</Title><UserName>Dora</UserName></rconnectBanEntry></rconnectBans>")
        StartProgram(theFolder)
        Try
            ' The URL is typed on the Ban Download tab; no empty IP, domain or ID matches a held ban.
            ClickAndAnswer(Window.buttonBanDownloadNow, Nothing, Sub() Window.textBoxAutomaticBanDownloadURL.Text = ServePage(
                "<html><rconnectBanEntry><Title>same IP</Title><IP>203\.0\.113\.5</IP></rconnectBanEntry>" &
                "<rconnectBanEntry><Title>new one</Title><IP>192\.0\.2\.1</IP><Reason>downloaded</Reason></rconnectBanEntry>" &
                "<rconnectBanEntry><Title>by domain</Title><Domain>b.example</Domain></rconnectBanEntry></html>"))
            AnswerDialog()
            ' Two held plus two downloaded gives 4: 'same IP' shares the held 203\.0\.113\.5 and
            ' is skipped, while 'new one' and 'by domain' are appended in page order at indexes 2
            ' and 3.
            Assert.Equal(4, listBans.BanArrayList.Count)
            Assert.Equal("downloaded", CType(listBans.BanArrayList(2), CustomBan).Reason)
            Assert.Equal("by domain", CType(listBans.BanArrayList(3), CustomBan).Title)

            ' The test expects nothing to listen on the port from FreePort, so the download cannot
            ' connect and downloadBans reports -1.
            UI(Sub() Window.textBoxAutomaticBanDownloadURL.Text = "http://127.0.0.1:" & FreePort() & "/bans.html")
            Assert.Equal(-1, downloadBans())

            ' Enabled and Interval set on the Ban Download tab are kept by Save settings.
            Click(Window.checkBoxAutomaticBanDownloadEnabled, Sub() Window.textBoxAutomaticBanDownloadInterval.Text = "5")
            Click(Window.buttonSaveServerSettings)
            Dim theSettings As String = File.ReadAllText(Path.Combine(theFolder, "RconnectSettings.xml"))
            Assert.Contains("<AutomaticBanDownloadEnabled>True</AutomaticBanDownloadEnabled>", theSettings)
            ' Only the start of the URL is checked, because its port is picked at run time.
            Assert.Contains("<AutomaticBanDownloadURL>http://127.0.0.1:", theSettings)
            Assert.Contains("<AutomaticBanDownloadInterval>5</AutomaticBanDownloadInterval>", theSettings)

            ' Redrawing the tab leaves the time of the last download as it was.
            Dim theLastDownload As Long = Now.AddMinutes(-10).Ticks
            AutomaticBanDownloadLastUpdate = theLastDownload
            UI(Sub() Window.mainWindowFormUpdate(1))
            Assert.Equal(theLastDownload, AutomaticBanDownloadLastUpdate)
        Finally
            CloseProgram()
            ' These shared download fields were changed through the tab, so they are reset and
            ' later tests do not start with downloads switched on.
            AutomaticBanDownloadURL = ""
            AutomaticBanDownloadEnabled = False
            AutomaticBanDownloadInterval = 120
        End Try
    End Sub

    ''' <summary>
    ''' Gives theServerRootDirectory its own new folder, apart from the program's folder, so the
    ''' config file can only end up there because the editor uses that root.
    ''' </summary>
    <Fact>
    Public Sub Job12_ConfigEditorSavesAndLoadsFileInServerRootFolder()
        theServerRootDirectory = NewFolder()
        StartProgram(NewFolder())
        Try
            UI(Sub()
                   Window.comboBoxConfigFileEditorFile.Text = "server.cfg"
                   Window.TextBoxConfigEditor.Text = "sv_maxplayers = 16"
               End Sub)
            Click(Window.buttonConfigEditorSaveFile)
            ' The file is written straight into the server root, under the name typed in the combo
            ' box.
            Assert.Equal("sv_maxplayers = 16", File.ReadAllText(Path.Combine(theServerRootDirectory, "server.cfg")))
            ' The editor is emptied first, so the text seen after Load can only have come from the
            ' file.
            UI(Sub() Window.TextBoxConfigEditor.Text = "")
            Click(Window.buttonConfigEditorLoadFile)
            UI(Sub() Assert.Equal("sv_maxplayers = 16", Window.TextBoxConfigEditor.Text))
        Finally
            CloseProgram()
            ' Cleared so that later tests do not write into this folder.
            theServerRootDirectory = ""
        End Try
    End Sub

    ''' <summary>
    ''' Reserves two names for profile 999 before connecting, so Alice (1001) and Bob (1002) both
    ''' fail the profile check; the chosen action decides whether the player is kicked or only
    ''' warned.
    ''' </summary>
    <Fact>
    Public Sub Job13_NameSavedInNameWindowKicksPlayerWithOtherProfile()
        Using server As New StandIn(AliceAndBob)
            Dim theFolder As String = NewFolder()
            StartProgram(theFolder)
            Try
                ' Alice's name is reserved with "kick", Bob's with "warn", for another profile.
                For Each theAction As Integer In New Integer() {1, 0}
                    Click(Window.buttonPlayerNameAdd)
                    Dim theNameWindow As UserNameWindow = OpenForm(Of UserNameWindow)()
                    UI(Sub()
                           theNameWindow.textBoxUserName.Text = If(theAction = 1, "Ali*", "Bob")
                           theNameWindow.comboBoxUserNameAction.SelectedIndex = theAction
                           theNameWindow.textBoxUserNameProfileIDs.Text = "999"
                           theNameWindow.buttonUserNameSave.PerformClick()
                       End Sub)
                Next
                Click(Window.buttonSaveNames)
                ' The pattern is saved as typed, star included.
                Assert.Contains("<UserName>Ali*</UserName>", File.ReadAllText(Path.Combine(theFolder, "RconnectPlayerNames.xml")))

                ConnectTo(server.Port)
                server.WaitForCommand("kickid 1")
                WaitForLog("KICKED: 'Alice' (203.0.113.5 Profile: 1001 #1) Reason: Player name reserved - details do does not match")
                ' A warn entry only announces the name through sv_say, so Bob gets a message and
                ' no kickid 2 is sent.
                server.WaitForCommand("sv_say (WARNING) 'Bob' IS A RESERVED NAME", 5)
                Assert.False(server.Received("kickid 2"))
            Finally
                CloseProgram()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Saves an enabled admin, Boss, with profile 1003 and points the program at an empty server
    ''' log. It then appends chat to that log and checks that the chat is shown and that the !kick,
    ''' !pban and !rc commands are carried out.
    ''' </summary>
    <Fact>
    Public Sub Job15_ServerLogChatIsShownAndAdminChatCommandsAreCarriedOut()
        ' A third player line puts Boss in slot 3 with profile 1003, matching the admin's profile.
        Using server As New StandIn(AliceAndBob & "3,Boss,1003,192.0.2.10:6002,40,3" & vbLf)
            Dim theFolder As String = NewFolder()
            ' Set before saveAdminsToXML, so that the admins written here are in the folder the
            ' program starts from.
            rconnectRunningDirectory = theFolder & "\"
            Dim theBoss As New Admin()
            theBoss.UserName = "Boss"
            theBoss.Password = "pw"
            theBoss.ProfileIDsString = "1003"
            theBoss.IsEnabled = True
            listAdmins.Clear()
            listAdmins.Add(theBoss)
            saveAdminsToXML()
            ' The log starts empty, so only chat appended later in the test is read from it.
            File.WriteAllText(server.LogFile, "")
            theLogFileLocation = server.LogFile
            ChatAdminCommandsActive = True
            StartProgram(theFolder)
            Try
                ConnectTo(server.Port)
                WaitForLog("SERVER LOGFILE: Found, and monitoring")
                WaitForLog("CONNECTED: Boss")
                ' Each chat entry is a header line naming the speaker and the audience, followed
                ' by an indented line holding the message.
                File.AppendAllText(server.LogFile, "CHAT Alice to ALL:" & vbCrLf & "   hello there" & vbCrLf)
                ShowTab(Window.textBoxInGameChat)
                Assert.True(WaitFor(Function()
                                        Dim theChat As String = ""
                                        UI(Sub() theChat = Window.textBoxInGameChat.Text)
                                        Return theChat.Contains("hello there")
                                    End Function))

                ' The bare !kick carries no name; the second one names Bob, who is in slot 2.
                File.AppendAllText(server.LogFile, "CHAT Boss to ALL:" & vbCrLf & "   !kick" & vbCrLf & "CHAT Boss to ALL:" & vbCrLf & "   !kick Bob" & vbCrLf)
                server.WaitForCommand("kickid 2")
                File.AppendAllText(server.LogFile, "CHAT Boss to ALL:" & vbCrLf & "   !pban Alice ip" & vbCrLf &
                                                   "CHAT Boss to ALL:" & vbCrLf & "   !pban Alice name" & vbCrLf)
                ' Waiting for the log line of the second !pban ensures that both bans exist before
                ' listBans is read.
                WaitForLog("CHAT COMMAND: !pban Alice name")
                File.AppendAllText(server.LogFile, "CHAT Boss to ALL:" & vbCrLf & "   !rc sv_say welcome to the server" & vbCrLf)
                server.WaitForCommand("sv_say welcome to the server")
                ' The ip form bans only Alice's address and the name form only her user name, in
                ' that order, and neither stores a profile, so the profile stays 0.
                Dim theIPBan As CustomBan = listBans.BanArrayList(0)
                Dim theNameBan As CustomBan = listBans.BanArrayList(1)
                Assert.Equal(New String() {"203.0.113.5", "", "0"}, New String() {theIPBan.IP, theIPBan.UserName, theIPBan.ProfileID})
                Assert.Equal(New String() {"", "Alice", "0"}, New String() {theNameBan.IP, theNameBan.UserName, theNameBan.ProfileID})
            Finally
                CloseProgram()
                ' Switched off again for later tests.
                ChatAdminCommandsActive = False
            End Try
            ' Read after CloseProgram, so the chat seen on screen has also been written to disk by
            ' then.
            Assert.Contains("hello there", File.ReadAllText(Path.Combine(theFolder, "RconnectInGameChat.log")))
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the connection log on disk holds one timestamped entry per line, written only
    ''' once saving is switched on, and that the daily users list grows, keeps its selection and can
    ''' be cleared.
    ''' </summary>
    <Fact>
    Public Sub Job16_ConnectionLogOneEntryALineAndDailyUsersSaved()
        Using server As New StandIn(AliceAndBob)
            Dim theFolder As String = NewFolder()
            Dim theLogFile As String = Path.Combine(theFolder, "RconnectConnection.log")
            ' Saving is off at the start, so BEFORE TICKING is logged while nothing is written to
            ' disk.
            connectionLogSaveToDisk = False
            StartProgram(theFolder)
            Try
                updateConnectionStatusLog("BEFORE TICKING")
                Click(Window.buttonSaveLogSettings, Sub()
                                                        Window.checkBoxSaveConnectionLogToDisk.Checked = True
                                                        Window.checkBoxKeepConnectionLog.Checked = False
                                                    End Sub)
                updateConnectionStatusLog("FIRST ENTRY")
                updateConnectionStatusLog("SECOND ENTRY")
                ' Written to disk also when the log is not kept on screen.
                Assert.True(WaitFor(Function() File.Exists(theLogFile) AndAlso File.ReadAllText(theLogFile).Contains("SECOND ENTRY")))
                Click(Window.buttonSaveLogSettings, Sub() Window.checkBoxKeepConnectionLog.Checked = True)
                ConnectTo(server.Port)
                WaitForLog("CONNECTED: Bob")
                Assert.True(WaitFor(Function() File.Exists(theLogFile) AndAlso File.ReadAllText(theLogFile).Contains("CONNECTED: Bob")))

                ' A player who joins is listed at the next refresh, beside every earlier one.
                ShowTab(Window.listViewDailyUsers)
                ' theNames is read afresh at each WaitFor poll, so each check sees the list as it
                ' is after the latest refresh.
                Dim theNames = Function() RowTitles(Window.listViewDailyUsers, True)
                Assert.True(WaitFor(Function() theNames() = "Alice,Bob"), theNames())
                ' The selected user stays selected when the rows are rebuilt for a later join, which
                ' the list holds in another order than the rows.
                UI(Sub() Window.listViewDailyUsers.FindItemWithText("Alice").Selected = True)
                Thread.Sleep(1000)
                ' Appending to the players file is how a new player joins: Carol, in slot 3, with
                ' profile 1004.
                File.AppendAllText(server.PlayersFile, "3,Carol,1004,192.0.2.10:6002,40,3" & vbLf)
                WaitForLog("CONNECTED: Carol")
                Assert.True(WaitFor(Function() theNames() = "Alice,Bob,Carol", 5), theNames())
                ' Window.Invoke reads the selection on the window's thread; it must still be Alice
                ' after the rows were rebuilt for Carol.
                Assert.Equal("Alice", Window.Invoke(Function() Window.listViewDailyUsers.SelectedItems(0).Text))
                Click(Window.buttonClearDailyUserList)
                Assert.True(WaitFor(Function() theNames() = "", 5), theNames())
            Finally
                CloseProgram()
            End Try
            ' Read after CloseProgram, so every entry has been written.
            Dim theLines As String() = File.ReadAllLines(theLogFile)
            Assert.DoesNotContain(theLines, Function(theLine) theLine.Contains("BEFORE TICKING"))
            Assert.Contains(theLines, Function(theLine) theLine.EndsWith(": FIRST ENTRY"))
            ' Each line must hold one date, a time with an optional AM or PM, a colon and a
            ' message with no carriage return; the next check also rules out a second timestamp
            ' within the line, as two entries run together would give.
            Assert.All(theLines, Sub(theLine) Assert.Matches("^\d+/\d+/\d+ \d+:\d+:\d+( [AP]M)?: [^\r]*$", theLine))
            Assert.All(theLines, Sub(theLine) Assert.Equal(1, Text.RegularExpressions.Regex.Matches(theLine, "\d+/\d+/\d+ \d+:\d+:\d+").Count))
            Assert.Contains("<UserName>Bob</UserName>", File.ReadAllText(Path.Combine(theFolder, "RconnectDailyUsers.xml")))
        End Using
    End Sub

    ''' <summary>
    ''' Sends one request with no keep-alive header and reads the reply until the server closes.
    ''' </summary>
    Private Function Fetch(ByVal thePort As Integer, ByVal theRequest As String, Optional ByVal theHost As String = "127.0.0.1") As Byte()
        Using theClient As New TcpClient("127.0.0.1", thePort)
            theClient.ReceiveTimeout = 5000
            ' HTTP/1.1 is appended to the request line, and the headers end with an empty line;
            ' Content-Length 0 tells the server that no body follows.
            Dim theBytes As Byte() = Text.Encoding.ASCII.GetBytes(theRequest & " HTTP/1.1" & vbCrLf & "Host: " & theHost & vbCrLf & "Content-Length: 0" & vbCrLf & vbCrLf)
            theClient.GetStream().Write(theBytes, 0, theBytes.Length)
            Dim theReply As New MemoryStream()
            ' CopyTo reads until the server closes the stream, so a server that leaves the
            ' connection open makes the read fail with an IOException after the 5000 ms receive
            ' timeout.
            theClient.GetStream().CopyTo(theReply)
            Return theReply.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' The body of a 200 reply, as bytes.
    ''' </summary>
    Private Function PageOf(ByVal theReply As Byte()) As Byte()
        Dim theText As String = Text.Encoding.ASCII.GetString(theReply)
        Assert.StartsWith("HTTP/1.1 200 ", theText)
        ' ASCII decoding gives one character per byte, so character indexes are byte indexes; if
        ' the blank line starts at 120, the body starts at 124.
        Dim theBodyStart As Integer = theText.IndexOf(vbCrLf & vbCrLf) + 4
        ' VB array sizes are given as the upper index, hence the -1: a 1000-byte reply whose body
        ' starts at 124 gives theBody(875), which is 876 bytes.
        Dim theBody(theReply.Length - theBodyStart - 1) As Byte
        Array.Copy(theReply, theBodyStart, theBody, 0, theBody.Length)
        Return theBody
    End Function

    ''' <summary>
    ''' Saves web server settings in one run and restarts. The second run checks that the server
    ''' serves template pages, binary files, redirects and 404s, answers posted kick and permaban
    ''' forms, and serves again after being toggled off and on.
    ''' </summary>
    <Fact>
    Public Sub Job17_WebServerSettingsSavedAndPagesServedWithTagsAnd404()
        Dim theFolder As String = NewFolder()
        ' CreateDirectory makes web and web/sub; Parent gives the web folder, which is used as the
        ' root, so that sub exists for the redirect check.
        Dim theRoot As String = Directory.CreateDirectory(Path.Combine(theFolder, "web", "sub")).Parent.FullName
        ' The expected render of index.html: the version tag becomes 4.104, and the connected tag
        ' becomes True once the program is connected.
        Dim thePage As Byte() = Text.Encoding.ASCII.GetBytes("<p>4.104 True</p>")
        File.WriteAllText(Path.Combine(theRoot, "index.html"), "<p><rconnect:version> <rconnect:isconnected></p>")
        ' Each playerloop repeats its contents once per player, so with Alice in slot 1 and Bob in
        ' slot 2 the page renders [Alice][Bob] and (1)(2).
        File.WriteAllText(Path.Combine(theRoot, "players.html"), "<p><rconnect:playerloop>[<rconnect:playername>]</rconnect:playerloop>|<rconnect:playerloop>(<rconnect:playerslotid>)</rconnect:playerloop>")
        Dim thePicture(1023) As Byte
        ' A seeded Random gives the same 1024 bytes on every run; bytes that are not text show
        ' whether the file is sent unchanged.
        Call New Random(7).NextBytes(thePicture)
        File.WriteAllBytes(Path.Combine(theRoot, "picture.png"), thePicture)
        Dim thePort As Integer = FreePort()
        StartProgram(theFolder)
        Try
            Click(Window.buttonWebServerSaveSettings, Sub()
                                                          Window.comboBoxWebServerListenAddress.Text = "127.0.0.1"
                                                          Window.textBoxWebServerListenPort.Text = thePort.ToString
                                                          Window.textBoxWebServerRootFolder.Text = theRoot
                                                          Window.textBoxWebServerMaxConnections.Text = "4"
                                                          Window.checkBoxWebServerEnabled.Checked = True
                                                      End Sub)
        Finally
            CloseProgram()
        End Try
        ' Reset after the first run, so the second run has to read the port and the enabled state
        ' back from the file.
        HTTPTransfer.webServerListenPort = "80"
        HTTPTransfer.webServerIsEnabled = False
        Assert.Contains("<webServerListenPort>" & thePort & "</webServerListenPort>", File.ReadAllText(Path.Combine(theFolder, "RconnectSettings.xml")))

        Using server As New StandIn(AliceAndBob)
            StartProgram(theFolder)
            Try
                ShowTab(Window.textBoxWebServerListenPort)
                UI(Sub() Assert.Equal(thePort.ToString, Window.textBoxWebServerListenPort.Text))
                ' The program starts the web server itself after loading the settings, so the test
                ' polls until it is running.
                Assert.True(WaitFor(Function() HTTPTransfer.webServerIsEnabled))
                ConnectTo(server.Port)
                WaitForLog("CONNECTED: Bob")
                ' More requests than the 4 connections allowed, each closed once answered.
                For theRequest As Integer = 1 To 6
                    ' With a limit of 4, the fifth and sixth requests can only succeed if finished
                    ' connections stop counting against that limit.
                    Assert.Equal(thePage, PageOf(Fetch(thePort, "GET /index.html")))
                Next
                Assert.StartsWith("HTTP/1.1 404 ", Text.Encoding.ASCII.GetString(Fetch(thePort, "GET /missing.html")))
                ' A path that climbs out of the root with .. must not reach the settings file that
                ' sits beside web.
                Assert.StartsWith("HTTP/1.1 404 ", Text.Encoding.ASCII.GetString(Fetch(thePort, "GET /../RconnectSettings.xml")))
                ' A folder requested without its trailing slash gets a Location header that adds
                ' the slash.
                Assert.Contains(vbCrLf & "Location: /sub/" & vbCrLf, Text.Encoding.ASCII.GetString(Fetch(thePort, "GET /sub")))
                ' With the IPv6 loopback as Host, the request still gets the same page.
                Assert.Equal(thePage, PageOf(Fetch(thePort, "GET /index.html", "[::1]")))
                Assert.Equal("<p>[Alice][Bob]|(1)(2)", Text.Encoding.ASCII.GetString(PageOf(Fetch(thePort, "GET /players.html"))))
                Assert.Equal(thePicture, PageOf(Fetch(thePort, "GET /picture.png")))
                ' The file is closed once it is sent.
                Dim theOpenFiles As New ProcessStartInfo("ls", "-l /proc/" & Process.GetCurrentProcess().Id & "/fd") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Assert.DoesNotContain("picture.png", Process.Start(theOpenFiles).StandardOutput.ReadToEnd())

                ' A form posted to the page carries out its kick or permaban and gets the page back.
                Assert.Equal(thePage, PageOf(Fetch(thePort, "POST /?kick=2&action=Kick")))
                server.WaitForCommand("kickid 2")
                Assert.False(server.Received("kickid 2&"))
                ' Slot 9 has no player, yet the post must still return the page; the post for slot
                ' 1 then bans Alice by her address, 203.0.113.5.
                Assert.Equal(thePage, PageOf(Fetch(thePort, "POST /?permaban=9")))
                Assert.Equal(thePage, PageOf(Fetch(thePort, "POST /?permaban=1")))
                server.WaitForCommand("kickid 1")
                Assert.Equal("203.0.113.5", CType(listBans.BanArrayList(0), CustomBan).IP)

                ' Stopped and started again, it serves again.
                HTTPTransfer.WebServerToggle()
                HTTPTransfer.WebServerToggle()
                Assert.Equal(thePage, PageOf(Fetch(thePort, "GET /index.html")))
            Finally
                CloseProgram()
                ' The connection limit of 4 loaded from the file is set back to 10 for later
                ' tests.
                HTTPTransfer.webServerMaximumConcurrentConnections = 10
            End Try
        End Using
        ' Served requests are logged to RconnectWebServer.log, which is read once the program has
        ' closed.
        Assert.Contains("/index.html", File.ReadAllText(Path.Combine(theFolder, "RconnectWebServer.log")))
    End Sub

    ''' <summary>
    ''' Points anti-crash at a shell script; the test expects the program to report a crash and run
    ''' the script at theDedicatedServerExePath, and the marker file the script creates shows that
    ''' it ran.
    ''' </summary>
    <Fact>
    Public Sub Job19_AntiCrashRestartsMissingServerFromItsPath()
        Using server As New StandIn(AliceAndBob)
            Dim theFolder As String = NewFolder()
            Dim theScript As String = Path.Combine(theFolder, "restart.sh")
            ' The script only creates a file named restarted in the test folder, and chmod +x lets
            ' it be run directly.
            File.WriteAllText(theScript, "#!/bin/sh" & vbLf & "touch '" & theFolder & "/restarted'" & vbLf)
            Process.Start("chmod", "+x " & theScript).WaitForExit()
            AntiCrash.theDedicatedServerExePath = theScript
            AntiCrash.antiCrashIsEnabled = True
            StartProgram(theFolder)
            Try
                ConnectTo(server.Port)
                WaitForLog("ANTICRASH: Server Crashed, and restarted")
                Assert.True(WaitFor(Function() File.Exists(Path.Combine(theFolder, "restarted"))))
            Finally
                CloseProgram()
                AntiCrash.theDedicatedServerExePath = ""
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The tray icon starts off, so the first click on the check box shows it.
    ''' </summary>
    <Fact>
    Public Sub Job20_TrayIconSwitchesAndItsClickHidesAndShowsWindow()
        isSystemTrayIconEnabled = False
        StartProgram(NewFolder())
        Try
            Click(Window.checkBoxShowSystemTrayIcon)
            UI(Sub() Assert.True(Window.notifyIconRconnect.Visible))
            ' NotifyIcon has no public way to raise Click, so its protected OnClick is called
            ' through reflection, as a click on the icon would call it.
            Dim theClick As Reflection.MethodInfo = GetType(NotifyIcon).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            UI(Sub() theClick.Invoke(Window.notifyIconRconnect, New Object() {EventArgs.Empty}))
            ' The first click hides the window, and the second brings it back.
            UI(Sub() Assert.False(Window.Visible))
            UI(Sub() theClick.Invoke(Window.notifyIconRconnect, New Object() {EventArgs.Empty}))
            UI(Sub() Assert.True(Window.Visible))
            ' Unticking the check box hides the icon again.
            Click(Window.checkBoxShowSystemTrayIcon)
            UI(Sub() Assert.False(Window.notifyIconRconnect.Visible))
        Finally
            CloseProgram()
        End Try
    End Sub

End Class
