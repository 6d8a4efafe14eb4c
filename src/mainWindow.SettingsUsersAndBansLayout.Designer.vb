Imports System.IO
Imports System.Threading

Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        '
        'comboBoxSlotReservationKickAction
        '
        Me.comboBoxSlotReservationKickAction.Items.AddRange(New Object() {"Kick newest players: Do not kick registered players or admins", "Kick any newest player: Registered players included, not admins", "Do not kick any players, wait for slots to empty"})
        Me.comboBoxSlotReservationKickAction.Location = New System.Drawing.Point(8, 87)
        Me.comboBoxSlotReservationKickAction.Name = "comboBoxSlotReservationKickAction"
        Me.comboBoxSlotReservationKickAction.Size = New System.Drawing.Size(361, 21)
        Me.comboBoxSlotReservationKickAction.TabIndex = 2
        '
        'textBoxSlotReservationNoobName
        '
        Me.textBoxSlotReservationNoobName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxSlotReservationNoobName.Location = New System.Drawing.Point(9, 133)
        Me.textBoxSlotReservationNoobName.Name = "textBoxSlotReservationNoobName"
        Me.textBoxSlotReservationNoobName.Size = New System.Drawing.Size(242, 20)
        Me.textBoxSlotReservationNoobName.TabIndex = 3
        '
        'textBoxSlotsToKeepReserved
        '
        Me.textBoxSlotsToKeepReserved.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxSlotsToKeepReserved.Location = New System.Drawing.Point(128, 18)
        Me.textBoxSlotsToKeepReserved.Name = "textBoxSlotsToKeepReserved"
        Me.textBoxSlotsToKeepReserved.Size = New System.Drawing.Size(43, 20)
        Me.textBoxSlotsToKeepReserved.TabIndex = 1
        '
        'labelSlotReservationKickAction
        '
        Me.labelSlotReservationKickAction.AutoSize = True
        Me.labelSlotReservationKickAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelSlotReservationKickAction.Location = New System.Drawing.Point(6, 71)
        Me.labelSlotReservationKickAction.Name = "labelSlotReservationKickAction"
        Me.labelSlotReservationKickAction.Size = New System.Drawing.Size(113, 13)
        Me.labelSlotReservationKickAction.TabIndex = 0
        Me.labelSlotReservationKickAction.Text = "Kick when all slots full:"
        '
        'labelSlotReservationNoobname
        '
        Me.labelSlotReservationNoobname.AutoSize = True
        Me.labelSlotReservationNoobname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelSlotReservationNoobname.Location = New System.Drawing.Point(6, 114)
        Me.labelSlotReservationNoobname.Name = "labelSlotReservationNoobname"
        Me.labelSlotReservationNoobname.Size = New System.Drawing.Size(160, 13)
        Me.labelSlotReservationNoobname.TabIndex = 0
        Me.labelSlotReservationNoobname.Text = "Noob name (always kicked first):"
        '
        'labelSlotReservationKeep
        '
        Me.labelSlotReservationKeep.AutoSize = True
        Me.labelSlotReservationKeep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelSlotReservationKeep.Location = New System.Drawing.Point(6, 22)
        Me.labelSlotReservationKeep.Name = "labelSlotReservationKeep"
        Me.labelSlotReservationKeep.Size = New System.Drawing.Size(116, 13)
        Me.labelSlotReservationKeep.TabIndex = 0
        Me.labelSlotReservationKeep.Text = "Slots to keep reserved:"
        '
        'groupBoxAutoKicks
        '
        Me.groupBoxAutoKicks.Controls.Add(Me.textBoxSlotHoggingKickMins)
        Me.groupBoxAutoKicks.Controls.Add(Me.checkBoxAutoKickSlotHog)
        Me.groupBoxAutoKicks.Controls.Add(Me.checkBoxAutoKickSpoofedDNS)
        Me.groupBoxAutoKicks.Controls.Add(Me.textBoxAllowedConnectTime)
        Me.groupBoxAutoKicks.Controls.Add(Me.checkBoxAutoKickIllegalNames)
        Me.groupBoxAutoKicks.Controls.Add(Me.checkBoxSlowConnect)
        Me.groupBoxAutoKicks.Controls.Add(Me.checkBoxAutoKickSpoofLAN)
        Me.groupBoxAutoKicks.Controls.Add(Me.checkBoxKickSpoofLocalhost)
        Me.groupBoxAutoKicks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxAutoKicks.Location = New System.Drawing.Point(6, 6)
        Me.groupBoxAutoKicks.Name = "groupBoxAutoKicks"
        Me.groupBoxAutoKicks.Size = New System.Drawing.Size(211, 164)
        Me.groupBoxAutoKicks.TabIndex = 2
        Me.groupBoxAutoKicks.TabStop = False
        Me.groupBoxAutoKicks.Text = "Auto-Kicks:"
        '
        'textBoxSlotHoggingKickMins
        '
        Me.textBoxSlotHoggingKickMins.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxSlotHoggingKickMins.Location = New System.Drawing.Point(149, 134)
        Me.textBoxSlotHoggingKickMins.Name = "textBoxSlotHoggingKickMins"
        Me.textBoxSlotHoggingKickMins.Size = New System.Drawing.Size(49, 20)
        Me.textBoxSlotHoggingKickMins.TabIndex = 7
        '
        'checkBoxAutoKickSlotHog
        '
        Me.checkBoxAutoKickSlotHog.AutoSize = True
        Me.checkBoxAutoKickSlotHog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAutoKickSlotHog.Location = New System.Drawing.Point(6, 136)
        Me.checkBoxAutoKickSlotHog.Name = "checkBoxAutoKickSlotHog"
        Me.checkBoxAutoKickSlotHog.Size = New System.Drawing.Size(126, 17)
        Me.checkBoxAutoKickSlotHog.TabIndex = 6
        Me.checkBoxAutoKickSlotHog.Text = "Slot hogging over (m)"
        Me.checkBoxAutoKickSlotHog.UseVisualStyleBackColor = True
        '
        'checkBoxAutoKickSpoofedDNS
        '
        Me.checkBoxAutoKickSpoofedDNS.AutoSize = True
        Me.checkBoxAutoKickSpoofedDNS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAutoKickSpoofedDNS.Location = New System.Drawing.Point(6, 44)
        Me.checkBoxAutoKickSpoofedDNS.Name = "checkBoxAutoKickSpoofedDNS"
        Me.checkBoxAutoKickSpoofedDNS.Size = New System.Drawing.Size(123, 17)
        Me.checkBoxAutoKickSpoofedDNS.TabIndex = 1
        Me.checkBoxAutoKickSpoofedDNS.Text = "Spoofed IP/domains"
        Me.checkBoxAutoKickSpoofedDNS.UseVisualStyleBackColor = True
        '
        'textBoxAllowedConnectTime
        '
        Me.textBoxAllowedConnectTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAllowedConnectTime.Location = New System.Drawing.Point(149, 111)
        Me.textBoxAllowedConnectTime.Name = "textBoxAllowedConnectTime"
        Me.textBoxAllowedConnectTime.Size = New System.Drawing.Size(49, 20)
        Me.textBoxAllowedConnectTime.TabIndex = 5
        '
        'checkBoxAutoKickIllegalNames
        '
        Me.checkBoxAutoKickIllegalNames.AutoSize = True
        Me.checkBoxAutoKickIllegalNames.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAutoKickIllegalNames.Location = New System.Drawing.Point(6, 21)
        Me.checkBoxAutoKickIllegalNames.Name = "checkBoxAutoKickIllegalNames"
        Me.checkBoxAutoKickIllegalNames.Size = New System.Drawing.Size(118, 17)
        Me.checkBoxAutoKickIllegalNames.TabIndex = 0
        Me.checkBoxAutoKickIllegalNames.Text = "Illegal player names"
        Me.checkBoxAutoKickIllegalNames.UseVisualStyleBackColor = True
        '
        'checkBoxSlowConnect
        '
        Me.checkBoxSlowConnect.AutoSize = True
        Me.checkBoxSlowConnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxSlowConnect.Location = New System.Drawing.Point(6, 113)
        Me.checkBoxSlowConnect.Name = "checkBoxSlowConnect"
        Me.checkBoxSlowConnect.Size = New System.Drawing.Size(134, 17)
        Me.checkBoxSlowConnect.TabIndex = 4
        Me.checkBoxSlowConnect.Text = "Slow connects over (s)"
        Me.checkBoxSlowConnect.UseVisualStyleBackColor = True
        '
        'checkBoxAutoKickSpoofLAN
        '
        Me.checkBoxAutoKickSpoofLAN.AutoSize = True
        Me.checkBoxAutoKickSpoofLAN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAutoKickSpoofLAN.Location = New System.Drawing.Point(6, 67)
        Me.checkBoxAutoKickSpoofLAN.Name = "checkBoxAutoKickSpoofLAN"
        Me.checkBoxAutoKickSpoofLAN.Size = New System.Drawing.Size(141, 17)
        Me.checkBoxAutoKickSpoofLAN.TabIndex = 2
        Me.checkBoxAutoKickSpoofLAN.Text = "Spoofed LAN addresses"
        Me.checkBoxAutoKickSpoofLAN.UseVisualStyleBackColor = True
        '
        'checkBoxKickSpoofLocalhost
        '
        Me.checkBoxKickSpoofLocalhost.AutoSize = True
        Me.checkBoxKickSpoofLocalhost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxKickSpoofLocalhost.Location = New System.Drawing.Point(6, 90)
        Me.checkBoxKickSpoofLocalhost.Name = "checkBoxKickSpoofLocalhost"
        Me.checkBoxKickSpoofLocalhost.Size = New System.Drawing.Size(162, 17)
        Me.checkBoxKickSpoofLocalhost.TabIndex = 3
        Me.checkBoxKickSpoofLocalhost.Text = "Spoofed localhost addresses"
        Me.checkBoxKickSpoofLocalhost.UseVisualStyleBackColor = True
        '
        'tabPageCrysisServerAntiLag
        '
        Me.tabPageCrysisServerAntiLag.Controls.Add(Me.groupBoxAntiLag)
        Me.tabPageCrysisServerAntiLag.Location = New System.Drawing.Point(4, 22)
        Me.tabPageCrysisServerAntiLag.Name = "tabPageCrysisServerAntiLag"
        Me.tabPageCrysisServerAntiLag.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageCrysisServerAntiLag.Size = New System.Drawing.Size(605, 244)
        Me.tabPageCrysisServerAntiLag.TabIndex = 3
        Me.tabPageCrysisServerAntiLag.Text = "Anti-Lag"
        Me.tabPageCrysisServerAntiLag.UseVisualStyleBackColor = True
        '
        'groupBoxAntiLag
        '
        Me.groupBoxAntiLag.Controls.Add(Me.labelAntiLagMaxSamples)
        Me.groupBoxAntiLag.Controls.Add(Me.labelAntiLagMinSamples)
        Me.groupBoxAntiLag.Controls.Add(Me.labelAntiLagSampleInterval)
        Me.groupBoxAntiLag.Controls.Add(Me.textBoxAntiLagMaxSamples)
        Me.groupBoxAntiLag.Controls.Add(Me.textBoxAntiLagMinSamples)
        Me.groupBoxAntiLag.Controls.Add(Me.textBoxAntiLagSampleInterval)
        Me.groupBoxAntiLag.Controls.Add(Me.checkBoxAntiLagEnabled)
        Me.groupBoxAntiLag.Controls.Add(Me.textBoxAntiLag)
        Me.groupBoxAntiLag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxAntiLag.Location = New System.Drawing.Point(6, 6)
        Me.groupBoxAntiLag.Name = "groupBoxAntiLag"
        Me.groupBoxAntiLag.Size = New System.Drawing.Size(251, 116)
        Me.groupBoxAntiLag.TabIndex = 3
        Me.groupBoxAntiLag.TabStop = False
        Me.groupBoxAntiLag.Text = "Anti-Lag:"
        '
        'labelAntiLagMaxSamples
        '
        Me.labelAntiLagMaxSamples.AutoSize = True
        Me.labelAntiLagMaxSamples.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAntiLagMaxSamples.Location = New System.Drawing.Point(30, 92)
        Me.labelAntiLagMaxSamples.Name = "labelAntiLagMaxSamples"
        Me.labelAntiLagMaxSamples.Size = New System.Drawing.Size(95, 13)
        Me.labelAntiLagMaxSamples.TabIndex = 6
        Me.labelAntiLagMaxSamples.Text = "Maximum samples:"
        '
        'labelAntiLagMinSamples
        '
        Me.labelAntiLagMinSamples.AutoSize = True
        Me.labelAntiLagMinSamples.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAntiLagMinSamples.Location = New System.Drawing.Point(30, 67)
        Me.labelAntiLagMinSamples.Name = "labelAntiLagMinSamples"
        Me.labelAntiLagMinSamples.Size = New System.Drawing.Size(146, 13)
        Me.labelAntiLagMinSamples.TabIndex = 4
        Me.labelAntiLagMinSamples.Text = "Mininum samples before kick:"
        '
        'labelAntiLagSampleInterval
        '
        Me.labelAntiLagSampleInterval.AutoSize = True
        Me.labelAntiLagSampleInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAntiLagSampleInterval.Location = New System.Drawing.Point(30, 43)
        Me.labelAntiLagSampleInterval.Name = "labelAntiLagSampleInterval"
        Me.labelAntiLagSampleInterval.Size = New System.Drawing.Size(96, 13)
        Me.labelAntiLagSampleInterval.TabIndex = 2
        Me.labelAntiLagSampleInterval.Text = "Sample interval (s):"
        '
        'textBoxAntiLagMaxSamples
        '
        Me.textBoxAntiLagMaxSamples.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAntiLagMaxSamples.Location = New System.Drawing.Point(187, 89)
        Me.textBoxAntiLagMaxSamples.Name = "textBoxAntiLagMaxSamples"
        Me.textBoxAntiLagMaxSamples.Size = New System.Drawing.Size(35, 20)
        Me.textBoxAntiLagMaxSamples.TabIndex = 7
        '
        'textBoxAntiLagMinSamples
        '
        Me.textBoxAntiLagMinSamples.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAntiLagMinSamples.Location = New System.Drawing.Point(187, 64)
        Me.textBoxAntiLagMinSamples.Name = "textBoxAntiLagMinSamples"
        Me.textBoxAntiLagMinSamples.Size = New System.Drawing.Size(35, 20)
        Me.textBoxAntiLagMinSamples.TabIndex = 5
        '
        'textBoxAntiLagSampleInterval
        '
        Me.textBoxAntiLagSampleInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAntiLagSampleInterval.Location = New System.Drawing.Point(187, 40)
        Me.textBoxAntiLagSampleInterval.Name = "textBoxAntiLagSampleInterval"
        Me.textBoxAntiLagSampleInterval.Size = New System.Drawing.Size(49, 20)
        Me.textBoxAntiLagSampleInterval.TabIndex = 3
        '
        'checkBoxAntiLagEnabled
        '
        Me.checkBoxAntiLagEnabled.AutoSize = True
        Me.checkBoxAntiLagEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAntiLagEnabled.Location = New System.Drawing.Point(13, 19)
        Me.checkBoxAntiLagEnabled.Name = "checkBoxAntiLagEnabled"
        Me.checkBoxAntiLagEnabled.Size = New System.Drawing.Size(167, 17)
        Me.checkBoxAntiLagEnabled.TabIndex = 0
        Me.checkBoxAntiLagEnabled.Text = "Anti Lag protection. Ping (ms):"
        Me.checkBoxAntiLagEnabled.UseVisualStyleBackColor = True
        '
        'textBoxAntiLag
        '
        Me.textBoxAntiLag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAntiLag.Location = New System.Drawing.Point(187, 16)
        Me.textBoxAntiLag.Name = "textBoxAntiLag"
        Me.textBoxAntiLag.Size = New System.Drawing.Size(49, 20)
        Me.textBoxAntiLag.TabIndex = 1
        '
        'tabPageCrysisServerAntiCrash
        '
        Me.tabPageCrysisServerAntiCrash.Controls.Add(Me.groupBoxAntiCrash)
        Me.tabPageCrysisServerAntiCrash.Location = New System.Drawing.Point(4, 22)
        Me.tabPageCrysisServerAntiCrash.Name = "tabPageCrysisServerAntiCrash"
        Me.tabPageCrysisServerAntiCrash.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageCrysisServerAntiCrash.Size = New System.Drawing.Size(605, 244)
        Me.tabPageCrysisServerAntiCrash.TabIndex = 4
        Me.tabPageCrysisServerAntiCrash.Text = "Anti-Crash"
        Me.tabPageCrysisServerAntiCrash.UseVisualStyleBackColor = True
        '
        'groupBoxAntiCrash
        '
        Me.groupBoxAntiCrash.Controls.Add(Me.buttonStartCrysisServerNow)
        Me.groupBoxAntiCrash.Controls.Add(Me.buttonCrysisStartLocation)
        Me.groupBoxAntiCrash.Controls.Add(Me.labelAntiCrash)
        Me.groupBoxAntiCrash.Controls.Add(Me.checkBoxAutoStartDedicatedServer)
        Me.groupBoxAntiCrash.Controls.Add(Me.checkBoxIsAntiCrashEnabled)
        Me.groupBoxAntiCrash.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxAntiCrash.Location = New System.Drawing.Point(6, 6)
        Me.groupBoxAntiCrash.Name = "groupBoxAntiCrash"
        Me.groupBoxAntiCrash.Size = New System.Drawing.Size(407, 130)
        Me.groupBoxAntiCrash.TabIndex = 3
        Me.groupBoxAntiCrash.TabStop = False
        Me.groupBoxAntiCrash.Text = "Anti-Crash (Rconnect must be run on server machine):"
        '
        'buttonStartCrysisServerNow
        '
        Me.buttonStartCrysisServerNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonStartCrysisServerNow.Location = New System.Drawing.Point(124, 69)
        Me.buttonStartCrysisServerNow.Name = "buttonStartCrysisServerNow"
        Me.buttonStartCrysisServerNow.Size = New System.Drawing.Size(104, 23)
        Me.buttonStartCrysisServerNow.TabIndex = 7
        Me.buttonStartCrysisServerNow.Text = "Start Server Now"
        Me.buttonStartCrysisServerNow.UseVisualStyleBackColor = True
        '
        'buttonCrysisStartLocation
        '
        Me.buttonCrysisStartLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonCrysisStartLocation.Location = New System.Drawing.Point(11, 69)
        Me.buttonCrysisStartLocation.Name = "buttonCrysisStartLocation"
        Me.buttonCrysisStartLocation.Size = New System.Drawing.Size(104, 23)
        Me.buttonCrysisStartLocation.TabIndex = 2
        Me.buttonCrysisStartLocation.Text = "Select file"
        Me.buttonCrysisStartLocation.UseVisualStyleBackColor = True
        '
        'labelAntiCrash
        '
        Me.labelAntiCrash.AutoSize = True
        Me.labelAntiCrash.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAntiCrash.ForeColor = System.Drawing.Color.Blue
        Me.labelAntiCrash.Location = New System.Drawing.Point(8, 106)
        Me.labelAntiCrash.Name = "labelAntiCrash"
        Me.labelAntiCrash.Size = New System.Drawing.Size(308, 13)
        Me.labelAntiCrash.TabIndex = 6
        Me.labelAntiCrash.Text = "Warning: only works when ONE copy of Crysis Server is running"
        '
        'checkBoxAutoStartDedicatedServer
        '
        Me.checkBoxAutoStartDedicatedServer.AutoSize = True
        Me.checkBoxAutoStartDedicatedServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAutoStartDedicatedServer.Location = New System.Drawing.Point(11, 47)
        Me.checkBoxAutoStartDedicatedServer.Name = "checkBoxAutoStartDedicatedServer"
        Me.checkBoxAutoStartDedicatedServer.Size = New System.Drawing.Size(297, 17)
        Me.checkBoxAutoStartDedicatedServer.TabIndex = 1
        Me.checkBoxAutoStartDedicatedServer.Text = "START Crysis Dedicated Server on Rconnect STARTUP"
        Me.checkBoxAutoStartDedicatedServer.UseVisualStyleBackColor = True
        '
        'checkBoxIsAntiCrashEnabled
        '
        Me.checkBoxIsAntiCrashEnabled.AutoSize = True
        Me.checkBoxIsAntiCrashEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxIsAntiCrashEnabled.Location = New System.Drawing.Point(11, 24)
        Me.checkBoxIsAntiCrashEnabled.Name = "checkBoxIsAntiCrashEnabled"
        Me.checkBoxIsAntiCrashEnabled.Size = New System.Drawing.Size(284, 17)
        Me.checkBoxIsAntiCrashEnabled.TabIndex = 0
        Me.checkBoxIsAntiCrashEnabled.Text = "RESTART Crysis Dedicated Server when it CRASHES"
        Me.checkBoxIsAntiCrashEnabled.UseVisualStyleBackColor = True
        '
        'tabPageCrysisServerConfigEditor
        '
        Me.tabPageCrysisServerConfigEditor.Controls.Add(Me.TextBoxConfigEditor)
        Me.tabPageCrysisServerConfigEditor.Controls.Add(Me.comboBoxConfigFileEditorFile)
        Me.tabPageCrysisServerConfigEditor.Controls.Add(Me.buttonConfigEditorSaveFile)
        Me.tabPageCrysisServerConfigEditor.Controls.Add(Me.buttonConfigEditorLoadFile)
        Me.tabPageCrysisServerConfigEditor.Location = New System.Drawing.Point(4, 22)
        Me.tabPageCrysisServerConfigEditor.Name = "tabPageCrysisServerConfigEditor"
        Me.tabPageCrysisServerConfigEditor.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageCrysisServerConfigEditor.Size = New System.Drawing.Size(605, 244)
        Me.tabPageCrysisServerConfigEditor.TabIndex = 6
        Me.tabPageCrysisServerConfigEditor.Text = "Config Editor"
        Me.tabPageCrysisServerConfigEditor.UseVisualStyleBackColor = True
        '
        'TextBoxConfigEditor
        '
        Me.TextBoxConfigEditor.Location = New System.Drawing.Point(6, 6)
        Me.TextBoxConfigEditor.Multiline = True
        Me.TextBoxConfigEditor.Name = "TextBoxConfigEditor"
        Me.TextBoxConfigEditor.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxConfigEditor.Size = New System.Drawing.Size(596, 202)
        Me.TextBoxConfigEditor.TabIndex = 6
        '
        'comboBoxConfigFileEditorFile
        '
        Me.comboBoxConfigFileEditorFile.FormattingEnabled = True
        Me.comboBoxConfigFileEditorFile.Location = New System.Drawing.Point(330, 216)
        Me.comboBoxConfigFileEditorFile.Name = "comboBoxConfigFileEditorFile"
        Me.comboBoxConfigFileEditorFile.Size = New System.Drawing.Size(272, 21)
        Me.comboBoxConfigFileEditorFile.TabIndex = 5
        '
        'buttonConfigEditorSaveFile
        '
        Me.buttonConfigEditorSaveFile.Location = New System.Drawing.Point(87, 214)
        Me.buttonConfigEditorSaveFile.Name = "buttonConfigEditorSaveFile"
        Me.buttonConfigEditorSaveFile.Size = New System.Drawing.Size(75, 23)
        Me.buttonConfigEditorSaveFile.TabIndex = 2
        Me.buttonConfigEditorSaveFile.Text = "Save file"
        Me.buttonConfigEditorSaveFile.UseVisualStyleBackColor = True
        '
        'buttonConfigEditorLoadFile
        '
        Me.buttonConfigEditorLoadFile.Location = New System.Drawing.Point(6, 214)
        Me.buttonConfigEditorLoadFile.Name = "buttonConfigEditorLoadFile"
        Me.buttonConfigEditorLoadFile.Size = New System.Drawing.Size(75, 23)
        Me.buttonConfigEditorLoadFile.TabIndex = 1
        Me.buttonConfigEditorLoadFile.Text = "Load file"
        Me.buttonConfigEditorLoadFile.UseVisualStyleBackColor = True
        '
        'tabPageCrysisServerRconnectSettings
        '
        Me.tabPageCrysisServerRconnectSettings.Controls.Add(Me.groupBoxCustomUserButton)
        Me.tabPageCrysisServerRconnectSettings.Controls.Add(Me.groupBoxGeneralSettings)
        Me.tabPageCrysisServerRconnectSettings.Controls.Add(Me.buttonChangeLockWindowPassword)
        Me.tabPageCrysisServerRconnectSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabPageCrysisServerRconnectSettings.Name = "tabPageCrysisServerRconnectSettings"
        Me.tabPageCrysisServerRconnectSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageCrysisServerRconnectSettings.Size = New System.Drawing.Size(605, 244)
        Me.tabPageCrysisServerRconnectSettings.TabIndex = 5
        Me.tabPageCrysisServerRconnectSettings.Text = "Rconnect Settings"
        Me.tabPageCrysisServerRconnectSettings.UseVisualStyleBackColor = True
        '
        'groupBoxCustomUserButton
        '
        Me.groupBoxCustomUserButton.Controls.Add(Me.labelCustomUserButtonHelp)
        Me.groupBoxCustomUserButton.Controls.Add(Me.labelCustomUserButtonAction)
        Me.groupBoxCustomUserButton.Controls.Add(Me.textBoxCustomUserButtonAction)
        Me.groupBoxCustomUserButton.Controls.Add(Me.textBoxCustomUserButtonText)
        Me.groupBoxCustomUserButton.Controls.Add(Me.labelCustomUserButtonText)
        Me.groupBoxCustomUserButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxCustomUserButton.Location = New System.Drawing.Point(208, 8)
        Me.groupBoxCustomUserButton.Name = "groupBoxCustomUserButton"
        Me.groupBoxCustomUserButton.Size = New System.Drawing.Size(391, 75)
        Me.groupBoxCustomUserButton.TabIndex = 5
        Me.groupBoxCustomUserButton.TabStop = False
        Me.groupBoxCustomUserButton.Text = "Custom User Button:"
        '
        'labelCustomUserButtonHelp
        '
        Me.labelCustomUserButtonHelp.AutoSize = True
        Me.labelCustomUserButtonHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelCustomUserButtonHelp.ForeColor = System.Drawing.Color.Blue
        Me.labelCustomUserButtonHelp.Location = New System.Drawing.Point(198, 24)
        Me.labelCustomUserButtonHelp.Name = "labelCustomUserButtonHelp"
        Me.labelCustomUserButtonHelp.Size = New System.Drawing.Size(107, 13)
        Me.labelCustomUserButtonHelp.TabIndex = 2
        Me.labelCustomUserButtonHelp.Text = "(blank to hide button)"
        '
        'labelCustomUserButtonAction
        '
        Me.labelCustomUserButtonAction.AutoSize = True
        Me.labelCustomUserButtonAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelCustomUserButtonAction.Location = New System.Drawing.Point(8, 49)
        Me.labelCustomUserButtonAction.Name = "labelCustomUserButtonAction"
        Me.labelCustomUserButtonAction.Size = New System.Drawing.Size(73, 13)
        Me.labelCustomUserButtonAction.TabIndex = 1
        Me.labelCustomUserButtonAction.Text = "Button action:"
        '
        'textBoxCustomUserButtonAction
        '
        Me.textBoxCustomUserButtonAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxCustomUserButtonAction.Location = New System.Drawing.Point(87, 46)
        Me.textBoxCustomUserButtonAction.Name = "textBoxCustomUserButtonAction"
        Me.textBoxCustomUserButtonAction.Size = New System.Drawing.Size(298, 20)
        Me.textBoxCustomUserButtonAction.TabIndex = 1
        '
        'textBoxCustomUserButtonText
        '
        Me.textBoxCustomUserButtonText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxCustomUserButtonText.Location = New System.Drawing.Point(87, 20)
        Me.textBoxCustomUserButtonText.Name = "textBoxCustomUserButtonText"
        Me.textBoxCustomUserButtonText.Size = New System.Drawing.Size(105, 20)
        Me.textBoxCustomUserButtonText.TabIndex = 0
        '
        'labelCustomUserButtonText
        '
        Me.labelCustomUserButtonText.AutoSize = True
        Me.labelCustomUserButtonText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelCustomUserButtonText.Location = New System.Drawing.Point(8, 23)
        Me.labelCustomUserButtonText.Name = "labelCustomUserButtonText"
        Me.labelCustomUserButtonText.Size = New System.Drawing.Size(61, 13)
        Me.labelCustomUserButtonText.TabIndex = 1
        Me.labelCustomUserButtonText.Text = "Button text:"
        '
        'groupBoxGeneralSettings
        '
        Me.groupBoxGeneralSettings.Controls.Add(Me.checkBoxRemoveColourCodes)
        Me.groupBoxGeneralSettings.Controls.Add(Me.textBoxGUIAutoRefreshInterval)
        Me.groupBoxGeneralSettings.Controls.Add(Me.checkBoxGUIRefresh)
        Me.groupBoxGeneralSettings.Controls.Add(Me.checkBoxShowSystemTrayIcon)
        Me.groupBoxGeneralSettings.Controls.Add(Me.checkBoxAskOnRconnectClose)
        Me.groupBoxGeneralSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxGeneralSettings.Location = New System.Drawing.Point(6, 6)
        Me.groupBoxGeneralSettings.Name = "groupBoxGeneralSettings"
        Me.groupBoxGeneralSettings.Size = New System.Drawing.Size(196, 121)
        Me.groupBoxGeneralSettings.TabIndex = 0
        Me.groupBoxGeneralSettings.TabStop = False
        Me.groupBoxGeneralSettings.Text = "General Settings:"
        '
        'checkBoxRemoveColourCodes
        '
        Me.checkBoxRemoveColourCodes.AutoSize = True
        Me.checkBoxRemoveColourCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxRemoveColourCodes.Location = New System.Drawing.Point(13, 92)
        Me.checkBoxRemoveColourCodes.Name = "checkBoxRemoveColourCodes"
        Me.checkBoxRemoveColourCodes.Size = New System.Drawing.Size(169, 17)
        Me.checkBoxRemoveColourCodes.TabIndex = 4
        Me.checkBoxRemoveColourCodes.Text = "Hide colour codes from names"
        Me.checkBoxRemoveColourCodes.UseVisualStyleBackColor = True
        '
        'textBoxGUIAutoRefreshInterval
        '
        Me.textBoxGUIAutoRefreshInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxGUIAutoRefreshInterval.Location = New System.Drawing.Point(153, 67)
        Me.textBoxGUIAutoRefreshInterval.Name = "textBoxGUIAutoRefreshInterval"
        Me.textBoxGUIAutoRefreshInterval.Size = New System.Drawing.Size(31, 20)
        Me.textBoxGUIAutoRefreshInterval.TabIndex = 3
        '
        'checkBoxGUIRefresh
        '
        Me.checkBoxGUIRefresh.AutoSize = True
        Me.checkBoxGUIRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxGUIRefresh.Location = New System.Drawing.Point(13, 69)
        Me.checkBoxGUIRefresh.Name = "checkBoxGUIRefresh"
        Me.checkBoxGUIRefresh.Size = New System.Drawing.Size(137, 17)
        Me.checkBoxGUIRefresh.TabIndex = 2
        Me.checkBoxGUIRefresh.Text = "Auto-Refresh screen (s)"
        Me.checkBoxGUIRefresh.UseVisualStyleBackColor = True
        '
        'checkBoxShowSystemTrayIcon
        '
        Me.checkBoxShowSystemTrayIcon.AutoSize = True
        Me.checkBoxShowSystemTrayIcon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxShowSystemTrayIcon.Location = New System.Drawing.Point(13, 45)
        Me.checkBoxShowSystemTrayIcon.Name = "checkBoxShowSystemTrayIcon"
        Me.checkBoxShowSystemTrayIcon.Size = New System.Drawing.Size(131, 17)
        Me.checkBoxShowSystemTrayIcon.TabIndex = 1
        Me.checkBoxShowSystemTrayIcon.Text = "Show system tray icon"
        Me.checkBoxShowSystemTrayIcon.UseVisualStyleBackColor = True
        '
        'checkBoxAskOnRconnectClose
        '
        Me.checkBoxAskOnRconnectClose.AutoSize = True
        Me.checkBoxAskOnRconnectClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxAskOnRconnectClose.Location = New System.Drawing.Point(13, 22)
        Me.checkBoxAskOnRconnectClose.Name = "checkBoxAskOnRconnectClose"
        Me.checkBoxAskOnRconnectClose.Size = New System.Drawing.Size(163, 17)
        Me.checkBoxAskOnRconnectClose.TabIndex = 0
        Me.checkBoxAskOnRconnectClose.Text = "Ask before closing Rconnect"
        Me.checkBoxAskOnRconnectClose.UseVisualStyleBackColor = True
        '
        'buttonChangeLockWindowPassword
        '
        Me.buttonChangeLockWindowPassword.Location = New System.Drawing.Point(6, 133)
        Me.buttonChangeLockWindowPassword.Name = "buttonChangeLockWindowPassword"
        Me.buttonChangeLockWindowPassword.Size = New System.Drawing.Size(196, 23)
        Me.buttonChangeLockWindowPassword.TabIndex = 4
        Me.buttonChangeLockWindowPassword.Text = "Change lock window password"
        Me.buttonChangeLockWindowPassword.UseVisualStyleBackColor = True
        '
        'labelWarningSaveSettings
        '
        Me.labelWarningSaveSettings.AutoSize = True
        Me.labelWarningSaveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelWarningSaveSettings.ForeColor = System.Drawing.Color.Blue
        Me.labelWarningSaveSettings.Location = New System.Drawing.Point(276, 284)
        Me.labelWarningSaveSettings.Name = "labelWarningSaveSettings"
        Me.labelWarningSaveSettings.Size = New System.Drawing.Size(240, 13)
        Me.labelWarningSaveSettings.TabIndex = 6
        Me.labelWarningSaveSettings.Text = "Click 'Save settings' to make changes take effect"
        '
        'buttonSaveServerSettings
        '
        Me.buttonSaveServerSettings.Location = New System.Drawing.Point(520, 279)
        Me.buttonSaveServerSettings.Name = "buttonSaveServerSettings"
        Me.buttonSaveServerSettings.Size = New System.Drawing.Size(89, 23)
        Me.buttonSaveServerSettings.TabIndex = 1
        Me.buttonSaveServerSettings.Text = "Save settings"
        Me.buttonSaveServerSettings.UseVisualStyleBackColor = True
        '
        'tabPageUsers
        '
        Me.tabPageUsers.Controls.Add(Me.buttonPenaltyBox)
        Me.tabPageUsers.Controls.Add(Me.buttonCustomUserButton)
        Me.tabPageUsers.Controls.Add(Me.ComboBoxCustomUser)
        Me.tabPageUsers.Controls.Add(Me.TextBoxCustomUser)
        Me.tabPageUsers.Controls.Add(Me.buttonPunkbusterBan)
        Me.tabPageUsers.Controls.Add(Me.buttonPermaBan)
        Me.tabPageUsers.Controls.Add(Me.buttonUsersCopyDetails)
        Me.tabPageUsers.Controls.Add(Me.buttonUserBan)
        Me.tabPageUsers.Controls.Add(Me.buttonUserKick)
        Me.tabPageUsers.Controls.Add(Me.buttonRefreshUsers)
        Me.tabPageUsers.Controls.Add(Me.listViewUsers)
        Me.tabPageUsers.Location = New System.Drawing.Point(4, 22)
        Me.tabPageUsers.Name = "tabPageUsers"
        Me.tabPageUsers.Size = New System.Drawing.Size(619, 310)
        Me.tabPageUsers.TabIndex = 6
        Me.tabPageUsers.Text = "Users"
        Me.tabPageUsers.UseVisualStyleBackColor = True
        '
        'buttonPenaltyBox
        '
        Me.buttonPenaltyBox.Location = New System.Drawing.Point(224, 279)
        Me.buttonPenaltyBox.Name = "buttonPenaltyBox"
        Me.buttonPenaltyBox.Size = New System.Drawing.Size(75, 23)
        Me.buttonPenaltyBox.TabIndex = 10
        Me.buttonPenaltyBox.Text = "Penalty Box"
        Me.buttonPenaltyBox.UseVisualStyleBackColor = True
        '
        'buttonCustomUserButton
        '
        Me.buttonCustomUserButton.Location = New System.Drawing.Point(533, 251)
        Me.buttonCustomUserButton.Name = "buttonCustomUserButton"
        Me.buttonCustomUserButton.Size = New System.Drawing.Size(75, 23)
        Me.buttonCustomUserButton.TabIndex = 5
        Me.buttonCustomUserButton.Text = "Execute >>"
        Me.buttonCustomUserButton.UseVisualStyleBackColor = True
        '
        'ComboBoxCustomUser
        '
        Me.ComboBoxCustomUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCustomUser.FormattingEnabled = True
        Me.ComboBoxCustomUser.Items.AddRange(New Object() {"Enter command:", "Edit this list >>"})
        Me.ComboBoxCustomUser.Location = New System.Drawing.Point(11, 251)
        Me.ComboBoxCustomUser.Name = "ComboBoxCustomUser"
        Me.ComboBoxCustomUser.Size = New System.Drawing.Size(207, 21)
        Me.ComboBoxCustomUser.TabIndex = 9
        '
        'TextBoxCustomUser
        '
        Me.TextBoxCustomUser.Location = New System.Drawing.Point(224, 252)
        Me.TextBoxCustomUser.Name = "TextBoxCustomUser"
        Me.TextBoxCustomUser.Size = New System.Drawing.Size(303, 20)
        Me.TextBoxCustomUser.TabIndex = 8
        '
        'buttonPunkbusterBan
        '
        Me.buttonPunkbusterBan.Location = New System.Drawing.Point(305, 279)
        Me.buttonPunkbusterBan.Name = "buttonPunkbusterBan"
        Me.buttonPunkbusterBan.Size = New System.Drawing.Size(92, 23)
        Me.buttonPunkbusterBan.TabIndex = 4
        Me.buttonPunkbusterBan.Text = "Punkbuster Ban"
        Me.buttonPunkbusterBan.UseVisualStyleBackColor = True
        '
        'buttonPermaBan
        '
        Me.buttonPermaBan.Location = New System.Drawing.Point(143, 279)
        Me.buttonPermaBan.Name = "buttonPermaBan"
        Me.buttonPermaBan.Size = New System.Drawing.Size(75, 23)
        Me.buttonPermaBan.TabIndex = 3
        Me.buttonPermaBan.Text = "Perma-Ban"
        Me.buttonPermaBan.UseVisualStyleBackColor = True
        '
        'buttonUsersCopyDetails
        '
        Me.buttonUsersCopyDetails.Location = New System.Drawing.Point(427, 279)
        Me.buttonUsersCopyDetails.Name = "buttonUsersCopyDetails"
        Me.buttonUsersCopyDetails.Size = New System.Drawing.Size(100, 23)
        Me.buttonUsersCopyDetails.TabIndex = 6
        Me.buttonUsersCopyDetails.Text = "Copy to clipboard"
        Me.buttonUsersCopyDetails.UseVisualStyleBackColor = True
        '
        'buttonUserBan
        '
        Me.buttonUserBan.Location = New System.Drawing.Point(77, 279)
        Me.buttonUserBan.Name = "buttonUserBan"
        Me.buttonUserBan.Size = New System.Drawing.Size(60, 23)
        Me.buttonUserBan.TabIndex = 2
        Me.buttonUserBan.Text = "Ban"
        Me.buttonUserBan.UseVisualStyleBackColor = True
        '
        'buttonUserKick
        '
        Me.buttonUserKick.Location = New System.Drawing.Point(11, 279)
        Me.buttonUserKick.Name = "buttonUserKick"
        Me.buttonUserKick.Size = New System.Drawing.Size(60, 23)
        Me.buttonUserKick.TabIndex = 1
        Me.buttonUserKick.Text = "Kick"
        Me.buttonUserKick.UseVisualStyleBackColor = True
        '
        'buttonRefreshUsers
        '
        Me.buttonRefreshUsers.Location = New System.Drawing.Point(533, 279)
        Me.buttonRefreshUsers.Name = "buttonRefreshUsers"
        Me.buttonRefreshUsers.Size = New System.Drawing.Size(75, 23)
        Me.buttonRefreshUsers.TabIndex = 7
        Me.buttonRefreshUsers.Text = "Refresh"
        Me.buttonRefreshUsers.UseVisualStyleBackColor = True
        '
        'listViewUsers
        '
        Me.listViewUsers.AllowColumnReorder = True
        Me.listViewUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colheaderUsersUserName, Me.colheaderUsersID, Me.colheaderUsersAddress, Me.colheaderUsersDomain, Me.colheaderUsersPing, Me.colheaderUsersState, Me.colheaderUsersProfile, Me.colheaderUsersConnectTime, Me.colheaderUsersIsAdmin})
        Me.listViewUsers.ContextMenuStrip = Me.contextMenuStripUsers
        Me.listViewUsers.FullRowSelect = True
        Me.listViewUsers.GridLines = True
        Me.listViewUsers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.listViewUsers.HideSelection = False
        Me.listViewUsers.Location = New System.Drawing.Point(11, 12)
        Me.listViewUsers.Name = "listViewUsers"
        Me.listViewUsers.Size = New System.Drawing.Size(597, 229)
        Me.listViewUsers.TabIndex = 0
        Me.listViewUsers.UseCompatibleStateImageBehavior = False
        Me.listViewUsers.View = System.Windows.Forms.View.Details
        '
        'colheaderUsersUserName
        '
        Me.colheaderUsersUserName.Text = "User name"
        Me.colheaderUsersUserName.Width = 80
        '
        'colheaderUsersID
        '
        Me.colheaderUsersID.Text = "ID"
        Me.colheaderUsersID.Width = 30
        '
        'colheaderUsersAddress
        '
        Me.colheaderUsersAddress.Text = "IP Address"
        Me.colheaderUsersAddress.Width = 95
        '
        'colheaderUsersDomain
        '
        Me.colheaderUsersDomain.Text = "Domain"
        Me.colheaderUsersDomain.Width = 100
        '
        'colheaderUsersPing
        '
        Me.colheaderUsersPing.Text = "Ping"
        Me.colheaderUsersPing.Width = 65
        '
        'colheaderUsersState
        '
        Me.colheaderUsersState.Text = "State"
        Me.colheaderUsersState.Width = 40
        '
        'colheaderUsersProfile
        '
        Me.colheaderUsersProfile.Text = "Profile"
        Me.colheaderUsersProfile.Width = 70
        '
        'colheaderUsersConnectTime
        '
        Me.colheaderUsersConnectTime.Text = "Time"
        '
        'colheaderUsersIsAdmin
        '
        Me.colheaderUsersIsAdmin.Text = "Type"
        Me.colheaderUsersIsAdmin.Width = 40
        '
        'contextMenuStripUsers
        '
        Me.contextMenuStripUsers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KickToolStripMenuItem, Me.BanToolStripMenuItem, Me.PermaBanToolStripMenuItem, Me.toolStripSeparatorAfterBans, Me.PenaltyBoxToolStripMenuItem, Me.toolStripSeparatorAfterPenaltyBox, Me.AwardPPCPToolStripMenuItem})
        Me.contextMenuStripUsers.Name = "contextMenuStripUsers"
        Me.contextMenuStripUsers.Size = New System.Drawing.Size(146, 126)
        '
        'KickToolStripMenuItem
        '
        Me.KickToolStripMenuItem.Name = "KickToolStripMenuItem"
        Me.KickToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.KickToolStripMenuItem.Text = "Kick"
        '
        'BanToolStripMenuItem
        '
        Me.BanToolStripMenuItem.Name = "BanToolStripMenuItem"
        Me.BanToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.BanToolStripMenuItem.Text = "Ban"
        '
        'PermaBanToolStripMenuItem
        '
        Me.PermaBanToolStripMenuItem.Name = "PermaBanToolStripMenuItem"
        Me.PermaBanToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.PermaBanToolStripMenuItem.Text = "Perma-Ban"
        '
        'toolStripSeparatorAfterBans
        '
        Me.toolStripSeparatorAfterBans.Name = "toolStripSeparatorAfterBans"
        Me.toolStripSeparatorAfterBans.Size = New System.Drawing.Size(142, 6)
        '
        'PenaltyBoxToolStripMenuItem
        '
        Me.PenaltyBoxToolStripMenuItem.Name = "PenaltyBoxToolStripMenuItem"
        Me.PenaltyBoxToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.PenaltyBoxToolStripMenuItem.Text = "Penalty Box"
        '
        'toolStripSeparatorAfterPenaltyBox
        '
        Me.toolStripSeparatorAfterPenaltyBox.Name = "toolStripSeparatorAfterPenaltyBox"
        Me.toolStripSeparatorAfterPenaltyBox.Size = New System.Drawing.Size(142, 6)
        '
        'AwardPPCPToolStripMenuItem
        '
        Me.AwardPPCPToolStripMenuItem.Name = "AwardPPCPToolStripMenuItem"
        Me.AwardPPCPToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.AwardPPCPToolStripMenuItem.Text = "Award PP/CP"
        '
        'tabPageBans
        '
        Me.tabPageBans.Controls.Add(Me.LabelBanCount)
        Me.tabPageBans.Controls.Add(Me.buttonSaveBanSettings)
        Me.tabPageBans.Controls.Add(Me.buttonDeleteBan)
        Me.tabPageBans.Controls.Add(Me.buttonEditBan)
        Me.tabPageBans.Controls.Add(Me.buttonAddBan)
        Me.tabPageBans.Controls.Add(Me.TabControlBans)
        Me.tabPageBans.Location = New System.Drawing.Point(4, 22)
        Me.tabPageBans.Name = "tabPageBans"
        Me.tabPageBans.Size = New System.Drawing.Size(619, 310)
        Me.tabPageBans.TabIndex = 7
        Me.tabPageBans.Text = "Bans"
        Me.tabPageBans.UseVisualStyleBackColor = True
        '
        'LabelBanCount
        '
        Me.LabelBanCount.AutoSize = True
        Me.LabelBanCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBanCount.Location = New System.Drawing.Point(254, 284)
        Me.LabelBanCount.Name = "LabelBanCount"
        Me.LabelBanCount.Size = New System.Drawing.Size(65, 13)
        Me.LabelBanCount.TabIndex = 10
        Me.LabelBanCount.Text = "Ban count"
        '
        'buttonSaveBanSettings
        '
        Me.buttonSaveBanSettings.Location = New System.Drawing.Point(533, 279)
        Me.buttonSaveBanSettings.Name = "buttonSaveBanSettings"
        Me.buttonSaveBanSettings.Size = New System.Drawing.Size(75, 23)
        Me.buttonSaveBanSettings.TabIndex = 7
        Me.buttonSaveBanSettings.Text = "Save bans"
        Me.buttonSaveBanSettings.UseVisualStyleBackColor = True
        '
        'buttonDeleteBan
        '
        Me.buttonDeleteBan.Location = New System.Drawing.Point(173, 279)
        Me.buttonDeleteBan.Name = "buttonDeleteBan"
        Me.buttonDeleteBan.Size = New System.Drawing.Size(75, 23)
        Me.buttonDeleteBan.TabIndex = 5
        Me.buttonDeleteBan.Text = "Delete"
        Me.buttonDeleteBan.UseVisualStyleBackColor = True
        '
        'buttonEditBan
        '
        Me.buttonEditBan.Location = New System.Drawing.Point(92, 279)
        Me.buttonEditBan.Name = "buttonEditBan"
        Me.buttonEditBan.Size = New System.Drawing.Size(75, 23)
        Me.buttonEditBan.TabIndex = 4
        Me.buttonEditBan.Text = "Edit"
        Me.buttonEditBan.UseVisualStyleBackColor = True
        '
        'buttonAddBan
        '
        Me.buttonAddBan.Location = New System.Drawing.Point(11, 279)
        Me.buttonAddBan.Name = "buttonAddBan"
        Me.buttonAddBan.Size = New System.Drawing.Size(75, 23)
        Me.buttonAddBan.TabIndex = 3
        Me.buttonAddBan.Text = "Add"
        Me.buttonAddBan.UseVisualStyleBackColor = True
        '
        'TabControlBans
        '
        Me.TabControlBans.Controls.Add(Me.TabPageBanList)
        Me.TabControlBans.Controls.Add(Me.TabPageBanDownload)
        Me.TabControlBans.Location = New System.Drawing.Point(3, 3)
        Me.TabControlBans.Name = "TabControlBans"
        Me.TabControlBans.SelectedIndex = 0
        Me.TabControlBans.Size = New System.Drawing.Size(613, 270)
        Me.TabControlBans.TabIndex = 9
        '
        'TabPageBanList
        '
        Me.TabPageBanList.Controls.Add(Me.comboBoxBanSearchType)
        Me.TabPageBanList.Controls.Add(Me.labelBanSearch)
        Me.TabPageBanList.Controls.Add(Me.buttonBansRefresh)
        Me.TabPageBanList.Controls.Add(Me.listViewBans)
        Me.TabPageBanList.Controls.Add(Me.textBoxBansSearch)
        Me.TabPageBanList.Location = New System.Drawing.Point(4, 22)
        Me.TabPageBanList.Name = "TabPageBanList"
        Me.TabPageBanList.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageBanList.Size = New System.Drawing.Size(605, 244)
        Me.TabPageBanList.TabIndex = 0
        Me.TabPageBanList.Text = "Ban List"
        Me.TabPageBanList.UseVisualStyleBackColor = True
        '
        'comboBoxBanSearchType
        '
        Me.comboBoxBanSearchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxBanSearchType.FormattingEnabled = True
        Me.comboBoxBanSearchType.Items.AddRange(New Object() {"All", "Title", "UserName", "IP", "Domain", "Reason", "Profile ID"})
        Me.comboBoxBanSearchType.Location = New System.Drawing.Point(78, 6)
        Me.comboBoxBanSearchType.Name = "comboBoxBanSearchType"
        Me.comboBoxBanSearchType.Size = New System.Drawing.Size(100, 21)
        Me.comboBoxBanSearchType.TabIndex = 8
        '
        'labelBanSearch
        '
        Me.labelBanSearch.AutoSize = True
        Me.labelBanSearch.Location = New System.Drawing.Point(6, 10)
        Me.labelBanSearch.Name = "labelBanSearch"
        Me.labelBanSearch.Size = New System.Drawing.Size(66, 13)
        Me.labelBanSearch.TabIndex = 7
        Me.labelBanSearch.Text = "Ban Search:"
        '
        'buttonBansRefresh
        '
        Me.buttonBansRefresh.Location = New System.Drawing.Point(523, 6)
        Me.buttonBansRefresh.Name = "buttonBansRefresh"
        Me.buttonBansRefresh.Size = New System.Drawing.Size(75, 23)
        Me.buttonBansRefresh.TabIndex = 1
        Me.buttonBansRefresh.Text = "Refresh"
        Me.buttonBansRefresh.UseVisualStyleBackColor = True
        '
        'listViewBans
        '
        Me.listViewBans.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colheaderBanListTitle, Me.colheaderBanListIP, Me.colheaderBanListDomain, Me.colheaderBanListProfileID, Me.colheaderBanListTimeLeft, Me.colheaderBanListActive, Me.colheaderBanUID})
        Me.listViewBans.FullRowSelect = True
        Me.listViewBans.GridLines = True
        Me.listViewBans.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.listViewBans.HideSelection = False
        Me.listViewBans.Location = New System.Drawing.Point(5, 35)
        Me.listViewBans.Name = "listViewBans"
        Me.listViewBans.Size = New System.Drawing.Size(594, 203)
        Me.listViewBans.TabIndex = 2
        Me.listViewBans.UseCompatibleStateImageBehavior = False
        Me.listViewBans.View = System.Windows.Forms.View.Details
        '
        'colheaderBanListTitle
        '
        Me.colheaderBanListTitle.Text = "Title"
        Me.colheaderBanListTitle.Width = 110
        '
        'colheaderBanListIP
        '
        Me.colheaderBanListIP.Text = "IP"
        Me.colheaderBanListIP.Width = 100
        '
        'colheaderBanListDomain
        '
        Me.colheaderBanListDomain.Text = "Domain"
        Me.colheaderBanListDomain.Width = 145
        '
        'colheaderBanListProfileID
        '
        Me.colheaderBanListProfileID.Text = "Profile ID"
        Me.colheaderBanListProfileID.Width = 80
        '
        'colheaderBanListTimeLeft
        '
        Me.colheaderBanListTimeLeft.Text = "Time Left"
        Me.colheaderBanListTimeLeft.Width = 66
        '
        'colheaderBanListActive
        '
        Me.colheaderBanListActive.Text = "On"
        Me.colheaderBanListActive.Width = 30
        '
        'colheaderBanUID
        '
        Me.colheaderBanUID.Text = "UID"
        Me.colheaderBanUID.Width = 40
        '
        'textBoxBansSearch
        '
        Me.textBoxBansSearch.Location = New System.Drawing.Point(184, 7)
        Me.textBoxBansSearch.Name = "textBoxBansSearch"
        Me.textBoxBansSearch.Size = New System.Drawing.Size(333, 20)
        Me.textBoxBansSearch.TabIndex = 0
        '
        'TabPageBanDownload
        '
        Me.TabPageBanDownload.Controls.Add(Me.groupBoxAutomaticBanDownload)
        Me.TabPageBanDownload.Location = New System.Drawing.Point(4, 22)
        Me.TabPageBanDownload.Name = "TabPageBanDownload"
        Me.TabPageBanDownload.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageBanDownload.Size = New System.Drawing.Size(605, 244)
        Me.TabPageBanDownload.TabIndex = 1
        Me.TabPageBanDownload.Text = "Auto-Downloader"
        Me.TabPageBanDownload.UseVisualStyleBackColor = True
        '
        'groupBoxAutomaticBanDownload
        '
        Me.groupBoxAutomaticBanDownload.Controls.Add(Me.labelAutomaticBanDownloadLastUpdate)
        Me.groupBoxAutomaticBanDownload.Controls.Add(Me.labelAutoBanDownloadInterval)
    End Sub

End Class
