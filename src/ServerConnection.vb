''' <summary>
''' All users live in the shared listConnectedUsers, so every ServerConnection instance reads and
''' changes the same list.
''' </summary>
Public Class ServerConnection

    Public Shared serverInitialConnect As Boolean = True

    Public Shared autoSayObject As New AutoSay
    ''' <summary>
    ''' Only getUserByPartialName takes lockUserList. The other members here read and change this
    ''' list without it.
    ''' </summary>
    Public Shared listConnectedUsers As New ArrayList()
    Public Sub addUser(ByRef theUser As ConnectedUser)
        'recieves a ConnectedUser and adds it to the connectedUsers arrayList
        listConnectedUsers.Add(theUser)
    End Sub

    ''' <summary>
    ''' Returns False when no user has the slot. Only the first user with that SlotID is removed.
    ''' </summary>
    Public Function removeUserBySlotID(ByVal theSlotID As Long) As Boolean
        'removes a user based on its slotID
        Dim tmpUser As ConnectedUser = getUserBySlotID(theSlotID)
        If tmpUser Is Nothing Then
            Return False
        Else
            listConnectedUsers.Remove(tmpUser)
            Return True
        End If
    End Function
    Public Function getAllUsersArrayList() As ArrayList
        'returns the arraylist of users
        Return listConnectedUsers
    End Function

    Public Function getUserBySlotID(ByVal theSlotID As Long) As ConnectedUser
        'returns the ConnectedUser that matches the SlotID from the connectedUsers arrayList
        Dim theUser As ConnectedUser

        For Each theUser In listConnectedUsers
            If theUser.SlotID = theSlotID Then
                Return theUser
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Any string Convert.ToInt64 rejects ends in the catch and returns Nothing. A Nothing string
    ''' converts to 0, so it looks up slot 0.
    ''' </summary>
    Public Function getUserBySlotID(ByVal theSlotID As String) As ConnectedUser
        'overload for users still specified the slotID as a string
        'it works fine as long as the string can convert to a number silently
        Dim tmpUser As ConnectedUser = Nothing
        Try
            tmpUser = Me.getUserBySlotID(Convert.ToInt64(theSlotID))
        Catch ex As Exception
        End Try
        Return tmpUser
    End Function

    ''' <summary>
    ''' Returns the first user whose Name equals theUserName, or Nothing when none does.
    ''' </summary>
    Public Function getUserByUserName(ByVal theUserName As String) As ConnectedUser
        'returns the ConnectedUser that matches the UserName from the connectedUsers arrayList
        Dim theUser As ConnectedUser
        For Each theUser In listConnectedUsers
            If theUser.Name = theUserName Then
                Return theUser
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns a user only when exactly one name contains the text. With no match or several
    ''' matches it returns Nothing; for example "bo" against "Bob" and "Bobby" gives Nothing.
    ''' </summary>
    Public Function getUserByPartialName(ByVal thePartialName As String) As ConnectedUser
        'same another one searches the users for a nick by a partial match
        'for now, allows unicode characters
        SyncLock lockUserList

            Dim foundUser As ConnectedUser = Nothing
            Dim tmpUser As ConnectedUser

            For Each tmpUser In listConnectedUsers
                ' Start 0 with count Name.Length searches the whole name. An empty partial name is
                ' found at index 0 in every name.
                If tmpUser.Name.IndexOf(thePartialName, 0, tmpUser.Name.Length, StringComparison.OrdinalIgnoreCase) <> -1 Then
                    'the partial name matched in a case insensitive search
                    'now lets make sure its only a single player that is found
                    If foundUser IsNot Nothing Then
                        ' A second match makes the input ambiguous, so the result is cleared and
                        ' the search stops.
                        foundUser = Nothing
                        Exit For
                    End If

                    foundUser = tmpUser
                End If
            Next

            Return foundUser
        End SyncLock
    End Function

    Public Sub resetUserStatus()
        'resets all players to be offline and need connection
        Dim tmpUser As ConnectedUser

        For Each tmpUser In listConnectedUsers
            tmpUser.resetUserStatus()
        Next
    End Sub

    ''' <summary>
    ''' Walks from the last index down, so Remove does not shift the items still to be visited.
    ''' While isConnected is False, every user is disconnected and removed.
    ''' </summary>
    Public Sub detectLogouts()
        'detects users logging out by checking to see if they still connected
        If listConnectedUsers.Count = 0 Then
            Exit Sub
        Else
            Try
                'detect the logouts from the bottom of the list up

                Dim n As Int16 = CShort(listConnectedUsers.Count - 1)
                Dim tmpUser As ConnectedUser = Nothing

                ' Count was checked above, so n starts at 0 or more, and the loop ends after index
                ' 0.
                While 0 = 0
                    tmpUser = CType(listConnectedUsers.Item(n), ConnectedUser)

                    If Not tmpUser Is Nothing Then
                        ' Or is not short-circuit, so isUserConnected is evaluated even when
                        ' isConnected is already False.
                        If tmpUser.isUserConnected = False Or isConnected = False Then
                            tmpUser.disconnectUser()
                            listConnectedUsers.Remove(tmpUser)
                        End If
                    End If

                    If n > 0 Then
                        n -= 1
                    Else
                        Exit While
                    End If
                End While

            Catch ex As Exception
                ' Errors are logged, not rethrown. Users handled before the error stay removed.
                updateConnectionStatusLog("LOGOUT ERROR: " & ex.Message & ex.StackTrace)
            End Try
        End If
    End Sub

    Public Sub detectServerLag()
        'if a lot of users are lagging, then the server itself is lagged
        'which will affect all user pings
        Dim countLaggingUser As Int16 = 0
        ' Ticks are 100 ns, so dividing by 10,000,000 gives seconds. The body runs once 5 seconds
        ' have passed since serverLagLastTime.
        If (Now.Ticks - serverLagLastTime) / TimeSpan.TicksPerSecond >= 5 Then
            'calculate the lag every 5 seconds
            serverLagLastTime = Now.Ticks
            For Each theUser As ConnectedUser In listConnectedUsers
                ' A ping equal to the maximum also counts as lagging.
                If theUser.CurrentPing >= theCrysisServerMaxPing Then
                    countLaggingUser += 1
                End If
            Next

            'if 80% or more of players are lagging, then the server is lagging
            If countLaggingUser > 0 And countLaggingUser >= Convert.ToInt16(statusServerCurrentPlayers * 0.8) Then
                isServerLagged = True
            Else
                isServerLagged = False
            End If
        End If
    End Sub

    '[Shared Variables Section]
    Public Shared statusServerName As String = ""
    Public Shared statusServerDomain As String = ""
    Public Shared statusServerGamePort As String = ""
    Public Shared statusServerTimeRemaining As String = ""
    Public Shared statusServerCurrentPlayers As Int16 = 0
    Public Shared statusServerMaxPlayers As Int16 = 0
    Public Shared statusServerIP As String = ""
    Public Shared statusServerLevel As String = ""
    Public Shared statusServerGamerules As String = ""
    Public Shared statusServerLevelShortName As String = ""
    Public Shared serverInGameChat As String = ""
    Public Shared serverRoundStartTime As Int64 = 0

    ''' <summary>
    ''' Ends with detectLogouts, so when isConnected is False this also empties the user list.
    ''' </summary>
    Public Sub ClearStatusVars()
        statusServerName = ""
        statusServerDomain = ""
        statusServerGamePort = ""
        statusServerTimeRemaining = ""
        statusServerCurrentPlayers = 0
        statusServerMaxPlayers = 0
        statusServerIP = ""
        statusServerLevel = ""
        statusServerGamerules = ""
        statusServerLevelShortName = ""
        serverInGameChat = ""
        serverRoundStartTime = 0
        Me.detectLogouts()
    End Sub

    'A general serverCommand Object
    '==========================================
    'connection-wide
    Public Shared theServerStatusText As String = ""
    ''' <summary>
    ''' Set once when the class is first used, not per connection.
    ''' </summary>
    Public Shared theServerStatusLastUpdate As Int64 = Now.Ticks
    Public Shared theConnectionStatus As String = ""
    Public Shared theConnectionLog As String = ""
    Public Shared theNextMapQueued As String = ""
    Public Shared theServerRootDirectory As String = ""
    Public Shared rconnectServerVersion As Decimal = -1
    Public Shared isLogFileReadActive As Boolean = False ' *not used*
    Public Shared serverLagLastTime As Int64 = Now.Ticks
    Public Shared isServerLagged As Boolean = False

    'used when connecting and disconnecting
    Public Shared theGameServerType As Int16 = 0
    Public Shared isConnected As Boolean = False
    Public Shared attemptConnection As Boolean = False
    Public Shared attemptDisconnect As Boolean = False

    Public Shared theServerQueueCommand As String = ""
    Public Shared theServerQueueReturn As String = ""

    Public Shared attemptReconnect As Boolean = True
    Public Shared keepConnectionLog As Boolean = True
    Public Shared connectionLogSaveToDisk As Boolean = True
    Public Shared theLockWindowPassword As String = ""

    Public Shared isRconnectMasterServerEnabled As Boolean = False
    Public Shared rconnectMasterAddress As String = "Listen on all IPs"     ' default; if the user changes it, then it's saved here.
    Public Shared rconnectMasterPort As Int32 = 64998                       ' default; if the user changes it, then it's saved here.
    Public Shared httpServerAddress As String = "localhost"
    Public Shared httpServerPort As Int32 = 64089
    Public Shared httpUserName As String = ""
    Public Shared httpPassword As String = ""

    Public Shared theLogFileLocation As String = ""
    'for server monitoring from the log file
    Public Shared isActiveServerMonitor As Boolean = True

    Public Shared isAutoConnectCryServOnStartup As Boolean = False

    Public Shared isSystemTrayIconEnabled As Boolean = True
    Public Shared isAskBeforeClosingRconnect As Boolean = True


    'TCP LAYER
    Public Shared serverTcpClient As New Net.Sockets.TcpClient()

End Class
