' Connects the main window's controls to the program's shared connection, user, map and settings
' state. Each button handler disables itself, does its work through the command queue or the
' server connection, and then enables itself again. Most handlers end by calling
' mainWindowFormUpdate, which refreshes the tray icon and global view and then only the tab being
' shown. Settings are copied from the controls into shared fields and written to XML in one pass.
' Some checkboxes flip their flag on every click, so each flag must start out matching its box.
Imports System.Xml
Imports System.Web
Imports System.Xml.XPath
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.Win32

Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the tray icon and global view, then only the selected tab. Callers here pass 1
    ''' after sending a command and 3 after connecting or a manual refresh. The AutoSay, server
    ''' settings and names tabs are refreshed only when the type is below 3. A type-3 refresh
    ''' therefore leaves the controls on those three tabs as they are.
    ''' </summary>
    Sub mainWindowFormUpdate(ByVal theRefreshType As Int16)
        'Called from Core when a new connection message is posted or something must be refreshed...

        refreshTrayIcon(theRefreshType)

        'First look at what tab is selected, and refresh on that tab first
        'NOTE: Only refresh other tabs if the refresh type is LOW
        refreshGUIGlobal(theRefreshType)
        ' Matches on the tab's control name, so renaming a tab page in the designer stops its
        ' refresh without any error.
        Select Case tabControlMainWindow.SelectedTab.Name
            Case "tabPageStatus"
                refreshGUIMapTab(theRefreshType)
            Case "tabPageConnectionLog"
                refreshGUIConnectionLogTab(theRefreshType)
            Case "tabPageUsers"
                refreshGUIUsersTab(theRefreshType)
            Case "tabPageBans"
                refreshGUIBanTab(theRefreshType)
            Case "tabPageAutoSay"
                If theRefreshType < 3 Then
                    refreshGUIAutoSayTab(theRefreshType)
                End If
            Case "tabPageAdmins"
                refreshGUIAdminsTab(theRefreshType)
            Case "tabPageServerSettings"
                If theRefreshType < 3 Then
                    refreshGUIServerSettingsTab(theRefreshType)
                End If
            Case "tabPageNames"
                If theRefreshType < 3 Then
                    refreshPlayerNamesTab(theRefreshType)
                End If
            Case "tabPageWeb"
                refreshWebServerTab(theRefreshType)
        End Select
    End Sub

    'Returns an array containing all selected items listview index in a specific listview
    Function getSelectedListViewIndexArray(ByRef theListView As Object) As Array
        ' The list view is passed as Object, so SelectedIndices is resolved late, at run time;
        ' passing a control without that member fails only when this runs.
        Dim theSelectedIndexCollection As ListView.SelectedIndexCollection
        Dim theIndex As Int32
        Dim theIndexArray() As Object

        'Redim the array size according to the selected items...
        theSelectedIndexCollection = theListView.SelectedIndices
        ' With no selection the count is 0 and this ReDims to -1, which gives an empty array
        ' rather than an error. setSelectedListViewFromArray then skips it through its Length
        ' check.
        ReDim theIndexArray(theSelectedIndexCollection.Count - 1)

        'Now fill the array
        If theSelectedIndexCollection.Count > 0 Then
            For theIndex = 0 To theSelectedIndexCollection.Count - 1
                ' Indices are stored as strings, for example "0" and "3".
                ' setSelectedListViewFromArray turns them back into integers with CInt.
                theIndexArray(theIndex) = theSelectedIndexCollection.Item(theIndex).ToString
            Next
        End If

        Return theIndexArray
    End Function

    'Sets the specified listview to show all the selected items from the passed array
    Sub setSelectedListViewFromArray(ByRef theArray As Array, ByRef theListView As ListView)
        Dim theIndex As Int32
        Dim theListIndex As Int32

        ' Adds to any existing selection and never clears it. Callers wanting an exact restore
        ' must clear the selection first.
        If theArray.Length > 0 Then
            For theIndex = 0 To (theArray.Length - 1)
                theListIndex = CInt(theArray(theIndex))
                'PLEASE NOTE: The bounds checking is there for a good reason!!!
                'VB error checking will really slow this down, after all
                'this is pretty much an invalid index check...
                If theListIndex < theListView.Items.Count Then
                    ' Indices at or beyond the current item count are skipped. A list that shrank
                    ' between saving and restoring keeps only the rows that still exist.
                    theListView.Items.Item(theListIndex).Selected = True
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' The button stays disabled from the confirmation prompt until the toggle and refresh finish.
    ''' This stops a second click from starting another connect or disconnect while one is still
    ''' running.
    ''' </summary>
    Private Sub buttonConnectToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonConnectToggle.Click
        'Verify we should disconnect if we're connected...
        'It is possible to create a whole mess of connect threads and have it go BOOM!
        'Users can be HYPER-CLICKERS...

        buttonConnectToggle.Enabled = False
        ' Only disconnecting asks for confirmation. Connecting goes straight to the toggle.
        If isConnected = True Then
            If MsgBox("Disconnect from server?", MsgBoxStyle.OkCancel, "Rconnect - Disconnect?") = MsgBoxResult.Cancel Then
                buttonConnectToggle.Enabled = True
                ' The button must be enabled again before leaving early, or it stays greyed out
                ' after a cancelled disconnect.
                Exit Sub
            End If
        End If

        toggleConnectToServer()
        ' Refresh type 3 skips the AutoSay, server settings and names tabs, as
        ' mainWindowFormUpdate shows.
        mainWindowFormUpdate(3)

        buttonConnectToggle.Enabled = True
    End Sub

    Private Sub buttonLockWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonLockWindow.Click
        lockApplicationWindow(False)
    End Sub

    Private Sub buttonChangeLockWindowPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonChangeLockWindowPassword.Click
        'Temp storage place for the lock window password
        Dim TempPassword As String

        TempPassword = InputBox("Please enter a new window unlock password:", "Rconnect Master - New window unlock password")
        ' InputBox returns an empty string when cancelled, so cancelling or leaving the box blank
        ' keeps the current password.
        If TempPassword <> "" Then theLockWindowPassword = TempPassword
    End Sub

    ''' <summary>
    ''' Values are assigned one by one. A non-numeric or out-of-range entry in a numeric box fails
    ''' at its conversion and keeps its previous value; the rest are still taken and written to XML.
    ''' </summary>
    Private Sub buttonSaveServerSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSaveServerSettings.Click
        On Error Resume Next
        'We do not update the server data here, because in order to update, the user must
        'disconnect/reconnect to make changes take. However, we DO update *some* values here
        'as they depend on the XML output from the control server. These include max players
        'allowed and various infos that will have to be read the next time we get server
        'status...

        'Save some important data...
        guiRefreshInterval = Convert.ToInt64(textBoxGUIAutoRefreshInterval.Text)
        ' The checkbox and text values below are copied even when an earlier numeric conversion
        ' failed, because of On Error Resume Next.
        WarnBeforeLagKick = checkBoxWarnBeforeLagKick.Checked
        WarnBeforeKick = checkBoxWarnBeforeKick.Checked
        WarnBeforeBan = checkBoxWarnBeforeBan.Checked
        AnnounceIDOnBan = checkBoxAnnounceIDOnBan.Checked
        AnnounceIDOnKick = checkBoxAnnounceIDOnKick.Checked
        httpServerAddress = textBoxServerAddress.Text
        httpServerPort = CInt(textBoxHttpPort.Text)
        httpUserName = textBoxHttpUserName.Text
        httpPassword = textBoxHttpPassword.Text
        theCrysisServerMaxPing = Convert.ToInt16(textBoxAntiLag.Text)
        ' CDec accepts fractional values such as "2.5", unlike the whole-number conversions around
        ' it.
        theStatusRefreshInterval = CDec(textBoxCrysisServerPollInterval.Text)
        SlowConnectTime = CLng(textBoxAllowedConnectTime.Text)
        isPerformUserDNSLookup = checkBoxDNSLookups.Checked
        isCustomBanSystemActive = checkBoxActiveBanSystem.Checked
        isDoNotSendKick = checkBoxLogDontKickBan.Checked
        antiLagSampleInterval = Convert.ToInt16(textBoxAntiLagSampleInterval.Text)
        antiLagMinSamplesBeforeKick = Convert.ToInt16(textBoxAntiLagMinSamples.Text)
        antiLagMaxSamples = Convert.ToInt16(textBoxAntiLagMaxSamples.Text)
        autoKickSpoofedDNS = checkBoxAutoKickSpoofedDNS.Checked
        autoKickIllegalPlayerNames = checkBoxAutoKickIllegalNames.Checked
        autoKickLocalClients = checkBoxKickSpoofLocalhost.Checked
        theServerRootDirectory = textBoxServerRootDirectory.Text
        theLogFileLocation = textBoxLogFileLocation.Text
        customUserButtonText = textBoxCustomUserButtonText.Text
        customUserButtonAction = textBoxCustomUserButtonAction.Text
        stripCodesFromUserNames = checkBoxRemoveColourCodes.Checked
        UserWarningTime = CShort(textBoxUserWarningTime.Text)
        antiCrashIsEnabled = checkBoxIsAntiCrashEnabled.Checked
        isAutoStartDedicatedServer = checkBoxAutoStartDedicatedServer.Checked
        SayCommandAutoSay = textBoxSayCommandAutoSay.Text
        SayCommandServerSay = textBoxSayCommandServerSay.Text
        SayCommandKickBan = textBoxSayCommandKickBan.Text
        SlotHoggingKickTimeMins = CShort(textBoxSlotHoggingKickMins.Text)
        slotReservationSlotsKeepFree = CShort(textBoxSlotsToKeepReserved.Text)
        ' Stores the combo box's position rather than its text, so the order of its items fixes
        ' each action's code. With nothing selected this stores -1.
        slotReservationAutoKickAction = CShort(comboBoxSlotReservationKickAction.SelectedIndex)
        slotReservationNoobName = textBoxSlotReservationNoobName.Text
        'The AutomaticBanDownload avariables are a little different, as their value
        'may be changed by the user as the program runs
        AutomaticBanDownloadEnabled = checkBoxAutomaticBanDownloadEnabled.Checked
        ' These three fields are also updated live by their own Click and TextChanged handlers
        ' lower down. Saving here copies them once more from the same controls.
        AutomaticBanDownloadInterval = CInt(textBoxAutomaticBanDownloadInterval.Text)
        AutomaticBanDownloadURL = textBoxAutomaticBanDownloadURL.Text

        'May as well set the GUI timer refresh immediately here...
        setGUITimerRefresh()
        buttonCustomUserButton.Text = customUserButtonText
        ' An empty button text hides the custom user button completely.
        buttonCustomUserButton.Visible = (customUserButtonText <> "")

        'Save all our settings to XML
        saveSettingsToXML()
    End Sub

    Private Sub buttonClearConnectionLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClearConnectionLog.Click
        'Clears the connection log

        SyncLock (lockConnectionLog)
            theConnectionLog = ""
            textBoxConnectionLog.Text = ""
        End SyncLock
    End Sub

    Private Sub buttonSendCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSendCommand.Click
        ' Sends only when connected, with no connect or disconnect in progress, and with non-empty
        ' text. Otherwise it just refreshes.
        If isConnected = True And attemptConnection <> True And attemptDisconnect <> True And textBoxSendCommand.Text <> "" Then
            buttonSendCommand.Enabled = False
            'additionally, if it is a status command in the text box, add 
            'manual data to the status fields...
            If textBoxSendCommand.Text = "status" Or textBoxSendCommand.Text.ToLower.IndexOf("status ") <> -1 Then
                ' Status text goes through the status parser rather than the raw queue, so the
                ' user and map data it fills in are updated along with the log.
                getServerStatusCommandData(True)
                updateConnectionStatusLog("SERVER STATUS:" & vbCrLf & theServerStatusText)
            Else
                ' Bare line feeds in the reply become CR/LF pairs so a multi-line reply shows as
                ' separate lines in the Windows textbox.
                updateConnectionStatusLog("RCONNECT RECEIVE: " & sendCommandToQueue(textBoxSendCommand.Text).Replace(vbLf, vbCrLf))
            End If
            textBoxSendCommand.Text = ""
            buttonSendCommand.Enabled = True
        End If

        ' Runs whether or not anything was sent, using refresh type 1.
        mainWindowFormUpdate(1)
    End Sub

    Private Sub buttonRefreshUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonRefreshUsers.Click
        buttonRefreshUsers.Enabled = False
        ' A manual status poll happens only when the active server monitor is off, the connection
        ' is up and no disconnect is pending. Otherwise the button only redraws from data already
        ' held.
        If isActiveServerMonitor = False And isConnected = True And attemptDisconnect <> True Then
            getServerStatusCommandData(True)
        End If

        mainWindowFormUpdate(3)
        buttonRefreshUsers.Enabled = True
    End Sub

    Private Sub buttonUserKick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonUserKick.Click
        ' VB's And evaluates both sides. Both counts are read every time; there is no
        ' short-circuit.
        If listViewUsers.SelectedItems.Count > 0 And listViewUsers.Items.Count > 0 Then
            buttonUserKick.Enabled = False
            Dim selectedUserName As ListViewItem
            Dim selectedUserSlotID As ListViewItem

            Dim kickUserNameStr As String

            'We have to start with a username list
            kickUserNameStr = ""
            For Each selectedUserName In listViewUsers.SelectedItems
                ' Adds the separator before every name except the first. For example, "Ann" and
                ' "Bob" give "Ann, Bob".
                If kickUserNameStr <> "" Then kickUserNameStr = kickUserNameStr & ", "
                kickUserNameStr = kickUserNameStr & selectedUserName.SubItems(0).Text
            Next


            Dim kickReason As String
            kickReason = InputBox("Do you want to kick:" & vbCrLf & kickUserNameStr & vbCrLf & vbCrLf & "Enter a kick reason, or leave blank to cancel", "Rconnect - Kick User")
            If kickReason <> "" Then
                ' The reason is cut to its first 79 characters. It appears only in the
                ' announcement and the message box; the kickid command carries just the slot ID.
                If kickReason.Length() > 79 Then kickReason = kickReason.Substring(0, 79)
                ' Kicks by the slot ID in column 1 of each selected row, one queued command per
                ' user.
                For Each selectedUserSlotID In listViewUsers.SelectedItems
                    'Kick the user
                    sendCommandToQueue("kickid " & selectedUserSlotID.SubItems(1).Text)
                Next
                sendCommandToQueue("sv_say KICKED USER(S): " & kickUserNameStr & " REASON: " & kickReason)
                MsgBox("KICKED USER(S): " & kickUserNameStr & " REASON: " & kickReason)
            End If
            buttonUserKick.Enabled = True
        End If
    End Sub

    Private Sub buttonUserBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonUserBan.Click
        Dim selectedUserName As ListViewItem
        Dim selectedUserSlotID As ListViewItem

        If listViewUsers.SelectedItems.Count > 0 And listViewUsers.Items.Count > 0 Then
            buttonUserBan.Enabled = False
            Dim banUserNameStr As String

            'We have to start with a username list
            banUserNameStr = ""
            For Each selectedUserName In listViewUsers.SelectedItems
                ' Every name is followed by ", ", and the last two characters are removed below.
                ' For example, "Ann, Bob, " becomes "Ann, Bob". There is always at least one name
                ' here because the selection count was checked first.
                banUserNameStr = banUserNameStr & selectedUserName.SubItems(0).Text & ", "
            Next

            banUserNameStr = banUserNameStr.Substring(0, banUserNameStr.Length - 2)

            Dim theUserBanReason As String
            theUserBanReason = InputBox("Do you want to ban:" & vbCrLf & banUserNameStr & vbCrLf & vbCrLf & "Enter a ban reason, or leave blank to cancel", "Rconnect - Kick User")
            If theUserBanReason <> "" Then

                'Truncate FRAG for reason
                If theUserBanReason.Length() > 79 Then theUserBanReason = theUserBanReason.Substring(0, 79)

                For Each selectedUserSlotID In listViewUsers.SelectedItems
                    'Ban the user
                    sendCommandToQueue("ban " & selectedUserSlotID.SubItems(6).Text)
                Next
                ' The announcement is queued after every ban command, so it follows them in the
                ' queue.
                sendCommandToQueue("sv_say BANNED USER(S): " & banUserNameStr & " REASON: " & theUserBanReason)
                MsgBox("BANNED USER(S): " & banUserNameStr & " REASON: " & theUserBanReason)
            End If
            buttonUserBan.Enabled = True
        End If
    End Sub

    Private Sub buttonPermaBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonPermaBan.Click
        'If only one item is selected in the users tab, then
        'instead of doing a temporary ban, let's
        'actually save the data to the banlist...

        Dim selectedUserListViewIndex As Int16
        Dim selectedUserSlotID As Int64
        Dim selectedUser As ConnectedUser
        Dim newBanLogItem As CustomBan
        Dim foundBanWindow As banWindow

        'This is a HELL of a lot like the buttonUserBan code.
        If listViewUsers.SelectedItems.Count = 1 And listViewUsers.Items.Count > 0 Then
            selectedUserListViewIndex = CShort(listViewUsers.SelectedItems(0).Index)
            If selectedUserListViewIndex < 0 Then Exit Sub

            'Now get the user SlotID
            selectedUserSlotID = CLng(listViewUsers.Items(CInt(selectedUserListViewIndex)).SubItems(1).Text)
            If selectedUserSlotID < 0 Then Exit Sub

            'Now get the user from the connected users list
            selectedUser = theServerConnection.getUserBySlotID(selectedUserSlotID)
            ' The user may have left since the list was drawn; a missing slot ends the handler
            ' without opening a window.
            If selectedUser Is Nothing Then Exit Sub

            'Then call the CustomBan popup window and create a new Custom ban class object
            'from what we know about them...
            newBanLogItem = New CustomBan(selectedUser)

            'Now create our newly set up custom ban window
            foundBanWindow = New banWindow
            foundBanWindow.theCustomBan = newBanLogItem
            foundBanWindow.isNewBan = True
            foundBanWindow.isEmptyBan = False
            ' Show opens the ban window without blocking, so this handler returns at once. The new
            ' window holds a CustomBan built from the selected user, with isNewBan true and
            ' isEmptyBan false because its fields are already filled in.
            foundBanWindow.Show()
        End If
    End Sub

    Private Sub buttonPunkbusterBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonPunkbusterBan.Click
        Dim selectedUserName As ListViewItem
        Dim selectedUserSlotID As ListViewItem

        If listViewUsers.SelectedItems.Count > 0 And listViewUsers.Items.Count > 0 Then
            buttonPunkbusterBan.Enabled = False
            Dim banUserNameStr As String

            'We have to start with a username list
            banUserNameStr = ""
            For Each selectedUserName In listViewUsers.SelectedItems
                banUserNameStr = banUserNameStr & selectedUserName.SubItems(0).Text & ", "
            Next

            banUserNameStr = banUserNameStr.Substring(0, banUserNameStr.Length - 2)

            Dim theUserBanReason As String
            theUserBanReason = InputBox("Do you want to Punkbuster ban:" & vbCrLf & banUserNameStr & vbCrLf & vbCrLf & "Enter a ban reason, or leave blank to cancel", "Rconnect - Punkbuster Ban user")
            If theUserBanReason <> "" Then

                'Truncate FRAG for reason
                If theUserBanReason.Length() > 79 Then theUserBanReason = theUserBanReason.Substring(0, 79)

                For Each selectedUserSlotID In listViewUsers.SelectedItems
                    'Ban the user
                    sendCommandToQueue(("pb_sv_ban " & selectedUserSlotID.SubItems(1).Text & " ") + theUserBanReason)
                Next
                MsgBox("PUNKBUSTER BANNED USER(S): " & banUserNameStr & " REASON: " & theUserBanReason)
            End If
            buttonPunkbusterBan.Enabled = True
        End If
    End Sub

    Private Sub buttonUsersCopyDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonUsersCopyDetails.Click
        'Copy all connected users to the clipboard...
        Dim tempStr As String
        Dim theUser As ConnectedUser

        Dim tempInt16 As Int16
        Dim tempInt16b As Int16

        ' The empty check reads the list view, but the text is built from listConnectedUsers under
        ' its lock, so the two can differ in size.
        If listViewUsers.Items.Count = 0 Then
            MsgBox("No connected users!")
            Exit Sub
        End If

        tempStr = ""

        ' The lock is held for the whole loop so that code taking lockUserList elsewhere cannot
        ' change the list while it is enumerated.
        SyncLock (lockUserList)
            For Each theUser In listConnectedUsers
                tempStr = tempStr & "Name: " & theUser.Name & vbCrLf & vbCrLf
                tempStr = tempStr & "Slot ID: " & theUser.SlotID.ToString
                tempStr = tempStr & ", IP: " & theUser.IP
                tempStr = tempStr & ", Domain: " & theUser.Domain
                tempStr = tempStr & ", Profile ID: " & theUser.ProfileID.ToString
                tempStr = tempStr & ", State: " & theUser.State.ToString
                ' Each user ends up as a name line, a blank line, then one line of details. For
                ' example: "Slot ID: 2, IP: ..., Current Ping: 80 (Avg: 75)".
                tempStr = tempStr & ", Current Ping: " & theUser.CurrentPing.ToString + " (Avg: " & theUser.averagePing.ToString & ")"
                tempStr = tempStr & vbCrLf

                ' Ping history is added only when it holds at least two samples; a single sample
                ' would repeat the current ping.
                If theUser.userPingHistory.Count > 1 Then
                    tempStr = tempStr & vbCrLf & "Ping History: ("
                    For tempInt16 = 0 To CShort(theUser.userPingHistory.Count - 1)
                        tempStr = tempStr & theUser.userPingHistory(tempInt16).ToString
                        If tempInt16 < theUser.userPingHistory.Count - 1 Then tempStr = tempStr & ", "
                    Next
                    tempStr = tempStr & ")" & vbCrLf
                End If

                ' Name history is listed only when the user has had more than one name.
                If theUser.userNameHistory.Count > 1 Then
                    tempStr = tempStr & vbCrLf & "Username history: "
                    For tempInt16b = 0 To CShort(theUser.userNameHistory.Count - 1)
                        tempStr = tempStr & theUser.userNameHistory(tempInt16b).ToString
                        If tempInt16b < theUser.userNameHistory.Count - 1 Then tempStr = tempStr & ", "
                    Next
                    tempStr = tempStr & vbCrLf
                End If

                tempStr = tempStr & vbCrLf

            Next
        End SyncLock

        ' SetDataObject with no copy flag puts the text on the clipboard for as long as this
        ' program runs.
        Clipboard.SetDataObject(tempStr)
    End Sub

    Private Sub buttonLoadMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonLoadMap.Click
        Dim theResult As String

        buttonLoadMap.Enabled = False
        ' Replies that begin with "Rconnect:" are treated as local error messages and shown. Any
        ' other reply is taken as the server's answer and not displayed.
        theResult = MapChange(comboBoxCrysisServerCurrMap.Text.ToString, True)
        If theResult.IndexOf("Rconnect:") = 0 Then
            MsgBox(theResult)
        End If
        buttonLoadMap.Enabled = True
    End Sub

    Private Sub buttonQueueMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonQueueMap.Click
        buttonQueueMap.Enabled = False

        ' An empty map name does nothing at all: nothing is queued, announced or shown.
        If comboBoxCrysisServerCurrMap.Text.ToString <> "" Then
            MapQueue(comboBoxCrysisServerCurrMap.Text.ToString)
            sendCommandToQueue("sv_say MAP QUEUED FOR NEXT ROUND: " & comboBoxCrysisServerCurrMap.Text.ToString)

            MsgBox(comboBoxCrysisServerCurrMap.Text.ToString & " - queued")
        End If

        buttonQueueMap.Enabled = True
    End Sub

    Private Sub buttonRefreshStatusTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonRefreshStatusTab.Click
        buttonRefreshStatusTab.Enabled = False
        If isActiveServerMonitor = False And isConnected = True And attemptDisconnect <> True Then
            getServerStatusCommandData(True)
        End If
        mainWindowFormUpdate(3)
        buttonRefreshStatusTab.Enabled = True
    End Sub

    Private Sub buttonCrysisServerSendSay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCrysisServerSendSay.Click
        Dim theResult As String

        buttonCrysisServerSendSay.Enabled = False
        ' The configured say-command prefix is joined to the text with a single space, for example
        ' "sv_say hello".
        theResult = sendCommandToQueue(SayCommandServerSay & " " & textBoxCrysisServerSay.Text)
        If theResult.IndexOf("Rconnect:") = 0 Then
            MsgBox(theResult)
        Else
            'Post the data to the in-game chat box!
            Dim newServerMessage As String
            newServerMessage = "(" & Now.ToString & ") ADMIN SAY: " & vbCrLf & _
            "   " & textBoxCrysisServerSay.Text & vbCrLf
            ' The admin's line is added to the chat box locally only when LogInGameServerMessages
            ' is False. Either way the textbox scrolls to the bottom and the input is cleared.
            If LogInGameServerMessages = False Then textBoxInGameChat.Text = textBoxInGameChat.Text & newServerMessage
            moveToBottomTextbox(textBoxInGameChat)
            textBoxCrysisServerSay.Text = ""
        End If
        buttonCrysisServerSendSay.Enabled = True
    End Sub

    Private Sub buttonCrysisStartLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCrysisStartLocation.Click
        'Use an openfiledialog object to let the user choose a Crysis path
        Dim tempDialog As New OpenFileDialog
        tempDialog.Title = "Select the application or startup bat file"
        tempDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        ' The dialog's result is not checked. On cancel, FileName stays empty, so the stored path
        ' is kept.
        tempDialog.ShowDialog()
        If tempDialog.FileName <> "" Then theDedicatedServerExePath = tempDialog.FileName
        tempDialog.Dispose()
    End Sub

    Private Sub buttonStartCrysisServerNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonStartCrysisServerNow.Click
        'Handle the case where users start many copies of the server, by asking them first...
        Dim allCrysisServerProcesses As Process()
        ' The name is matched without the ".exe" extension. Any running copy, from any path,
        ' triggers the prompt.
        allCrysisServerProcesses = System.Diagnostics.Process.GetProcessesByName("CrysisDedicatedServer")
        If allCrysisServerProcesses.Length <> 0 Then
            'Ask for confirmation...
            Dim confirmResult As Microsoft.VisualBasic.MsgBoxResult
            confirmResult = MsgBox("Crysis Server is present in the task list - are you sure you want to open another?", MsgBoxStyle.YesNo, "Rconnect - Start new server?")
            If confirmResult = MsgBoxResult.No Then Exit Sub
        End If

        'Run the path. Allow for exceptions such as 0x80004005
        Try
            ' Process.Start goes through the shell, which is why a batch file works here as well
            ' as an executable. A missing or empty path raises an exception, and the Catch below
            ' shows it.
            Process.Start(theDedicatedServerExePath)
        Catch theError As Exception
            MsgBox("Unable to start. Error: " & theError.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub textBoxSlotHoggingKickMins_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxSlotHoggingKickMins.TextChanged
        ' Keeps the checkbox in step with the minutes box: "0" means the slot-hog kick is off, and
        ' any other text means it is on. Only the exact text "0" counts as zero, so "00" turns it
        ' on.
        If checkBoxAutoKickSlotHog.Checked = True And textBoxSlotHoggingKickMins.Text = "0" Then
            checkBoxAutoKickSlotHog.Checked = False
        ElseIf checkBoxAutoKickSlotHog.Checked = False And textBoxSlotHoggingKickMins.Text <> "0" Then
            checkBoxAutoKickSlotHog.Checked = True
        End If
    End Sub

    Private Sub checkBoxAutoKickSlotHog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxAutoKickSlotHog.Click
        ' Checked already holds the new state when Click fires. Turning it on with "0" fills in
        ' 2880, and turning it off writes "0". The TextChanged handler then finds both controls
        ' agreeing and changes nothing.
        If checkBoxAutoKickSlotHog.Checked Then
            If textBoxSlotHoggingKickMins.Text = "0" Then textBoxSlotHoggingKickMins.Text = "2880"
        Else
            If textBoxSlotHoggingKickMins.Text <> "0" Then textBoxSlotHoggingKickMins.Text = "0"
        End If
    End Sub

    Private Sub checkboxReconnectOnDroppedConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkboxReconnectOnDroppedConnection.Click
        ' Flips the flag instead of reading Checked, so it matches the box only if it matched when
        ' the form loaded.
        attemptReconnect = Not (attemptReconnect)
    End Sub

    Private Sub checkBoxActiveServerMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxActiveServerMonitor.Click
        isActiveServerMonitor = checkBoxActiveServerMonitor.Checked
    End Sub

    Private Sub checkBoxAutoConnectCryServOnStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxAutoConnectCryServOnStartup.Click
        isAutoConnectCryServOnStartup = checkBoxAutoConnectCryServOnStartup.Checked
    End Sub

    Private Sub checkBoxEnableRconnectMasterServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxEnableRconnectMasterServer.Click
        Dim theResult As System.Windows.Forms.DialogResult
        Dim performToggle As Boolean = False

        ' When the proxy is running, Cancel is the choice that stops it, as the prompt text says.
        ' When it is stopped, OK starts it.
        If isRconnectMasterServerEnabled = True Then
            'Trying to disable it - ask first...
            theResult = MessageBox.Show("Sure you want to stop the XMLRPC proxy?" & vbCrLf & vbCrLf & "Hit CANCEL to stop", "Rconnect: Stop XML-RPC Proxy?", _
                    MessageBoxButtons.OKCancel)
            If theResult = Windows.Forms.DialogResult.Cancel Then
                performToggle = True
            End If
        Else
            'Trying to start it - ask first...
            theResult = MessageBox.Show("Sure you want to start the XMLRPC proxy?", "Rconnect: Start XML-RPC Proxy?", _
                    MessageBoxButtons.OKCancel)
            If theResult = Windows.Forms.DialogResult.OK Then
                performToggle = True
            End If
        End If

        If performToggle = True Then
            toggleListenerThreads()
        Else
            ' Click has already flipped the checkbox, so when no toggle happens it is flipped back
            ' to match the proxy's real state.
            checkBoxEnableRconnectMasterServer.Checked = Not (checkBoxEnableRconnectMasterServer.Checked)
        End If
    End Sub

    Private Sub checkBoxAutoKickSpoofLAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxAutoKickSpoofLAN.Click
        ' Flips the flag on each click rather than reading the checkbox, so the two stay in step
        ' only if they agreed at startup.
        autoKickLANClients = Not (autoKickLANClients)
    End Sub

    Private Sub checkBoxShowSystemTrayIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxShowSystemTrayIcon.Click
        toggleSystemTrayIcon()
    End Sub

    Private Sub checkBoxAskOnRconnectClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxAskOnRconnectClose.Click
        ' Same flip-on-click approach as the LAN and reconnect options; it depends on the flag
        ' matching the box at startup.
        isAskBeforeClosingRconnect = Not (isAskBeforeClosingRconnect)
    End Sub

    Private Sub textBoxLogFileLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Set log file location is correct
        theLogFileLocation = textBoxLogFileLocation.Text
    End Sub

    Private Sub textBoxAutomaticBanDownloadURL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxAutomaticBanDownloadURL.TextChanged
        AutomaticBanDownloadURL = textBoxAutomaticBanDownloadURL.Text
    End Sub

    Private Sub textBoxAutomaticBanDownloadInterval_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxAutomaticBanDownloadInterval.TextChanged
        ' Val reads leading digits and returns 0 for text without a number, so "30x" gives 30 and
        ' "" gives 0, without raising an error. The value then updates on every keystroke.
        AutomaticBanDownloadInterval = Val(textBoxAutomaticBanDownloadInterval.Text)
    End Sub

    Private Sub checkBoxAutomaticBanDownloadEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxAutomaticBanDownloadEnabled.Click
        AutomaticBanDownloadEnabled = checkBoxAutomaticBanDownloadEnabled.Checked
    End Sub

    Private Sub textBoxServerAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxServerAddress.TextChanged
    End Sub

    Private Sub textBoxHttpPort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxHttpPort.TextChanged
    End Sub

    Private Sub textBoxAllHttpPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxHttpPassword.TextChanged
    End Sub

    Private Sub textBoxCrysisServerPollInterval_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxCrysisServerPollInterval.TextChanged
    End Sub

End Class
