' Holds the live state of one connected player and applies the server's join, name, ping, address
' and ban rules whenever a property is assigned. Each setter compares the incoming value with the
' stored one, marks the user as updated on a change and runs its checks, so kick, ban and warning
' decisions happen as side effects of assignment. Kicks and bans are not carried out here: the
' class only sets request flags and builds up reason text for other code to act on. It reads and
' updates shared module-level settings and lists (admins, reserved names, bans, daily users, the
' ban log queue). Order matters: the first accepted name calls connectUser, which links an admin
' only if a ProfileID set has already found one, and IP or Domain sets can trigger DNS lookups
' that fill in the other field.
Imports System.Net
Imports System.Net.Sockets

Public Class ConnectedUser
    Private _IP As String = ""
    Private _Domain As String = ""
    Private _Name As String = ""
    Private _SmartName As String = ""
    Private _kickBanReason As String = ""
    Private _AlternativeName As String = ""
    Private _ProfileID As String = "-1"                        'Set to "-1" for standard users otherwise admin profile
    ''' <summary>
    ''' Taken when the object is built; both the slow-connect kick in State and the elapsed time in
    ''' TimeSmart measure from here.
    ''' </summary>
    Private _ConnectTime As Long = Now.Ticks
    Private _CurrentPing As Short = 0
    ''' <summary>
    ''' Starts at 1; the code treats 3 as fully joined, anything below 3 as still connecting, and
    ''' values above 1 as late enough for admin ID detection in ProfileID.
    ''' </summary>
    Private _State As Short = 1
    Private _SlotID As Long = -1                                            'Set to -1 a legal slotID can not be negative
    Private _ClientSidePort As Integer = 0                                  'Set to 0 for null value
    ''' <summary>
    ''' Zero means no high-ping warning has been sent yet; otherwise it holds the tick count of that
    ''' warning, which starts the 15 second grace period.
    ''' </summary>
    Private _PingWarningTime As Long = 0
    Private _KickBanWarningTime As Long = 0
    ''' <summary>
    ''' Starting at zero makes the first CurrentPing set always take a sample.
    ''' </summary>
    Private _lastPingSampleTime As Long = 0
    ''' <summary>
    ''' Counts DNS lookups that actually ran; the IP and Domain setters stop calling
    ''' performDNSLookup once it reaches 2.
    ''' </summary>
    Private _DNSLookupCounter As Short = 0
    Private _isUserUpdated As Boolean              'This gets set each time the user gets updated, it is used to resynch the user in the connected users list after updating from server log
    ''' <summary>
    ''' These kick and ban flags are requests only; this class sets them and leaves the actual kick
    ''' or ban to its callers.
    ''' </summary>
    Private _isKickMe As Boolean
    Private _isBanMe As Boolean
    Private _isKickNow As Boolean
    Private _isUserConnected As Boolean
    Private _isUserKicked As Boolean
    Private _isUserFullyConnected As Boolean
    Private _isInitialConnect As Boolean
    Private _isUserLocal As Boolean
    Private _isUserLAN As Boolean
    Private _isIllegalCharInUserName As Boolean
    ''' <summary>
    ''' Set by both the local and the LAN rules in the IP and Domain setters.
    ''' </summary>
    Private _isSpoofedLANAddress As Boolean
    Private _isSpoofedLocalAddress As Boolean
    Private _isIllegalDNSCheck As Boolean
    Private _isDNSLookupSuccessfull As Boolean
    Private _isDisconnected As Boolean
    Private _AdminUser As Admin
    Private _RegisteredUser As UserName
    ''' <summary>
    ''' Boxed Short ping samples, oldest first, capped at antiLagMaxSamples by CurrentPing.
    ''' </summary>
    Private _userPingHistory As New ArrayList
    ''' <summary>
    ''' Accepted names, oldest first, capped at userNameHistoryMaxSamples; an empty list tells the
    ''' Name setter that this is the user's first name.
    ''' </summary>
    Private _userNameHistory As New ArrayList

    ''' <summary>
    ''' A new user starts connected but not fully joined, with the initial-connect path of the Name
    ''' setter still open; flags not set here default to False.
    ''' </summary>
    Public Sub New()
        _isKickMe = False
        _isBanMe = False
        _isUserConnected = True
        _isUserKicked = False
        _isUserFullyConnected = False
        _isInitialConnect = True
        _isUserUpdated = True
        _isUserLocal = False
        _isUserLAN = False
        _AdminUser = Nothing                                                'Set it to nothing as a user can not exist
        _RegisteredUser = Nothing
        _isDisconnected = False
        _isSpoofedLANAddress = False
        _isSpoofedLocalAddress = False
        _isIllegalDNSCheck = False
        _isIllegalCharInUserName = False
        _isDNSLookupSuccessfull = False
    End Sub

    Public Property IP() As String
        Get
            Return _IP
        End Get
        Set(ByVal Value As String)
            ' A blank value is ignored whenever an IP is already stored, so a blank reading cannot
            ' erase it; an equal value also skips every check below.
            If _IP <> Value And Value = "" Then
                'Do nothing
            Else
                If _IP <> Value Then
                    _IP = Value
                    _isUserUpdated = True

                    'Spoofed address checks
                    If _IP = "127.0.0.1" Then
                        _isUserLocal = True
                    End If

                    If autoKickLocalClients = True And _isUserLocal = True Then
                        _isSpoofedLANAddress = True
                        kickThisUser("Illegal IP Address: Local Spoof")
                    End If

                    ' IndexOf returning 0 means the address starts with that prefix.
                    If _IP.IndexOf("192.168.") = 0 Then
                        _isUserLAN = True
                    ElseIf _IP.IndexOf("10.") = 0 Then
                        _isUserLAN = True
                    ElseIf _IP.IndexOf("169.254.") = 0 Then
                        _isUserLAN = True
                    ElseIf _IP.IndexOf("172.") = 0 And _IP.Length > 4 Then  'OK, this gets a little complicated as 172 is only reserved when in the range 172.16-31.xxx.xxx
                        Dim ipOctetIndex2nd As Short = 0
                        Dim ipOctet2nd As String = _IP.Substring(4)
                        ipOctetIndex2nd = ipOctet2nd.IndexOf(".")
                        If ipOctetIndex2nd > 0 Then
                            ipOctet2nd = ipOctet2nd.Substring(0, ipOctetIndex2nd)
                            ' Both bounds are exclusive, so only second octets 16 through 31
                            ' count; CDbl needs the octet to be numeric.
                            If CDbl(ipOctet2nd) > 15 And CDbl(ipOctet2nd) < 32 Then
                                _isUserLAN = True
                            End If
                        End If
                    End If

                    If autoKickLANClients = True And _isUserLAN = True Then
                        _isSpoofedLANAddress = True
                        kickThisUser("Illegal IP Address: LAN")
                    End If
                End If
            End If

            ' Runs on every set, changed or not; performDNSLookup only does work and bumps the
            ' counter while one of IP or Domain is still empty, so there are at most two real
            ' lookups.
            If isPerformUserDNSLookup = True And _isDNSLookupSuccessfull = False And _DNSLookupCounter < 2 Then
                _isDNSLookupSuccessfull = performDNSLookup()
            End If
        End Set
    End Property

    Public Property Domain() As String
        Get
            Return _Domain
        End Get
        Set(ByVal Value As String)
            ' Once a non-empty domain is stored, any different value, even after the "Not
            ' Available" placeholder left by a failed lookup, is treated as a spoof and never
            ' replaces it; with autoKickSpoofedDNS off the new value is simply dropped.
            If _Domain <> Value And _Domain <> "" Then
                'Spoofed DNS Detected
                If autoKickSpoofedDNS Then
                    _isIllegalDNSCheck = True
                    kickThisUser("Illegal Domain: DNS Spoofed")
                End If
            Else 'It has or is currently the same
                If _Domain <> Value Then
                    _Domain = Value
                    _isUserUpdated = True

                    'Some special cases for Local and LAN users
                    If _Domain.Length > 5 Then
                        ' Matches only a trailing ".setup": "pc.setup" becomes "pc" and is marked
                        ' local, and the dot-free "pc" is then also marked LAN below.
                        If _Domain.LastIndexOf(".setup") = _Domain.Length - 6 Then
                            _Domain = _Domain.Substring(0, _Domain.Length - 6)
                            _isUserLocal = True
                        End If
                    End If

                    If _Domain = "localhost" Then
                        _isUserLocal = True
                    ElseIf _Domain = "local" Then
                        _isUserLocal = True
                    End If

                    If autoKickLocalClients = True And _isUserLocal = True Then
                        _isSpoofedLANAddress = True
                        kickThisUser("Illegal Domain: Local Spoof")
                    End If

                    ' A name with no dot, or shorter than five characters such as "a.b", counts as
                    ' a LAN host.
                    If _Domain.IndexOf(".") = -1 And _Domain <> "" Then
                        _isUserLAN = True
                    ElseIf _Domain.Length < 5 And _Domain <> "" Then
                        _isUserLAN = True
                    End If

                    If autoKickLANClients = True And _isUserLAN = True Then
                        _isSpoofedLANAddress = True
                        kickThisUser("Illegal Domain: LAN Spoof")
                    End If
                End If
            End If

            If isPerformUserDNSLookup = True And _isDNSLookupSuccessfull = False And _DNSLookupCounter < 2 Then
                _isDNSLookupSuccessfull = performDNSLookup()
            End If
        End Set
    End Property

    Public Property ClientSidePort() As Integer
        Get
            Return _ClientSidePort
        End Get
        Set(ByVal Value As Integer)
            If _ClientSidePort <> Value Then
                _ClientSidePort = Value
                _isUserUpdated = True
            End If
        End Set
    End Property

    Public Property ProfileID() As String
        Get
            Return _ProfileID
        End Get
        Set(ByVal Value As String)
            Dim IsDetectAdmin As Boolean = False
            ' Branches are tested in order and only the first match runs; every value goes through
            ' CDbl, so IDs must be numeric text.
            If CDbl(Value) < 0 And _State > 1 Then                  'This is an admin user or anyone that has -1 in front of their profile id
                _ProfileID = Value
                IsDetectAdmin = True
            ElseIf _ProfileID <> Value And CDbl(_ProfileID) <> -1 And _State > 1 Then 'detect ID change for admin users
                IsDetectAdmin = True

            ElseIf CDbl(Value) = 0 And _State = 3 And _isUserLAN = False And _isUserLocal = False Then
                IsDetectAdmin = True

            ElseIf _ProfileID <> Value And CDbl(_ProfileID) = -1 Then 'Change profile from default to admin user
                _ProfileID = Value
                ' A disabled admin is dropped here, so connectUser will later find no admin to
                ' link.
                _AdminUser = listAdmins.GetAdminByUser(Me)

                'Police the admin code if the admin is disabled 
                If _AdminUser IsNot Nothing Then
                    If _AdminUser.IsEnabled = False Then
                        _AdminUser = Nothing
                    End If
                End If
            End If
        End Set
    End Property

    Public Property SmartName() As String
        Get
            Return _SmartName
        End Get
        Set(ByVal Value As String)

            'Fix for connecting UserName
            If Value = "" And _isUserFullyConnected = False Then
                _SmartName = "<<Connecting User>>"
            ElseIf Value = "" Then
                _SmartName = "<<No Name>>"
            Else
                _SmartName = Value

                'Strip codes from user names if option is on
                If stripCodesFromUserNames Then
                    ' Removes every "$" followed by a single digit, so "$3Bob$7" becomes "Bob".
                    If Value.IndexOf("$") > -1 Then
                        For X As Short = 0 To 9
                            _SmartName = _SmartName.Replace("$" + X.ToString, "")
                        Next
                    End If
                End If
            End If
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            'Workaround to prevent username not eing detected in new names
            If _State < 3 And Value = "" And _isInitialConnect = True Then
                'This has atendency to miss and then catch the user join
                If LogUserConnects Then
                    ' This branch fires at most once, because it clears _isInitialConnect, and it
                    ' fires only for a blank name before the user is fully joined.
                    updateConnectionStatusLog("CONNECTING: " + Me.Address + " (ID: " + Me.ProfileID.ToString + " SLOT:" + CStr(Me.SlotID) + ")")
                End If

                ' _Name is still blank here, so SmartName usually receives the connecting
                ' placeholder.
                SmartName = _Name
                _isInitialConnect = False
                _isUserUpdated = True
            Else
                ' A blank name after the user has fully joined is ignored and keeps the existing
                ' name.
                If Value = "" And _isUserFullyConnected = True Then

                ElseIf _Name <> Value Or (_Name = "" And _State = 3 And _isInitialConnect = True) Then
                    'Catch a name change and update the user if there is a name change

                    _Name = Value
                    ' Reached on a real change, or on a blank name at state 3 while the initial
                    ' connect is still pending, so a join without a name is still processed once.
                    SmartName = _Name
                    _isUserUpdated = True
                    _isInitialConnect = False

                    'Auto Kick for Illegal name checks
                    If autoKickIllegalPlayerNames = True Then
                        ' Only a "%" character in the name makes it illegal.
                        Dim isNameBad As Boolean = True
                        If _Name.IndexOf("%") = -1 Then
                            isNameBad = False
                        End If

                        If isNameBad = True Then
                            _isIllegalCharInUserName = True
                            kickThisUser("Illegal player name")
                        End If
                    End If

                    ' Reserved-name actions: 0 warns and 1 kicks a user who does not match the
                    ' entry (a match links the entry as RegisteredUser), 2 kicks, 3 bans, and 4
                    ' bans with the IP unless a kick is already requested.
                    Dim theName As UserName = listUserNames.matchUserName(_Name)
                    If theName IsNot Nothing Then
                        If theName.IsEnabled = True Then
                            If theName.Action < 2 Then
                                'Check User to see if this is the right user name for this reserved name
                                If theName.isMatchUser(Me) = False Then
                                    ' A warning is only a chat message through the server command
                                    ' connection; no flag is set, so the user stays until they
                                    ' rename.
                                    If theName.Action() = 0 Then
                                        sendServerCommandNow(serverTcpClient, SayCommandKickBan & " (WARNING) '" + _Name + "' IS A RESERVED NAME - PLEASE CHANGE YOUR NAME NOW (WARNING)")
                                    ElseIf theName.Action() = 1 Then
                                        kickThisUser("Player name reserved - details do does not match")
                                    End If
                                Else
                                    'This is the user - link them to this class
                                    _RegisteredUser = theName
                                End If
                            ElseIf theName.Action() = 2 Then
                                kickThisUser("Bad player name")
                            ElseIf theName.Action() = 3 Or (theName.Action = 4 And isKickMe = False) Then
                                'Start the process of banning this idiot and let them know why
                                Dim theBan As New CustomBan(Me)
                                ' Domain is always cleared on the ban; the IP is kept and added to
                                ' the title only for action 4 and cleared for action 3.
                                theBan.Domain = ""
                                theBan.Reason = "Bad player name, AUTO-PERMABAN"
                                theBan.Title = _Name + " (AUTO-PERMABAN NAME), Profile ID:" + _ProfileID.ToString
                                If theName.Action = 4 Then                    'Process the automatically adding of the IP address to the ban
                                    theBan.Title += ", IP: " + _IP
                                Else
                                    theBan.IP = ""
                                End If

                                theBan.Title += ")"
                                ' banThisUser runs before the ban is added to the list, so its log
                                ' entry and reason come from this user's current fields.
                                banThisUser(theBan)

                                listBans.addBan(theBan)
                            End If

                        End If
                    End If

                    'Lookup Alternative Name feature for staff members and regulars
                    If isLookupAlternativeName = True Then
                        'If there are no records in the daily regulars then skip this feature
                        If listDailyUsers.DailyUsersList.Count <> 0 Then
                            'check if this is a player or someone you already know
                            If _AdminUser Is Nothing And _RegisteredUser Is Nothing Then
                                ' LookupAlternativeUserName only resets the alternative name, so
                                ' any value left here comes from SetAlternativeName; a value equal
                                ' to the current name is cleared.
                                If isUserKicked = False Then
                                    LookupAlternativeUserName()
                                    If _AlternativeName = _Name Then
                                        _AlternativeName = ""
                                    End If
                                End If
                            End If
                        End If
                    End If

                    'Usercode finalising on this name change
                    If _userNameHistory.Count = 0 Then
                        ' First accepted name: connectUser logs the join and links the admin found
                        ' by an earlier ProfileID set, so ProfileID must be set first for that
                        ' link to happen.
                        connectUser()
                    Else
                        'Write username change event to the log
                        If LogUserRename = True Then
                            ' The previous name is the last history entry, because the new name is
                            ' only added below.
                            updateConnectionStatusLog("NAME CHANGE: " + "'" + _Name + "' (" & _userNameHistory.Item(_userNameHistory.Count - 1) & ")")
                        End If
                    End If

                    _userNameHistory.Add(_Name)
                    ' Only one entry is removed per change, which is enough because the list grows
                    ' by one at a time.
                    If _userNameHistory.Count > userNameHistoryMaxSamples Then _userNameHistory.RemoveAt(0)

                    'Update the daily users now.
                    listDailyUsers.UpdateUser(Me)
                End If
            End If
        End Set
    End Property

    Public Property CurrentPing() As Short
        Get
            Return _CurrentPing
        End Get
        Set(ByVal Value As Short)
            If _CurrentPing <> Value Then
                _CurrentPing = Value
            End If

            ' Compared in ticks of 100 ns; pings set more often than the interval update
            ' _CurrentPing but take no sample.
            If (Now.Ticks - _lastPingSampleTime) > antiLagSampleInterval Then
                If _userPingHistory.Count = 0 Then
                    _userPingHistory.Add(_CurrentPing)
                Else
                    ' Consecutive equal pings are stored once, so averagePing averages changes in
                    ' ping, not time.
                    If _userPingHistory.Item(_userPingHistory.Count - 1) <> _CurrentPing Then
                        _userPingHistory.Add(_CurrentPing)
                    End If
                End If

                'Trim list if it exceeds max samples
                If _userPingHistory.Count > antiLagMaxSamples Then _userPingHistory.RemoveAt(0)

                'Kick code here for AntiLag
                If rconnectServerVersion = -1 And isServerLagged = False And theCrysisServerMaxPing > 0 And _userPingHistory.Count >= antiLagMinSamplesBeforeKick Then
                    ' The minimum-sample check above ensures the history is not empty here.
                    Dim theAveragePing As Short = averagePing
                    If theAveragePing > theCrysisServerMaxPing Then
                        ' With warnings on, the first sample over the limit sends a warning and
                        ' records its time; an over-limit sample more than 15 seconds later kicks;
                        ' samples in between do nothing. The warning time is not reset when the
                        ' ping drops.
                        If WarnBeforeLagKick = False Or (WarnBeforeLagKick = True And CDbl(Now.Ticks - _PingWarningTime) / TimeSpan.TicksPerSecond > 15 And _PingWarningTime > 0) Then   'Warning is not on so kick
                            kickThisUser("High ping (" & theAveragePing & ")")
                        ElseIf WarnBeforeLagKick = True And _PingWarningTime = 0 Then  'Warning is on so warn
                            sendServerCommandNow(serverTcpClient, SayCommandKickBan + " (WARNING) USER: '" + _Name + "' - HIGH PING (" + theAveragePing.ToString + ") - CHECK YOUR INTERNET CONNECTION.")
                            _PingWarningTime = Now.Ticks
                        End If
                    End If
                End If

                ' Updated even when a duplicate sample was skipped, so the interval always runs
                ' from the last check.
                _lastPingSampleTime = Now.Ticks
            End If

        End Set
    End Property

    Public Property State() As Short
        Get
            Return _State
        End Get
        Set(ByVal Value As Short)
            If _State <> Value Then
                _State = Value
                'If a user state changes it is no longer in a state for updating
                _isUserUpdated = True

                ' Fully connected is never cleared, even if State later drops below 3.
                If Value = 3 Then
                    _isUserFullyConnected = True
                End If
            End If

            'This is the player slow connect code
            If _isUserFullyConnected = False And SlowConnectTime <> 0 Then
                ' Checked on every set, even unchanged ones: with SlowConnectTime at 60, a set of
                ' state 2 made 75 seconds after construction requests an immediate kick.
                If Value < 3 And (Now.Ticks - _ConnectTime) / TimeSpan.TicksPerSecond > SlowConnectTime Then
                    kickThisUserNow("Connection took too long")
                End If
            End If
        End Set
    End Property

    Public Property SlotID() As Long
        Get
            Return _SlotID
        End Get
        Set(ByVal Value As Long)
            If Value <> _SlotID Then
                _SlotID = Value
            End If
        End Set
    End Property

    Public Property isUserConnected() As Boolean
        Get
            Return _isUserConnected
        End Get
        Set(ByVal Value As Boolean)
            _isUserConnected = Value
        End Set
    End Property

    Public Property isUserKicked() As Boolean
        Get
            Return _isUserKicked
        End Get
        Set(ByVal Value As Boolean)
            _isUserKicked = Value
            ' Once this is True, kickThisUser and banThisUser do nothing more.
            _isUserUpdated = True
        End Set
    End Property

    Public Property PingWarningTime() As Long
        Get
            Return _PingWarningTime
        End Get
        Set(ByVal Value As Long)
            _PingWarningTime = Value
        End Set
    End Property

    Public Property KickBanWarningTime() As Long
        Get
            Return _KickBanWarningTime
        End Get
        Set(ByVal Value As Long)
            _KickBanWarningTime = Value
        End Set
    End Property

    Public Property AdminUser() As Admin
        Get
            Return _AdminUser
        End Get
        Set(ByVal Value As Admin)
            _AdminUser = Value
        End Set
    End Property

    Public Property RegisteredUser() As UserName
        Get
            Return _RegisteredUser
        End Get
        Set(ByVal Value As UserName)
            _RegisteredUser = Value
        End Set
    End Property

    Public Property IsKickNow() As Boolean
        Get
            Return _isKickNow
        End Get
        Set(ByVal Value As Boolean)
            _isKickNow = Value
        End Set
    End Property

    Public ReadOnly Property AlternativeName() As String
        Get
            Return _AlternativeName
        End Get
    End Property

    ''' <summary>
    ''' No type is declared, so the flag is returned as Object.
    ''' </summary>
    Public ReadOnly Property isUserUpdated()
        Get
            Return _isUserUpdated
        End Get
    End Property

    Public ReadOnly Property ConnectTime() As Long
        Get
            Return _ConnectTime
        End Get
    End Property

    Public ReadOnly Property userNameHistory() As ArrayList
        Get
            Return _userNameHistory
        End Get
    End Property

    Public ReadOnly Property userPingHistory() As ArrayList
        Get
            Return _userPingHistory
        End Get
    End Property

    Public ReadOnly Property averagePing() As Short
        Get
            ' The Integer sum is divided as Double and rounded by CShort: samples 100, 150 and 205
            ' give 455 / 3 = 151.67, returned as 152.
            Dim sum As Integer = 0
            For Each thePing As Short In _userPingHistory
                sum += thePing
            Next

            Return CShort(sum / _userPingHistory.Count)
        End Get
    End Property

    Public ReadOnly Property isUserFullyConnected() As Boolean
        Get
            Return _isUserFullyConnected
        End Get
    End Property

    Public ReadOnly Property isKickMe() As Boolean
        Get
            Return _isKickMe
        End Get
    End Property

    Public ReadOnly Property isBanMe() As Boolean
        Get
            Return _isBanMe
        End Get
    End Property

    Public ReadOnly Property kickBanReason()
        Get
            Dim theKickBanReason As String = _kickBanReason
            'Do trailing string check
            If _kickBanReason.Length > 2 Then
                If _kickBanReason.Substring(_kickBanReason.Length - 2, 2) = ", " Then
                    theKickBanReason = _kickBanReason.Substring(0, _kickBanReason.Length - 1)
                End If
            End If
            Return theKickBanReason
        End Get
    End Property

    Public ReadOnly Property Address() As String
        Get
            ' Prefers the IP, then the domain, skipping the "Not Available" placeholder that a
            ' failed lookup leaves in either field.
            If _IP <> "" And _IP <> "Not Available" Then
                Return _IP
            ElseIf _Domain <> "" And _Domain <> "Not Available" Then
                Return _Domain
            Else
                Return ""
            End If

        End Get
    End Property

    Public ReadOnly Property TimeSmart As String
        Get
            ' The elapsed ticks become a DateTime counted from year one and are shown with the
            ' culture's long time pattern, so only the part within one day appears.
            Dim theTimeSpan As DateTime = Now
            theTimeSpan = New DateTime(theTimeSpan.Ticks - _ConnectTime)

            Return theTimeSpan.ToString("T")
        End Get
    End Property

    Public Property isDisconnected() As Boolean
        Get
            Return _isDisconnected
        End Get
        Set(ByVal Value As Boolean)
            _isDisconnected = Value
        End Set
    End Property

    Public Sub resetUserStatus()
        ' Marks the user as not connected and as updated, so the next resync sees the change.
        _isUserConnected = False
        _isUserUpdated = True
    End Sub

    Public Sub kickThisUser(ByVal theReason As String)
        ' Requests are accepted only while the user is not yet kicked and rconnectServerVersion is
        ' -1; reasons pile up, for example "High ping (300), Bad player name".
        If _isUserKicked = False And rconnectServerVersion = -1 Then
            _isKickMe = True
            If _kickBanReason <> "" Then _kickBanReason += ", "
            _kickBanReason += theReason
        End If
    End Sub

    Public Sub kickThisUserNow(ByVal theReason As String)
        ' The immediate flag is set even when kickThisUser ignores the request.
        _isKickNow = True
        kickThisUser(theReason)
    End Sub

    'Perma ban this user on the current Ban List
    Public Sub banThisUser(ByRef theBan As CustomBan)
        ' The ban log entry is written only on the first ban request; the queue is shared, so it
        ' is filled under lockBanLog.
        If _isUserKicked = False Then
            If _isBanMe = False AndAlso IsBanLogEnabled Then
                'Write the ban in a locked thread
                SyncLock lockBanLog
                    ' Produces text such as "<now> : Bob IP: <ip> (<domain>) ID: 123 Reason: Bad
                    ' player name, AUTO-PERMABAN", falling back to "DOMAIN: <domain>" when there
                    ' is no IP.
                    Dim theBanLogEntry As String = Now.ToString + " : "
                    If _Name <> "" Then theBanLogEntry += Me._Name + " "
                    If _IP <> "" Then
                        theBanLogEntry += "IP: " + _IP + " "
                        If _Domain <> "" Then
                            theBanLogEntry += "(" + _Domain + ") "
                        End If
                    Else
                        theBanLogEntry += "DOMAIN: " + _Domain + " "
                    End If

                    If _ProfileID <> "" Then theBanLogEntry += "ID: " + _ProfileID + " "
                    If theBan.Reason <> "" Then theBanLogEntry += "Reason: " + theBan.Reason

                    'Update the log queue
                    queueBanLog.Enqueue(theBanLogEntry)
                End SyncLock
            End If

            ' Like kickThisUser, the ban flag and reason are set only when rconnectServerVersion
            ' is -1.
            If rconnectServerVersion = -1 Then
                _isBanMe = True
                If _kickBanReason <> "" Then _kickBanReason += ", "
                _kickBanReason += "Perma-banned"
                If theBan.Reason <> "" Then _kickBanReason += ": " + theBan.Reason
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does work only while IP or Domain is empty and resolves the one present into the other,
    ''' writing the fields directly, so the setters' spoof and LAN checks do not run on the result.
    ''' </summary>
    Public Function performDNSLookup() As Boolean
        Dim isLookupSuccessfull As Boolean = False

        'If the DNS has been resolved, no need to recalculate
        If _Domain = "" Or _IP = "" Then
            Dim theOriginalHost As String = ""
            Dim theResolvedHost As String = ""
            Dim isHostOriginalDomain As Boolean = False

            ' A known domain is resolved to fill the IP; otherwise the IP is resolved to fill the
            ' domain.
            If _Domain <> "" Then
                theOriginalHost = _Domain
            Else
                theOriginalHost = _IP
                isHostOriginalDomain = True
            End If

            theResolvedHost = DNSResolver(theOriginalHost)

            ' A blank answer, or one equal to the input, counts as failure and stores "Not
            ' Available", which fills the field and stops further lookups.
            If theResolvedHost = "" Or theResolvedHost = theOriginalHost Then
                theResolvedHost = "Not Available"
            Else
                isLookupSuccessfull = True
            End If

            'Update this value with the new details
            If isHostOriginalDomain = True Then
                ' The flag is True when the lookup started from the IP, so the result goes into
                ' the domain.
                _Domain = theResolvedHost
            Else
                _IP = theResolvedHost
            End If

            _DNSLookupCounter += 1
        End If

        Return isLookupSuccessfull
    End Function

    Public Sub connectUser()
        ' Called by the Name setter on the user's first accepted name.
        If LogUserConnects = True Then
            updateConnectionStatusLog("CONNECTED: " + _Name + " (IP: " + Me.Address + " ID: " + Me.ProfileID.ToString + " SLOT: " + Me.SlotID.ToString + ")")
        End If

        'Update user in the PlayerAdmin class (if it pertains to one)
        If AdminUser IsNot Nothing Then
            ' Only an enabled admin gets this user linked as its in-game player.
            If AdminUser.IsEnabled Then
                AdminUser.PlayerAdminUser = Me
            End If
        End If
    End Sub

    Public Sub disconnectUser()
        ' Kicked or banned users are not logged here, so their leaving is not written as an
        ' ordinary disconnect.
        If LogUserDisconnects = True And isKickMe = False And isBanMe = False And isConnected = True Then
            Dim theDisconnectString As String = "DISCONNECT: "
            If _Name <> "" Then
                theDisconnectString += Name + " (IP:" + Me.Address + " ID: " + Me.ProfileID.ToString + " SLOT: " + CStr(Me.SlotID) + ")"
            Else
                theDisconnectString += Me.Address + " (ID: " + Me.ProfileID.ToString + " SLOT:" + CStr(Me.SlotID) + ")"
            End If
            updateConnectionStatusLog(theDisconnectString)
        End If

        'Remove player from Admin list codefix code if this player disconnects (Doublechecks)
        If AdminUser IsNot Nothing Then
            ' The admin link is cleared whether or not the admin is enabled.
            AdminUser.PlayerAdminUser = Nothing
        End If

        ' The disconnected flag is set before the daily users update, so that update sees the
        ' final state.
        _isDisconnected = True

        'Update the daily users to the latest details including the slot position, then get processed and destroyed on the next cycle
        listDailyUsers.UpdateUser(Me)
    End Sub

    ''' <summary>
    ''' Only clears the alternative name; the Name setter calls it before a new one can be set
    ''' through SetAlternativeName.
    ''' </summary>
    Public Sub LookupAlternativeUserName()
        'Reset AlternateName in case it has been changed from the 'DEFAULT" name
        _AlternativeName = ""
    End Sub

    ''' <summary>
    ''' Returns True and stores the daily user's name only when it is non-empty, does not start with
    ''' "Nomad", is not "&lt;&lt; Connecting User &gt;&gt;" and differs from the current name;
    ''' otherwise it changes nothing and returns False.
    ''' </summary>
    Public Function SetAlternativeName(ByRef theDailyUser As DailyUser) As Boolean
        If theDailyUser.UserName = "" Then
            'Code if the if user is a new entry in user database
        ElseIf theDailyUser.UserName.IndexOf("Nomad") = 0 Then
            'Dont do anything if 
        ElseIf theDailyUser.UserName <> "<< Connecting User >>" Then
            If theDailyUser.UserName <> _Name Then
                'Add the alternative name to the 
                _AlternativeName = theDailyUser.UserName

                Return True
            End If
        End If

        Return False
    End Function

End Class
