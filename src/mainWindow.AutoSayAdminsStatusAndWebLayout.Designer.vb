Partial Class mainWindow
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Me.groupBoxAutomaticBanDownload.Controls.Add(Me.textBoxAutomaticBanDownloadInterval)
        Me.groupBoxAutomaticBanDownload.Controls.Add(Me.checkBoxAutomaticBanDownloadEnabled)
        Me.groupBoxAutomaticBanDownload.Controls.Add(Me.textBoxAutomaticBanDownloadURL)
        Me.groupBoxAutomaticBanDownload.Controls.Add(Me.buttonBanDownloadNow)
        Me.groupBoxAutomaticBanDownload.Controls.Add(Me.labelAutoBanDownloadURL)
        Me.groupBoxAutomaticBanDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxAutomaticBanDownload.Location = New System.Drawing.Point(6, 6)
        Me.groupBoxAutomaticBanDownload.Name = "groupBoxAutomaticBanDownload"
        Me.groupBoxAutomaticBanDownload.Size = New System.Drawing.Size(391, 135)
        Me.groupBoxAutomaticBanDownload.TabIndex = 7
        Me.groupBoxAutomaticBanDownload.TabStop = False
        Me.groupBoxAutomaticBanDownload.Text = "Automatic Ban Download:"
        '
        'labelAutomaticBanDownloadLastUpdate
        '
        Me.labelAutomaticBanDownloadLastUpdate.AutoSize = True
        Me.labelAutomaticBanDownloadLastUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAutomaticBanDownloadLastUpdate.ForeColor = System.Drawing.Color.Blue
        Me.labelAutomaticBanDownloadLastUpdate.Location = New System.Drawing.Point(8, 113)
        Me.labelAutomaticBanDownloadLastUpdate.Name = "labelAutomaticBanDownloadLastUpdate"
        Me.labelAutomaticBanDownloadLastUpdate.Size = New System.Drawing.Size(91, 13)
        Me.labelAutomaticBanDownloadLastUpdate.TabIndex = 2
        Me.labelAutomaticBanDownloadLastUpdate.Text = "Last download at:"
        '
        'labelAutoBanDownloadInterval
        '
        Me.labelAutoBanDownloadInterval.AutoSize = True
        Me.labelAutoBanDownloadInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAutoBanDownloadInterval.Location = New System.Drawing.Point(217, 22)
        Me.labelAutoBanDownloadInterval.Name = "labelAutoBanDownloadInterval"
        Me.labelAutoBanDownloadInterval.Size = New System.Drawing.Size(62, 13)
        Me.labelAutoBanDownloadInterval.TabIndex = 11
        Me.labelAutoBanDownloadInterval.Text = "Interval (m):"
        '
        'textBoxAutomaticBanDownloadInterval
        '
        Me.textBoxAutomaticBanDownloadInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAutomaticBanDownloadInterval.Location = New System.Drawing.Point(285, 19)
        Me.textBoxAutomaticBanDownloadInterval.Name = "textBoxAutomaticBanDownloadInterval"
        Me.textBoxAutomaticBanDownloadInterval.Size = New System.Drawing.Size(100, 20)
        Me.textBoxAutomaticBanDownloadInterval.TabIndex = 10
        '
        'checkBoxAutomaticBanDownloadEnabled
        '
        Me.checkBoxAutomaticBanDownloadEnabled.AutoSize = True
        Me.checkBoxAutomaticBanDownloadEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAutomaticBanDownloadEnabled.Location = New System.Drawing.Point(11, 21)
        Me.checkBoxAutomaticBanDownloadEnabled.Name = "checkBoxAutomaticBanDownloadEnabled"
        Me.checkBoxAutomaticBanDownloadEnabled.Size = New System.Drawing.Size(65, 17)
        Me.checkBoxAutomaticBanDownloadEnabled.TabIndex = 9
        Me.checkBoxAutomaticBanDownloadEnabled.Text = "Enabled"
        Me.checkBoxAutomaticBanDownloadEnabled.UseVisualStyleBackColor = True
        '
        'textBoxAutomaticBanDownloadURL
        '
        Me.textBoxAutomaticBanDownloadURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAutomaticBanDownloadURL.Location = New System.Drawing.Point(11, 57)
        Me.textBoxAutomaticBanDownloadURL.Name = "textBoxAutomaticBanDownloadURL"
        Me.textBoxAutomaticBanDownloadURL.Size = New System.Drawing.Size(374, 20)
        Me.textBoxAutomaticBanDownloadURL.TabIndex = 8
        '
        'buttonBanDownloadNow
        '
        Me.buttonBanDownloadNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonBanDownloadNow.Location = New System.Drawing.Point(11, 83)
        Me.buttonBanDownloadNow.Name = "buttonBanDownloadNow"
        Me.buttonBanDownloadNow.Size = New System.Drawing.Size(93, 23)
        Me.buttonBanDownloadNow.TabIndex = 6
        Me.buttonBanDownloadNow.Text = "Download now"
        Me.buttonBanDownloadNow.UseVisualStyleBackColor = True
        '
        'labelAutoBanDownloadURL
        '
        Me.labelAutoBanDownloadURL.AutoSize = True
        Me.labelAutoBanDownloadURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAutoBanDownloadURL.Location = New System.Drawing.Point(8, 41)
        Me.labelAutoBanDownloadURL.Name = "labelAutoBanDownloadURL"
        Me.labelAutoBanDownloadURL.Size = New System.Drawing.Size(83, 13)
        Me.labelAutoBanDownloadURL.TabIndex = 1
        Me.labelAutoBanDownloadURL.Text = "Download URL:"
        '
        'tabPageAutoSay
        '
        Me.tabPageAutoSay.Controls.Add(Me.labelAutoSayWait)
        Me.tabPageAutoSay.Controls.Add(Me.labelAutoSayInterval)
        Me.tabPageAutoSay.Controls.Add(Me.textBoxAutoSayInterval)
        Me.tabPageAutoSay.Controls.Add(Me.buttonAutoSayDelete)
        Me.tabPageAutoSay.Controls.Add(Me.buttonAutoSayAdd)
        Me.tabPageAutoSay.Controls.Add(Me.textBoxAutoSayWait)
        Me.tabPageAutoSay.Controls.Add(Me.buttonAutoSayDown)
        Me.tabPageAutoSay.Controls.Add(Me.buttonAutoSayUp)
        Me.tabPageAutoSay.Controls.Add(Me.checkBoxAutoSayEnabled)
        Me.tabPageAutoSay.Controls.Add(Me.buttonAutoSaySaveSettings)
        Me.tabPageAutoSay.Controls.Add(Me.listViewAutoSay)
        Me.tabPageAutoSay.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAutoSay.Name = "tabPageAutoSay"
        Me.tabPageAutoSay.Size = New System.Drawing.Size(619, 310)
        Me.tabPageAutoSay.TabIndex = 9
        Me.tabPageAutoSay.Text = "Auto-Say"
        Me.tabPageAutoSay.UseVisualStyleBackColor = True
        '
        'labelAutoSayWait
        '
        Me.labelAutoSayWait.AutoSize = True
        Me.labelAutoSayWait.Location = New System.Drawing.Point(338, 284)
        Me.labelAutoSayWait.Name = "labelAutoSayWait"
        Me.labelAutoSayWait.Size = New System.Drawing.Size(32, 13)
        Me.labelAutoSayWait.TabIndex = 9
        Me.labelAutoSayWait.Text = "Wait:"
        '
        'labelAutoSayInterval
        '
        Me.labelAutoSayInterval.AutoSize = True
        Me.labelAutoSayInterval.Location = New System.Drawing.Point(234, 284)
        Me.labelAutoSayInterval.Name = "labelAutoSayInterval"
        Me.labelAutoSayInterval.Size = New System.Drawing.Size(45, 13)
        Me.labelAutoSayInterval.TabIndex = 9
        Me.labelAutoSayInterval.Text = "Interval:"
        '
        'textBoxAutoSayInterval
        '
        Me.textBoxAutoSayInterval.Location = New System.Drawing.Point(285, 280)
        Me.textBoxAutoSayInterval.Name = "textBoxAutoSayInterval"
        Me.textBoxAutoSayInterval.Size = New System.Drawing.Size(49, 20)
        Me.textBoxAutoSayInterval.TabIndex = 5
        '
        'buttonAutoSayDelete
        '
        Me.buttonAutoSayDelete.Location = New System.Drawing.Point(64, 279)
        Me.buttonAutoSayDelete.Name = "buttonAutoSayDelete"
        Me.buttonAutoSayDelete.Size = New System.Drawing.Size(47, 23)
        Me.buttonAutoSayDelete.TabIndex = 2
        Me.buttonAutoSayDelete.Text = "Delete"
        Me.buttonAutoSayDelete.UseVisualStyleBackColor = True
        '
        'buttonAutoSayAdd
        '
        Me.buttonAutoSayAdd.Location = New System.Drawing.Point(11, 279)
        Me.buttonAutoSayAdd.Name = "buttonAutoSayAdd"
        Me.buttonAutoSayAdd.Size = New System.Drawing.Size(47, 23)
        Me.buttonAutoSayAdd.TabIndex = 1
        Me.buttonAutoSayAdd.Text = "Add"
        Me.buttonAutoSayAdd.UseVisualStyleBackColor = True
        '
        'textBoxAutoSayWait
        '
        Me.textBoxAutoSayWait.Location = New System.Drawing.Point(376, 280)
        Me.textBoxAutoSayWait.Name = "textBoxAutoSayWait"
        Me.textBoxAutoSayWait.Size = New System.Drawing.Size(51, 20)
        Me.textBoxAutoSayWait.TabIndex = 6
        '
        'buttonAutoSayDown
        '
        Me.buttonAutoSayDown.Location = New System.Drawing.Point(172, 279)
        Me.buttonAutoSayDown.Name = "buttonAutoSayDown"
        Me.buttonAutoSayDown.Size = New System.Drawing.Size(49, 23)
        Me.buttonAutoSayDown.TabIndex = 4
        Me.buttonAutoSayDown.Text = "Down"
        Me.buttonAutoSayDown.UseVisualStyleBackColor = True
        '
        'buttonAutoSayUp
        '
        Me.buttonAutoSayUp.Location = New System.Drawing.Point(117, 279)
        Me.buttonAutoSayUp.Name = "buttonAutoSayUp"
        Me.buttonAutoSayUp.Size = New System.Drawing.Size(49, 23)
        Me.buttonAutoSayUp.TabIndex = 3
        Me.buttonAutoSayUp.Text = "Up"
        Me.buttonAutoSayUp.UseVisualStyleBackColor = True
        '
        'checkBoxAutoSayEnabled
        '
        Me.checkBoxAutoSayEnabled.AutoSize = True
        Me.checkBoxAutoSayEnabled.Location = New System.Drawing.Point(449, 282)
        Me.checkBoxAutoSayEnabled.Name = "checkBoxAutoSayEnabled"
        Me.checkBoxAutoSayEnabled.Size = New System.Drawing.Size(65, 17)
        Me.checkBoxAutoSayEnabled.TabIndex = 7
        Me.checkBoxAutoSayEnabled.Text = "Enabled"
        Me.checkBoxAutoSayEnabled.UseVisualStyleBackColor = True
        '
        'buttonAutoSaySaveSettings
        '
        Me.buttonAutoSaySaveSettings.Location = New System.Drawing.Point(520, 279)
        Me.buttonAutoSaySaveSettings.Name = "buttonAutoSaySaveSettings"
        Me.buttonAutoSaySaveSettings.Size = New System.Drawing.Size(89, 23)
        Me.buttonAutoSaySaveSettings.TabIndex = 8
        Me.buttonAutoSaySaveSettings.Text = "Save settings"
        Me.buttonAutoSaySaveSettings.UseVisualStyleBackColor = True
        '
        'listViewAutoSay
        '
        Me.listViewAutoSay.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeaderAutoSayText})
        Me.listViewAutoSay.FullRowSelect = True
        Me.listViewAutoSay.GridLines = True
        Me.listViewAutoSay.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.listViewAutoSay.HideSelection = False
        Me.listViewAutoSay.Location = New System.Drawing.Point(11, 12)
        Me.listViewAutoSay.Name = "listViewAutoSay"
        Me.listViewAutoSay.Size = New System.Drawing.Size(597, 257)
        Me.listViewAutoSay.TabIndex = 0
        Me.listViewAutoSay.UseCompatibleStateImageBehavior = False
        Me.listViewAutoSay.View = System.Windows.Forms.View.Details
        '
        'columnHeaderAutoSayText
        '
        Me.columnHeaderAutoSayText.Text = "Auto-Say text"
        Me.columnHeaderAutoSayText.Width = 575
        '
        'tabPageAdmins
        '
        Me.tabPageAdmins.Controls.Add(Me.textBoxAdminThreads)
        Me.tabPageAdmins.Controls.Add(Me.listViewAdmins)
        Me.tabPageAdmins.Controls.Add(Me.buttonAdminDisconnect)
        Me.tabPageAdmins.Controls.Add(Me.groupBoxRconnectServer)
        Me.tabPageAdmins.Controls.Add(Me.buttonAddAdmin)
        Me.tabPageAdmins.Controls.Add(Me.buttonDeleteAdmin)
        Me.tabPageAdmins.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAdmins.Name = "tabPageAdmins"
        Me.tabPageAdmins.Size = New System.Drawing.Size(619, 310)
        Me.tabPageAdmins.TabIndex = 2
        Me.tabPageAdmins.Text = "Multi-Admins"
        Me.tabPageAdmins.UseVisualStyleBackColor = True
        '
        'textBoxAdminThreads
        '
        Me.textBoxAdminThreads.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxAdminThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAdminThreads.Location = New System.Drawing.Point(173, 284)
        Me.textBoxAdminThreads.Name = "textBoxAdminThreads"
        Me.textBoxAdminThreads.ReadOnly = True
        Me.textBoxAdminThreads.Size = New System.Drawing.Size(199, 13)
        Me.textBoxAdminThreads.TabIndex = 5
        '
        'listViewAdmins
        '
        Me.listViewAdmins.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colheaderAdminListAdminName, Me.colheaderAdminListAddress, Me.colheaderAdminListDomain, Me.colheaderAdminListStatus})
        Me.listViewAdmins.FullRowSelect = True
        Me.listViewAdmins.GridLines = True
        Me.listViewAdmins.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.listViewAdmins.HideSelection = False
        Me.listViewAdmins.Location = New System.Drawing.Point(11, 54)
        Me.listViewAdmins.Name = "listViewAdmins"
        Me.listViewAdmins.Size = New System.Drawing.Size(597, 215)
        Me.listViewAdmins.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.listViewAdmins.TabIndex = 0
        Me.listViewAdmins.UseCompatibleStateImageBehavior = False
        Me.listViewAdmins.View = System.Windows.Forms.View.Details
        '
        'colheaderAdminListAdminName
        '
        Me.colheaderAdminListAdminName.Text = "Admin Name"
        Me.colheaderAdminListAdminName.Width = 120
        '
        'colheaderAdminListAddress
        '
        Me.colheaderAdminListAddress.Text = "IP Address"
        Me.colheaderAdminListAddress.Width = 145
        '
        'colheaderAdminListDomain
        '
        Me.colheaderAdminListDomain.Text = "Domain"
        Me.colheaderAdminListDomain.Width = 190
        '
        'colheaderAdminListStatus
        '
        Me.colheaderAdminListStatus.Text = "Status"
        Me.colheaderAdminListStatus.Width = 121
        '
        'buttonAdminDisconnect
        '
        Me.buttonAdminDisconnect.Location = New System.Drawing.Point(520, 279)
        Me.buttonAdminDisconnect.Name = "buttonAdminDisconnect"
        Me.buttonAdminDisconnect.Size = New System.Drawing.Size(89, 23)
        Me.buttonAdminDisconnect.TabIndex = 3
        Me.buttonAdminDisconnect.Text = "Disconnect"
        Me.buttonAdminDisconnect.UseVisualStyleBackColor = True
        '
        'groupBoxRconnectServer
        '
        Me.groupBoxRconnectServer.Controls.Add(Me.buttonSaveRconnectProxyDetails)
        Me.groupBoxRconnectServer.Controls.Add(Me.checkBoxEnableRconnectMasterServer)
        Me.groupBoxRconnectServer.Controls.Add(Me.comboBoxRconMasterAddress)
        Me.groupBoxRconnectServer.Controls.Add(Me.textBoxRconnectPort)
        Me.groupBoxRconnectServer.Controls.Add(Me.labelRconnectPort)
        Me.groupBoxRconnectServer.Controls.Add(Me.labelRconnectAddress)
        Me.groupBoxRconnectServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxRconnectServer.Location = New System.Drawing.Point(11, 3)
        Me.groupBoxRconnectServer.Name = "groupBoxRconnectServer"
        Me.groupBoxRconnectServer.Size = New System.Drawing.Size(597, 45)
        Me.groupBoxRconnectServer.TabIndex = 2
        Me.groupBoxRconnectServer.TabStop = False
        Me.groupBoxRconnectServer.Text = "Rconnect Proxy (Multi-Admin mode):"
        '
        'buttonSaveRconnectProxyDetails
        '
        Me.buttonSaveRconnectProxyDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonSaveRconnectProxyDetails.Location = New System.Drawing.Point(516, 14)
        Me.buttonSaveRconnectProxyDetails.Name = "buttonSaveRconnectProxyDetails"
        Me.buttonSaveRconnectProxyDetails.Size = New System.Drawing.Size(75, 23)
        Me.buttonSaveRconnectProxyDetails.TabIndex = 3
        Me.buttonSaveRconnectProxyDetails.Text = "Save"
        Me.buttonSaveRconnectProxyDetails.UseVisualStyleBackColor = True
        '
        'checkBoxEnableRconnectMasterServer
        '
        Me.checkBoxEnableRconnectMasterServer.AutoSize = True
        Me.checkBoxEnableRconnectMasterServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxEnableRconnectMasterServer.Location = New System.Drawing.Point(446, 18)
        Me.checkBoxEnableRconnectMasterServer.Name = "checkBoxEnableRconnectMasterServer"
        Me.checkBoxEnableRconnectMasterServer.Size = New System.Drawing.Size(65, 17)
        Me.checkBoxEnableRconnectMasterServer.TabIndex = 2
        Me.checkBoxEnableRconnectMasterServer.Text = "Enabled"
        Me.checkBoxEnableRconnectMasterServer.UseVisualStyleBackColor = True
        '
        'comboBoxRconMasterAddress
        '
        Me.comboBoxRconMasterAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboBoxRconMasterAddress.FormattingEnabled = True
        Me.comboBoxRconMasterAddress.Location = New System.Drawing.Point(60, 17)
        Me.comboBoxRconMasterAddress.Name = "comboBoxRconMasterAddress"
        Me.comboBoxRconMasterAddress.Size = New System.Drawing.Size(269, 21)
        Me.comboBoxRconMasterAddress.TabIndex = 0
        '
        'textBoxRconnectPort
        '
        Me.textBoxRconnectPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxRconnectPort.Location = New System.Drawing.Point(370, 16)
        Me.textBoxRconnectPort.Name = "textBoxRconnectPort"
        Me.textBoxRconnectPort.Size = New System.Drawing.Size(68, 20)
        Me.textBoxRconnectPort.TabIndex = 1
        '
        'labelRconnectPort
        '
        Me.labelRconnectPort.AutoSize = True
        Me.labelRconnectPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelRconnectPort.Location = New System.Drawing.Point(335, 20)
        Me.labelRconnectPort.Name = "labelRconnectPort"
        Me.labelRconnectPort.Size = New System.Drawing.Size(29, 13)
        Me.labelRconnectPort.TabIndex = 2
        Me.labelRconnectPort.Text = "Port:"
        '
        'labelRconnectAddress
        '
        Me.labelRconnectAddress.AutoSize = True
        Me.labelRconnectAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelRconnectAddress.Location = New System.Drawing.Point(6, 20)
        Me.labelRconnectAddress.Name = "labelRconnectAddress"
        Me.labelRconnectAddress.Size = New System.Drawing.Size(48, 13)
        Me.labelRconnectAddress.TabIndex = 2
        Me.labelRconnectAddress.Text = "Address:"
        '
        'buttonAddAdmin
        '
        Me.buttonAddAdmin.Location = New System.Drawing.Point(11, 279)
        Me.buttonAddAdmin.Name = "buttonAddAdmin"
        Me.buttonAddAdmin.Size = New System.Drawing.Size(75, 23)
        Me.buttonAddAdmin.TabIndex = 1
        Me.buttonAddAdmin.Text = "Add"
        Me.buttonAddAdmin.UseVisualStyleBackColor = True
        '
        'buttonDeleteAdmin
        '
        Me.buttonDeleteAdmin.Location = New System.Drawing.Point(92, 279)
        Me.buttonDeleteAdmin.Name = "buttonDeleteAdmin"
        Me.buttonDeleteAdmin.Size = New System.Drawing.Size(75, 23)
        Me.buttonDeleteAdmin.TabIndex = 2
        Me.buttonDeleteAdmin.Text = "Delete"
        Me.buttonDeleteAdmin.UseVisualStyleBackColor = True
        '
        'tabPageStatus
        '
        Me.tabPageStatus.Controls.Add(Me.buttonSaveMapRotation)
        Me.tabPageStatus.Controls.Add(Me.buttonLoadMapRotation)
        Me.tabPageStatus.Controls.Add(Me.groupBoxMapRotation)
        Me.tabPageStatus.Controls.Add(Me.groupBoxServerStatusMap)
        Me.tabPageStatus.Controls.Add(Me.buttonRefreshStatusTab)
        Me.tabPageStatus.Location = New System.Drawing.Point(4, 22)
        Me.tabPageStatus.Name = "tabPageStatus"
        Me.tabPageStatus.Size = New System.Drawing.Size(619, 310)
        Me.tabPageStatus.TabIndex = 8
        Me.tabPageStatus.Text = "Map"
        Me.tabPageStatus.UseVisualStyleBackColor = True
        '
        'buttonSaveMapRotation
        '
        Me.buttonSaveMapRotation.Location = New System.Drawing.Point(105, 279)
        Me.buttonSaveMapRotation.Name = "buttonSaveMapRotation"
        Me.buttonSaveMapRotation.Size = New System.Drawing.Size(88, 23)
        Me.buttonSaveMapRotation.TabIndex = 1
        Me.buttonSaveMapRotation.Text = "Save rotation"
        Me.buttonSaveMapRotation.UseVisualStyleBackColor = True
        '
        'buttonLoadMapRotation
        '
        Me.buttonLoadMapRotation.Location = New System.Drawing.Point(11, 279)
        Me.buttonLoadMapRotation.Name = "buttonLoadMapRotation"
        Me.buttonLoadMapRotation.Size = New System.Drawing.Size(88, 23)
        Me.buttonLoadMapRotation.TabIndex = 0
        Me.buttonLoadMapRotation.Text = "Load rotation"
        Me.buttonLoadMapRotation.UseVisualStyleBackColor = True
        '
        'groupBoxMapRotation
        '
        Me.groupBoxMapRotation.Controls.Add(Me.textBoxMapRotationEditor)
        Me.groupBoxMapRotation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxMapRotation.Location = New System.Drawing.Point(11, 100)
        Me.groupBoxMapRotation.Name = "groupBoxMapRotation"
        Me.groupBoxMapRotation.Size = New System.Drawing.Size(597, 173)
        Me.groupBoxMapRotation.TabIndex = 15
        Me.groupBoxMapRotation.TabStop = False
        Me.groupBoxMapRotation.Text = "Map rotation"
        '
        'textBoxMapRotationEditor
        '
        Me.textBoxMapRotationEditor.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxMapRotationEditor.Location = New System.Drawing.Point(13, 19)
        Me.textBoxMapRotationEditor.Multiline = True
        Me.textBoxMapRotationEditor.Name = "textBoxMapRotationEditor"
        Me.textBoxMapRotationEditor.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textBoxMapRotationEditor.Size = New System.Drawing.Size(572, 148)
        Me.textBoxMapRotationEditor.TabIndex = 0
        Me.textBoxMapRotationEditor.WordWrap = False
        '
        'groupBoxServerStatusMap
        '
        Me.groupBoxServerStatusMap.Controls.Add(Me.buttonRestartRound)
        Me.groupBoxServerStatusMap.Controls.Add(Me.buttonChangeTimeLimit)
        Me.groupBoxServerStatusMap.Controls.Add(Me.textBoxTimeLimit)
        Me.groupBoxServerStatusMap.Controls.Add(Me.labelTimeLimit)
        Me.groupBoxServerStatusMap.Controls.Add(Me.buttonQueueMap)
        Me.groupBoxServerStatusMap.Controls.Add(Me.comboBoxServerGameMode)
        Me.groupBoxServerStatusMap.Controls.Add(Me.buttonLoadMap)
        Me.groupBoxServerStatusMap.Controls.Add(Me.comboBoxCrysisServerCurrMap)
        Me.groupBoxServerStatusMap.Controls.Add(Me.labelGameMode)
        Me.groupBoxServerStatusMap.Controls.Add(Me.labelCrysisServerCurrMap)
        Me.groupBoxServerStatusMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxServerStatusMap.Location = New System.Drawing.Point(11, 12)
        Me.groupBoxServerStatusMap.Name = "groupBoxServerStatusMap"
        Me.groupBoxServerStatusMap.Size = New System.Drawing.Size(597, 82)
        Me.groupBoxServerStatusMap.TabIndex = 14
        Me.groupBoxServerStatusMap.TabStop = False
        Me.groupBoxServerStatusMap.Text = "Current Map:"
        '
        'buttonRestartRound
        '
        Me.buttonRestartRound.Enabled = False
        Me.buttonRestartRound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonRestartRound.Location = New System.Drawing.Point(510, 46)
        Me.buttonRestartRound.Name = "buttonRestartRound"
        Me.buttonRestartRound.Size = New System.Drawing.Size(75, 23)
        Me.buttonRestartRound.TabIndex = 8
        Me.buttonRestartRound.Text = "Restart"
        Me.buttonRestartRound.UseVisualStyleBackColor = True
        '
        'buttonChangeTimeLimit
        '
        Me.buttonChangeTimeLimit.Enabled = False
        Me.buttonChangeTimeLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonChangeTimeLimit.Location = New System.Drawing.Point(425, 46)
        Me.buttonChangeTimeLimit.Name = "buttonChangeTimeLimit"
        Me.buttonChangeTimeLimit.Size = New System.Drawing.Size(75, 23)
        Me.buttonChangeTimeLimit.TabIndex = 7
        Me.buttonChangeTimeLimit.Text = "Change"
        Me.buttonChangeTimeLimit.UseVisualStyleBackColor = True
        '
        'textBoxTimeLimit
        '
        Me.textBoxTimeLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxTimeLimit.Location = New System.Drawing.Point(333, 48)
        Me.textBoxTimeLimit.Name = "textBoxTimeLimit"
        Me.textBoxTimeLimit.Size = New System.Drawing.Size(86, 20)
        Me.textBoxTimeLimit.TabIndex = 6
        Me.textBoxTimeLimit.Text = "60"
        Me.textBoxTimeLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelTimeLimit
        '
        Me.labelTimeLimit.AutoSize = True
        Me.labelTimeLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelTimeLimit.Location = New System.Drawing.Point(242, 51)
        Me.labelTimeLimit.Name = "labelTimeLimit"
        Me.labelTimeLimit.Size = New System.Drawing.Size(85, 13)
        Me.labelTimeLimit.TabIndex = 5
        Me.labelTimeLimit.Text = "Time Limit (min.):"
        '
        'buttonQueueMap
        '
        Me.buttonQueueMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonQueueMap.Location = New System.Drawing.Point(510, 19)
        Me.buttonQueueMap.Name = "buttonQueueMap"
        Me.buttonQueueMap.Size = New System.Drawing.Size(75, 23)
        Me.buttonQueueMap.TabIndex = 2
        Me.buttonQueueMap.Text = "Queue map"
        Me.buttonQueueMap.UseVisualStyleBackColor = True
        '
        'comboBoxServerGameMode
        '
        Me.comboBoxServerGameMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboBoxServerGameMode.FormattingEnabled = True
        Me.comboBoxServerGameMode.Items.AddRange(New Object() {"Disable Nanosuit", "Enable Nanosuit"})
        Me.comboBoxServerGameMode.Location = New System.Drawing.Point(84, 48)
        Me.comboBoxServerGameMode.Name = "comboBoxServerGameMode"
        Me.comboBoxServerGameMode.Size = New System.Drawing.Size(142, 21)
        Me.comboBoxServerGameMode.TabIndex = 3
        '
        'buttonLoadMap
        '
        Me.buttonLoadMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonLoadMap.Location = New System.Drawing.Point(425, 19)
        Me.buttonLoadMap.Name = "buttonLoadMap"
        Me.buttonLoadMap.Size = New System.Drawing.Size(75, 23)
        Me.buttonLoadMap.TabIndex = 1
        Me.buttonLoadMap.Text = "Load map"
        Me.buttonLoadMap.UseVisualStyleBackColor = True
        '
        'comboBoxCrysisServerCurrMap
        '
        Me.comboBoxCrysisServerCurrMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboBoxCrysisServerCurrMap.FormattingEnabled = True
        Me.comboBoxCrysisServerCurrMap.Location = New System.Drawing.Point(84, 21)
        Me.comboBoxCrysisServerCurrMap.Name = "comboBoxCrysisServerCurrMap"
        Me.comboBoxCrysisServerCurrMap.Size = New System.Drawing.Size(335, 21)
        Me.comboBoxCrysisServerCurrMap.TabIndex = 0
        '
        'labelGameMode
        '
        Me.labelGameMode.AutoSize = True
        Me.labelGameMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelGameMode.Location = New System.Drawing.Point(10, 51)
        Me.labelGameMode.Name = "labelGameMode"
        Me.labelGameMode.Size = New System.Drawing.Size(68, 13)
        Me.labelGameMode.TabIndex = 1
        Me.labelGameMode.Text = "Game Mode:"
        '
        'labelCrysisServerCurrMap
        '
        Me.labelCrysisServerCurrMap.AutoSize = True
        Me.labelCrysisServerCurrMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelCrysisServerCurrMap.Location = New System.Drawing.Point(10, 24)
        Me.labelCrysisServerCurrMap.Name = "labelCrysisServerCurrMap"
        Me.labelCrysisServerCurrMap.Size = New System.Drawing.Size(31, 13)
        Me.labelCrysisServerCurrMap.TabIndex = 1
        Me.labelCrysisServerCurrMap.Text = "Map:"
        '
        'buttonRefreshStatusTab
        '
        Me.buttonRefreshStatusTab.Location = New System.Drawing.Point(521, 279)
        Me.buttonRefreshStatusTab.Name = "buttonRefreshStatusTab"
        Me.buttonRefreshStatusTab.Size = New System.Drawing.Size(88, 23)
        Me.buttonRefreshStatusTab.TabIndex = 4
        Me.buttonRefreshStatusTab.Text = "Refresh"
        Me.buttonRefreshStatusTab.UseVisualStyleBackColor = True
        '
        'tabPageNames
        '
        Me.tabPageNames.Controls.Add(Me.buttonNamesMoveBottom)
        Me.tabPageNames.Controls.Add(Me.buttonNamesMoveTop)
        Me.tabPageNames.Controls.Add(Me.buttonNamesMoveDown)
        Me.tabPageNames.Controls.Add(Me.buttonNamesMoveUp)
        Me.tabPageNames.Controls.Add(Me.buttonSaveNames)
        Me.tabPageNames.Controls.Add(Me.buttonPlayerNameDelete)
        Me.tabPageNames.Controls.Add(Me.buttonPlayerNameAdd)
        Me.tabPageNames.Controls.Add(Me.listViewPlayerNames)
        Me.tabPageNames.Location = New System.Drawing.Point(4, 22)
        Me.tabPageNames.Name = "tabPageNames"
        Me.tabPageNames.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageNames.Size = New System.Drawing.Size(619, 310)
        Me.tabPageNames.TabIndex = 11
        Me.tabPageNames.Text = "Names"
        Me.tabPageNames.UseVisualStyleBackColor = True
        '
        'buttonNamesMoveBottom
        '
        Me.buttonNamesMoveBottom.Location = New System.Drawing.Point(402, 279)
        Me.buttonNamesMoveBottom.Name = "buttonNamesMoveBottom"
        Me.buttonNamesMoveBottom.Size = New System.Drawing.Size(51, 23)
        Me.buttonNamesMoveBottom.TabIndex = 5
        Me.buttonNamesMoveBottom.Text = "Bottom"
        Me.buttonNamesMoveBottom.UseVisualStyleBackColor = True
        '
        'buttonNamesMoveTop
        '
        Me.buttonNamesMoveTop.Location = New System.Drawing.Point(345, 279)
        Me.buttonNamesMoveTop.Name = "buttonNamesMoveTop"
        Me.buttonNamesMoveTop.Size = New System.Drawing.Size(51, 23)
        Me.buttonNamesMoveTop.TabIndex = 5
        Me.buttonNamesMoveTop.Text = "Top"
        Me.buttonNamesMoveTop.UseVisualStyleBackColor = True
        '
        'buttonNamesMoveDown
        '
        Me.buttonNamesMoveDown.Location = New System.Drawing.Point(288, 279)
        Me.buttonNamesMoveDown.Name = "buttonNamesMoveDown"
        Me.buttonNamesMoveDown.Size = New System.Drawing.Size(51, 23)
        Me.buttonNamesMoveDown.TabIndex = 4
        Me.buttonNamesMoveDown.Text = "Down"
        Me.buttonNamesMoveDown.UseVisualStyleBackColor = True
        '
        'buttonNamesMoveUp
        '
        Me.buttonNamesMoveUp.Location = New System.Drawing.Point(231, 279)
        Me.buttonNamesMoveUp.Name = "buttonNamesMoveUp"
        Me.buttonNamesMoveUp.Size = New System.Drawing.Size(51, 23)
        Me.buttonNamesMoveUp.TabIndex = 4
        Me.buttonNamesMoveUp.Text = "Up"
        Me.buttonNamesMoveUp.UseVisualStyleBackColor = True
        '
        'buttonSaveNames
        '
        Me.buttonSaveNames.Location = New System.Drawing.Point(520, 279)
        Me.buttonSaveNames.Name = "buttonSaveNames"
        Me.buttonSaveNames.Size = New System.Drawing.Size(89, 23)
        Me.buttonSaveNames.TabIndex = 3
        Me.buttonSaveNames.Text = "Save Names"
        Me.buttonSaveNames.UseVisualStyleBackColor = True
        '
        'buttonPlayerNameDelete
        '
        Me.buttonPlayerNameDelete.Location = New System.Drawing.Point(92, 279)
        Me.buttonPlayerNameDelete.Name = "buttonPlayerNameDelete"
        Me.buttonPlayerNameDelete.Size = New System.Drawing.Size(75, 23)
        Me.buttonPlayerNameDelete.TabIndex = 2
        Me.buttonPlayerNameDelete.Text = "Delete"
        Me.buttonPlayerNameDelete.UseVisualStyleBackColor = True
        '
        'buttonPlayerNameAdd
        '
        Me.buttonPlayerNameAdd.Location = New System.Drawing.Point(11, 279)
        Me.buttonPlayerNameAdd.Name = "buttonPlayerNameAdd"
        Me.buttonPlayerNameAdd.Size = New System.Drawing.Size(75, 23)
        Me.buttonPlayerNameAdd.TabIndex = 1
        Me.buttonPlayerNameAdd.Text = "Add"
        Me.buttonPlayerNameAdd.UseVisualStyleBackColor = True
        '
        'listViewPlayerNames
        '
        Me.listViewPlayerNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colheaderPlayerName, Me.colHeaderPlayerProfileIDs, Me.colHeaderPlayerAction})
        Me.listViewPlayerNames.FullRowSelect = True
        Me.listViewPlayerNames.GridLines = True
        Me.listViewPlayerNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.listViewPlayerNames.Location = New System.Drawing.Point(11, 12)
        Me.listViewPlayerNames.Name = "listViewPlayerNames"
        Me.listViewPlayerNames.Size = New System.Drawing.Size(597, 257)
        Me.listViewPlayerNames.TabIndex = 0
        Me.listViewPlayerNames.UseCompatibleStateImageBehavior = False
        Me.listViewPlayerNames.View = System.Windows.Forms.View.Details
        '
        'colheaderPlayerName
        '
        Me.colheaderPlayerName.Text = "Name"
        Me.colheaderPlayerName.Width = 200
        '
        'colHeaderPlayerProfileIDs
        '
        Me.colHeaderPlayerProfileIDs.Text = "Profile IDs"
        Me.colHeaderPlayerProfileIDs.Width = 230
        '
        'colHeaderPlayerAction
        '
        Me.colHeaderPlayerAction.Text = "Action"
        Me.colHeaderPlayerAction.Width = 135
        '
        'tabPageWeb
        '
        Me.tabPageWeb.Controls.Add(Me.TabControlWeb)
        Me.tabPageWeb.Location = New System.Drawing.Point(4, 22)
        Me.tabPageWeb.Name = "tabPageWeb"
        Me.tabPageWeb.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageWeb.Size = New System.Drawing.Size(619, 310)
        Me.tabPageWeb.TabIndex = 12
        Me.tabPageWeb.Text = "Web"
        Me.tabPageWeb.UseVisualStyleBackColor = True
        '
        'TabControlWeb
        '
        Me.TabControlWeb.Controls.Add(Me.TabPageWebBrowser)
        Me.TabControlWeb.Controls.Add(Me.TabPageWebServerSettings)
        Me.TabControlWeb.Location = New System.Drawing.Point(3, 3)
        Me.TabControlWeb.Name = "TabControlWeb"
        Me.TabControlWeb.SelectedIndex = 0
        Me.TabControlWeb.Size = New System.Drawing.Size(613, 304)
        Me.TabControlWeb.TabIndex = 5
        '
        'TabPageWebBrowser
        '
        Me.TabPageWebBrowser.Controls.Add(Me.TextBoxButtonWebBrowserURL)
        Me.TabPageWebBrowser.Controls.Add(Me.ButtonWebBrowserStop)
        Me.TabPageWebBrowser.Controls.Add(Me.ButtonWebBrowserReload)
        Me.TabPageWebBrowser.Controls.Add(Me.ButtonWebBrowserForward)
        Me.TabPageWebBrowser.Controls.Add(Me.ButtonWebBrowserBack)
        Me.TabPageWebBrowser.Controls.Add(Me.WebBrowserMain)
        Me.TabPageWebBrowser.Location = New System.Drawing.Point(4, 22)
        Me.TabPageWebBrowser.Name = "TabPageWebBrowser"
        Me.TabPageWebBrowser.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageWebBrowser.Size = New System.Drawing.Size(605, 278)
        Me.TabPageWebBrowser.TabIndex = 1
        Me.TabPageWebBrowser.Text = "Web Browser"
        Me.TabPageWebBrowser.UseVisualStyleBackColor = True
        '
        'TextBoxButtonWebBrowserURL
        '
        Me.TextBoxButtonWebBrowserURL.Location = New System.Drawing.Point(213, 6)
        Me.TextBoxButtonWebBrowserURL.Name = "TextBoxButtonWebBrowserURL"
        Me.TextBoxButtonWebBrowserURL.Size = New System.Drawing.Size(386, 20)
        Me.TextBoxButtonWebBrowserURL.TabIndex = 8
        '
        'ButtonWebBrowserStop
        '
        Me.ButtonWebBrowserStop.Location = New System.Drawing.Point(158, 5)
        Me.ButtonWebBrowserStop.Name = "ButtonWebBrowserStop"
        Me.ButtonWebBrowserStop.Size = New System.Drawing.Size(49, 22)
        Me.ButtonWebBrowserStop.TabIndex = 6
        Me.ButtonWebBrowserStop.Text = "STOP"
        Me.ButtonWebBrowserStop.UseVisualStyleBackColor = True
        '
        'ButtonWebBrowserReload
        '
        Me.ButtonWebBrowserReload.Location = New System.Drawing.Point(92, 5)
        Me.ButtonWebBrowserReload.Name = "ButtonWebBrowserReload"
        Me.ButtonWebBrowserReload.Size = New System.Drawing.Size(60, 22)
        Me.ButtonWebBrowserReload.TabIndex = 7
        Me.ButtonWebBrowserReload.Text = "RELOAD"
        Me.ButtonWebBrowserReload.UseVisualStyleBackColor = True
        '
        'ButtonWebBrowserForward
        '
        Me.ButtonWebBrowserForward.Location = New System.Drawing.Point(50, 5)
        Me.ButtonWebBrowserForward.Name = "ButtonWebBrowserForward"
        Me.ButtonWebBrowserForward.Size = New System.Drawing.Size(36, 22)
        Me.ButtonWebBrowserForward.TabIndex = 4
        Me.ButtonWebBrowserForward.Text = ">>"
        Me.ButtonWebBrowserForward.UseVisualStyleBackColor = True
        '
        'ButtonWebBrowserBack
        '
        Me.ButtonWebBrowserBack.Location = New System.Drawing.Point(8, 5)
        Me.ButtonWebBrowserBack.Name = "ButtonWebBrowserBack"
        Me.ButtonWebBrowserBack.Size = New System.Drawing.Size(36, 22)
        Me.ButtonWebBrowserBack.TabIndex = 5
        Me.ButtonWebBrowserBack.Text = "<<"
        Me.ButtonWebBrowserBack.UseVisualStyleBackColor = True
        '
        'WebBrowserMain
        '
        Me.WebBrowserMain.Location = New System.Drawing.Point(6, 33)
        Me.WebBrowserMain.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserMain.Name = "WebBrowserMain"
        Me.WebBrowserMain.ScriptErrorsSuppressed = True
        Me.WebBrowserMain.Size = New System.Drawing.Size(593, 239)
        Me.WebBrowserMain.TabIndex = 3
        Me.WebBrowserMain.Url = New System.Uri("", System.UriKind.Relative)
        '
        'TabPageWebServerSettings
        '
        Me.TabPageWebServerSettings.Controls.Add(Me.buttonWebServerSaveSettings)
        Me.TabPageWebServerSettings.Controls.Add(Me.groupBoxWebServerStatus)
        Me.TabPageWebServerSettings.Controls.Add(Me.groupBoxWebServerSettings)
        Me.TabPageWebServerSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabPageWebServerSettings.Name = "TabPageWebServerSettings"
        Me.TabPageWebServerSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageWebServerSettings.Size = New System.Drawing.Size(605, 278)
        Me.TabPageWebServerSettings.TabIndex = 0
        Me.TabPageWebServerSettings.Text = "Web Server Settings"
        Me.TabPageWebServerSettings.UseVisualStyleBackColor = True
        '
        'buttonWebServerSaveSettings
        '
        Me.buttonWebServerSaveSettings.Location = New System.Drawing.Point(510, 249)
        Me.buttonWebServerSaveSettings.Name = "buttonWebServerSaveSettings"
        Me.buttonWebServerSaveSettings.Size = New System.Drawing.Size(89, 23)
        Me.buttonWebServerSaveSettings.TabIndex = 5
        Me.buttonWebServerSaveSettings.Text = "Save Settings"
        Me.buttonWebServerSaveSettings.UseVisualStyleBackColor = True
        '
        'groupBoxWebServerStatus
        '
        Me.groupBoxWebServerStatus.Controls.Add(Me.buttonWebServerClearStatus)
        Me.groupBoxWebServerStatus.Controls.Add(Me.labelWebServerStatus)
        Me.groupBoxWebServerStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxWebServerStatus.Location = New System.Drawing.Point(6, 115)
        Me.groupBoxWebServerStatus.Name = "groupBoxWebServerStatus"
        Me.groupBoxWebServerStatus.Size = New System.Drawing.Size(514, 89)
        Me.groupBoxWebServerStatus.TabIndex = 4
        Me.groupBoxWebServerStatus.TabStop = False
        Me.groupBoxWebServerStatus.Text = "Web-Server Status:"
        '
        'buttonWebServerClearStatus
        '
        Me.buttonWebServerClearStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonWebServerClearStatus.Location = New System.Drawing.Point(14, 53)
        Me.buttonWebServerClearStatus.Name = "buttonWebServerClearStatus"
        Me.buttonWebServerClearStatus.Size = New System.Drawing.Size(75, 23)
        Me.buttonWebServerClearStatus.TabIndex = 3
        Me.buttonWebServerClearStatus.Text = "Reset"
        Me.buttonWebServerClearStatus.UseVisualStyleBackColor = True
        '
        'labelWebServerStatus
        '
        Me.labelWebServerStatus.AutoSize = True
        Me.labelWebServerStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelWebServerStatus.Location = New System.Drawing.Point(11, 26)
        Me.labelWebServerStatus.Name = "labelWebServerStatus"
        Me.labelWebServerStatus.Size = New System.Drawing.Size(138, 13)
        Me.labelWebServerStatus.TabIndex = 2
        Me.labelWebServerStatus.Text = "Connected Web Status"
        '
        'groupBoxWebServerSettings
        '
        Me.groupBoxWebServerSettings.Controls.Add(Me.textBoxWebServerMaxConnections)
        Me.groupBoxWebServerSettings.Controls.Add(Me.checkBoxWebServerEnabled)
        Me.groupBoxWebServerSettings.Controls.Add(Me.buttonWebServerRootFolderBrowse)
        Me.groupBoxWebServerSettings.Controls.Add(Me.comboBoxWebServerListenAddress)
        Me.groupBoxWebServerSettings.Controls.Add(Me.labelWebServerRootFolder)
        Me.groupBoxWebServerSettings.Controls.Add(Me.labelWebserverMaxConnections)
        Me.groupBoxWebServerSettings.Controls.Add(Me.labelWebServerListenPort)
        Me.groupBoxWebServerSettings.Controls.Add(Me.labelWebServerListenAddress)
        Me.groupBoxWebServerSettings.Controls.Add(Me.textBoxWebServerRootFolder)
        Me.groupBoxWebServerSettings.Controls.Add(Me.textBoxWebServerListenPort)
        Me.groupBoxWebServerSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxWebServerSettings.Location = New System.Drawing.Point(6, 6)
        Me.groupBoxWebServerSettings.Name = "groupBoxWebServerSettings"
        Me.groupBoxWebServerSettings.Size = New System.Drawing.Size(514, 103)
        Me.groupBoxWebServerSettings.TabIndex = 0
        Me.groupBoxWebServerSettings.TabStop = False
        Me.groupBoxWebServerSettings.Text = "Web-Server Settings:"
        '
        'textBoxWebServerMaxConnections
        '
        Me.textBoxWebServerMaxConnections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxWebServerMaxConnections.Location = New System.Drawing.Point(335, 44)
        Me.textBoxWebServerMaxConnections.Name = "textBoxWebServerMaxConnections"
        Me.textBoxWebServerMaxConnections.Size = New System.Drawing.Size(88, 20)
        Me.textBoxWebServerMaxConnections.TabIndex = 5
        '
        'checkBoxWebServerEnabled
        '
        Me.checkBoxWebServerEnabled.AutoSize = True
        Me.checkBoxWebServerEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxWebServerEnabled.Location = New System.Drawing.Point(438, 21)
        Me.checkBoxWebServerEnabled.Name = "checkBoxWebServerEnabled"
        Me.checkBoxWebServerEnabled.Size = New System.Drawing.Size(65, 17)
        Me.checkBoxWebServerEnabled.TabIndex = 4
        Me.checkBoxWebServerEnabled.Text = "Enabled"
        Me.checkBoxWebServerEnabled.UseVisualStyleBackColor = True
        '
        'buttonWebServerRootFolderBrowse
        '
        Me.buttonWebServerRootFolderBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonWebServerRootFolderBrowse.Location = New System.Drawing.Point(429, 68)
        Me.buttonWebServerRootFolderBrowse.Name = "buttonWebServerRootFolderBrowse"
        Me.buttonWebServerRootFolderBrowse.Size = New System.Drawing.Size(75, 23)
        Me.buttonWebServerRootFolderBrowse.TabIndex = 3
        Me.buttonWebServerRootFolderBrowse.Text = "Browse"
        Me.buttonWebServerRootFolderBrowse.UseVisualStyleBackColor = True
        '
        'comboBoxWebServerListenAddress
        '
        Me.comboBoxWebServerListenAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboBoxWebServerListenAddress.FormattingEnabled = True
        Me.comboBoxWebServerListenAddress.Location = New System.Drawing.Point(96, 17)
        Me.comboBoxWebServerListenAddress.Name = "comboBoxWebServerListenAddress"
        Me.comboBoxWebServerListenAddress.Size = New System.Drawing.Size(327, 21)
        Me.comboBoxWebServerListenAddress.TabIndex = 2
        '
        'labelWebServerRootFolder
        '
        Me.labelWebServerRootFolder.AutoSize = True
        Me.labelWebServerRootFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelWebServerRootFolder.Location = New System.Drawing.Point(11, 73)
        Me.labelWebServerRootFolder.Name = "labelWebServerRootFolder"
        Me.labelWebServerRootFolder.Size = New System.Drawing.Size(62, 13)
        Me.labelWebServerRootFolder.TabIndex = 1
        Me.labelWebServerRootFolder.Text = "Root folder:"
        '
        'labelWebserverMaxConnections
        '
        Me.labelWebserverMaxConnections.AutoSize = True
        Me.labelWebserverMaxConnections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelWebserverMaxConnections.Location = New System.Drawing.Point(216, 47)
        Me.labelWebserverMaxConnections.Name = "labelWebserverMaxConnections"
        Me.labelWebserverMaxConnections.Size = New System.Drawing.Size(115, 13)
        Me.labelWebserverMaxConnections.TabIndex = 1
        Me.labelWebserverMaxConnections.Text = "Maximum connections:"
        '
        'labelWebServerListenPort
        '
        Me.labelWebServerListenPort.AutoSize = True
        Me.labelWebServerListenPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelWebServerListenPort.Location = New System.Drawing.Point(11, 47)
        Me.labelWebServerListenPort.Name = "labelWebServerListenPort"
        Me.labelWebServerListenPort.Size = New System.Drawing.Size(60, 13)
        Me.labelWebServerListenPort.TabIndex = 1
        Me.labelWebServerListenPort.Text = "Listen Port:"
        '
        'labelWebServerListenAddress
        '
        Me.labelWebServerListenAddress.AutoSize = True
        Me.labelWebServerListenAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelWebServerListenAddress.Location = New System.Drawing.Point(11, 21)
        Me.labelWebServerListenAddress.Name = "labelWebServerListenAddress"
        Me.labelWebServerListenAddress.Size = New System.Drawing.Size(79, 13)
        Me.labelWebServerListenAddress.TabIndex = 1
        Me.labelWebServerListenAddress.Text = "Listen Address:"
        '
        'textBoxWebServerRootFolder
        '
        Me.textBoxWebServerRootFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxWebServerRootFolder.Location = New System.Drawing.Point(96, 70)
        Me.textBoxWebServerRootFolder.Name = "textBoxWebServerRootFolder"
        Me.textBoxWebServerRootFolder.Size = New System.Drawing.Size(327, 20)
        Me.textBoxWebServerRootFolder.TabIndex = 0
        '
        'textBoxWebServerListenPort
        '
        Me.textBoxWebServerListenPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxWebServerListenPort.Location = New System.Drawing.Point(96, 44)
        Me.textBoxWebServerListenPort.Name = "textBoxWebServerListenPort"
        Me.textBoxWebServerListenPort.Size = New System.Drawing.Size(75, 20)
        Me.textBoxWebServerListenPort.TabIndex = 0
        '
        'tabPageConnectionLog
        '
        Me.tabPageConnectionLog.Controls.Add(Me.tabControlLog)
        Me.tabPageConnectionLog.Location = New System.Drawing.Point(4, 22)
        Me.tabPageConnectionLog.Name = "tabPageConnectionLog"
        Me.tabPageConnectionLog.Size = New System.Drawing.Size(619, 310)
        Me.tabPageConnectionLog.TabIndex = 4
        Me.tabPageConnectionLog.Text = "Log"
        Me.tabPageConnectionLog.UseVisualStyleBackColor = True
        '
        'tabControlLog
        '
        Me.tabControlLog.Controls.Add(Me.tabPageLogMainLog)
        Me.tabControlLog.Controls.Add(Me.tabPageLogChat)
        Me.tabControlLog.Controls.Add(Me.TabPageLogBans)
        Me.tabControlLog.Controls.Add(Me.tabPageLogDailyUsers)
        Me.tabControlLog.Controls.Add(Me.tabPageLogSettings)
        Me.tabControlLog.Location = New System.Drawing.Point(2, 3)
        Me.tabControlLog.Name = "tabControlLog"
        Me.tabControlLog.SelectedIndex = 0
        Me.tabControlLog.Size = New System.Drawing.Size(615, 307)
        Me.tabControlLog.TabIndex = 4
        '
        'tabPageLogMainLog
        '
        Me.tabPageLogMainLog.Controls.Add(Me.textBoxConnectionLog)
        Me.tabPageLogMainLog.Controls.Add(Me.textBoxSendCommand)
        Me.tabPageLogMainLog.Controls.Add(Me.buttonSendCommand)
        Me.tabPageLogMainLog.Controls.Add(Me.buttonClearConnectionLog)
    End Sub
End Class
