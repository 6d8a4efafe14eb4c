'    [Options/Class/Init]
'    (an empty init) 
'    UserName()
'    (init with player options) 
'    UserName(theDataString as (string))

Public Class UserName
    'UserName holds the match-case properties that it will try to mactch to
    'with a user who joins the server, either comparing those properties
    'with the player's profile ID, or player's IP address along with their
    'profileID ... this allows us to detect if a player is or is NOT
    'registered as a "real player" on gamespy, AND matchtheirIP address
    'stored in the UserName Object

    Private _UserName As String
    Private _Action As Int16
    Private _ProfileIDs As ArrayList

    Private _LastUpdated As Int64
    Private _IsEnabled As Boolean

    Private _IP As String = ""
    Private _Domain As String = ""
    Private _UserNameRegex As String = ""

    ''' <summary>
    ''' _UserName is set on the field, so UserNameRegex keeps its initial value until the UserName
    ''' property is assigned.
    ''' </summary>
    Sub New()
        'creates a new empty username object
        Me._UserName = ""
        Me._Action = -1
        Me._ProfileIDs = New ArrayList()
        Me._LastUpdated = Now.Ticks
        Me._IsEnabled = True
    End Sub

    ''' <summary>
    ''' Absent elements fall back to Action -1, LastUpdated 0 and IsEnabled True. CShort, CLng and
    ''' CBool throw on text they cannot convert.
    ''' </summary>
    Sub New(ByVal theXMLData As String)
        'creates a username object based on an xml string as input

        Dim tmpElementValue As String = ""

        'get the data for username
        Me.UserName = getXMLElementValue(theXMLData, "UserName")

        'get the data for matching ipdomain
        _IP = getXMLElementValue(theXMLData, "IP")
        _Domain = getXMLElementValue(theXMLData, "Domain")

        'get the data for action (Int16)
        tmpElementValue = getXMLElementValue(theXMLData, "Action")
        If tmpElementValue <> "" Then
            Me._Action = CShort(tmpElementValue)
        Else
            Me._Action = -1
        End If

        'get the data for LastUpdated (Int64)
        tmpElementValue = getXMLElementValue(theXMLData, "LastUpdated")
        If tmpElementValue <> "" Then
            Me._LastUpdated = CLng(tmpElementValue)
        Else
            Me._LastUpdated = 0
        End If

        'get the data for IsEnabled
        tmpElementValue = getXMLElementValue(theXMLData, "IsEnabled")
        If tmpElementValue <> "" Then
            Me._IsEnabled = CBool(tmpElementValue)
        Else
            Me._IsEnabled = True
        End If

        'get the data for ProfileIDs (ArrayList)
        Me._ProfileIDs = New ArrayList
        Me.ProfileIDsString = getXMLElementValue(theXMLData, "ProfileIDs")

    End Sub

    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set(ByVal value As String)
            Me._UserName = value
            ' The pattern is rebuilt on every assignment, which keeps UserNameRegex in step with
            ' UserName.
            Me._UserNameRegex = WildcardToRegex(value)
        End Set
    End Property
    Public ReadOnly Property UserNameRegex() As String
        Get
            Return Me._UserNameRegex
        End Get
    End Property
    Public Property Action() As Int16
        'recevies an action type
        Get
            Return Me._Action
        End Get
        Set(ByVal value As Int16)
            Me._Action = value
        End Set
    End Property
    Public Property ProfileIDs() As ArrayList
        'holds an arraylist of string-listings of profileIDs associated with the username
        'this allows the administrator to specify an unlimited number of profileIDs to match with
        'the theUserName string
        Get
            Return Me._ProfileIDs
        End Get
        Set(ByVal value As ArrayList)
            Me._ProfileIDs = value
        End Set
    End Property
    Public Property ProfileIDsString() As String
        'converts the arraylist to a usable string
        Get
            Return convertArrayListToSpaceDelimString(Me._ProfileIDs)
        End Get
        Set(ByVal value As String)
            convertSpaceDelimStringToArrayList(Me._ProfileIDs, value)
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
    Public Property IsEnabled() As Boolean
        'holds wether the username matcher is a live or being procesed
        '(or not) - it needs to be ignored
        Get
            Return Me._IsEnabled
        End Get
        Set(ByVal value As Boolean)
            Me._IsEnabled = value
        End Set
    End Property
    Public Property IP() As String
        'an IP+Domain cornbination can optionall be matched
        'to UserName; if either is a blank string, then they are
        'not bound to the domain matching; if both are used,
        'both fields need to match, but they can be regex-enabled
        Get
            Return _IP
        End Get
        Set(ByVal value As String)
            _IP = value
        End Set
    End Property
    Public Property Domain() As String
        'a domain is optional, must either be a blank string,
        'or a man-typed string; none of this autoget stuff
        Get
            Return _Domain
        End Get
        Set(ByVal value As String)
            _Domain = value
        End Set
    End Property
    ''' <summary>
    ''' A blank IP or Domain is not checked. A non-blank one must match, or the result is False.
    ''' Then the user's ProfileID must be in the list, so an empty list always gives False.
    ''' </summary>
    Public Function isMatchUser(ByRef theUser As ConnectedUser) As Boolean
        'returns whether this UserName object is matched to the user
        'by IP, Domain and ProfileID

        'get which elements need processing
        'IP
        If _IP <> "" Then
            Dim tmpReg As New Text.RegularExpressions.Regex(WildcardToRegex(_IP), Text.RegularExpressions.RegexOptions.IgnoreCase)
            If tmpReg.IsMatch(theUser.IP) = False Then
                'not a match, nothing else to do
                Return False
            End If
        End If


        'Domain
        If _Domain <> "" Then
            Dim tmpReg As New Text.RegularExpressions.Regex(WildcardToRegex(_Domain), Text.RegularExpressions.RegexOptions.IgnoreCase)
            If tmpReg.IsMatch(theUser.Domain) = False Then
                'not a match, nothing else to do
                Return False
            End If
        End If


        'get the profileID by itself
        'ProfileID
        For Each theID As String In Me._ProfileIDs
            ' Compared as text: a stored "0123" does not match a ProfileID of 123.
            If theID = theUser.ProfileID.ToString() Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Writes the same seven elements as the string overload and the XML constructor reads.
    ''' Boolean.ToString gives "True"/"False", which CBool reads back.
    ''' </summary>
    Public Sub writeUserNameToXML(ByRef theXmlWriter As System.Xml.XmlWriter)
        'one way of XML export
        theXmlWriter.WriteElementString("UserName", _UserName)
        theXmlWriter.WriteElementString("LastUpdated", _LastUpdated.ToString())
        theXmlWriter.WriteElementString("Action", _Action.ToString())
        theXmlWriter.WriteElementString("IsEnabled", _IsEnabled.ToString())
        theXmlWriter.WriteElementString("ProfileIDs", Me.ProfileIDsString)
        theXmlWriter.WriteElementString("IP", _IP)
        theXmlWriter.WriteElementString("Domain", _Domain)
    End Sub
    Public Sub writeUserNameToXML(ByRef theXMLString As String)
        'the other way of XML export
        xmlWriteElement(theXMLString, "UserName", _UserName)
        xmlWriteElement(theXMLString, "LastUpdated", _LastUpdated.ToString())
        xmlWriteElement(theXMLString, "Action", _Action.ToString())
        xmlWriteElement(theXMLString, "IsEnabled", _IsEnabled.ToString())
        xmlWriteElement(theXMLString, "ProfileIDs", Me.ProfileIDsString)
        xmlWriteElement(theXMLString, "IP", _IP)
        xmlWriteElement(theXMLString, "Domain", _Domain)
    End Sub
End Class
