' Runs the main form's lifecycle and tray icon. On load it reads the stored XML data, starts the
' log and monitor threads, and switches on optional features. On close it asks for confirmation if
' set, disconnects, waits a short time for listener threads, then saves the data back. On resize
' it stretches or moves each control by the change in window size, measured against
' lastWindowWidth and lastWindowHeight kept between calls. Several toggles here flip a boolean, so
' callers that want a feature on clear its flag first.
Imports System.Threading
Imports System.Text.Encoding
Imports System.Runtime.InteropServices
Imports System.Web
Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by every instance of the form and starts at 0.
    ''' </summary>
    Public Shared BanListLastRefreshed As Long = 0

    Private Sub mainWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "MPRconnect " & rconnectVersion.ToString & " [Disconnected]"

        ' The five XML loads run before any thread starts or toggle runs, so everything below sees
        ' the loaded data.
        loadSettingsFromXML()
        loadAdminsFromXML()
        loadBansFromXML()
        loadDailyUsersFromXML()
        loadUserNamesFromXML()

        mainWindowFormUpdate(1)
        setGUITimerRefresh()
        buttonCustomUserButton.Text = customUserButtonText
        ' The custom user button is shown only when its text is not empty.
        buttonCustomUserButton.Visible = (customUserButtonText <> "")

        ' A thread made with New Thread is a foreground thread by default, so these threads keep
        ' the process alive until they return.
        Dim theConnectionLogThread As New Thread(AddressOf connectionLogThread)
        theConnectionLogThread.Start()

        Dim theServerLogThread As New Thread(AddressOf serverLogThread)
        theServerLogThread.Start()

        If connectionLogSaveToDisk = True Then
            startDiskConnectionLog()
        End If

        updateConnectionStatusLog("Rconnect " & rconnectVersion & " started")

        Dim theServerMonitorThread As New Thread(AddressOf serverMonitorThread)
        theServerMonitorThread.Start()

        If isSystemTrayIconEnabled = True Then
            ' toggleSystemTrayIcon inverts the flag, so clearing it first makes the toggle set it
            ' back to True and show the icon. The same pattern is used for the listener threads
            ' and the web server below.
            isSystemTrayIconEnabled = False 'Hack so the toggleSystemTrayIcon function doesnt invert the setting
            toggleSystemTrayIcon()
        End If

        If isRconnectMasterServerEnabled = True Then
            isRconnectMasterServerEnabled = False 'Hack so the toggleListenerThreads function doesnt invert the setting
            toggleListenerThreads()
        End If

        autostartDedicatedServer()

        ' The server connection is opened here only when the auto-connect flag is set. Otherwise
        ' it waits for the user.
        If isAutoConnectCryServOnStartup = True Then
            toggleConnectToServer()
        End If

        If webServerIsEnabled = True Then
            webServerIsEnabled = False 'Set this to false so webServerToggle() doesnt invert the setting and shut it down!
            WebServerToggle()
        End If

        mainWindowFormUpdate(3)
    End Sub
    Private Sub mainWindow_Close(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' isAppClosing stops a second FormClosing event from repeating the shutdown once it has
        ' been decided.
        If isAppClosing = False Then
            If isAskBeforeClosingRconnect = False Then
                isAppClosing = True
            Else
                If MsgBox("Close Rconnect?", MsgBoxStyle.OkCancel, "Rconnect - Close?") = MsgBoxResult.Cancel Then
                    ' Cancelling leaves isAppClosing False, so the form stays open and a later
                    ' close asks again.
                    e.Cancel = True
                Else
                    isAppClosing = True
                End If
            End If

            If isAppClosing = True Then
                doServerDisconnect()

                Dim StartTickTime As Long
                StartTickTime = Now.Ticks
                ' The loop waits only while still connected and at least one listener thread is
                ' active, and never longer than 20 seconds. Ticks are 100 ns, so 200,000,000
                ' elapsed ticks divided by TicksPerSecond (10,000,000) gives 20 and ends the loop.
                ' Sleep blocks the UI thread during the wait.
                Do While (isConnected = True And activeRconnectListenerThreads > 0) And ((Now.Ticks - StartTickTime) / TimeSpan.TicksPerSecond) < 20
                    Thread.Sleep(1)
                Loop

                ' The tray icon is hidden explicitly before the form goes away.
                notifyIconRconnect.Visible = False
                saveSettingsToXML()
                saveAdminsToXML()
                saveDailyUsersToXML()
                saveBansToXML()
                saveUserNamesToXML()

                ' Settings are saved above before this toggle flips webServerIsEnabled to False
                ' and stops the server.
                If webServerIsEnabled = True Then
                    WebServerToggle()
                End If
            End If
        End If
    End Sub
    Private Sub mainWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        performWindowResize()
    End Sub
    ''' <summary>
    ''' Works out the signed change in width and height since the last applied resize, then adds it
    ''' to the size or position of each control.
    ''' </summary>
    Private Sub performWindowResize()
        'Initialise some vars
        Dim currentWindowWidth As Int16 = Me.Width
        Dim currentWindowHeight As Int16 = Me.Height
        Dim xSize As Int16
        Dim ySize As Int16
        ' For a numeric variable, Nothing compares equal to 0. On the first call the stored size
        ' is seeded with the current size, so the change is zero.
        If lastWindowWidth = Nothing Then
            lastWindowWidth = currentWindowWidth
        End If
        If lastWindowHeight = Nothing Then
            lastWindowHeight = currentWindowHeight
        End If
        xSize = 0
        ySize = 0
        'Calculate how big the change is on both the X and Y axis'
        If lastWindowWidth - currentWindowWidth < 0 Then
            xSize = -(lastWindowWidth - currentWindowWidth)
        Else
            xSize = currentWindowWidth - lastWindowWidth
        End If
        If lastWindowHeight - currentWindowHeight < 0 Then
            ySize = -(lastWindowHeight - currentWindowHeight)
        Else
            ySize = currentWindowHeight - lastWindowHeight
        End If
        'Work out the best way to resize the form
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        ' If widening the tab control would push its right edge past the form, nothing is applied
        ' or stored. For example, left 10, width 780, xSize 20 gives 810 > 800. The skipped change
        ' then adds to the next call's delta.
        If ((tabControlMainWindow.Width + tabControlMainWindow.Left) + xSize) > Me.Width Then
            Exit Sub
        End If

        'Resize them all
        'Remember the current width and height of the main window
        lastWindowWidth = currentWindowWidth
        lastWindowHeight = currentWindowHeight

        'Resize the main tab control
        tabControlMainWindow.Width += xSize
        tabControlMainWindow.Height += ySize

        buttonLockWindow.Left += xSize

        textBoxMainServerDetails.Width += xSize

        textboxConnectionStatus.Width += xSize

        labelWarningSaveSettings.Left += xSize
        labelWarningSaveSettings.Top += ySize

        'Resize the tab for control
        listViewUsers.Width += xSize
        listViewUsers.Height += ySize

        ' These buttons sit below the user list, so they only move down with it.
        buttonUserKick.Top += ySize
        buttonUserBan.Top += ySize

        buttonUsersCopyDetails.Top += ySize
        buttonUsersCopyDetails.Left += xSize

        buttonRefreshUsers.Top += ySize
        buttonRefreshUsers.Left += xSize

        buttonPermaBan.Top += ySize
        buttonPunkbusterBan.Top += ySize

        buttonCustomUserButton.Left += xSize
        buttonCustomUserButton.Top += ySize

        ComboBoxCustomUser.Top += ySize

        TextBoxCustomUser.Top += ySize
        TextBoxCustomUser.Width += xSize

        buttonPenaltyBox.Top += ySize

        'Resize the connection log tab control
        textBoxConnectionLog.Width += xSize
        textBoxConnectionLog.Height += ySize
        buttonClearConnectionLog.Top += ySize

        'Resize the send crysis server command tab control
        textBoxSendCommand.Top += ySize
        textBoxSendCommand.Width += xSize
        buttonSendCommand.Top += ySize
        buttonSendCommand.Left += xSize

        'Resize the log tabs control
        tabControlLog.Width += xSize
        tabControlLog.Height += ySize

        textBoxInGameChat.Width += xSize
        textBoxInGameChat.Height += ySize

        labelServerSay.Top += ySize
        textBoxCrysisServerSay.Width += xSize
        textBoxCrysisServerSay.Top += ySize
        buttonCrysisServerSendSay.Left += xSize
        buttonCrysisServerSendSay.Top += ySize

        buttonSaveLogSettings.Left += xSize
        buttonSaveLogSettings.Top += ySize

        listViewDailyUsers.Width += xSize
        listViewDailyUsers.Height += ySize
        buttonClearDailyUserList.Top += ySize
        buttonClearDailyUserList.Left += xSize
        textBoxDailyUsersInfo.Top += ySize
        buttonCopyDailyUsersToClipboard.Top += ySize
        buttonCopyDailyUsersToClipboard.Left += xSize
        buttonPermaBanDailyUser.Top += ySize
        buttonNameDailyUser.Top += ySize

        TextBoxBanLog.Width += xSize
        TextBoxBanLog.Height += ySize
        ButtonBanLogClear.Top += ySize

        buttonAutoSayAdd.Top += ySize
        buttonAutoSayDelete.Top += ySize
        buttonAutoSayUp.Top += ySize
        buttonAutoSayDown.Top += ySize
        labelAutoSayInterval.Top += ySize
        labelAutoSayWait.Top += ySize
        textBoxAutoSayInterval.Top += ySize
        textBoxAutoSayWait.Top += ySize
        checkBoxAutoSayEnabled.Top += ySize
        buttonAutoSaySaveSettings.Top += ySize
        buttonAutoSaySaveSettings.Left += xSize

        listViewAutoSay.Width += xSize
        listViewAutoSay.Height += ySize

        buttonSaveServerSettings.Top += ySize
        buttonSaveServerSettings.Left += xSize

        'Resize the settings tab control
        tabControlSettings.Width += xSize
        tabControlSettings.Height += ySize
        TextBoxConfigEditor.Width += xSize
        TextBoxConfigEditor.Height += ySize
        buttonConfigEditorLoadFile.Top += ySize
        buttonConfigEditorSaveFile.Top += ySize
        comboBoxConfigFileEditorFile.Top += ySize
        comboBoxConfigFileEditorFile.Width += xSize
        buttonRefreshStatusTab.Top += ySize
        buttonRefreshStatusTab.Left += xSize

        ' The map group box widens only, so its contents shift right but not down.
        groupBoxServerStatusMap.Width += xSize
        comboBoxCrysisServerCurrMap.Width += xSize
        buttonLoadMap.Left += xSize
        buttonQueueMap.Left += xSize

        groupBoxMapRotation.Width += xSize
        groupBoxMapRotation.Height += ySize
        textBoxMapRotationEditor.Width += xSize
        textBoxMapRotationEditor.Height += ySize
        buttonLoadMapRotation.Top += ySize
        buttonSaveMapRotation.Top += ySize

        'Resize the bans tab control
        TabControlBans.Width += xSize
        TabControlBans.Height += ySize
        listViewBans.Width += xSize
        listViewBans.Height += ySize
        buttonAddBan.Top += ySize
        buttonEditBan.Top += ySize
        buttonDeleteBan.Top += ySize
        buttonSaveBanSettings.Left += xSize
        buttonSaveBanSettings.Top += ySize
        buttonBansRefresh.Left += xSize
        textBoxBansSearch.Width += xSize
        LabelBanCount.Top += ySize

        '--- Resize the admin tab control ---
        'Left list body
        listViewAdmins.Width += xSize
        listViewAdmins.Height += ySize
        buttonAddAdmin.Top += ySize
        buttonDeleteAdmin.Top += ySize

        'Right admin info
        buttonAdminDisconnect.Top += ySize
        buttonAdminDisconnect.Left += xSize
        textBoxAdminThreads.Top += ySize

        'Resize rconnect server tab
        groupBoxRconnectServer.Width += xSize
        comboBoxRconMasterAddress.Width += xSize
        labelRconnectPort.Left += xSize
        textBoxRconnectPort.Left += xSize
        checkBoxEnableRconnectMasterServer.Left += xSize
        buttonSaveRconnectProxyDetails.Left += xSize

        'Resize player names tab
        listViewPlayerNames.Width += xSize
        listViewPlayerNames.Height += ySize
        buttonPlayerNameAdd.Top += ySize
        buttonPlayerNameDelete.Top += ySize
        buttonNamesMoveUp.Top += ySize
        buttonNamesMoveDown.Top += ySize
        buttonNamesMoveTop.Top += ySize
        buttonNamesMoveBottom.Top += ySize
        buttonSaveNames.Top += ySize
        buttonSaveNames.Left += xSize

        'Resize the search bar and refresh button
        textBoxDailyUsersSearch.Width += xSize
        buttonDailyUsersSearchRefresh.Left += xSize

        'Resize the webserver tab
        buttonWebServerSaveSettings.Top += ySize
        buttonWebServerSaveSettings.Left += xSize

        'Resize the web browser tab
        TabControlWeb.Width += xSize
        TabControlWeb.Height += ySize
        WebBrowserMain.Width += xSize
        WebBrowserMain.Height += ySize
        TextBoxButtonWebBrowserURL.Width += xSize
    End Sub
    Private Sub notifyIconReconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles notifyIconRconnect.Click
        ' Clicking the tray icon hides the form if it is visible and shows it if it is hidden.
        Me.Visible = Not Me.Visible
    End Sub
    Private Sub toggleSystemTrayIcon()
        ' The state is inverted rather than set, so a caller that wants a particular state must
        ' preset the flag to the opposite, as load does.
        isSystemTrayIconEnabled = Not isSystemTrayIconEnabled

        If isSystemTrayIconEnabled = True Then
            notifyIconRconnect.Text = "Rconnect " & rconnectVersion
            ' The tray icon reuses the form's own icon, and its tooltip shows the version.
            notifyIconRconnect.Icon = Me.Icon
            notifyIconRconnect.Visible = True
        Else
            notifyIconRconnect.Visible = False
        End If

        mainWindowFormUpdate(3)
    End Sub
End Class
