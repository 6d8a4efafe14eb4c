Option Explicit On
Imports System.Threading

Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the connection state into the map tab controls. It must not change any connection
    ''' values.
    ''' </summary>
    Public Sub refreshGUIMapTab(ByVal theRefreshType As Int16)
        'Small minimal update Procedure. Send existing class variables back out to GUI.       
        'Do not modify ANY connection class values in this procedure!
        'Use refreshAllVars to refresh ALL variables

        'Update GUI with connection active sate
        If ServerConnection.isConnected Then
            ' The three map buttons are switched as a group, with buttonRefreshStatusTab as the
            ' marker. If one of them is changed elsewhere on its own, this code will not correct
            ' it.
            If buttonRefreshStatusTab.Enabled = False Then
                buttonRefreshStatusTab.Enabled = True
                buttonLoadMap.Enabled = True
                buttonQueueMap.Enabled = True
            End If
        Else
            ' While disconnected, the shown map text is blanked so no stale level remains.
            If comboBoxCrysisServerCurrMap.Text <> "" Then comboBoxCrysisServerCurrMap.Text = ""
            If buttonRefreshStatusTab.Enabled = True Then
                buttonRefreshStatusTab.Enabled = False
                buttonLoadMap.Enabled = False
                buttonQueueMap.Enabled = False
            End If

        End If
        ' The fixed map list is filled only while the combo box is empty. Clearing its items makes
        ' the next refresh add them again.
        If comboBoxCrysisServerCurrMap.Items.Count = 0 Then
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Beach")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Mesa")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Shore")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Refinery")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Plantation")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Crossroads")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Desolation")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Training")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Tarmac")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/PS/Frost")

            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Steelmill")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Quarry")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Armada")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Outpost")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Excavation")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Terminal")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Battleground")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Coast")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Graveyard")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Peak")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Stranded")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Treehouse")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/IA/Savanna")

            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Steelmill")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Quarry")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Armada")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Outpost")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Excavation")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Terminal")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Battleground")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Coast")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Graveyard")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Peak")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Stranded")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Treehouse")
            comboBoxCrysisServerCurrMap.Items.Add("Multiplayer/TIA/Savanna")
        End If
        ' Refresh types 3 and above leave the selected map alone. Lower types select the server's
        ' current level.
        If theRefreshType < 3 Then
            Dim serverCurrMap As Short = CShort(comboBoxCrysisServerCurrMap.Items.IndexOf(ServerConnection.statusServerLevel.ToString))
            ' IndexOf gives -1 when the server level is not in the fixed list. The current
            ' selection is then kept.
            If serverCurrMap > -1 Then comboBoxCrysisServerCurrMap.SelectedIndex = serverCurrMap
        End If
    End Sub
    ''' <summary>
    ''' Refreshes whichever log tab is currently selected, moving pending text from the connection
    ''' into its box.
    ''' </summary>
    Public Sub refreshGUIConnectionLogTab(ByVal theRefreshType As Int16)

        ' Only the visible log tab is refreshed. Text for hidden tabs keeps building up in the
        ' connection fields until that tab is shown. Case labels must match each TabPage Name
        ' exactly, including its capitals.
        Select Case tabControlLog.SelectedTab.Name
            Case Is = "tabPageLogMainLog" 'Main Log
                If ServerConnection.theConnectionLog.Length > 0 Then
                    ' The pending log is appended and cleared under the same lock, so text another
                    ' thread adds in between is neither lost nor shown twice. The length check
                    ' above is outside the lock and only skips empty batches.
                    SyncLock (Core.lockConnectionLog)
                        ' The box is cut back to its last 30000 characters before the new batch is
                        ' added, so it can briefly exceed 30000 by one batch. For example, 35000
                        ' characters become 30000, then the pending text is appended. The cut can
                        ' fall mid-line.
                        If textBoxConnectionLog.Text.Length > 30000 Then
                            textBoxConnectionLog.Text = textBoxConnectionLog.Text.Substring(textBoxConnectionLog.Text.Length - 30000)
                        End If
                        textBoxConnectionLog.Text = textBoxConnectionLog.Text + ServerConnection.theConnectionLog
                        ServerConnection.theConnectionLog = ""
                    End SyncLock
                    moveToBottomTextbox(textBoxConnectionLog)
                End If

                ' The send button follows the connection state, and is written only when it
                ' differs.
                If buttonSendCommand.Enabled = True And ServerConnection.isConnected = False Then
                    buttonSendCommand.Enabled = False
                End If
                If buttonSendCommand.Enabled = False And ServerConnection.isConnected = True Then
                    buttonSendCommand.Enabled = True
                End If
            Case Is = "tabPageLogChat" 'In-game chat
                If ServerConnection.isConnected = True Then
                    If buttonCrysisServerSendSay.Enabled = False Then
                        buttonCrysisServerSendSay.Enabled = True
                    End If
                    If ServerConnection.serverInGameChat.Length > 0 Then
                        ' Appended and cleared under the chat lock for the same reason as the
                        ' connection log. Chat stays pending while disconnected, because this
                        ' branch only runs when connected.
                        SyncLock (Core.lockChatLog)
                            If textBoxInGameChat.Text.Length > 30000 Then
                                textBoxInGameChat.Text = textBoxInGameChat.Text.Substring(textBoxInGameChat.Text.Length - 30000)
                            End If
                            textBoxInGameChat.Text = textBoxInGameChat.Text + ServerConnection.serverInGameChat
                            ServerConnection.serverInGameChat = ""
                        End SyncLock
                        moveToBottomTextbox(textBoxInGameChat)
                    End If
                Else
                    If buttonCrysisServerSendSay.Enabled = True Then
                        buttonCrysisServerSendSay.Enabled = False
                    End If
                End If
            Case Is = "tabPageLogDailyUsers" 'Daily Users
                'Daily users tab requires small set up
                If comboBoxDailyUsersSearchFor.SelectedIndex = -1 Then
                    ' Defaults the search field to the first choice, so matchSearchDailyUser
                    ' always gets a valid field index.
                    comboBoxDailyUsersSearchFor.SelectedIndex = 0
                End If

                'Once the users tab has had at least one successful update, only update it again if the search/kick/ban criteria changed
                'Otherwise leave it alone from the refresh

                'Just refresh the list. Initial population, refreshed manually (F12 key) or refreshed because a user was added.
                'Could monitor the added up entry time, and only adds ones that are newer than the newist entry in the list.
                Dim refreshListForNewUser As Boolean = ((listViewDailyUsers.Items.Count = 0) And listDailyUsers.DailyUsersList.Count <> 0) 'Add at startup
                ' The list is rebuilt only when it is empty while users exist, on refresh type 4,
                ' or when the daily user list reports a change. Otherwise it is left alone.
                If refreshListForNewUser Or theRefreshType = 4 Or DailyUserList.IsDailyUserUpdated Then
                    ' The flag is cleared before the list is read, so an update that lands during
                    ' this rebuild sets it again and causes another rebuild on the next refresh.
                    DailyUserList.IsDailyUserUpdated = False
                    Dim dailyUsersSearch As String
                    Dim currentEntries As Integer = 0
                    Dim searchMatchedCriteria As Boolean = False
                    Dim dailyUsersSelProfileID As String = Nothing

                    dailyUsersSearch = textBoxDailyUsersSearch.Text
                    'Preserve the selected user, by the profile ID in column 3. Then show it again
                    If listViewDailyUsers.SelectedItems.Count > 0 Then
                        dailyUsersSelProfileID = listViewDailyUsers.SelectedItems.Item(0).SubItems(3).Text
                    End If
                    'Add all of the users on the list to the listview .... then call a procedure to "select" a certain entry based on the oldest
                    SyncLock (Core.lockDailyUsers)
                        Dim dailyUserDisplayName As String = ""
                        Dim dailyUserProfileID As String = ""

                        ' Existing rows are reused in place and overwritten in dictionary order.
                        ' The sort below reorders them, and the next rebuild overwrites them by
                        ' position again, with no sorter while the rows are filled.
                        listViewDailyUsers.ListViewItemSorter = Nothing
                        For Each aDailyUser As DailyUser In listDailyUsers.DailyUsersList.Values
                            'Check if the entry matches the search criteria
                            If dailyUsersSearch <> "" Then
                                searchMatchedCriteria = aDailyUser.matchSearchDailyUser(dailyUsersSearch, comboBoxDailyUsersSearchFor.SelectedIndex)
                            Else
                                'No search in effect. Add the entry
                                searchMatchedCriteria = True
                            End If
                            If searchMatchedCriteria Then

                                dailyUserDisplayName = aDailyUser.UserName
                                If dailyUserDisplayName = "" Then dailyUserDisplayName = "<<Connecting User>>"

                                ' A ProfileID of 0 is shown as "Local" instead of a number.
                                If aDailyUser.ProfileID = 0 Then
                                    dailyUserProfileID = "Local"
                                ElseIf aDailyUser.ProfileID >= 0 Then
                                    dailyUserProfileID = aDailyUser.ProfileID.ToString
                                Else
                                    dailyUserProfileID = ""
                                End If

                                'Add a blank entry to the listViewDailyUsers if it does not exist (note it is added to the end)
                                If currentEntries + 1 > listViewDailyUsers.Items.Count Then listViewDailyUsers.Items.Add(New ListViewItem(New String() {"", "", "", "", ""}))

                                'Update all the values on the current entry
                                'Only overwrite text if it has changed. Changing it every time makes the form flicker.
                                'If it only flickers once, this is a mite code improvement
                                setListViewItem(listViewDailyUsers.Items(currentEntries).SubItems.Item(0), dailyUserDisplayName)
                                setListViewItem(listViewDailyUsers.Items(currentEntries).SubItems.Item(1), aDailyUser.IP)
                                setListViewItem(listViewDailyUsers.Items(currentEntries).SubItems.Item(2), aDailyUser.Domain)
                                setListViewItem(listViewDailyUsers.Items(currentEntries).SubItems.Item(3), dailyUserProfileID)
                                ' LastActive is used as a tick count for the Date constructor.
                                setListViewItem(listViewDailyUsers.Items(currentEntries).SubItems.Item(4), New Date(aDailyUser.LastActive))

                                currentEntries += 1
                            End If
                        Next

                    End SyncLock

                    'If items were removed because they are no longer active, then remove them from the list
                    If listViewDailyUsers.Items.Count > currentEntries Then
                        ' Rows are removed from the end downwards, so the indexes still to be
                        ' removed stay valid.
                        For dailyUserLoop As Long = listViewDailyUsers.Items.Count - 1 To currentEntries Step -1
                            listViewDailyUsers.Items.RemoveAt(CInt(dailyUserLoop))
                        Next
                    End If

                    'Reset the user selection on the row that now holds the same user
                    For Each aDailyUserItem As ListViewItem In listViewDailyUsers.Items
                        aDailyUserItem.Selected = String.Equals(aDailyUserItem.SubItems(3).Text, dailyUsersSelProfileID)
                    Next

                    ' Sorted by last activity, oldest first, after the selection has been
                    ' restored, so the selected row moves with its item.
                    listViewDailyUsers.ListViewItemSorter = New ListViewComparer(CInt(colHeaderUserHistoryLastActive.Index), SortOrder.Ascending)
                    listViewDailyUsers.Sort()

                    'Print the total entry count
                    textBoxDailyUsersInfo.Text = "Total users: " + currentEntries.ToString
                    ' When a search hides entries, both counts are shown. For example, 12 matches
                    ' out of 40 gives "Total users: 12 / 40".
                    If currentEntries <> listDailyUsers.DailyUsersList.Count Then
                        textBoxDailyUsersInfo.Text += " / " + listDailyUsers.DailyUsersList.Count.ToString
                    End If
                End If


            Case Is = "tabPageLogSettings" 'Settings
                ' Refresh types 3 and above leave the settings controls untouched. Otherwise each
                ' control is written only when it differs from the stored value.
                If theRefreshType < 3 Then
                    'CheckBox - Keep Connection Log
                    If ServerConnection.keepConnectionLog <> checkBoxKeepConnectionLog.Checked Then checkBoxKeepConnectionLog.Checked = ServerConnection.keepConnectionLog
                    If ServerConnection.connectionLogSaveToDisk <> checkBoxSaveConnectionLogToDisk.Checked Then checkBoxSaveConnectionLogToDisk.Checked = ServerConnection.connectionLogSaveToDisk
                    If Core.LogUserConnects <> checkBoxLogPlayerConnects.Checked Then checkBoxLogPlayerConnects.Checked = Core.LogUserConnects
                    If Core.LogUserDisconnects <> checkBoxLogPlayerDisconnects.Checked Then checkBoxLogPlayerDisconnects.Checked = Core.LogUserDisconnects
                    If Core.LogUserRename <> checkBoxLogPlayerRename.Checked Then checkBoxLogPlayerRename.Checked = Core.LogUserRename
                    If Core.isKeepInGameChatLog <> checkBoxKeepInGameChatLog.Checked Then checkBoxKeepInGameChatLog.Checked = Core.isKeepInGameChatLog
                    If Core.isSaveInGameChatLogToDisk <> checkBoxSaveInGameChatLogToDisk.Checked Then checkBoxSaveInGameChatLogToDisk.Checked = Core.isSaveInGameChatLogToDisk
                    If Core.LogInGamePlayerChat <> checkBoxLogInGamePlayerChat.Checked Then checkBoxLogInGamePlayerChat.Checked = Core.LogInGamePlayerChat
                    If Core.LogInGameServerMessages <> checkBoxLogInGameServerMessages.Checked Then checkBoxLogInGameServerMessages.Checked = Core.LogInGameServerMessages
                    If Core.ChatAdminCommandsActive <> checkBoxInGameChatAdminMode.Checked Then checkBoxInGameChatAdminMode.Checked = Core.ChatAdminCommandsActive
                    If Core.dailyUsersRemoveConnectingUsers <> checkBoxSaveDailyUsersRemoveConnectingUsers.Checked Then checkBoxSaveDailyUsersRemoveConnectingUsers.Checked = Core.dailyUsersRemoveConnectingUsers

                    If Core.dailyUsersIsEnabled <> checkBoxKeepDailyUsersLog.Checked Then checkBoxKeepDailyUsersLog.Checked = Core.dailyUsersIsEnabled
                    If Core.dailyUsersSaveToDisk <> checkBoxSaveDailyUsersToDisk.Checked Then checkBoxSaveDailyUsersToDisk.Checked = Core.dailyUsersSaveToDisk
                    If Core.dailyUsersRemoveOverHours.ToString <> textBoxDailyUsersRemoveOver.Text Then textBoxDailyUsersRemoveOver.Text = Core.dailyUsersRemoveOverHours
                End If

            ' The ban log is refreshed here only while its tab is the one shown.
            Case Is = "TabPageLogBans" 'Bans
                refreshGUIBanLogTab(theRefreshType)

        End Select

        Exit Sub


    End Sub
    ''' <summary>
    ''' Rewrites the connected user rows in place, keeping the selection, then matches the user
    ''' buttons to the connection state.
    ''' </summary>
    Public Sub refreshGUIUsersTab(ByVal theRefreshType As Int16)
        'Users - Update the User List, and other user related vars and buttons

        Try

            'Deselect the User List and reselect after the update. This is to reset scroll position
            Dim selectedListIndexes As Array
            ' The selected row indexes are saved here and reapplied after the rows are rewritten.
            selectedListIndexes = Me.getSelectedListViewIndexArray(Me.listViewUsers)

            Dim userLoop As Short
            Dim userIP As String = ""
            Dim userDomain As String = ""
            Dim userAccounts As String = ""

            ' Starts at -1 and is raised before use, so the first connected user fills row 0.
            userLoop = CShort(-1)

            'Only refresh the users if GUI tab is active and users are connected
            If ServerConnection.statusServerCurrentPlayers > 0 Then
                SyncLock (Core.lockUserList)
                    For Each anUser As ConnectedUser In ServerConnection.listConnectedUsers
                        ' Users not marked as connected are skipped and take no row.
                        If anUser.isUserConnected Then
                            userLoop = CShort(userLoop + 1)
                            userIP = anUser.IP
                            userDomain = anUser.Domain

                            'Update user accounts here and admin status
                            userAccounts = ""
                            'Update the user IP
                            If (userIP = "" Or userIP = "Not Available") And (userDomain = "" Or userDomain = "Not Available") Then
                            ElseIf userIP <> "" And userIP <> "Not Available" Then
                                userIP = userIP & ":" & anUser.ClientSidePort.ToString
                            ElseIf userDomain <> "" And userDomain <> "Not Available" Then
                                userDomain = userDomain & ":" & anUser.ClientSidePort.ToString
                            End If

                            If Not anUser.AdminUser Is Nothing Then AppendToStringWithSpace(userAccounts, "Admin (" + anUser.AdminUser.UserName + ")")
                            If Not anUser.RegisteredUser Is Nothing Then AppendToStringWithSpace(userAccounts, "[Registered]")
                            ' The alternative name is shown only when no admin or registered tag
                            ' was added.
                            If userAccounts = "" And anUser.AlternativeName <> "" Then AppendToStringWithSpace(userAccounts, anUser.AlternativeName)

                            ' KICKED or BANNED is shown only once the kick has been carried out,
                            ' and the flag picks which word.
                            If anUser.isUserKicked And anUser.isKickMe Then
                                AppendToStringWithSpace(userAccounts, "KICKED")
                            ElseIf anUser.isUserKicked And anUser.isBanMe Then
                                AppendToStringWithSpace(userAccounts, "BANNED") 'No Admin user display tag needed for banned users
                            End If

                            'Add a blank entry to the listViewUSers if it does not exist (note it is added to the end)
                            If userLoop >= listViewUsers.Items.Count Then listViewUsers.Items.Add(New ListViewItem(New String() {"", "", "", "", "", "", "", "", ""}))

                            'Update all the values on the current entry
                            listViewUsers.Items(userLoop).SubItems(0).Text = anUser.SmartName
                            listViewUsers.Items(userLoop).SubItems(1).Text = anUser.SlotID.ToString
                            listViewUsers.Items(userLoop).SubItems(2).Text = userIP
                            listViewUsers.Items(userLoop).SubItems(3).Text = userDomain
                            ' The average ping is rounded with CInt, which rounds halves to even,
                            ' so 42.5 shows as 42 and 43.5 as 44.
                            listViewUsers.Items(userLoop).SubItems(4).Text = anUser.CurrentPing.ToString + " (" + anUser.averagePing.ToString + ")"
                            listViewUsers.Items(userLoop).SubItems(5).Text = anUser.State.ToString
                            listViewUsers.Items(userLoop).SubItems(6).Text = anUser.ProfileID.ToString
                            listViewUsers.Items(userLoop).SubItems(7).Text = anUser.TimeSmart
                            listViewUsers.Items(userLoop).SubItems(8).Text = userAccounts
                        End If
                    Next
                End SyncLock
            End If

            'Remove any list entries if they are no longer used
            While ServerConnection.statusServerCurrentPlayers < listViewUsers.Items.Count
                listViewUsers.Items.RemoveAt(listViewUsers.Items.Count - 1)
            End While

            'Reselect the entry that was selected before the refresh
            setSelectedListViewFromArray(selectedListIndexes, listViewUsers)

        Catch ex As Exception
            'Write an error to the status log
            updateConnectionStatusLog("StatusUserListUpdate Crashed: " + ex.Message + ex.StackTrace)
        End Try

        'Set the current vote kick/ban
        If ComboBoxCustomUser.SelectedIndex = -1 Then ComboBoxCustomUser.SelectedIndex = 0

        ' This runs even when the list update above failed, because that exception is caught and
        ' logged rather than passed on.
        If ServerConnection.isConnected Then
            'Update the GUI with the connection status. Enable/Disable Kick/Ban buttons based on connection status
            If buttonUserKick.Enabled = False Then buttonUserKick.Enabled = True
            ' All user action buttons follow the connection state together. Each one is written
            ' only when its state differs.
            If buttonUserBan.Enabled = False Then buttonUserBan.Enabled = True
            If buttonRefreshUsers.Enabled = False Then buttonRefreshUsers.Enabled = True
            If buttonUsersCopyDetails.Enabled = False Then buttonUsersCopyDetails.Enabled = True
            If buttonPermaBan.Enabled = False Then buttonPermaBan.Enabled = True
            If buttonPunkbusterBan.Enabled = False Then buttonPunkbusterBan.Enabled = True
            If buttonCustomUserButton.Enabled = False Then buttonCustomUserButton.Enabled = True
            If buttonPenaltyBox.Enabled = False Then buttonPenaltyBox.Enabled = True

        Else
            If buttonUserKick.Enabled = True Then buttonUserKick.Enabled = False
            If buttonUserBan.Enabled = True Then buttonUserBan.Enabled = False
            If buttonRefreshUsers.Enabled = True Then buttonRefreshUsers.Enabled = False
            If buttonUsersCopyDetails.Enabled = True Then buttonUsersCopyDetails.Enabled = False
            If buttonPermaBan.Enabled = True Then buttonPermaBan.Enabled = False
            If buttonPunkbusterBan.Enabled = True Then buttonPunkbusterBan.Enabled = False
            If buttonCustomUserButton.Enabled = True Then buttonCustomUserButton.Enabled = False
            If buttonPenaltyBox.Enabled = True Then buttonPenaltyBox.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Moves queued ban log lines into the ban log box and scrolls it to the end.
    ''' </summary>
    Public Sub refreshGUIBanLogTab(ByVal theRefreshType As Int16)
        ' The ban queue is drained only while the ban log is enabled. Otherwise entries stay
        ' queued.
        If IsBanLogEnabled Then
            If queueBanLog.Count > 0 Then
                SyncLock (lockBanLog)
                    Dim banLogEntry As String = ""
                    ' The whole queue is emptied under the ban log lock. Unlike the connection log
                    ' and chat, this box is never cut back.
                    While queueBanLog.Count > 0
                        banLogEntry = CStr(queueBanLog.Dequeue())
                        TextBoxBanLog.Text += banLogEntry & vbNewLine
                    End While
                End SyncLock
                moveToBottomTextbox(TextBoxBanLog)
            End If
        End If
    End Sub


End Class
