Imports System.Diagnostics
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Auto-say, and the multi-admin proxy from both sides: another copy of the program (or the
''' program's own XML-RPC client call) logs in to this one's proxy, and this one logs in to a
''' proxy run by another copy of the program.
''' </summary>
Public Class ProxyAndAutoSayTests

    ''' <summary>
    ''' Two auto-say items with a wait of 2 s and an interval of 3 s must be said in turn from
    ''' connect time. After the last item the list starts over. Clearing the enabled box must stop
    ''' them. The items and the interval must come back after a restart.
    ''' </summary>
    <Fact>
    Public Sub Job08_AutoSaySaysItemsInTurnAfterTheWaitAndStartsOver()
        Using server As New StandIn(AliceAndBob)
            ' The same folder is passed to both StartProgram calls, so the second run reads the
            ' settings the first run saved.
            Dim theFolder As String = NewFolder()
            StartProgram(theFolder)
            Try
                ClickAndAnswer(Window.buttonAutoSayAdd, "Welcome")
                ClickAndAnswer(Window.buttonAutoSayAdd, "Rules")
                Click(Window.buttonAutoSaySaveSettings, Sub()
                                                            Window.textBoxAutoSayWait.Text = "2"
                                                            Window.textBoxAutoSayInterval.Text = "3"
                                                            Window.checkBoxAutoSayEnabled.Checked = True
                                                        End Sub)
                ConnectTo(server.Port)
                ' Three says are awaited because, with two items, only the third one shows the
                ' list starting over at "Welcome".
                Assert.True(WaitFor(Function() server.Lines("COMMAND: sv_say").Count >= 3, 30))
                ' Each line the server logs is paired with the time it arrived (the Key), so the
                ' first "challenge" command marks when the connection began.
                Dim theConnect As DateTime = server.Lines("COMMAND: challenge")(0).Key
                Dim theSays As List(Of KeyValuePair(Of DateTime, String)) = server.Lines("COMMAND: sv_say")
                Assert.Equal(New String() {"COMMAND: sv_say Welcome", "COMMAND: sv_say Rules", "COMMAND: sv_say Welcome"},
                             New String() {theSays(0).Value, theSays(1).Value, theSays(2).Value})
                ' The wait of 2 s is checked as a window of 1.5 to 4 s, which leaves slack for
                ' timer and polling delays.
                Assert.InRange((theSays(0).Key - theConnect).TotalSeconds, 1.5, 4)
                ' The gaps between says follow the 3 s interval, checked as 2.5 to 4.5 s.
                Assert.InRange((theSays(1).Key - theSays(0).Key).TotalSeconds, 2.5, 4.5)
                Assert.InRange((theSays(2).Key - theSays(1).Key).TotalSeconds, 2.5, 4.5)

                Click(Window.buttonAutoSaySaveSettings, Sub() Window.checkBoxAutoSayEnabled.Checked = False)
                ' The count is taken only after the disabling save has returned, so a say sent
                ' before the save does not break the check.
                Dim theCount As Integer = server.Lines("COMMAND: sv_say").Count
                ' 4 s is longer than the 3 s interval, so a timer still running would add at least
                ' one more say.
                Thread.Sleep(4000)
                Assert.Equal(theCount, server.Lines("COMMAND: sv_say").Count)
            Finally
                CloseProgram()
            End Try
            StartProgram(theFolder)
            Try
                ' Two items, "Rules" at index 1 and an interval of 3 show that the items, their
                ' order and the interval were all written to disk.
                Assert.Equal(2, autoSayObject.AutoSayItemCount)
                Assert.Equal("Rules", CType(autoSayObject.AutoSayItemArrayList(1), AutoSayItem).SayText)
                Assert.Equal(3, autoSayObject.AutoSayInterval)
            Finally
                CloseProgram()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Speaks to the proxy with the program's own XML-RPC client call.
    ''' </summary>
    Private Function Login(ByVal theClient As TcpClient, ByVal thePassword As String, Optional ByVal theName As String = "boss") As String
        ' The challenge reply is hashed with the password as MD5 of "challenge:password" and sent
        ' with the user name, so the password itself is never sent. The returned string is the
        ' proxy's verdict, such as "authorized" or "unauthorized".
        Dim theChallenge As String = sendXMLRPCCommand(theClient, "challenge")
        Return sendXMLRPCCommand(theClient, "authenticate " & MD5StringToHash(theChallenge & ":" & thePassword) & " " & theName)
    End Function

    ''' <summary>
    ''' The proxy listens on a free port and holds one admin, "boss", with only the kick and sv_say
    ''' privileges. Login must fail for a wrong password or an unknown name. A logged-in admin may
    ''' kick but not change the map. The admin can be disconnected from the window, and the admin's
    ''' settings must persist.
    ''' </summary>
    <Fact>
    Public Sub Job09_ProxyLogsAdminInWithinPrivilegesAndRefusesWrongPassword()
        Using server As New StandIn(AliceAndBob)
            Dim theFolder As String = NewFolder()
            Dim theProxyPort As Integer = FreePort()
            ' The proxy address and port are set before the program starts, so the proxy listens
            ' there once it is enabled.
            rconnectMasterAddress = "127.0.0.1"
            rconnectMasterPort = theProxyPort
            StartProgram(theFolder)
            Try
                Click(Window.buttonAddAdmin)
                Dim theAdminWindow As AdminWindow = OpenForm(Of AdminWindow)()
                UI(Sub()
                       theAdminWindow.textBoxAdminUserName.Text = "boss"
                       theAdminWindow.textboxAdminPassword.Text = "pw"
                       theAdminWindow.checkBoxIsKickPriv.Checked = True
                       theAdminWindow.checkBoxIsSvSayPriv.Checked = True
                       theAdminWindow.buttonAdminSave.PerformClick()
                   End Sub)
                ClickAndAnswer(Window.checkBoxEnableRconnectMasterServer)
                ConnectTo(server.Port)
                ' Waiting for Bob makes sure a status has been read from the game server before a
                ' client asks the proxy for one.
                WaitForLog("CONNECTED: Bob")

                Using theWrongClient As New TcpClient("127.0.0.1", theProxyPort)
                    ' A known name with the wrong password gets "unauthorized", and the log names
                    ' the admin who tried.
                    Assert.Equal("unauthorized", Login(theWrongClient, "nope"))
                End Using
                WaitForLog("ADMIN CONNECT FAIL: NOT AUTHENTICATED. boss")
                Using theUnknownClient As New TcpClient("127.0.0.1", theProxyPort)
                    ' A correct password under an unknown name is refused in the same way.
                    Assert.Equal("unauthorized", Login(theUnknownClient, "pw", "ghost_admin"))
                End Using
                WaitForLog("ADMIN CONNECT FAIL: NOT AUTHENTICATED. ghost_admin", 5)

                Using theClient As New TcpClient("127.0.0.1", theProxyPort)
                    ' A command sent before login is answered with an "Rconnect:" message and is
                    ' not passed on.
                    Assert.Equal("Rconnect:Not authenticated", sendXMLRPCCommand(theClient, "kickid 1"))
                    Assert.Equal("authorized", Login(theClient, "pw"))
                    ' The version handshake is answered by echoing the version back with the
                    ' RCONNECT_VERSION prefix.
                    Assert.Equal("RCONNECT_VERSION:4.104", sendXMLRPCCommand(theClient, "RCONNECT:VERSION 4.104"))
                    Assert.Contains("name: Bob  id: 2", sendXMLRPCCommand(theClient, "status"))
                    ' kickid is within boss's kick privilege, so it reaches the game server. "map"
                    ' needs a privilege boss lacks, so the proxy answers it itself and the server
                    ' never receives it.
                    sendXMLRPCCommand(theClient, "kickid 2")
                    server.WaitForCommand("kickid 2")
                    Assert.StartsWith("Rconnect:", sendXMLRPCCommand(theClient, "map Steelmill"))
                    Assert.False(server.Received("map"))

                    ShowTab(Window.listViewAdmins)
                    Dim theLocalPort As String = CType(theClient.Client.LocalEndPoint, Net.IPEndPoint).Port.ToString
                    Assert.True(WaitFor(Function()
                                            Dim theRow As String = ""
                                            ' The list view is read on the UI thread. theRow stays
                                            ' empty while the list has no rows, so the wait keeps
                                            ' polling.
                                            UI(Sub() If Window.listViewAdmins.Items.Count > 0 Then theRow = Window.listViewAdmins.Items(0).SubItems(1).Text & " " & Window.listViewAdmins.Items(0).SubItems(3).Text)
                                            Return theRow = "127.0.0.1:" & theLocalPort & " Connected"
                                        End Function))
                    UI(Sub() Window.listViewAdmins.Items(0).Selected = True)
                    ' Disconnecting from the window logs the admin's name and endpoint and marks
                    ' the row "Disconnected", while this test still holds its socket.
                    ClickAndAnswer(Window.buttonAdminDisconnect)
                    WaitForLog("ADMIN DISCONNECT: boss (127.0.0.1:" & theLocalPort & ")")
                    Assert.True(WaitFor(Function()
                                            Dim theState As String = ""
                                            UI(Sub() theState = Window.listViewAdmins.Items(0).SubItems(3).Text)
                                            Return theState = "Disconnected"
                                        End Function))
                End Using
            Finally
                CloseProgram()
            End Try

            StartProgram(theFolder)
            Try
                Dim theBoss As Admin = listAdmins.GetAdminByUsername("boss")
                ' The flags are in the order kick, ban, maps, sv_say, full admin, permaban,
                ' enabled. Only kick, sv_say and enabled were set in the admin window.
                Assert.Equal(New Boolean() {True, False, False, True, False, False, True},
                             New Boolean() {theBoss.IsKickPriv, theBoss.IsBanPriv, theBoss.IsMapsPriv, theBoss.IsSvSayPriv, theBoss.IsFullAdminPriv, theBoss.IsPermabanPriv, theBoss.IsEnabled})
                Assert.Equal("pw", theBoss.Password)
            Finally
                CloseProgram()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A second copy of the program runs as a separate mono process. It connects to the StandIn
    ''' server and runs the proxy, and this program logs in to that copy as a client. The client
    ''' must see the players and send commands through the copy. Bans added, edited and deleted on
    ''' the client must land in the copy's RconnectBans.xml.
    ''' </summary>
    <Fact>
    Public Sub Job10_ClientOfAnotherCopysProxySeesPlayersSendsCommandsAndKeepsPermabans()
        Using server As New StandIn(AliceAndBob)
            Dim theProxyFolder As String = NewFolder()
            Dim theProxyPort As Integer = FreePort()
            Dim theBuild As String = Path.GetDirectoryName(GetType(StandIn).Assembly.Location)
            For Each theFile As String In Directory.GetFiles(theBuild)
                ' Only the DLLs and the Rconnect.exe files are copied, so the copy runs from a
                ' folder whose only settings are the files written below.
                If theFile.EndsWith(".dll") Or theFile.StartsWith(Path.Combine(theBuild, "Rconnect.exe")) Then File.Copy(theFile, Path.Combine(theProxyFolder, Path.GetFileName(theFile)))
            Next
            ' These settings point the copy at the StandIn server with password "secret". They
            ' also enable its proxy on theProxyPort and connect on startup, so the copy needs no
            ' user interface input.
            File.WriteAllText(Path.Combine(theProxyFolder, "RconnectSettings.xml"),
                "<rconnectMasterSettings><httpServerAddress>127.0.0.1</httpServerAddress><httpServerPort>" & server.Port & "</httpServerPort>" &
                "<httpPassword>secret</httpPassword><rconnectMasterAddress>127.0.0.1</rconnectMasterAddress><rconnectMasterPort>" & theProxyPort & "</rconnectMasterPort>" &
                "<isRconnectMasterServerEnabled>True</isRconnectMasterServerEnabled><isAutoConnectCryServOnStartup>True</isAutoConnectCryServOnStartup>" &
                "<isAskBeforeClosingRconnect>False</isAskBeforeClosingRconnect><connectionLogSaveToDisk>True</connectionLogSaveToDisk><keepConnectionLog>True</keepConnectionLog></rconnectMasterSettings>")
            ' The copy's only admin, boss, has the kick and permaban privileges that the kick and
            ' the ban edits below need.
            File.WriteAllText(Path.Combine(theProxyFolder, "RconnectAdmins.xml"),
                "<rconnectAdmins><rconnectAdminEntry0><UserName>boss</UserName><Password>pw</Password><IsEnabled>True</IsEnabled>" &
                "<IsKickPriv>True</IsKickPriv><IsPermabanPriv>True</IsPermabanPriv></rconnectAdminEntry0></rconnectAdmins>")
            ' One ban already held by the copy gives the client's Bans tab a known first row.
            File.WriteAllText(Path.Combine(theProxyFolder, "RconnectBans.xml"), "<rconnectBans><rconnectBanEntry><Title>held on the proxy</Title><ProfileID>77</ProfileID><UID>5</UID></rconnectBanEntry></rconnectBans>")
            ' The copy is started through "mono" without the shell, so mono must be found on the
            ' PATH. The working directory makes the copy read the files written above.
            Dim theProxy As Process = Process.Start(New ProcessStartInfo("mono", "Rconnect.exe") With {.WorkingDirectory = theProxyFolder, .UseShellExecute = False})
            Try
                ' The arrival of an sv_port command at the StandIn server is taken as the sign
                ' that the copy has connected. Up to 60 s is allowed for it to start.
                Assert.True(WaitFor(Function() server.Received("sv_port"), 60), "the proxy copy did not connect")
                StartProgram(NewFolder())
                Try
                    ' The client connects to the proxy port with boss's password and name instead
                    ' of to the game server.
                    ConnectTo(theProxyPort, "pw", "boss")
                    WaitForLog("SERVER CONNECT. HOST: Rconnect Proxy Server (v4.104)")
                    WaitForLog("ACTIVE: Test Server")
                    WaitForLog("CONNECTED: Bob (IP: 198.51.100.7 ID: 1002 SLOT: 2)")
                    Assert.True(WaitFor(Function()
                                            Dim theTitle As String = ""
                                            UI(Sub() theTitle = Window.Text)
                                            Return theTitle.EndsWith("Client [Connected]")
                                        End Function))

                    Click(Window.buttonSendCommand, Sub() Window.textBoxSendCommand.Text = "kickid 2")
                    server.WaitForCommand("kickid 2")

                    ' The Bans tab lists the proxy's bans, as each status reply brings them.
                    ShowTab(Window.listViewBans)
                    ' RowTitles is read again on every poll. It is also passed as the assertion
                    ' message, so a failure shows what the tab did list.
                    Dim theTitles = Function() RowTitles(Window.listViewBans)
                    Assert.True(WaitFor(Function() theTitles() = "held on the proxy"), theTitles())

                    Click(Window.buttonAddBan)
                    Dim theBanWindow As banWindow = OpenForm(Of banWindow)()
                    UI(Sub()
                           theBanWindow.textBoxBanTitle.Text = "from the client"
                           theBanWindow.textBoxBanProfileID.Text = "4242"
                           theBanWindow.checkBoxBanActive.Checked = True
                           theBanWindow.buttonSave.PerformClick()
                       End Sub)
                    WaitForLog("PERMABAN ADDED TO SERVER: 'from the client' ID# ")
                    Dim theProxyBans As String = Path.Combine(theProxyFolder, "RconnectBans.xml")
                    ' The wait ends only when the copy's file names boss, the name this client
                    ' logged in with, as the ban's last modifier.
                    Assert.True(WaitFor(Function() File.Exists(theProxyBans) AndAlso File.ReadAllText(theProxyBans).Contains("<LastModifiedBy>boss</LastModifiedBy>")))
                    Assert.Contains("<ProfileID>4242</ProfileID>", File.ReadAllText(theProxyBans))

                    ' Titles are joined with commas in list order, so the client's new ban is row
                    ' 1.
                    Assert.True(WaitFor(Function() theTitles() = "held on the proxy,from the client"), theTitles())
                    Click(Window.buttonEditBan, Sub() Window.listViewBans.Items(1).Selected = True)
                    Dim theEditWindow As banWindow = OpenForm(Of banWindow)()
                    UI(Sub()
                           theEditWindow.textBoxBanReason.Text = "edited on the client"
                           theEditWindow.buttonSave.PerformClick()
                       End Sub)
                    WaitForLog("PERMABAN EDITED ON SERVER: 'from the client'")
                    ' The edited reason must reach the copy's file, not only the client's window.
                    Assert.True(WaitFor(Function() File.ReadAllText(theProxyBans).Contains("<Reason>edited on the client</Reason>")))

                    ' Deleting row 1 removes the ban from the copy's file, and the tab falls back
                    ' to the copy's single ban.
                    Click(Window.buttonDeleteBan, Sub() Window.listViewBans.Items(1).Selected = True)
                    WaitForLog("PERMABAN DELETED FROM SERVER: 'from the client'")
                    Assert.DoesNotContain("from the client", File.ReadAllText(theProxyBans))
                    Assert.True(WaitFor(Function() theTitles() = "held on the proxy"), theTitles())
                Finally
                    CloseProgram()
                End Try
            Finally
                ' The copy is killed in Finally, so it is stopped even when an assertion fails.
                theProxy.Kill()
            End Try
        End Using
    End Sub

End Class
