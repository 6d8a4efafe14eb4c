''' <summary>
''' Name patterns keyed by their UserName text in a Hashtable.
''' </summary>
Public Class UserNameList
    'UserNameList is a collection of the UserName objects that contain the blacklisted
    'user names that we match incoming users to

    Private _UserNameList As Hashtable
    Private _LastUpdated As Int64

    ''' <summary>
    ''' Shared, and replaced with a fresh five-item list each time a UserNameList is constructed.
    ''' </summary>
    Public Shared Actions As ArrayList


    Public Sub New()
        Me._UserNameList = New Hashtable()
        Me._LastUpdated = Now.Ticks

        'set up the List of Actions for UserNames
        Actions = New ArrayList()
        Actions.Add("Registered player if ID/IP/Domain matches, warn if no match")
        Actions.Add("Registered player if ID/IP/Domain matches, kick if no match")
        Actions.Add("Kick players with this name, always")
        Actions.Add("Permaban players with this name, by profile ID")
        Actions.Add("Permaban players with this name, by profile ID + IP address")
    End Sub

    Public Property UserNameList() As Hashtable
        Get
            Return Me._UserNameList
        End Get
        Set(ByVal value As Hashtable)
            Me._UserNameList = value
        End Set
    End Property

    Public Property LastUpdated() As Int64
        Get
            Return Me._LastUpdated
        End Get
        Set(ByVal value As Int64)
            Me._LastUpdated = value
        End Set
    End Property

    ''' <summary>
    ''' No As clause, so Count is typed Object.
    ''' </summary>
    Public ReadOnly Property Count
        Get
            Return Me._UserNameList.Count
        End Get
    End Property

    ''' <summary>
    ''' Hashtable.Add throws on a duplicate or Nothing name. The key is the name at the time of
    ''' adding, so renaming an entry afterwards makes Remove with the new name do nothing.
    ''' </summary>
    Public Sub Add(ByVal theUserName As UserName)
        'adds a username object to the hashList, keyed by its user name
        Me._UserNameList.Add(theUserName.UserName, theUserName)
    End Sub

    Public Sub Remove(ByVal theUserName As UserName)
        'removes a UserName object from the hashTable
        Me._UserNameList.Remove(theUserName.UserName)
    End Sub

    Public Sub Clear()
        'clears the whole list of every userName object
        Me._UserNameList.Clear()
    End Sub

    ''' <summary>
    ''' Exact key lookup; a name not in the table returns Nothing.
    ''' </summary>
    Public Function getUserName(ByVal theUserString As String) As UserName
        'searches the list of UserNames, and returns the one that has the match
        Dim theUser As UserName
        theUser = CType(Me._UserNameList.Item(theUserString), UserName)
        Return theUser
    End Function

    ''' <summary>
    ''' Returns the first pattern that matches, in Hashtable order, which is not fixed when several
    ''' match. Entries with IsEnabled False are matched too.
    ''' </summary>
    Public Function matchUserName(ByVal theMatchName As String) As UserName
        'returns a userName Object from a match String
        'use the UserNameList as a means to match the string to an object
        Dim tmpReg As Text.RegularExpressions.Regex


        'search for each element in the list
        For Each theUser As UserName In Me._UserNameList.Values
            'create the regular expression object based on the GUI settings

            tmpReg = New Text.RegularExpressions.Regex(theUser.UserNameRegex, Text.RegularExpressions.RegexOptions.IgnoreCase)

            'go through the string for thename and see if it matches the theUserName string
            If tmpReg.IsMatch(theMatchName) Then
                Return theUser
            End If
        Next

        Return Nothing
    End Function

End Class
