''' <summary>
''' The rules the jobs rest on: ban matching, name patterns, status parsing and the data files'
''' load and save round trips.
''' </summary>
Public Class RulesTests

    ''' <summary>
    ''' DNS lookup is switched off before the player is built, so the player keeps only the IP given
    ''' here. Every player in these tests has State 3.
    ''' </summary>
    Private Function Player(ByVal theName As String, ByVal theIP As String, ByVal theProfileID As String) As ConnectedUser
        isPerformUserDNSLookup = False
        Dim theUser As New ConnectedUser()
        theUser.State = 3
        theUser.IP = theIP
        theUser.ProfileID = theProfileID
        theUser.Name = theName
        Return theUser
    End Function

    ''' <summary>
    ''' Each ban is made active, so a case only names the fields it tests.
    ''' </summary>
    Private Function Ban(ByVal theXML As String) As CustomBan
        Return New CustomBan("<IsActive>True</IsActive>" & theXML)
    End Function

    <Fact>
    Public Sub BanMatching_AnyFieldOrAllFieldsAndExpiry()
        Dim theBob As ConnectedUser = Player("Bob", "198.51.100.7", "1002")
        ' Without IsMatchAll, one matching field is enough: the IP pattern matches Bob even though
        ' profile 5 does not. With IsMatchAll, profile 5 fails the ban.
        Assert.True(Ban("<IP>198\.51\.100\..*</IP><ProfileID>5</ProfileID>").matchUserToBan(theBob))
        Assert.False(Ban("<IP>198\.51\.100\..*</IP><ProfileID>5</ProfileID><IsMatchAll>True</IsMatchAll>").matchUserToBan(theBob))
        ' The name compare ignores case ("BOB" matches "Bob") but covers the whole name ("Bo" does
        ' not match). A ban with no fields, or an inactive ban, never matches.
        Assert.True(Ban("<UserName>BOB</UserName><ProfileID>1002</ProfileID><IsMatchAll>True</IsMatchAll>").matchUserToBan(theBob))
        Assert.False(Ban("<UserName>Bo</UserName>").matchUserToBan(theBob))
        Assert.False(Ban("").matchUserToBan(theBob))
        Assert.False(New CustomBan("<IsActive>False</IsActive><ProfileID>1002</ProfileID>").matchUserToBan(theBob))

        ' Time holds the expiry in ticks. A ban that expired a minute ago does not match and reads
        ' as inactive after the check, while one that expires in ten minutes still matches.
        Dim theExpired As CustomBan = Ban("<ProfileID>1002</ProfileID><Time>" & Now.AddMinutes(-1).Ticks & "</Time>")
        Assert.False(theExpired.matchUserToBan(theBob))
        Assert.False(theExpired.IsActive)
        Assert.True(Ban("<ProfileID>1002</ProfileID><Time>" & Now.AddMinutes(10).Ticks & "</Time>").matchUserToBan(theBob))
    End Sub

    <Fact>
    Public Sub NamePatterns_WildcardsAreWholeNameAndDetailsMustAllMatch()
        Dim theList As New UserNameList()
        Dim theName As New UserName()
        theName.UserName = "Ali*"
        theName.ProfileIDsString = "7 1001"
        theName.IP = "203.0.113.*"
        theList.Add(theName)
        ' The wildcard covers the whole name and ignores case, so "Ali*" matches "alice" but not
        ' "Malice".
        Assert.Same(theName, theList.matchUserName("alice"))
        Assert.Null(theList.matchUserName("Malice"))

        ' isMatchUser needs the IP pattern and one of the space-separated profile IDs to match.
        ' With the profile list empty, it fails even for a matching IP.
        Assert.True(theName.isMatchUser(Player("Alice", "203.0.113.5", "1001")))
        Assert.False(theName.isMatchUser(Player("Alice", "203.0.114.5", "1001")))
        Assert.False(theName.isMatchUser(Player("Alice", "203.0.113.5", "1002")))
        theName.ProfileIDsString = ""
        Assert.False(theName.isMatchUser(Player("Alice", "203.0.113.5", "1001")))
    End Sub

    <Fact>
    Public Sub StatusParsing_ReadsAsManyPlayersAsCountedAndHostNamesAsDomains()
        isPerformUserDNSLookup = False
        ' Carol's address is a host name, not an IP, so IP stays empty, Domain gets
        ' "carol.example" and 6004 after the colon becomes her client port.
        Using server As New StandIn("1,Alice,1001,203.0.113.5:6000,50,3" & vbLf & "4,Carol,1004,carol.example:6004,90,3" & vbLf)
            httpServerAddress = "127.0.0.1"
            httpServerPort = server.Port
            httpPassword = "secret"
            httpUserName = ""
            ' The shared user list is cleared under its lock, so players left by earlier tests do
            ' not count.
            SyncLock lockUserList
                listConnectedUsers.Clear()
            End SyncLock
            Try
                doServerConnectCrysis()
                Assert.Equal("Test Server", statusServerName)
                Assert.Equal(server.Port.ToString, statusServerGamePort)
                Assert.Equal("PowerStruggle", statusServerGamerules)
                Assert.Equal(New Integer() {2, 32}, New Integer() {statusServerCurrentPlayers, statusServerMaxPlayers})
                Dim theCarol As ConnectedUser = theServerConnection.getUserBySlotID("4")
                Assert.Equal(New String() {"Carol", "", "carol.example", "1004"}, New String() {theCarol.Name, theCarol.IP, theCarol.Domain, theCarol.ProfileID})
                Assert.Equal(6004, theCarol.ClientSidePort)
            Finally
                doServerDisconnect()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DataFiles_BansAndNamesComeBackAsSaved()
        ' The trailing backslash is needed because the data file names are appended to the running
        ' directory.
        rconnectRunningDirectory = NewFolder() & "\"
        listBans.clearAllBans()
        ' The title holds escaped markup, and the ban carries a regex IP, IsMatchAll, an expiry a
        ' day ahead and a UID. Comparing the XML written before and after the reload checks all of
        ' them.
        Dim theBan As CustomBan = Ban("<Title>a &lt;b&gt; &amp; c</Title><IP>10\.0\..*</IP><Reason>x</Reason><IsMatchAll>True</IsMatchAll><Time>" & Now.AddDays(1).Ticks & "</Time><UID>41</UID>")
        theBan.LastModifiedBy = "boss"
        listBans.addBan(theBan)
        saveBansToXML()
        listBans.clearAllBans()
        loadBansFromXML()
        Dim theLoaded As CustomBan = listBans.BanArrayList(0)
        Assert.Equal(theBan.writeBanToXML(), theLoaded.writeBanToXML())

        listUserNames.Clear()
        Dim theName As New UserName()
        theName.UserName = "Ali*"
        theName.Action = 3
        theName.ProfileIDsString = "7 1001"
        theName.Domain = "*.example"
        theName.IsEnabled = False
        listUserNames.Add(theName)
        saveUserNamesToXML()
        listUserNames.Clear()
        loadUserNamesFromXML()
        Dim theLoadedName As UserName = listUserNames.getUserName("Ali*")
        ' writeUserNameToXML fills a ByRef string, so the saved name and the reloaded name are
        ' compared as their XML output.
        Dim theSaved As String = "" : theName.writeUserNameToXML(theSaved)
        Dim theRead As String = "" : theLoadedName.writeUserNameToXML(theRead)
        Assert.Equal(theSaved, theRead)
        ' Both lists are shared, so they are emptied for the tests that follow.
        listUserNames.Clear()
        listBans.clearAllBans()
    End Sub

End Class
