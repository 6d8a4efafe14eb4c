''' <summary>
''' Describes one ban rule that is matched against a ConnectedUser by profile ID, IP and domain
''' regular expressions, and user name, with an expiry held as an absolute tick count in Time, where
''' 0 means no expiry. A ban is built from a user, from an XML fragment read through editBan, or
''' empty, and is written back out with writeBanToXML. SaveBan either sends the XML to the connected
''' server and takes the ID from its reply, or assigns a local UID. It then adds new bans to the
''' shared listBans under lockBanList. Changing LastUpdated to a new value moves the list's change
''' stamp.
''' </summary>
Public Class CustomBan

#Region "Ban properties"

    ''' <summary>
    ''' Identifier within the ban list; new bans take it from getUID(uidCustomBan) unless the server
    ''' or the XML supplies one.
    ''' </summary>
    Private _UID As Long
    Private _Title As String
    Private _IP As String
    Private _Domain As String
    Private _UserName As String
    Private _Time As Long
    Private _ProfileID As Long
    Private _IsActive As Boolean
    ''' <summary>
    ''' When True, every non-empty criterion must match; when False, any single matching criterion
    ''' is enough.
    ''' </summary>
    Private _IsMatchAll As Boolean
    Private _LastUpdated As Long
    Private _Reason As String
    Private _LastModifiedBy As String

#End Region

#Region "Public"

#Region "Starter/Loader code"

    Public Sub New()
        ClearBan()
    End Sub

    ''' <summary>
    ''' Copies the user's identity so the ban targets this user, leaves Title empty for
    ''' GenerateTitle or the caller to fill, and takes a fresh local UID.
    ''' </summary>
    Public Sub New(ByVal theUser As ConnectedUser)
        ClearBan()
        _Title = ""
        _IP = theUser.IP
        _Domain = theUser.Domain
        _UserName = theUser.Name
        _ProfileID = theUser.ProfileID
        _UID = getUID(uidCustomBan)
    End Sub

    ''' <summary>
    ''' Loads all fields through editBan, then keeps the XML UID only when it is 1 or more. A
    ''' missing UID or a value such as 0 gets a new local ID, so 17 stays 17 and 0 becomes a fresh
    ''' ID. Non-numeric UID text makes CDbl throw.
    ''' </summary>
    Public Sub New(ByRef theXMLData As String)
        Dim tmpString As String = ""

        editBan(theXMLData)

        tmpString = getXMLElementValue(theXMLData, "UID") 'Check the ban ID
        If tmpString = "" Then tmpString = "-1"
        If CDbl(tmpString) < 1 Then
            _UID = getUID(uidCustomBan)
        Else
            _UID = tmpString
        End If
    End Sub

#End Region

#Region "Clear/Edit/Set"

    ''' <summary>
    ''' Resets the descriptive fields to an active, permanent ban with no criteria; UID and
    ''' IsMatchAll keep their current values.
    ''' </summary>
    Public Sub ClearBan()
        _Title = ""
        _IP = ""
        _Domain = ""
        _UserName = ""
        _Reason = ""
        _Time = 0
        _ProfileID = 0
        _IsActive = True
        _LastUpdated = Now.Ticks()
        _LastModifiedBy = "Local admin"
    End Sub

    ''' <summary>
    ''' A missing IsActive, IsMatchAll, Time, ProfileID or LastUpdated falls back to True, False, 0
    ''' (no expiry), 0 (no ID check) or the current time. Text that is not a valid Boolean or Int64
    ''' makes Convert throw FormatException.
    ''' </summary>
    Public Sub editBan(ByRef theXMLData As String)
        Dim tmpString As String = ""

        _Title = getXMLElementValue(theXMLData, "Title")
        _IP = getXMLElementValue(theXMLData, "IP")
        _Domain = getXMLElementValue(theXMLData, "Domain")
        _UserName = getXMLElementValue(theXMLData, "UserName")
        _Reason = getXMLElementValue(theXMLData, "Reason")

        tmpString = getXMLElementValue(theXMLData, "IsActive")
        If tmpString <> "" Then _IsActive = Convert.ToBoolean(tmpString) Else _IsActive = True

        tmpString = getXMLElementValue(theXMLData, "IsMatchAll")
        If tmpString <> "" Then _IsMatchAll = Convert.ToBoolean(tmpString) Else _IsMatchAll = False

        tmpString = getXMLElementValue(theXMLData, "Time")
        If tmpString <> "" Then _Time = Convert.ToInt64(tmpString) Else _Time = 0

        tmpString = getXMLElementValue(theXMLData, "ProfileID")
        If tmpString <> "" Then _ProfileID = Convert.ToInt64(tmpString) Else _ProfileID = 0

        tmpString = getXMLElementValue(theXMLData, "LastUpdated")
        If tmpString <> "" Then _LastUpdated = Convert.ToInt64(tmpString) Else _LastUpdated = Now.Ticks()

        _LastModifiedBy = getXMLElementValue(theXMLData, "LastModifiedBy")
        If _LastModifiedBy = "" Then _LastModifiedBy = "Local admin"
    End Sub

    ''' <summary>
    ''' Assigns only non-empty text, so an empty string leaves the target as it was.
    ''' </summary>
    Private Sub setField(ByRef theObj As Object, ByRef theData As String)
        If theData.Length > 0 Then theObj = theData.ToString()
    End Sub

    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal Value As String)
            If _Title <> Value Then
                _Title = Value
            End If
        End Set
    End Property

    Public Property IP() As String
        Get
            Return _IP
        End Get
        Set(ByVal Value As String)
            If Value <> _IP Then
                _IP = Value
            End If
        End Set
    End Property

    Public Property Domain() As String
        Get
            Return _Domain
        End Get
        Set(ByVal Value As String)
            _Domain = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal Value As String)
            If _UserName <> Value Then
                _UserName = Value
            End If
        End Set
    End Property

    Public Property ProfileID() As Long
        Get
            Return _ProfileID
        End Get
        Set(ByVal Value As Long)
            If _ProfileID <> Value Then
                _ProfileID = Value
            End If
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return _IsActive
        End Get
        Set(ByVal Value As Boolean)
            If _IsActive <> Value Then
                _IsActive = Value
            End If
        End Set
    End Property

    Public Property IsMatchAll() As Boolean
        Get
            Return _IsMatchAll
        End Get
        Set(ByVal Value As Boolean)
            If _IsMatchAll <> Value Then
                _IsMatchAll = Value
            End If
        End Set
    End Property

    Public Property Time() As Long
        Get
            Return _Time
        End Get
        Set(ByVal Value As Long)
            If _Time <> Value Then
                _Time = Value
            End If
        End Set
    End Property

    Public Property Reason() As String
        Get
            Return _Reason
        End Get
        Set(ByVal Value As String)
            _Reason = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts the tick distance from now to Time into whole minutes, which turns negative once
    ''' the expiry has passed; 90 minutes left gives 90. A Time at or below 10000000, including 0
    ''' for permanent bans, gives 0. The Double result is rounded to Integer when returned.
    ''' </summary>
    Public ReadOnly Property TimeLeft() As Integer
        Get
            If _Time > 10000000 Then
                Return (_Time - Now.Ticks()) / TimeSpan.TicksPerSecond / 60
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Turns TimeLeft into display text, keeping it as a string but comparing it as a number. Below
    ''' 120 it stays in minutes, below 1440 it becomes rounded hours, below 43200 rounded days, and
    ''' above that 30-day months. For example, 3000 minutes gives 3000/1440 = 2.08, shown as 2 days,
    ''' and 60000 gives 1 months. A past expiry such as -30 falls in the minutes branch and is shown
    ''' as Expired (-30 mins).
    ''' </summary>
    Public ReadOnly Property TimeLeftSmart()
        Get
            Dim tmpTimeLeft As String = TimeLeft()
            Dim isExpired As Boolean = tmpTimeLeft < 0

            ' A Time that is not zero but is at or below the TimeLeft threshold also gives 0; it
            ' skips Permaban and shows as 0 mins.
            If tmpTimeLeft = "0" And _Time = 0 Then
                tmpTimeLeft = "Permaban"
            ElseIf tmpTimeLeft < 120 Then
                tmpTimeLeft &= " mins"
            ElseIf tmpTimeLeft >= 120 And tmpTimeLeft < 1440 Then
                tmpTimeLeft = Convert.ToInt16(Math.Round(tmpTimeLeft / 60)).ToString + " hours" '/60
            ElseIf tmpTimeLeft >= 1440 And tmpTimeLeft < 43200 Then
                tmpTimeLeft = Convert.ToInt16(Math.Round(tmpTimeLeft / 1440)).ToString + " days" '/60/24
            ElseIf tmpTimeLeft >= 43200 Then
                tmpTimeLeft = Convert.ToInt16(Math.Round(tmpTimeLeft / 43200)).ToString + " months" '/60/24/30
            End If

            If isExpired = True Then
                Return "Expired (" & tmpTimeLeft & ")"
            Else
                Return tmpTimeLeft
            End If
        End Get
    End Property

    ''' <summary>
    ''' A changed value moves listBans.BansLastChanged, so anyone holding the old stamp sees the
    ''' list as modified; setting the same value stores it without touching the stamp.
    ''' </summary>
    Public Property LastUpdated() As Long
        Get
            Return _LastUpdated
        End Get
        Set(ByVal Value As Long)
            If _LastUpdated <> Value Then
                listBans.BansLastChanged = Now.Ticks
            End If
            _LastUpdated = Value
        End Set
    End Property

    Public Property LastModifiedBy() As String
        Get
            Return _LastModifiedBy
        End Get
        Set(ByVal Value As String)
            _LastModifiedBy = Value
        End Set
    End Property

    Public Property UID() As Long
        Get
            Return _UID
        End Get
        Set(ByVal Value As Long)
            _UID = Value
        End Set
    End Property

#End Region

#Region "Bypasses"

#End Region

#Region "Misc functions"

    ''' <summary>
    ''' Builds a label from the user name, a non-zero profile ID and the IP, joined by ' / ' and
    ''' skipping empty parts; user name guest with profile ID 7 and no IP gives guest / ID: 7.
    ''' Domain never appears in the title.
    ''' </summary>
    Public Sub GenerateTitle()
        _Title = ""
        If _UserName <> "" Then _Title &= _UserName
        If _ProfileID <> Nothing Then
            If _Title <> "" Then _Title &= " / "
            _Title &= "ID: " & _ProfileID.ToString
        End If
        If _IP <> "" Then
            If _Title <> "" Then _Title &= " / "
            _Title &= "IP: " & _IP
        End If
    End Sub

    'Returns true if a match is made
    Public Function matchUserToBan(ByRef theUser As ConnectedUser) As Boolean

        ' Inactive bans never match, and an expired ban is switched to inactive here, so the check
        ' also changes the ban. Each non-empty criterion is then tried in order: profile ID, IP,
        ' domain, user name. With IsMatchAll False, any hit makes the result True. With IsMatchAll
        ' True, the first miss returns False, so the result is True only if every set criterion
        ' matched. A ban with no criteria set never matches.
        matchUserToBan = False

        'First, see if we should even care about this ban
        If IsActive = False Then Return False

        'Check for an expired ban
        If _Time > 0 Then
            ' Turning the ban off here means later calls stop at the IsActive test without
            ' checking the time again.
            If Now.Ticks >= _Time Then
                IsActive = False
                Return False
            End If
        End If

        'Check the ID
        If _ProfileID <> Nothing Then
            ' Reached only for a non-zero ProfileID, because comparing a Long with Nothing
            ' compares it with 0.
            If _ProfileID = theUser.ProfileID Then
                matchUserToBan = True
            Else
                'Otherwise, exit if this is a strict check
                If _IsMatchAll = True Then Return False
            End If
        End If

        'Check the IP
        If _IP = "" Or theUser.IP = "Not Available" Then
            'Do nothing
        Else
            ' IP is a case-insensitive regular expression with no anchors, so the pattern can
            ' match anywhere in the user's address, and an invalid pattern makes the constructor
            ' throw. A user IP of Not Available skips this criterion rather than counting as a
            ' miss.
            Dim anExpression As New System.Text.RegularExpressions.Regex(
                _IP, Text.RegularExpressions.RegexOptions.IgnoreCase
            )
            If anExpression.IsMatch(theUser.IP) Then
                matchUserToBan = True
            Else
                'Otherwise, exit if this is a strict check
                If _IsMatchAll = True Then Return False
            End If
        End If

        'Check the domain
        If _Domain = "" Or theUser.Domain = "Not Available" Then
            'Do nothing
        Else
            ' Domain follows the same case-insensitive, unanchored pattern rule as IP, and Not
            ' Available is skipped in the same way.
            Dim anExpression As New System.Text.RegularExpressions.Regex(
                _Domain, Text.RegularExpressions.RegexOptions.IgnoreCase
            )
            If anExpression.IsMatch(theUser.Domain) Then
                matchUserToBan = True
            Else
                'Otherwise, exit if this is a strict check
                If _IsMatchAll = True Then Return False
            End If
        End If

        'Check the username
        If _UserName = "" Then
            'Do nothing
        Else
            If String.Compare(theUser.Name, _UserName, True) = 0 Then
                matchUserToBan = True
            Else
                'Otherwise, exit if this is a strict check
                If _IsMatchAll = True Then Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Searches the chosen field, or every field for mode 0, for a case-insensitive substring and
    ''' returns on the first hit; a mode outside 0 to 6 finds nothing. The length test skips fields
    ''' shorter than the search text. Empty search text matches any field in scope, and ProfileID is
    ''' searched as its decimal text, so 12345 matches 234.
    ''' </summary>
    Public Function matchSearchBan(ByRef theSearchText As String, ByRef theSearchMode As Short) As Boolean
        Dim strComp As StringComparison = StringComparison.OrdinalIgnoreCase

        '0-All
        '1-Title
        '2-Name
        '3-IP
        '4-Domain
        '5-Reason
        '6-ID
        If _Title.Length >= theSearchText.Length And (theSearchMode = 1 Or theSearchMode = 0) Then
            If _Title.IndexOf(theSearchText, 0, _Title.Length, strComp) > -1 Then Return True
        End If
        If _UserName.Length >= theSearchText.Length And (theSearchMode = 2 Or theSearchMode = 0) Then
            If _UserName.IndexOf(theSearchText, 0, _UserName.Length, strComp) > -1 Then Return True
        End If
        If _IP.Length >= theSearchText.Length And (theSearchMode = 3 Or theSearchMode = 0) Then
            If _IP.IndexOf(theSearchText, 0, _IP.Length, strComp) > -1 Then Return True
        End If
        If _Domain.Length >= theSearchText.Length And (theSearchMode = 4 Or theSearchMode = 0) Then
            If _Domain.IndexOf(theSearchText, 0, _Domain.Length, strComp) > -1 Then Return True
        End If
        If _Reason.Length >= theSearchText.Length And (theSearchMode = 5 Or theSearchMode = 0) Then
            If _Reason.IndexOf(theSearchText, 0, _Reason.Length, strComp) > -1 Then Return True
        End If
        If _ProfileID.ToString.Length >= theSearchText.Length And (theSearchMode = 6 Or theSearchMode = 0) Then
            If _ProfileID.ToString.IndexOf(theSearchText, 0, _ProfileID.ToString.Length, strComp) > -1 Then Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Writes the fields as sibling elements at the writer's current position, leaving any
    ''' enclosing element to the caller. LastUpdated is not written, so reading this XML back
    ''' through editBan gives it the load time.
    ''' </summary>
    Public Sub writeBanToXML(ByRef theXmlWriter As Xml.XmlWriter)
        theXmlWriter.WriteElementString("Title", _Title)
        theXmlWriter.WriteElementString("IP", _IP)
        theXmlWriter.WriteElementString("Domain", _Domain)
        theXmlWriter.WriteElementString("UserName", _UserName)
        theXmlWriter.WriteElementString("Time", _Time.ToString())
        theXmlWriter.WriteElementString("Reason", _Reason)
        theXmlWriter.WriteElementString("ProfileID", _ProfileID.ToString())
        theXmlWriter.WriteElementString("IsActive", _IsActive.ToString())
        theXmlWriter.WriteElementString("IsMatchAll", _IsMatchAll.ToString())
        theXmlWriter.WriteElementString("LastModifiedBy", _LastModifiedBy)
        theXmlWriter.WriteElementString("UID", _UID)
    End Sub

    ''' <summary>
    ''' Builds the same set of elements as text through xmlWriteElement; SaveBan sends this text as
    ''' the command payload.
    ''' </summary>
    Public Function writeBanToXML()
        Dim tmpString As String = ""

        xmlWriteElement(tmpString, "Title", _Title)
        xmlWriteElement(tmpString, "IP", _IP)
        xmlWriteElement(tmpString, "Domain", _Domain)
        xmlWriteElement(tmpString, "UserName", _UserName)
        xmlWriteElement(tmpString, "Time", _Time.ToString())
        xmlWriteElement(tmpString, "Reason", _Reason)
        xmlWriteElement(tmpString, "ProfileID", _ProfileID.ToString())
        xmlWriteElement(tmpString, "IsActive", _IsActive.ToString())
        xmlWriteElement(tmpString, "IsMatchAll", _IsMatchAll.ToString())
        xmlWriteElement(tmpString, "LastModifiedBy", _LastModifiedBy)
        xmlWriteElement(tmpString, "UID", _UID)

        Return tmpString
    End Function

    ''' <summary>
    ''' Returns an empty string on success, or Error: followed by the server reply. When online, a
    ''' new ban is sent as ADDPERMABAN and takes its UID from the reply text after RCONNECT:OK and
    ''' its space, so RCONNECT:OK 42 sets UID 42. An edit must get exactly RCONNECT:OK back. When
    ''' offline, a new ban takes a local UID. Only new bans are added to listBans, and a server
    ''' error returns before that step, so a rejected ban is never added.
    ''' </summary>
    Public Function SaveBan(ByVal isNewBan As Boolean) As String

        'Send the new ban or commands to edit the ban
        Dim tmpString As String = writeBanToXML()

        If rconnectServerVersion > 0 And isConnected Then
            If isNewBan Then
                'Add a new ban
                tmpString = sendCommandToQueue("RCONNECT:ADDPERMABAN " & tmpString)
                If tmpString.IndexOf("RCONNECT:OK ") = 0 Then
                    Dim tmpnewID As String = tmpString.Substring(12) 'RCONNECT:OK
                    If tmpnewID <> "" Then _UID = tmpnewID
                    updateConnectionStatusLog("PERMABAN ADDED TO SERVER: '" & _Title & "' ID# " & _UID.ToString)
                Else
                    Return ("Error: " & tmpString)
                End If

            Else
                'Edit an already existing permaban
                tmpString = sendCommandToQueue("RCONNECT:EDITPERMABAN " & tmpString)
                If tmpString <> "RCONNECT:OK" Then
                    Return ("Error: " & tmpString)
                Else
                    updateConnectionStatusLog("PERMABAN EDITED ON SERVER: '" & _Title & "' ID# " & _UID.ToString)
                End If
            End If
        Else
            If isNewBan Then
                _UID = getUID(uidCustomBan)
            End If
        End If

        If isNewBan Then
            'Add a new permaban
            SyncLock lockBanList
                ' Adding under lockBanList orders this change with any other code that takes the
                ' same lock; addBan also moves the list's change stamp.
                listBans.AddBan(Me)
            End SyncLock
        End If

        Return ""

    End Function

#End Region

#End Region

End Class
