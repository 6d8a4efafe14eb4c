Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

#Region "Window Initialization"
    'Component Initialization
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainWindow))
        Me.tabPageLogMainLog.Location = New System.Drawing.Point(4, 22)
        Me.tabPageLogMainLog.Name = "tabPageLogMainLog"
        Me.tabPageLogMainLog.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageLogMainLog.Size = New System.Drawing.Size(607, 281)
        Me.tabPageLogMainLog.TabIndex = 0
        Me.tabPageLogMainLog.Text = "Connection Log"
        Me.tabPageLogMainLog.UseVisualStyleBackColor = True
        '
        'textBoxConnectionLog
        '
        Me.textBoxConnectionLog.BackColor = System.Drawing.SystemColors.Window
        Me.textBoxConnectionLog.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxConnectionLog.HideSelection = False
        Me.textBoxConnectionLog.Location = New System.Drawing.Point(6, 7)
        Me.textBoxConnectionLog.Multiline = True
        Me.textBoxConnectionLog.Name = "textBoxConnectionLog"
        Me.textBoxConnectionLog.ReadOnly = True
        Me.textBoxConnectionLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textBoxConnectionLog.Size = New System.Drawing.Size(595, 236)
        Me.textBoxConnectionLog.TabIndex = 0
        '
        'textBoxSendCommand
        '
        Me.textBoxSendCommand.Location = New System.Drawing.Point(87, 252)
        Me.textBoxSendCommand.Name = "textBoxSendCommand"
        Me.textBoxSendCommand.Size = New System.Drawing.Size(420, 20)
        Me.textBoxSendCommand.TabIndex = 2
        '
        'buttonSendCommand
        '
        Me.buttonSendCommand.Location = New System.Drawing.Point(513, 250)
        Me.buttonSendCommand.Name = "buttonSendCommand"
        Me.buttonSendCommand.Size = New System.Drawing.Size(88, 23)
        Me.buttonSendCommand.TabIndex = 3
        Me.buttonSendCommand.Text = "Send >>"
        Me.buttonSendCommand.UseVisualStyleBackColor = True
        '
        'buttonClearConnectionLog
        '
        Me.buttonClearConnectionLog.Location = New System.Drawing.Point(6, 251)
        Me.buttonClearConnectionLog.Name = "buttonClearConnectionLog"
        Me.buttonClearConnectionLog.Size = New System.Drawing.Size(75, 23)
        Me.buttonClearConnectionLog.TabIndex = 1
        Me.buttonClearConnectionLog.Text = "Clear"
        Me.buttonClearConnectionLog.UseVisualStyleBackColor = True
        '
        'tabPageLogChat
        '
        Me.tabPageLogChat.Controls.Add(Me.textBoxInGameChat)
        Me.tabPageLogChat.Controls.Add(Me.buttonCrysisServerSendSay)
        Me.tabPageLogChat.Controls.Add(Me.textBoxCrysisServerSay)
        Me.tabPageLogChat.Controls.Add(Me.labelServerSay)
        Me.tabPageLogChat.Location = New System.Drawing.Point(4, 22)
        Me.tabPageLogChat.Name = "tabPageLogChat"
        Me.tabPageLogChat.Size = New System.Drawing.Size(607, 281)
        Me.tabPageLogChat.TabIndex = 2
        Me.tabPageLogChat.Text = "In-Game Chat"
        Me.tabPageLogChat.UseVisualStyleBackColor = True
        '
        'textBoxInGameChat
        '
        Me.textBoxInGameChat.BackColor = System.Drawing.SystemColors.Window
        Me.textBoxInGameChat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxInGameChat.HideSelection = False
        Me.textBoxInGameChat.Location = New System.Drawing.Point(6, 7)
        Me.textBoxInGameChat.Multiline = True
        Me.textBoxInGameChat.Name = "textBoxInGameChat"
        Me.textBoxInGameChat.ReadOnly = True
        Me.textBoxInGameChat.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.textBoxInGameChat.Size = New System.Drawing.Size(595, 236)
        Me.textBoxInGameChat.TabIndex = 0
        '
        'buttonCrysisServerSendSay
        '
        Me.buttonCrysisServerSendSay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonCrysisServerSendSay.Location = New System.Drawing.Point(513, 250)
        Me.buttonCrysisServerSendSay.Name = "buttonCrysisServerSendSay"
        Me.buttonCrysisServerSendSay.Size = New System.Drawing.Size(88, 23)
        Me.buttonCrysisServerSendSay.TabIndex = 2
        Me.buttonCrysisServerSendSay.Text = "Send >>"
        Me.buttonCrysisServerSendSay.UseVisualStyleBackColor = True
        '
        'textBoxCrysisServerSay
        '
        Me.textBoxCrysisServerSay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxCrysisServerSay.Location = New System.Drawing.Point(45, 252)
        Me.textBoxCrysisServerSay.Name = "textBoxCrysisServerSay"
        Me.textBoxCrysisServerSay.Size = New System.Drawing.Size(462, 20)
        Me.textBoxCrysisServerSay.TabIndex = 1
        '
        'labelServerSay
        '
        Me.labelServerSay.AutoSize = True
        Me.labelServerSay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelServerSay.Location = New System.Drawing.Point(8, 255)
        Me.labelServerSay.Name = "labelServerSay"
        Me.labelServerSay.Size = New System.Drawing.Size(32, 13)
        Me.labelServerSay.TabIndex = 1
        Me.labelServerSay.Text = "Say:"
        '
        'TabPageLogBans
        '
        Me.TabPageLogBans.Controls.Add(Me.ButtonBanLogClear)
        Me.TabPageLogBans.Controls.Add(Me.TextBoxBanLog)
        Me.TabPageLogBans.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLogBans.Name = "TabPageLogBans"
        Me.TabPageLogBans.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageLogBans.Size = New System.Drawing.Size(607, 281)
        Me.TabPageLogBans.TabIndex = 4
        Me.TabPageLogBans.Text = "Ban Log"
        Me.TabPageLogBans.UseVisualStyleBackColor = True
        '
        'ButtonBanLogClear
        '
        Me.ButtonBanLogClear.Location = New System.Drawing.Point(6, 251)
        Me.ButtonBanLogClear.Name = "ButtonBanLogClear"
        Me.ButtonBanLogClear.Size = New System.Drawing.Size(75, 23)
        Me.ButtonBanLogClear.TabIndex = 1
        Me.ButtonBanLogClear.Text = "Clear"
        Me.ButtonBanLogClear.UseVisualStyleBackColor = True
        '
        'TextBoxBanLog
        '
        Me.TextBoxBanLog.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBanLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxBanLog.Location = New System.Drawing.Point(6, 7)
        Me.TextBoxBanLog.Multiline = True
        Me.TextBoxBanLog.Name = "TextBoxBanLog"
        Me.TextBoxBanLog.ReadOnly = True
        Me.TextBoxBanLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxBanLog.Size = New System.Drawing.Size(595, 236)
        Me.TextBoxBanLog.TabIndex = 0
        '
        'tabPageLogDailyUsers
        '
        Me.tabPageLogDailyUsers.Controls.Add(Me.buttonDailyUsersSearchRefresh)
        Me.tabPageLogDailyUsers.Controls.Add(Me.comboBoxDailyUsersSearchFor)
        Me.tabPageLogDailyUsers.Controls.Add(Me.textBoxDailyUsersSearch)
        Me.tabPageLogDailyUsers.Controls.Add(Me.labelDailyUsersSearch)
        Me.tabPageLogDailyUsers.Controls.Add(Me.buttonNameDailyUser)
        Me.tabPageLogDailyUsers.Controls.Add(Me.buttonPermaBanDailyUser)
        Me.tabPageLogDailyUsers.Controls.Add(Me.buttonCopyDailyUsersToClipboard)
        Me.tabPageLogDailyUsers.Controls.Add(Me.buttonClearDailyUserList)
        Me.tabPageLogDailyUsers.Controls.Add(Me.listViewDailyUsers)
        Me.tabPageLogDailyUsers.Controls.Add(Me.textBoxDailyUsersInfo)
        Me.tabPageLogDailyUsers.Location = New System.Drawing.Point(4, 22)
        Me.tabPageLogDailyUsers.Name = "tabPageLogDailyUsers"
        Me.tabPageLogDailyUsers.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageLogDailyUsers.Size = New System.Drawing.Size(607, 281)
        Me.tabPageLogDailyUsers.TabIndex = 3
        Me.tabPageLogDailyUsers.Text = "Daily Users"
        Me.tabPageLogDailyUsers.UseVisualStyleBackColor = True
        '
        'buttonDailyUsersSearchRefresh
        '
        Me.buttonDailyUsersSearchRefresh.Location = New System.Drawing.Point(516, 5)
        Me.buttonDailyUsersSearchRefresh.Name = "buttonDailyUsersSearchRefresh"
        Me.buttonDailyUsersSearchRefresh.Size = New System.Drawing.Size(84, 23)
        Me.buttonDailyUsersSearchRefresh.TabIndex = 21
        Me.buttonDailyUsersSearchRefresh.Text = "Refresh"
        Me.buttonDailyUsersSearchRefresh.UseVisualStyleBackColor = True
        '
        'comboBoxDailyUsersSearchFor
        '
        Me.comboBoxDailyUsersSearchFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxDailyUsersSearchFor.FormattingEnabled = True
        Me.comboBoxDailyUsersSearchFor.Items.AddRange(New Object() {"All", "Username", "IP Address", "Domain", "Profile ID"})
        Me.comboBoxDailyUsersSearchFor.Location = New System.Drawing.Point(56, 6)
        Me.comboBoxDailyUsersSearchFor.Name = "comboBoxDailyUsersSearchFor"
        Me.comboBoxDailyUsersSearchFor.Size = New System.Drawing.Size(113, 21)
        Me.comboBoxDailyUsersSearchFor.TabIndex = 20
        '
        'textBoxDailyUsersSearch
        '
        Me.textBoxDailyUsersSearch.Location = New System.Drawing.Point(175, 6)
        Me.textBoxDailyUsersSearch.Name = "textBoxDailyUsersSearch"
        Me.textBoxDailyUsersSearch.Size = New System.Drawing.Size(335, 20)
        Me.textBoxDailyUsersSearch.TabIndex = 19
        '
        'labelDailyUsersSearch
        '
        Me.labelDailyUsersSearch.AutoSize = True
        Me.labelDailyUsersSearch.Location = New System.Drawing.Point(6, 9)
        Me.labelDailyUsersSearch.Name = "labelDailyUsersSearch"
        Me.labelDailyUsersSearch.Size = New System.Drawing.Size(44, 13)
        Me.labelDailyUsersSearch.TabIndex = 18
        Me.labelDailyUsersSearch.Text = "Search:"
        '
        'buttonNameDailyUser
        '
        Me.buttonNameDailyUser.Location = New System.Drawing.Point(100, 249)
        Me.buttonNameDailyUser.Name = "buttonNameDailyUser"
        Me.buttonNameDailyUser.Size = New System.Drawing.Size(88, 23)
        Me.buttonNameDailyUser.TabIndex = 17
        Me.buttonNameDailyUser.Text = "Register Name"
        Me.buttonNameDailyUser.UseVisualStyleBackColor = True
        '
        'buttonPermaBanDailyUser
        '
        Me.buttonPermaBanDailyUser.Location = New System.Drawing.Point(6, 250)
        Me.buttonPermaBanDailyUser.Name = "buttonPermaBanDailyUser"
        Me.buttonPermaBanDailyUser.Size = New System.Drawing.Size(88, 23)
        Me.buttonPermaBanDailyUser.TabIndex = 0
        Me.buttonPermaBanDailyUser.Text = "Perma-Ban"
        Me.buttonPermaBanDailyUser.UseVisualStyleBackColor = True
        '
        'buttonCopyDailyUsersToClipboard
        '
        Me.buttonCopyDailyUsersToClipboard.Location = New System.Drawing.Point(399, 250)
        Me.buttonCopyDailyUsersToClipboard.Name = "buttonCopyDailyUsersToClipboard"
        Me.buttonCopyDailyUsersToClipboard.Size = New System.Drawing.Size(106, 23)
        Me.buttonCopyDailyUsersToClipboard.TabIndex = 1
        Me.buttonCopyDailyUsersToClipboard.Text = "Copy to Clipboard"
        Me.buttonCopyDailyUsersToClipboard.UseVisualStyleBackColor = True
        '
        'buttonClearDailyUserList
        '
        Me.buttonClearDailyUserList.Location = New System.Drawing.Point(513, 250)
        Me.buttonClearDailyUserList.Name = "buttonClearDailyUserList"
        Me.buttonClearDailyUserList.Size = New System.Drawing.Size(88, 23)
        Me.buttonClearDailyUserList.TabIndex = 2
        Me.buttonClearDailyUserList.Text = "Clear"
        Me.buttonClearDailyUserList.UseVisualStyleBackColor = True
        '
        'listViewDailyUsers
        '
        Me.listViewDailyUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colHeaderUserHistoryUserName, Me.colHeaderUserHistoryIP, Me.colHeaderUserHistoryDomain, Me.colHeaderUserHistoryProfileID, Me.colHeaderUserHistoryLastActive})
        Me.listViewDailyUsers.FullRowSelect = True
        Me.listViewDailyUsers.GridLines = True
        Me.listViewDailyUsers.Location = New System.Drawing.Point(6, 33)
        Me.listViewDailyUsers.MultiSelect = False
        Me.listViewDailyUsers.Name = "listViewDailyUsers"
        Me.listViewDailyUsers.Size = New System.Drawing.Size(595, 210)
        Me.listViewDailyUsers.TabIndex = 3
        Me.listViewDailyUsers.UseCompatibleStateImageBehavior = False
        Me.listViewDailyUsers.View = System.Windows.Forms.View.Details
        '
        'colHeaderUserHistoryUserName
        '
        Me.colHeaderUserHistoryUserName.Text = "Username"
        Me.colHeaderUserHistoryUserName.Width = 210
        '
        'colHeaderUserHistoryIP
        '
        Me.colHeaderUserHistoryIP.Text = "IP Address"
        Me.colHeaderUserHistoryIP.Width = 100
        '
        'colHeaderUserHistoryDomain
        '
        Me.colHeaderUserHistoryDomain.Text = "Domain"
        '
        'colHeaderUserHistoryProfileID
        '
        Me.colHeaderUserHistoryProfileID.Text = "Profile ID"
        Me.colHeaderUserHistoryProfileID.Width = 80
        '
        'colHeaderUserHistoryLastActive
        '
        Me.colHeaderUserHistoryLastActive.Text = "Last active"
        Me.colHeaderUserHistoryLastActive.Width = 120
        '
        'textBoxDailyUsersInfo
        '
        Me.textBoxDailyUsersInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxDailyUsersInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxDailyUsersInfo.ForeColor = System.Drawing.Color.Red
        Me.textBoxDailyUsersInfo.Location = New System.Drawing.Point(196, 255)
        Me.textBoxDailyUsersInfo.Name = "textBoxDailyUsersInfo"
        Me.textBoxDailyUsersInfo.ReadOnly = True
        Me.textBoxDailyUsersInfo.Size = New System.Drawing.Size(197, 13)
        Me.textBoxDailyUsersInfo.TabIndex = 16
        Me.textBoxDailyUsersInfo.TabStop = False
        '
        'tabPageLogSettings
        '
        Me.tabPageLogSettings.Controls.Add(Me.groupBoxServerLogFile)
        Me.tabPageLogSettings.Controls.Add(Me.groupBoxDailyUsersOptions)
        Me.tabPageLogSettings.Controls.Add(Me.buttonSaveLogSettings)
        Me.tabPageLogSettings.Controls.Add(Me.groupBoxChatLogOptions)
        Me.tabPageLogSettings.Controls.Add(Me.groupBoxConnLogOptions)
        Me.tabPageLogSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabPageLogSettings.Name = "tabPageLogSettings"
        Me.tabPageLogSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageLogSettings.Size = New System.Drawing.Size(607, 281)
        Me.tabPageLogSettings.TabIndex = 1
        Me.tabPageLogSettings.Text = "Settings"
        Me.tabPageLogSettings.UseVisualStyleBackColor = True
        '
        'groupBoxServerLogFile
        '
        Me.groupBoxServerLogFile.Controls.Add(Me.labelServerLogFile)
        Me.groupBoxServerLogFile.Controls.Add(Me.buttonLogFileBrowse)
        Me.groupBoxServerLogFile.Controls.Add(Me.textBoxLogFileLocation)
        Me.groupBoxServerLogFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxServerLogFile.Location = New System.Drawing.Point(6, 150)
        Me.groupBoxServerLogFile.Name = "groupBoxServerLogFile"
        Me.groupBoxServerLogFile.Size = New System.Drawing.Size(595, 59)
        Me.groupBoxServerLogFile.TabIndex = 3
        Me.groupBoxServerLogFile.TabStop = False
        Me.groupBoxServerLogFile.Text = "Server Log file (required for In-Game Chat monitoring):"
        '
        'labelServerLogFile
        '
        Me.labelServerLogFile.AutoSize = True
        Me.labelServerLogFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelServerLogFile.Location = New System.Drawing.Point(8, 29)
        Me.labelServerLogFile.Name = "labelServerLogFile"
        Me.labelServerLogFile.Size = New System.Drawing.Size(51, 13)
        Me.labelServerLogFile.TabIndex = 0
        Me.labelServerLogFile.Text = "Location:"
        '
        'buttonLogFileBrowse
        '
        Me.buttonLogFileBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonLogFileBrowse.Location = New System.Drawing.Point(528, 25)
        Me.buttonLogFileBrowse.Name = "buttonLogFileBrowse"
        Me.buttonLogFileBrowse.Size = New System.Drawing.Size(61, 20)
        Me.buttonLogFileBrowse.TabIndex = 2
        Me.buttonLogFileBrowse.Text = "Browse"
        Me.buttonLogFileBrowse.UseVisualStyleBackColor = True
        '
        'textBoxLogFileLocation
        '
        Me.textBoxLogFileLocation.BackColor = System.Drawing.SystemColors.Window
        Me.textBoxLogFileLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxLogFileLocation.Location = New System.Drawing.Point(65, 25)
        Me.textBoxLogFileLocation.Name = "textBoxLogFileLocation"
        Me.textBoxLogFileLocation.Size = New System.Drawing.Size(457, 20)
        Me.textBoxLogFileLocation.TabIndex = 1
        '
        'groupBoxDailyUsersOptions
        '
        Me.groupBoxDailyUsersOptions.Controls.Add(Me.checkBoxSaveDailyUsersRemoveConnectingUsers)
        Me.groupBoxDailyUsersOptions.Controls.Add(Me.textBoxDailyUsersRemoveOver)
        Me.groupBoxDailyUsersOptions.Controls.Add(Me.checkBoxSaveDailyUsersRemoveOver)
        Me.groupBoxDailyUsersOptions.Controls.Add(Me.checkBoxSaveDailyUsersToDisk)
        Me.groupBoxDailyUsersOptions.Controls.Add(Me.checkBoxKeepDailyUsersLog)
        Me.groupBoxDailyUsersOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxDailyUsersOptions.Location = New System.Drawing.Point(405, 6)
        Me.groupBoxDailyUsersOptions.Name = "groupBoxDailyUsersOptions"
        Me.groupBoxDailyUsersOptions.Size = New System.Drawing.Size(196, 138)
        Me.groupBoxDailyUsersOptions.TabIndex = 2
        Me.groupBoxDailyUsersOptions.TabStop = False
        Me.groupBoxDailyUsersOptions.Text = "Daily Users Options:"
        '
        'checkBoxSaveDailyUsersRemoveConnectingUsers
        '
        Me.checkBoxSaveDailyUsersRemoveConnectingUsers.AutoSize = True
        Me.checkBoxSaveDailyUsersRemoveConnectingUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxSaveDailyUsersRemoveConnectingUsers.Location = New System.Drawing.Point(13, 88)
        Me.checkBoxSaveDailyUsersRemoveConnectingUsers.Name = "checkBoxSaveDailyUsersRemoveConnectingUsers"
        Me.checkBoxSaveDailyUsersRemoveConnectingUsers.Size = New System.Drawing.Size(150, 17)
        Me.checkBoxSaveDailyUsersRemoveConnectingUsers.TabIndex = 4
        Me.checkBoxSaveDailyUsersRemoveConnectingUsers.Text = "Remove connecting users"
        Me.checkBoxSaveDailyUsersRemoveConnectingUsers.UseVisualStyleBackColor = True
        '
        'textBoxDailyUsersRemoveOver
        '
        Me.textBoxDailyUsersRemoveOver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxDailyUsersRemoveOver.Location = New System.Drawing.Point(136, 63)
        Me.textBoxDailyUsersRemoveOver.Name = "textBoxDailyUsersRemoveOver"
        Me.textBoxDailyUsersRemoveOver.Size = New System.Drawing.Size(49, 20)
        Me.textBoxDailyUsersRemoveOver.TabIndex = 3
        '
        'checkBoxSaveDailyUsersRemoveOver
        '
        Me.checkBoxSaveDailyUsersRemoveOver.AutoSize = True
        Me.checkBoxSaveDailyUsersRemoveOver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxSaveDailyUsersRemoveOver.Location = New System.Drawing.Point(13, 65)
        Me.checkBoxSaveDailyUsersRemoveOver.Name = "checkBoxSaveDailyUsersRemoveOver"
        Me.checkBoxSaveDailyUsersRemoveOver.Size = New System.Drawing.Size(116, 17)
        Me.checkBoxSaveDailyUsersRemoveOver.TabIndex = 2
        Me.checkBoxSaveDailyUsersRemoveOver.Text = "Remove after (hrs):"
        Me.checkBoxSaveDailyUsersRemoveOver.UseVisualStyleBackColor = True
        '
        'checkBoxSaveDailyUsersToDisk
        '
        Me.checkBoxSaveDailyUsersToDisk.AutoSize = True
        Me.checkBoxSaveDailyUsersToDisk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxSaveDailyUsersToDisk.Location = New System.Drawing.Point(13, 42)
        Me.checkBoxSaveDailyUsersToDisk.Name = "checkBoxSaveDailyUsersToDisk"
        Me.checkBoxSaveDailyUsersToDisk.Size = New System.Drawing.Size(137, 17)
        Me.checkBoxSaveDailyUsersToDisk.TabIndex = 1
        Me.checkBoxSaveDailyUsersToDisk.Text = "Save daily users to disk"
        Me.checkBoxSaveDailyUsersToDisk.UseVisualStyleBackColor = True
        '
        'checkBoxKeepDailyUsersLog
        '
        Me.checkBoxKeepDailyUsersLog.AutoSize = True
        Me.checkBoxKeepDailyUsersLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxKeepDailyUsersLog.Location = New System.Drawing.Point(13, 19)
        Me.checkBoxKeepDailyUsersLog.Name = "checkBoxKeepDailyUsersLog"
        Me.checkBoxKeepDailyUsersLog.Size = New System.Drawing.Size(120, 17)
        Me.checkBoxKeepDailyUsersLog.TabIndex = 0
        Me.checkBoxKeepDailyUsersLog.Text = "Keep daily users log"
        Me.checkBoxKeepDailyUsersLog.UseVisualStyleBackColor = True
        '
        'buttonSaveLogSettings
        '
        Me.buttonSaveLogSettings.Location = New System.Drawing.Point(513, 250)
        Me.buttonSaveLogSettings.Name = "buttonSaveLogSettings"
        Me.buttonSaveLogSettings.Size = New System.Drawing.Size(88, 23)
        Me.buttonSaveLogSettings.TabIndex = 4
        Me.buttonSaveLogSettings.Text = "Save Settings"
        Me.buttonSaveLogSettings.UseVisualStyleBackColor = True
        '
        'groupBoxChatLogOptions
        '
        Me.groupBoxChatLogOptions.Controls.Add(Me.checkBoxInGameChatAdminMode)
        Me.groupBoxChatLogOptions.Controls.Add(Me.checkBoxLogInGameServerMessages)
        Me.groupBoxChatLogOptions.Controls.Add(Me.checkBoxLogInGamePlayerChat)
        Me.groupBoxChatLogOptions.Controls.Add(Me.checkBoxSaveInGameChatLogToDisk)
        Me.groupBoxChatLogOptions.Controls.Add(Me.checkBoxKeepInGameChatLog)
        Me.groupBoxChatLogOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxChatLogOptions.Location = New System.Drawing.Point(205, 6)
        Me.groupBoxChatLogOptions.Name = "groupBoxChatLogOptions"
        Me.groupBoxChatLogOptions.Size = New System.Drawing.Size(194, 138)
        Me.groupBoxChatLogOptions.TabIndex = 1
        Me.groupBoxChatLogOptions.TabStop = False
        Me.groupBoxChatLogOptions.Text = "In-Game Chat Log Options:"
        '
        'checkBoxInGameChatAdminMode
        '
        Me.checkBoxInGameChatAdminMode.AutoSize = True
        Me.checkBoxInGameChatAdminMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxInGameChatAdminMode.Location = New System.Drawing.Point(13, 111)
        Me.checkBoxInGameChatAdminMode.Name = "checkBoxInGameChatAdminMode"
        Me.checkBoxInGameChatAdminMode.Size = New System.Drawing.Size(175, 17)
        Me.checkBoxInGameChatAdminMode.TabIndex = 4
        Me.checkBoxInGameChatAdminMode.Text = "In-Game chat admin commands"
        Me.checkBoxInGameChatAdminMode.UseVisualStyleBackColor = True
        '
        'checkBoxLogInGameServerMessages
        '
        Me.checkBoxLogInGameServerMessages.AutoSize = True
        Me.checkBoxLogInGameServerMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxLogInGameServerMessages.Location = New System.Drawing.Point(13, 88)
        Me.checkBoxLogInGameServerMessages.Name = "checkBoxLogInGameServerMessages"
        Me.checkBoxLogInGameServerMessages.Size = New System.Drawing.Size(171, 17)
        Me.checkBoxLogInGameServerMessages.TabIndex = 3
        Me.checkBoxLogInGameServerMessages.Text = "Log server/auto-say messages"
        Me.checkBoxLogInGameServerMessages.UseVisualStyleBackColor = True
        '
        'checkBoxLogInGamePlayerChat
        '
        Me.checkBoxLogInGamePlayerChat.AutoSize = True
        Me.checkBoxLogInGamePlayerChat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxLogInGamePlayerChat.Location = New System.Drawing.Point(13, 65)
        Me.checkBoxLogInGamePlayerChat.Name = "checkBoxLogInGamePlayerChat"
        Me.checkBoxLogInGamePlayerChat.Size = New System.Drawing.Size(144, 17)
        Me.checkBoxLogInGamePlayerChat.TabIndex = 2
        Me.checkBoxLogInGamePlayerChat.Text = "Log player conversations"
        Me.checkBoxLogInGamePlayerChat.UseVisualStyleBackColor = True
        '
        'checkBoxSaveInGameChatLogToDisk
        '
        Me.checkBoxSaveInGameChatLogToDisk.AutoSize = True
        Me.checkBoxSaveInGameChatLogToDisk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxSaveInGameChatLogToDisk.Location = New System.Drawing.Point(13, 42)
        Me.checkBoxSaveInGameChatLogToDisk.Name = "checkBoxSaveInGameChatLogToDisk"
        Me.checkBoxSaveInGameChatLogToDisk.Size = New System.Drawing.Size(126, 17)
        Me.checkBoxSaveInGameChatLogToDisk.TabIndex = 1
        Me.checkBoxSaveInGameChatLogToDisk.Text = "Save chat log to disk"
        Me.checkBoxSaveInGameChatLogToDisk.UseVisualStyleBackColor = True
        '
        'checkBoxKeepInGameChatLog
        '
        Me.checkBoxKeepInGameChatLog.AutoSize = True
        Me.checkBoxKeepInGameChatLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxKeepInGameChatLog.Location = New System.Drawing.Point(13, 19)
        Me.checkBoxKeepInGameChatLog.Name = "checkBoxKeepInGameChatLog"
        Me.checkBoxKeepInGameChatLog.Size = New System.Drawing.Size(92, 17)
        Me.checkBoxKeepInGameChatLog.TabIndex = 0
        Me.checkBoxKeepInGameChatLog.Text = "Keep chat log"
        Me.checkBoxKeepInGameChatLog.UseVisualStyleBackColor = True
        '
        'groupBoxConnLogOptions
        '
        Me.groupBoxConnLogOptions.Controls.Add(Me.checkBoxLogPlayerRename)
        Me.groupBoxConnLogOptions.Controls.Add(Me.checkBoxLogPlayerDisconnects)
        Me.groupBoxConnLogOptions.Controls.Add(Me.checkBoxLogPlayerConnects)
        Me.groupBoxConnLogOptions.Controls.Add(Me.checkBoxSaveConnectionLogToDisk)
        Me.groupBoxConnLogOptions.Controls.Add(Me.checkBoxKeepConnectionLog)
        Me.groupBoxConnLogOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxConnLogOptions.Location = New System.Drawing.Point(6, 6)
        Me.groupBoxConnLogOptions.Name = "groupBoxConnLogOptions"
        Me.groupBoxConnLogOptions.Size = New System.Drawing.Size(193, 138)
        Me.groupBoxConnLogOptions.TabIndex = 0
        Me.groupBoxConnLogOptions.TabStop = False
        Me.groupBoxConnLogOptions.Text = "Connection Log Options:"
        '
        'checkBoxLogPlayerRename
        '
        Me.checkBoxLogPlayerRename.AutoSize = True
        Me.checkBoxLogPlayerRename.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxLogPlayerRename.Location = New System.Drawing.Point(13, 111)
        Me.checkBoxLogPlayerRename.Name = "checkBoxLogPlayerRename"
        Me.checkBoxLogPlayerRename.Size = New System.Drawing.Size(118, 17)
        Me.checkBoxLogPlayerRename.TabIndex = 4
        Me.checkBoxLogPlayerRename.Text = "Log player renames"
        Me.checkBoxLogPlayerRename.UseVisualStyleBackColor = True
        '
        'checkBoxLogPlayerDisconnects
        '
        Me.checkBoxLogPlayerDisconnects.AutoSize = True
        Me.checkBoxLogPlayerDisconnects.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxLogPlayerDisconnects.Location = New System.Drawing.Point(13, 88)
        Me.checkBoxLogPlayerDisconnects.Name = "checkBoxLogPlayerDisconnects"
        Me.checkBoxLogPlayerDisconnects.Size = New System.Drawing.Size(149, 17)
        Me.checkBoxLogPlayerDisconnects.TabIndex = 3
        Me.checkBoxLogPlayerDisconnects.Text = "Log player disconnections"
        Me.checkBoxLogPlayerDisconnects.UseVisualStyleBackColor = True
        '
        'checkBoxLogPlayerConnects
        '
        Me.checkBoxLogPlayerConnects.AutoSize = True
        Me.checkBoxLogPlayerConnects.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxLogPlayerConnects.Location = New System.Drawing.Point(13, 65)
        Me.checkBoxLogPlayerConnects.Name = "checkBoxLogPlayerConnects"
        Me.checkBoxLogPlayerConnects.Size = New System.Drawing.Size(136, 17)
        Me.checkBoxLogPlayerConnects.TabIndex = 2
        Me.checkBoxLogPlayerConnects.Text = "Log player connections"
        Me.checkBoxLogPlayerConnects.UseVisualStyleBackColor = True
        '
        'checkBoxSaveConnectionLogToDisk
        '
        Me.checkBoxSaveConnectionLogToDisk.AutoSize = True
        Me.checkBoxSaveConnectionLogToDisk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxSaveConnectionLogToDisk.Location = New System.Drawing.Point(13, 42)
        Me.checkBoxSaveConnectionLogToDisk.Name = "checkBoxSaveConnectionLogToDisk"
        Me.checkBoxSaveConnectionLogToDisk.Size = New System.Drawing.Size(158, 17)
        Me.checkBoxSaveConnectionLogToDisk.TabIndex = 1
        Me.checkBoxSaveConnectionLogToDisk.Text = "Save connection log to disk"
        Me.checkBoxSaveConnectionLogToDisk.UseVisualStyleBackColor = True
        '
        'checkBoxKeepConnectionLog
        '
        Me.checkBoxKeepConnectionLog.AutoSize = True
        Me.checkBoxKeepConnectionLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxKeepConnectionLog.Location = New System.Drawing.Point(13, 19)
        Me.checkBoxKeepConnectionLog.Name = "checkBoxKeepConnectionLog"
        Me.checkBoxKeepConnectionLog.Size = New System.Drawing.Size(124, 17)
        Me.checkBoxKeepConnectionLog.TabIndex = 0
        Me.checkBoxKeepConnectionLog.Text = "Keep connection log"
        Me.checkBoxKeepConnectionLog.UseVisualStyleBackColor = True
        '
        'tabPageAbout
        '
        Me.tabPageAbout.Controls.Add(Me.labelUpdatedBy)
        Me.tabPageAbout.Controls.Add(Me.buttonVisitForums)
        Me.tabPageAbout.Controls.Add(Me.labelCreatedBy)
        Me.tabPageAbout.Controls.Add(Me.labelRconnectAbout)
        Me.tabPageAbout.Controls.Add(Me.buttonVisitDalvivik)
        Me.tabPageAbout.Controls.Add(Me.buttonVisitCryMod)
        Me.tabPageAbout.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAbout.Name = "tabPageAbout"
        Me.tabPageAbout.Size = New System.Drawing.Size(619, 310)
        Me.tabPageAbout.TabIndex = 10
        Me.tabPageAbout.Text = "About"
        Me.tabPageAbout.UseVisualStyleBackColor = True
        '
        'labelUpdatedBy
        '
        Me.labelUpdatedBy.AutoSize = True
        Me.labelUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelUpdatedBy.Location = New System.Drawing.Point(9, 39)
        Me.labelUpdatedBy.Name = "labelUpdatedBy"
        Me.labelUpdatedBy.Size = New System.Drawing.Size(507, 31)
        Me.labelUpdatedBy.TabIndex = 5
        Me.labelUpdatedBy.Text = "now being updated by Jordan Fielder"
        '
        'buttonVisitForums
        '
        Me.buttonVisitForums.Location = New System.Drawing.Point(15, 216)
        Me.buttonVisitForums.Name = "buttonVisitForums"
        Me.buttonVisitForums.Size = New System.Drawing.Size(171, 23)
        Me.buttonVisitForums.TabIndex = 4
        Me.buttonVisitForums.Text = "Visit: MPCrysis Server Forums"
        Me.buttonVisitForums.UseVisualStyleBackColor = True
        '
        'labelCreatedBy
        '
        Me.labelCreatedBy.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelCreatedBy.Location = New System.Drawing.Point(12, 79)
        Me.labelCreatedBy.Name = "labelCreatedBy"
        Me.labelCreatedBy.Size = New System.Drawing.Size(343, 56)
        Me.labelCreatedBy.TabIndex = 3
        Me.labelCreatedBy.Text = "Rconnect was created by Kestrelbyte and was released as Open Source software in ver" & _
            "sion 4.007. This new version got some improvements made by Jordan Fielder."
        '
        'labelRconnectAbout
        '
        Me.labelRconnectAbout.AutoSize = True
        Me.labelRconnectAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelRconnectAbout.Location = New System.Drawing.Point(8, 8)
        Me.labelRconnectAbout.Name = "labelRconnectAbout"
        Me.labelRconnectAbout.Size = New System.Drawing.Size(573, 31)
        Me.labelRconnectAbout.TabIndex = 2
        Me.labelRconnectAbout.Text = "Rconnect originally created by Kestrelbyte"
        '
        'buttonVisitDalvivik
        '
        Me.buttonVisitDalvivik.Location = New System.Drawing.Point(15, 158)
        Me.buttonVisitDalvivik.Name = "buttonVisitDalvivik"
        Me.buttonVisitDalvivik.Size = New System.Drawing.Size(171, 23)
        Me.buttonVisitDalvivik.TabIndex = 0
        Me.buttonVisitDalvivik.Text = "Visit: Kestrelbyte Website"
        Me.buttonVisitDalvivik.UseVisualStyleBackColor = True
        '
        'buttonVisitCryMod
        '
        Me.buttonVisitCryMod.Location = New System.Drawing.Point(15, 187)
        Me.buttonVisitCryMod.Name = "buttonVisitCryMod"
        Me.buttonVisitCryMod.Size = New System.Drawing.Size(171, 23)
        Me.buttonVisitCryMod.TabIndex = 1
        Me.buttonVisitCryMod.Text = "Visit: Rconnect @ CryMod.com"
        Me.buttonVisitCryMod.UseVisualStyleBackColor = True
        '
        'notifyIconRconnect
        '
        Me.notifyIconRconnect.Text = "RconnectNotifyIcon"
        Me.notifyIconRconnect.Visible = True
        '
        'textBoxMainServerDetails
        '
        Me.textBoxMainServerDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxMainServerDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxMainServerDetails.ForeColor = System.Drawing.Color.Red
        Me.textBoxMainServerDetails.Location = New System.Drawing.Point(141, 3)
        Me.textBoxMainServerDetails.Name = "textBoxMainServerDetails"
        Me.textBoxMainServerDetails.ReadOnly = True
        Me.textBoxMainServerDetails.Size = New System.Drawing.Size(374, 13)
        Me.textBoxMainServerDetails.TabIndex = 16
        Me.textBoxMainServerDetails.TabStop = False
        Me.textBoxMainServerDetails.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'timerGUIRefresh
        '
        Me.timerGUIRefresh.Enabled = True
        Me.timerGUIRefresh.Interval = 2500
        '
        'mainWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(626, 373)
        Me.Controls.Add(Me.tabControlMainWindow)
        Me.Controls.Add(Me.buttonLockWindow)
        Me.Controls.Add(Me.textBoxMainServerDetails)
        Me.Controls.Add(Me.textboxConnectionStatus)
        Me.Controls.Add(Me.labelStatus)
        Me.Controls.Add(Me.buttonConnectToggle)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(634, 400)
        Me.Name = "mainWindow"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MPRconnect"
        Me.tabControlMainWindow.ResumeLayout(False)
        Me.tabPageServerSettings.ResumeLayout(False)
        Me.tabPageServerSettings.PerformLayout()
        Me.tabControlSettings.ResumeLayout(False)
        Me.tabPageCrysisServerDetails.ResumeLayout(False)
        Me.groupBoxServerRootDirectory.ResumeLayout(False)
        Me.groupBoxServerRootDirectory.PerformLayout()
        Me.groupBoxCrysisServerDetails.ResumeLayout(False)
        Me.groupBoxCrysisServerDetails.PerformLayout()
        Me.tabPageCrysisServerOptions.ResumeLayout(False)
        Me.tabPageCrysisServerOptions.PerformLayout()
        Me.groupBoxSayCommands.ResumeLayout(False)
        Me.groupBoxSayCommands.PerformLayout()
        Me.tabPageCrysisServerAutoKicks.ResumeLayout(False)
        Me.groupBoxSlotReservation.ResumeLayout(False)
        Me.groupBoxSlotReservation.PerformLayout()
        Me.groupBoxAutoKicks.ResumeLayout(False)
        Me.groupBoxAutoKicks.PerformLayout()
        Me.tabPageCrysisServerAntiLag.ResumeLayout(False)
        Me.groupBoxAntiLag.ResumeLayout(False)
        Me.groupBoxAntiLag.PerformLayout()
        Me.tabPageCrysisServerAntiCrash.ResumeLayout(False)
        Me.groupBoxAntiCrash.ResumeLayout(False)
        Me.groupBoxAntiCrash.PerformLayout()
        Me.tabPageCrysisServerConfigEditor.ResumeLayout(False)
        Me.tabPageCrysisServerConfigEditor.PerformLayout()
        Me.tabPageCrysisServerRconnectSettings.ResumeLayout(False)
        Me.groupBoxCustomUserButton.ResumeLayout(False)
        Me.groupBoxCustomUserButton.PerformLayout()
        Me.groupBoxGeneralSettings.ResumeLayout(False)
        Me.groupBoxGeneralSettings.PerformLayout()
        Me.tabPageUsers.ResumeLayout(False)
        Me.tabPageUsers.PerformLayout()
        Me.contextMenuStripUsers.ResumeLayout(False)
        Me.tabPageBans.ResumeLayout(False)
        Me.tabPageBans.PerformLayout()
        Me.TabControlBans.ResumeLayout(False)
        Me.TabPageBanList.ResumeLayout(False)
        Me.TabPageBanList.PerformLayout()
        Me.TabPageBanDownload.ResumeLayout(False)
        Me.groupBoxAutomaticBanDownload.ResumeLayout(False)
        Me.groupBoxAutomaticBanDownload.PerformLayout()
        Me.tabPageAutoSay.ResumeLayout(False)
        Me.tabPageAutoSay.PerformLayout()
        Me.tabPageAdmins.ResumeLayout(False)
        Me.tabPageAdmins.PerformLayout()
        Me.groupBoxRconnectServer.ResumeLayout(False)
        Me.groupBoxRconnectServer.PerformLayout()
        Me.tabPageStatus.ResumeLayout(False)
        Me.groupBoxMapRotation.ResumeLayout(False)
        Me.groupBoxMapRotation.PerformLayout()
        Me.groupBoxServerStatusMap.ResumeLayout(False)
        Me.groupBoxServerStatusMap.PerformLayout()
        Me.tabPageNames.ResumeLayout(False)
        Me.tabPageWeb.ResumeLayout(False)
        Me.TabControlWeb.ResumeLayout(False)
        Me.TabPageWebBrowser.ResumeLayout(False)
        Me.TabPageWebBrowser.PerformLayout()
        Me.TabPageWebServerSettings.ResumeLayout(False)
        Me.groupBoxWebServerStatus.ResumeLayout(False)
        Me.groupBoxWebServerStatus.PerformLayout()
        Me.groupBoxWebServerSettings.ResumeLayout(False)
        Me.groupBoxWebServerSettings.PerformLayout()
        Me.tabPageConnectionLog.ResumeLayout(False)
        Me.tabControlLog.ResumeLayout(False)
        Me.tabPageLogMainLog.ResumeLayout(False)
        Me.tabPageLogMainLog.PerformLayout()
        Me.tabPageLogChat.ResumeLayout(False)
        Me.tabPageLogChat.PerformLayout()
        Me.TabPageLogBans.ResumeLayout(False)
        Me.TabPageLogBans.PerformLayout()
        Me.tabPageLogDailyUsers.ResumeLayout(False)
        Me.tabPageLogDailyUsers.PerformLayout()
        Me.tabPageLogSettings.ResumeLayout(False)
        Me.groupBoxServerLogFile.ResumeLayout(False)
        Me.groupBoxServerLogFile.PerformLayout()
        Me.groupBoxDailyUsersOptions.ResumeLayout(False)
        Me.groupBoxDailyUsersOptions.PerformLayout()
        Me.groupBoxChatLogOptions.ResumeLayout(False)
        Me.groupBoxChatLogOptions.PerformLayout()
        Me.groupBoxConnLogOptions.ResumeLayout(False)
        Me.groupBoxConnLogOptions.PerformLayout()
        Me.tabPageAbout.ResumeLayout(False)
        Me.tabPageAbout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
