' Handles the main window's settings and list editing: auto-say messages, custom bans, admins,
' daily users, log options, server config files and the refresh timer. Auto-say lines are edited
' only in listViewAutoSay and copied into autoSayObject under lockAutoSay when settings are saved.
' Ban deletions go to the server through sendCommandToQueue when a connected server reports a
' version above zero, and are otherwise removed from listBans under lockBanList. Admin actions
' only set flags on Admin objects under lockAdminList. Several textbox and checkbox pairs keep
' each other in step: the textbox's TextChanged sets the checkbox, and the checkbox's Click writes
' a fixed value back into the textbox.
Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

    Private Sub textBoxAntiLag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxAntiLag.TextChanged
        ' Val turns empty or non-numeric text into 0, so only a nonzero number ticks the box. A
        ' negative value also counts as enabled. Setting Checked from code does not raise the
        ' checkbox's Click handler, so the two handlers do not call each other in a loop.
        If Val(Me.textBoxAntiLag.Text) <> 0 Then
            Me.checkBoxAntiLagEnabled.Checked = True
        Else
            Me.checkBoxAntiLagEnabled.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Edits the first column of the selected row in place. A double-click on a row selects it
    ''' first, so SelectedItems holds the clicked row.
    ''' </summary>
    Private Sub listViewAutoSay_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles listViewAutoSay.MouseDoubleClick
        Dim theInputText As String
        theInputText = InputBox("Edit Auto-Say text:", "Rconnect: Edit Auto-Say text", Me.listViewAutoSay.SelectedItems.Item(0).SubItems(0).Text)
        ' InputBox returns an empty string on Cancel, so cancelling leaves the text unchanged. A
        ' side effect is that a line cannot be cleared to empty here.
        If theInputText <> "" Then
            Me.listViewAutoSay.SelectedItems.Item(0).SubItems(0).Text = theInputText
        End If
    End Sub
    ''' <summary>
    ''' Inserts a new auto-say line just after the selected row, or appends it. The new row is then
    ''' selected, so pressing Add again places the next line after it.
    ''' </summary>
    Private Sub buttonAutoSayAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAutoSayAdd.Click
        Dim theInputText As String
        theInputText = InputBox("Auto-Say text:", "Rconnect: Auto-Say text", "")
        If theInputText <> "" Then
            Dim anInsertIndex As Int16 = 0
            ' With three rows and row 1 selected, the new line goes in at index 2. With no
            ' selection, several selected rows, or only one row, it goes at Items.Count, which is
            ' the end.
            If Me.listViewAutoSay.SelectedItems.Count = 1 And Me.listViewAutoSay.Items.Count > 1 Then
                anInsertIndex = Me.listViewAutoSay.SelectedItems.Item(0).Index + 1
            Else
                anInsertIndex = Me.listViewAutoSay.Items.Count
            End If
            Me.listViewAutoSay.Items.Insert(anInsertIndex, theInputText)
            Me.listViewAutoSay.Items(anInsertIndex).Selected = True
        End If
    End Sub
    Private Sub buttonAutoSayDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAutoSayDelete.Click
        If Me.listViewAutoSay.SelectedItems.Count > 0 And Me.listViewAutoSay.Items.Count > 0 Then
            Dim aMsgBoxResult As MsgBoxResult = MsgBox("Delete this Auto-Say text?", MsgBoxStyle.OkCancel, "Rconnect: Delete Auto-Say text")
            ' Any answer other than Cancel goes ahead. Closing the box with Esc also returns
            ' Cancel.
            If aMsgBoxResult <> MsgBoxResult.Cancel Then
                ' Removing a row also removes it from SelectedItems. Walking from the last
                ' selected entry down to 0 keeps each index i valid, and Index is re-read after
                ' every removal.
                For i As Integer = Me.listViewAutoSay.SelectedItems.Count - 1 To 0 Step -1
                    Me.listViewAutoSay.Items.RemoveAt(Me.listViewAutoSay.SelectedItems.Item(i).Index)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves one selected row up by inserting a copy of its text above it and removing the
    ''' original. Only the first column's text is carried over to the new row.
    ''' </summary>
    Private Sub buttonAutoSayUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAutoSayUp.Click
        If Me.listViewAutoSay.SelectedItems.Count = 1 And Me.listViewAutoSay.Items.Count > 1 Then
            Dim theSelectedIndex As Integer = Me.listViewAutoSay.SelectedItems.Item(0).Index
            If theSelectedIndex > 0 Then
                Dim theText As String = Me.listViewAutoSay.SelectedItems.Item(0).SubItems(0).Text
                ' For a row at index 2, the copy goes in at 1 and the original moves to 3. The
                ' original is then removed at 3 and the copy at 1 is selected.
                Me.listViewAutoSay.Items.Insert(theSelectedIndex - 1, theText)
                Me.listViewAutoSay.Items.RemoveAt(theSelectedIndex + 1)
                Me.listViewAutoSay.Items(theSelectedIndex - 1).Selected = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves one selected row down with the same copy-and-remove method as the Up button.
    ''' </summary>
    Private Sub buttonAutoSayDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAutoSayDown.Click
        If Me.listViewAutoSay.SelectedItems.Count = 1 And Me.listViewAutoSay.Items.Count > 1 Then
            Dim theSelectedIndex As Integer = Me.listViewAutoSay.SelectedItems.Item(0).Index
            If theSelectedIndex < Me.listViewAutoSay.Items.Count - 1 Then
                Dim theText As String = Me.listViewAutoSay.SelectedItems.Item(0).SubItems(0).Text
                ' For a row at index 1 in a list of four, the copy goes in at 3, after the next
                ' row. Removing the original at 1 shifts the copy to 2, which is theSelectedIndex
                ' + 1, and that row is selected.
                Me.listViewAutoSay.Items.Insert(theSelectedIndex + 2, theText)
                Me.listViewAutoSay.Items.RemoveAt(theSelectedIndex)
                Me.listViewAutoSay.Items(theSelectedIndex + 1).Selected = True
            End If
        End If
    End Sub
    Private Sub buttonAutoSaySaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAutoSaySaveSettings.Click
        ' The list is rebuilt inside lockAutoSay, so no other user of autoSayObject sees it
        ' half-filled.
        SyncLock lockAutoSay
            autoSayObject.Clear()
            ' Convert.ToInt32 throws on empty or non-numeric text. That happens after Clear, and
            ' SyncLock releases the lock as the exception leaves it, so saveSettingsToXML is not
            ' reached. Every item is given this same interval.
            Dim anAutoSayInterval As Long = Convert.ToInt32(Me.textBoxAutoSayInterval.Text)
            For i As Int16 = 0 To Me.listViewAutoSay.Items.Count - 1
                autoSayObject.AddAutoSayItem(Me.listViewAutoSay.Items(i).SubItems(0).Text, anAutoSayInterval)
            Next
            AutoSay.autoSayIsEnabled = Me.checkBoxAutoSayEnabled.Checked
            autoSayObject.AutoSayDelay = Convert.ToInt32(Me.textBoxAutoSayWait.Text)
            autoSayObject.AutoSayInterval = anAutoSayInterval
        End SyncLock
        ' Writing the XML happens after the lock is released, so the file write does not hold up
        ' other users of lockAutoSay.
        saveSettingsToXML()
    End Sub
    Private Sub checkBoxAntiLagEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxAntiLagEnabled.Click
        ' Runs only on a user click. The fixed value written here raises
        ' textBoxAntiLag_TextChanged, which sets the checkbox again to the same state.
        If Me.checkBoxAntiLagEnabled.Checked Then
            Me.textBoxAntiLag.Text = 250
        Else
            Me.textBoxAntiLag.Text = 0
        End If
    End Sub
    Private Sub tabControlMainWindow_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabControlMainWindow.SelectedIndexChanged
        ' Both tab changes ask for the same mainWindowFormUpdate mode as the ban and admin edits,
        ' so the newly shown page is redrawn.
        Me.mainWindowFormUpdate(2)
    End Sub
    Private Sub tabControlLog_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabControlLog.SelectedIndexChanged
        Me.mainWindowFormUpdate(2)
    End Sub
    Private Sub buttonVisitCryMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonVisitCryMod.Click
        ' Opens the fixed web page with the shell's default handler.
        Process.Start("http://www.crymod.com/thread.php?threadid=17684&goto=lastpost")
    End Sub
    Private Sub buttonVisitDalvivik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonVisitDalvivik.Click
        Process.Start("http://www.project-blog.example/")
    End Sub
    ''' <summary>
    ''' Opens a modeless ban window with no ban object, marked as new and empty, so the window
    ''' starts from blank fields.
    ''' </summary>
    Private Sub buttonAddBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAddBan.Click
        Dim aNewBanWindow As New banWindow
        aNewBanWindow.theCustomBan = Nothing
        aNewBanWindow.isNewBan = True
        aNewBanWindow.isEmptyBan = True
        aNewBanWindow.Show()
    End Sub
    Private Sub buttonEditBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonEditBan.Click
        editBan()
    End Sub
    ''' <summary>
    ''' Deletes every selected ban. On a connected server that reports a version above zero, each
    ''' delete is sent to the server. Otherwise each ban is removed from the local listBans.
    ''' </summary>
    Private Sub buttonDeleteBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDeleteBan.Click
        If Me.listViewBans.SelectedItems.Count > 0 And Me.listViewBans.Items.Count > 0 Then
            Dim anErrorMsg As String = ""
            SyncLock lockBanList
                Dim thebanidinterface As CustomBan = Nothing
                Dim aDel As Boolean = False
                For i As Int32 = Me.listViewBans.SelectedItems.Count - 1 To 0 Step -1
                    ' Column 6 of the ban list holds the ban ID, as in editBan, so a search or
                    ' sort that reorders the rows still finds the selected ban.
                    thebanidinterface = listBans.getBanByID(Me.listViewBans.SelectedItems.Item(i).SubItems(6).Text)
                    aDel = False
                    ' On the server path aDel becomes True whether or not the server answered
                    ' RCONNECT:OK, so that ban is never removed locally here. Failed answers are
                    ' gathered in anErrorMsg, one per line.
                    If rconnectServerVersion > 0 And isConnected Then
                        If Not thebanidinterface Is Nothing Then
                            Dim anErrorCheck As String = sendCommandToQueue("RCONNECT:DELETEPERMABAN " & thebanidinterface.UID.ToString())
                            If anErrorCheck <> "RCONNECT:OK" Then
                                anErrorMsg = anErrorMsg & anErrorCheck & ControlChars.CrLf
                            Else
                                updateConnectionStatusLog("PERMABAN DELETED FROM SERVER: '" & thebanidinterface.Title & "' ID# " & thebanidinterface.UID.ToString())
                            End If
                            aDel = True
                        End If
                    End If
                    ' A row whose ID no longer matches a ban (getBanByID gives Nothing) is skipped
                    ' on both paths.
                    If Not thebanidinterface Is Nothing And Not aDel Then
                        listBans.removeBan(thebanidinterface)
                    End If
                Next
            End SyncLock
            ' The message box is shown only after the lock is released, so the modal dialog does
            ' not block other threads waiting on lockBanList.
            If anErrorMsg <> "" Then
                MsgBox("Error occured: " & anErrorMsg)
            End If
            ' The ban file is saved and the view redrawn even when some server deletes failed.
            saveBansToXML()
            Me.mainWindowFormUpdate(2)
        End If
    End Sub
    ''' <summary>
    ''' Shared by the Edit button and the double-click. It acts only when exactly one row is
    ''' selected, and opens a modeless window on the ban whose ID is in column 6. The lookup result
    ''' goes to the window as it is.
    ''' </summary>
    Private Sub editBan()
        If Me.listViewBans.SelectedItems.Count = 1 And Me.listViewBans.Items.Count > 0 Then
            Dim theCustomBan As CustomBan = listBans.getBanByID(Me.listViewBans.SelectedItems.Item(0).SubItems(6).Text)
            Dim aBanWindow As New banWindow
            aBanWindow.theCustomBan = theCustomBan
            aBanWindow.isNewBan = False
            aBanWindow.isEmptyBan = False
            aBanWindow.Show()
        End If
    End Sub
    Private Sub buttonSaveBanSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSaveBanSettings.Click
        saveBansToXML()
    End Sub
    Private Sub listViewBans_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles listViewBans.MouseDoubleClick
        editBan()
    End Sub
    Private Sub buttonBansRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBansRefresh.Click
        ' Rebuilds the ban tab. Pressing Enter in the search box triggers the same refresh through
        ' PerformClick.
        Me.refreshGUIBanTab(4)
    End Sub
    Private Sub textBoxBansSearch_EnterPressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textBoxBansSearch.KeyUp
        If e.KeyCode = Keys.Enter And Me.textBoxBansSearch.Enabled Then
            Me.buttonBansRefresh.PerformClick()
        End If
    End Sub
    Private Sub buttonBanDownloadNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBanDownloadNow.Click
        ' A URL shorter than eight characters counts as not entered, so the download is not
        ' offered.
        If AutomaticBanDownloadURL.Length < 8 Then
            MsgBox("No ban URL entered!", MsgBoxStyle.Critical)
        Else
            Dim aMsgBoxAns As MsgBoxResult = MsgBox("Download bans from: " & ControlChars.CrLf & ControlChars.CrLf & AutomaticBanDownloadURL & ControlChars.CrLf & ControlChars.CrLf & "Do you want to continue?", MsgBoxStyle.OkCancel, "Rconnect: Download bans")
            If aMsgBoxAns = MsgBoxResult.Ok Then
                ' downloadBans returns three kinds of result: a positive number is the count of
                ' imported bans, a negative number means failure, and zero means the download ran
                ' but added nothing.
                Dim anImportedBansCount As Integer = downloadBans()
                If anImportedBansCount > 0 Then
                    MsgBox("Success. " & anImportedBansCount.ToString & " bans imported", MsgBoxStyle.Information)
                ElseIf anImportedBansCount < 0 Then
                    MsgBox("Download failed", MsgBoxStyle.Critical)
                Else
                    MsgBox("No bans were imported", MsgBoxStyle.Information)
                End If
            End If
        End If
    End Sub
    Private Sub textBoxAllowedConnectTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxAllowedConnectTime.TextChanged
        ' Any nonzero allowed connect time ticks the slow-connect checkbox. Empty or non-numeric
        ' text counts as zero.
        Me.checkBoxSlowConnect.Checked = Not Val(Me.textBoxAllowedConnectTime.Text) = 0
    End Sub
    ''' <summary>
    ''' Only a user click gets here. The fixed value written into the text box raises its
    ''' TextChanged handler, which agrees with the new checkbox state.
    ''' </summary>
    Private Sub checkBoxSlowConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxSlowConnect.Click
        If Me.checkBoxSlowConnect.Checked Then
            Me.textBoxAllowedConnectTime.Text = "180"
        Else
            Me.textBoxAllowedConnectTime.Text = "0"
        End If
    End Sub
    Private Sub timerGUIRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerGUIRefresh.Tick
        ' Runs on every timer tick. The two buttons are enabled only while connected.
        mainWindowFormUpdate(3)
        If isConnected Then
            ' Each Enabled property is written only when it differs from the wanted state, so an
            ' unchanged tick touches no control.
            If Not Me.buttonChangeTimeLimit.Enabled Then
                Me.buttonChangeTimeLimit.Enabled = True
            End If
            If Not Me.buttonRestartRound.Enabled Then
                Me.buttonRestartRound.Enabled = True
            End If
        Else
            If Me.buttonChangeTimeLimit.Enabled Then
                Me.buttonChangeTimeLimit.Enabled = False
            End If
            If Me.buttonRestartRound.Enabled Then
                Me.buttonRestartRound.Enabled = False
            End If
        End If
    End Sub
    Private Sub checkBoxCustomBanSystemActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxActiveBanSystem.Click
        ' Turning the ban system on also turns the server monitor on, both the checkbox and the
        ' isActiveServerMonitor flag. Unticking the ban system leaves the monitor as it was.
        If Not isActiveServerMonitor And Me.checkBoxActiveBanSystem.Checked Then
            Me.checkBoxActiveServerMonitor.Checked = True
            isActiveServerMonitor = True
        End If
    End Sub
    Private Sub buttonDisconnectAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAdminDisconnect.Click
        If Me.listViewAdmins.SelectedItems.Count > 0 Then
            If MsgBox("Disconnect admin(s) from server?", MsgBoxStyle.OkCancel, "Rconnect - Disconnect admin(s)?") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            ' Each selected row is looked up by the username in column 0 under lockAdminList. Only
            ' admins that are connected get IsDisconnect set. Nothing in this handler closes a
            ' connection itself.
            For Each theListItem As ListViewItem In Me.listViewAdmins.SelectedItems
                Dim aSelectedAdmin As String = theListItem.SubItems(0).Text
                If aSelectedAdmin <> "" Then
                    ' The lock is taken once per row rather than around the whole loop.
                    SyncLock lockAdminList
                        Dim anAdmin As Admin = listAdmins.GetAdminByUsername(aSelectedAdmin)
                        If anAdmin IsNot Nothing Then
                            If anAdmin.IsConnected Then
                                anAdmin.IsDisconnect = True
                            End If
                        End If
                    End SyncLock
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Marks each selected admin for deletion through MarkDelete instead of removing it from
    ''' listAdmins. Names that no longer match an admin are skipped.
    ''' </summary>
    Private Sub buttonDeleteAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDeleteAdmin.Click
        If Me.listViewAdmins.SelectedItems.Count > 0 Then
            If MsgBox("Delete admin(s)?", MsgBoxStyle.OkCancel, "Rconnect - Delete admin(s)?") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            Dim managedAtLeastOne As Boolean = False
            For Each theListItem As ListViewItem In Me.listViewAdmins.SelectedItems
                Dim aSelectedAdmin As String = theListItem.SubItems(0).Text
                If aSelectedAdmin <> "" Then
                    SyncLock lockAdminList
                        Dim anAdmin As Admin = listAdmins.GetAdminByUsername(aSelectedAdmin)
                        If anAdmin IsNot Nothing Then
                            anAdmin.MarkDelete()
                            managedAtLeastOne = True
                        End If
                    End SyncLock
                End If
            Next
            ' The admin file is written only if at least one admin was marked. The view is redrawn
            ' either way.
            If managedAtLeastOne Then
                saveAdminsToXML()
            End If
            Me.mainWindowFormUpdate(2)
        End If
    End Sub
    Private Sub buttonAddAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAddAdmin.Click
        Dim aNewAdminWindow As New AdminWindow
        aNewAdminWindow.Show()
    End Sub
    ''' <summary>
    ''' Opens an AdminWindow on the admin named in column 0 of the single selected row. The lookup
    ''' result, which may be Nothing, is handed to the window as it is.
    ''' </summary>
    Private Sub listViewAdmins_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listViewAdmins.DoubleClick
        If Me.listViewAdmins.SelectedItems.Count = 1 Then
            Dim aSelectedAdmin As String = Me.listViewAdmins.SelectedItems.Item(0).SubItems(0).Text.ToString()
            Dim theAdmin As Admin = listAdmins.GetAdminByUsername(aSelectedAdmin)
            Dim anAdminWindow As New AdminWindow
            anAdminWindow.theAdmin = theAdmin
            anAdminWindow.Show()
        End If
    End Sub
    Private Sub comboBoxServerGameMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboBoxServerGameMode.SelectedIndexChanged
        If isConnected Then
            Dim anErrorCheck As String
            ' Index 0 and index 1 each send a fixed set of four console variable assignments. Any
            ' other index sends nothing, and nothing is sent while disconnected.
            If comboBoxServerGameMode.SelectedIndex = 0 Then
                anErrorCheck = sendCommandToQueue("g_suitArmorHealthValue = 0")
                anErrorCheck = sendCommandToQueue("g_suitSpeedMultMultiplayer = 0")
                anErrorCheck = sendCommandToQueue("cl_strengthscale = 0")
                anErrorCheck = sendCommandToQueue("g_suitCloakEnergyDrainAdjuster = 1000")
            ElseIf comboBoxServerGameMode.SelectedIndex = 1 Then
                anErrorCheck = sendCommandToQueue("g_suitArmorHealthValue = 100")
                anErrorCheck = sendCommandToQueue("g_suitSpeedMultMultiplayer = 0.35")
                anErrorCheck = sendCommandToQueue("cl_strengthscale = 1")
                anErrorCheck = sendCommandToQueue("g_suitCloakEnergyDrainAdjuster = 1")
            End If
        End If
    End Sub
    Private Sub checkBoxGUIRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxGUIRefresh.Click
        If Me.checkBoxGUIRefresh.Checked Then
            ' As with the other checkbox pairs, writing the text raises the TextChanged handler
            ' below, which resets the checkbox to agree with it.
            Me.textBoxGUIAutoRefreshInterval.Text = 3
        Else
            Me.textBoxGUIAutoRefreshInterval.Text = 0
        End If
    End Sub
    Private Sub textBoxGUIAutoRefreshInterval_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxGUIAutoRefreshInterval.TextChanged
        ' Unlike the anti-lag and connect-time boxes, only a value above zero counts as on here. A
        ' negative or non-numeric interval unticks the box.
        Me.checkBoxGUIRefresh.Checked = Val(Me.textBoxGUIAutoRefreshInterval.Text) > 0
    End Sub
    Private Sub comboBoxRconMasterAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboBoxRconMasterAddress.TextChanged
    End Sub
    Private Sub textBoxRconnectPort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBoxRconnectPort.TextChanged
    End Sub
    Private Sub textBoxRconnectProxyMaxConnections_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub buttonLogFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonLogFileBrowse.Click
        Dim theOpenFileDialog As New OpenFileDialog
        ' The dialog opens in the current log file's folder when that file exists, and otherwise
        ' in the Program Files folder.
        If System.IO.File.Exists(theLogFileLocation) Then
            theOpenFileDialog.InitialDirectory = System.IO.Directory.GetParent(theLogFileLocation).ToString()
        Else
            theOpenFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        End If
        ' DefaultExt adds .log to a typed name that has no extension.
        theOpenFileDialog.DefaultExt = "log"
        theOpenFileDialog.ShowDialog()
        ' The dialog's result is not checked. Cancelling leaves FileName empty, so the text box
        ' keeps its old path.
        If theOpenFileDialog.FileName <> "" Then
            Me.textBoxLogFileLocation.Text = theOpenFileDialog.FileName
        End If
        theOpenFileDialog.Dispose()
        ' Only the text box changes here. theLogFileLocation itself is set when the log settings
        ' are saved.
        mainWindowFormUpdate(1)
    End Sub
    Private Sub textBoxCrysisServerSay_EnterPressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textBoxCrysisServerSay.KeyUp
        ' Enter presses the send button only while that button is enabled, so Enter follows the
        ' same rules as clicking.
        If e.KeyCode = Keys.Enter And Me.buttonCrysisServerSendSay.Enabled Then
            Me.buttonCrysisServerSendSay.PerformClick()
        End If
    End Sub
    Private Sub textBoxSendCommand_EnterPressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textBoxSendCommand.KeyUp
        If e.KeyCode = Keys.Enter And Me.buttonSendCommand.Enabled Then
            Me.buttonSendCommand.PerformClick()
        End If
    End Sub
    Private Sub buttonSaveLogSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSaveLogSettings.Click
        ' With On Error Resume Next, a statement that fails is skipped and the rest still run. For
        ' example, non-numeric text in textBoxDailyUsersRemoveOver leaves
        ' dailyUsersRemoveOverHours at its old value.
        On Error Resume Next
        ' The stored flag is compared before it is overwritten below, so the disk log is started
        ' or stopped only when the checkbox actually changed.
        If connectionLogSaveToDisk <> Me.checkBoxSaveConnectionLogToDisk.Checked Then
            If Me.checkBoxSaveConnectionLogToDisk.Checked Then
                startDiskConnectionLog()
            Else
                stopDiskConnectionLog()
            End If
        End If
        keepConnectionLog = Me.checkBoxKeepConnectionLog.Checked
        connectionLogSaveToDisk = Me.checkBoxSaveConnectionLogToDisk.Checked
        LogUserConnects = Me.checkBoxLogPlayerConnects.Checked
        LogUserDisconnects = Me.checkBoxLogPlayerDisconnects.Checked
        LogUserRename = Me.checkBoxLogPlayerRename.Checked

        isKeepInGameChatLog = Me.checkBoxKeepInGameChatLog.Checked
        isSaveInGameChatLogToDisk = Me.checkBoxSaveInGameChatLogToDisk.Checked
        LogInGamePlayerChat = Me.checkBoxLogInGamePlayerChat.Checked
        LogInGameServerMessages = Me.checkBoxLogInGameServerMessages.Checked

        dailyUsersIsEnabled = Me.checkBoxKeepDailyUsersLog.Checked
        dailyUsersSaveToDisk = Me.checkBoxSaveDailyUsersToDisk.Checked
        dailyUsersRemoveOverHours = Me.textBoxDailyUsersRemoveOver.Text
        dailyUsersRemoveConnectingUsers = Me.checkBoxSaveDailyUsersRemoveConnectingUsers.Checked

        theLogFileLocation = Me.textBoxLogFileLocation.Text

        ChatAdminCommandsActive = Me.checkBoxInGameChatAdminMode.Checked

        ' Normal error handling is restored before saving, so a failure in saveSettingsToXML is
        ' raised instead of being skipped.
        On Error GoTo 0
        saveSettingsToXML()
    End Sub
    Private Sub buttonClearDailyUserList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClearDailyUserList.Click
        listDailyUsers.Clear()
    End Sub
    Private Sub buttonPermaBanDailyUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonPermaBanDailyUser.Click
        ' Builds a new ban from the selected daily user. Columns 0 to 3 give the username, IP,
        ' domain and profile ID, and the ban window opens modally.
        If Me.listViewDailyUsers.SelectedItems.Count = 1 And Me.listViewDailyUsers.Items.Count > 0 Then
            Dim theNewCustomBan As New CustomBan
            theNewCustomBan.UserName = Me.listViewDailyUsers.SelectedItems.Item(0).SubItems(0).Text
            theNewCustomBan.IP = Me.listViewDailyUsers.SelectedItems.Item(0).SubItems(1).Text
            theNewCustomBan.Domain = Me.listViewDailyUsers.SelectedItems.Item(0).SubItems(2).Text
            ' Any exception while reading or assigning the profile ID is swallowed. The window
            ' still opens with the first three fields filled.
            Try
                theNewCustomBan.ProfileID = Me.listViewDailyUsers.SelectedItems.Item(0).SubItems(3).Text
            Catch ex As Exception
            End Try
            Dim aNewBanWindow As New banWindow
            aNewBanWindow.theCustomBan = theNewCustomBan
            aNewBanWindow.isNewBan = True
            aNewBanWindow.isEmptyBan = False
            aNewBanWindow.ShowDialog()
        End If
    End Sub
    Private Sub buttonNameDailyUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonNameDailyUser.Click
        If Me.listViewDailyUsers.SelectedItems.Count = 1 And Me.listViewDailyUsers.Items.Count > 0 Then
            ' Looks up the daily user by the name in column 0 and hands it to a modal naming
            ' window, marked as a new name.
            Dim theDailyUser As DailyUser = listDailyUsers.GetUserNameByUserName(Me.listViewDailyUsers.SelectedItems.Item(0).SubItems(0).Text)
            Dim aNewUserNameWindow As New UserNameWindow(theDailyUser)
            aNewUserNameWindow.isNewName = True
            aNewUserNameWindow.ShowDialog()
        End If
    End Sub
    Private Sub buttonCopyDailyUsersToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCopyDailyUsersToClipboard.Click
        ' Builds tab-separated text: one header line of column titles, then one line per row, each
        ' ending in CRLF. Every row must have at least as many subitems as the view has columns.
        If Me.listViewDailyUsers.Items.Count > 0 Then
            Dim anOutputString As String = ""
            For colCount As Int16 = 0 To Me.listViewDailyUsers.Columns.Count - 1
                anOutputString = anOutputString & Me.listViewDailyUsers.Columns(colCount).Text
                If colCount < Me.listViewDailyUsers.Columns.Count Then
                    anOutputString = anOutputString & ControlChars.Tab
                End If
            Next
            anOutputString = anOutputString & ControlChars.CrLf
            For Each theCurrentItem As ListViewItem In Me.listViewDailyUsers.Items
                For colCount As Int16 = 0 To Me.listViewDailyUsers.Columns.Count - 1
                    anOutputString = anOutputString & theCurrentItem.SubItems(colCount).Text
                    If colCount < Me.listViewDailyUsers.Columns.Count Then
                        anOutputString = anOutputString & ControlChars.Tab
                    End If
                Next
                anOutputString = anOutputString & ControlChars.CrLf
            Next
            ' SetDataObject with a plain string puts it on the clipboard as text.
            Windows.Forms.Clipboard.SetDataObject(anOutputString)
        Else
            MsgBox("List empty: nothing to copy to clipboard!")
        End If
    End Sub
    Private Sub buttonConfigEditorLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonConfigEditorLoadFile.Click
        ' The file path is theServerRootDirectory, a backslash and the name typed or chosen in the
        ' drop-down. The Load and Save handlers both use this same path.
        If Me.comboBoxConfigFileEditorFile.Text = "" Then
            MsgBox("Error: please choose or enter a filename in the dropdown box first")
        Else
            Me.TextBoxConfigEditor.Text = loadASCIIDiskFileIntoString(theServerRootDirectory & "\" & Me.comboBoxConfigFileEditorFile.Text)
        End If
    End Sub
    Private Sub buttonConfigEditorSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonConfigEditorSaveFile.Click
        If Me.comboBoxConfigFileEditorFile.Text = "" Then
            MsgBox("Error: please choose or enter a filename in the dropdown box first")
        Else
            ' Writes the whole editor text back to the same path that Load reads, using the ASCII
            ' helper.
            saveStringToASCIIDiskFile(theServerRootDirectory & "\" & Me.comboBoxConfigFileEditorFile.Text, Me.TextBoxConfigEditor.Text)
        End If
    End Sub
    Private Sub buttonSaveRconnectProxyDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSaveRconnectProxyDetails.Click
        rconnectMasterAddress = Me.comboBoxRconMasterAddress.Text
        ' CInt throws on empty or non-numeric port text. In that case rconnectMasterPort keeps its
        ' old value and nothing is saved, although rconnectMasterAddress has already been updated.
        rconnectMasterPort = CInt(Me.textBoxRconnectPort.Text)
        saveSettingsToXML()
    End Sub
    Private Sub buttonLocateServerRootDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonLocateServerRootDirectory.Click
        Dim aFolderBrowserDialog As New FolderBrowserDialog
        aFolderBrowserDialog.ShowNewFolderButton = True
        aFolderBrowserDialog.Description = "Select the Crysis Server root directory:"
        ' The browser starts at the folder already typed in only if that folder exists.
        If Me.textBoxServerRootDirectory.Text <> "" Then
            If System.IO.Directory.Exists(Me.textBoxServerRootDirectory.Text) Then
                aFolderBrowserDialog.SelectedPath = Me.textBoxServerRootDirectory.Text
            End If
        End If
        aFolderBrowserDialog.ShowDialog()
        ' Only the text box is updated. The config editor and map rotation loaders read
        ' theServerRootDirectory, not this text box.
        If aFolderBrowserDialog.SelectedPath <> "" Then
            Me.textBoxServerRootDirectory.Text = aFolderBrowserDialog.SelectedPath
        End If
        aFolderBrowserDialog.Dispose()
    End Sub
    Private Sub buttonLoadMapRotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonLoadMapRotation.Click
        ' Loads levelrotation.xml from the server root folder into the map rotation editor as
        ' plain text.
        Me.textBoxMapRotationEditor.Text = loadASCIIDiskFileIntoString(theServerRootDirectory & "\levelrotation.xml")
    End Sub
End Class
