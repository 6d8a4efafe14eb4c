''' <summary>
''' Keeps one DailyUser per profile ID, recording who was seen during the day and when each was last
''' active. UpdateUser adds or refreshes entries from connected users. PruneDailyUsers drops stale
''' or nameless entries, running at most about once a second. Clear empties the list under the
''' shared lockDailyUsers lock. Clear and UpdateUser set the shared IsDailyUserUpdated flag so a
''' reader can tell the list changed, and nothing here resets it.
''' </summary>
Public Class DailyUserList

    Public Shared IsDailyUserUpdated As Boolean = False
    ''' <summary>
    ''' Keyed by ProfileID, with DailyUser objects as the values.
    ''' </summary>
    Private _ListDailyUsers As New Hashtable 'Integer value is the amount of LOGINS for the day
    Private _LastUpdateTime As Long = Now.Ticks

    Public Property LastUpdateTime() As Long
        Get
            Return _LastUpdateTime
        End Get
        Set(ByVal Value As Long)
            Me._LastUpdateTime = Value
        End Set
    End Property

    Public Property DailyUsersList() As Hashtable
        Get
            Return _ListDailyUsers
        End Get
        Set(ByVal Value As Hashtable)
            Me._ListDailyUsers = Value
        End Set
    End Property

    Public Sub Add(ByVal theDailyUser As DailyUser)
        ' Hashtable.Add throws if the ProfileID is already present, whereas UpdateUser merges into
        ' the existing entry.
        _ListDailyUsers.Add(theDailyUser.ProfileID, theDailyUser)
    End Sub

    Public Sub Clear()
        SyncLock lockDailyUsers
            _ListDailyUsers.Clear()
            LastUpdateTime = Now.Ticks
            IsDailyUserUpdated = True
        End SyncLock
    End Sub

    Public Sub UpdateUser(ByVal theUser As ConnectedUser)
        ' Nameless users who are still connecting are skipped when configured, so they never enter
        ' the list.
        If theUser.Name = "" And Not theUser.isUserFullyConnected And dailyUsersRemoveConnectingUsers = True Then
            Return
        End If
        ' A missing key yields Nothing, which selects the new-entry branch.
        Dim theDailyUser As DailyUser = _ListDailyUsers.Item(theUser.ProfileID)
        If theDailyUser Is Nothing Then
            theDailyUser = New DailyUser
            theDailyUser.UserName = theUser.Name
            theDailyUser.IP = theUser.IP
            theDailyUser.Domain = theUser.Domain
            theDailyUser.ProfileID = theUser.ProfileID
            theDailyUser.LastActive = Now.Ticks
            _ListDailyUsers.Add(theUser.ProfileID, theDailyUser)
        Else
            'Dont override a good name (we found the user)
            If theDailyUser.UserName.IndexOf("Nomad") = 0 And theUser.Name <> "Nomad" And theUser.Name <> "" Then
                ' A stored name starting with Nomad counts as a placeholder and is replaced by any
                ' real name other than Nomad itself.
                theDailyUser.UserName = theUser.Name
            Else
                If theDailyUser.UserName = "" And theUser.Name <> "" Then
                    theDailyUser.UserName = theUser.Name
                End If
            End If
            theDailyUser.LastActive = Now.Ticks
        End If
        ' A new entry and an update alike flag the list view for a rebuild.
        IsDailyUserUpdated = True
    End Sub
    'Remove users in the LIST that have not been active
    Public Sub PruneDailyUsers()
        ' Pruning is throttled to once per second since the last prune or Clear.
        If ((Now.Ticks - _LastUpdateTime) / TimeSpan.TicksPerSecond > 1) And _ListDailyUsers.Count > 0 Then
            Dim theDailyUser As DailyUser = Nothing
            ' Keys are copied first because removing entries while enumerating the Hashtable's own
            ' Keys would break the enumeration.
            Dim theKeys As New ArrayList(_ListDailyUsers.Keys)
            For i As Long = (theKeys.Count - 1) To 0 Step -1
                theDailyUser = _ListDailyUsers.Item(theKeys(i))
                'LastActive need to be checked (for inactive users)
                If dailyUsersRemoveOverHours > 0 Then
                    ' This is only reached when dailyUsersRemoveOverHours is positive, so a value
                    ' of 0 disables all pruning, including nameless users. With 24, an entry idle
                    ' for 24 hours or more is removed.
                    If (Now.Ticks - theDailyUser.LastActive) / TimeSpan.TicksPerHour >= dailyUsersRemoveOverHours Then
                        _ListDailyUsers.Remove(theKeys(i))
                    ElseIf dailyUsersRemoveConnectingUsers = True And theDailyUser.UserName = "" Then
                        'remove "connecting" users
                        _ListDailyUsers.Remove(theKeys(i))
                    End If
                End If
            Next

            ' The timestamp advances only when a prune actually ran.
            _LastUpdateTime = Now.Ticks
        End If
    End Sub

    'Use GetEnumerator instead
    Public Function GetUserNameByUserName(ByVal theUserName As String)
        Dim theDailyUser As DailyUser = Nothing
        ' This is a linear scan over every entry, and it returns the first DailyUser whose name
        ' matches. The Hashtable's order is unspecified, so among duplicate names the match is
        ' arbitrary.
        Dim de As IDictionaryEnumerator = _ListDailyUsers.GetEnumerator()
        While de.MoveNext()
            theDailyUser = de.Value
            If theUserName = theDailyUser.UserName Then
                Return theDailyUser
            End If
        End While

        Return Nothing 'NO User was not found by this name!
    End Function
End Class
