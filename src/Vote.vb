''' <summary>
''' Holds one vote in progress: its command, who voted, when it times out and the pass/fail result.
''' Thresholds are copied from the shared defaults at construction, so later changes to the defaults
''' do not affect a running vote.
''' </summary>
Public Class Vote
    '$ Vote
    'Vote contains all the information on a current vote that is in progress
    'Each Vote object contains its vote command, ammoung of people that have correctly
    'voted for the command, along with when they voted, (needed for timeout), and
    'if the vote has been successfull
    'finally the vote contains the neccessary informaiton to easier vote management
    '

    Private _VoteCommand As String
    Private _VotedUsers As ArrayList

    Private _VoteTimeStart As Long
    Private _VoteTimeEnd As Long

    Private _IsVoteSuccess As Boolean 'whether the vote has succeeded
    Private _VoteResultMessage As String 'why the vote failed of passed

    Private _VotePercentNeeded As Int16
    Private _VoteTimeout As Int16 'in seconds
    Private _VotesNeededMinimum As Int16

    Public Shared VoteTimeoutDefault As Int16 = 60
    Public Shared VotePercentDefault As Int16 = 80
    Public Shared VotesNeededMinimumDefault As Int16 = 2

    Sub New(ByVal theCommand As String, ByRef theUser As ConnectedUser)
        'by default, everyting within the vote clss is set by the global system settings in configVote

        'create a new vote object, containing the vote command being voted on
        Me.VoteCommand = theCommand
        Me.VotedUsers = New ArrayList()
        ' The VoteTimeStart setter computes the end from _VoteTimeout, which is still 0 here. That
        ' is why the end is computed again once the timeout is set.
        Me.VoteTimeStart = Now.Ticks

        Me._IsVoteSuccess = False
        Me._VoteResultMessage = ""
        Me._VotePercentNeeded = VotePercentDefault
        Me._VoteTimeout = VoteTimeoutDefault
        ' The default 60 s gives 60 * 10,000,000 = 600,000,000 ticks after the start.
        Me._VoteTimeEnd = Me._VoteTimeStart + Me._VoteTimeout * TimeSpan.TicksPerSecond
        'minimum count of votes required for a win
        Me._VotesNeededMinimum = VotesNeededMinimumDefault

        'add the vote that started the voting command initially as vote
        AddVoteUser(theUser)
    End Sub
    '$ VotedUsers - (list) 
    'a list of ConnectedUser objects, signfiying who has voted already
    'ONLY connected, registered players should be added into VotedUsers to vote
    Public Property VotedUsers() As ArrayList
        Get
            Return Me._VotedUsers
        End Get
        Set(ByVal value As ArrayList)
            Me._VotedUsers = value
        End Set
    End Property
    '$ VoteCommand - (string) 
    'the string containgin the current vote command being voted
    'VoteCommand Should not be changed during runtime
    Public Property VoteCommand() As String
        Get
            Return Me._VoteCommand
        End Get
        Set(ByVal value As String)
            Me._VoteCommand = value
        End Set
    End Property
    '$ VoteTimeStart - (long) 
    'time as ticks that the vote starts
    Public Property VoteTimeStart() As Long
        Get
            Return Me._VoteTimeStart
        End Get
        Set(ByVal value As Long)
            Me._VoteTimeStart = value
            ' The end always follows the start, using whatever timeout is current.
            Me._VoteTimeEnd = value + Me._VoteTimeout * TimeSpan.TicksPerSecond
        End Set
    End Property
    '$ VoteTimeEnd - (long) 
    'the time as ticks where the vote, if not completed, will timeout
    'Also set as whenever VoteTimeStart is set: value + (timeout * TimeSpan.TicksPerSecond);
    Public Property VoteTimeEnd() As Long
        'represents when the voting will timeout
        Get
            Return Me._VoteTimeEnd
        End Get
        Set(ByVal value As Long)
            Me._VoteTimeEnd = value
        End Set
    End Property
    '$ VotesCounted - (short) is read-only
    'keeps track of the numver of votes that have been counted
    Public ReadOnly Property VotesCounted() As Int16
        Get
            'read only
            Return Me._VotedUsers.Count
        End Get
    End Property
    '$ AddVoteUser
    'adds a user identified by ConnectedUser as a vote
    Sub AddVoteUser(ByRef theUser As ConnectedUser)
        'adds a user to votedUsers as a vote
        Me._VotedUsers.Add(theUser)
    End Sub
    '$ AddVoteUserUnique - (bool)
    'only allows one vote for player per
    'adds a user identified by ConnectedUser as a vote
    'will return true if the vote was added
    Function AddVoteUserUnique(ByRef theUser As ConnectedUser) As Boolean
        'adds a user to votedUsers as a vote, only if they are not currently in votedUsers

        If theUser Is Nothing Then
            Return False
        End If

        Dim theUserIndex As Integer = Me._VotedUsers.IndexOf(theUser)

        If theUserIndex = -1 Then
            'user isn't in the arraylist already
            Me._VotedUsers.Add(theUser)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' A timed-out vote returns False before any counting, and leaves _VoteResultMessage as it was.
    ''' Otherwise, disconnected voters are permanently removed from the list before counting.
    ''' </summary>
    Function CheckVoteSuccess() As Boolean
        '$ CheckVoteSuccess - (bool)
        'Checks all the criteria for a vote
        'if the vote has timed out, then CheckVoteSuccess will return false
        'otherwise the disconnected voters are removed and the vote counts are checked

        'FAILURE flag for cancellation
        Me._IsVoteSuccess = False

        'compare the current time to the timeout
        Dim voteThisTime As DateTime = Now()
        If voteThisTime.Ticks > Me._VoteTimeEnd Then
            'the vote has timed out, so return false
            Return False
        End If

        'remove all the disconnected users from vote list
        'from the bottom people down
        Dim tmpUser As ConnectedUser = Nothing
        Dim k As Int16
        ' Counting down keeps RemoveAt from skipping the item that slides into the freed index.
        For k = Me._VotedUsers.Count - 1 To 0 Step -1
            tmpUser = CType(Me._VotedUsers.Item(k), ConnectedUser)
            If tmpUser Is Nothing Then
                'just incase, skip any null userobjects
                Continue For
            Else
                If tmpUser.isDisconnected = True Then
                    Me._VotedUsers.RemoveAt(k)
                End If
            End If
        Next

        ' The minimum count is checked before the percentage, so the message names the first rule
        ' that failed.
        If Me._VotedUsers.Count < Me._VotesNeededMinimum Then
            'not enough votes clauses
            'match the vote counts needed
            Me._VoteResultMessage = "Not enough votes (" & Me._VotedUsers.Count.ToString() & "), " & Me._VotesNeededMinimum.ToString() & " needed"
        ElseIf Convert.ToInt16((Me._VotedUsers.Count / ServerConnection.statusServerCurrentPlayers) * 100) < Me._VotePercentNeeded Then
            'compare the ratio of votes to the players on the server
            Me._VoteResultMessage = "Not enough votes (" & Me._VotedUsers.Count.ToString() & "), " & Me._VotePercentNeeded.ToString() & "% needed"
        Else
            Me._IsVoteSuccess = True

            Return True
        End If

        'by default, if it doesn't return True, means false by default
        'so explicitly say the vote has failed

        Me._IsVoteSuccess = False
        Return False

    End Function

End Class
