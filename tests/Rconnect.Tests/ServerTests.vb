Imports System.Threading

''' <summary>
''' The jobs that run against the stand-in game server, through the main window.
''' </summary>
Public Class ServerTests

    ''' <summary>
    ''' A wrong password must be logged and not retried. The right password must then fill the log
    ''' and the server details line with the server name, the map and the player count.
    ''' </summary>
    <Fact>
    Public Sub Job03_ConnectFillsTitleLineAndWrongPasswordIsNotRetried()
        Using server As New StandIn(AliceAndBob)
            StartProgram(NewFolder())
            Try
                ConnectTo(server.Port, "wrong")
                WaitForLog("SERVER CONNECT ERROR: no authorization/HTTP (XML-RPC) password incorrect")
                Thread.Sleep(3000)
                ' Three seconds after the error, neither a pending attempt nor a live connection
                ' may exist.
                Assert.False(attemptConnection Or isConnected)

                ConnectTo(server.Port)
                WaitForLog("ACTIVE: Test Server")
                WaitForLog("MAP LOADED: Multiplayer/PS/Mesa")
                WaitForLog("CONNECTED: Bob (IP: 198.51.100.7 ID: 1002 SLOT: 2)")
                Assert.True(WaitFor(Function()
                                        Dim theLine As String = ""
                                        UI(Sub() theLine = Window.textBoxMainServerDetails.Text)
                                        ' "(2/32)" is current over maximum players, followed by
                                        ' the server name.
                                        Return theLine.StartsWith("Mesa (") And theLine.Contains("(2/32) Test Server")
                                    End Function))
            Finally
                CloseProgram()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Job04_UsersTabCustomButtonSendsCommandForSelectedPlayer()
        Using server As New StandIn(AliceAndBob)
            ' %username, %slotid and %profileid are filled from the selected row. With Bob at row
            ' 1 this gives "x_punish Bob 1 slot 2 id 1002".
            customUserButtonAction = "x_punish %username 1 slot %slotid id %profileid"
            customUserButtonText = "Punish >>"
            StartProgram(NewFolder())
            Try
                ConnectTo(server.Port)
                ShowTab(Window.listViewUsers)
                Assert.True(WaitFor(Function()
                                        Dim theCount As Integer
                                        UI(Sub() theCount = Window.listViewUsers.Items.Count)
                                        Return theCount = 2
                                    End Function))
                UI(Sub() Window.listViewUsers.Items(1).Selected = True)
                UI(Sub() Assert.Equal("Punish >>", Window.buttonCustomUserButton.Text))
                Click(Window.buttonCustomUserButton)
                server.WaitForCommand("x_punish Bob 1 slot 2 id 1002")
            Finally
                CloseProgram()
                ' These settings are shared, so Finally clears them for the other tests.
                customUserButtonAction = ""
                customUserButtonText = ""
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Job05_CommandBoxLogsReplyAndSayBoxSays()
        Using server As New StandIn(AliceAndBob)
            StartProgram(NewFolder())
            Try
                ConnectTo(server.Port)
                WaitForLog("ACTIVE: Test Server")
                UI(Sub() Window.textBoxSendCommand.Text = "sv_gravity = 5")
                Click(Window.buttonSendCommand)
                ' The reply is logged as received, with the $ colour codes kept.
                WaitForLog("RCONNECT RECEIVE:     $3sv_gravity = $65")
                UI(Sub() Window.textBoxCrysisServerSay.Text = "hello all")
                Click(Window.buttonCrysisServerSendSay)
                server.WaitForCommand("sv_say hello all")
                ' The say reaches the StandIn server's log file as "** Server: hello all **".
                Assert.Contains("** Server: hello all **", File.ReadAllText(server.LogFile))

                ' Without the active monitor, "status" fetches the status once the poll interval has passed.
                isActiveServerMonitor = False
                ' With a 1 s interval, the 1.5 s sleep makes sure the poll interval has passed
                ' before "status" is sent.
                theStatusRefreshInterval = 1
                Thread.Sleep(1500)
                Click(Window.buttonSendCommand, Sub() Window.textBoxSendCommand.Text = "status")
                WaitForLog("name: Alice")
            Finally
                CloseProgram()
                isActiveServerMonitor = True
                theStatusRefreshInterval = 5
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Job11_LoadMapSendsRulesAndMapAndQueuedMapLoadsAtRoundEnd()
        Using server As New StandIn(AliceAndBob, 8)
            theStatusRefreshInterval = 1
            StartProgram(NewFolder())
            Try
                ConnectTo(server.Port)
                WaitForLog("ACTIVE: Test Server")
                ShowTab(Window.buttonLoadMap)
                UI(Sub()
                       Window.comboBoxCrysisServerCurrMap.Text = "Multiplayer/IA/Steelmill"
                       Window.buttonLoadMap.PerformClick()
                   End Sub)
                ' Loading an IA map sends sv_gamerules InstantAction first and then the map's
                ' short name.
                server.WaitForCommand("sv_gamerules InstantAction")
                server.WaitForCommand("map Steelmill")
                WaitForLog("MAP LOADED: Multiplayer/IA/Steelmill")

                ClickAndAnswer(Window.buttonQueueMap, Nothing, Sub() Window.comboBoxCrysisServerCurrMap.Text = "Multiplayer/PS/Beach")
                WaitForLog("NEXT MAP QUEUED: Multiplayer/PS/Beach")
                ' A queued map loads only at round end, so up to 30 s is allowed.
                WaitForLog("MAP LOADED: Multiplayer/PS/Beach", 30)
            Finally
                CloseProgram()
                theStatusRefreshInterval = 5
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Job14_AntiLagKicksPlayerWhoseAveragePingIsTooHigh()
        Using server As New StandIn(AliceAndBob)
            theStatusRefreshInterval = 1
            ' Pings above 200 count as lag. Two samples are enough to kick, and no warning is sent
            ' first.
            theCrysisServerMaxPing = 200
            antiLagMinSamplesBeforeKick = 2
            WarnBeforeLagKick = False
            StartProgram(NewFolder())
            Try
                ConnectTo(server.Port)
                WaitForLog("CONNECTED: Bob")
                ' Only Bob's row ends in ",80,3", so only his ping rises to 400 and then 500.
                ' Alice, at a lower ping, must not be kicked.
                File.WriteAllText(server.PlayersFile, AliceAndBob.Replace(",80,3", ",400,3"))
                Thread.Sleep(2500)
                File.WriteAllText(server.PlayersFile, AliceAndBob.Replace(",80,3", ",500,3"))
                server.WaitForCommand("kickid 2")
                WaitForLog("KICKED: 'Bob' (198.51.100.7 Profile: 1002 #2) Reason: High ping (")
                Assert.False(server.Received("kickid 1"))

                ' When all the players lag, the server lags: nobody is kicked. Lag is checked every 5 s.
                Thread.Sleep(4000)
                ' Alice is now the only player. Her ping goes to 250 and then 500, with a 6 s
                ' sleep spanning at least one 5 s check, and she must not be kicked.
                File.WriteAllText(server.PlayersFile, "1,Alice,1001,203.0.113.5:6000,250,3" & vbLf)
                Thread.Sleep(6000)
                File.WriteAllText(server.PlayersFile, "1,Alice,1001,203.0.113.5:6000,500,3" & vbLf)
                Thread.Sleep(3000)
                Assert.False(server.Received("kickid 1"))
            Finally
                CloseProgram()
                ' The lag settings are shared, so Finally sets them back to the values the other
                ' tests expect.
                theStatusRefreshInterval = 5
                theCrysisServerMaxPing = 0
                antiLagMinSamplesBeforeKick = 12
                WarnBeforeLagKick = True
            End Try
        End Using
    End Sub

End Class
