Imports System.Net
Imports System.Net.Sockets
Imports System.Collections.ArrayList
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Windows.Forms
Imports System.Security.Cryptography

Public Class Core
    Public Const tcpConnectionTimeout As Short = 10
    Public Const listenerConnectTimeout As Short = 10
    Public Const rconnectVersion As Decimal = 4.104D
    Public Const ServerLogReadTimeout As Short = 10
    Public Const SpamKeysKeyDelay As Integer = 2
    Public Const SpamKeysMessageInterval As Integer = 60

    Public Shared stripCodesFromUserNames As Boolean
    Public Shared rconnectRunningDirectory As String = GetApplicationExecutablePath()
    Public Shared IsSpamChatActive As Boolean = False

#Region "MAIN DATA OBJECTS"
    Public Shared theServerConnection As New ServerConnection()
    Public Shared listAdmins As New AdminList()
    Public Shared listBans As New BanList()
    Public Shared listDailyUsers As New DailyUserList()
    Public Shared listUserNames As New UserNameList()

    Public Shared queueConnectionLog As New System.Collections.Queue
    Public Shared queueProxyListeners As New System.Collections.Queue
    Public Shared queueBanLog As New System.Collections.Queue
#End Region

#Region "LOCK OBJECTS"
    Public Shared lockConnectionLog As New Object()
    Public Shared lockUserList As New Object()
    Public Shared lockCrysisCommandQueue As New Object()
    Public Shared lockBanList As New Object()
    Public Shared lockAutoSay As New Object()
    Public Shared lockAdminList As New Object()
    Public Shared lockChatLog As New Object()
    Public Shared lockDailyUsers As New Object()
    Public Shared lockUserNames As New Object()
    Public Shared lockUID As New Object()
    Public Shared lockBanDownloads As New Object()
    Public Shared lockBanLog As New Object()
#End Region

#Region "CUSTOM BAN SYSTEM"
    Public Shared uidCustomBan As Long = 1
#End Region

#Region "AUTO SAYS"
    Public Shared uidAutoSay As Long = 1
#End Region

#Region "GLOBAL APP VARIABLES"
    Public Shared isAppClosing As Boolean = False
#End Region

#Region "FILE WRITER STATUS VARIABLES"
    Public Shared connectionLogAction As Short = 0
#End Region

#Region "MAIN NETWORK VARIABLES"
    Public Shared connectionAttemptCount As Integer = 0
    Public Shared connectionLastAttemptTime As Long = Now.Ticks
#End Region

#Region "MAIN WINDOW DISPLAY VARIABLES"
    Public Shared lastWindowWidth As Short = 0
    Public Shared lastWindowHeight As Short = 0
#End Region

#Region "MAIN CONFIGURABLE PROPERTIES"
    Public Shared isKeepInGameChatLog As Boolean = True
    Public Shared isSaveInGameChatLogToDisk As Boolean = True
    Public Shared LogInGamePlayerChat As Boolean = True
    Public Shared LogInGameServerMessages As Boolean = True
    Public Shared LogUserConnects As Boolean = True
    Public Shared LogUserDisconnects As Boolean = True
    Public Shared LogUserRename As Boolean = True
    Public Shared LogAutoSay As Boolean = False
    Public Shared WarnBeforeKick As Boolean = False
    Public Shared WarnBeforeBan As Boolean = False
    Public Shared WarnBeforeLagKick As Boolean = True
    Public Shared AnnounceIDOnBan As Boolean = False
    Public Shared AnnounceIDOnKick As Boolean = False
    Public Shared isDoNotSendKick As Boolean = False
    Public Shared theCrysisServerMaxPing As Short = 0
    Public Shared SlowConnectTime As Long = 300
    Public Shared theStatusRefreshInterval As Decimal = 5
    Public Shared activeRconnectListenerThreads As Short = 0
    Public Shared isAutoStartDedicatedServer As Boolean = False
    Public Shared guiRefreshInterval As Short = 3

    Public Shared customUserButtonText As String = ""
    Public Shared customUserButtonAction As String = ""
    Public Shared UserWarningTime As Short = 30

    Public Shared SayCommandAutoSay As String = "sv_say"
    Public Shared SayCommandServerSay As String = "sv_say"
    Public Shared SayCommandKickBan As String = "sv_say"

    Public Shared SlotHoggingKickTimeMins As Short = 0

    Public Shared ChatAdminCommandsActive As Boolean = False
    Public Shared isPerformUserDNSLookup As Boolean = True

    Public Shared isCustomBanSystemActive As Boolean = True

    Public Shared userNameHistoryMaxSamples As Short = 50
    Public Shared isLookupAlternativeName As Boolean = True

    Public Shared IsBanLogEnabled As Boolean = True

    Public Shared AutomaticBanDownloadEnabled As Boolean = False
    Public Shared AutomaticBanDownloadURL As String = ""
    Public Shared AutomaticBanDownloadInterval As Integer = 120
    Public Shared AutomaticBanDownloadLastUpdate As Long = 0

    Public Shared slotReservationSlotsKeepFree As Short = 0
    Public Shared slotReservationAutoKickAction As Short = 0
    Public Shared slotReservationNoobName As String = "Nomad*"

    Public Shared dailyUsersIsEnabled As Boolean = True
    Public Shared dailyUsersSaveToDisk As Boolean = True
    Public Shared dailyUsersRemoveOverHours As Integer = 0
    Public Shared dailyUsersRemoveConnectingUsers As Boolean = False

    Public Shared antiLagSampleInterval As Short = 5
    Public Shared antiLagMinSamplesBeforeKick As Short = 12
    Public Shared antiLagMaxSamples As Short = 36

    Public Shared autoKickLocalClients As Boolean = False
    Public Shared autoKickLANClients As Boolean = False
    Public Shared autoKickIllegalPlayerNames As Boolean = False

    Public Shared autoKickSpoofedDNS As Boolean = False

#End Region

#Region "MAIN MONITOR THREAD"
    Public Shared Sub toggleConnectToServer()
        If ServerConnection.isConnected = False And ServerConnection.attemptConnection = False Then
            connectionAttemptCount = 0
            ServerConnection.attemptConnection = True
            ServerConnection.attemptDisconnect = False
        Else
            If ServerConnection.attemptConnection = True Then
                updateConnectionStatusLog("CONNECT CANCELLED.")
                ServerConnection.attemptConnection = False
            End If
            ServerConnection.attemptDisconnect = True
        End If
        'Incase we dont thread yield, the serverMonitor() wont have time to act, and
        'on a double click we will start and stop the thread without performing the connect/disconnect
        System.Threading.Thread.Sleep(1)
    End Sub

    Public Shared Sub serverMonitorThread()
        Dim isStatusRefreshNow As Boolean = False
        Dim theConnectInterval As Long

        Do
            Try
                'SERVER/PROXY CONNECT
                If ServerConnection.isConnected = False And ServerConnection.attemptConnection = True Then
                    theConnectInterval = 0
                    If connectionAttemptCount >= 14 Then
                        'The interval reocurring connection attempt should eventually be minutes, not just seconds
                        theConnectInterval = connectionLastAttemptTime + (169 * TimeSpan.TicksPerSecond)
                    Else
                        theConnectInterval = connectionLastAttemptTime + (Convert.ToInt64(connectionAttemptCount * connectionAttemptCount) * TimeSpan.TicksPerSecond)
                    End If

                    If Not ((connectionAttemptCount > 0) And (theConnectInterval > Now.Ticks)) Then doServerConnect()

                ElseIf ServerConnection.isConnected = True Then
                    If ServerConnection.attemptDisconnect = True Or ServerConnection.serverTcpClient.Connected = False Then

                        'The attempt connection is suppressed, as a auto-reconnect will occur if set
                        ServerConnection.attemptConnection = False

                        Dim isAutoReconnect As Boolean = False
                        If ServerConnection.attemptReconnect = True And ServerConnection.attemptDisconnect = False Then isAutoReconnect = True

                        doServerDisconnect()

                        'Reset to allow a reconnect
                        If isAutoReconnect = True Then ServerConnection.attemptConnection = True

                        ServerConnection.attemptDisconnect = False
                    End If
                End If

                'PROXY: BUSINESS AS USUAL. GET STATUS, CHECK FOR LAG, CHECK FOR USER<>PROFILE MISMATCH
                '        PERFORM 3 LAYER COMMANDS FROM THE QUEUE

                If ServerConnection.isConnected = True And
                 ServerConnection.attemptConnection = False And
                 ServerConnection.attemptDisconnect = False Then

                    isStatusRefreshNow = False

                    If ServerConnection.isActiveServerMonitor = True Then
                        'Only refresh the status now, before the user list reset,
                        'if were if performing a mapchange on this interval, and new data is available
                        If ((Now.Ticks - ServerConnection.theServerStatusLastUpdate) / TimeSpan.TicksPerSecond) > theStatusRefreshInterval Then

                            'If MapChange() succsessful, and theNextMapQueued is done,
                            'then no refresh until data found on server
                            getServerStatusCommandData(False)

                            theServerConnection.detectLogouts()

                            'Erasing any user info is anti-lag is enabled
                            theServerConnection.detectServerLag()
                        End If
                    End If

                    'CHECK QUEUE: if there is a command to be send to the Crysis
                    'and the response is blank, and its ok to send more commands
                    performCommandQueueProcess()

                    'CRYSIS RCONNECT CHECKS
                    If ServerConnection.rconnectServerVersion = -1 Then
                        If slotReservationSlotsKeepFree > 0 Then
                            ' PERFORM SLOT RESERVATION
                            performSlotReservation()
                        End If

                        'IF WE HAVE TO KICK, THEN WE HAVE TO REFRESH THE SERVER STATUS IN THE INTERMEDIATE FUNCTION
                        isStatusRefreshNow = performKickBans()

                        'PERFORM AUTOMATIC BROADCAST SAYS TO THE SERVER
                        If AutoSay.autoSayIsEnabled = True Then performAutoSay()

                        'AUTOMATIC DOWNLOAD CHECKS
                        If AutomaticBanDownloadEnabled = True Then performAutomaticBanDownloads()
                    End If

                    'USER STATUS DONE. CHECK IF WE HAVE A USER MISSMATCH PROBLEM
                    If isStatusRefreshNow = True Then
                        getServerStatusCommandData(False)
                    End If

                End If

                'PRUNE DAILY USERS
                listDailyUsers.PruneDailyUsers()

                'CHECK IF ANTI-CRASH CHECKS ARE TO BE PERFORMED
                If AntiCrash.antiCrashIsEnabled = True Then

                    'IF WE NEED TO DO AN ANTI-CRASH CHECK
                    If ServerConnection.serverInitialConnect = False Then
                        If (ServerConnection.attemptConnection = True Or ServerConnection.isConnected = True) Then
                            AntiCrash.performGameServerCrashCheck()
                        End If
                    End If
                End If

                'CHECK IF APP CLOSING - YESS WE STILL NEED TO PERFORM PRE-APP CLOSE STUFF
                If isAppClosing = True Then Exit Do

            Catch ex As Exception
                updateConnectionStatusLog("DispatcherCRASH: " & ex.Message & ex.StackTrace)
            End Try

            System.Threading.Thread.Sleep(1)

        Loop

        TCPDisconnect(ServerConnection.serverTcpClient)
    End Sub

    Public Shared Sub doServerConnect()
        Dim connectResult As Boolean = False

        connectionLastAttemptTime = Now.Ticks

        ServerConnection.rconnectServerVersion = 0
        ServerConnection.isConnected = False

        Try
            'SERVER CONNECT
            Dim theOutgoingMessage As String = "CONNECTING TO SERVER: " & ServerConnection.httpServerAddress & ":" & ServerConnection.httpServerPort.ToString

            If connectionAttemptCount > 0 Then theOutgoingMessage &= " (Retry: " & connectionAttemptCount.ToString & ")"
            updateConnectionStatusLog(theOutgoingMessage)

            Select Case ServerConnection.theGameServerType
                Case 0 'CRYSIS
                    connectResult = doServerConnectCrysis()
                Case 1 'COD4
                    connectResult = doServerConnectCOD4()
                Case 2 'SOURCE2007
                    connectResult = doServerConnectSource2007()
            End Select

            If isConnectedToServer() = True Then AntiCrash.startAntiCrash()

        Catch ex As Exception
            updateConnectionStatusLog("SERVER CONNECT ERROR: " & ex.Message)
        End Try

        'IF WE CANNOT CONNECT
        If ServerConnection.isConnected = False And connectResult = False Then
            'CONTINUE ATTEMPT TO CONNECT AFTER TEH THROTTLE HAS CONNECTTIME HAS EXPIRED
            ServerConnection.attemptConnection = ServerConnection.attemptReconnect
            connectionAttemptCount += 1
        Else
            'CRYSIS IS CONNECTED. STOP THE CONNECTION ATTEMPTS
            ServerConnection.attemptConnection = False
        End If

    End Sub

    Public Shared Function doServerConnectCrysis() As Boolean
        Dim isVersionCommandTooOld As Boolean = False
        Dim theResponse As String = ""

        'OPEN SERVER CONNECTION, THEN CLOSE THE ONE OF AN EARLIER ATTEMPT
        Dim theEarlierTcpClient As TcpClient = ServerConnection.serverTcpClient
        ServerConnection.serverTcpClient = New TcpClient(ServerConnection.httpServerAddress, ServerConnection.httpServerPort)
        If Not theEarlierTcpClient Is Nothing Then theEarlierTcpClient.Close()

        If ServerConnection.serverTcpClient.Connected = True Then
            theResponse = sendServerCommandNow(ServerConnection.serverTcpClient, "challenge")
            If theResponse <> "" Then
                'DO AUTHENTICATE
                Dim theAuthString As String = "authenticate " & MD5StringToHash(theResponse & ":" & ServerConnection.httpPassword)
                If ServerConnection.httpUserName <> "" Then theAuthString += " " & ServerConnection.httpUserName

                theResponse = sendServerCommandNow(ServerConnection.serverTcpClient, theAuthString)
                If theResponse = "authorized" Then
                    'SEND THE RCONNECT VERSION CHECK. BACKWARDS COMPATIBLE WITH
                    'DEDICATED SERVERS SIMPLY DUE TO ERROR MESSAGES
                    theResponse = sendServerCommandNow(ServerConnection.serverTcpClient, "RCONNECT:VERSION " & rconnectVersion.ToString)
                    If theResponse = "" Then
                        updateConnectionStatusLog("SERVER CONNECT ERROR: No response to version command.")
                    ElseIf theResponse = "Rconnect:CommandError" Then
                        updateConnectionStatusLog("SERVER CONNECT ERROR: Old Rconnect Proxy version - get admin to upgrade Rconnect Proxy.")
                        isVersionCommandTooOld = True
                    ElseIf theResponse.IndexOf("Rconnect:VersionError") > -1 Then
                        Dim versionNumberRemote As String = theResponse.Substring(23)
                        If versionNumberRemote = "" Then versionNumberRemote = "0"
                        updateConnectionStatusLog("SERVER CONNECT ERROR: New Rconnect Proxy version - Upgrade this copy of Rconnect to v" + versionNumberRemote)
                        isVersionCommandTooOld = True
                    Else

                        'CONTINUE ONTO THE MAIN SERVER LOGIC
                        ServerConnection.rconnectServerVersion = -1

                        If theResponse.IndexOf("RCONNECT_VERSION:", 0, 17) = 0 Then
                            Dim versionNumberRemote As String = theResponse.Substring(17)
                            If versionNumberRemote = "" Then versionNumberRemote = "0"
                            ServerConnection.rconnectServerVersion = Convert.ToDecimal(versionNumberRemote)
                            updateConnectionStatusLog("SERVER CONNECT. HOST: Rconnect Proxy Server (v" & ServerConnection.rconnectServerVersion.ToString() & ")")
                        ElseIf ServerConnection.rconnectServerVersion = -1 Then
                            updateConnectionStatusLog("SERVER CONNECT. HOST: Crysis Dedicated Server")
                        End If

                        'Here we can just set this and assume that getServerStatusCommandData will
                        'succeed, and then the below code will succeed.
                        ServerConnection.isConnected = True
                        ServerConnection.serverInitialConnect = False
                        connectionAttemptCount = 0

                        'GET STATUS FOR START TIME
                        getServerStatusCommandData(False)

                        'PERFORM STATIC DATA COMMAND CALLS (SET HOST + MAP INFO + START TIME)

                        'PROXY HAS EXTENDED STATUS THAT GIVES BACKWARDS COMPATIBLE HOST INFO "H xxxxxx"
                        'IF NOT, THEN AS CONNECTING DIRECT TO THE DEDICATED CRYSIS SERVER,
                        'WE GET NO H INFORMATION. ALL WE HAVE TO DO IS AN INITIAL CALL FOR
                        'THE STATIC HOST INFARMETION TO POPULATE THE MAIN WINDOW
                        If ServerConnection.rconnectServerVersion > 0 Then

                            ServerConnection.statusServerName = sendServerCommandNow(ServerConnection.serverTcpClient, "sv_servername")
                            ServerConnection.statusServerGamePort = sendServerCommandNow(ServerConnection.serverTcpClient, "sv_port")
                        Else

                            ServerConnection.statusServerName = getNextStatusFind(sendServerCommandNow(ServerConnection.serverTcpClient, "sv_servername"), "sv_servername = $6", " $5[DUMPTODISK]")
                            ServerConnection.statusServerGamePort = getNextStatusFind(sendServerCommandNow(ServerConnection.serverTcpClient, "sv_port"), "sv_port = $6", " $5[DUMPTODISK]")
                        End If

                        'SET THE ROUND START TIME
                        ServerConnection.serverRoundStartTime = Now.Ticks

                        'SEND FINAL CONNECTION MESSAGE
                        updateConnectionStatusLog("ACTIVE: " & ServerConnection.statusServerName)

                    End If

                ElseIf theResponse = "unauthorized" Then
                    updateConnectionStatusLog("SERVER CONNECT ERROR: no authorization/HTTP (XML-RPC) password incorrect")

                    'IF PASSWORD WRONG, THEN WE DONT REATTEMPT. ADMIN NEEDS TO FIX AND RECONNECT MANUALLY
                    isVersionCommandTooOld = True

                Else
                    updateConnectionStatusLog("SERVER CONNECT ERROR: no authorization response")
                End If

            Else
                updateConnectionStatusLog("SERVER CONNECT ERROR: no challenge code sent or admin already connected")

            End If
        Else
            updateConnectionStatusLog("SERVER CONNECT ERROR: unable to open connection to the server")
        End If

        Return isVersionCommandTooOld
    End Function

    Public Shared Function doServerConnectCOD4() As Boolean
        Return False
    End Function

    Public Shared Function doServerConnectSource2007() As Boolean
        Return False
    End Function

    Public Shared Sub doServerDisconnect()
        Dim theExpectedTCPDisconnect As Boolean = True
        Dim theDisconnectResult As String
        connectionAttemptCount = 0

        'DROP CONNECTION
        If ServerConnection.attemptReconnect = True And ServerConnection.attemptDisconnect = False Then
            updateConnectionStatusLog("SERVER DISCONNECT: Attempting reconnect...")
            theExpectedTCPDisconnect = False
        End If

        If ServerConnection.attemptReconnect = False And ServerConnection.attemptDisconnect = False And theExpectedTCPDisconnect = False Then
            If ServerConnection.serverTcpClient.Connected = False Then
                theExpectedTCPDisconnect = False
            End If

            If theExpectedTCPDisconnect = False Then
                updateConnectionStatusLog("SERVER DISCONNECT: Connected dropped from the server")
            End If

        End If

        If theExpectedTCPDisconnect = True Then _
            updateConnectionStatusLog("SERVER DISCONNECT: Disconnected from the server")

        'SEND QUIT LAYER 1 COMMAND
        If ServerConnection.rconnectServerVersion <> -1 Then
            If ServerConnection.serverTcpClient.Client.Connected = True Then
                If ServerConnection.serverTcpClient.GetStream.CanWrite = True Then
                    theDisconnectResult = sendServerCommandNow(ServerConnection.serverTcpClient, "RCONNECT:QUIT")
                End If
            End If
        End If

        'CLOSE AND DISPOSE OF OBJECTS
        If Not ServerConnection.serverTcpClient Is Nothing Then
            TCPDisconnect(ServerConnection.serverTcpClient)
        End If

        ServerConnection.isConnected = False
        ServerConnection.attemptDisconnect = False

        SyncLock lockUserList
            theServerConnection.ClearStatusVars()
        End SyncLock
    End Sub

    Public Shared Function isConnectedToServer() As Boolean

        If ServerConnection.isConnected = True And
           isAppClosing = False And
           ServerConnection.attemptDisconnect = False And
           ServerConnection.attemptReconnect = False Then

            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Sub toggleListenerThreads()
        If ServerConnection.isRconnectMasterServerEnabled = False Then
            'TURN ON LISTENER THREAD
            ServerConnection.isRconnectMasterServerEnabled = True
            activeRconnectListenerThreads = 0

            Dim theListenThread As New System.Threading.Thread(AddressOf StartXMLRPCListenerThread)
            theListenThread.Start()
        Else
            ServerConnection.isRconnectMasterServerEnabled = False


            Do While isAppClosing = False And activeRconnectListenerThreads > 0
                System.Threading.Thread.Sleep(1)
            Loop
        End If
    End Sub

    Public Shared Sub performUserListRoutineChecks(ByRef theUser As ConnectedUser)
        'BANLIST CHECKS
        If isCustomBanSystemActive = True And theUser.isUserUpdated = True And theUser.isBanMe = False Then
            Dim theCustomBanMatch As CustomBan = listBans.compareUserToBans(theUser)
            If Not theCustomBanMatch Is Nothing Then
                theUser.banThisUser(theCustomBanMatch)
            End If
        End If

        'CHECK THAT A USER IS NOT HOGGING A SLOT
        If SlotHoggingKickTimeMins > 0 Then
            Dim theTimeNow As DateTime = Now
            If (theTimeNow.Ticks - theUser.ConnectTime) / (60 * TimeSpan.TicksPerSecond) >= SlotHoggingKickTimeMins Then

                theUser.kickThisUser("Hogging the slot for " & ((Now.Ticks - theUser.ConnectTime) / (60 * TimeSpan.TicksPerSecond)).ToString)
            End If
        End If
    End Sub

    Public Shared Function performKickBans() As Boolean
        Dim isNeedServerStatusNow As Boolean = False
        Dim theBanTextName As String = ""
        Dim theBanText As String = ""
        Dim theKickText As String = ""
        Dim theKickBanUserName As String = ""
        Dim theKickBanReasonText As String = ""
        Dim theKickResponseText As String = ""
        Dim isWarningActive As Boolean

        isWarningActive = False

        For Each theUser As ConnectedUser In ServerConnection.listConnectedUsers
            If (theUser.isKickMe = True Or theUser.isBanMe = True) And
               theUser.isUserKicked = False Then

                isWarningActive = False

                If theUser.isBanMe = True Then
                    theBanTextName = "BANNED: "
                Else
                    theBanTextName = "KICKED: "
                End If

                If isDoNotSendKick = True Then theBanTextName = "(WARNING) " & theBanTextName

                theKickBanReasonText = theUser.kickBanReason

                If theUser.Name = "" Then
                    theKickBanUserName = "Connecting user"
                Else
                    theKickBanUserName = theUser.Name
                End If

                theBanText = theBanTextName & "'" & theKickBanUserName & "' (" &
                             theUser.Address & " Profile: " & theUser.ProfileID.ToString & " #" &
                             theUser.SlotID.ToString & ")" &
                             " Reason: " & theKickBanReasonText

                theKickText = theBanTextName & "'" & theKickBanUserName & "' Reason: " & theKickBanReasonText

                If AnnounceIDOnBan = True And theUser.isBanMe = True Then
                    theKickText = theBanText
                End If

                If AnnounceIDOnKick = True And theUser.isKickMe = True Then
                    theKickText = theBanText
                End If

                If WarnBeforeKick = True And theUser.isKickMe = True Then
                    isWarningActive = True
                End If

                If WarnBeforeBan = True And theUser.isBanMe = True Then
                    isWarningActive = True
                End If

                'IF WAITING, SEND THE WARNING MESSAGE
                If isWarningActive = True And theUser.State = 3 And theUser.KickBanWarningTime = 0 Then
                    theKickResponseText = sendServerCommandNow(ServerConnection.serverTcpClient, SayCommandKickBan & " " & theKickText)
                    theUser.KickBanWarningTime = Now.Ticks
                End If

                'IF WEVE WARNED THE USER AND PAST THE THROTTLE, THEN DO A KICK.
                If (((Now.Ticks - theUser.KickBanWarningTime) / TimeSpan.TicksPerSecond) > UserWarningTime And isWarningActive = True) Or
                    isWarningActive = False Or
                    theUser.IsKickNow = True Then

                    If isDoNotSendKick = False Then
                        'DO A KICK. IT WILL FAIL IF NOT ALREADY IN GAME
                        theKickResponseText = sendServerCommandNow(ServerConnection.serverTcpClient, "kickid " & theUser.SlotID)
                    End If

                    'FLAG USER AS KICKED SO WE DONT DO IT AGAIN FOR AS LONG AS TEH USER IS CONNECTED
                    theUser.isUserKicked = True

                    'DISPLAY A MESSAGE
                    updateConnectionStatusLog(theBanText)

                End If

            End If
        Next

        Return isNeedServerStatusNow
    End Function

    Public Shared Sub performAutoSay()
        Try
            If AutoSay.autoSayIsEnabled = False Then Exit Sub

            'IF NO PLAYERS ARE ON THE MONITORED SERVER, THEN THERE IS NOBODY TO SAY ANYTHING TO
            If ServerConnection.statusServerCurrentPlayers = 0 And ServerConnection.isActiveServerMonitor = True Then Exit Sub

            ' PERFORM AUTOMATIC BROADCAST SAYS TO THE SERVER
            ServerConnection.autoSayObject.sendAutoSayIfReady()
        Catch ex As Exception
            updateConnectionStatusLog("AUTOSAY CRASHED: " & ex.Message & ex.StackTrace)
        End Try

    End Sub

    Public Shared Sub performSlotReservation()

        Dim slotsGrabbedFree As Short = ServerConnection.statusServerMaxPlayers - ServerConnection.statusServerCurrentPlayers

        'IF SLOTS FREE IS LESS THAN SLOTS TO LEAVE FREE, THEN KICK NEW PLAYERS.
        If slotsGrabbedFree < slotReservationSlotsKeepFree Then

            Dim adminSlots As Short = 0
            Dim theSlotUserName As String
            Dim theSlotUser As ConnectedUser
            Dim theUserLoop As Short
            SyncLock lockUserList
                theSlotUser = Nothing

                theSlotUserName = slotReservationNoobName
                If theSlotUserName <> "" Then theSlotUserName = WildcardToRegex(theSlotUserName)

FindNoobRepeat:
                adminSlots = 0
                'REWIND TO THE TOP OF THE LIST, AND REMOVE USERS FROM THE TOP DOWN UNTIL
                'WE HAVE CREATED ENOUGH SPACE FOR THE ADMINS
                For theUserLoop = ServerConnection.listConnectedUsers.Count - 1 To 0 Step -1

                    theSlotUser = ServerConnection.listConnectedUsers.Item(theUserLoop)

                    If theSlotUser.isUserKicked = True Then
                        'USER IS ALREADY QUEUED TO BEING KICKED
                        slotsGrabbedFree += 1
                    ElseIf Not theSlotUser.AdminUser Is Nothing Then
                        'A VALID ADMIN PLAYER
                        adminSlots += 1
                    ElseIf slotReservationAutoKickAction <> 1 And Not theSlotUser.RegisteredUser Is Nothing Then
                        'A VALID REGISTERED PLAYER IF NOT ADMIN VAR SET
                        adminSlots += 1
                    ElseIf theSlotUserName <> "" And New Regex(theSlotUserName, RegexOptions.IgnoreCase).IsMatch(theSlotUser.Name) = False Then
                        'USER DOES NOT MATCH NOOB NAME
                    Else
                        'USER IS NOT AN ADMIN, AND MATCHES NOOB NAME. KICK THIS USER
                        If theSlotUser.isUserFullyConnected = True Then
                            theSlotUser.kickThisUser("Slot reserved for priority players")
                        Else
                            theSlotUser.kickThisUserNow("Slot reserved for priority players")
                        End If
                        slotsGrabbedFree += 1
                    End If

                    'IF WE HAVE ENOUGH FREE SLOTS THEN YAY - DONE :)
                    If slotsGrabbedFree >= (slotReservationSlotsKeepFree - adminSlots) Then
                        Exit Sub
                    End If

                Next

                'IF HERE, THEN NOT ENOUGH CONNECTED PLAYERS CAN BE KICKED.
                'THE ONLY WAY SLOTS CAN OPEN IS IF ADMINS DROP - IN WHICH CASE THERES NOTHING WE CAN DO.

                If theSlotUserName <> "" Then
                    'JUST INCASE ADMINS HAVE ROGUE NAMES, THEN RETRY FOR ALL PLAYERS
                    theSlotUserName = ""
                    GoTo FindNoobRepeat
                End If


            End SyncLock
        End If
    End Sub

    Public Shared Sub performAutomaticBanDownloads()
        If AutomaticBanDownloadInterval > 0 Then

            'WAIT UNTIL THE INTERVAL PASSES
            'IF NOT, LOOP BACK INTO MONITOR
            Dim theDownloadThread As System.Threading.Thread
            If Now.Ticks > (AutomaticBanDownloadLastUpdate + (Convert.ToInt64(AutomaticBanDownloadInterval) * 60 * TimeSpan.TicksPerSecond)) Then

                'UPDATE TIMER SO WE DONT START MORE THREADS UNTIL THIS SINGLE INSTANCE IS DONE
                AutomaticBanDownloadLastUpdate = Now.Ticks

                ' VERY IMPORTANT!!!!
                ' DO THIS ON A NEW THREAD AS WE CANNOT HOSE THE SERVERMONITOR() THREAD
                ' AS IT PERFORMS CRITICAL KICKBAN ACTIONS !!!
                theDownloadThread = New System.Threading.Thread(AddressOf DownloadBansThread)
                theDownloadThread.Start()

            End If
        End If
    End Sub

#End Region

#Region "MONITOR SUB OBJECTS"
    Public Shared Function sendCommandToQueue(ByVal theCommand As String) As String
        Dim theReturn As String = ""

        'NOTE: The Sub that calls this is expected to be called sporadically, so we will have
        'plenty of time to process as opposed to within the thread on a timed basis

        'CRITICAL STEPS TO ACHIEVE CONSISTENT/UNIVERSAL GAME SERVER TO GET RESPONSE TO EXPECTED QUERY BACK AND NOT ROGUE CRAP
        'BY USING THE DISPATCHER, WE ARE GUARANTEED TO GET A RESPONSE TO THE GAME SERVER RIGHT AFTER ASYNC DISPATCHERS
        'COMMAND TO THE GAME SERVER. IT STOPS RESPONSE CROSSOVER FROM OTHER PLUG-INS, BOTS ETC


        'ONLY ONE PROCESS AT A TIME CAN SEND A MESSAGE TO THE DISPATCHER + WAIT FOR A RESPONSE
        'THIS ENSURES ADMIN CONSOLE PLUS BOTS WILL WORK WITH NO DISTURBANCE THEIR OPERATION.
        Dim timeSendCommand As Long
        SyncLock lockCrysisCommandQueue

            'LOAD COMMAND
            ServerConnection.theServerQueueReturn = ""
            ServerConnection.theServerQueueCommand = theCommand

            '45 SECOND TIMEOUT (USED IF, OUR RESPONSE IS LOST, OR TCP TIMEOUT ON OUTGOING SERVER
            'COMMAND CAUSING FREEZE.
            timeSendCommand = Now.Ticks
            Do
                'WAIT FOR THE RESPONSE TO COME BACK OR TO TIMEOUT
                If ServerConnection.theServerQueueCommand = "" Or ServerConnection.isConnected = False Or ServerConnection.attemptDisconnect = True Then
                    Exit Do

                ElseIf (((Now.Ticks - timeSendCommand) / TimeSpan.TicksPerSecond) > (tcpConnectionTimeout + 35)) Then
                    'VERY UNLIKELY THAT WE ARE HERE
                    'THE DISPATCHER DOESNT TRUST ANY SERVER RESPONSE - ONLY ITS OWN
                    ServerConnection.theServerQueueReturn = "Rconnect:Command Queue Timeout"
                    Exit Do

                Else
                    System.Threading.Thread.Sleep(1)
                End If
            Loop

            'SAVE DATA AS LOCAL/FUNCTION VARIABLES IN CASE NEW COMMANDS COME IN
            'AND OVERRIDE QUEUE VARIABLES (USING THE MONITOR() AS THE DISPATCHER NOT Core())
            theReturn = ServerConnection.theServerQueueReturn

            'RESET QUEUE VARIABLES SO WE DONT SEND DOUBLE COMMAND MESSAGES
            ServerConnection.theServerQueueReturn = ""

        End SyncLock

        updateConnectionStatusLog("RCONNECT SEND: " & theCommand)

        Return theReturn

    End Function

    Public Shared Function sendXMLRPCCommand(ByRef theTCPClient As System.Net.Sockets.TcpClient, ByRef theCommand As String) As String
        Dim theReturn As String = ""
        Try
            Dim theIPEndPoint As System.Net.IPEndPoint = theTCPClient.Client.RemoteEndPoint
            Dim theHTTPRequest As New HTTPTransfer
            With theHTTPRequest
                .TheTCPClient = theTCPClient
                .Mode = "POST"
                .ContentType = "text/xml"
                .NoCache = True
                .HostAddress = theIPEndPoint.Address.ToString
                .HostPort = theIPEndPoint.Port
                .IsKeepAlive = True
                .URL = "/RPC2"
                .BinaryTransfer = False
                .ContentText = generateXMLRPCRequestBody(theCommand)
                .StartHTTPTransfer()
                .GetHTTPReply()
                theReturn = getXMLElementValue(.ContentText, "string")
            End With
        Catch ex As Exception
        End Try

        Return theReturn
    End Function

    Public Shared Function sendCOD4Command(ByRef theCommand As String) As String
        Dim theReturn As String = ""

        Try
            Dim theTransferClient As UdpClient = New UdpClient()
            theTransferClient.Connect("127.0.0.1", ServerConnection.httpServerPort)

            Dim buffer As [Byte]() = System.Text.Encoding.ASCII.GetBytes("/rcon login " & ServerConnection.httpPassword & " " & theCommand)
            theTransferClient.Send(buffer, buffer.Length)

            Dim theIPEndPoint As System.Net.IPEndPoint = theTransferClient.Client.RemoteEndPoint
            Dim theData As [Byte]()
            theData = theTransferClient.Receive(theIPEndPoint)
            theReturn = System.Text.Encoding.ASCII.GetString(theData)

            theTransferClient.Close()

        Catch ex As Exception
        End Try

        Return theReturn

    End Function

    Public Shared Function sendSource2007Command(ByRef theTCPClient As System.Net.Sockets.TcpClient, ByRef theCommand As String) As String
        Return ""
    End Function

    Public Shared Function sendServerCommandNow(ByRef theTCPClient As System.Net.Sockets.TcpClient, ByRef theCommand As String) As String
        Select Case ServerConnection.theGameServerType
            Case 0 'CRYSIS
                Return sendXMLRPCCommand(theTCPClient, theCommand)
            Case 1 'COD4
                Return sendCOD4Command(theCommand)
            Case 2 'SOURCE2007
                Return sendCOD4Command(theCommand)
        End Select

        Return ""
    End Function

    Public Shared Sub getServerStatusCommandData(ByVal useQueue As Boolean)
        Select Case ServerConnection.theGameServerType
            Case 0 'CRYSIS
                getCrysisStatusCommandData(useQueue)
            Case 1 'COD4
                getCOD4StatusCommandData(useQueue)
            Case 2 'SOURCE2007
                getSource2007StatusCommandData(useQueue)
        End Select

    End Sub

    Public Shared Sub getCrysisStatusCommandData(ByVal useQueue As Boolean)
        Try

            Dim theConnectedUser As ConnectedUser = Nothing
            Dim isNewUser As Boolean = False
            Dim thePlayersInfo As String = ""
            Dim theStatusText As String = ""
            Dim theStatusKeepLong As Int64 = 0
            Dim ServerLevel As String = ""
            Dim theOldTimeRemaining As String = ""
            Dim isMapChange As Boolean = False
            Dim theStatusOffset As Integer = 0
            Dim isRoundOver As Boolean = False

            Dim theStatusNameLoop As String
            Dim theStatusID As String
            Dim theStatusAddressString As String
            Dim theStatusPingString As String
            Dim theStatusStateString As String
            Dim theRemoteProfileID As String
            Dim theStatusPortNumber As String
            Dim theStatusIPIsValid As Boolean
            Dim theStatusIPAddress As String
            Dim theStatusIPDomain As String
            Dim theStatusLoop As Int16

            'GET SERVER STATUS
            If useQueue = True Then
                ServerConnection.theServerStatusText = sendCommandToQueue("status")
            Else
                ServerConnection.theServerStatusText = sendServerCommandNow(ServerConnection.serverTcpClient, "status")
            End If

            theStatusText = ServerConnection.theServerStatusText
            'A PROXY SENDS ITS BANS WITH THE STATUS
            If ServerConnection.rconnectServerVersion > 0 Then processMultiAdminBans(getNextStatusFind(theStatusText, "<rconnectXML>", "</rconnectXML>"))

            If theStatusText.IndexOf("Server Status:") > -1 Then

                ServerConnection.statusServerIP = getValueEndOfLine(theStatusText, "ip: ")

                ServerLevel = getValueEndOfLine(theStatusText, "level: ")
                If ServerLevel <> "" And ServerLevel <> ServerConnection.statusServerLevel Then
                    ServerConnection.statusServerLevel = ServerLevel
                    updateConnectionStatusLog("MAP LOADED: " & ServerLevel)
                End If

                theStatusKeepLong = ServerConnection.statusServerLevel.LastIndexOf("/")
                If theStatusKeepLong > -1 And theStatusKeepLong < ServerConnection.statusServerLevel.Length Then
                    ServerConnection.statusServerLevelShortName = ServerConnection.statusServerLevel.Substring(theStatusKeepLong + 1)
                Else
                    ServerConnection.statusServerLevelShortName = ""
                End If

                'GET INFORMATION FROM MASTER SERVER EXTENDED STATUS: gamerules, players
                ServerConnection.statusServerGamerules = getValueEndOfLine(theStatusText, "gamerules: ")

                ''''''''''
                thePlayersInfo = getValueEndOfLine(theStatusText, "players: ")
                theStatusKeepLong = thePlayersInfo.IndexOf("/")

                If theStatusKeepLong > 0 Then
                    ServerConnection.statusServerCurrentPlayers = Convert.ToInt16(thePlayersInfo.Substring(0, theStatusKeepLong))
                    ServerConnection.statusServerMaxPlayers = Convert.ToInt16(thePlayersInfo.Substring(theStatusKeepLong + 1))
                Else
                    ServerConnection.statusServerCurrentPlayers = 0
                    ServerConnection.statusServerMaxPlayers = 0
                End If

                ''''''''''
                theOldTimeRemaining = ServerConnection.statusServerTimeRemaining

                'GET THE TIME REMAINING FROM MAP
                ServerConnection.statusServerTimeRemaining = getValueEndOfLine(theStatusText, "time remaining: ")
                isRoundOver = False
                If ServerConnection.statusServerTimeRemaining = "" Or theOldTimeRemaining = "" Then
                    isMapChange = False
                ElseIf Convert.ToInt32(ServerConnection.statusServerTimeRemaining.Replace(":", "")) > Convert.ToInt32(theOldTimeRemaining.Replace(":", "")) Then
                    isMapChange = True
                    isRoundOver = True
                ElseIf ServerConnection.statusServerTimeRemaining = "0:00" Then
                    isRoundOver = True
                Else
                    isMapChange = False
                End If

                If isRoundOver = True And ServerConnection.theNextMapQueued <> "" Then
                    MapChange(ServerConnection.theNextMapQueued, False)
                    ServerConnection.theNextMapQueued = ""
                    isMapChange = False
                End If

                If isMapChange = True Then
                    'UPDATE ROUND TIMER AS NEW MAP LOADED
                    ServerConnection.serverRoundStartTime = Now.Ticks
                    updateConnectionStatusLog("NEW ROUND STARTED: " & ServerLevel)
                End If

                ''''''''''
                'GET CURRENT CONNECTION STATUS INFO

                SyncLock (lockUserList)
                    SyncLock (lockBanList)
                        SyncLock (lockDailyUsers)
                            theServerConnection.resetUserStatus()

                            theStatusKeepLong = theStatusText.IndexOf("Connection Status:")
                            If theStatusKeepLong > -1 Then
                                theStatusText = theStatusText.Substring(theStatusKeepLong + 19)
                                theStatusOffset = 0

                                'READ USER INFORMATION FROM THE STATUS COMMAND
                                For theStatusLoop = 1 To ServerConnection.statusServerCurrentPlayers

                                    theStatusNameLoop = getNextStatusOffset(theStatusText, theStatusOffset, "name: ", "  id: ")
                                    theStatusID = getNextStatusOffset(theStatusText, theStatusOffset, "id: ", "  ip: ")
                                    theStatusAddressString = getNextStatusOffset(theStatusText, theStatusOffset, "ip: ", "  ping: ")
                                    theStatusPingString = getNextStatusOffset(theStatusText, theStatusOffset, "ping: ", "  state: ")
                                    theStatusStateString = getNextStatusOffset(theStatusText, theStatusOffset, "state: ", " profile: ")
                                    theRemoteProfileID = getNextStatusOffset(theStatusText, theStatusOffset, "profile: ", "")

                                    theStatusPortNumber = getPortFromAddressString(theStatusAddressString)
                                    theStatusAddressString = getAddressFromAddressString(theStatusAddressString)

                                    theStatusIPIsValid = isValidIPAddress(theStatusAddressString)
                                    If theStatusIPIsValid = True Then
                                        theStatusIPAddress = theStatusAddressString
                                        theStatusIPDomain = ""
                                    Else
                                        theStatusIPAddress = ""
                                        theStatusIPDomain = theStatusAddressString
                                    End If

                                    theConnectedUser = theServerConnection.getUserBySlotID(theStatusID)
                                    isNewUser = (theConnectedUser Is Nothing)

                                    If isNewUser = True Then
                                        theConnectedUser = New ConnectedUser
                                        theConnectedUser.SlotID = theStatusID

                                        'SO WE CAN PERFORM ANY STARTUP WORK FOR THE NEW PLAYER
                                        isNewUser = True
                                    Else
                                        theConnectedUser.isUserConnected = True
                                    End If

                                    'SET CONNECTION STATUS AND CURRENT PING
                                    theConnectedUser.State = CType(theStatusStateString, Short)
                                    theConnectedUser.CurrentPing = CType(theStatusPingString, Short)

                                    If theStatusIPIsValid = True Then
                                        theConnectedUser.IP = theStatusIPAddress
                                    Else
                                        theConnectedUser.Domain = theStatusIPDomain
                                    End If

                                    theConnectedUser.ClientSidePort = theStatusPortNumber

                                    theConnectedUser.ProfileID = theRemoteProfileID

                                    'USER NAME
                                    theConnectedUser.Name = theStatusNameLoop

                                    If isNewUser = True Then
                                        theConnectedUser.LookupAlternativeUserName()
                                        'IF ITS A NEW USER, ADD THE USER TO THE USER LIST
                                        theServerConnection.addUser(theConnectedUser)
                                    End If

                                    'CHECK BANS ETC + AUTO KICK BAD/PUNK USERS
                                    performUserListRoutineChecks(theConnectedUser)

                                    'VERY IMPORTANT: PAUSE LOOP TO GIVE THE GUI THREAD TIME TO CALL STUFF OUT OF THE LOCK
                                    '                BY GIVING IT A MOMENT TO SWITCH THREADS
                                    'IF WE ARE AT THE END OF THE STRING, THEN NO NEED TO PAUSE
                                    If (theStatusText.Length - theStatusOffset) < 2 Then Exit For
                                    System.Threading.Thread.Sleep(1)

                                Next
                            End If
                        End SyncLock
                    End SyncLock
                End SyncLock

                ServerConnection.theServerStatusLastUpdate = Now.Ticks

            End If
        Catch ex As Exception
            updateConnectionStatusLog("STATUS (CRYSIS) CRASH: " & ex.Message & ex.StackTrace)
        End Try
    End Sub

    Public Shared Sub getCOD4StatusCommandData(ByVal useQueue As Boolean)
        Try
            Dim theConnectedUser As ConnectedUser = Nothing
            Dim isNewUser As Boolean = False
            Dim theStatusText As String = ""
            Dim posEndSpamCommands As Integer = 0
            Dim ServerLevel As String = ""
            Dim theStatusOffset As Integer = 0
            Dim theStatusHeaderState As Short = 100

            Dim theStatusID As String
            Dim theStatusPingString As String
            Dim theRemoteProfileID As String
            Dim theStatusNameLoop As String
            Dim theStatusAddressString As String
            Dim theStatusStateString As String
            Dim theStatusPortNumber As String
            Dim theStatusIPIsValid As Boolean
            Dim theStatusIPAddress As String
            Dim theStatusIPDomain As String
            Dim theStatusLoop As Int16

            'GET SERVER STATUS

            If useQueue = True Then
                ServerConnection.theServerStatusText = sendCommandToQueue("status")
            Else
                ServerConnection.theServerStatusText = sendServerCommandNow(Nothing, "status")
            End If

            theStatusText = ServerConnection.theServerStatusText

            'MINIMUM NO SERVER STATUS STRING SIZE (IF LESS THEN ASSUME ITS GA RBAGE OR NO SERVER DATA)
            If theStatusText.Length < 67 Then Exit Sub

            'VALIDATE THE I INFO
            If theStatusText.Substring(0, 5) <> "map: " Then Exit Sub

            ServerLevel = getValueEndOfLine(theStatusText, "map: ")
            If ServerLevel <> "" And ServerLevel <> ServerConnection.statusServerLevel Then
                ServerConnection.statusServerLevel = ServerLevel
                ServerConnection.statusServerLevelShortName = ServerLevel
                updateConnectionStatusLog("MAP LOADED: " & ServerLevel)
            End If

            'SKIP THE HEADER LINES AT THE TOP OF THE STATUS TEXT
            posEndSpamCommands = theStatusText.IndexOf(vbCrLf)
            If posEndSpamCommands <> -1 Then
                theStatusHeaderState = 0
                If theStatusText.Substring(posEndSpamCommands + 2, 4) = "num " Then
                    theStatusHeaderState = 30
                    posEndSpamCommands = theStatusText.IndexOf(vbCrLf, posEndSpamCommands + 1)
                    If posEndSpamCommands <> -1 Then
                        theStatusHeaderState = 60
                        If theStatusText.Substring(posEndSpamCommands + 2, 14) = "--- ----- ----" Then
                            theStatusHeaderState = 90
                            posEndSpamCommands = theStatusText.IndexOf(vbCrLf, posEndSpamCommands + 1)
                            If posEndSpamCommands <> -1 Then
                                theStatusHeaderState = 100
                                theStatusText = theStatusText.Substring(posEndSpamCommands + 2)
                            End If
                        End If
                    End If
                End If

                'IF THE HEADER WAS FULLY FOUND AND THERE IS USER DATA, THEN PERFORM THE USER CHECKING LOGIC
                If theStatusHeaderState = 100 And theStatusText.Length > 4 Then

                    SyncLock (lockUserList)
                        SyncLock (lockBanList)
                            SyncLock (lockDailyUsers)
                                theServerConnection.resetUserStatus()
                                ServerConnection.statusServerCurrentPlayers = 0
                                theStatusLoop = 0

                                Do
                                    posEndSpamCommands = theStatusText.IndexOf(vbCrLf)
                                    If posEndSpamCommands = -1 Then Exit Do

                                    theStatusLoop += 1

                                    theStatusID = getNextStatusVarDelim(theStatusText, theStatusOffset, 3)
                                    theStatusOffset = theStatusOffset + 6
                                    theStatusPingString = getNextStatusVarDelim(theStatusText, theStatusOffset, 4)
                                    theStatusOffset = theStatusOffset + 33
                                    theRemoteProfileID = 0
                                    theStatusNameLoop = getNextStatusVarDelim(theStatusText, theStatusOffset, 15)
                                    theStatusOffset = theStatusOffset + 7
                                    theStatusAddressString = getNextStatusVarDelim(theStatusText, theStatusOffset, 21)
                                    theStatusOffset = theStatusOffset + 14
                                    theStatusStateString = 3
                                    theStatusPortNumber = getPortFromAddressString(theStatusAddressString)
                                    theStatusAddressString = getAddressFromAddressString(theStatusAddressString)

                                    theStatusIPIsValid = isValidIPAddress(theStatusAddressString)
                                    If theStatusIPIsValid = True Then
                                        theStatusIPAddress = theStatusAddressString
                                        theStatusIPDomain = ""
                                    Else
                                        theStatusIPAddress = ""
                                        theStatusIPDomain = theStatusAddressString
                                    End If

                                    theConnectedUser = theServerConnection.getUserBySlotID(theStatusID)
                                    isNewUser = (theConnectedUser Is Nothing)

                                    If isNewUser = True Then
                                        'ITS A NEW USER IN THE QUEUE. CREATE THE USER
                                        theConnectedUser = New ConnectedUser
                                        theConnectedUser.SlotID = theStatusID

                                        'SO WE CAN PERFORM ANY STARTUP WORK FOR THE NEW PLAYER
                                        isNewUser = True
                                    Else
                                        theConnectedUser.isUserConnected = True
                                    End If

                                    'SET CONNECTION STATUS AND CURRENT PING
                                    theConnectedUser.State = theStatusStateString
                                    theConnectedUser.CurrentPing = theStatusPingString

                                    If theStatusIPIsValid = True Then
                                        theConnectedUser.IP = theStatusIPAddress
                                    Else
                                        theConnectedUser.Domain = theStatusIPDomain
                                    End If

                                    theConnectedUser.ClientSidePort = theStatusPortNumber

                                    'USER NAME
                                    theConnectedUser.Name = theStatusNameLoop

                                    If isNewUser = True Then
                                        'IF ITS A NEW USER, ADD THE USER TO THE USER LIST
                                        theServerConnection.addUser(theConnectedUser)
                                    End If

                                    'CHECK BANS ETC + AUTO KICK BAD/PUNK USERS
                                    performUserListRoutineChecks(theConnectedUser)

                                    'IF WE ARE AT THE END OF THE STRING, THEN WE ARE DONE
                                    If theStatusOffset >= theStatusText.Length Then Exit Do

                                Loop
                            End SyncLock
                        End SyncLock
                    End SyncLock
                End If

                ServerConnection.theServerStatusLastUpdate = Now.Ticks

            End If
        Catch ex As Exception
            updateConnectionStatusLog("STATUS (C0D4) CRASH: " & ex.Message & ex.StackTrace)
        End Try
    End Sub

    Public Shared Sub getSource2007StatusCommandData(ByVal useQueue As Boolean)
        Try

            Dim theConnectedUser As ConnectedUser = Nothing
            Dim isNewUser As Boolean = False
            Dim theStatusKeepString As String = ""
            Dim theStatusText As String = ""
            Dim theStatusKeepLong As Int64 = 0
            Dim theStatusNewMapName As String = ""
            Dim theStatusOffset As Integer = 0

            Dim theStatusIDString As String
            Dim theStatusNameLoop As String
            Dim theRemoteProfileID As String
            Dim theStatusConnectedTime As String
            Dim theStatusPingString As String
            Dim theStatusStateString As String
            Dim theStatusAddressString As String
            Dim theStatusPortNumber As String
            Dim theStatusIPIsValid As Boolean
            Dim theStatusIPAddress As String
            Dim theStatusIPDomain As String
            Dim theStatusLoop As Int16

            theStatusText = "hostname: Team Fortress" & vbCrLf
            theStatusText &= "version : 1.0.3.4/14 3505 insecure  " & vbCrLf
            theStatusText &= "map     : ctf_2fort at: -200 x, -2556 y, 226 z" & vbCrLf
            theStatusText &= "players : 2 (16 max)" & vbCrLf
            theStatusText &= "" & vbCrLf
            theStatusText &= "# userid name uniqueid connected ping loss state adr" & vbCrLf
            theStatusText &= "#  2 ""PlayerOne"" UNKNOWN 20:10 18 0 active loopback" & vbCrLf
            theStatusText &= "#  3 ""PlayerTwo"" UNKNOWN 90:10 52 0 connecting 192.168.0.1" & vbCrLf


            'MINIMUM NO SERVER STATUS STRING SIZE (IF LESS THEN ASSUME ITS GA RBAGE OR NO SERVER DATA)
            If theStatusText.Length > 40 Then

                ServerConnection.statusServerName = getValueEndOfLine(theStatusText, "hostname: ")

                theStatusNewMapName = getValueEndOfLine(theStatusText, "map     : ")
                theStatusKeepLong = theStatusNewMapName.IndexOf(" ")
                If theStatusKeepLong <> -1 Then _
                    theStatusNewMapName = theStatusNewMapName.Substring(0, theStatusKeepLong)

                If theStatusNewMapName <> "" And theStatusNewMapName <> ServerConnection.statusServerLevel Then
                    ServerConnection.statusServerLevel = theStatusNewMapName
                    ServerConnection.statusServerLevelShortName = ServerConnection.statusServerLevel
                    updateConnectionStatusLog("MAP LOADED: " & theStatusNewMapName)
                End If

                ''''''''''
                theStatusKeepString = getValueEndOfLine(theStatusText, "players : ")

                ServerConnection.statusServerCurrentPlayers = 0
                ServerConnection.statusServerMaxPlayers = 0

                If theStatusKeepString <> "" Then
                    theStatusKeepLong = theStatusKeepString.IndexOf(" (")
                    If theStatusKeepLong > 0 Then
                        ServerConnection.statusServerCurrentPlayers = CType(theStatusKeepString.Substring(0, theStatusKeepLong), Short)
                        ServerConnection.statusServerMaxPlayers = ServerConnection.statusServerCurrentPlayers

                        theStatusKeepString = theStatusKeepString.Substring(theStatusKeepLong + 2)
                        If theStatusKeepString <> "" Then
                            theStatusKeepLong = theStatusKeepString.IndexOf(" ")
                            If theStatusKeepLong > 0 Then _
                                ServerConnection.statusServerMaxPlayers = CType(theStatusKeepString.Substring(0, theStatusKeepLong), Short)
                        End If
                    End If
                End If

                'GET CURRENT CONNECTION STATUS INFO

                SyncLock (lockUserList)
                    SyncLock (lockBanList)
                        SyncLock (lockDailyUsers)
                            'RESET LAS TUPDATED STATUS VARIABLE ON ALL USERS PRIOR TO READING IN THE STATUS VALUES

                            theServerConnection.resetUserStatus()

                            theStatusKeepLong = theStatusText.IndexOf("# userid")
                            If theStatusKeepLong > -1 Then

                                theStatusText = theStatusText.Substring(theStatusKeepLong + 54)
                                theStatusOffset = 0

                                'READ USER INFORMATION FROM THE STATUS COMMAND
                                For theStatusLoop = 1 To ServerConnection.statusServerCurrentPlayers

                                    'SKIP THE LEADING SPACES AND # OF THE USER LINE
                                    While theStatusOffset < theStatusText.Length AndAlso (theStatusText.Substring(theStatusOffset, 1) = " " Or theStatusText.Substring(theStatusOffset, 1) = "#")
                                        theStatusOffset += 1
                                    End While

                                    theStatusIDString = getNextStatusOffsetSource(theStatusText, theStatusOffset, "", " ")
                                    theStatusNameLoop = getNextStatusOffsetSource(theStatusText, theStatusOffset, """", """ ")

                                    theStatusKeepString = getNextStatusOffsetSource(theStatusText, theStatusOffset, "", " ")
                                    theRemoteProfileID = 0

                                    theStatusConnectedTime = getNextStatusOffsetSource(theStatusText, theStatusOffset, "", " ")
                                    theStatusPingString = getNextStatusOffsetSource(theStatusText, theStatusOffset, "", " ")
                                    theStatusKeepString = getNextStatusOffsetSource(theStatusText, theStatusOffset, "", " ")
                                    theStatusStateString = getNextStatusOffsetSource(theStatusText, theStatusOffset, "", " ")
                                    theStatusAddressString = getNextStatusOffsetSource(theStatusText, theStatusOffset, "", vbCrLf)

                                    theStatusPortNumber = getPortFromAddressString(theStatusAddressString)
                                    If theStatusPortNumber <> "" Then
                                        theStatusAddressString = getAddressFromAddressString(theStatusAddressString)
                                    Else
                                        theStatusPortNumber = 0
                                    End If

                                    theStatusIPIsValid = isValidIPAddress(theStatusAddressString)
                                    If theStatusIPIsValid = True Then
                                        theStatusIPAddress = theStatusAddressString
                                        theStatusIPDomain = ""
                                    Else
                                        theStatusIPAddress = ""
                                        theStatusIPDomain = theStatusAddressString
                                    End If

                                    theConnectedUser = theServerConnection.getUserBySlotID(theStatusIDString)
                                    isNewUser = (theConnectedUser Is Nothing)

                                    If isNewUser = True Then
                                        'ITS A NEW USER IN THE QUEUE. CREATE THE USER
                                        theConnectedUser = New ConnectedUser
                                        theConnectedUser.SlotID = theStatusIDString

                                        'SO WE CAN PERFORM ANY STARTUP WORK FOR THE NEW PLAYER
                                        isNewUser = True
                                    Else
                                        theConnectedUser.isUserConnected = True
                                    End If

                                    'SET CONNECTION STATUS AND CURRENT PING
                                    If theStatusStateString = "active" Then
                                        theConnectedUser.State = 3
                                    Else
                                        theConnectedUser.State = 2
                                    End If
                                    theConnectedUser.CurrentPing = CType(theStatusPingString, Short)

                                    If theStatusIPIsValid = True Then
                                        theConnectedUser.IP = theStatusIPAddress
                                    Else
                                        theConnectedUser.Domain = theStatusIPDomain
                                    End If

                                    theConnectedUser.ClientSidePort = theStatusPortNumber

                                    theConnectedUser.ProfileID = theRemoteProfileID

                                    'USER NAME
                                    theConnectedUser.Name = theStatusNameLoop

                                    If isNewUser = True Then
                                        'IF ITS A NEW USER, ADD THE USER TO THE USER LIST
                                        theServerConnection.addUser(theConnectedUser)
                                    End If

                                    performUserListRoutineChecks(theConnectedUser)

                                    'VERY IMPORTANT: PAUSE LOOP TO GIVE THE GUI THREAD TIME TO CALL STUFF OUT OF THE LOCK
                                    '                BY GIVING IT A MOMENT TO SWITCH THREADS
                                    'IF WE ARE AT THE END OF THE STRING, THEN NO NEED TO PAUSE
                                    If theStatusOffset >= theStatusText.Length Then Exit For
                                    System.Threading.Thread.Sleep(1)

                                Next

                            End If
                        End SyncLock
                    End SyncLock
                End SyncLock

                ServerConnection.theServerStatusLastUpdate = Now.Ticks

            End If
        Catch ex As Exception
            updateConnectionStatusLog("STATUS (SOURCE2007) CRASH: " & ex.Message & ex.StackTrace)
        End Try
    End Sub

    Public Shared Sub processMultiAdminBans(ByRef rconnectMultiAdminXML As String)
        'IF ITS OK, THEN LOOP THROUGH THE BANS ONE BY ONE AND ADD TO THE CURRENT SERVER BAN LIST
        Dim theBanLoop As Long = 0
        Dim theNewCustomBan As CustomBan = Nothing
        Dim theNewCustomBanXML As String = ""

        If rconnectMultiAdminXML = "" Then Exit Sub

        SyncLock lockBanList
            listBans.clearAllBans()
            Do
                theNewCustomBanXML = getNextStatusOffset(rconnectMultiAdminXML, theBanLoop, "<ban>", "</ban>")
                If theNewCustomBanXML = "" Then Exit Do

                theNewCustomBan = New CustomBan(theNewCustomBanXML)
                If theNewCustomBan Is Nothing = False Then listBans.addBan(theNewCustomBan)

            Loop
        End SyncLock
    End Sub

    Public Shared Sub performCommandQueueProcess()
        Try
            'ONLY PROCESS WHEN A COMMAND IS WAITING AND NO RESPONSE IS PENDING
            If ServerConnection.theServerQueueCommand <> "" And ServerConnection.theServerQueueReturn = "" Then

                If ServerConnection.theServerQueueCommand = "status" And
                 ((Now.Ticks - ServerConnection.theServerStatusLastUpdate) / TimeSpan.TicksPerSecond) > theStatusRefreshInterval Then
                    'NORMAL STATUS REFRESH. DONE THROUGH THE GET STATUS FUNCTION
                    getServerStatusCommandData(False)
                    ServerConnection.theServerQueueReturn = ServerConnection.theServerStatusText
                    ServerConnection.theServerQueueCommand = ""

                ElseIf ServerConnection.theServerQueueCommand = "status" Then
                    'THE STATUS WAS REFRESHED RECENTLY, SO REPLY WITH THE LAST STATUS TEXT
                    ServerConnection.theServerQueueReturn = ServerConnection.theServerStatusText
                    ServerConnection.theServerQueueCommand = ""
                Else
                    ServerConnection.theServerQueueReturn = sendServerCommandNow(ServerConnection.serverTcpClient, ServerConnection.theServerQueueCommand)
                    ServerConnection.theServerQueueCommand = ""
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Function MapChange(ByVal theMapPath As String, ByVal useQueue As Boolean) As String
        Dim theShortServerLevel As String = ""
        Dim theShortServerLevelIndex As Short
        Dim theNewGameRules As String
        Dim theReply As String

        theReply = ""

        If theMapPath.Length > 0 Then
            theShortServerLevel = theMapPath

            'REMOVE SERVER FILLER STUFF OUT OF THE MAP NAME TO GET JUST THE SHORT MAP NAME
            theShortServerLevelIndex = theShortServerLevel.LastIndexOf("/")
            If theShortServerLevelIndex = -1 Then
                theShortServerLevel = ""
            Else
                theShortServerLevel = theShortServerLevel.Substring(theShortServerLevelIndex + 1)

                'A SHORT MAP NAME OF LESS THAN 2 CHARACTERS IS NOT VALID
                If theShortServerLevel.Length < 2 Then theShortServerLevel = ""
            End If

        End If

        'PRE MAP CHANGE: SEND THE NEW GAME RULES
        If theShortServerLevel <> "" Then
            theNewGameRules = ""

            If theMapPath.IndexOf("/ps/", 0, theMapPath.Length, StringComparison.OrdinalIgnoreCase) <> -1 Then
                theNewGameRules = "PowerStruggle"
            ElseIf theMapPath.IndexOf("/ia/", 0, theMapPath.Length, StringComparison.OrdinalIgnoreCase) <> -1 Then
                theNewGameRules = "InstantAction"
            ElseIf theMapPath.IndexOf("/tia/", 0, theMapPath.Length, StringComparison.OrdinalIgnoreCase) <> -1 Then
                theNewGameRules = "TeamInstantAction"
            ElseIf theMapPath.IndexOf("/ta/", 0, theMapPath.Length, StringComparison.OrdinalIgnoreCase) <> -1 Then
                theNewGameRules = "TeamAction"
            End If

            If useQueue = True Then
                If theNewGameRules <> "" Then theReply = sendCommandToQueue("sv_gamerules " & theNewGameRules)
                theReply = sendCommandToQueue("map " & theShortServerLevel)
            Else
                If theNewGameRules <> "" Then theReply = sendServerCommandNow(ServerConnection.serverTcpClient, "sv_gamerules " & theNewGameRules)
                theReply = sendServerCommandNow(ServerConnection.serverTcpClient, "map " & theShortServerLevel)
            End If

        End If

        Return theReply
    End Function

    Public Shared Sub MapQueue(ByVal theNewLevel As String)
        If theNewLevel <> "" Then
            updateConnectionStatusLog("NEXT MAP QUEUED: " & theNewLevel)
            ServerConnection.theNextMapQueued = theNewLevel

        End If
    End Sub

    Public Shared Function MD5StringToHash(ByVal input As String) As String

        Dim md5Hasher As MD5 = MD5.Create()
        Dim data As Byte() = md5Hasher.ComputeHash(Encoding.Default.GetBytes(input))
        Dim sBuilder As New StringBuilder()

        For i As Integer = 0 To data.Length - 1
            sBuilder.Append(data(i).ToString("x2"))
        Next

        Return sBuilder.ToString()  ' Return the hexadecimal string.
    End Function

    Public Shared Function isValidIPAddress(ByVal theAddress As String) As Boolean
        Dim r As Regex

        If theAddress.Length > 15 Then Return False

        r = New Regex("\b(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\b")
        isValidIPAddress = r.IsMatch(theAddress)
    End Function

    Public Shared Function getPortFromAddressString(ByVal theAddress As String) As String
        Dim theResult As String
        Dim theIndexFound As Short

        theResult = "0"

        If theAddress.Length >= 3 Then

            'GET AN INDEX OF THE COLON BETWEEN THE IP AND PORT ADDRESS
            theIndexFound = theAddress.IndexOf(":")

            If theIndexFound <> -1 AndAlso theIndexFound <> theAddress.Length Then
                theResult = theAddress.Substring(theIndexFound + 1)
            End If

        End If

        Return theResult
    End Function

    Public Shared Function getAddressFromAddressString(ByVal theAddress As String) As String
        Dim theResult As String
        Dim theIndexFound As Short

        theResult = theAddress

        If theAddress.Length >= 3 Then

            'GET AN INDEX OF THE COLON BETWEEN THE IP AND PORT ADDRESS
            theIndexFound = theAddress.IndexOf(":")

            If theIndexFound <> -1 AndAlso theIndexFound <> theAddress.Length Then
                theResult = theAddress.Substring(0, theIndexFound)
            End If

        End If

        Return theResult
    End Function

    Public Shared Function DNSResolver(ByVal theLookupAddress As String) As String
        Dim theDNSResponse As System.Net.IPHostEntry = Nothing
        Dim theAddress As IPAddress

        Try
            theDNSResponse = System.Net.Dns.GetHostEntry(theLookupAddress)

            For Each theAddress In theDNSResponse.AddressList
                If theAddress.ToString <> "" Then
                    Return theAddress.ToString
                End If
            Next
        Catch ex As Exception
            Return ""
        End Try

        Return ""
    End Function

    Public Shared Sub TCPDisconnect(ByVal theClient As System.Net.Sockets.TcpClient)
        'CLOSE STEAM ENDS THE TCP SESSION. SEND THE TCP FIN B IT.
        Try
            theClient.GetStream.Close()

            Dim theScanLoopStart As Long = Now.Ticks

            Do While theClient.Client.Connected = True And
                      ((Now.Ticks - theScanLoopStart) / TimeSpan.TicksPerSecond) < tcpConnectionTimeout

                System.Threading.Thread.Sleep(1)
            Loop

            'NOW GO AWAY AND CLOSE THE TCP LAYER. THE FIN BIT WENT OUT NATIVELY AND THE CONNECT IS IN CLOSE WAIT.
            theClient.Close()
        Catch ex As Exception
            'TCP WASS MOST LIKELY NOT OPEN
        End Try
    End Sub

    Public Shared Function GetTCPStreamDataAsString(ByRef theTcpClient As System.Net.Sockets.TcpClient, ByRef theTCPStream As System.Net.Sockets.NetworkStream) As String
        'PERFORMS THE WAITING AND BUFFERING TO RECEIVE ASCII DATA INTO A STRING
        Dim theDataReadBytes As Integer
        Dim theDataString As String
        Dim theIncomingData(32000) As Byte

        theDataReadBytes = 0
        Dim theDataLenRead As Integer = 0
        Dim theReceiveTimeout As Long = Now.Ticks

        Try
            Do
                'STOP WHEN NO DATA HAS ARRIVED FOR THE TIMEOUT, OR THE CONNECTION DROPPED
                If ((Now.Ticks - theReceiveTimeout) / TimeSpan.TicksPerSecond) > tcpConnectionTimeout Or theTcpClient.Connected = False Then _
                    Exit Do

                If theTCPStream.DataAvailable = True Then
                    theDataReadBytes = theTCPStream.Read(theIncomingData, theDataLenRead, theIncomingData.Length - theDataLenRead)
                    theDataLenRead = theDataLenRead + theDataReadBytes
                    theReceiveTimeout = Now.Ticks
                Else
                    System.Threading.Thread.Sleep(1)
                End If

            Loop
        Catch ex As Exception
            'TCP PROBABLY DROPPED. RETURN WHAT DATA WE HAVE
        End Try

        'ASSUME WE ONLY SEND PLAIN ASCII AS ITS A CONTROL SERVER DATA.
        theDataString = System.Text.Encoding.ASCII.GetString(theIncomingData, 0, theDataLenRead)

        Return theDataString
    End Function

    Public Shared Function generateXMLRPCRequestBody(ByVal theData As String) As String
        Dim theXMLResponseString As String
        theXMLResponseString = _
            "<?xml version=""1.0"" encoding=""UTF-8""?>" & _
            "<methodCall>" & _
            "<methodName>" & System.Web.HttpUtility.HtmlEncode(theData) & "</methodName>" & _
            "<params/>" & _
            "</methodCall>"
        Return theXMLResponseString
    End Function

    Public Shared Function generateXMLRPCResponseBody(ByVal theData As String) As String
        Dim theXMLResponseString As String

        theXMLResponseString = _
            "<?xml version=""1.0"" encoding=""UTF-8""?>" & _
            "<methodResponse>" & _
             "<params>" & _
              "<param>" & _
               "<value><string>" & System.Web.HttpUtility.HtmlEncode(theData) & "</string></value>" & _
              "</param>" & _
             "</params>" & _
            "</methodResponse>"

        Return theXMLResponseString
    End Function

    Public Shared Sub StartXMLRPCListenerThread()
        Dim rconnectMasterLoopConnection As TcpListener
        Dim rconnectProxyListenerThread As System.Threading.Thread
        Dim rconnectMasterAddress As String = ServerConnection.rconnectMasterAddress

        If ServerConnection.rconnectMasterAddress = "Listen on all IPs" Then rconnectMasterAddress = "0.0.0.0"

        Try
            rconnectMasterLoopConnection = New TcpListener(System.Net.IPAddress.Parse(rconnectMasterAddress), ServerConnection.rconnectMasterPort)
            rconnectMasterLoopConnection.Start()
        Catch ex As Exception
            If ServerConnection.isRconnectMasterServerEnabled = True Then
                ServerConnection.isRconnectMasterServerEnabled = False
                updateConnectionStatusLog("PROXY DISABLED: Unable to listen on " & ServerConnection.rconnectMasterAddress & ":" & ServerConnection.rconnectMasterPort)
            End If
            Exit Sub
        End Try

        Do While isAppClosing = False And ServerConnection.isRconnectMasterServerEnabled = True

            If rconnectMasterLoopConnection.Pending Then
                SyncLock queueProxyListeners.SyncRoot
                    queueProxyListeners.Enqueue(rconnectMasterLoopConnection.AcceptTcpClient())
                End SyncLock

                rconnectProxyListenerThread = New System.Threading.Thread(AddressOf XMLRPCProxyThread)
                rconnectProxyListenerThread.Start()
            End If
            System.Threading.Thread.Sleep(1)

        Loop

        rconnectMasterLoopConnection.Stop()
    End Sub

    Public Shared Sub XMLRPCProxyThread()

        activeRconnectListenerThreads += 1

        Dim theAdmin As New Admin
        Dim theRemoteAddress As String
        Dim theLastActivityTime As Long
        Dim connectTimeout As Long

        'GET THE NEW TCP CONNECTION FROM THE LISTENER QUEUE FOR HANDELING
        SyncLock (queueProxyListeners.SyncRoot)
            theAdmin.TheHTTPTransfer = New HTTPTransfer(CType(queueProxyListeners.Dequeue(), TcpClient))
        End SyncLock

        connectTimeout = Now.Ticks
        theLastActivityTime = Now.Ticks
        Dim theIPEndPoint As System.Net.IPEndPoint = theAdmin.TheHTTPTransfer.TheTCPClient.Client.RemoteEndPoint
        theRemoteAddress = " (" & theIPEndPoint.Address.ToString & ":" & theIPEndPoint.Port.ToString & ")"

        updateConnectionStatusLog("ADMIN CONNECTING" & theRemoteAddress)

        Do
            If ((Now.Ticks - theLastActivityTime) / TimeSpan.TicksPerSecond) > (tcpConnectionTimeout * 3) Then
                'SEND AN EMPTY TCP WRITE EVERY FEW SECONDS TO SEE IF THE REMOTE TCP IS STILL ALIVE
                'ORTHERWISE DROP.
                Try
                    'FORCE A TCP WRITE ERROR TO DITCH OUT OF THE THREAD IF NO DATA RECEIVED FROM RCON PROXIES
                    theAdmin.TheHTTPTransfer.TheTCPStream.Write(New Byte(0) {}, 0, 0)
                Catch ex As Exception
                    updateConnectionStatusLog("ADMIN DISCONNECT: TIMEOUT " & theAdmin.UserName & theRemoteAddress)
                    theAdmin.Disconnect()
                    Exit Do
                End Try

                theLastActivityTime = Now.Ticks
            End If

            If isAppClosing = True Or ServerConnection.isRconnectMasterServerEnabled = False Then
                Exit Do
            ElseIf theAdmin.IsConnected = False And ((Now.Ticks - connectTimeout) / TimeSpan.TicksPerSecond) > listenerConnectTimeout Then
                updateConnectionStatusLog("ADMIN CONNECT: TIMEOUT. " & theAdmin.UserName & theRemoteAddress)
                theAdmin.Disconnect()
                Exit Do
            ElseIf theAdmin.AuthString = "unauthorized" Then
                updateConnectionStatusLog("ADMIN CONNECT FAIL: NOT AUTHENTICATED. " & theAdmin.UserName & theRemoteAddress)
                theAdmin.Disconnect()
                Exit Do
            ElseIf theAdmin.IsDisconnect = True Or theAdmin.TheHTTPTransfer.TheTCPClient.Connected = False Then
                updateConnectionStatusLog("ADMIN DISCONNECT: " & theAdmin.UserName & theRemoteAddress)
                theAdmin.Disconnect()
                Exit Do
            ElseIf theAdmin.TheHTTPTransfer.TheTCPStream.DataAvailable = True Then
                theAdmin.TheHTTPTransfer.NewTransfer()
                theAdmin.TheHTTPTransfer.TransferModeRequest = False
                theAdmin.TheHTTPTransfer.GetHTTPReply()
                theAdmin.ParseAdminCommand()
                theLastActivityTime = Now.Ticks
            End If

            System.Threading.Thread.Sleep(1)
        Loop

        theAdmin.TheHTTPTransfer.Close()
        theAdmin.IsConnected = False
        theAdmin.IsDisconnect = False

        activeRconnectListenerThreads -= 1
    End Sub

    Public Shared Function getHTTPURLToString(ByVal theURL As String) As HTTPTransfer
        Dim theWebClient As New HTTPTransfer
        With theWebClient
            .Mode = "GET"
            .URL = theURL
            .BinaryTransfer = False
            .TransferModeRequest = True
            .NoCache = True
            .StartHTTPTransfer()
            .GetHTTPReply()
            .Close()
        End With
        Return theWebClient
    End Function

    Public Shared Function processMultiAdminRconnectXML(ByRef theConnectedAdmin As Admin) As String
        Dim theMultAdminResultXML As String = ""

        If theConnectedAdmin.IsFullAdminPriv = True Or theConnectedAdmin.IsPermabanPriv = True Then
            'CHECK IF ANY BANS HAVE BEEN MODIFIED. IF SO REPLY WITH THEM TO THE ADMIN
            For Each theBan As CustomBan In listBans.BanArrayList
                If theBan.LastUpdated > theConnectedAdmin.LastBanUpdateTime Then
                    xmlWriteStartElement(theMultAdminResultXML, "ban")
                    theMultAdminResultXML = theMultAdminResultXML + theBan.writeBanToXML
                    xmlWriteEndElement(theMultAdminResultXML, "ban")
                End If
            Next
            If theMultAdminResultXML <> "" Then _
                theMultAdminResultXML = "<bans>" & theMultAdminResultXML & "</bans>"
        End If

        If theMultAdminResultXML <> "" Then _
            theMultAdminResultXML = "<rconnectXML>" & theMultAdminResultXML & "</rconnectXML>"

        Return theMultAdminResultXML
    End Function

    Public Shared Function processCustomCommandReplaceText(ByVal theCommand As String) As String
        Dim theNewCommand As String = ""

        Return theNewCommand
    End Function

    Public Shared Sub DownloadBansThread()
        Dim banDownloadResults As Integer

        SyncLock lockBanDownloads
            banDownloadResults = downloadBans()

            If banDownloadResults = 0 Then
                updateConnectionStatusLog("AUTO BAN DOWNLOAD: No new bans imported")
            ElseIf banDownloadResults < 0 Then
                updateConnectionStatusLog("AUTO BAN DOWNLOAD: Ban download failed")
            Else
                updateConnectionStatusLog("AUTO BAN DOWNLOAD: " & banDownloadResults.ToString & " new bans imported")

            End If

        End SyncLock
    End Sub

    Public Shared Function downloadBans() As Integer
        If AutomaticBanDownloadURL <> "" Then
            Dim theBanDownloadString As String
            Dim theResult As HTTPTransfer = getHTTPURLToString(AutomaticBanDownloadURL)
            theBanDownloadString = theResult.ContentText

            If theBanDownloadString <> "" Then

                Dim theBanOffset As Integer = 0
                Dim theNewBansDownloaded As Integer = 0
                Dim theNewBanString As String = ""
                Dim theNewCustomBan As CustomBan = Nothing
                Dim theDuplicateBanEntry As Boolean = False

                SyncLock lockBanList

                    Do
                        theNewBanString = getNextStatusOffset(theBanDownloadString, theBanOffset, "<rconnectBanEntry>", "</rconnectBanEntry>")

                        If theNewBanString = "" Then Exit Do

                        theNewCustomBan = New CustomBan(theNewBanString)

                        'CHECK IF BAN IS ALREADY IN THE DATABASE (NOT NEED ID)
                        'FOR IMPORT, WE DONT CHECK THE ID -- WE ARE GOING TO BLANKET BAN THEM
                        If theNewCustomBan Is Nothing = False Then
                            theDuplicateBanEntry = False

                            For Each theCurrentBan As CustomBan In listBans.BanArrayList
                                'ONLY A FIELD THAT HOLDS A VALUE MAY MATCH
                                If theNewCustomBan.IP <> "" And theCurrentBan.IP = theNewCustomBan.IP Then
                                    theDuplicateBanEntry = True
                                ElseIf theNewCustomBan.Domain <> "" And theCurrentBan.Domain = theNewCustomBan.Domain Then
                                    theDuplicateBanEntry = True
                                ElseIf theNewCustomBan.ProfileID <> 0 And theCurrentBan.ProfileID = theNewCustomBan.ProfileID Then
                                    theDuplicateBanEntry = True
                                End If

                                If theDuplicateBanEntry = True Then
                                    Exit For
                                End If

                            Next

                            'IF BAN NOT FOUND ADD IT
                            If theDuplicateBanEntry = False Then
                                theNewCustomBan.UID = getUID(uidCustomBan)
                                listBans.addBan(theNewCustomBan)
                                theNewBansDownloaded += 1
                            End If

                        End If

                    Loop
                End SyncLock
                Return theNewBansDownloaded
            Else
                Return -1
            End If
        Else
            Return -2
        End If

    End Function
#End Region

#Region "TEXT FILE I/O"

    Public Shared Function loadASCIIDiskFileIntoString(ByVal theFilePath As String) As String
        Try
            If File.Exists(theFilePath) = True Then

                Dim theByteCount As Integer
                Dim theFileBytes As Byte()
                Dim theFileLen As Long = FileLen(theFilePath)
                theFileBytes = New Byte(CInt(theFileLen)) {}
                Dim theStringFile As String

                Dim theFileStream As New System.IO.FileStream(theFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                theByteCount = theFileStream.Read(theFileBytes, 0, theFileStream.Length)
                theFileStream.Close()
                theFileStream.Dispose()

                theStringFile = Encoding.ASCII.GetString(theFileBytes, 0, theByteCount)

                Return theStringFile
            End If
        Catch ex As Exception
        End Try

        Return ""
    End Function

    Public Shared Function saveStringToASCIIDiskFile(ByVal theFilePath As String, ByRef theData As String) As Exception
        Try
            Dim fs = New System.IO.FileStream(theFilePath, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
            fs.Write(Encoding.ASCII.GetBytes(theData), 0, theData.Length)
            fs.Close()
            fs.Dispose()

            Return Nothing
        Catch ex As Exception
            Return ex
        End Try
    End Function

#Region "XML FILE I/O + MISC STRING OPERS"
    Public Shared Sub xmlWriteStartElement(ByRef theXMLString As String, ByVal theElement As String)
        theXMLString &= "<" & theElement & ">"
    End Sub
    Public Shared Sub xmlWriteEndElement(ByRef theXMLString As String, ByVal theElement As String)
        theXMLString &= "</" & theElement & ">"
    End Sub
    Public Shared Sub xmlWriteElement(ByRef theXMLString As String, ByVal theElement As String, ByVal theValue As String)
        theXMLString &= "<" & theElement & ">" & System.Web.HttpUtility.HtmlEncode(theValue) & "</" & theElement & ">"
    End Sub

    Public Shared Sub loadSettingsFromXML()
        'PERFORM THE DISK READ OPERATION (NO LOCKING NECCESSARY AS THE MONITOR THREAD ISNT RUNNING
        Dim theSettingsFilePath As String = rconnectRunningDirectory & "RconnectSettings.xml"
        Dim theSettingsStr As String = loadASCIIDiskFileIntoString(theSettingsFilePath)

        If theSettingsStr = "" Then
            updateConnectionStatusLog("Empty settings file found, creating new file...")
            saveSettingsToXML()
            Exit Sub
        End If

        updateConnectionStatusLog("Loading settings...")
        On Error Resume Next
        'LOAD DATA FROM THE XML CONFIG FILE
        ServerConnection.theLogFileLocation = getXMLElementValue(theSettingsStr, "theLogFileLocation")
        ServerConnection.theLockWindowPassword = getXMLElementValue(theSettingsStr, "lockWindowPassword")
        ServerConnection.attemptReconnect = getXMLElementValue(theSettingsStr, "attemptReconnect")
        ServerConnection.keepConnectionLog = getXMLElementValue(theSettingsStr, "keepConnectionLog")
        ServerConnection.connectionLogSaveToDisk = getXMLElementValue(theSettingsStr, "connectionLogSaveToDisk")
        ServerConnection.httpServerAddress = getXMLElementValue(theSettingsStr, "httpServerAddress")
        ServerConnection.httpServerPort = getXMLElementValue(theSettingsStr, "httpServerPort")
        ServerConnection.httpUserName = getXMLElementValue(theSettingsStr, "httpUserName")
        ServerConnection.httpPassword = getXMLElementValue(theSettingsStr, "httpPassword")
        ServerConnection.rconnectMasterAddress = getXMLElementValue(theSettingsStr, "rconnectMasterAddress")
        ServerConnection.rconnectMasterPort = getXMLElementValue(theSettingsStr, "rconnectMasterPort")
        ServerConnection.isActiveServerMonitor = getXMLElementValue(theSettingsStr, "isActiveServerMonitor")
        ServerConnection.isRconnectMasterServerEnabled = getXMLElementValue(theSettingsStr, "isRconnectMasterServerEnabled")
        ServerConnection.isAutoConnectCryServOnStartup = getXMLElementValue(theSettingsStr, "isAutoConnectCryServOnStartup")
        theStatusRefreshInterval = getXMLElementValue(theSettingsStr, "theStatusRefreshInterval")
        theCrysisServerMaxPing = getXMLElementValue(theSettingsStr, "theCrysisServerMaxPing")
        AutoSay.autoSayIsEnabled = getXMLElementValue(theSettingsStr, "autoSayIsEnabled")
        AntiCrash.antiCrashIsEnabled = getXMLElementValue(theSettingsStr, "isAntiCrashEnabled")
        AntiCrash.theDedicatedServerExePath = getXMLElementValue(theSettingsStr, "theCrysisDedicatedServerExePath")
        autoKickLocalClients = getXMLElementValue(theSettingsStr, "autoKickLocalClients")
        autoKickLANClients = getXMLElementValue(theSettingsStr, "autoKickLANClients")
        autoKickIllegalPlayerNames = getXMLElementValue(theSettingsStr, "autoKickIllegalPlayerNames")
        isAutoStartDedicatedServer = getXMLElementValue(theSettingsStr, "isAutoStartDedicatedServer")
        ServerConnection.isSystemTrayIconEnabled = getXMLElementValue(theSettingsStr, "isSystemTrayIconEnabled")
        ServerConnection.isAskBeforeClosingRconnect = getXMLElementValue(theSettingsStr, "isAskBeforeClosingRconnect")
        ServerConnection.autoSayObject.AutoSayDelay = getXMLElementValue(theSettingsStr, "autoSayDelay")
        ServerConnection.autoSayObject.AutoSayInterval = Convert.ToInt32(getXMLElementValue(theSettingsStr, "autoSayInterval"))
        LogUserConnects = getXMLElementValue(theSettingsStr, "LogUserConnects")
        LogUserDisconnects = getXMLElementValue(theSettingsStr, "LogUserDisconnects")
        isPerformUserDNSLookup = getXMLElementValue(theSettingsStr, "isPerformUserDNSLookup")
        SlowConnectTime = getXMLElementValue(theSettingsStr, "AllowedConnectTime")
        LogUserRename = getXMLElementValue(theSettingsStr, "LogUserRename")
        guiRefreshInterval = getXMLElementValue(theSettingsStr, "guiRefreshInterval")
        antiLagSampleInterval = getXMLElementValue(theSettingsStr, "antiLagSampleInterval")
        antiLagMinSamplesBeforeKick = getXMLElementValue(theSettingsStr, "antiLagMinSamplesBeforeKick")
        antiLagMaxSamples = getXMLElementValue(theSettingsStr, "antiLagMaxSamples")
        autoKickSpoofedDNS = getXMLElementValue(theSettingsStr, "autoKickSpoofedDNS")
        isCustomBanSystemActive = getXMLElementValue(theSettingsStr, "isCustomBanSystemActive")
        isDoNotSendKick = getXMLElementValue(theSettingsStr, "isDoNotSendKick")
        isKeepInGameChatLog = getXMLElementValue(theSettingsStr, "isKeepInGameChatLog")
        isSaveInGameChatLogToDisk = getXMLElementValue(theSettingsStr, "isSaveInGameChatLogToDisk")
        LogInGamePlayerChat = getXMLElementValue(theSettingsStr, "LogInGamePlayerChat")
        LogInGameServerMessages = getXMLElementValue(theSettingsStr, "LogInGameServerMessages")
        WarnBeforeKick = getXMLElementValue(theSettingsStr, "WarnBeforeKick")
        WarnBeforeBan = getXMLElementValue(theSettingsStr, "WarnBeforeBan")
        WarnBeforeLagKick = getXMLElementValue(theSettingsStr, "WarnBeforeLagKick")
        AnnounceIDOnBan = getXMLElementValue(theSettingsStr, "AnnounceIDOnBan")
        AnnounceIDOnKick = getXMLElementValue(theSettingsStr, "AnnounceIDOnKick")
        HTTPTransfer.webServerListenAddress = getXMLElementValue(theSettingsStr, "webServerListenAddress")
        HTTPTransfer.webServerListenPort = getXMLElementValue(theSettingsStr, "webServerListenPort")
        HTTPTransfer.webServerRootFolder = getXMLElementValue(theSettingsStr, "webServerRootFolder")
        HTTPTransfer.webServerIsEnabled = getXMLElementValue(theSettingsStr, "webServerIsEnabled")

        customUserButtonText = getXMLElementValue(theSettingsStr, "customUserButtonText")
        customUserButtonAction = getXMLElementValue(theSettingsStr, "customUserButtonAction")

        ServerConnection.theServerRootDirectory = getXMLElementValue(theSettingsStr, "theCrysisServerRootDirectory")

        UserWarningTime = getXMLElementValue(theSettingsStr, "UserWarningTime")

        SayCommandAutoSay = getXMLElementValue(theSettingsStr, "SayCommandAutoSay")
        SayCommandServerSay = getXMLElementValue(theSettingsStr, "SayCommandServerSay")
        SayCommandKickBan = getXMLElementValue(theSettingsStr, "SayCommandKickBan")

        'CHANGE SAY COMMAND TO SV_SAY IF BLANK (LEGACY VERSIONS PRE 2.0)
        If SayCommandAutoSay = "" Then SayCommandAutoSay = "sv_say"
        If SayCommandServerSay = "" Then SayCommandServerSay = "sv_say"
        If SayCommandKickBan = "" Then SayCommandKickBan = "sv_say"

        stripCodesFromUserNames = getXMLElementValue(theSettingsStr, "stripCodesFromUserNames")

        SlotHoggingKickTimeMins = getXMLElementValue(theSettingsStr, "SlotHoggingKickTimeMins")

        HTTPTransfer.webServerMaximumConcurrentConnections = getXMLElementValue(theSettingsStr, "webServerMaximumConcurrentConnections")
        HTTPTransfer.webServerActiveConnections = getXMLElementValue(theSettingsStr, "webServerActiveConnections")

        dailyUsersRemoveConnectingUsers = getXMLElementValue(theSettingsStr, "dailyUsersRemoveConnectingUsers")
        dailyUsersIsEnabled = getXMLElementValue(theSettingsStr, "dailyUsersIsEnabled")
        dailyUsersSaveToDisk = getXMLElementValue(theSettingsStr, "dailyUsersSaveToDisk")
        dailyUsersRemoveOverHours = getXMLElementValue(theSettingsStr, "dailyUsersRemoveOverHours")

        ChatAdminCommandsActive = getXMLElementValue(theSettingsStr, "ChatAdminCommandsActive")

        AutomaticBanDownloadEnabled = getXMLElementValue(theSettingsStr, "AutomaticBanDownloadEnabled")
        AutomaticBanDownloadURL = getXMLElementValue(theSettingsStr, "AutomaticBanDownloadURL")
        AutomaticBanDownloadInterval = CInt(getXMLElementValue(theSettingsStr, "AutomaticBanDownloadInterval"))
        AutomaticBanDownloadLastUpdate = CLng(getXMLElementValue(theSettingsStr, "AutomaticBanDownloadLastUpdate"))

        slotReservationSlotsKeepFree = getXMLElementValue(theSettingsStr, "slotReservationSlotsKeepFree")
        slotReservationAutoKickAction = getXMLElementValue(theSettingsStr, "slotReservationAutoKickAction")
        slotReservationNoobName = getXMLElementValue(theSettingsStr, "slotReservationNoobName")

        isLookupAlternativeName = getXMLElementValue(theSettingsStr, "isLookupAlternativeName")

        uidCustomBan = getXMLElementValue(theSettingsStr, "uidCustomBan")

        uidAutoSay = getXMLElementValue(theSettingsStr, "uidAutoSay")

        'LOAD GUI CONFIGS
        Dim theGUIDataStr As String = ""
        Dim theListLoop As Short

        For theListLoop = 0 To mainWindow.listViewUsers.Columns.Count - 1
            theGUIDataStr = getXMLElementValue(theSettingsStr, "usersListColWidth" & theListLoop.ToString)
            If theGUIDataStr > 0 Then mainWindow.listViewUsers.Columns(theListLoop).Width = theGUIDataStr
        Next

        For theListLoop = 0 To mainWindow.listViewBans.Columns.Count - 1
            theGUIDataStr = getXMLElementValue(theSettingsStr, "banListColWidth" & theListLoop.ToString)
            If theGUIDataStr > 0 Then mainWindow.listViewBans.Columns(theListLoop).Width = theGUIDataStr
        Next

        For theListLoop = 0 To mainWindow.listViewAdmins.Columns.Count - 1
            theGUIDataStr = getXMLElementValue(theSettingsStr, "adminListColWidth" & theListLoop.ToString)
            If theGUIDataStr > 0 Then mainWindow.listViewAdmins.Columns(theListLoop).Width = theGUIDataStr
        Next

        For theListLoop = 0 To mainWindow.listViewAutoSay.Columns.Count - 1
            theGUIDataStr = getXMLElementValue(theSettingsStr, "autoSayListColWidth" & theListLoop.ToString)
            If theGUIDataStr > 0 Then mainWindow.listViewAutoSay.Columns(theListLoop).Width = theGUIDataStr
        Next

        For theListLoop = 0 To mainWindow.listViewDailyUsers.Columns.Count - 1
            theGUIDataStr = getXMLElementValue(theSettingsStr, "dailyUsersListColWidth" & theListLoop.ToString)
            If theGUIDataStr > 0 Then mainWindow.listViewDailyUsers.Columns(theListLoop).Width = theGUIDataStr
        Next

        For theListLoop = 0 To mainWindow.listViewPlayerNames.Columns.Count - 1
            theGUIDataStr = getXMLElementValue(theSettingsStr, "playerNamesListColWidth" & theListLoop.ToString)
            If theGUIDataStr > 0 Then mainWindow.listViewPlayerNames.Columns(theListLoop).Width = theGUIDataStr
        Next


        Dim theWindowX As Short = getXMLElementValue(theSettingsStr, "mainWindowX")
        Dim theWindowY As Short = getXMLElementValue(theSettingsStr, "mainWindowY")

        If theWindowX > -1 Then mainWindow.Left = theWindowX
        If theWindowY > -1 Then mainWindow.Top = theWindowY

        mainWindow.Width = getXMLElementValue(theSettingsStr, "mainWindowWidth")
        mainWindow.Height = getXMLElementValue(theSettingsStr, "mainWindowHeight")


        'READ IN AUTO SAY ITEMS
        Dim theAutoSayItems As String = getXMLElementValue(theSettingsStr, "autoSayText")
        Dim theAutoSayItemCount As String
        Dim theAutoSayItemLoop As Short
        Dim theAutoSayText As String

        'CLEAR THE EXISTING DATA LOAD AUTO SAY DATA
        ServerConnection.autoSayObject.Clear()
        If theAutoSayItems <> "" Then

            'GET NUMBER OF ITEMS AUTO SAYS IN THE LIST
            theAutoSayItemCount = getXMLElementValue(theAutoSayItems, "textCount")

            If theAutoSayItemCount <> "" Then
                'ADD AUTO SAY TO LIST
                For theAutoSayItemLoop = 0 To Convert.ToInt16(theAutoSayItemCount) - 1
                    'GET THE NEXT AUTO SAY ITEM
                    theAutoSayText = getXMLElementValue(theAutoSayItems, "autoSayItem" & theAutoSayItemLoop)

                    'SPLIT THE STRING INTO ITS CONSTITUENTS
                    ServerConnection.autoSayObject.AddAutoSayItem(getXMLElementValue(theAutoSayText, "text"), getXMLElementValue(theAutoSayText, "interval"))
                Next
            End If

        End If

        On Error GoTo 0
    End Sub

    Public Shared Sub saveSettingsToXML()
        Dim theSettingsFilePath As String = rconnectRunningDirectory & "RconnectSettings.xml"

        'PERFORM THE DISK WRITE OPERATION (NO LOCKING NECCESSARY AS THE MONITOR THREAD ISNT RUNNING
        If File.Exists(theSettingsFilePath) = True Then
            Try
                File.Delete(theSettingsFilePath)
            Catch ex As Exception

            End Try
        End If

        Try

            Dim xmlSettingsWriter As System.Xml.XmlWriter
            Dim xmlSettings As New System.Xml.XmlWriterSettings

            xmlSettings.Indent = True
            xmlSettings.OmitXmlDeclaration = False
            xmlSettings.NewLineOnAttributes = True

            'SAVE DATA TO AN XML CONFIG FILE
            xmlSettingsWriter = System.Xml.XmlWriter.Create(theSettingsFilePath, xmlSettings)

            xmlSettingsWriter.WriteStartElement("rconnectMasterSettings")

            xmlSettingsWriter.WriteElementString("rconnectMasterVersion", rconnectVersion.ToString)

            xmlSettingsWriter.WriteElementString("theLogFileLocation", ServerConnection.theLogFileLocation)
            xmlSettingsWriter.WriteElementString("lockWindowPassword", ServerConnection.theLockWindowPassword)
            xmlSettingsWriter.WriteElementString("attemptReconnect", ServerConnection.attemptReconnect.ToString)
            xmlSettingsWriter.WriteElementString("keepConnectionLog", ServerConnection.keepConnectionLog.ToString)
            xmlSettingsWriter.WriteElementString("connectionLogSaveToDisk", ServerConnection.connectionLogSaveToDisk.ToString)
            xmlSettingsWriter.WriteElementString("httpServerAddress", ServerConnection.httpServerAddress)
            xmlSettingsWriter.WriteElementString("httpServerPort", ServerConnection.httpServerPort)

            xmlSettingsWriter.WriteElementString("httpUserName", ServerConnection.httpUserName)
            xmlSettingsWriter.WriteElementString("httpPassword", ServerConnection.httpPassword)
            xmlSettingsWriter.WriteElementString("rconnectMasterAddress", ServerConnection.rconnectMasterAddress)
            xmlSettingsWriter.WriteElementString("rconnectMasterPort", ServerConnection.rconnectMasterPort)

            xmlSettingsWriter.WriteElementString("isActiveServerMonitor", ServerConnection.isActiveServerMonitor.ToString)
            xmlSettingsWriter.WriteElementString("isRconnectMasterServerEnabled", ServerConnection.isRconnectMasterServerEnabled.ToString)
            xmlSettingsWriter.WriteElementString("isAutoConnectCryServOnStartup", ServerConnection.isAutoConnectCryServOnStartup.ToString)
            xmlSettingsWriter.WriteElementString("theStatusRefreshInterval", theStatusRefreshInterval.ToString)
            xmlSettingsWriter.WriteElementString("theCrysisServerMaxPing", theCrysisServerMaxPing.ToString)
            xmlSettingsWriter.WriteElementString("autoSayIsEnabled", AutoSay.autoSayIsEnabled.ToString)
            xmlSettingsWriter.WriteElementString("isAntiCrashEnabled", AntiCrash.antiCrashIsEnabled.ToString)
            xmlSettingsWriter.WriteElementString("theCrysisDedicatedServerExePath", AntiCrash.theDedicatedServerExePath)
            xmlSettingsWriter.WriteElementString("autoKickLocalClients", autoKickLocalClients)
            xmlSettingsWriter.WriteElementString("autoKickLANClients", autoKickLANClients)
            xmlSettingsWriter.WriteElementString("autoKickIllegalPlayerNames", autoKickIllegalPlayerNames)
            xmlSettingsWriter.WriteElementString("isAutoStartDedicatedServer", isAutoStartDedicatedServer)
            xmlSettingsWriter.WriteElementString("isSystemTrayIconEnabled", ServerConnection.isSystemTrayIconEnabled)
            xmlSettingsWriter.WriteElementString("isAskBeforeClosingRconnect", ServerConnection.isAskBeforeClosingRconnect)

            xmlSettingsWriter.WriteElementString("LogUserConnects", LogUserConnects.ToString)
            xmlSettingsWriter.WriteElementString("LogUserDisconnects", LogUserDisconnects.ToString)
            xmlSettingsWriter.WriteElementString("AllowedConnectTime", SlowConnectTime.ToString)
            xmlSettingsWriter.WriteElementString("isPerformUserDNSLookup", isPerformUserDNSLookup.ToString)
            xmlSettingsWriter.WriteElementString("LogUserRename", LogUserRename.ToString)
            xmlSettingsWriter.WriteElementString("guiRefreshInterval", guiRefreshInterval.ToString)
            xmlSettingsWriter.WriteElementString("antiLagSampleInterval", antiLagSampleInterval.ToString)
            xmlSettingsWriter.WriteElementString("antiLagMinSamplesBeforeKick", antiLagMinSamplesBeforeKick.ToString)
            xmlSettingsWriter.WriteElementString("antiLagMaxSamples", antiLagMaxSamples.ToString)

            xmlSettingsWriter.WriteElementString("autoKickSpoofedDNS", autoKickSpoofedDNS.ToString)
            xmlSettingsWriter.WriteElementString("isCustomBanSystemActive", isCustomBanSystemActive.ToString)
            xmlSettingsWriter.WriteElementString("isDoNotSendKick", isDoNotSendKick.ToString)
            xmlSettingsWriter.WriteElementString("isKeepInGameChatLog", isKeepInGameChatLog.ToString)
            xmlSettingsWriter.WriteElementString("isSaveInGameChatLogToDisk", isSaveInGameChatLogToDisk.ToString)
            xmlSettingsWriter.WriteElementString("LogInGamePlayerChat", LogInGamePlayerChat.ToString)
            xmlSettingsWriter.WriteElementString("LogInGameServerMessages", LogInGameServerMessages.ToString)

            xmlSettingsWriter.WriteElementString("WarnBeforeKick", WarnBeforeKick.ToString)
            xmlSettingsWriter.WriteElementString("WarnBeforeBan", WarnBeforeBan.ToString)
            xmlSettingsWriter.WriteElementString("WarnBeforeLagKick", WarnBeforeLagKick.ToString)
            xmlSettingsWriter.WriteElementString("AnnounceIDOnBan", AnnounceIDOnBan.ToString)
            xmlSettingsWriter.WriteElementString("AnnounceIDOnKick", AnnounceIDOnKick.ToString)

            xmlSettingsWriter.WriteElementString("webServerListenAddress", HTTPTransfer.webServerListenAddress)
            xmlSettingsWriter.WriteElementString("webServerListenPort", HTTPTransfer.webServerListenPort)
            xmlSettingsWriter.WriteElementString("webServerRootFolder", HTTPTransfer.webServerRootFolder)
            xmlSettingsWriter.WriteElementString("webServerIsEnabled", HTTPTransfer.webServerIsEnabled.ToString)

            xmlSettingsWriter.WriteElementString("customUserButtonText", customUserButtonText)
            xmlSettingsWriter.WriteElementString("customUserButtonAction", customUserButtonAction)

            xmlSettingsWriter.WriteElementString("theCrysisServerRootDirectory", ServerConnection.theServerRootDirectory)

            xmlSettingsWriter.WriteElementString("UserWarningTime", UserWarningTime.ToString)
            xmlSettingsWriter.WriteElementString("SayCommandAutoSay", SayCommandAutoSay)
            xmlSettingsWriter.WriteElementString("SayCommandServerSay", SayCommandServerSay)
            xmlSettingsWriter.WriteElementString("SayCommandKickBan", SayCommandKickBan)

            xmlSettingsWriter.WriteElementString("stripCodesFromUserNames", stripCodesFromUserNames)

            xmlSettingsWriter.WriteElementString("SlotHoggingKickTimeMins", SlotHoggingKickTimeMins)

            xmlSettingsWriter.WriteElementString("webServerMaximumConcurrentConnections", HTTPTransfer.webServerMaximumConcurrentConnections.ToString)
            xmlSettingsWriter.WriteElementString("webServerActiveConnections", HTTPTransfer.webServerActiveConnections.ToString)

            xmlSettingsWriter.WriteElementString("dailyUsersRemoveConnectingUsers", dailyUsersRemoveConnectingUsers.ToString)
            xmlSettingsWriter.WriteElementString("dailyUsersIsEnabled", dailyUsersIsEnabled.ToString)
            xmlSettingsWriter.WriteElementString("dailyUsersSaveToDisk", dailyUsersSaveToDisk.ToString)
            xmlSettingsWriter.WriteElementString("dailyUsersRemoveOverHours", dailyUsersRemoveOverHours.ToString)

            xmlSettingsWriter.WriteElementString("slotReservationSlotsKeepFree", slotReservationSlotsKeepFree.ToString)
            xmlSettingsWriter.WriteElementString("slotReservationAutoKickAction", slotReservationAutoKickAction.ToString)
            xmlSettingsWriter.WriteElementString("slotReservationNoobName", slotReservationNoobName)

            xmlSettingsWriter.WriteElementString("ChatAdminCommandsActive", ChatAdminCommandsActive)

            xmlSettingsWriter.WriteElementString("AutomaticBanDownloadEnabled", AutomaticBanDownloadEnabled)
            xmlSettingsWriter.WriteElementString("AutomaticBanDownloadURL", AutomaticBanDownloadURL)
            xmlSettingsWriter.WriteElementString("AutomaticBanDownloadInterval", AutomaticBanDownloadInterval)
            xmlSettingsWriter.WriteElementString("AutomaticBanDownloadLastUpdate", AutomaticBanDownloadLastUpdate)

            xmlSettingsWriter.WriteElementString("isLookupAlternativeName", isLookupAlternativeName)

            xmlSettingsWriter.WriteStartElement("UIDs")
            xmlSettingsWriter.WriteElementString("uidCustomBan", uidCustomBan)
            xmlSettingsWriter.WriteElementString("uidAutoSay", uidAutoSay)
            xmlSettingsWriter.WriteEndElement()

            'DUMP GUI CONFIG
            Dim theListLoop As Int16

            xmlSettingsWriter.WriteStartElement("GUISettings")
            xmlSettingsWriter.WriteElementString("mainWindowX", mainWindow.Left.ToString)
            xmlSettingsWriter.WriteElementString("mainWindowY", mainWindow.Top.ToString)
            xmlSettingsWriter.WriteElementString("mainWindowWidth", mainWindow.Width.ToString)
            xmlSettingsWriter.WriteElementString("mainWindowHeight", mainWindow.Height.ToString)

            For theListLoop = 0 To mainWindow.listViewUsers.Columns.Count - 1
                xmlSettingsWriter.WriteElementString("usersListColWidth" & theListLoop.ToString, mainWindow.listViewUsers.Columns(theListLoop).Width.ToString)
            Next
            For theListLoop = 0 To mainWindow.listViewBans.Columns.Count - 1
                xmlSettingsWriter.WriteElementString("banListColWidth" & theListLoop.ToString, mainWindow.listViewBans.Columns(theListLoop).Width.ToString)
            Next
            For theListLoop = 0 To mainWindow.listViewAdmins.Columns.Count - 1
                xmlSettingsWriter.WriteElementString("adminListColWidth" & theListLoop.ToString, mainWindow.listViewAdmins.Columns(theListLoop).Width.ToString)
            Next
            For theListLoop = 0 To mainWindow.listViewAutoSay.Columns.Count - 1
                xmlSettingsWriter.WriteElementString("autoSayListColWidth" & theListLoop.ToString, mainWindow.listViewAutoSay.Columns(theListLoop).Width.ToString)
            Next
            For theListLoop = 0 To mainWindow.listViewDailyUsers.Columns.Count - 1
                xmlSettingsWriter.WriteElementString("dailyUsersListColWidth" & theListLoop.ToString, mainWindow.listViewDailyUsers.Columns(theListLoop).Width.ToString)
            Next
            For theListLoop = 0 To mainWindow.listViewPlayerNames.Columns.Count - 1
                xmlSettingsWriter.WriteElementString("playerNamesListColWidth" & theListLoop.ToString, mainWindow.listViewPlayerNames.Columns(theListLoop).Width.ToString)
            Next

            xmlSettingsWriter.WriteEndElement()

            'SAVE THE AUTO SAY ITEMS INTO THE FILE
            Dim theAutoSayItemLoop As Short
            Dim theAutoSayItems As ArrayList
            xmlSettingsWriter.WriteElementString("autoSayDelay", ServerConnection.autoSayObject.AutoSayDelay.ToString)
            xmlSettingsWriter.WriteElementString("autoSayInterval", ServerConnection.autoSayObject.AutoSayInterval.ToString)
            theAutoSayItems = ServerConnection.autoSayObject.AutoSayItemArrayList

            If theAutoSayItems.Count > 0 Then
                xmlSettingsWriter.WriteStartElement("autoSayText")

                xmlSettingsWriter.WriteElementString("textCount", theAutoSayItems.Count)

                theAutoSayItemLoop = 0
                Dim theAutoSayItem As AutoSayItem
                For Each theAutoSayItem In theAutoSayItems
                    xmlSettingsWriter.WriteStartElement("autoSayItem" & theAutoSayItemLoop)
                    xmlSettingsWriter.WriteElementString("interval", theAutoSayItem.Interval)
                    xmlSettingsWriter.WriteElementString("text", theAutoSayItem.SayText)
                    xmlSettingsWriter.WriteEndElement()
                    theAutoSayItemLoop += 1
                Next

                xmlSettingsWriter.WriteEndElement()

            End If

            xmlSettingsWriter.WriteEndElement()
            xmlSettingsWriter.Flush()
            xmlSettingsWriter.Close()

        Catch ex As Exception
            updateConnectionStatusLog("SAVE SETTINGS: Unable to save; " & ex.Message)
        End Try

    End Sub

    Public Shared Sub loadBansFromXML()

        Dim theBansFilePath As String = rconnectRunningDirectory & "RconnectBans.xml"
        Dim theBansStr As String = loadASCIIDiskFileIntoString(theBansFilePath)
        If theBansStr = "" Then Exit Sub

        updateConnectionStatusLog("Loading bans...")

        SyncLock lockBanList
            listBans.clearAllBans()

            If theBansStr = "" Then Exit Sub

            Dim theNewBan As CustomBan = Nothing
            Dim theBansElement As String = ""
            Dim theBanOffset As Long = 0
            Dim theBanElementLoop As Long = 0
            Dim theBanElementNumbered As Boolean

            'IF THERE ARE NO PLAIN BAN ENTRIES, THEN THE FILE USES NUMBERED BAN ENTRIES
            theBanElementNumbered = theBansStr.IndexOf("<rconnectBanEntry>") = -1

            Do
                If theBanElementNumbered = True Then
                    theBansElement = getNextStatusOffset(theBansStr, theBanOffset, "<rconnectBanEntry" & theBanElementLoop.ToString & ">", "</rconnectBanEntry" & theBanElementLoop.ToString & ">")
                    theBanElementLoop += 1
                Else
                    theBansElement = getNextStatusOffset(theBansStr, theBanOffset, "<rconnectBanEntry>", "</rconnectBanEntry>")
                End If

                If theBansElement = "" Then Exit Do
                theNewBan = New CustomBan(theBansElement)

                If theNewBan Is Nothing = False Then
                    'KEEP THE UID COUNTER ABOVE ANY LOADED BAN UID
                    If theNewBan.UID > uidCustomBan Then uidCustomBan = theNewBan.UID + 1
                    listBans.addBan(theNewBan)
                End If
            Loop

            'FORCE MODULAR STR COLLECTION TO COLLECT
            theBansStr = ""
        End SyncLock
    End Sub

    Public Shared Sub loadNewMapsFromXml()
        Dim theMapsFilePath As String = rconnectRunningDirectory & "RconnectNewMaps.xml"
        Dim theMapsStr As String = loadASCIIDiskFileIntoString(theMapsFilePath)
        If theMapsStr = "" Then
            updateConnectionStatusLog("Empty new maps file found, creating new file...")
            saveNewMapsToXML()
            Exit Sub
        End If

        Dim theMapPath As String = ""
        Dim theMapOffset As Long = 0
        Dim theMapElementLoop As Long = 0
        Dim theMapElementNumbered As Boolean

        'IF THERE ARE NO PLAIN MAP ENTRIES, THEN THE FILE USES NUMBERED MAP ENTRIES
        theMapElementNumbered = theMapsStr.IndexOf("<MapPath>") = -1

        Do
            If theMapElementNumbered = True Then
                theMapPath = getNextStatusOffset(theMapsStr, theMapOffset, "<MapPath" & theMapElementLoop.ToString & ">", "</MapPath" & theMapElementLoop.ToString & ">")
                theMapElementLoop += 1
            Else
                theMapPath = getNextStatusOffset(theMapsStr, theMapOffset, "<MapPath>", "</MapPath>")
            End If

            If theMapPath = "" Then Exit Do
            mainWindow.comboBoxCrysisServerCurrMap.Items.Add(theMapPath)
        Loop

    End Sub

    Public Shared Sub saveNewMapsToXML()

        Dim theMapsFilePath As String = rconnectRunningDirectory & "RconnectNewMaps.xml"
        If File.Exists(theMapsFilePath) = True Then
            Try
                File.Delete(theMapsFilePath)
            Catch ex As Exception

            End Try
        End If

        Dim xmlMapsWriter As System.Xml.XmlWriter
        Dim xmlSettings As System.Xml.XmlWriterSettings

        'SAVE DATA TO XML
        Try
            xmlSettings = New System.Xml.XmlWriterSettings
            xmlSettings.Indent = True
            xmlSettings.OmitXmlDeclaration = False
            xmlSettings.NewLineOnAttributes = True

            xmlMapsWriter = System.Xml.XmlWriter.Create(theMapsFilePath, xmlSettings)
            xmlMapsWriter.WriteStartElement("rconnectMaps")

            'WRITE OUT THE DEFAULT MAP
            xmlMapsWriter.WriteElementString("MapPath", "Multiplayer/TIA/aimmapv2")

            xmlMapsWriter.WriteEndElement()
            xmlMapsWriter.Flush()
            xmlMapsWriter.Close()
        Catch ex As Exception
            updateConnectionStatusLog("SAVE MAPS: Unable to save; " & ex.Message)
        End Try

    End Sub

    Public Shared Sub saveBansToXML()

        Dim theBansFilePath As String = rconnectRunningDirectory & "RconnectBans.xml"
        If File.Exists(theBansFilePath) = True Then
            Try
                File.Delete(theBansFilePath)
            Catch ex As Exception

            End Try
        End If

        'IF LIST EMPTY, THEN JUST DELETE THE BAN FILE
        If listBans.BanArrayList.Count > 0 Then

            Dim xmlBansWriter As System.Xml.XmlWriter
            Dim xmlSettings As System.Xml.XmlWriterSettings

            'SAVE DATA TO XML
            Try

                'ALWAYS SAVE THE BANS WHILE HOLDING THE BAN LIST LOCK
                SyncLock lockBanList
                    xmlSettings = New System.Xml.XmlWriterSettings
                    xmlSettings.Indent = True
                    xmlSettings.OmitXmlDeclaration = False
                    xmlSettings.NewLineOnAttributes = True

                    xmlBansWriter = System.Xml.XmlWriter.Create(theBansFilePath, xmlSettings)
                    xmlBansWriter.WriteStartElement("rconnectBans")

                    'WRITE OUT BANS
                    For Each theBan As CustomBan In listBans.BanArrayList
                        xmlBansWriter.WriteStartElement("rconnectBanEntry")
                        theBan.writeBanToXML(xmlBansWriter)
                        xmlBansWriter.WriteEndElement()
                    Next

                    xmlBansWriter.WriteEndElement()
                    xmlBansWriter.Flush()
                    xmlBansWriter.Close()
                End SyncLock
            Catch ex As Exception
                updateConnectionStatusLog("SAVE BANS ERROR: " & ex.Message)
            End Try
        End If
    End Sub

    Public Shared Sub loadAdminsFromXML()
        listAdmins.Clear()

        Dim theAdminsFilePath As String = rconnectRunningDirectory & "RconnectAdmins.xml"
        Dim theAdminsStr As String = loadASCIIDiskFileIntoString(theAdminsFilePath)
        If theAdminsStr = "" Then Exit Sub

        updateConnectionStatusLog("Loading admins...")

        SyncLock lockAdminList
            'LOAD ADMIN DATA

            If theAdminsStr <> "" Then

                Dim theNewAdmin As Admin
                Dim theAdminsElement As String
                Dim theAdminLoop As Int64

                theAdminLoop = 0
                theAdminsElement = ""

                Do
                    'GET THE NEXT ADMIN ENTRY
                    theAdminsElement = getXMLElementValue(theAdminsStr, "rconnectAdminEntry" & theAdminLoop.ToString)
                    If theAdminsElement = "" Then Exit Do
                    theNewAdmin = New Admin(theAdminsElement)
                    If theNewAdmin.UserName <> "" Then listAdmins.Add(theNewAdmin)
                    theAdminLoop += 1
                Loop

                'FORCE MODULAR STR COLLECTION TO COLLECT
                theAdminsStr = ""
            End If
        End SyncLock
    End Sub

    Public Shared Sub saveAdminsToXML()

        Dim theAdminsFilePath As String = rconnectRunningDirectory & "RconnectAdmins.xml"
        If File.Exists(theAdminsFilePath) = True Then
            Try
                File.Delete(theAdminsFilePath)
            Catch ex As Exception

            End Try
        End If

        'IF LIST EMPTY, THEN JUST DELETE THE ADMIN FILE
        If listAdmins.AdminArrayList.Count > 0 Then

            Dim xmlAdminsWriter As System.Xml.XmlWriter
            Dim xmlSettings As System.Xml.XmlWriterSettings
            Dim theAdminLoop As Long

            'SAVE DATA TO XML
            Try

                'ALWAYS SAVE THE ADMINS WHILE HOLDING THE ADMIN LIST LOCK
                SyncLock lockAdminList
                    xmlSettings = New System.Xml.XmlWriterSettings
                    xmlSettings.Indent = True
                    xmlSettings.OmitXmlDeclaration = False
                    xmlSettings.NewLineOnAttributes = True

                    xmlAdminsWriter = System.Xml.XmlWriter.Create(theAdminsFilePath, xmlSettings)
                    xmlAdminsWriter.WriteStartElement("rconnectAdmins")

                    'SAVE THE ADMIN ENTRIES
                    theAdminLoop = 0
                    For Each theAdmin As Admin In listAdmins.AdminArrayList
                        If theAdmin.IsDeleted = False Then
                            xmlAdminsWriter.WriteStartElement("rconnectAdminEntry" & theAdminLoop.ToString)
                            theAdmin.writeAdminToXML(xmlAdminsWriter)
                            xmlAdminsWriter.WriteEndElement()
                            theAdminLoop = theAdminLoop + 1
                        End If
                    Next

                    xmlAdminsWriter.WriteEndElement()
                    xmlAdminsWriter.Flush()
                    xmlAdminsWriter.Close()
                End SyncLock
            Catch ex As Exception
                updateConnectionStatusLog("SAVE ADMINS ERROR: " & ex.Message)
            End Try
        End If
    End Sub

    Public Shared Sub loadDailyUsersFromXML()
        listDailyUsers.Clear()

        Dim theDailyUsersFilePath As String = rconnectRunningDirectory & "RconnectDailyUsers.xml"
        Dim theDailyUsersStr As String = loadASCIIDiskFileIntoString(theDailyUsersFilePath)
        If theDailyUsersStr = "" Then Exit Sub

        updateConnectionStatusLog("Loading daily users...")

        SyncLock lockDailyUsers
            'LOAD DAILY USER DATA

            If theDailyUsersStr <> "" Then

                Dim theNewDailyUser As DailyUser
                Dim theDailyUsersElement As String
                Dim theDailyUserLoop As Int64

                theDailyUserLoop = 0
                theDailyUsersElement = ""

                Do
                    'GET THE NEXT DAILY USER
                    theDailyUsersElement = getNextStatusOffset(theDailyUsersStr, theDailyUserLoop, "<dailyUser>", "</dailyUser>")
                    If theDailyUsersElement = "" Then Exit Do
                    theNewDailyUser = New DailyUser(theDailyUsersElement)
                    listDailyUsers.Add(theNewDailyUser)

                Loop

                'FORCE MODULAR STR COLLECTION TO COLLECT
                theDailyUsersStr = ""
            End If
        End SyncLock
    End Sub

    Public Shared Sub saveDailyUsersToXML()

        Dim theDailyUsersFilePath As String = rconnectRunningDirectory & "RconnectDailyUsers.xml"
        If File.Exists(theDailyUsersFilePath) = True Then
            Try
                File.Delete(theDailyUsersFilePath)
            Catch ex As Exception

            End Try
        End If

        'IF LIST EMPTY, THEN JUST DELETE THE FILE
        If listDailyUsers.DailyUsersList.Count > 0 And dailyUsersSaveToDisk = True Then

            Dim xmlDailyUsersWriter As System.Xml.XmlWriter
            Dim xmlSettings As System.Xml.XmlWriterSettings

            'SAVE DATA TO XML
            Try

                'ALWAYS SAVE THE DAILY USERS WHILE HOLDING THE DAILY USERS LOCK
                SyncLock lockDailyUsers
                    xmlSettings = New System.Xml.XmlWriterSettings
                    xmlSettings.Indent = True
                    xmlSettings.OmitXmlDeclaration = False
                    xmlSettings.NewLineOnAttributes = True

                    xmlDailyUsersWriter = System.Xml.XmlWriter.Create(theDailyUsersFilePath, xmlSettings)
                    xmlDailyUsersWriter.WriteStartElement("rconnectDailyUsers")

                    'SAVE THE DAILY USER ENTRIES
                    For Each theDailyUser As DailyUser In listDailyUsers.DailyUsersList.Values
                        xmlDailyUsersWriter.WriteStartElement("dailyUser")
                        theDailyUser.writeDailyUserToXML(xmlDailyUsersWriter)
                        xmlDailyUsersWriter.WriteEndElement()
                    Next

                    xmlDailyUsersWriter.WriteEndElement()
                    xmlDailyUsersWriter.Flush()
                    xmlDailyUsersWriter.Close()
                End SyncLock
            Catch ex As Exception
                updateConnectionStatusLog("SAVE DAILYUSER ERROR: " & ex.Message)
            End Try
        End If

    End Sub

    Public Shared Sub loadUserNamesFromXML()
        listUserNames.Clear()

        Dim theUserNamesFilePath As String = rconnectRunningDirectory & "RconnectPlayerNames.xml"
        Dim theUserNamesStr As String = loadASCIIDiskFileIntoString(theUserNamesFilePath)
        If theUserNamesStr = "" Then Exit Sub

        updateConnectionStatusLog("Loading player names...")

        SyncLock lockUserNames
            'LOAD PLAYER NAME DATA

            If theUserNamesStr <> "" Then

                Dim theNewUserName As UserName
                Dim theUserNamesElement As String
                Dim theUserNameLoop As Int64

                theUserNameLoop = 0
                theUserNamesElement = ""

                Do
                    'GET THE NEXT PLAYER NAME
                    theUserNamesElement = getNextStatusOffset(theUserNamesStr, theUserNameLoop, "<playerName>", "</playerName>")
                    If theUserNamesElement = "" Then Exit Do
                    theNewUserName = New UserName(theUserNamesElement)
                    listUserNames.Add(theNewUserName)

                Loop

                'FORCE MODULAR STR COLLECTION TO COLLECT
                theUserNamesStr = ""
            End If
        End SyncLock

    End Sub

    Public Shared Sub saveUserNamesToXML()

        Dim theUserNamesFilePath As String = rconnectRunningDirectory & "RconnectPlayerNames.xml"
        If File.Exists(theUserNamesFilePath) = True Then
            Try
                File.Delete(theUserNamesFilePath)
            Catch ex As Exception

            End Try
        End If

        'IF LIST EMPTY, THEN JUST DELETE THE FILE
        If listUserNames.Count > 0 Then

            Dim xmlUserNamesWriter As System.Xml.XmlWriter
            Dim xmlSettings As System.Xml.XmlWriterSettings

            'SAVE DATA TO XML
            Try

                'ALWAYS SAVE THE PLAYER NAMES WHILE HOLDING THE PLAYER NAMES LOCK
                SyncLock lockUserNames
                    xmlSettings = New System.Xml.XmlWriterSettings
                    xmlSettings.Indent = True
                    xmlSettings.OmitXmlDeclaration = False
                    xmlSettings.NewLineOnAttributes = True

                    xmlUserNamesWriter = System.Xml.XmlWriter.Create(theUserNamesFilePath, xmlSettings)
                    xmlUserNamesWriter.WriteStartElement("playerNames")

                    'SAVE THE PLAYER NAME ENTRIES
                    For Each theUserName As UserName In listUserNames.UserNameList.Values
                        xmlUserNamesWriter.WriteStartElement("playerName")
                        theUserName.writeUserNameToXML(xmlUserNamesWriter)
                        xmlUserNamesWriter.WriteEndElement()
                    Next

                    xmlUserNamesWriter.WriteEndElement()
                    xmlUserNamesWriter.Flush()
                    xmlUserNamesWriter.Close()
                End SyncLock
            Catch ex As Exception
                updateConnectionStatusLog("SAVE PLAYERNAMES ERROR: " & ex.Message)
            End Try
        End If

    End Sub
#End Region

#Region "MISC GENERIC FUNCTIONS"
    Public Shared Function getUID(ByRef theUIDRef As Long) As Long
        SyncLock lockUID
            Try
                theUIDRef += 1
            Catch ex As FormatException
                'LOCKUP HAS RETURNED NOTHING.
                theUIDRef = 1
            Finally
            End Try
        End SyncLock

        Return theUIDRef
    End Function

    Public Shared Sub convertSpaceDelimStringToArrayList(ByRef theArrayList As ArrayList, ByVal theString As String)
        theArrayList.Clear()
        If theString.Length > 0 Then
            Dim theSplitItems As String() = theString.Split(" ")
            Dim theDelimLoop As Int16
            For theDelimLoop = 0 To theSplitItems.Length - 1
                theArrayList.Add(theSplitItems(theDelimLoop))
            Next
        End If
    End Sub
    Public Shared Function convertArrayListToSpaceDelimString(ByRef theArrayList As ArrayList) As String
        Dim theReturnString As String = ""
        If theArrayList.Count = 0 Then Return ""

        Dim theDelimLoop As Int16
        For theDelimLoop = 0 To theArrayList.Count - 1
            theReturnString += theArrayList.Item(theDelimLoop)
            If theDelimLoop < (theArrayList.Count - 1) Then _
                theReturnString &= " "
        Next

        Return theReturnString
    End Function

    Public Shared Function getXMLElementValue(ByRef theXMLFile As String, ByVal elementName As String) As String

        Dim theXMLValue As String = ""
        Dim lElementTagStart As Integer
        Dim lElementTagEnd As Integer
        lElementTagStart = theXMLFile.IndexOf("<" & elementName, 0, theXMLFile.Length, StringComparison.OrdinalIgnoreCase)
        If lElementTagStart < 0 Then Return theXMLValue

        'IF JUST A PARTIAL MATCH, BUT ISNT A REAL MATCH, JUST RETURN
        If Not theXMLFile.Substring(lElementTagStart + elementName.Length + 1) = " " Then

            'JUMP PAST THE ELEMENT TAG. FIND THE SECOND CHAR WHICH SHOULD BE THE >
            lElementTagStart = lElementTagStart + elementName.Length + 2
            lElementTagEnd = theXMLFile.IndexOf("</" & elementName & ">", lElementTagStart, theXMLFile.Length - lElementTagStart, StringComparison.OrdinalIgnoreCase)

            If lElementTagEnd >= 0 Then
                theXMLValue = System.Web.HttpUtility.HtmlDecode(theXMLFile.Substring(lElementTagStart, lElementTagEnd - lElementTagStart))
            End If

        End If

        Return theXMLValue
    End Function

    Public Shared Function getValueEndOfLine(ByRef theString As String, ByVal theName As String) As String

        Dim theResult As String = ""

        'FIND THE NAME IN THE STRING
        Dim index As Int64 = theString.IndexOf(theName)

        'FIND THE BEGGINING OF THE VALUE
        If index <> -1 Then
            index = (index + theName.Length)

            'FIND THE END OF THE LINE (NEW LINE)
            Dim endOfLine As Int64 = theString.IndexOf(vbLf, index, theString.Length - index, StringComparison.OrdinalIgnoreCase)

            'IF NO NEW LINE, THEN THE VALUE RUNS TO THE END OF THE STRING
            If endOfLine = -1 Then
                theResult = theString.Substring(index)
            Else
                theResult = theString.Substring(index, endOfLine - index)
            End If
        End If

        Return theResult

    End Function

    Public Shared Function getNextStatusFind(ByVal theStatusText As String, ByVal firstName As String, ByVal secondName As String) As String
        'LOOK FOR FIRST STRING FROM THE START
        Dim theReturn As String = ""
        Dim theFirstString As Long = 0
        Dim theSecondString As Long = 0

        theFirstString = theStatusText.IndexOf(firstName)

        If theFirstString > -1 Then
            theFirstString = theFirstString + firstName.Length
            If secondName = "" Then
                theSecondString = theStatusText.IndexOf(vbLf, theFirstString, theStatusText.Length - theFirstString, StringComparison.OrdinalIgnoreCase)

                If theSecondString = -1 Then
                    theReturn = theStatusText.Substring(theFirstString, theStatusText.Length - theFirstString - 1)
                Else
                    theReturn = theStatusText.Substring(theFirstString, theSecondString - theFirstString)
                End If

            Else


                theSecondString = theStatusText.IndexOf(secondName, theFirstString, theStatusText.Length - theFirstString, StringComparison.OrdinalIgnoreCase)

                If theSecondString > -1 Then
                    theReturn = theStatusText.Substring(theFirstString, theSecondString - theFirstString)
                Else
                    theReturn = theStatusText.Substring(theFirstString)
                End If

            End If
        End If

        Return theReturn
    End Function

    Public Shared Function getNextStatusVarDelim(ByRef theStatusText As String, ByRef theOffset As Integer, ByVal theAmount As Integer) As Object
        Dim theOutput As Object = ""
        If theOffset >= 0 AndAlso (theOffset + theAmount) <= theStatusText.Length Then
            theOutput = theStatusText.Substring(theOffset, theAmount).Trim(" ")

            theOffset = theOffset + theAmount + 1

        End If
        Return theOutput

    End Function

    Public Shared Function getNextStatusOffsetSource(ByRef theStatusText As String, ByRef theOffset As Integer, ByVal firstName As String, ByVal secondName As String) As String
        'USED TO LOOK FOR FIRST STRING FROM THE OFFSET AND RETURN THE SECOND STRING FROM THE OFFSET (RETURNED TO THE NEW OFFSET DIM PASSED) IF FOUND

        Dim theOffsetInfo As Integer = 0
        getNextStatusOffsetSource = ""

        If theOffset >= 0 Then
            'LOOK FOR THE FIRST STRING FROM THE GIVEN OFFSET
            theOffset = theStatusText.IndexOf(firstName, theOffset)
            If theOffset > -1 Then
                'MOVE THE OFFSET POINTER TO POINT TO THE CHAR JUST AFTER THE FIRST FIND SO WE DONT GET CAUGHT IN AN ENDLESS LOOP.
                theOffset = theOffset + firstName.Length

                'LOOK FOR THE SECOND STRING FROM THE NEW OFFSET.
                'IF ONE IS GIVEN, RETURN THE RESULT AND MOVE THE POINTER TO POINT TO THE END OF THE RETURNED STRING
                'IF NOT GIVEN, THEN RETURN THE REST OF THE STRING FROM THE POINTER TO THE END OF THE STRING (LASTRING OF LINE VALUE)
                If secondName = "" Then
                    theOffsetInfo = theStatusText.IndexOf(vbLf, theOffset, theStatusText.Length - theOffset, StringComparison.OrdinalIgnoreCase)
                    If theOffsetInfo = -1 Then
                        getNextStatusOffsetSource = theStatusText.Substring(theOffset, theStatusText.Length - theOffset - 1)
                        theOffset = theStatusText.Length - theOffset - 1
                    Else
                        getNextStatusOffsetSource = theStatusText.Substring(theOffset, theOffsetInfo - theOffset)
                        theOffset = theOffsetInfo
                    End If
                Else
                    theOffsetInfo = theStatusText.IndexOf(secondName, theOffset, theStatusText.Length - theOffset, StringComparison.OrdinalIgnoreCase) - 1
                    If theOffsetInfo > -1 Then
                        getNextStatusOffsetSource = theStatusText.Substring(theOffset, theOffsetInfo - theOffset + 1)
                        theOffset = theOffsetInfo + 1 + secondName.Length
                    End If
                End If
            End If
        End If

    End Function

    Public Shared Function getNextStatusOffset(ByRef theStatusText As String, ByRef theOffset As Integer, ByVal firstName As String, ByVal secondName As String) As String
        'USED TO LOOK FOR FIRST STRING FROM THE OFFSET AND RETURN THE SECOND STRING FROM THE OFFSET (RETURNED TO THE NEW OFFSET DIM PASSED) IF FOUND

        Dim theOffsetInfo As Integer = 0
        getNextStatusOffset = ""

        If theOffset >= 0 Then
            'LOOK FOR THE FIRST STRING FROM THE GIVEN OFFSET
            theOffset = theStatusText.IndexOf(firstName, theOffset)
            If theOffset > -1 Then
                'MOVE THE OFFSET POINTER TO POINT TO THE CHAR JUST AFTER THE FIRST FIND SO WE DONT GET CAUGHT IN AN ENDLESS LOOP.
                theOffset = theOffset + firstName.Length

                'LOOK FOR THE SECOND STRING FROM THE NEW OFFSET.
                'IF ONE IS GIVEN, RETURN THE RESULT AND MOVE THE POINTER TO POINT TO THE END OF THE RETURNED STRING
                'IF NOT GIVEN, THEN RETURN THE REST OF THE STRING FROM THE POINTER TO THE END OF THE STRING (LASTRING OF LINE VALUE)
                If secondName = "" Then
                    theOffsetInfo = theStatusText.IndexOf(vbLf, theOffset, theStatusText.Length - theOffset, StringComparison.OrdinalIgnoreCase)
                    If theOffsetInfo = -1 Then
                        getNextStatusOffset = theStatusText.Substring(theOffset)
                        theOffset = theStatusText.Length
                    Else
                        getNextStatusOffset = theStatusText.Substring(theOffset, theOffsetInfo - theOffset)
                        theOffset = theOffsetInfo
                    End If
                Else
                    theOffsetInfo = theStatusText.IndexOf(secondName, theOffset, theStatusText.Length - theOffset, StringComparison.OrdinalIgnoreCase) - 1
                    If theOffsetInfo > -1 Then
                        getNextStatusOffset = theStatusText.Substring(theOffset, theOffsetInfo - theOffset + 1)
                        theOffset = theOffsetInfo + 1
                    End If
                End If
            End If
        End If

    End Function

    Public Shared Sub AppendToStringWithSpace(ByRef theString As String, ByVal theText As String)
        If theString.Length <> 0 Then
            If theString.Chars(theString.Length - 1) <> " " Then
                theString &= " "
            End If
        End If

        theString &= theText
    End Sub

    Public Shared Function WildcardToRegex(ByVal thePattern As String) As String
        Return "^" & Regex.Escape(thePattern).Replace("\*", ".*") & "$"
    End Function

    Public Shared Sub loadDataGridFromCFGFile(ByRef theDataGrid As DataGridView, ByVal theFileName As String)
        Dim theConfigFileData As String = loadASCIIDiskFileIntoString(theFileName)
        If theConfigFileData <> "" Then
            Dim theLineStart As Integer = 0
            Dim theLineEnd As Integer = 0
            Dim theValueStart As Integer = 0
            Dim theValueEnd As Integer = 0
            Dim theConfigFileLine As String = ""
            Dim theConfigFileValue As String = ""
            Dim theDataGridRowNumber As Integer = 0

            theDataGrid.Rows.Clear()

            Do
                theLineEnd = theConfigFileData.IndexOf(vbCrLf, theLineStart)
                If theLineEnd = -1 OrElse theLineEnd > theConfigFileData.Length Then
                    'IF WE HAVE NO VBCRLF AT THE END, THEN WE PROCESSED ALL LINES AND ARE AT THE END OF THE STRING
                    Exit Do
                End If

                'GRAB THE CONFIG LINE
                theConfigFileLine = theConfigFileData.Substring(theLineStart, theLineEnd - theLineStart)

                'ADD A DATA GRID ROW
                theDataGrid.Rows.Add(1)

                If theConfigFileLine = vbCrLf Then
                    'IGNORE A BLANK LINE
                ElseIf theConfigFileLine = "" Then
                    'IF BLANK AT EOF, DO NOTHING
                Else
                    'FIND A VALUE
                    theValueStart = theConfigFileLine.IndexOf(" ")
                    theValueEnd = theValueStart
                    If theValueStart <> -1 Then
                        'CONFIG LINE HAS A VALUE. SKIP THE SPACES, = SYMBOLS AND TABS BETWEEN THE COMMAND AND THE VALUE
                        'STEP 1: SKIP VALUE DEL
                        Do
                            If theValueEnd >= theConfigFileLine.Length Then Exit Do

                            theConfigFileValue = theConfigFileLine.Substring(theValueEnd, 1)
                            If theConfigFileValue <> " " And theConfigFileValue <> "=" And theConfigFileValue <> vbTab Then Exit Do
                            theValueEnd += 1
                        Loop

                        'STEP 2: WHEN PAST DELIMS, ASSIGN THE VALUE TO THE END OF THE LINE
                        If theValueEnd < theConfigFileLine.Length Then
                            theDataGrid.Item(1, theDataGridRowNumber).Value = theConfigFileLine.Substring(theValueEnd)
                        End If

                    Else
                        'THERE IS NO VALUE. SO JUST PRETEND THE COMMAND IS THE WHOLE LINE
                        theValueStart = theConfigFileLine.Length
                    End If

                    'ASSIGN THE COMMAND STRING
                    theDataGrid.Item(0, theDataGridRowNumber).Value = theConfigFileLine.Substring(0, theValueStart)

                End If

                'NEXT ROW. SKIP PAST THE CR-LF TO THE START OF THE NEXT LINE
                theDataGridRowNumber += 1
                theLineStart = theLineEnd + 2

            Loop Until theLineStart > theConfigFileData.Length
        End If
    End Sub

    Public Shared Sub saveDataGridToCFGFile(ByRef theDataGrid As DataGridView, ByVal theFileName As String)

        Dim theData As String = ""

        Try
            Dim cfgStream As System.IO.FileStream = New System.IO.FileStream(theFileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)

            Dim theinputLoop As Integer
            For theinputLoop = 0 To theDataGrid.Rows.Count - 1
                theData = ""
                'ADD ROW TO LIST REPEAT CODE FOR EACH
                If theDataGrid.Item(0, theinputLoop).Value <> "" Then _
                    theData += theDataGrid.Item(0, theinputLoop).Value
                If theDataGrid.Item(1, theinputLoop).Value <> "" Then _
                    theData += " " + theDataGrid.Item(1, theinputLoop).Value
                cfgStream.Write(Encoding.ASCII.GetBytes(theData & vbCrLf), 0, theData.Length + 2)
            Next
            cfgStream.Close()

            updateConnectionStatusLog("CONFIG FILE SAVED: " & theFileName)

        Catch ex As Exception
            updateConnectionStatusLog("SAVE CONFIG ERROR: " & ex.Message)
        End Try

    End Sub

#End Region
#End Region

#Region "THREADS"

#Region "CONNECTION LOG"

    Public Shared Sub startDiskConnectionLog()
        If connectionLogAction = 0 Then connectionLogAction = 1 ' Start the file writer thread
    End Sub

    Public Shared Sub stopDiskConnectionLog()
        If connectionLogAction = 2 Then connectionLogAction = 3 ' shutdown the file writer thread
    End Sub

    Public Shared Sub updateConnectionStatusLog(ByRef theLogText As String)

        Dim theNewConnectionLogItem As String

        'BUILD FILE LOG ENTRY
        SyncLock (lockConnectionLog)
            theNewConnectionLogItem = Now.ToString & ": " & theLogText

            'IF NOT A RCON PROXY MESSAGE, THEN ALSO SET IT AS THE CURRENT CONNECTION STATUS
            If theLogText.ToUpper.IndexOf("RCONNECT SEND:") = -1 And theLogText.ToUpper.IndexOf("RCONNECT RECEIVE:") = -1 Then _
                ServerConnection.theConnectionStatus = theLogText

            'WRITE TO THE LIVE CONNECTION LOG
            If ServerConnection.keepConnectionLog = True Then _
                ServerConnection.theConnectionLog &= theNewConnectionLogItem & vbCrLf

            'ADD LOG ITEM TO THE QUEUE SO WE CAN WRITE DATA TO DISK IN A SEPERATE THREAD
            If ServerConnection.connectionLogSaveToDisk = True Then _
                queueConnectionLog.Enqueue(theNewConnectionLogItem)
        End SyncLock

    End Sub

    Public Shared Sub connectionLogThread()
        Dim theClientStream As System.IO.FileStream
        Dim theDiskWriteBuffer As String = ""

        theClientStream = Nothing

        If ServerConnection.connectionLogSaveToDisk = True Then
            connectionLogAction = 1
        Else
            connectionLogAction = 0 ' sets a start automatically if the user sets it up as startup variable
        End If

        Do
            If connectionLogAction = 1 Then
                Try
                    theClientStream = New System.IO.FileStream(rconnectRunningDirectory & "RconnectConnection.log", IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.Read, 32000, IO.FileOptions.SequentialScan)
                    connectionLogAction = 2
                Catch ex As Exception
                    updateConnectionStatusLog("CONNECTION LOG: Unable to log to disk;" & ex.Message)
                End Try
            ElseIf connectionLogAction = 3 Then
                theClientStream.Close()
                theClientStream = Nothing
                connectionLogAction = 0
            End If


            If connectionLogAction = 2 AndAlso (theClientStream.CanWrite = True And queueConnectionLog.Count > 0) Then

                'READ A BATCH OF LINES OUT OF THE QUEUE AND CONCATENATE THEM.
                'AT LEAST A WRITE IS BETTER THAN JUST EVERY LINE
                theDiskWriteBuffer = ""
                SyncLock lockConnectionLog
                    Do While queueConnectionLog.Count > 0
                        theDiskWriteBuffer &= queueConnectionLog.Dequeue.ToString & vbCrLf
                        System.Threading.Thread.Sleep(1)
                    Loop
                End SyncLock

                If theDiskWriteBuffer <> "" Then
                    'IF THE LAST CHAR IS NOT WE CR-LF THEN ADD THE DEFAULT CR-LF
                    If theDiskWriteBuffer.Length > 2 Then
                        If theDiskWriteBuffer.Substring(theDiskWriteBuffer.Length - 2, 2) <> vbCrLf Then _
                            theDiskWriteBuffer &= vbCrLf
                    End If

                    'NOW WRITE THE DATA
                    Try
                        theClientStream.Write(Encoding.ASCII.GetBytes(theDiskWriteBuffer), 0, theDiskWriteBuffer.Length)
                        theClientStream.Flush()
                    Catch ex As Exception

                    End Try

                    theDiskWriteBuffer = ""
                End If
            End If

            'NO NEED TO GIVE THIS HUGE STACK STUFF LOTS OF TIME.
            'SINCE BUFFERED IT GETS LOTS OF STUFF ALL AT ONCE
            System.Threading.Thread.Sleep(1)

            If isAppClosing = True Then Exit Do
        Loop

        Try
            theClientStream.Close()
            theClientStream = Nothing
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "SERVER LOG"
    Public Shared Sub serverLogThread()
        ServerConnection.isLogFileReadActive = False

        Dim theClientStreamCrysisLog As System.IO.FileStream = Nothing
        Dim theCrysisChatClientLog As System.IO.FileStream
        Dim fileAvailable As Boolean

        theCrysisChatClientLog = Nothing

        fileAvailable = False

        Dim tempBuffer(32000) As Byte
        Dim theErrorStr As String
        Dim theDiskReadBytes As Integer
        Dim totalChatLogSize As Integer
        Dim chatKeep As Int32

        'WAIT FOR CONNECTION FIRST TIME. WHEN DURING ANTICRASH SERVER STARTUP,
        'THE CLIENT ISCONNECTED WILL BE FAKED BY THE ANTICRASH CHECK IN ONE OF THE ITERATIONS

        Do
            'IF THE CLIENT SERVER CONNECTED IS DROPPED, THEN INVALIDATE THE FILE READ.
            'WAIT UNTIL THE CONNECTION PROPER RE-CONNECTS TO BEGIN THE FILE READ AGAIN
            If ServerConnection.isConnected = False And fileAvailable = True Then
                fileAvailable = False
            End If

            If ServerConnection.isLogFileReadActive = False And ServerConnection.isConnected = True And ServerConnection.attemptConnection = False And fileAvailable = False Then
                'MAKE SURE WE SKIP TRYING TO OPEN A FILE READ LOCK WHEN WE KNOW FULL WELL THERE AIN'T NO FILE AVAILABLE, CACHED FROM ABOVE
                fileAvailable = True

                If ServerConnection.theLogFileLocation = "" Then
                    updateConnectionStatusLog("SERVER LOGFILE: Reading disabled")
                ElseIf File.Exists(ServerConnection.theLogFileLocation) = False Then
                    updateConnectionStatusLog("SERVER LOGFILE: Not found at location specified")
                Else
                    Try
                        'OPEN LOG FILE FOR READ/WRITE.
                        theClientStreamCrysisLog = New System.IO.FileStream(ServerConnection.theLogFileLocation, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                        ServerConnection.serverInGameChat = ""

                        'SEEK TO THE END OF THE LOG
                        theClientStreamCrysisLog.Seek(0, SeekOrigin.End)
                        ServerConnection.isLogFileReadActive = True
                        fileAvailable = False

                        updateConnectionStatusLog("SERVER LOGFILE: Found, and monitoring")
                    Catch ex As Exception
                        theErrorStr = "SERVER LOGFILE: Unable to open server logfile; " & ex.Message
                        updateConnectionStatusLog(theErrorStr)
                        If Not theClientStreamCrysisLog Is Nothing Then theClientStreamCrysisLog.Close()
                    End Try

                    If fileAvailable = False And isSaveInGameChatLogToDisk = True Then
                        'IF CHAT LOG ENABLED, OPEN THE FILE STREAM FOR READ-WRITE TOP-APPEND
                        Try
                            theCrysisChatClientLog = New System.IO.FileStream(rconnectRunningDirectory & "RconnectInGameChat.log", IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.Read)
                            totalChatLogSize = CType(theCrysisChatClientLog.Length, Integer)
                            If totalChatLogSize > 0 Then

                                chatKeep = totalChatLogSize
                                If totalChatLogSize > 2000 Then
                                    chatKeep = 2000
                                    theCrysisChatClientLog.Seek(0 - chatKeep, SeekOrigin.End)
                                End If

                                theDiskReadBytes = theCrysisChatClientLog.Read(tempBuffer, 0, chatKeep)
                                ServerConnection.serverInGameChat = Encoding.ASCII.GetString(tempBuffer, 0, theDiskReadBytes)

                                'IF THE FIRST CHAT LINST IS CUT IN HALF, THEN JUM TO THE START OF THE NEXT RECORD IN THE CUT DOWN STRING
                                chatKeep = ServerConnection.serverInGameChat.IndexOf(vbCrLf & "(")
                                If chatKeep <> -1 Then ServerConnection.serverInGameChat = ServerConnection.serverInGameChat.Substring(chatKeep + 2)
                            End If

                            theCrysisChatClientLog.Close()
                            theCrysisChatClientLog = New System.IO.FileStream(rconnectRunningDirectory & "RconnectInGameChat.log", IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.Read)

                            updateConnectionStatusLog("CHAT LOGFILE: Saving to disk")

                        Catch ex As Exception
                            updateConnectionStatusLog("CHAT LOGFILE: Unable to open chat logfile; " & ex.Message)
                            If Not theCrysisChatClientLog Is Nothing Then theCrysisChatClientLog.Close()
                        End Try
                    End If

                End If

            ElseIf ServerConnection.isLogFileReadActive = True And ServerConnection.isConnected = False Then
                'UNLOCK LOGFILE WHEN CLIENT STREAM IS UNLOCKED
                Try
                    theClientStreamCrysisLog.Close()
                Catch ex As Exception
                End Try
                Try
                    theCrysisChatClientLog.Close()
                Catch ex As Exception
                End Try
                theClientStreamCrysisLog = Nothing
                theCrysisChatClientLog = Nothing
                ServerConnection.isLogFileReadActive = False

            End If

            If ServerConnection.isLogFileReadActive = True And ServerConnection.isConnected = True And ServerConnection.attemptConnection = False Then
                Try
                    If theClientStreamCrysisLog.Position < theClientStreamCrysisLog.Length Then processServerLogData(tempBuffer, theClientStreamCrysisLog, theCrysisChatClientLog)
                Catch ex As Exception
                End Try
            End If

            System.Threading.Thread.Sleep(1)
            If isAppClosing = True Then Exit Do

        Loop

        'UNLOCK CRYSIS LOGFILE
        Try
            theClientStreamCrysisLog.Close()
            theClientStreamCrysisLog = Nothing
        Catch ex As Exception
        End Try

        Try
            theCrysisChatClientLog.Close()
            theCrysisChatClientLog = Nothing
        Catch ex As Exception
        End Try

    End Sub

    Public Shared Function processServerLogData(ByRef tempBuffer() As Byte, ByRef serverLogFileStream As System.IO.FileStream, ByRef chatLogFileStream As System.IO.FileStream) As Boolean
        Dim theDiskReadActiveLen As Integer
        Dim theDiskReadBytes As Integer
        Dim theDiskTextDataType As Short
        Dim theBatchString As String
        Dim theChatMessage As String
        Dim theSearchIndex As Int32
        Dim theEndIndex As Int32
        Dim theStartIndex1 As Int32
        Dim theStartIndex2 As Int32
        Dim theChatTime As Long
        Dim theChatConnectedUser As ConnectedUser
        Dim theChatUserName As String
        Dim theToIndex As Int32
        Dim theCommand As CommandLineCommand

        Try
            '**** INPUT STREAM VARIABLES *******
            theDiskReadActiveLen = 0
            theDiskReadBytes = 0
            theDiskTextDataType = 0
            theBatchString = ""
            theChatTime = Now.Ticks
            theChatMessage = ""
            theChatUserName = ""
            theChatConnectedUser = Nothing
            theEndIndex = 0
            theStartIndex2 = 0
            theSearchIndex = 0

            'OK INIT SECTION COMPLETE. DO THE MAIN READ OPERATION
            Do
                Try
                    If serverLogFileStream.CanRead = False Then Exit Function
                Catch ex As Exception
                    Exit Function
                End Try

                If serverLogFileStream.Position >= serverLogFileStream.Length Then
                    'WAIT FOR MORE DATA
                    Exit Do
                End If

                'OK WE HAVE MORE DATA. READ IT
                theDiskReadActiveLen = CType(serverLogFileStream.Length - serverLogFileStream.Position, Integer)
                If theDiskReadActiveLen > 32000 Then theDiskReadActiveLen = 32000

                theDiskReadBytes = serverLogFileStream.Read(tempBuffer, 0, theDiskReadActiveLen)

                If tempBuffer Is Nothing Or theDiskReadBytes = 0 Then Exit Function

                ' WE HAVE DATA. APPEND TO THE BATCH STRING FOR MODULAR STARTS ACCOSS MULTI DISK READ STRING BUFFERY
                theBatchString &= Encoding.ASCII.GetString(tempBuffer, 0, theDiskReadBytes)

                Do

                    If serverLogFileStream.CanRead = False Then Exit Function

                    'STOP IF WE HAVE BEEN PROCESSING FOR TOO LONG
                    If ((Now.Ticks - theChatTime) / TimeSpan.TicksPerSecond) > ServerLogReadTimeout Then Exit Function

                    'FIND NEXT INSTANCE OF A CHAT OR SERVER STRING
                    '"CHAT JOE TO ALL: sdrfwerwr"
                    '"CHAT BOB TO 1 2 3: dfg"
                    '"CHAT JIM TO: fghjkl"
                    '"CHAT JIM: fghjkl"
                    theStartIndex1 = theBatchString.IndexOf("CHAT ", theSearchIndex)
                    theStartIndex2 = theBatchString.IndexOf("** Server: ", theSearchIndex)

                    theDiskTextDataType = 0

                    If theStartIndex1 > -1 And (theStartIndex1 < theStartIndex2 Or theStartIndex2 = -1) Then
                        theDiskTextDataType = 1
                    ElseIf theStartIndex2 > -1 Then
                        theDiskTextDataType = 2
                    End If

                    theChatMessage = ""
                    If theDiskTextDataType = 1 Then
                        'FOUND CHAT. SCAN FOR THE END OF THE CHAT HEADER LINE
                        theSearchIndex = theBatchString.IndexOf(vbCrLf, theStartIndex1, theBatchString.Length - theStartIndex1)
                        If theSearchIndex <> -1 Then
                            theEndIndex = theSearchIndex
                            theSearchIndex = theBatchString.IndexOf(vbCrLf, theSearchIndex + 2, theBatchString.Length - theSearchIndex - 2)

                            If theSearchIndex <> -1 Then
                                'WE SEEM TO HAVE A COMPLETE CHAT LOG ENTRY

                                'MULTI ADMIN COMMAND SYSTEM: CHECK THAT THE SENDER IS AN ENABLED ADMIN
                                'AND THE TEXT IS A VALID COMMAND
                                If ChatAdminCommandsActive = True Then
                                    theToIndex = theBatchString.LastIndexOf(" to ", theEndIndex, theEndIndex - theStartIndex1)

                                    'IF A TO, TEHN WE HAVE TO DO A COMMAND
                                    If theToIndex <> -1 Then
                                        'GRAB THE USERNAME
                                        theChatUserName = theBatchString.Substring(theStartIndex1 + 5, theToIndex - theStartIndex1 - 5)
                                    Else
                                        'BROADCAST CHAT. NO TO. NO COMMAND CAN APPLY
                                        theChatUserName = ""
                                    End If

                                    If theChatUserName <> "" Then
                                        'WE HAVE IT. NOW FIND USER INFO (USER MUST BE ADMIN AND COMMAND MUST BE VALID)
                                        theChatConnectedUser = theServerConnection.getUserByUserName(theChatUserName)

                                        'USER NOT CONNECTED. LOG MESSAGE ONLY
                                        If theChatConnectedUser Is Nothing Then GoTo LogMessageOnly

                                        'USER NOT ADMIN
                                        If theChatConnectedUser.AdminUser Is Nothing Then GoTo LogMessageOnly

                                        'IF ADMIN IS ACTIVE, TEST FOR COMMAND
                                        If theChatConnectedUser.AdminUser.IsEnabled = True Then
                                            theCommand = New CommandLineCommand(theBatchString.Substring(theEndIndex + 5, theSearchIndex - theEndIndex - 5))

                                            If theCommand.IsRconnectCommand = True Then processAdminChatCommand(theCommand, theChatConnectedUser)
                                            theCommand = Nothing
                                        End If
                                    End If

                                End If
LogMessageOnly:
                                'LOG THE CHAT IF SELECTED
                                If LogInGamePlayerChat = True Then
                                    theChatMessage = "(" & Now.ToString & ") " & System.Web.HttpUtility.HtmlDecode(theBatchString.Substring(theStartIndex1, theSearchIndex - theStartIndex1))
                                End If

                            End If

                        End If

                    ElseIf theDiskTextDataType = 2 Then
                        'FOUND A SERVER MESSAGE. SCAN FOR ITS END MARKER
                        theSearchIndex = theBatchString.IndexOf("**" & vbCrLf, theStartIndex2 + 11, theBatchString.Length - theStartIndex2 - 11)
                        If theSearchIndex <> -1 And LogInGameServerMessages = True Then
                            theChatMessage = "(" & Now.ToString & ") " & "ADMIN SAY:" & vbCrLf & "  " & System.Web.HttpUtility.HtmlDecode(theBatchString.Substring(theStartIndex2 + 11, theSearchIndex - theStartIndex2 - 11))
                        End If

                    Else
                        'THEY ARE NONE. KEEP IN BUFFER IN CASE WE HAVE A STARTING STRING CHOP
                        Exit Do
                    End If

                    'IF WE FOUND AN ALWAYS LOG ITEM THEN LOG IT TO THE CHAT LOG
                    If theChatMessage <> "" Then

                        theChatMessage &= vbCrLf

                        SyncLock (lockChatLog)
                            'LOG THE CHAT ENTRY INTO MEMORY
                            ServerConnection.serverInGameChat &= theChatMessage
                        End SyncLock

                        'LOG THE CHAT ENTRY TO DISK WITHOUT AN OBJECT LOCK
                        If isSaveInGameChatLogToDisk = True AndAlso chatLogFileStream.CanWrite = True Then
                            chatLogFileStream.Write(Encoding.ASCII.GetBytes(theChatMessage), 0, theChatMessage.Length)
                            chatLogFileStream.Flush()
                        End If
                    End If

                    If theSearchIndex = -1 Then
                        theSearchIndex = theStartIndex1
                        Exit Do
                    End If

                    'WAIT A MILLISECOND - BY ALLOWING OTHER THREADS TO BE PROCESSED
                    System.Threading.Thread.Sleep(1)
                Loop

                System.Threading.Thread.Sleep(1)

            Loop

        Catch ex As Exception
            updateConnectionStatusLog("SERVERLOGFILECRASH: " & ex.Message & ex.StackTrace)
        End Try

    End Function

    Public Shared Sub processAdminChatCommand(ByRef theCommand As CommandLineCommand, ByRef theUser As ConnectedUser)
        Dim theCommandString As String = ""
        Dim theReply As String = ""
        Dim theUserCommand As ConnectedUser
        Dim theNewCustomBan As CustomBan
        Dim theBanType As String

        Select Case theCommand.TheCommand

            Case "pban"
                If theCommand.TheParamsArr.Length <> 0 Then
                    theUserCommand = theServerConnection.getUserByPartialName(theCommand.TheParamsArr(0).ToString)

                    If theUserCommand Is Nothing Then
                        theReply = "ERROR - Permaban failed: Player not found or too many similar names"
                    Else
                        If theUserCommand.AdminUser Is Nothing Then
                            theNewCustomBan = New CustomBan(theUserCommand)

                            theBanType = ""
                            If theCommand.TheParamsArr.Length > 1 Then theBanType = theCommand.TheParamsArr(1).ToString

                            If theBanType = "ip" Then
                                theNewCustomBan.Domain = ""
                                theNewCustomBan.UserName = ""
                                theNewCustomBan.ProfileID = 0
                            ElseIf theBanType = "id" Then
                                theNewCustomBan.IP = ""
                                theNewCustomBan.Domain = ""
                                theNewCustomBan.UserName = ""
                            ElseIf theBanType = "domain" Then
                                theNewCustomBan.IP = ""
                                theNewCustomBan.UserName = ""
                                theNewCustomBan.ProfileID = 0
                            ElseIf theBanType = "name" Then
                                theNewCustomBan.IP = ""
                                theNewCustomBan.Domain = ""
                                theNewCustomBan.ProfileID = 0
                            ElseIf theBanType <> "full" Then
                                theNewCustomBan.UserName = ""
                                theNewCustomBan.Domain = ""
                            End If

                            theNewCustomBan.GenerateTitle()
                            theNewCustomBan.LastModifiedBy = theUser.AdminUser.UserName
                            theNewCustomBan.SaveBan(True)

                            'BAN SUCCESSFUL. NO SERVER COMMAND IS SENT
                            theCommandString = ""

                        Else
                            theReply = "ERROR - Permaban failed: Unable to kick an admin"
                        End If
                    End If
                End If

            Case "kick"
                If theCommand.TheParamsArr.Length <> 0 Then
                    theUserCommand = theServerConnection.getUserByPartialName(theCommand.TheParamsArr(0))
                    If Not (theUserCommand Is Nothing) Then

                        If theUserCommand.AdminUser Is Nothing Then
                            theCommandString = "kickid " & theUserCommand.SlotID.ToString

                        Else
                            theReply = "ERROR - Kick failed: Unable to kick an admin"
                        End If
                    Else
                        theReply = "ERROR - Kick failed: Player not found or too many similar names"
                    End If
                End If

            Case "cryban"
                If theCommand.TheParamsArr.Length <> 0 Then
                    theUserCommand = theServerConnection.getUserByPartialName(theCommand.TheParamsArr(0))
                    If Not (theUserCommand Is Nothing) Then
                        If theUserCommand.AdminUser Is Nothing Then
                            theCommandString = "ban " & theUserCommand.ProfileID.ToString

                        Else
                            theReply = "ERROR - Crysis Ban failed: Unable to kick an admin"
                        End If
                    Else
                        theReply = "ERROR - Crysis Ban failed: Player not found or too many similar names"
                    End If
                End If

                'rcon pb_sv_ban {number}
            Case "punkban"
                If theCommand.TheParamsArr.Length <> 0 Then
                    theUserCommand = theServerConnection.getUserByPartialName(theCommand.TheParamsArr(0))
                    If Not (theUserCommand Is Nothing) Then
                        If theUserCommand.AdminUser Is Nothing Then
                            theCommandString = "pb_sv_ban " & theUserCommand.SlotID.ToString

                        Else
                            theReply = "ERROR - Punkbuster Ban failed: Unable to kick an admin"
                        End If
                    Else
                        theReply = "ERROR - Punkbuster Ban failed: Player not found or too many similar names"
                    End If
                End If


            Case "rc"
                theCommandString = theCommand.TheParamsStr

        End Select

        'DATA FROM ADMIN CHAT COMMAND PROCESSED. SEND COMMAND TO SERVER
        If theCommandString <> "" Then
            theReply = sendCommandToQueue(theCommandString)
            theCommandString = " (ACTUAL COMMAND: " & theCommandString & ")"
        Else
            theCommandString = ""
        End If

        If theReply <> "" Then
            theCommandString = theCommandString & " (REPLY: " & theReply & ")"
        End If

        updateConnectionStatusLog("ADMIN CHAT COMMAND. USER: " & theUser.Name & " CHAT COMMAND: " & theCommand.TheFullCommandLine & theCommandString)
    End Sub
#End Region

    Public Shared Function GetApplicationExecutablePath() As String
        Dim returnString As String = Directory.GetParent(Application.ExecutablePath).ToString
        If returnString.Length > 3 And Not returnString.Substring(returnString.Length) = "\" Then _
            returnString = returnString & "\"
        Return returnString

    End Function
#End Region

End Class
