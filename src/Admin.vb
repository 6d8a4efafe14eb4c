''' <summary>
''' An admin account of the multi-admin proxy (RconnectAdmins.xml), and the proxy session of a
''' copy of Rconnect logged in as one: XMLRPCProxyThread makes a fresh Admin for each connection,
''' and ParseAdminCommand links it to the listed account it authenticates as.
''' </summary>
Public Class Admin

#Region "Admin properties"

    ''' <summary>
    ''' On a listed account this is the login name. On a session, authenticateAdmin sets it from the
    ''' authenticate parameters before the hash is checked, so a failed attempt still changes it.
    ''' </summary>
    Private _UserName As String = ""
    Private _Password As String = ""
    Private _IPRegistered As String = ""
    Private _DomainRegistered As String = ""
    ''' <summary>
    ''' Kept as a list, but stored in the XML as one space-delimited string through
    ''' ProfileIDsString.
    ''' </summary>
    Private _ProfileIDs As New ArrayList
    ''' <summary>
    ''' Only a new session keeps this True default. The XML constructor overwrites it with the
    ''' element's value, like the privilege flags.
    ''' </summary>
    Private _IsEnabled As Boolean = True
    Private _IsKickPriv As Boolean = False
    Private _IsBanPriv As Boolean = False
    Private _IsMapsPriv As Boolean = False
    Private _IsSvSayPriv As Boolean = False
    ''' <summary>
    ''' When set, isCommandAllowed grants every command and ignores the other privilege flags.
    ''' </summary>
    Private _IsFullAdminPriv As Boolean = False
    Private _IsPermabanPriv As Boolean = False
    ''' <summary>
    ''' Only MarkDelete sets this. A deleted account stays in the list and can still be found by
    ''' GetAdminByUsername, but authenticateAdmin refuses it. writeAdminToXML does not write it.
    ''' </summary>
    Private _IsDeleted As Boolean = False
    Private _PlayerAdminUser As ConnectedUser = Nothing

    'PROXY SESSION
    Private _TheHTTPTransfer As HTTPTransfer
    ''' <summary>
    ''' Set only by a successful authenticate, and cleared by Disconnect. While it is Nothing,
    ''' ParseAdminCommand refuses every command except challenge and authenticate.
    ''' </summary>
    Private _Account As Admin = Nothing
    Private _IsConnected As Boolean = False
    ''' <summary>
    ''' Set by rconnect:quit on this session. The IsDisconnect property combines it with the linked
    ''' account's flag.
    ''' </summary>
    Private _IsDisconnect As Boolean = False
    ''' <summary>
    ''' Holds the latest challenge. It is empty until challenge is called, and authenticate fails
    ''' while it is empty. A failed authenticate overwrites it with "unauthorized".
    ''' </summary>
    Private _AuthString As String = ""
    Private _IPandPort As String = ""
    Private _Domain As String = ""
    Private _LastBanUpdateTime As Long = 0

#End Region

#Region "Starter/Loader code"

    ''' <summary>
    ''' All fields keep their initializers, so a session starts enabled, with no privileges and no
    ''' linked account.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Reads one rconnectAdminEntryN element, as writeAdminToXML writes it.
    ''' </summary>
    Public Sub New(ByVal theXMLData As String)
        _UserName = getXMLElementValue(theXMLData, "UserName")
        _Password = getXMLElementValue(theXMLData, "Password")
        _IPRegistered = getXMLElementValue(theXMLData, "IPRegistered")
        _DomainRegistered = getXMLElementValue(theXMLData, "DomainRegistered")
        ' The setter refills the existing _ProfileIDs list from the space-delimited text.
        Me.ProfileIDsString = getXMLElementValue(theXMLData, "ProfileIDs")
        ' Each flag is True only when the element text is exactly "True", as Boolean.ToString
        ' writes it in writeAdminToXML. Any other text, such as "true" or "1", gives False.
        _IsEnabled = getXMLElementValue(theXMLData, "IsEnabled") = "True"
        _IsKickPriv = getXMLElementValue(theXMLData, "IsKickPriv") = "True"
        _IsBanPriv = getXMLElementValue(theXMLData, "IsBanPriv") = "True"
        _IsMapsPriv = getXMLElementValue(theXMLData, "IsMapsPriv") = "True"
        _IsSvSayPriv = getXMLElementValue(theXMLData, "IsSvSayPriv") = "True"
        _IsFullAdminPriv = getXMLElementValue(theXMLData, "IsFullAdminPriv") = "True"
        _IsPermabanPriv = getXMLElementValue(theXMLData, "IsPermabanPriv") = "True"
    End Sub

    ''' <summary>
    ''' Writes only the child elements. The caller supplies the enclosing entry element. Session
    ''' fields and IsDeleted are not written.
    ''' </summary>
    Public Sub writeAdminToXML(ByRef theXmlWriter As System.Xml.XmlWriter)
        theXmlWriter.WriteElementString("UserName", _UserName)
        theXmlWriter.WriteElementString("Password", _Password)
        theXmlWriter.WriteElementString("IPRegistered", _IPRegistered)
        theXmlWriter.WriteElementString("DomainRegistered", _DomainRegistered)
        theXmlWriter.WriteElementString("ProfileIDs", Me.ProfileIDsString)
        theXmlWriter.WriteElementString("IsEnabled", _IsEnabled.ToString())
        theXmlWriter.WriteElementString("IsKickPriv", _IsKickPriv.ToString())
        theXmlWriter.WriteElementString("IsBanPriv", _IsBanPriv.ToString())
        theXmlWriter.WriteElementString("IsMapsPriv", _IsMapsPriv.ToString())
        theXmlWriter.WriteElementString("IsSvSayPriv", _IsSvSayPriv.ToString())
        theXmlWriter.WriteElementString("IsFullAdminPriv", _IsFullAdminPriv.ToString())
        theXmlWriter.WriteElementString("IsPermabanPriv", _IsPermabanPriv.ToString())
    End Sub

    ''' <summary>
    ''' Only flags the account. Removing it from the list and saving are left to other code.
    ''' </summary>
    Public Sub MarkDelete()
        _IsDeleted = True
    End Sub

#End Region

#Region "Proxy session"

    ''' <summary>
    ''' Answers the XML-RPC request just read into TheHTTPTransfer. Before authentication only
    ''' challenge and authenticate are carried out.
    ''' </summary>
    Public Sub ParseAdminCommand()
        ' methodName carries the whole command line, split at the first space. For example,
        ' "authenticate H bob" gives command "authenticate" and params "H bob". "status" gives
        ' command "status" and empty params.
        Dim theCommandLine As String = getXMLElementValue(_TheHTTPTransfer.ContentText, "methodName")
        Dim theCommand As String = theCommandLine
        Dim theParams As String = ""
        Dim theReply As String

        If theCommandLine.IndexOf(" ") > -1 Then
            theCommand = theCommandLine.Substring(0, theCommandLine.IndexOf(" "))
            theParams = theCommandLine.Substring(theCommandLine.IndexOf(" ") + 1)
        End If

        Try
            ' challenge and authenticate are matched case-sensitively here. All other commands are
            ' lower-cased for runAdminCommand, while the untouched line is still passed on for
            ' forwarding.
            If theCommand = "challenge" Then
                ' Each call makes a new challenge from the MD5 of a fresh GUID and replaces the
                ' previous one, so the client must hash against the latest reply.
                _AuthString = MD5StringToHash(Guid.NewGuid().ToString())
                theReply = _AuthString
            ElseIf theCommand = "authenticate" Then
                theReply = authenticateAdmin(theParams)
            ElseIf _Account Is Nothing Then
                theReply = "Rconnect:Not authenticated"
            Else
                theReply = runAdminCommand(theCommand.ToLower(), theParams, theCommandLine)
            End If
        Catch ex As Exception
            theReply = "Rconnect:" & ex.Message
        End Try

        ' The same transfer object that carried the request is reset and reused for the reply.
        ' Keep-alive leaves the connection open for the next request.
        With _TheHTTPTransfer
            .NewTransfer()
            .HTTPErrorCode = 200
            .ContentType = "text/xml"
            .IsKeepAlive = True
            .ContentText = generateXMLRPCResponseBody(theReply)
            .StartHTTPTransfer()
        End With
    End Sub

    ''' <summary>
    ''' Expects params of the form "hash username". Without a space, the whole text is taken as the
    ''' hash and _UserName keeps its earlier value.
    ''' </summary>
    Private Function authenticateAdmin(ByVal theParams As String) As String
        Dim theHash As String = theParams
        Dim theAccount As Admin

        If theParams.IndexOf(" ") > -1 Then
            theHash = theParams.Substring(0, theParams.IndexOf(" "))
            _UserName = theParams.Substring(theParams.IndexOf(" ") + 1)
        End If

        SyncLock lockAdminList
            theAccount = listAdmins.GetAdminByUsername(_UserName)
        End SyncLock

        ' The client must send the MD5 of challenge, colon and password. For example, challenge C
        ' and password P must be answered with MD5StringToHash("C:P"). The comparison is an exact
        ' string match, so the hex case must match too.
        If theAccount Is Nothing OrElse theAccount.IsDeleted OrElse Not theAccount.IsEnabled OrElse _AuthString = "" OrElse
           MD5StringToHash(_AuthString & ":" & theAccount.Password) <> theHash Then
            _AuthString = "unauthorized"
            Return "unauthorized"
        End If

        Dim theIPEndPoint As System.Net.IPEndPoint = _TheHTTPTransfer.TheTCPClient.Client.RemoteEndPoint
        _IPandPort = theIPEndPoint.Address.ToString & ":" & theIPEndPoint.Port.ToString
        ' A failed reverse lookup is ignored, and _Domain keeps its previous value, which is empty
        ' on a fresh session.
        Try
            _Domain = System.Net.Dns.GetHostEntry(theIPEndPoint.Address).HostName
        Catch ex As Exception
        End Try

        _Account = theAccount
        _IsConnected = True
        ' Marks the listed account as connected and clears any pending disconnect request on it,
        ' so the new session does not read as disconnected straight away.
        theAccount.IsConnected = True
        theAccount.IsDisconnect = False
        theAccount.IPandPort = _IPandPort
        theAccount.Domain = _Domain
        updateConnectionStatusLog("ADMIN CONNECTED: " & _UserName & " (" & _IPandPort & ")")
        Return "authorized"
    End Function

    ''' <summary>
    ''' The commands in this first Select need only authentication, with no privilege check. status
    ''' appends the multi-admin XML for this account to the server's status reply.
    ''' </summary>
    Private Function runAdminCommand(ByVal theCommand As String, ByVal theParams As String, ByVal theCommandLine As String) As String
        Select Case theCommand
            Case "rconnect:version"
                Return "RCONNECT_VERSION:" & rconnectVersion.ToString
            Case "rconnect:quit"
                ' Only sets the flag. The session ends when IsDisconnect is read as True.
                _IsDisconnect = True
                Return "RCONNECT:OK"
            Case "sv_servername"
                Return ServerConnection.statusServerName
            Case "sv_port"
                Return ServerConnection.statusServerGamePort
            Case "status"
                Return sendCommandToQueue("status") & processMultiAdminRconnectXML(_Account)
        End Select

        ' Every command not answered above needs a privilege from isCommandAllowed.
        If Not isCommandAllowed(theCommand) Then
            updateConnectionStatusLog("ADMIN COMMAND REFUSED: " & _UserName & " (" & _IPandPort & "): " & theCommandLine)
            Return "Rconnect:Command not allowed for admin " & _UserName
        End If

        Dim theBan As CustomBan
        ' The three permaban commands change the ban list. Any other allowed command is forwarded
        ' to the server queue as the original, un-lowered command line.
        Select Case theCommand
            Case "rconnect:addpermaban"
                theBan = New CustomBan(theParams)
                ' The ban takes its UID from getUID(uidCustomBan), whatever the parameters
                ' contain.
                theBan.UID = getUID(uidCustomBan)
                theBan.LastModifiedBy = _UserName
                SyncLock lockBanList
                    listBans.addBan(theBan)
                End SyncLock
            Case "rconnect:editpermaban"
                SyncLock lockBanList
                    ' Edit parameters are ban XML with a UID element. Val gives 0 for non-numeric
                    ' text, and a ban that is not found returns before anything is saved.
                    theBan = listBans.getBanByID(Val(getXMLElementValue(theParams, "UID")))
                    If theBan Is Nothing Then Return "Rconnect:Ban not found"
                    theBan.editBan(theParams)
                    theBan.LastModifiedBy = _UserName
                End SyncLock
            Case "rconnect:deletepermaban"
                SyncLock lockBanList
                    ' Delete parameters are only the numeric ban ID, for example
                    ' "rconnect:deletepermaban 42".
                    theBan = listBans.getBanByID(Val(theParams))
                    If theBan Is Nothing Then Return "Rconnect:Ban not found"
                    listBans.removeBan(theBan)
                End SyncLock
            Case Else
                Return sendCommandToQueue(theCommandLine)
        End Select

        ' Only the three ban cases reach this point, so theBan is always set here. Substring(9)
        ' removes the nine-character "rconnect:" prefix, so "rconnect:editpermaban" is logged as
        ' "EDITPERMABAN".
        saveBansToXML()
        updateConnectionStatusLog("PERMABAN CHANGED BY ADMIN " & _UserName & ": " & theCommand.Substring(9).ToUpper & " '" & theBan.Title & "' ID# " & theBan.UID.ToString)
        ' The add reply includes the new UID, for example "RCONNECT:OK 17", so the client can
        ' refer to the ban later.
        If theCommand = "rconnect:addpermaban" Then Return "RCONNECT:OK " & theBan.UID.ToString
        Return "RCONNECT:OK"
    End Function

    ''' <summary>
    ''' The admin window's privileges; full admin may run every command.
    ''' </summary>
    Private Function isCommandAllowed(ByVal theCommand As String) As Boolean
        ' Commands arrive lower-cased, so these cases match whatever case the client sent. Any
        ' command not listed below is allowed only for full admins.
        If _Account.IsFullAdminPriv Then Return True
        Select Case theCommand
            Case "kickid"
                Return _Account.IsKickPriv
            Case "ban", "pb_sv_ban"
                Return _Account.IsBanPriv
            Case "map", "sv_gamerules", "sv_restart", "g_timelimit"
                Return _Account.IsMapsPriv
            Case "sv_say"
                Return _Account.IsSvSayPriv
            Case "rconnect:addpermaban", "rconnect:editpermaban", "rconnect:deletepermaban"
                Return _Account.IsPermabanPriv
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Undoes the session's link to its account, which then shows as disconnected again.
    ''' </summary>
    Public Sub Disconnect()
        ' Clears only the account's connection state and does not close the transfer. A second
        ' call does nothing because _Account is already Nothing.
        If _Account IsNot Nothing Then
            _Account.IsConnected = False
            _Account.IsDisconnect = False
            _Account.IPandPort = ""
            _Account.Domain = ""
            _Account = Nothing
        End If
    End Sub

#End Region

#Region "Bypasses"

    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal Value As String)
            _UserName = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property

    Public Property IPRegistered() As String
        Get
            Return _IPRegistered
        End Get
        Set(ByVal Value As String)
            _IPRegistered = Value
        End Set
    End Property

    Public Property DomainRegistered() As String
        Get
            Return _DomainRegistered
        End Get
        Set(ByVal Value As String)
            _DomainRegistered = Value
        End Set
    End Property

    Public Property ProfileIDs() As ArrayList
        Get
            Return _ProfileIDs
        End Get
        Set(ByVal Value As ArrayList)
            _ProfileIDs = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter joins the list into one space-delimited string. The setter refills the same list
    ''' object rather than replacing it.
    ''' </summary>
    Public Property ProfileIDsString() As String
        Get
            Return convertArrayListToSpaceDelimString(_ProfileIDs)
        End Get
        Set(ByVal Value As String)
            convertSpaceDelimStringToArrayList(_ProfileIDs, Value)
        End Set
    End Property

    Public Property IsEnabled() As Boolean
        Get
            Return _IsEnabled
        End Get
        Set(ByVal Value As Boolean)
            _IsEnabled = Value
        End Set
    End Property

    Public Property IsKickPriv() As Boolean
        Get
            Return _IsKickPriv
        End Get
        Set(ByVal Value As Boolean)
            _IsKickPriv = Value
        End Set
    End Property

    Public Property IsBanPriv() As Boolean
        Get
            Return _IsBanPriv
        End Get
        Set(ByVal Value As Boolean)
            _IsBanPriv = Value
        End Set
    End Property

    Public Property IsMapsPriv() As Boolean
        Get
            Return _IsMapsPriv
        End Get
        Set(ByVal Value As Boolean)
            _IsMapsPriv = Value
        End Set
    End Property

    Public Property IsSvSayPriv() As Boolean
        Get
            Return _IsSvSayPriv
        End Get
        Set(ByVal Value As Boolean)
            _IsSvSayPriv = Value
        End Set
    End Property

    Public Property IsFullAdminPriv() As Boolean
        Get
            Return _IsFullAdminPriv
        End Get
        Set(ByVal Value As Boolean)
            _IsFullAdminPriv = Value
        End Set
    End Property

    Public Property IsPermabanPriv() As Boolean
        Get
            Return _IsPermabanPriv
        End Get
        Set(ByVal Value As Boolean)
            _IsPermabanPriv = Value
        End Set
    End Property

    Public ReadOnly Property IsDeleted() As Boolean
        Get
            Return _IsDeleted
        End Get
    End Property

    Public Property PlayerAdminUser() As ConnectedUser
        Get
            Return _PlayerAdminUser
        End Get
        Set(ByVal Value As ConnectedUser)
            _PlayerAdminUser = Value
        End Set
    End Property

    Public Property TheHTTPTransfer() As HTTPTransfer
        Get
            Return _TheHTTPTransfer
        End Get
        Set(ByVal Value As HTTPTransfer)
            _TheHTTPTransfer = Value
        End Set
    End Property

    Public Property IsConnected() As Boolean
        Get
            Return _IsConnected
        End Get
        Set(ByVal Value As Boolean)
            _IsConnected = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by RCONNECT:QUIT on the session, or by the window's Disconnect on the listed account.
    ''' </summary>
    Public Property IsDisconnect() As Boolean
        Get
            ' True if this session sent quit, or if the window's Disconnect set the flag on the
            ' linked account. The setter writes only this object's own flag.
            Return _IsDisconnect Or (_Account IsNot Nothing AndAlso _Account.IsDisconnect)
        End Get
        Set(ByVal Value As Boolean)
            _IsDisconnect = Value
        End Set
    End Property

    Public ReadOnly Property AuthString() As String
        Get
            Return _AuthString
        End Get
    End Property

    Public Property IPandPort() As String
        Get
            Return _IPandPort
        End Get
        Set(ByVal Value As String)
            _IPandPort = Value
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

    Public Property LastBanUpdateTime() As Long
        Get
            Return _LastBanUpdateTime
        End Get
        Set(ByVal Value As Long)
            _LastBanUpdateTime = Value
        End Set
    End Property

#End Region

End Class
