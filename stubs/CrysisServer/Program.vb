' STAND-IN for the game's dedicated server: not the real server. It speaks the HTTP XML-RPC
' console that Rconnect talks to (challenge, authenticate, console commands, status), keeps its
' players in a text file that it reads on each status, counts the round down, and writes
' sv_say messages to its log file, so that Rconnect's own code can run against it.
'
' Options: -port 64089 -password secret -players players.txt -log server.log -round 1200
'          -name "Test Server"
' Players file, one player a line: slot,name,profile,address:port,ping,state
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography

Module Program

    Private thePort As Integer = 64089
    Private thePassword As String = "secret"
    Private thePlayersFile As String = "players.txt"
    Private theLogFile As String = "server.log"
    Private theRoundSeconds As Integer = 1200
    Private theServerName As String = "Test Server"

    Private theLevel As String = "Multiplayer/PS/Mesa"
    Private theGameRules As String = "PowerStruggle"
    Private theRoundStart As DateTime = Now
    Private theBannedProfiles As New ArrayList
    Private lockServer As New Object

    Sub Main(ByVal args() As String)
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i).ToLower
                Case "-port" : thePort = CInt(args(i + 1))
                Case "-password" : thePassword = args(i + 1)
                Case "-players" : thePlayersFile = args(i + 1)
                Case "-log" : theLogFile = args(i + 1)
                Case "-round" : theRoundSeconds = CInt(args(i + 1))
                Case "-name" : theServerName = args(i + 1)
            End Select
        Next
        If Not File.Exists(thePlayersFile) Then File.WriteAllText(thePlayersFile, "")

        Dim theListener As New TcpListener(IPAddress.Loopback, thePort)
        theListener.Start()
        Console.WriteLine("Stand-in game server '" & theServerName & "' on 127.0.0.1:" & thePort)
        Do
            Dim theClient As TcpClient = theListener.AcceptTcpClient()
            Dim theThread As New Threading.Thread(AddressOf ServeClient)
            theThread.IsBackground = True
            theThread.Start(theClient)
        Loop
    End Sub

    ' One keep-alive connection: HTTP POSTs whose XML-RPC methodName is the console command line.
    Private Sub ServeClient(ByVal theState As Object)
        Dim theClient As TcpClient = theState
        Dim theStream As NetworkStream = theClient.GetStream()
        Dim theChallenge As String = ""
        Dim isAuthorized As Boolean = False
        Try
            Do
                Dim theHeader As String = ReadHeader(theStream)
                If theHeader = "" Then Exit Do
                Dim theLength As Integer = 0
                For Each theLine As String In theHeader.Split(vbCrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    If theLine.ToLower.StartsWith("content-length:") Then theLength = CInt(theLine.Substring(15).Trim)
                Next
                Dim theBody(theLength - 1) As Byte
                Dim theRead As Integer = 0
                Do While theRead < theLength
                    Dim n As Integer = theStream.Read(theBody, theRead, theLength - theRead)
                    If n <= 0 Then Exit Do
                    theRead += n
                Loop
                Dim theXML As String = Encoding.UTF8.GetString(theBody, 0, theRead)
                Dim theCommand As String = GetElement(theXML, "methodName")
                Console.WriteLine("COMMAND: " & theCommand)

                Dim theReply As String
                If theCommand = "challenge" Then
                    theChallenge = Guid.NewGuid().ToString("N").Substring(0, 16)
                    theReply = theChallenge
                ElseIf theCommand.StartsWith("authenticate ") Then
                    Dim theHash As String = theCommand.Split(" "c)(1)
                    isAuthorized = theChallenge <> "" And theHash = MD5Hex(theChallenge & ":" & thePassword)
                    theReply = If(isAuthorized, "authorized", "unauthorized")
                ElseIf Not isAuthorized Then
                    theReply = "unauthorized"
                Else
                    SyncLock lockServer
                        theReply = RunCommand(theCommand)
                    End SyncLock
                End If
                WriteReply(theStream, theReply)
            Loop
        Catch ex As Exception
        End Try
        theClient.Close()
    End Sub

    Private Function RunCommand(ByVal theCommandLine As String) As String
        Dim theSpace As Integer = theCommandLine.IndexOf(" ")
        Dim theCommand As String = If(theSpace = -1, theCommandLine, theCommandLine.Substring(0, theSpace)).ToLower
        Dim theArgs As String = If(theSpace = -1, "", theCommandLine.Substring(theSpace + 1).Trim)
        CheckRoundEnd()

        Select Case theCommand
            Case "status"
                Return StatusText()
            Case "sv_servername"
                Return "    $3sv_servername = $6" & theServerName & " $5[DUMPTODISK]"
            Case "sv_port"
                Return "    $3sv_port = $6" & thePort & " $5[DUMPTODISK]"
            Case "kickid"
                Return If(RemovePlayers(0, theArgs), "Kicked slot " & theArgs, "No player in slot " & theArgs)
            Case "ban"
                theBannedProfiles.Add(theArgs)
                RemovePlayers(2, theArgs)
                Return "Banned profile " & theArgs
            Case "sv_say"
                ' sv_say here only appends the message to the log file and reaches no player,
                ' whereas on the real game server the command sends the message to the players in
                ' the game.
                File.AppendAllText(theLogFile, "** Server: " & theArgs & " **" & vbCrLf)
                Return ""
            Case "map"
                Dim theFolder As String = "PS"
                Select Case theGameRules
                    Case "InstantAction" : theFolder = "IA"
                    Case "TeamInstantAction" : theFolder = "TIA"
                    Case "TeamAction" : theFolder = "TA"
                End Select
                theLevel = "Multiplayer/" & theFolder & "/" & theArgs
                theRoundStart = Now
                Return "Loading map " & theLevel
            Case "sv_gamerules"
                theGameRules = theArgs
                Return "Game rules " & theArgs
            Case "sv_restart"
                theRoundStart = Now
                Return "Round restarted"
            Case "g_timelimit"
                theRoundSeconds = CInt(Val(theArgs) * 60)
                Return "Time limit " & theArgs
            ' These three commands are only echoed back and change nothing here. In particular,
            ' pb_sv_ban leaves the player in the players file and in the status list, while
            ' PunkBuster's real pb_sv_ban bans that player from the server.
            Case "pb_sv_ban", "x_punish", "x_award_points"
                Return "OK: " & theCommandLine
        End Select
        If theArgs.StartsWith("= ") Then Return "    $3" & theCommand & " = $6" & theArgs.Substring(2)
        Return "[Warning] Unknown command: " & theCommand
    End Function

    Private Sub CheckRoundEnd()
        If (Now - theRoundStart).TotalSeconds >= theRoundSeconds Then theRoundStart = Now
    End Sub

    Private Function StatusText() As String
        Dim theLeft As Integer = Math.Max(0, theRoundSeconds - CInt(Math.Floor((Now - theRoundStart).TotalSeconds)))
        Dim thePlayers As New StringBuilder
        Dim theCount As Integer = 0
        For Each thePlayer As String() In ReadPlayers()
            If thePlayer.Length >= 6 AndAlso Not theBannedProfiles.Contains(thePlayer(2)) Then
                thePlayers.Append("name: " & thePlayer(1) & "  id: " & thePlayer(0) & "  ip: " & thePlayer(3) &
                                  "  ping: " & thePlayer(4) & "  state: " & thePlayer(5) & " profile: " & thePlayer(2) & vbLf)
                theCount += 1
            End If
        Next
        Return "-----------------------------------------" & vbLf &
               "Server Status:" & vbLf &
               "name: " & theServerName & vbLf &
               "ip: " & Dns.GetHostName() & vbLf &
               "version: 1.1.1.6156" & vbLf &
               "level: " & theLevel & vbLf &
               "gamerules: " & theGameRules & vbLf &
               "players: " & theCount & "/32" & vbLf &
               "time remaining: " & (theLeft \ 60) & ":" & (theLeft Mod 60).ToString("00") & vbLf &
               "-----------------------------------------" & vbLf &
               "Connection Status:" & vbLf & thePlayers.ToString
    End Function

    Private Function ReadPlayers() As ArrayList
        Dim thePlayers As New ArrayList
        For Each theLine As String In File.ReadAllLines(thePlayersFile)
            If theLine.Trim <> "" Then thePlayers.Add(theLine.Split(","c))
        Next
        Return thePlayers
    End Function

    ' Takes out of the players file every player whose field (0 slot, 2 profile) has the value.
    Private Function RemovePlayers(ByVal theField As Integer, ByVal theValue As String) As Boolean
        Dim theKept As New StringBuilder
        Dim isRemoved As Boolean = False
        For Each thePlayer As String() In ReadPlayers()
            If thePlayer.Length > theField AndAlso thePlayer(theField).Trim = theValue Then
                isRemoved = True
            Else
                theKept.Append(String.Join(",", thePlayer) & vbLf)
            End If
        Next
        File.WriteAllText(thePlayersFile, theKept.ToString)
        Return isRemoved
    End Function

    Private Function ReadHeader(ByVal theStream As NetworkStream) As String
        Dim theHeader As New StringBuilder
        Do
            Dim b As Integer = theStream.ReadByte()
            If b = -1 Then Return ""
            theHeader.Append(ChrW(b))
            If theHeader.Length >= 4 AndAlso theHeader.ToString(theHeader.Length - 4, 4) = vbCrLf & vbCrLf Then Return theHeader.ToString
        Loop
    End Function

    ' Header and body go out in two writes, as a real HTTP server may send them.
    Private Sub WriteReply(ByVal theStream As NetworkStream, ByVal theReply As String)
        Dim theBody As Byte() = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?><methodResponse><params><param><value><string>" &
                                                       Web.HttpUtility.HtmlEncode(theReply) & "</string></value></param></params></methodResponse>")
        Dim theHeader As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/xml" & vbCrLf &
                                                          "Content-Length: " & theBody.Length & vbCrLf & "Connection: keep-alive" & vbCrLf & vbCrLf)
        theStream.Write(theHeader, 0, theHeader.Length)
        theStream.Flush()
        theStream.Write(theBody, 0, theBody.Length)
    End Sub

    Private Function GetElement(ByVal theXML As String, ByVal theName As String) As String
        Dim theStart As Integer = theXML.IndexOf("<" & theName & ">")
        Dim theEnd As Integer = theXML.IndexOf("</" & theName & ">")
        If theStart = -1 Or theEnd = -1 Then Return ""
        Return Web.HttpUtility.HtmlDecode(theXML.Substring(theStart + theName.Length + 2, theEnd - theStart - theName.Length - 2))
    End Function

    Private Function MD5Hex(ByVal theText As String) As String
        Dim theHash As Byte() = MD5.Create().ComputeHash(Encoding.Default.GetBytes(theText))
        Return BitConverter.ToString(theHash).Replace("-", "").ToLower
    End Function

End Module
