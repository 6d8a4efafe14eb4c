' Event handlers for the main window: saving the map rotation file, acting on players selected in
' the users list, editing stored player names, configuring the web server, and driving the
' embedded browser. Most player actions read columns of the selected listViewUsers rows, build
' command text and pass it to sendCommandToQueue, so the column layout (0 name, 1 slot id, 2 IP
' address, 3 domain, 6 profile id) is a contract these handlers share. Name edits go through
' listUserNames and are followed by a mainWindowFormUpdate refresh. Web server handlers write
' straight into shared HTTPTransfer fields and then persist them with saveSettingsToXML.
Imports System.IO

Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

#Region "Map Rotation"
    Private Sub buttonSaveMapRotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSaveMapRotation.Click
        ' An empty editor is allowed, but only after the user confirms with Yes; any other answer
        ' leaves the file on disk untouched.
        If textBoxMapRotationEditor.Text = "" Then
            Dim theMSG As MsgBoxResult = MsgBox("You are about to save an empty map rotation - are you sure?", MsgBoxStyle.YesNo, "Rconnect: Save map rotation")
            If theMSG <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If


        ' The save helper returns the exception instead of throwing it, so Nothing means the text
        ' was written to levelrotation.xml under the server root directory, and anything else is
        ' reported to the user.
        Dim saveThrow As Exception = saveStringToASCIIDiskFile(ServerConnection.theServerRootDirectory & "\levelrotation.xml", textBoxMapRotationEditor.Text)
        If saveThrow IsNot Nothing Then
            MsgBox("Unable to save map rotation:" & ControlChars.NewLine & ControlChars.NewLine & saveThrow.Message, MsgBoxStyle.Critical)
        End If
    End Sub
#End Region
    Private Sub buttonCustomUserButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCustomUserButton.Click
        ' Both an existing selection and a configured action are required; without either the
        ' handler does nothing.
        If listViewUsers.SelectedItems.Count <= 0 Or listViewUsers.Items.Count <= 0 Then Exit Sub
        If customUserButtonAction = "" Then Exit Sub

        ' The button stays disabled while the command is built and queued, which blocks a second
        ' click during that time.
        buttonCustomUserButton.Enabled = False

        ' Placeholders are replaced with columns of the first selected row only; for example an
        ' action "kick %slotid" with slot column "3" becomes "kick 3". A placeholder the action
        ' does not contain is left alone, and text the action holds that is not a placeholder
        ' passes through unchanged.
        Dim commandText As String = customUserButtonAction
        commandText = commandText.Replace("%username", listViewUsers.SelectedItems(0).SubItems(0).Text)
        commandText = commandText.Replace("%slotid", listViewUsers.SelectedItems(0).SubItems(1).Text)
        commandText = commandText.Replace("%ipaddress", listViewUsers.SelectedItems(0).SubItems(2).Text)
        commandText = commandText.Replace("%domain", listViewUsers.SelectedItems(0).SubItems(3).Text)
        commandText = commandText.Replace("%profileid", listViewUsers.SelectedItems(0).SubItems(6).Text)

        sendCommandToQueue(commandText)
        buttonCustomUserButton.Enabled = True
    End Sub

#Region "Rename Player Names Tab"
    Private Sub listViewPlayerNames_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listViewPlayerNames.DoubleClick
        ' Exactly one selected row is required, so double-clicks on an empty list or a
        ' multi-selection are ignored.
        If listViewPlayerNames.SelectedItems.Count <> 1 Or listViewPlayerNames.Items.Count <= 0 Then Exit Sub

        Dim playerName As String = listViewPlayerNames.SelectedItems(0).SubItems(0).Text
        If playerName = "" Then Exit Sub
        ' The stored entry is looked up by the name shown in the first column and handed to a new,
        ' modeless edit window.
        Dim theUserName As UserName = listUserNames.getUserName(playerName)
        Dim theWindow As UserNameWindow = New UserNameWindow
        theWindow.theUserName = theUserName

        theWindow.Show()
    End Sub

    Private Sub buttonPlayerNameAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonPlayerNameAdd.Click
        ' No UserName is assigned here, so the window opens without an existing entry to edit.
        Dim theWindow As UserNameWindow = New UserNameWindow
        theWindow.Show()
    End Sub

    Private Sub buttonPlayerNameDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonPlayerNameDelete.Click
        ' Same single-selection and non-empty-name guard as the double-click handler, so only one
        ' named entry can be removed at a time.
        If listViewPlayerNames.SelectedItems.Count <> 1 Or listViewPlayerNames.Items.Count <= 0 Then Exit Sub

        Dim playerName As String = listViewPlayerNames.SelectedItems(0).SubItems(0).Text
        If playerName = "" Then Exit Sub
        Dim theUserName As UserName = listUserNames.getUserName(playerName)

        ' The entry is removed from listUserNames first, and the view is then refreshed through
        ' mainWindowFormUpdate(2) so the list reflects the removal.
        listUserNames.Remove(theUserName)

        Call mainWindowFormUpdate(2)
    End Sub
#End Region

#Region "Web Server Tab"
    Private Sub buttonWebServerRootFolderBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonWebServerRootFolderBrowse.Click
        Dim theDialog As FolderBrowserDialog = New FolderBrowserDialog

        theDialog.ShowNewFolderButton = True
        theDialog.Description = "Select the web server root folder:"

        ' The dialog starts at the current folder only when the text box holds a path that exists;
        ' otherwise it opens at its default location.
        If textBoxWebServerRootFolder.Text <> "" Then
            If Directory.Exists(textBoxWebServerRootFolder.Text) Then
                theDialog.SelectedPath = textBoxWebServerRootFolder.Text
            End If
        End If

        ' The dialog result is not checked; on cancel SelectedPath keeps the preset value or stays
        ' empty, so the text box is either rewritten with its own value or left unchanged.
        theDialog.ShowDialog()

        If theDialog.SelectedPath <> "" Then
            textBoxWebServerRootFolder.Text = theDialog.SelectedPath
        End If

        ' The dialog is disposed here because it was created fresh for this click.
        theDialog.Dispose()
    End Sub

    Private Sub buttonWebServerSaveSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonWebServerSaveSettings.Click
        ' The form values are copied into the shared HTTPTransfer fields before saveSettingsToXML
        ' runs, so the saved settings are the ones just typed in.
        HTTPTransfer.webServerListenAddress = comboBoxWebServerListenAddress.Text
        HTTPTransfer.webServerListenPort = textBoxWebServerListenPort.Text
        HTTPTransfer.webServerRootFolder = textBoxWebServerRootFolder.Text
        HTTPTransfer.webServerIsEnabled = checkBoxWebServerEnabled.Checked
        ' The connection limit must be text that CInt can convert; otherwise CInt raises an
        ' exception before the settings are saved.
        HTTPTransfer.webServerMaximumConcurrentConnections = CInt(textBoxWebServerMaxConnections.Text)
        Call saveSettingsToXML()
    End Sub

    Private Sub checkBoxWebServerEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxWebServerEnabled.Click
        ' When the server is running, only CANCEL calls WebServerToggle, so OK keeps it running.
        ' When it is stopped, only OK starts it.
        If HTTPTransfer.webServerIsEnabled Then   'For some reason the .Checked property lags behind the click by a
            'few milliseconds, hence the reversed conditional
            Dim messageBoxResult As DialogResult = MessageBox.Show("Sure you want to stop the Web Server?" & ControlChars.NewLine & ControlChars.NewLine & "Hit CANCEL to stop", "Rconnect: Stop Web Server?", MessageBoxButtons.OKCancel)
            If messageBoxResult = Windows.Forms.DialogResult.Cancel Then
                HTTPTransfer.WebServerToggle()
            End If
        Else
            Dim messageBoxResult As DialogResult = MessageBox.Show("Sure you want to start the Web Server?", "Rconnect: Start Web Server?", MessageBoxButtons.OKCancel)
            If messageBoxResult = Windows.Forms.DialogResult.OK Then
                HTTPTransfer.WebServerToggle()
            End If
        End If
    End Sub

    Private Sub buttonWebServerClearStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonWebServerClearStatus.Click
        ' Only the hit counter is reset; the server state and settings are left as they are.
        HTTPTransfer.webServerHitCount = 0
    End Sub
#End Region

#Region "Daily Users Tab"
    Private Sub buttonNamesMoveBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonNamesMoveBottom.Click
        If listViewPlayerNames.SelectedItems.Count > 0 Then
            ' The reorder runs under lockDailyUsers so that other code taking the same lock cannot
            ' change listUserNames at the same moment.
            SyncLock lockDailyUsers
                Dim index As Short = listViewPlayerNames.SelectedItems(0).Index
                ' The selected row index must fall inside UserNameList, which guards against the
                ' view holding more rows than the list.
                If index < listUserNames.UserNameList.Count Then
                    Dim theUserName As UserName = listUserNames.getUserName(listViewPlayerNames.SelectedItems(0).Text)
                    If Not theUserName Is Nothing Then
                        ' The entry is taken out by its userName and put back through
                        ' listUserNames.Add, then the view is rebuilt with
                        ' mainWindowFormUpdate(1). A name that is not found does nothing.
                        listUserNames.UserNameList.Remove(theUserName.userName)
                        listUserNames.Add(theUserName)
                        Call mainWindowFormUpdate(1)
                    End If
                End If
            End SyncLock
        End If
    End Sub

    Private Sub buttonSaveNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSaveNames.Click
        ' Writes the current listUserNames contents to XML on demand; nothing else in this file
        ' saves them.
        Call saveUserNamesToXML()
    End Sub

    Private Sub buttonDailyUsersSearchRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDailyUsersSearchRefresh.Click
        ' Rebuilds the connection log view using mode 4.
        Call refreshGUIConnectionLogTab(4)
    End Sub
#End Region

#Region "Web Browser Tab"
    Private Sub ButtonWebBrowserBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWebBrowserBack.Click
        WebBrowserMain.GoBack()
    End Sub

    Private Sub ButtonWebBrowserForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWebBrowserForward.Click
        WebBrowserMain.GoForward()
    End Sub

    Private Sub ButtonWebBrowserReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWebBrowserReload.Click
        WebBrowserMain.Refresh()
    End Sub

    Private Sub ButtonWebBrowserStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWebBrowserStop.Click
        WebBrowserMain.Stop()
    End Sub

    Private Sub TextBoxButtonWebBrowserURL_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxButtonWebBrowserURL.KeyDown
        If e.KeyCode = Keys.Enter Then
            WebBrowserMain.Navigate(TextBoxButtonWebBrowserURL.Text)
        End If
    End Sub

    ''' <summary>
    ''' Cancelling NewWindow keeps any page that tries to open a new window from opening one outside
    ''' this form.
    ''' </summary>
    Private Sub WebBrowserMain_OpenBrowserWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WebBrowserMain.NewWindow
        ' Setting Cancel to True suppresses the new window rather than sending it somewhere else.
        e.Cancel = True
    End Sub
#End Region

    Private Sub ButtonBanLogClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBanLogClear.Click
        TextBoxBanLog.Clear()
    End Sub

    Private Sub comboBoxCrysisServerCurrMap_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboBoxCrysisServerCurrMap.SelectedIndexChanged

    End Sub


    Private Sub buttonPenaltyBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonPenaltyBox.Click
        ' Needs at least one selected row; every selected player is punished, not only the first.
        If listViewUsers.SelectedItems.Count <= 0 Or listViewUsers.Items.Count <= 0 Then Exit Sub

        Dim theText As String
        buttonUserBan.Enabled = False

        'Get the players name
        Dim player As String = ""
        ' Names are joined with a trailing ", " and the last two characters are cut off; selecting
        ' "Ann" and "Bob" gives "Ann, Bob, " and then "Ann, Bob". The guard above keeps the string
        ' from being empty, so the Substring length never goes negative.
        For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
            player = player & selectedItem.SubItems(0).Text & ", "
        Next
        player = player.Substring(0, player.Length - 2)

        'Get the reason
        theText = InputBox("Do you want to punish:" & ControlChars.NewLine & player & ControlChars.NewLine & ControlChars.NewLine & "Enter a punish reason, or leave blank to cancel", "Rconnect - Penalty Box User")
        ' A blank reason, including the empty string InputBox returns on Cancel, skips every
        ' command.
        If theText <> "" Then
            'Varify valid punish reason
            If theText.Length > 79 Then
                theText = theText.Substring(0, 79)
            End If

            'Send punish command
            For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
                ' One command per selected player, using the name column, followed by a single
                ' server-wide message that lists all the names.
                sendCommandToQueue("x_punish " & selectedItem.SubItems(0).Text & " 1 " & theText)
            Next
            sendCommandToQueue("sv_say USER(S) On Penalty Box: " & player & " REASON: " & theText)

            MsgBox("USER(S): On Penalty Box:" & player & " REASON: " & theText)
        End If

        buttonUserBan.Enabled = True
    End Sub

    Private Sub tabPageUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabPageUsers.Click

    End Sub

    Private Sub buttonVisitForums_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonVisitForums.Click
        System.Diagnostics.Process.Start("http://www.community.example")
    End Sub

    Private Sub buttonRestartRound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonRestartRound.Click
        ' Only Cancel aborts; on OK the restart command is queued and the status log records it.
        Dim result As MsgBoxResult = MsgBox("Are you sure you want to restart the current round?", MsgBoxStyle.OkCancel, "MPRconnect - Restart Round?")
        If result = MsgBoxResult.Cancel Then Exit Sub

        sendCommandToQueue("sv_restart")
        updateConnectionStatusLog("ROUND RESTARTED")
    End Sub

    Private Sub buttonChangeTimeLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonChangeTimeLimit.Click
        ' The time limit is sent exactly as typed in textBoxTimeLimit.
        sendCommandToQueue("g_timelimit " & textBoxTimeLimit.Text)
        ' The log line shows the same raw text that was queued.
        updateConnectionStatusLog("NEW TIME LIMIT CONFIGURED: " & textBoxTimeLimit.Text)
    End Sub

    Private Sub KickToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KickToolStripMenuItem.Click
        ' Same selection guard as the other player actions; the kick button is disabled until the
        ' handler ends.
        If listViewUsers.SelectedItems.Count <= 0 Or listViewUsers.Items.Count <= 0 Then Exit Sub

        Dim theText As String
        buttonUserKick.Enabled = False

        'Get the players name
        Dim player As String = ""
        ' The separator is added before every name except the first, so no trailing ", " has to be
        ' trimmed, unlike the other handlers.
        For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
            If player <> "" Then player = player & ", "
            player = player & selectedItem.SubItems(0).Text
        Next

        'Get the reason
        theText = InputBox("Do you want to kick:" & ControlChars.NewLine & player & ControlChars.NewLine & ControlChars.NewLine & "Enter a kick reason, or leave blank to cancel", "Rconnect - Kick User")
        If theText <> "" Then
            'Varify valid kick reason
            If theText.Length > 79 Then
                theText = theText.Substring(0, 79)
            End If

            'Send kick command
            For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
                ' Kicks are sent by slot id (column 1), not by name, while the announcement uses
                ' the names.
                sendCommandToQueue("kickid " & selectedItem.SubItems(1).Text)
            Next
            sendCommandToQueue("sv_say KICKED USER(S): " & player & " REASON: " & theText)

            MsgBox("KICKED USER(S): " & player & " REASON: " & theText)
        End If

        buttonUserKick.Enabled = True
    End Sub

    Private Sub BanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BanToolStripMenuItem.Click
        If listViewUsers.SelectedItems.Count <= 0 Or listViewUsers.Items.Count <= 0 Then Exit Sub

        Dim theText As String
        buttonUserBan.Enabled = False

        'Get the players name
        Dim player As String = ""
        ' Same trailing-separator-then-trim method as the penalty handler; for example "Ann" alone
        ' becomes "Ann, " and then "Ann".
        For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
            player = player & selectedItem.SubItems(0).Text & ", "
        Next
        player = player.Substring(0, player.Length - 2)

        'Get the reason
        theText = InputBox("Do you want to ban:" & ControlChars.NewLine & player & ControlChars.NewLine & ControlChars.NewLine & "Enter a ban reason, or leave blank to cancel", "Rconnect - Kick User")
        If theText <> "" Then
            'Varify valid ban reason
            If theText.Length > 79 Then
                theText = theText.Substring(0, 79)
            End If

            'Send ban command
            For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
                ' Bans are sent with column 6, the same column the custom button substitutes for
                ' %profileid.
                sendCommandToQueue("ban " & selectedItem.SubItems(6).Text)
            Next
            sendCommandToQueue("sv_say BANNED USER(S): " & player & " REASON: " & theText)

            MsgBox("BANNED USER(S): " & player & " REASON: " & theText)
        End If

        buttonUserBan.Enabled = True
    End Sub

    Private Sub PermaBanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermaBanToolStripMenuItem.Click
        ' A permanent ban requires exactly one selected row, because the ban window is built
        ' around a single connected user.
        If listViewUsers.SelectedItems.Count <> 1 Or listViewUsers.Items.Count <= 0 Then Exit Sub

        Dim userIndex As Short = listViewUsers.SelectedItems(0).Index
        If userIndex < 0 Then Exit Sub

        ' The slot id column is parsed with CLng, so it must hold numeric text; negative ids are
        ' rejected just below.
        Dim theUserSlotID As Long = CLng(listViewUsers.Items(userIndex).SubItems(1).Text)
        If theUserSlotID < 0 Then Exit Sub

        ' The row is matched back to the live connection object by slot id. If that user is no
        ' longer connected, nothing happens.
        Dim theActualUser As ConnectedUser = theServerConnection.getUserBySlotID(theUserSlotID)
        If theActualUser Is Nothing Then Exit Sub

        ' The CustomBan is created from the connected user and handed to a modeless ban window
        ' flagged as a new ban that is not empty.
        Dim theBan As CustomBan = New CustomBan(theActualUser)

        Dim theBanWindow As banWindow = New banWindow
        theBanWindow.theCustomBan = theBan
        theBanWindow.isNewBan = True
        theBanWindow.isEmptyBan = False
        theBanWindow.Show()

    End Sub

    Private Sub PenaltyBoxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenaltyBoxToolStripMenuItem.Click
        If listViewUsers.SelectedItems.Count <= 0 Or listViewUsers.Items.Count <= 0 Then Exit Sub

        Dim theText As String
        buttonUserBan.Enabled = False

        'Get the players name
        Dim player As String = ""
        ' Builds the same comma-joined name list as the penalty box button, trimming the final ",
        ' ".
        For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
            player = player & selectedItem.SubItems(0).Text & ", "
        Next
        player = player.Substring(0, player.Length - 2)

        'Get the reason
        theText = InputBox("Do you want to punish:" & ControlChars.NewLine & player & ControlChars.NewLine & ControlChars.NewLine & "Enter a punish reason, or leave blank to cancel", "Rconnect - Penalty Box User")
        If theText <> "" Then
            'Varify valid punish reason
            If theText.Length > 79 Then
                theText = theText.Substring(0, 79)
            End If

            'Send punish command
            For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
                ' Queues the same punish command per player as the penalty box button, with the
                ' reason already capped at 79 characters.
                sendCommandToQueue("x_punish " & selectedItem.SubItems(0).Text & " 1 " & theText)
            Next
            sendCommandToQueue("sv_say USER(S) On Penalty Box: " & player & " REASON: " & theText)

            MsgBox("USER(S): On Penalty Box:" & player & " REASON: " & theText)
        End If

        buttonUserBan.Enabled = True
    End Sub


    Private Sub AwardPPCPToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AwardPPCPToolStripMenuItem.Click
        If listViewUsers.SelectedItems.Count <= 0 Or listViewUsers.Items.Count <= 0 Then Exit Sub

        Dim theText As String
        buttonUserBan.Enabled = False

        'Get the players name
        Dim player As String = ""
        For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
            player = player & selectedItem.SubItems(0).Text & ", "
        Next
        player = player.Substring(0, player.Length - 2)

        'Get the point count
        theText = InputBox("How much points:" & ControlChars.NewLine & player & ControlChars.NewLine & ControlChars.NewLine & "Enter a prestige point count, or leave blank to cancel", "Rconnect - Award Player")
        If theText <> "" Then
            'Varify valid point count
            If theText.Length > 79 Then
                theText = theText.Substring(0, 79)
            End If

            'Send award command
            For Each selectedItem As ListViewItem In listViewUsers.SelectedItems
                ' Each selected player gets one command of the form name, point text, then a fixed
                ' "1" with a trailing space. No announcement or confirmation box follows.
                sendCommandToQueue("x_award_points " & selectedItem.SubItems(0).Text & " " & theText & " 1 ")
            Next
        End If

        buttonUserBan.Enabled = True
    End Sub

End Class
