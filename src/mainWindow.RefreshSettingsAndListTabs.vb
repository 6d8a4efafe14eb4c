' Keeps the main window's tabs, title, status bar and tray icon in line with the program's shared
' state. Each refresh routine takes a refresh-type number, reads global settings or shared lists,
' and writes them into controls. List routines take their list's lock and rewrite existing
' ListView rows in place, adding rows only when needed. They then trim surplus rows from the end
' and restore the previous selection. Controls are often written only when their text differs. The
' helpers after the refresh routines handle single cells, textbox scrolling, the refresh timer and
' the password lock.
Imports System.Net
Imports System.Threading

Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

#Region "Refresh the container GUI items"
    ''' <summary>
    ''' Rebuilds the ban list from listBans, filtered by the search box and the search type, using
    ''' the reuse, trim and reselect pattern shared by the other list tabs.
    ''' </summary>
    Sub refreshGUIBanTab(ByVal theRefreshType As Short)

        ' The search type must be a valid index before it is passed to matchSearchBan, so an unset
        ' combo falls back to the first search type.
        If comboBoxBanSearchType.SelectedIndex = -1 Then comboBoxBanSearchType.SelectedIndex = 0

        ' The list is rebuilt only when bans changed after the last refresh, when it has never
        ' been refreshed (zero), or when refresh type 4 forces it; otherwise the rows are left as
        ' they are.
        If listBans.BansLastChanged > BanListLastRefreshed Or BanListLastRefreshed = 0 Or theRefreshType = 4 Then

            Dim j As Integer = 0
            Dim hitCount As Short
            Dim isBanMatch As Boolean
            Dim theBan As CustomBan
            Dim targetName As String
            Dim theBanListArray As ArrayList
            Dim targetProfileID As String
            Dim targetDomain As String
            Dim selectedImages As Array
            Dim refreshStartTimer As Long

            SyncLock lockBanList

                theBanListArray = listBans.BanArrayList
                LabelBanCount.Text = "Total bans: " & theBanListArray.Count.ToString

                targetName = ""
                targetProfileID = ""

                j = 0
                ' The selection is captured before any row is rewritten, so it can be reapplied
                ' once the rows hold the new contents.
                selectedImages = Me.getSelectedListViewIndexArray(Me.listViewBans)
                targetDomain = Me.textBoxBansSearch.Text
                isBanMatch = False
                hitCount = 0
                ' The time is taken before the loop rather than after it, so a change stamped
                ' while the rows are being rebuilt is still newer than BanListLastRefreshed and
                ' triggers another refresh.
                refreshStartTimer = Now.Ticks

                For j = 0 To theBanListArray.Count - 1

                    theBan = theBanListArray(j)
                    ' An empty search box matches every ban; otherwise the ban decides the match
                    ' from the text and the combo's search type index.
                    If targetDomain <> "" Then
                        isBanMatch = theBan.matchSearchBan(targetDomain, Me.comboBoxBanSearchType.SelectedIndex)
                    Else
                        isBanMatch = True
                    End If

                    If isBanMatch Then

                        If theBan.IsActive Then targetName = "Yes" Else targetName = "No"
                        targetProfileID = theBan.ProfileID

                        ' A profile ID of "0" is shown as an empty cell.
                        If targetProfileID = "0" Then targetProfileID = ""

                        ' Existing rows are reused, and a blank seven-column row is added only
                        ' when matches outnumber rows; hitCount is both the match count and the
                        ' next row index.
                        If hitCount >= Me.listViewBans.Items.Count Then Me.listViewBans.Items.Add(New System.Windows.Forms.ListViewItem(New String() {"", "", "", "", "", "", ""}))

                        'Now set the listView details for the current ban

                        Me.setListViewItem(Me.listViewBans.Items(hitCount).SubItems(0), theBan.Title)
                        Me.setListViewItem(Me.listViewBans.Items(hitCount).SubItems(1), theBan.IP)
                        Me.setListViewItem(Me.listViewBans.Items(hitCount).SubItems(2), theBan.Domain)
                        Me.setListViewItem(Me.listViewBans.Items(hitCount).SubItems(3), targetProfileID)
                        Me.setListViewItem(Me.listViewBans.Items(hitCount).SubItems(4), theBan.TimeLeftSmart)
                        Me.setListViewItem(Me.listViewBans.Items(hitCount).SubItems(5), targetName)
                        Me.setListViewItem(Me.listViewBans.Items(hitCount).SubItems(6), theBan.UID.ToString)

                        hitCount += 1

                    End If

                Next

                'Trim the listview to the hitcount
                Do Until hitCount >= Me.listViewBans.Items.Count
                    ' Rows are removed from the end until the row count equals the number of
                    ' matches, so a search matching nothing empties the list.
                    Me.listViewBans.Items.RemoveAt(Me.listViewBans.Items.Count - 1)
                Loop

                Me.setSelectedListViewFromArray(selectedImages, Me.listViewBans)
                BanListLastRefreshed = refreshStartTimer
            End SyncLock

        End If
    End Sub
#End Region

#Region "Refresh the container GUI items"
    ''' <summary>
    ''' Copies every stored setting into its control on each call, whatever the refresh type.
    ''' </summary>
    Sub refreshGUIServerSettingsTab(ByVal theRefreshType As Short)

        'Is instant reconnection enabled?
        Me.checkboxReconnectOnDroppedConnection.Checked = ServerConnection.attemptReconnect
        Me.checkBoxActiveServerMonitor.Checked = ServerConnection.isActiveServerMonitor
        Me.checkBoxAutoConnectCryServOnStartup.Checked = ServerConnection.isAutoConnectCryServOnStartup
        Me.checkBoxAutoKickSpoofLAN.Checked = autoKickLANClients
        Me.checkBoxKickSpoofLocalhost.Checked = autoKickLocalClients
        Me.checkBoxAutoKickIllegalNames.Checked = autoKickIllegalPlayerNames
        Me.checkBoxShowSystemTrayIcon.Checked = ServerConnection.isSystemTrayIconEnabled
        Me.checkBoxAskOnRconnectClose.Checked = ServerConnection.isAskBeforeClosingRconnect
        ' Several features have no flag of their own, so their checkboxes are derived from a
        ' number: a max ping, connect time or slot-hog minutes of zero means the feature is off.
        Me.checkBoxAntiLagEnabled.Checked = (Not theCrysisServerMaxPing = 0)
        Me.checkBoxDNSLookups.Checked = isPerformUserDNSLookup
        Me.checkBoxSlowConnect.Checked = (SlowConnectTime > 0)
        Me.checkBoxActiveBanSystem.Checked = isCustomBanSystemActive
        Me.checkBoxLogDontKickBan.Checked = isDoNotSendKick
        Me.checkBoxAutoKickSpoofedDNS.Checked = autoKickSpoofedDNS
        Me.checkBoxAutoKickSlotHog.Checked = (SlotHoggingKickTimeMins > 0)
        Me.checkBoxAutomaticBanDownloadEnabled.Checked = AutomaticBanDownloadEnabled
        Me.textBoxAutomaticBanDownloadInterval.Text = AutomaticBanDownloadInterval

        'Fill the combobox if it has no items
        If Me.comboBoxConfigFileEditorFile.Items.Count = 0 Then

            Me.comboBoxConfigFileEditorFile.Items.Add("server.cfg")
            Me.comboBoxConfigFileEditorFile.Items.Add("config.cfg")
            Me.comboBoxConfigFileEditorFile.Items.Add("autoexec.cfg")
            Me.comboBoxConfigFileEditorFile.Items.Add("system.cfg")

        End If

        Me.textBoxLogFileLocation.Text = ServerConnection.theLogFileLocation
        Me.textBoxServerAddress.Text = ServerConnection.httpServerAddress
        Me.textBoxHttpPort.Text = ServerConnection.httpServerPort
        Me.textBoxHttpUserName.Text = ServerConnection.httpUserName
        Me.textBoxHttpPassword.Text = ServerConnection.httpPassword
        Me.textBoxAntiLag.Text = theCrysisServerMaxPing.ToString
        Me.textBoxCrysisServerPollInterval.Text = theStatusRefreshInterval.ToString
        Me.textBoxAllowedConnectTime.Text = SlowConnectTime.ToString
        Me.textBoxAntiLagSampleInterval.Text = antiLagSampleInterval.ToString
        Me.textBoxAntiLagMinSamples.Text = antiLagMinSamplesBeforeKick.ToString
        Me.textBoxAntiLagMaxSamples.Text = antiLagMaxSamples.ToString
        Me.textBoxGUIAutoRefreshInterval.Text = guiRefreshInterval.ToString
        Me.checkBoxIsAntiCrashEnabled.Checked = antiCrashIsEnabled
        Me.checkBoxAutoStartDedicatedServer.Checked = isAutoStartDedicatedServer

        Me.checkBoxGUIRefresh.Checked = (guiRefreshInterval > 0)

        Me.checkBoxWarnBeforeLagKick.Checked = WarnBeforeLagKick
        Me.checkBoxWarnBeforeKick.Checked = WarnBeforeKick
        Me.checkBoxWarnBeforeBan.Checked = WarnBeforeBan
        Me.checkBoxAnnounceIDOnBan.Checked = AnnounceIDOnBan
        Me.checkBoxAnnounceIDOnKick.Checked = AnnounceIDOnKick

        Me.textBoxServerRootDirectory.Text = ServerConnection.theServerRootDirectory
        Me.textBoxCustomUserButtonText.Text = customUserButtonText
        Me.textBoxCustomUserButtonAction.Text = customUserButtonAction
        Me.checkBoxRemoveColourCodes.Checked = stripCodesFromUserNames
        Me.textBoxUserWarningTime.Text = UserWarningTime.ToString
        Me.textBoxSayCommandAutoSay.Text = SayCommandAutoSay
        Me.textBoxSayCommandServerSay.Text = SayCommandServerSay
        Me.textBoxSayCommandKickBan.Text = SayCommandKickBan
        Me.textBoxSlotHoggingKickMins.Text = SlotHoggingKickTimeMins.ToString
        Me.textBoxSlotsToKeepReserved.Text = slotReservationSlotsKeepFree.ToString
        ' The stored kick action is used directly as the combo index, so it must lie between -1
        ' and the last item index, or the ComboBox throws.
        Me.comboBoxSlotReservationKickAction.SelectedIndex = slotReservationAutoKickAction
        Me.textBoxSlotReservationNoobName.Text = slotReservationNoobName
        Me.textBoxAutomaticBanDownloadURL.Text = AutomaticBanDownloadURL
        Me.textBoxAutomaticBanDownloadInterval.Text = AutomaticBanDownloadInterval.ToString

        Me.labelAutomaticBanDownloadLastUpdate.Text = ""
        Me.labelAutomaticBanDownloadLastUpdate.Text = "Last download: " & (New DateTime(AutomaticBanDownloadLastUpdate).ToLocalTime)
        If Not Me.labelAutomaticBanDownloadLastUpdate.Text = "" Then Me.labelAutomaticBanDownloadLastUpdate.Text &= ", "
        ' The interval is in minutes and is turned into ticks: for example, 30 minutes gives 30 ×
        ' 60 × 10,000,000 = 18,000,000,000 ticks added to the last update time before it is shown
        ' in local time.
        Me.labelAutomaticBanDownloadLastUpdate.Text &= "Next download: " & (New DateTime(AutomaticBanDownloadLastUpdate + System.Convert.ToInt64(AutomaticBanDownloadInterval) * 60 * TimeSpan.TicksPerSecond)).ToLocalTime

    End Sub
#End Region

#Region "Refresh the Auto Say tab"
    ''' <summary>
    ''' Mirrors the auto-say items into the list and the auto-say settings into their controls, all
    ''' inside lockAutoSay.
    ''' </summary>
    Sub refreshGUIAutoSayTab(ByVal theRefreshType As Short)

        Dim theAutoSayItems As ArrayList
        Dim selectedImages As Array
        Dim i As Short

        'Enter the locks
        SyncLock lockAutoSay

            selectedImages = Me.getSelectedListViewIndexArray(Me.listViewAutoSay)

            ' When there are no items the fill is skipped, and the trim loop below then removes
            ' every row.
            If autoSayObject.AutoSayItemCount > 0 Then

                theAutoSayItems = autoSayObject.AutoSayItemArrayList

                'Add the Auto Say listview details
                For i = 0 To autoSayObject.AutoSayItemCount - 1

                    'Add an item if we need to
                    If i >= Me.listViewAutoSay.Items.Count Then Me.listViewAutoSay.Items.Add("")
                    ' The ArrayList holds Object, so SayText is resolved by late binding at run
                    ' time.
                    Me.listViewAutoSay.Items(i).SubItems(0).Text = theAutoSayItems.Item(i).SayText

                Next

            End If

            'Take off any we don't need
            Do Until autoSayObject.AutoSayItemCount >= Me.listViewAutoSay.Items.Count
                Me.listViewAutoSay.Items.RemoveAt(Me.listViewAutoSay.Items.Count - 1)
            Loop

            Me.setSelectedListViewFromArray(selectedImages, Me.listViewAutoSay)


            'Setup the etc autosay vars
            Me.checkBoxAutoSayEnabled.Checked = autoSayIsEnabled
            Me.textBoxAutoSayWait.Text = autoSayObject.AutoSayDelay.ToString
            Me.textBoxAutoSayInterval.Text = autoSayObject.AutoSayInterval.ToString

        End SyncLock

    End Sub
#End Region

#Region "Refresh the container GUI items"
    ''' <summary>
    ''' Refresh types below 3 also resync the listener address, port and enable controls; higher
    ''' types update only the thread count and the admin list.
    ''' </summary>
    Sub refreshGUIAdminsTab(ByVal theRefreshType As Short)

        Dim j As Integer
        Dim addressIndex As Short

        If theRefreshType < 3 Then

            'Load the ComboBoxes
            If Me.comboBoxRconMasterAddress.Items.Count = 0 Then

                Me.comboBoxRconMasterAddress.Items.Add("Listen on all IPs")
                ' The combo is filled only once, with the all-IPs entry at index 0 followed by
                ' this host's resolved addresses.
                Me.comboBoxRconMasterAddress.Items.AddRange(Dns.GetHostEntry(Dns.GetHostName).AddressList)

                addressIndex = Me.comboBoxRconMasterAddress.Items.IndexOf(rconnectMasterAddress)

                ' If the stored address is not among the items, the combo falls back to index 0,
                ' the all-IPs entry.
                If addressIndex > -1 Then Me.comboBoxRconMasterAddress.SelectedIndex = addressIndex Else Me.comboBoxRconMasterAddress.SelectedIndex = 0

            End If

            ' Each control is written only when it differs from the stored value.
            If rconnectMasterAddress <> comboBoxRconMasterAddress.Text Then Me.comboBoxRconMasterAddress.Text = rconnectMasterAddress
            If rconnectMasterPort.ToString <> Me.textBoxRconnectPort.Text Then Me.textBoxRconnectPort.Text = rconnectMasterPort
            If Not (isRconnectMasterServerEnabled = Me.checkBoxEnableRconnectMasterServer.Checked) Then Me.checkBoxEnableRconnectMasterServer.Checked = isRconnectMasterServerEnabled
        End If

        Me.textBoxAdminThreads.Text = "Admin threads active: " & activeRconnectListenerThreads.ToString

        'Add the user details if any exist
        j = 0

        If listAdmins.AdminArrayList.Count > 0 Then

            SyncLock lockAdminList

                Dim targetName As String
                Dim targetIPandPort As String
                Dim targetDomain As String
                Dim selectedImages As Array
                Dim theAdmin As Admin

                targetName = ""
                targetIPandPort = ""
                targetDomain = ""
                selectedImages = Me.getSelectedListViewIndexArray(Me.listViewAdmins)

                For Each theAdmin In listAdmins.AdminArrayList

                    ' Deleted admins are skipped and take no row, so j counts only the rows shown.
                    If Not theAdmin.IsDeleted Then

                        ' The Connected status takes priority: an admin linked to a player admin
                        ' shows as Connected even when disabled. For example, a disabled admin
                        ' with a player admin user shows "Connected (Player admin: name)".
                        If theAdmin.IsConnected Or Not theAdmin.PlayerAdminUser Is Nothing Then

                            targetName = "Connected"

                        ElseIf Not theAdmin.IsEnabled Then

                            targetName = "Disabled"

                        Else

                            targetName = "Disconnected"

                        End If

                        ' When a player admin user is linked, that user's address, client-side
                        ' port and domain replace the admin's own stored address and domain.
                        If Not theAdmin.PlayerAdminUser Is Nothing Then

                            targetName &= " (Player admin: " & theAdmin.PlayerAdminUser.Name & ")"
                            targetIPandPort = theAdmin.PlayerAdminUser.Address & ":" & theAdmin.PlayerAdminUser.ClientSidePort.ToString
                            targetDomain = theAdmin.PlayerAdminUser.Domain
                        Else
                            targetIPandPort = theAdmin.IPandPort
                            targetDomain = theAdmin.Domain

                        End If

                        If j >= Me.listViewAdmins.Items.Count Then Me.listViewAdmins.Items.Add(New System.Windows.Forms.ListViewItem(New String() {"", "", "", ""}))

                        Me.listViewAdmins.Items(j).SubItems(0).Text = theAdmin.UserName
                        Me.listViewAdmins.Items(j).SubItems(1).Text = targetIPandPort
                        Me.listViewAdmins.Items(j).SubItems(2).Text = targetDomain
                        Me.listViewAdmins.Items(j).SubItems(3).Text = targetName
                        j += 1
                    End If

                Next

                Me.setSelectedListViewFromArray(selectedImages, Me.listViewAdmins)
            End SyncLock

        End If

        ' This trim runs outside the lock and also when the admin list is empty; j is then zero,
        ' so every row is removed.
        Do Until j >= Me.listViewAdmins.Items.Count
            Me.listViewAdmins.Items.RemoveAt(Me.listViewAdmins.Items.Count - 1)
        Loop

    End Sub
#End Region

#Region "Refresh the global/container items"
    ''' <summary>
    ''' Sets the server details box, window title, connect button and status bar from the connection
    ''' flags.
    ''' </summary>
    Sub refreshGUIGlobal(ByVal theRefreshType As Short)

        Dim formTitle As String = ""

        ' The branches are tested in order: not connected and not attempting, then attempting,
        ' then disconnecting. Only a connected link that is not disconnecting reaches the else
        ' branch, which builds the map, time, player count and name text.
        If Not ServerConnection.isConnected And Not ServerConnection.attemptConnection Then
            textBoxMainServerDetails.Text = "Not connected"
            formTitle = "[Disconnected]"
        ElseIf Not ServerConnection.isConnected And ServerConnection.attemptConnection Then
            textBoxMainServerDetails.Text = "Connecting"
            formTitle = "[Connecting]"
        ElseIf ServerConnection.isConnected And ServerConnection.attemptDisconnect Then
            textBoxMainServerDetails.Text = "Disconnecting"
            formTitle = "[Disconnecting]"
        Else
            textBoxMainServerDetails.Text = ""
            If Not statusServerLevelShortName = "" Then Me.textBoxMainServerDetails.Text &= ServerConnection.statusServerLevelShortName & " "
            If Not statusServerTimeRemaining = "" Then Me.textBoxMainServerDetails.Text &= "(" & ServerConnection.statusServerTimeRemaining & ") "

            ' A max player count of zero leaves the player count out of the details text.
            If Not statusServerMaxPlayers = 0 Then Me.textBoxMainServerDetails.Text &= "(" & ServerConnection.statusServerCurrentPlayers & "/" & ServerConnection.statusServerMaxPlayers & ") "

            ' A server version of -1 labels the window as Server; any other value labels it as
            ' Client.
            If ServerConnection.rconnectServerVersion = -1 Then

                formTitle = "Server [Connected]"

            Else

                formTitle = "Client [Connected]"

            End If


            Me.textBoxMainServerDetails.Text &= ServerConnection.statusServerName

        End If

        Dim versionString As String = rconnectVersion.ToString

        Me.Text = "MPRconnect " & versionString & " " & formTitle

        ' The two conditions here and at 352 are complements, so the button always shows
        ' Disconnect while connected or connecting and Connect otherwise; it is written only when
        ' the text differs.
        If Not ServerConnection.isConnected And Not ServerConnection.attemptConnection Then
            If Not Me.buttonConnectToggle.Text = "Connect" Then Me.buttonConnectToggle.Text = "Connect"
        End If

        If (ServerConnection.isConnected Or ServerConnection.attemptConnection) Then
            If Not Me.buttonConnectToggle.Text = "Disconnect" Then Me.buttonConnectToggle.Text = "Disconnect"
        End If

        'Now update the status bar connect status

        If Not ServerConnection.theConnectionStatus = textboxConnectionStatus.Text Then textboxConnectionStatus.Text = ServerConnection.theConnectionStatus


    End Sub
#End Region


    ''' <summary>
    ''' Like the admins tab, refresh types below 3 also reload the web server configuration
    ''' controls; the hit and thread counts are updated on every call.
    ''' </summary>
    Sub refreshWebServerTab(ByVal theRefreshType As Short)

        If theRefreshType < 3 Then

            'Load the ComboBoxes
            If Me.comboBoxWebServerListenAddress.Items.Count = 0 Then

                Me.comboBoxWebServerListenAddress.Items.Add("Listen on all IPs")
                Me.comboBoxWebServerListenAddress.Items.AddRange(Dns.GetHostEntry(Dns.GetHostName).AddressList)

            End If

            Me.comboBoxWebServerListenAddress.Text = webServerListenAddress
            Me.textBoxWebServerListenPort.Text = webServerListenPort
            Me.textBoxWebServerRootFolder.Text = webServerRootFolder
            Me.checkBoxWebServerEnabled.Checked = webServerIsEnabled
            Me.textBoxWebServerMaxConnections.Text = webServerMaximumConcurrentConnections.ToString

        End If

        'Fill in the server status
        Me.labelWebServerStatus.Text = "Hit count: " & webServerHitCount.ToString & " - Total web threads: " & webServerActiveConnections.ToString

    End Sub

    ''' <summary>
    ''' Lists the player name rules from listUserNames under lockUserNames, using the same reuse,
    ''' trim and reselect pattern.
    ''' </summary>
    Sub refreshPlayerNamesTab(ByVal theRefreshType As Short)
        Dim hitCount As Short

        SyncLock lockUserNames

            Dim targetName As String = ""
            Dim selectedImages As Array = Me.getSelectedListViewIndexArray(Me.listViewPlayerNames)
            Dim theUserNameList As Hashtable = listUserNames.UserNameList

            hitCount = 0
            Dim theUserName As UserName

            ' Rows follow the Hashtable's enumeration order, not insertion order, so a name's row
            ' index can change when the table changes, and the restored selection follows indexes,
            ' not names.
            For Each theUserName In theUserNameList.Values

                ' The action label is looked up in UserNameList.Actions using the entry's Action
                ' value, and " [OFF]" is appended for disabled entries.
                targetName = UserNameList.Actions(theUserName.Action)

                If Not theUserName.IsEnabled Then targetName &= " [OFF]"

                If hitCount >= Me.listViewPlayerNames.Items.Count Then Me.listViewPlayerNames.Items.Add(New System.Windows.Forms.ListViewItem(New String() {"", "", "", "", "", ""}))

                Me.listViewPlayerNames.Items(hitCount).SubItems(0).Text = theUserName.UserName
                Me.listViewPlayerNames.Items(hitCount).SubItems(1).Text = theUserName.ProfileIDsString
                Me.listViewPlayerNames.Items(hitCount).SubItems(2).Text = targetName

                hitCount += 1
            Next

            'Trim the listview to the hitcount
            Do Until hitCount >= Me.listViewPlayerNames.Items.Count
                Me.listViewPlayerNames.Items.RemoveAt(Me.listViewPlayerNames.Items.Count - 1)
            Loop

            Me.setSelectedListViewFromArray(selectedImages, Me.listViewPlayerNames)

        End SyncLock

    End Sub

#Region "Refresh the global/container items"
    ''' <summary>
    ''' Builds a tooltip for the tray icon from the connection state, player counts and the number
    ''' of admin threads.
    ''' </summary>
    Sub refreshTrayIcon(ByVal theRefreshType As Short)

        Dim iconText As String

        iconText = "Rconnect " & rconnectVersion.ToString

        If ServerConnection.isConnected Then

            iconText &= ": Connected"

            If Not ServerConnection.statusServerCurrentPlayers.ToString = "" Then iconText &= vbCrLf & "Players: " & ServerConnection.statusServerCurrentPlayers.ToString & "/" & ServerConnection.statusServerMaxPlayers.ToString

        Else
            iconText &= ": Disconnected"
        End If

        ' The admin line is added only while at least one listener thread is active.
        If activeRconnectListenerThreads > 0 Then iconText &= vbCrLf & "Admins: " & activeRconnectListenerThreads.ToString

        'Trim if necessary - the max length is 64 characters
        If iconText.Length > 64 Then iconText = iconText.Substring(0, 64)


        Me.notifyIconRconnect.Text = iconText
    End Sub
#End Region

    ''' <summary>
    ''' A Nothing value leaves the cell unchanged. Otherwise the cell is written only when its text
    ''' differs from the value's string form; Text is reached by late binding on Object.
    ''' </summary>
    Sub setListViewItem(ByRef theListItem As Object, ByRef theData As Object)
        If theData Is Nothing Then Exit Sub
        If theListItem.Text <> theData.ToString Then theListItem.Text = theData.ToString
    End Sub

    ''' <summary>
    ''' The late-bound &lt;&gt; comparison decides whether to assign; the assignment goes to the
    ''' ByRef argument, so it reaches the caller's variable.
    ''' </summary>
    Sub SetFieldNotEqual(ByRef theSrcObj As Object, ByRef theDstObj As Object)
        If theSrcObj <> theDstObj Then theDstObj = theSrcObj
    End Sub

    ''' <summary>
    ''' Moves the caret to the end and scrolls there only when nothing is selected, so a selection
    ''' the user made is left alone.
    ''' </summary>
    Sub moveToBottomTextbox(ByVal theTextbox As System.Windows.Forms.TextBox)
        If theTextbox.SelectionLength = 0 Then
            theTextbox.SelectionStart = Len(theTextbox.Text)
            theTextbox.ScrollToCaret()
        End If
    End Sub

    ''' <summary>
    ''' The stored interval is in seconds and the timer uses milliseconds: 5 becomes 5000. Zero
    ''' turns the timer off instead.
    ''' </summary>
    Sub setGUITimerRefresh()
        If guiRefreshInterval = 0 Then
            Me.timerGUIRefresh.Enabled = False
        Else
            Me.timerGUIRefresh.Enabled = True
            Me.timerGUIRefresh.Interval = (guiRefreshInterval * 1000)
        End If
    End Sub

    ''' <summary>
    ''' Hides the window and keeps asking for the password until it matches, then shows the window
    ''' again.
    ''' </summary>
    Sub lockApplicationWindow(ByVal isStartingUp As Boolean)

        Dim queryString As String = "Please enter the unlock password:"
        Dim checkCount As Short = 0
        Dim inputText As String = ""

        Me.Hide()

        Do While True

            inputText = InputBox(queryString, "Rconnect Master - Locked")

            If inputText = theLockWindowPassword Then

                Exit Do

            Else

                ' Wrong entries one to four show "try 1 / 5" through "try 4 / 5". The fifth shows
                ' the lockdown warning, and from the sixth on each wrong entry sleeps 30 seconds
                ' on the calling thread before asking again with the same message.
                If checkCount < 4 Then
                    checkCount += 1
                    queryString = "Incorrect password - please try again! (try " & checkCount & " / 5):"
                ElseIf checkCount = 4 Then
                    checkCount += 1
                    queryString = "Incorrect password - 30 second lockdown if you enter incorrect again:"
                ElseIf checkCount = 5 Then
                    Thread.Sleep(30000)
                End If

            End If

        Loop

        Me.Show()

    End Sub


End Class
