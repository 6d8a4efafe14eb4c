Partial Class mainWindow
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.labelStatus = New System.Windows.Forms.Label()
        Me.textboxConnectionStatus = New System.Windows.Forms.TextBox()
        Me.buttonConnectToggle = New System.Windows.Forms.Button()
        Me.buttonLockWindow = New System.Windows.Forms.Button()
        Me.tabControlMainWindow = New System.Windows.Forms.TabControl()
        Me.tabPageServerSettings = New System.Windows.Forms.TabPage()
        Me.tabControlSettings = New System.Windows.Forms.TabControl()
        Me.tabPageCrysisServerDetails = New System.Windows.Forms.TabPage()
        Me.groupBoxServerRootDirectory = New System.Windows.Forms.GroupBox()
        Me.buttonLocateServerRootDirectory = New System.Windows.Forms.Button()
        Me.textBoxServerRootDirectory = New System.Windows.Forms.TextBox()
        Me.groupBoxCrysisServerDetails = New System.Windows.Forms.GroupBox()
        Me.labelProxyUserNameOnly = New System.Windows.Forms.Label()
        Me.textBoxHttpUserName = New System.Windows.Forms.TextBox()
        Me.labelServerAddress = New System.Windows.Forms.Label()
        Me.textBoxServerAddress = New System.Windows.Forms.TextBox()
        Me.labelServerUsername = New System.Windows.Forms.Label()
        Me.labelHttpPassword = New System.Windows.Forms.Label()
        Me.textBoxHttpPassword = New System.Windows.Forms.TextBox()
        Me.textBoxHttpPort = New System.Windows.Forms.TextBox()
        Me.labelHttpPort = New System.Windows.Forms.Label()
        Me.tabPageCrysisServerOptions = New System.Windows.Forms.TabPage()
        Me.groupBoxSayCommands = New System.Windows.Forms.GroupBox()
        Me.labelAutoSayCommand = New System.Windows.Forms.Label()
        Me.labelKickBanSayCommand = New System.Windows.Forms.Label()
        Me.textBoxSayCommandAutoSay = New System.Windows.Forms.TextBox()
        Me.labelServerSayCommand = New System.Windows.Forms.Label()
        Me.textBoxSayCommandKickBan = New System.Windows.Forms.TextBox()
        Me.textBoxSayCommandServerSay = New System.Windows.Forms.TextBox()
        Me.labelWarnTime = New System.Windows.Forms.Label()
        Me.textBoxUserWarningTime = New System.Windows.Forms.TextBox()
        Me.checkBoxActiveServerMonitor = New System.Windows.Forms.CheckBox()
        Me.checkBoxAnnounceIDOnBan = New System.Windows.Forms.CheckBox()
        Me.checkboxReconnectOnDroppedConnection = New System.Windows.Forms.CheckBox()
        Me.checkBoxLogDontKickBan = New System.Windows.Forms.CheckBox()
        Me.checkBoxAutoConnectCryServOnStartup = New System.Windows.Forms.CheckBox()
        Me.checkBoxAnnounceIDOnKick = New System.Windows.Forms.CheckBox()
        Me.labelServerPollInterval = New System.Windows.Forms.Label()
        Me.checkBoxActiveBanSystem = New System.Windows.Forms.CheckBox()
        Me.textBoxCrysisServerPollInterval = New System.Windows.Forms.TextBox()
        Me.checkBoxWarnBeforeBan = New System.Windows.Forms.CheckBox()
        Me.checkBoxWarnBeforeKick = New System.Windows.Forms.CheckBox()
        Me.checkBoxDNSLookups = New System.Windows.Forms.CheckBox()
        Me.checkBoxWarnBeforeLagKick = New System.Windows.Forms.CheckBox()
        Me.tabPageCrysisServerAutoKicks = New System.Windows.Forms.TabPage()
        Me.groupBoxSlotReservation = New System.Windows.Forms.GroupBox()
        Me.comboBoxSlotReservationKickAction = New System.Windows.Forms.ComboBox()
        Me.textBoxSlotReservationNoobName = New System.Windows.Forms.TextBox()
        Me.textBoxSlotsToKeepReserved = New System.Windows.Forms.TextBox()
        Me.labelSlotReservationKickAction = New System.Windows.Forms.Label()
        Me.labelSlotReservationNoobname = New System.Windows.Forms.Label()
        Me.labelSlotReservationKeep = New System.Windows.Forms.Label()
        Me.groupBoxAutoKicks = New System.Windows.Forms.GroupBox()
        Me.textBoxSlotHoggingKickMins = New System.Windows.Forms.TextBox()
        Me.checkBoxAutoKickSlotHog = New System.Windows.Forms.CheckBox()
        Me.checkBoxAutoKickSpoofedDNS = New System.Windows.Forms.CheckBox()
        Me.textBoxAllowedConnectTime = New System.Windows.Forms.TextBox()
        Me.checkBoxAutoKickIllegalNames = New System.Windows.Forms.CheckBox()
        Me.checkBoxSlowConnect = New System.Windows.Forms.CheckBox()
        Me.checkBoxAutoKickSpoofLAN = New System.Windows.Forms.CheckBox()
        Me.checkBoxKickSpoofLocalhost = New System.Windows.Forms.CheckBox()
        Me.tabPageCrysisServerAntiLag = New System.Windows.Forms.TabPage()
        Me.groupBoxAntiLag = New System.Windows.Forms.GroupBox()
        Me.labelAntiLagMaxSamples = New System.Windows.Forms.Label()
        Me.labelAntiLagMinSamples = New System.Windows.Forms.Label()
        Me.labelAntiLagSampleInterval = New System.Windows.Forms.Label()
        Me.textBoxAntiLagMaxSamples = New System.Windows.Forms.TextBox()
        Me.textBoxAntiLagMinSamples = New System.Windows.Forms.TextBox()
        Me.textBoxAntiLagSampleInterval = New System.Windows.Forms.TextBox()
        Me.checkBoxAntiLagEnabled = New System.Windows.Forms.CheckBox()
        Me.textBoxAntiLag = New System.Windows.Forms.TextBox()
        Me.tabPageCrysisServerAntiCrash = New System.Windows.Forms.TabPage()
        Me.groupBoxAntiCrash = New System.Windows.Forms.GroupBox()
        Me.buttonStartCrysisServerNow = New System.Windows.Forms.Button()
        Me.buttonCrysisStartLocation = New System.Windows.Forms.Button()
        Me.labelAntiCrash = New System.Windows.Forms.Label()
        Me.checkBoxAutoStartDedicatedServer = New System.Windows.Forms.CheckBox()
        Me.checkBoxIsAntiCrashEnabled = New System.Windows.Forms.CheckBox()
        Me.tabPageCrysisServerConfigEditor = New System.Windows.Forms.TabPage()
        Me.TextBoxConfigEditor = New System.Windows.Forms.TextBox()
        Me.comboBoxConfigFileEditorFile = New System.Windows.Forms.ComboBox()
        Me.buttonConfigEditorSaveFile = New System.Windows.Forms.Button()
        Me.buttonConfigEditorLoadFile = New System.Windows.Forms.Button()
        Me.tabPageCrysisServerRconnectSettings = New System.Windows.Forms.TabPage()
        Me.groupBoxCustomUserButton = New System.Windows.Forms.GroupBox()
        Me.labelCustomUserButtonHelp = New System.Windows.Forms.Label()
        Me.labelCustomUserButtonAction = New System.Windows.Forms.Label()
        Me.textBoxCustomUserButtonAction = New System.Windows.Forms.TextBox()
        Me.textBoxCustomUserButtonText = New System.Windows.Forms.TextBox()
        Me.labelCustomUserButtonText = New System.Windows.Forms.Label()
        Me.groupBoxGeneralSettings = New System.Windows.Forms.GroupBox()
        Me.checkBoxRemoveColourCodes = New System.Windows.Forms.CheckBox()
        Me.textBoxGUIAutoRefreshInterval = New System.Windows.Forms.TextBox()
        Me.checkBoxGUIRefresh = New System.Windows.Forms.CheckBox()
        Me.checkBoxShowSystemTrayIcon = New System.Windows.Forms.CheckBox()
        Me.checkBoxAskOnRconnectClose = New System.Windows.Forms.CheckBox()
        Me.buttonChangeLockWindowPassword = New System.Windows.Forms.Button()
        Me.labelWarningSaveSettings = New System.Windows.Forms.Label()
        Me.buttonSaveServerSettings = New System.Windows.Forms.Button()
        Me.tabPageUsers = New System.Windows.Forms.TabPage()
        Me.buttonPenaltyBox = New System.Windows.Forms.Button()
        Me.buttonCustomUserButton = New System.Windows.Forms.Button()
        Me.ComboBoxCustomUser = New System.Windows.Forms.ComboBox()
        Me.TextBoxCustomUser = New System.Windows.Forms.TextBox()
        Me.buttonPunkbusterBan = New System.Windows.Forms.Button()
        Me.buttonPermaBan = New System.Windows.Forms.Button()
        Me.buttonUsersCopyDetails = New System.Windows.Forms.Button()
        Me.buttonUserBan = New System.Windows.Forms.Button()
        Me.buttonUserKick = New System.Windows.Forms.Button()
        Me.buttonRefreshUsers = New System.Windows.Forms.Button()
        Me.listViewUsers = New System.Windows.Forms.ListView()
        Me.colheaderUsersUserName = New System.Windows.Forms.ColumnHeader()
        Me.colheaderUsersID = New System.Windows.Forms.ColumnHeader()
        Me.colheaderUsersAddress = New System.Windows.Forms.ColumnHeader()
        Me.colheaderUsersDomain = New System.Windows.Forms.ColumnHeader()
        Me.colheaderUsersPing = New System.Windows.Forms.ColumnHeader()
        Me.colheaderUsersState = New System.Windows.Forms.ColumnHeader()
        Me.colheaderUsersProfile = New System.Windows.Forms.ColumnHeader()
        Me.colheaderUsersConnectTime = New System.Windows.Forms.ColumnHeader()
        Me.colheaderUsersIsAdmin = New System.Windows.Forms.ColumnHeader()
        Me.contextMenuStripUsers = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.KickToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PermaBanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparatorAfterBans = New System.Windows.Forms.ToolStripSeparator()
        Me.PenaltyBoxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparatorAfterPenaltyBox = New System.Windows.Forms.ToolStripSeparator()
        Me.AwardPPCPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabPageBans = New System.Windows.Forms.TabPage()
        Me.LabelBanCount = New System.Windows.Forms.Label()
        Me.buttonSaveBanSettings = New System.Windows.Forms.Button()
        Me.buttonDeleteBan = New System.Windows.Forms.Button()
        Me.buttonEditBan = New System.Windows.Forms.Button()
        Me.buttonAddBan = New System.Windows.Forms.Button()
        Me.TabControlBans = New System.Windows.Forms.TabControl()
        Me.TabPageBanList = New System.Windows.Forms.TabPage()
        Me.comboBoxBanSearchType = New System.Windows.Forms.ComboBox()
        Me.labelBanSearch = New System.Windows.Forms.Label()
        Me.buttonBansRefresh = New System.Windows.Forms.Button()
        Me.listViewBans = New System.Windows.Forms.ListView()
        Me.colheaderBanListTitle = New System.Windows.Forms.ColumnHeader()
        Me.colheaderBanListIP = New System.Windows.Forms.ColumnHeader()
        Me.colheaderBanListDomain = New System.Windows.Forms.ColumnHeader()
        Me.colheaderBanListProfileID = New System.Windows.Forms.ColumnHeader()
        Me.colheaderBanListTimeLeft = New System.Windows.Forms.ColumnHeader()
        Me.colheaderBanListActive = New System.Windows.Forms.ColumnHeader()
        Me.colheaderBanUID = New System.Windows.Forms.ColumnHeader()
        Me.textBoxBansSearch = New System.Windows.Forms.TextBox()
        Me.TabPageBanDownload = New System.Windows.Forms.TabPage()
        Me.groupBoxAutomaticBanDownload = New System.Windows.Forms.GroupBox()
        Me.labelAutomaticBanDownloadLastUpdate = New System.Windows.Forms.Label()
        Me.labelAutoBanDownloadInterval = New System.Windows.Forms.Label()
        Me.textBoxAutomaticBanDownloadInterval = New System.Windows.Forms.TextBox()
        Me.checkBoxAutomaticBanDownloadEnabled = New System.Windows.Forms.CheckBox()
        Me.textBoxAutomaticBanDownloadURL = New System.Windows.Forms.TextBox()
        Me.buttonBanDownloadNow = New System.Windows.Forms.Button()
        Me.labelAutoBanDownloadURL = New System.Windows.Forms.Label()
        Me.tabPageAutoSay = New System.Windows.Forms.TabPage()
        Me.labelAutoSayWait = New System.Windows.Forms.Label()
        Me.labelAutoSayInterval = New System.Windows.Forms.Label()
        Me.textBoxAutoSayInterval = New System.Windows.Forms.TextBox()
        Me.buttonAutoSayDelete = New System.Windows.Forms.Button()
        Me.buttonAutoSayAdd = New System.Windows.Forms.Button()
        Me.textBoxAutoSayWait = New System.Windows.Forms.TextBox()
        Me.buttonAutoSayDown = New System.Windows.Forms.Button()
        Me.buttonAutoSayUp = New System.Windows.Forms.Button()
        Me.checkBoxAutoSayEnabled = New System.Windows.Forms.CheckBox()
        Me.buttonAutoSaySaveSettings = New System.Windows.Forms.Button()
        Me.listViewAutoSay = New System.Windows.Forms.ListView()
        Me.columnHeaderAutoSayText = New System.Windows.Forms.ColumnHeader()
        Me.tabPageAdmins = New System.Windows.Forms.TabPage()
        Me.textBoxAdminThreads = New System.Windows.Forms.TextBox()
        Me.listViewAdmins = New System.Windows.Forms.ListView()
        Me.colheaderAdminListAdminName = New System.Windows.Forms.ColumnHeader()
        Me.colheaderAdminListAddress = New System.Windows.Forms.ColumnHeader()
        Me.colheaderAdminListDomain = New System.Windows.Forms.ColumnHeader()
        Me.colheaderAdminListStatus = New System.Windows.Forms.ColumnHeader()
        Me.buttonAdminDisconnect = New System.Windows.Forms.Button()
        Me.groupBoxRconnectServer = New System.Windows.Forms.GroupBox()
        Me.buttonSaveRconnectProxyDetails = New System.Windows.Forms.Button()
        Me.checkBoxEnableRconnectMasterServer = New System.Windows.Forms.CheckBox()
        Me.comboBoxRconMasterAddress = New System.Windows.Forms.ComboBox()
        Me.textBoxRconnectPort = New System.Windows.Forms.TextBox()
        Me.labelRconnectPort = New System.Windows.Forms.Label()
        Me.labelRconnectAddress = New System.Windows.Forms.Label()
        Me.buttonAddAdmin = New System.Windows.Forms.Button()
        Me.buttonDeleteAdmin = New System.Windows.Forms.Button()
        Me.tabPageStatus = New System.Windows.Forms.TabPage()
        Me.buttonSaveMapRotation = New System.Windows.Forms.Button()
        Me.buttonLoadMapRotation = New System.Windows.Forms.Button()
        Me.groupBoxMapRotation = New System.Windows.Forms.GroupBox()
        Me.textBoxMapRotationEditor = New System.Windows.Forms.TextBox()
        Me.groupBoxServerStatusMap = New System.Windows.Forms.GroupBox()
        Me.buttonRestartRound = New System.Windows.Forms.Button()
        Me.buttonChangeTimeLimit = New System.Windows.Forms.Button()
        Me.textBoxTimeLimit = New System.Windows.Forms.TextBox()
        Me.labelTimeLimit = New System.Windows.Forms.Label()
        Me.buttonQueueMap = New System.Windows.Forms.Button()
        Me.comboBoxServerGameMode = New System.Windows.Forms.ComboBox()
        Me.buttonLoadMap = New System.Windows.Forms.Button()
        Me.comboBoxCrysisServerCurrMap = New System.Windows.Forms.ComboBox()
        Me.labelGameMode = New System.Windows.Forms.Label()
        Me.labelCrysisServerCurrMap = New System.Windows.Forms.Label()
        Me.buttonRefreshStatusTab = New System.Windows.Forms.Button()
        Me.tabPageNames = New System.Windows.Forms.TabPage()
        Me.buttonNamesMoveBottom = New System.Windows.Forms.Button()
        Me.buttonNamesMoveTop = New System.Windows.Forms.Button()
        Me.buttonNamesMoveDown = New System.Windows.Forms.Button()
        Me.buttonNamesMoveUp = New System.Windows.Forms.Button()
        Me.buttonSaveNames = New System.Windows.Forms.Button()
        Me.buttonPlayerNameDelete = New System.Windows.Forms.Button()
        Me.buttonPlayerNameAdd = New System.Windows.Forms.Button()
        Me.listViewPlayerNames = New System.Windows.Forms.ListView()
        Me.colheaderPlayerName = New System.Windows.Forms.ColumnHeader()
        Me.colHeaderPlayerProfileIDs = New System.Windows.Forms.ColumnHeader()
        Me.colHeaderPlayerAction = New System.Windows.Forms.ColumnHeader()
        Me.tabPageWeb = New System.Windows.Forms.TabPage()
        Me.TabControlWeb = New System.Windows.Forms.TabControl()
        Me.TabPageWebBrowser = New System.Windows.Forms.TabPage()
        Me.TextBoxButtonWebBrowserURL = New System.Windows.Forms.TextBox()
        Me.ButtonWebBrowserStop = New System.Windows.Forms.Button()
        Me.ButtonWebBrowserReload = New System.Windows.Forms.Button()
        Me.ButtonWebBrowserForward = New System.Windows.Forms.Button()
        Me.ButtonWebBrowserBack = New System.Windows.Forms.Button()
        Me.WebBrowserMain = New System.Windows.Forms.WebBrowser()
        Me.TabPageWebServerSettings = New System.Windows.Forms.TabPage()
        Me.buttonWebServerSaveSettings = New System.Windows.Forms.Button()
        Me.groupBoxWebServerStatus = New System.Windows.Forms.GroupBox()
        Me.buttonWebServerClearStatus = New System.Windows.Forms.Button()
        Me.labelWebServerStatus = New System.Windows.Forms.Label()
        Me.groupBoxWebServerSettings = New System.Windows.Forms.GroupBox()
        Me.textBoxWebServerMaxConnections = New System.Windows.Forms.TextBox()
        Me.checkBoxWebServerEnabled = New System.Windows.Forms.CheckBox()
        Me.buttonWebServerRootFolderBrowse = New System.Windows.Forms.Button()
        Me.comboBoxWebServerListenAddress = New System.Windows.Forms.ComboBox()
        Me.labelWebServerRootFolder = New System.Windows.Forms.Label()
        Me.labelWebserverMaxConnections = New System.Windows.Forms.Label()
        Me.labelWebServerListenPort = New System.Windows.Forms.Label()
        Me.labelWebServerListenAddress = New System.Windows.Forms.Label()
        Me.textBoxWebServerRootFolder = New System.Windows.Forms.TextBox()
        Me.textBoxWebServerListenPort = New System.Windows.Forms.TextBox()
        Me.tabPageConnectionLog = New System.Windows.Forms.TabPage()
        Me.tabControlLog = New System.Windows.Forms.TabControl()
        Me.tabPageLogMainLog = New System.Windows.Forms.TabPage()
        Me.textBoxConnectionLog = New System.Windows.Forms.TextBox()
        Me.textBoxSendCommand = New System.Windows.Forms.TextBox()
        Me.buttonSendCommand = New System.Windows.Forms.Button()
        Me.buttonClearConnectionLog = New System.Windows.Forms.Button()
        Me.tabPageLogChat = New System.Windows.Forms.TabPage()
        Me.textBoxInGameChat = New System.Windows.Forms.TextBox()
        Me.buttonCrysisServerSendSay = New System.Windows.Forms.Button()
        Me.textBoxCrysisServerSay = New System.Windows.Forms.TextBox()
        Me.labelServerSay = New System.Windows.Forms.Label()
        Me.TabPageLogBans = New System.Windows.Forms.TabPage()
        Me.ButtonBanLogClear = New System.Windows.Forms.Button()
        Me.TextBoxBanLog = New System.Windows.Forms.TextBox()
        Me.tabPageLogDailyUsers = New System.Windows.Forms.TabPage()
        Me.buttonDailyUsersSearchRefresh = New System.Windows.Forms.Button()
        Me.comboBoxDailyUsersSearchFor = New System.Windows.Forms.ComboBox()
        Me.textBoxDailyUsersSearch = New System.Windows.Forms.TextBox()
        Me.labelDailyUsersSearch = New System.Windows.Forms.Label()
        Me.buttonNameDailyUser = New System.Windows.Forms.Button()
        Me.buttonPermaBanDailyUser = New System.Windows.Forms.Button()
        Me.buttonCopyDailyUsersToClipboard = New System.Windows.Forms.Button()
        Me.buttonClearDailyUserList = New System.Windows.Forms.Button()
        Me.listViewDailyUsers = New System.Windows.Forms.ListView()
        Me.colHeaderUserHistoryUserName = New System.Windows.Forms.ColumnHeader()
        Me.colHeaderUserHistoryIP = New System.Windows.Forms.ColumnHeader()
        Me.colHeaderUserHistoryDomain = New System.Windows.Forms.ColumnHeader()
        Me.colHeaderUserHistoryProfileID = New System.Windows.Forms.ColumnHeader()
        Me.colHeaderUserHistoryLastActive = New System.Windows.Forms.ColumnHeader()
        Me.textBoxDailyUsersInfo = New System.Windows.Forms.TextBox()
        Me.tabPageLogSettings = New System.Windows.Forms.TabPage()
        Me.groupBoxServerLogFile = New System.Windows.Forms.GroupBox()
        Me.labelServerLogFile = New System.Windows.Forms.Label()
        Me.buttonLogFileBrowse = New System.Windows.Forms.Button()
        Me.textBoxLogFileLocation = New System.Windows.Forms.TextBox()
        Me.groupBoxDailyUsersOptions = New System.Windows.Forms.GroupBox()
        Me.checkBoxSaveDailyUsersRemoveConnectingUsers = New System.Windows.Forms.CheckBox()
        Me.textBoxDailyUsersRemoveOver = New System.Windows.Forms.TextBox()
        Me.checkBoxSaveDailyUsersRemoveOver = New System.Windows.Forms.CheckBox()
        Me.checkBoxSaveDailyUsersToDisk = New System.Windows.Forms.CheckBox()
        Me.checkBoxKeepDailyUsersLog = New System.Windows.Forms.CheckBox()
        Me.buttonSaveLogSettings = New System.Windows.Forms.Button()
        Me.groupBoxChatLogOptions = New System.Windows.Forms.GroupBox()
        Me.checkBoxInGameChatAdminMode = New System.Windows.Forms.CheckBox()
        Me.checkBoxLogInGameServerMessages = New System.Windows.Forms.CheckBox()
        Me.checkBoxLogInGamePlayerChat = New System.Windows.Forms.CheckBox()
        Me.checkBoxSaveInGameChatLogToDisk = New System.Windows.Forms.CheckBox()
        Me.checkBoxKeepInGameChatLog = New System.Windows.Forms.CheckBox()
        Me.groupBoxConnLogOptions = New System.Windows.Forms.GroupBox()
        Me.checkBoxLogPlayerRename = New System.Windows.Forms.CheckBox()
        Me.checkBoxLogPlayerDisconnects = New System.Windows.Forms.CheckBox()
        Me.checkBoxLogPlayerConnects = New System.Windows.Forms.CheckBox()
        Me.checkBoxSaveConnectionLogToDisk = New System.Windows.Forms.CheckBox()
        Me.checkBoxKeepConnectionLog = New System.Windows.Forms.CheckBox()
        Me.tabPageAbout = New System.Windows.Forms.TabPage()
        Me.labelUpdatedBy = New System.Windows.Forms.Label()
        Me.buttonVisitForums = New System.Windows.Forms.Button()
        Me.labelCreatedBy = New System.Windows.Forms.Label()
        Me.labelRconnectAbout = New System.Windows.Forms.Label()
        Me.buttonVisitDalvivik = New System.Windows.Forms.Button()
        Me.buttonVisitCryMod = New System.Windows.Forms.Button()
        Me.notifyIconRconnect = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.textBoxMainServerDetails = New System.Windows.Forms.TextBox()
        Me.timerGUIRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.tabControlMainWindow.SuspendLayout()
        Me.tabPageServerSettings.SuspendLayout()
        Me.tabControlSettings.SuspendLayout()
        Me.tabPageCrysisServerDetails.SuspendLayout()
        Me.groupBoxServerRootDirectory.SuspendLayout()
        Me.groupBoxCrysisServerDetails.SuspendLayout()
        Me.tabPageCrysisServerOptions.SuspendLayout()
        Me.groupBoxSayCommands.SuspendLayout()
        Me.tabPageCrysisServerAutoKicks.SuspendLayout()
        Me.groupBoxSlotReservation.SuspendLayout()
        Me.groupBoxAutoKicks.SuspendLayout()
        Me.tabPageCrysisServerAntiLag.SuspendLayout()
        Me.groupBoxAntiLag.SuspendLayout()
        Me.tabPageCrysisServerAntiCrash.SuspendLayout()
        Me.groupBoxAntiCrash.SuspendLayout()
        Me.tabPageCrysisServerConfigEditor.SuspendLayout()
        Me.tabPageCrysisServerRconnectSettings.SuspendLayout()
        Me.groupBoxCustomUserButton.SuspendLayout()
        Me.groupBoxGeneralSettings.SuspendLayout()
        Me.tabPageUsers.SuspendLayout()
        Me.contextMenuStripUsers.SuspendLayout()
        Me.tabPageBans.SuspendLayout()
        Me.TabControlBans.SuspendLayout()
        Me.TabPageBanList.SuspendLayout()
        Me.TabPageBanDownload.SuspendLayout()
        Me.groupBoxAutomaticBanDownload.SuspendLayout()
        Me.tabPageAutoSay.SuspendLayout()
        Me.tabPageAdmins.SuspendLayout()
        Me.groupBoxRconnectServer.SuspendLayout()
        Me.tabPageStatus.SuspendLayout()
        Me.groupBoxMapRotation.SuspendLayout()
        Me.groupBoxServerStatusMap.SuspendLayout()
        Me.tabPageNames.SuspendLayout()
        Me.tabPageWeb.SuspendLayout()
        Me.TabControlWeb.SuspendLayout()
        Me.TabPageWebBrowser.SuspendLayout()
        Me.TabPageWebServerSettings.SuspendLayout()
        Me.groupBoxWebServerStatus.SuspendLayout()
        Me.groupBoxWebServerSettings.SuspendLayout()
        Me.tabPageConnectionLog.SuspendLayout()
        Me.tabControlLog.SuspendLayout()
        Me.tabPageLogMainLog.SuspendLayout()
        Me.tabPageLogChat.SuspendLayout()
        Me.TabPageLogBans.SuspendLayout()
        Me.tabPageLogDailyUsers.SuspendLayout()
        Me.tabPageLogSettings.SuspendLayout()
        Me.groupBoxServerLogFile.SuspendLayout()
        Me.groupBoxDailyUsersOptions.SuspendLayout()
        Me.groupBoxChatLogOptions.SuspendLayout()
        Me.groupBoxConnLogOptions.SuspendLayout()
        Me.tabPageAbout.SuspendLayout()
        Me.SuspendLayout()
        '
        'labelStatus
        '
        Me.labelStatus.AutoSize = True
        Me.labelStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelStatus.Location = New System.Drawing.Point(88, 3)
        Me.labelStatus.Name = "labelStatus"
        Me.labelStatus.Size = New System.Drawing.Size(47, 13)
        Me.labelStatus.TabIndex = 2
        Me.labelStatus.Text = "Status:"
        '
        'textboxConnectionStatus
        '
        Me.textboxConnectionStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textboxConnectionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textboxConnectionStatus.ForeColor = System.Drawing.Color.Black
        Me.textboxConnectionStatus.Location = New System.Drawing.Point(91, 19)
        Me.textboxConnectionStatus.Name = "textboxConnectionStatus"
        Me.textboxConnectionStatus.ReadOnly = True
        Me.textboxConnectionStatus.Size = New System.Drawing.Size(435, 13)
        Me.textboxConnectionStatus.TabIndex = 16
        Me.textboxConnectionStatus.TabStop = False
        '
        'buttonConnectToggle
        '
        Me.buttonConnectToggle.ForeColor = System.Drawing.Color.Black
        Me.buttonConnectToggle.Location = New System.Drawing.Point(7, 7)
        Me.buttonConnectToggle.Name = "buttonConnectToggle"
        Me.buttonConnectToggle.Size = New System.Drawing.Size(75, 23)
        Me.buttonConnectToggle.TabIndex = 1
        Me.buttonConnectToggle.TabStop = False
        Me.buttonConnectToggle.Text = "Connect"
        Me.buttonConnectToggle.UseVisualStyleBackColor = True
        '
        'buttonLockWindow
        '
        Me.buttonLockWindow.Location = New System.Drawing.Point(535, 7)
        Me.buttonLockWindow.Name = "buttonLockWindow"
        Me.buttonLockWindow.Size = New System.Drawing.Size(87, 23)
        Me.buttonLockWindow.TabIndex = 2
        Me.buttonLockWindow.Text = "Lock window"
        Me.buttonLockWindow.UseVisualStyleBackColor = True
        '
        'tabControlMainWindow
        '
        Me.tabControlMainWindow.Controls.Add(Me.tabPageServerSettings)
        Me.tabControlMainWindow.Controls.Add(Me.tabPageUsers)
        Me.tabControlMainWindow.Controls.Add(Me.tabPageBans)
        Me.tabControlMainWindow.Controls.Add(Me.tabPageAutoSay)
        Me.tabControlMainWindow.Controls.Add(Me.tabPageAdmins)
        Me.tabControlMainWindow.Controls.Add(Me.tabPageStatus)
        Me.tabControlMainWindow.Controls.Add(Me.tabPageNames)
        Me.tabControlMainWindow.Controls.Add(Me.tabPageWeb)
        Me.tabControlMainWindow.Controls.Add(Me.tabPageConnectionLog)
        Me.tabControlMainWindow.Controls.Add(Me.tabPageAbout)
        Me.tabControlMainWindow.Location = New System.Drawing.Point(0, 38)
        Me.tabControlMainWindow.Name = "tabControlMainWindow"
        Me.tabControlMainWindow.SelectedIndex = 0
        Me.tabControlMainWindow.Size = New System.Drawing.Size(627, 336)
        Me.tabControlMainWindow.TabIndex = 0
        '
        'tabPageServerSettings
        '
        Me.tabPageServerSettings.Controls.Add(Me.tabControlSettings)
        Me.tabPageServerSettings.Controls.Add(Me.labelWarningSaveSettings)
        Me.tabPageServerSettings.Controls.Add(Me.buttonSaveServerSettings)
        Me.tabPageServerSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabPageServerSettings.Name = "tabPageServerSettings"
        Me.tabPageServerSettings.Size = New System.Drawing.Size(619, 310)
        Me.tabPageServerSettings.TabIndex = 5
        Me.tabPageServerSettings.Text = "Settings"
        Me.tabPageServerSettings.UseVisualStyleBackColor = True
        '
        'tabControlSettings
        '
        Me.tabControlSettings.Controls.Add(Me.tabPageCrysisServerDetails)
        Me.tabControlSettings.Controls.Add(Me.tabPageCrysisServerOptions)
        Me.tabControlSettings.Controls.Add(Me.tabPageCrysisServerAutoKicks)
        Me.tabControlSettings.Controls.Add(Me.tabPageCrysisServerAntiLag)
        Me.tabControlSettings.Controls.Add(Me.tabPageCrysisServerAntiCrash)
        Me.tabControlSettings.Controls.Add(Me.tabPageCrysisServerConfigEditor)
        Me.tabControlSettings.Controls.Add(Me.tabPageCrysisServerRconnectSettings)
        Me.tabControlSettings.Location = New System.Drawing.Point(3, 3)
        Me.tabControlSettings.Name = "tabControlSettings"
        Me.tabControlSettings.SelectedIndex = 0
        Me.tabControlSettings.Size = New System.Drawing.Size(613, 270)
        Me.tabControlSettings.TabIndex = 0
        '
        'tabPageCrysisServerDetails
        '
        Me.tabPageCrysisServerDetails.Controls.Add(Me.groupBoxServerRootDirectory)
        Me.tabPageCrysisServerDetails.Controls.Add(Me.groupBoxCrysisServerDetails)
        Me.tabPageCrysisServerDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabPageCrysisServerDetails.Name = "tabPageCrysisServerDetails"
        Me.tabPageCrysisServerDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageCrysisServerDetails.Size = New System.Drawing.Size(605, 244)
        Me.tabPageCrysisServerDetails.TabIndex = 0
        Me.tabPageCrysisServerDetails.Text = "Server Details"
        Me.tabPageCrysisServerDetails.UseVisualStyleBackColor = True
        '
        'groupBoxServerRootDirectory
        '
        Me.groupBoxServerRootDirectory.Controls.Add(Me.buttonLocateServerRootDirectory)
        Me.groupBoxServerRootDirectory.Controls.Add(Me.textBoxServerRootDirectory)
        Me.groupBoxServerRootDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxServerRootDirectory.Location = New System.Drawing.Point(6, 116)
        Me.groupBoxServerRootDirectory.Name = "groupBoxServerRootDirectory"
        Me.groupBoxServerRootDirectory.Size = New System.Drawing.Size(479, 50)
        Me.groupBoxServerRootDirectory.TabIndex = 1
        Me.groupBoxServerRootDirectory.TabStop = False
        Me.groupBoxServerRootDirectory.Text = "Crysis Server root directory (for config and log files):"
        '
        'buttonLocateServerRootDirectory
        '
        Me.buttonLocateServerRootDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonLocateServerRootDirectory.Location = New System.Drawing.Point(379, 17)
        Me.buttonLocateServerRootDirectory.Name = "buttonLocateServerRootDirectory"
        Me.buttonLocateServerRootDirectory.Size = New System.Drawing.Size(88, 23)
        Me.buttonLocateServerRootDirectory.TabIndex = 1
        Me.buttonLocateServerRootDirectory.Text = "Browse"
        Me.buttonLocateServerRootDirectory.UseVisualStyleBackColor = True
        '
        'textBoxServerRootDirectory
        '
        Me.textBoxServerRootDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxServerRootDirectory.Location = New System.Drawing.Point(12, 19)
        Me.textBoxServerRootDirectory.Name = "textBoxServerRootDirectory"
        Me.textBoxServerRootDirectory.Size = New System.Drawing.Size(358, 20)
        Me.textBoxServerRootDirectory.TabIndex = 0
        '
        'groupBoxCrysisServerDetails
        '
        Me.groupBoxCrysisServerDetails.Controls.Add(Me.labelProxyUserNameOnly)
        Me.groupBoxCrysisServerDetails.Controls.Add(Me.textBoxHttpUserName)
        Me.groupBoxCrysisServerDetails.Controls.Add(Me.labelServerAddress)
        Me.groupBoxCrysisServerDetails.Controls.Add(Me.textBoxServerAddress)
        Me.groupBoxCrysisServerDetails.Controls.Add(Me.labelServerUsername)
        Me.groupBoxCrysisServerDetails.Controls.Add(Me.labelHttpPassword)
        Me.groupBoxCrysisServerDetails.Controls.Add(Me.textBoxHttpPassword)
        Me.groupBoxCrysisServerDetails.Controls.Add(Me.textBoxHttpPort)
        Me.groupBoxCrysisServerDetails.Controls.Add(Me.labelHttpPort)
        Me.groupBoxCrysisServerDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxCrysisServerDetails.Location = New System.Drawing.Point(6, 6)
        Me.groupBoxCrysisServerDetails.Name = "groupBoxCrysisServerDetails"
        Me.groupBoxCrysisServerDetails.Size = New System.Drawing.Size(479, 104)
        Me.groupBoxCrysisServerDetails.TabIndex = 0
        Me.groupBoxCrysisServerDetails.TabStop = False
        Me.groupBoxCrysisServerDetails.Text = "Crysis Server / Rconnect Proxy Details:"
        '
        'labelProxyUserNameOnly
        '
        Me.labelProxyUserNameOnly.AutoSize = True
        Me.labelProxyUserNameOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelProxyUserNameOnly.ForeColor = System.Drawing.Color.Blue
        Me.labelProxyUserNameOnly.Location = New System.Drawing.Point(376, 49)
        Me.labelProxyUserNameOnly.Name = "labelProxyUserNameOnly"
        Me.labelProxyUserNameOnly.Size = New System.Drawing.Size(61, 13)
        Me.labelProxyUserNameOnly.TabIndex = 6
        Me.labelProxyUserNameOnly.Text = "(Proxy only)"
        '
        'textBoxHttpUserName
        '
        Me.textBoxHttpUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxHttpUserName.Location = New System.Drawing.Point(71, 46)
        Me.textBoxHttpUserName.Name = "textBoxHttpUserName"
        Me.textBoxHttpUserName.Size = New System.Drawing.Size(299, 20)
        Me.textBoxHttpUserName.TabIndex = 2
        '
        'labelServerAddress
        '
        Me.labelServerAddress.AutoSize = True
        Me.labelServerAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelServerAddress.Location = New System.Drawing.Point(9, 23)
        Me.labelServerAddress.Name = "labelServerAddress"
        Me.labelServerAddress.Size = New System.Drawing.Size(48, 13)
        Me.labelServerAddress.TabIndex = 0
        Me.labelServerAddress.Text = "Address:"
        '
        'textBoxServerAddress
        '
        Me.textBoxServerAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxServerAddress.Location = New System.Drawing.Point(71, 20)
        Me.textBoxServerAddress.Name = "textBoxServerAddress"
        Me.textBoxServerAddress.Size = New System.Drawing.Size(299, 20)
        Me.textBoxServerAddress.TabIndex = 0
        '
        'labelServerUsername
        '
        Me.labelServerUsername.AutoSize = True
        Me.labelServerUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelServerUsername.Location = New System.Drawing.Point(9, 49)
        Me.labelServerUsername.Name = "labelServerUsername"
        Me.labelServerUsername.Size = New System.Drawing.Size(58, 13)
        Me.labelServerUsername.TabIndex = 1
        Me.labelServerUsername.Text = "Username:"
        '
        'labelHttpPassword
        '
        Me.labelHttpPassword.AutoSize = True
        Me.labelHttpPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelHttpPassword.Location = New System.Drawing.Point(9, 75)
        Me.labelHttpPassword.Name = "labelHttpPassword"
        Me.labelHttpPassword.Size = New System.Drawing.Size(56, 13)
        Me.labelHttpPassword.TabIndex = 1
        Me.labelHttpPassword.Text = "Password:"
        '
        'textBoxHttpPassword
        '
        Me.textBoxHttpPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxHttpPassword.Location = New System.Drawing.Point(71, 72)
        Me.textBoxHttpPassword.Name = "textBoxHttpPassword"
        Me.textBoxHttpPassword.Size = New System.Drawing.Size(299, 20)
        Me.textBoxHttpPassword.TabIndex = 3
        Me.textBoxHttpPassword.UseSystemPasswordChar = True
        '
        'textBoxHttpPort
        '
        Me.textBoxHttpPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxHttpPort.Location = New System.Drawing.Point(412, 20)
        Me.textBoxHttpPort.Name = "textBoxHttpPort"
        Me.textBoxHttpPort.Size = New System.Drawing.Size(55, 20)
        Me.textBoxHttpPort.TabIndex = 1
        '
        'labelHttpPort
        '
        Me.labelHttpPort.AutoSize = True
        Me.labelHttpPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelHttpPort.Location = New System.Drawing.Point(376, 23)
        Me.labelHttpPort.Name = "labelHttpPort"
        Me.labelHttpPort.Size = New System.Drawing.Size(29, 13)
        Me.labelHttpPort.TabIndex = 2
        Me.labelHttpPort.Text = "Port:"
        '
        'tabPageCrysisServerOptions
        '
        Me.tabPageCrysisServerOptions.Controls.Add(Me.groupBoxSayCommands)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.labelWarnTime)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.textBoxUserWarningTime)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxActiveServerMonitor)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxAnnounceIDOnBan)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkboxReconnectOnDroppedConnection)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxLogDontKickBan)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxAutoConnectCryServOnStartup)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxAnnounceIDOnKick)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.labelServerPollInterval)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxActiveBanSystem)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.textBoxCrysisServerPollInterval)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxWarnBeforeBan)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxWarnBeforeKick)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxDNSLookups)
        Me.tabPageCrysisServerOptions.Controls.Add(Me.checkBoxWarnBeforeLagKick)
        Me.tabPageCrysisServerOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabPageCrysisServerOptions.Name = "tabPageCrysisServerOptions"
        Me.tabPageCrysisServerOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageCrysisServerOptions.Size = New System.Drawing.Size(605, 244)
        Me.tabPageCrysisServerOptions.TabIndex = 1
        Me.tabPageCrysisServerOptions.Text = "Server Options"
        Me.tabPageCrysisServerOptions.UseVisualStyleBackColor = True
        '
        'groupBoxSayCommands
        '
        Me.groupBoxSayCommands.Controls.Add(Me.labelAutoSayCommand)
        Me.groupBoxSayCommands.Controls.Add(Me.labelKickBanSayCommand)
        Me.groupBoxSayCommands.Controls.Add(Me.textBoxSayCommandAutoSay)
        Me.groupBoxSayCommands.Controls.Add(Me.labelServerSayCommand)
        Me.groupBoxSayCommands.Controls.Add(Me.textBoxSayCommandKickBan)
        Me.groupBoxSayCommands.Controls.Add(Me.textBoxSayCommandServerSay)
        Me.groupBoxSayCommands.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxSayCommands.Location = New System.Drawing.Point(265, 142)
        Me.groupBoxSayCommands.Name = "groupBoxSayCommands"
        Me.groupBoxSayCommands.Size = New System.Drawing.Size(334, 96)
        Me.groupBoxSayCommands.TabIndex = 13
        Me.groupBoxSayCommands.TabStop = False
        Me.groupBoxSayCommands.Text = "Say Commands:"
        '
        'labelAutoSayCommand
        '
        Me.labelAutoSayCommand.AutoSize = True
        Me.labelAutoSayCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAutoSayCommand.Location = New System.Drawing.Point(13, 23)
        Me.labelAutoSayCommand.Name = "labelAutoSayCommand"
        Me.labelAutoSayCommand.Size = New System.Drawing.Size(99, 13)
        Me.labelAutoSayCommand.TabIndex = 12
        Me.labelAutoSayCommand.Text = "AutoSay command:"
        '
        'labelKickBanSayCommand
        '
        Me.labelKickBanSayCommand.AutoSize = True
        Me.labelKickBanSayCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelKickBanSayCommand.Location = New System.Drawing.Point(13, 69)
        Me.labelKickBanSayCommand.Name = "labelKickBanSayCommand"
        Me.labelKickBanSayCommand.Size = New System.Drawing.Size(125, 13)
        Me.labelKickBanSayCommand.TabIndex = 12
        Me.labelKickBanSayCommand.Text = "Kick/Ban Say command:"
        '
        'textBoxSayCommandAutoSay
        '
        Me.textBoxSayCommandAutoSay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxSayCommandAutoSay.Location = New System.Drawing.Point(144, 20)
        Me.textBoxSayCommandAutoSay.Name = "textBoxSayCommandAutoSay"
        Me.textBoxSayCommandAutoSay.Size = New System.Drawing.Size(172, 20)
        Me.textBoxSayCommandAutoSay.TabIndex = 0
        '
        'labelServerSayCommand
        '
        Me.labelServerSayCommand.AutoSize = True
        Me.labelServerSayCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelServerSayCommand.Location = New System.Drawing.Point(13, 46)
        Me.labelServerSayCommand.Name = "labelServerSayCommand"
        Me.labelServerSayCommand.Size = New System.Drawing.Size(111, 13)
        Me.labelServerSayCommand.TabIndex = 12
        Me.labelServerSayCommand.Text = "Server Say command:"
        '
        'textBoxSayCommandKickBan
        '
        Me.textBoxSayCommandKickBan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxSayCommandKickBan.Location = New System.Drawing.Point(144, 66)
        Me.textBoxSayCommandKickBan.Name = "textBoxSayCommandKickBan"
        Me.textBoxSayCommandKickBan.Size = New System.Drawing.Size(172, 20)
        Me.textBoxSayCommandKickBan.TabIndex = 2
        '
        'textBoxSayCommandServerSay
        '
        Me.textBoxSayCommandServerSay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxSayCommandServerSay.Location = New System.Drawing.Point(144, 43)
        Me.textBoxSayCommandServerSay.Name = "textBoxSayCommandServerSay"
        Me.textBoxSayCommandServerSay.Size = New System.Drawing.Size(172, 20)
        Me.textBoxSayCommandServerSay.TabIndex = 1
        '
        'labelWarnTime
        '
        Me.labelWarnTime.AutoSize = True
        Me.labelWarnTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelWarnTime.Location = New System.Drawing.Point(30, 218)
        Me.labelWarnTime.Name = "labelWarnTime"
        Me.labelWarnTime.Size = New System.Drawing.Size(83, 13)
        Me.labelWarnTime.TabIndex = 10
        Me.labelWarnTime.Text = "Warning time (s)"
        '
        'textBoxUserWarningTime
        '
        Me.textBoxUserWarningTime.Location = New System.Drawing.Point(119, 215)
        Me.textBoxUserWarningTime.Name = "textBoxUserWarningTime"
        Me.textBoxUserWarningTime.Size = New System.Drawing.Size(33, 20)
        Me.textBoxUserWarningTime.TabIndex = 10
        '
        'checkBoxActiveServerMonitor
        '
        Me.checkBoxActiveServerMonitor.AutoSize = True
        Me.checkBoxActiveServerMonitor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxActiveServerMonitor.Location = New System.Drawing.Point(11, 11)
        Me.checkBoxActiveServerMonitor.Name = "checkBoxActiveServerMonitor"
        Me.checkBoxActiveServerMonitor.Size = New System.Drawing.Size(149, 17)
        Me.checkBoxActiveServerMonitor.TabIndex = 0
        Me.checkBoxActiveServerMonitor.Text = "Active Server Monitor"
        Me.checkBoxActiveServerMonitor.UseVisualStyleBackColor = True
        '
        'checkBoxAnnounceIDOnBan
        '
        Me.checkBoxAnnounceIDOnBan.AutoSize = True
        Me.checkBoxAnnounceIDOnBan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAnnounceIDOnBan.Location = New System.Drawing.Point(289, 34)
        Me.checkBoxAnnounceIDOnBan.Name = "checkBoxAnnounceIDOnBan"
        Me.checkBoxAnnounceIDOnBan.Size = New System.Drawing.Size(171, 17)
        Me.checkBoxAnnounceIDOnBan.TabIndex = 12
        Me.checkBoxAnnounceIDOnBan.Text = "Public announce IP/ID on ban"
        Me.checkBoxAnnounceIDOnBan.UseVisualStyleBackColor = True
        '
        'checkboxReconnectOnDroppedConnection
        '
        Me.checkboxReconnectOnDroppedConnection.AutoSize = True
        Me.checkboxReconnectOnDroppedConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkboxReconnectOnDroppedConnection.Location = New System.Drawing.Point(11, 80)
        Me.checkboxReconnectOnDroppedConnection.Name = "checkboxReconnectOnDroppedConnection"
        Me.checkboxReconnectOnDroppedConnection.Size = New System.Drawing.Size(143, 17)
        Me.checkboxReconnectOnDroppedConnection.TabIndex = 4
        Me.checkboxReconnectOnDroppedConnection.Text = "Reconnect automatically"
        Me.checkboxReconnectOnDroppedConnection.UseVisualStyleBackColor = True
        '
        'checkBoxLogDontKickBan
        '
        Me.checkBoxLogDontKickBan.AutoSize = True
        Me.checkBoxLogDontKickBan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxLogDontKickBan.Location = New System.Drawing.Point(11, 126)
        Me.checkBoxLogDontKickBan.Name = "checkBoxLogDontKickBan"
        Me.checkBoxLogDontKickBan.Size = New System.Drawing.Size(160, 17)
        Me.checkBoxLogDontKickBan.TabIndex = 6
        Me.checkBoxLogDontKickBan.Text = "Log only: Do not kick or ban"
        Me.checkBoxLogDontKickBan.UseVisualStyleBackColor = True
        '
        'checkBoxAutoConnectCryServOnStartup
        '
        Me.checkBoxAutoConnectCryServOnStartup.AutoSize = True
        Me.checkBoxAutoConnectCryServOnStartup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAutoConnectCryServOnStartup.Location = New System.Drawing.Point(11, 57)
        Me.checkBoxAutoConnectCryServOnStartup.Name = "checkBoxAutoConnectCryServOnStartup"
        Me.checkBoxAutoConnectCryServOnStartup.Size = New System.Drawing.Size(141, 17)
        Me.checkBoxAutoConnectCryServOnStartup.TabIndex = 3
        Me.checkBoxAutoConnectCryServOnStartup.Text = "Auto-Connect on startup"
        Me.checkBoxAutoConnectCryServOnStartup.UseVisualStyleBackColor = True
        '
        'checkBoxAnnounceIDOnKick
        '
        Me.checkBoxAnnounceIDOnKick.AutoSize = True
        Me.checkBoxAnnounceIDOnKick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAnnounceIDOnKick.Location = New System.Drawing.Point(289, 11)
        Me.checkBoxAnnounceIDOnKick.Name = "checkBoxAnnounceIDOnKick"
        Me.checkBoxAnnounceIDOnKick.Size = New System.Drawing.Size(173, 17)
        Me.checkBoxAnnounceIDOnKick.TabIndex = 11
        Me.checkBoxAnnounceIDOnKick.Text = "Public announce IP/ID on kick"
        Me.checkBoxAnnounceIDOnKick.UseVisualStyleBackColor = True
        '
        'labelServerPollInterval
        '
        Me.labelServerPollInterval.AutoSize = True
        Me.labelServerPollInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelServerPollInterval.Location = New System.Drawing.Point(166, 12)
        Me.labelServerPollInterval.Name = "labelServerPollInterval"
        Me.labelServerPollInterval.Size = New System.Drawing.Size(59, 13)
        Me.labelServerPollInterval.TabIndex = 6
        Me.labelServerPollInterval.Text = "Interval (s):"
        '
        'checkBoxActiveBanSystem
        '
        Me.checkBoxActiveBanSystem.AutoSize = True
        Me.checkBoxActiveBanSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxActiveBanSystem.Location = New System.Drawing.Point(12, 34)
        Me.checkBoxActiveBanSystem.Name = "checkBoxActiveBanSystem"
        Me.checkBoxActiveBanSystem.Size = New System.Drawing.Size(132, 17)
        Me.checkBoxActiveBanSystem.TabIndex = 2
        Me.checkBoxActiveBanSystem.Text = "Active Ban System"
        Me.checkBoxActiveBanSystem.UseVisualStyleBackColor = True
        '
        'textBoxCrysisServerPollInterval
        '
        Me.textBoxCrysisServerPollInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxCrysisServerPollInterval.Location = New System.Drawing.Point(231, 9)
        Me.textBoxCrysisServerPollInterval.Name = "textBoxCrysisServerPollInterval"
        Me.textBoxCrysisServerPollInterval.Size = New System.Drawing.Size(31, 20)
        Me.textBoxCrysisServerPollInterval.TabIndex = 1
        '
        'checkBoxWarnBeforeBan
        '
        Me.checkBoxWarnBeforeBan.AutoSize = True
        Me.checkBoxWarnBeforeBan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxWarnBeforeBan.Location = New System.Drawing.Point(12, 195)
        Me.checkBoxWarnBeforeBan.Name = "checkBoxWarnBeforeBan"
        Me.checkBoxWarnBeforeBan.Size = New System.Drawing.Size(106, 17)
        Me.checkBoxWarnBeforeBan.TabIndex = 9
        Me.checkBoxWarnBeforeBan.Text = "Warn before ban"
        Me.checkBoxWarnBeforeBan.UseVisualStyleBackColor = True
        '
        'checkBoxWarnBeforeKick
        '
        Me.checkBoxWarnBeforeKick.AutoSize = True
        Me.checkBoxWarnBeforeKick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxWarnBeforeKick.Location = New System.Drawing.Point(12, 172)
        Me.checkBoxWarnBeforeKick.Name = "checkBoxWarnBeforeKick"
        Me.checkBoxWarnBeforeKick.Size = New System.Drawing.Size(108, 17)
        Me.checkBoxWarnBeforeKick.TabIndex = 8
        Me.checkBoxWarnBeforeKick.Text = "Warn before kick"
        Me.checkBoxWarnBeforeKick.UseVisualStyleBackColor = True
        '
        'checkBoxDNSLookups
        '
        Me.checkBoxDNSLookups.AutoSize = True
        Me.checkBoxDNSLookups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxDNSLookups.Location = New System.Drawing.Point(11, 103)
        Me.checkBoxDNSLookups.Name = "checkBoxDNSLookups"
        Me.checkBoxDNSLookups.Size = New System.Drawing.Size(154, 17)
        Me.checkBoxDNSLookups.TabIndex = 5
        Me.checkBoxDNSLookups.Text = "Perform IP/domain lookups"
        Me.checkBoxDNSLookups.UseVisualStyleBackColor = True
        '
        'checkBoxWarnBeforeLagKick
        '
        Me.checkBoxWarnBeforeLagKick.AutoSize = True
        Me.checkBoxWarnBeforeLagKick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxWarnBeforeLagKick.Location = New System.Drawing.Point(12, 149)
        Me.checkBoxWarnBeforeLagKick.Name = "checkBoxWarnBeforeLagKick"
        Me.checkBoxWarnBeforeLagKick.Size = New System.Drawing.Size(134, 17)
        Me.checkBoxWarnBeforeLagKick.TabIndex = 7
        Me.checkBoxWarnBeforeLagKick.Text = "Warn high ping players"
        Me.checkBoxWarnBeforeLagKick.UseVisualStyleBackColor = True
        '
        'tabPageCrysisServerAutoKicks
        '
        Me.tabPageCrysisServerAutoKicks.Controls.Add(Me.groupBoxSlotReservation)
        Me.tabPageCrysisServerAutoKicks.Controls.Add(Me.groupBoxAutoKicks)
        Me.tabPageCrysisServerAutoKicks.Location = New System.Drawing.Point(4, 22)
        Me.tabPageCrysisServerAutoKicks.Name = "tabPageCrysisServerAutoKicks"
        Me.tabPageCrysisServerAutoKicks.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageCrysisServerAutoKicks.Size = New System.Drawing.Size(605, 244)
        Me.tabPageCrysisServerAutoKicks.TabIndex = 2
        Me.tabPageCrysisServerAutoKicks.Text = "Auto-Kicks"
        Me.tabPageCrysisServerAutoKicks.UseVisualStyleBackColor = True
        '
        'groupBoxSlotReservation
        '
        Me.groupBoxSlotReservation.Controls.Add(Me.comboBoxSlotReservationKickAction)
        Me.groupBoxSlotReservation.Controls.Add(Me.textBoxSlotReservationNoobName)
        Me.groupBoxSlotReservation.Controls.Add(Me.textBoxSlotsToKeepReserved)
        Me.groupBoxSlotReservation.Controls.Add(Me.labelSlotReservationKickAction)
        Me.groupBoxSlotReservation.Controls.Add(Me.labelSlotReservationNoobname)
        Me.groupBoxSlotReservation.Controls.Add(Me.labelSlotReservationKeep)
        Me.groupBoxSlotReservation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxSlotReservation.Location = New System.Drawing.Point(223, 6)
        Me.groupBoxSlotReservation.Name = "groupBoxSlotReservation"
        Me.groupBoxSlotReservation.Size = New System.Drawing.Size(376, 164)
        Me.groupBoxSlotReservation.TabIndex = 0
        Me.groupBoxSlotReservation.TabStop = False
        Me.groupBoxSlotReservation.Text = "Slot Reservation:"
        '
        'comboBoxSlotReservationKickAction
        '
        Me.comboBoxSlotReservationKickAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxSlotReservationKickAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboBoxSlotReservationKickAction.FormattingEnabled = True
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
