<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class banWindow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labelBanTitle = New System.Windows.Forms.Label
        Me.labelIP = New System.Windows.Forms.Label
        Me.textBoxBanTitle = New System.Windows.Forms.TextBox
        Me.textBoxBanIP = New System.Windows.Forms.TextBox
        Me.textBoxBanDomain = New System.Windows.Forms.TextBox
        Me.labelDomain = New System.Windows.Forms.Label
        Me.labelUsername = New System.Windows.Forms.Label
        Me.textBoxBanUserName = New System.Windows.Forms.TextBox
        Me.labelProfileID = New System.Windows.Forms.Label
        Me.buttonSave = New System.Windows.Forms.Button
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.checkBoxBanActive = New System.Windows.Forms.CheckBox
        Me.labelBanTime = New System.Windows.Forms.Label
        Me.textBoxBanProfileID = New System.Windows.Forms.TextBox
        Me.buttonIPOnlyBan = New System.Windows.Forms.Button
        Me.buttonDomainOnlyBan = New System.Windows.Forms.Button
        Me.buttonProfileIDOnlyBan = New System.Windows.Forms.Button
        Me.comboBoxBanTime = New System.Windows.Forms.ComboBox
        Me.buttonIPProfileBanOnly = New System.Windows.Forms.Button
        Me.checkBoxBanIsMatchAll = New System.Windows.Forms.CheckBox
        Me.textBoxBanReason = New System.Windows.Forms.TextBox
        Me.labelReason = New System.Windows.Forms.Label
        Me.labelLastModBy = New System.Windows.Forms.Label
        Me.textBoxBanModifiedBy = New System.Windows.Forms.TextBox
        Me.textBoxBanUID = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'labelBanTitle
        '
        Me.labelBanTitle.AutoSize = True
        Me.labelBanTitle.Location = New System.Drawing.Point(9, 16)
        Me.labelBanTitle.Name = "labelBanTitle"
        Me.labelBanTitle.Size = New System.Drawing.Size(48, 13)
        Me.labelBanTitle.TabIndex = 0
        Me.labelBanTitle.Text = "Ban title:"
        '
        'labelIP
        '
        Me.labelIP.AutoSize = True
        Me.labelIP.Location = New System.Drawing.Point(9, 42)
        Me.labelIP.Name = "labelIP"
        Me.labelIP.Size = New System.Drawing.Size(20, 13)
        Me.labelIP.TabIndex = 0
        Me.labelIP.Text = "IP:"
        '
        'textBoxBanTitle
        '
        Me.textBoxBanTitle.Location = New System.Drawing.Point(83, 13)
        Me.textBoxBanTitle.Name = "textBoxBanTitle"
        Me.textBoxBanTitle.Size = New System.Drawing.Size(531, 20)
        Me.textBoxBanTitle.TabIndex = 0
        '
        'textBoxBanIP
        '
        Me.textBoxBanIP.Location = New System.Drawing.Point(83, 39)
        Me.textBoxBanIP.Name = "textBoxBanIP"
        Me.textBoxBanIP.Size = New System.Drawing.Size(107, 20)
        Me.textBoxBanIP.TabIndex = 1
        '
        'textBoxBanDomain
        '
        Me.textBoxBanDomain.Location = New System.Drawing.Point(269, 39)
        Me.textBoxBanDomain.Name = "textBoxBanDomain"
        Me.textBoxBanDomain.Size = New System.Drawing.Size(345, 20)
        Me.textBoxBanDomain.TabIndex = 2
        '
        'labelDomain
        '
        Me.labelDomain.AutoSize = True
        Me.labelDomain.Location = New System.Drawing.Point(199, 42)
        Me.labelDomain.Name = "labelDomain"
        Me.labelDomain.Size = New System.Drawing.Size(46, 13)
        Me.labelDomain.TabIndex = 0
        Me.labelDomain.Text = "Domain:"
        '
        'labelUsername
        '
        Me.labelUsername.AutoSize = True
        Me.labelUsername.Location = New System.Drawing.Point(9, 120)
        Me.labelUsername.Name = "labelUsername"
        Me.labelUsername.Size = New System.Drawing.Size(58, 13)
        Me.labelUsername.TabIndex = 0
        Me.labelUsername.Text = "Username:"
        '
        'textBoxBanUserName
        '
        Me.textBoxBanUserName.Location = New System.Drawing.Point(83, 117)
        Me.textBoxBanUserName.Name = "textBoxBanUserName"
        Me.textBoxBanUserName.Size = New System.Drawing.Size(190, 20)
        Me.textBoxBanUserName.TabIndex = 4
        '
        'labelProfileID
        '
        Me.labelProfileID.AutoSize = True
        Me.labelProfileID.Location = New System.Drawing.Point(9, 94)
        Me.labelProfileID.Name = "labelProfileID"
        Me.labelProfileID.Size = New System.Drawing.Size(53, 13)
        Me.labelProfileID.TabIndex = 0
        Me.labelProfileID.Text = "Profile ID:"
        '
        'buttonSave
        '
        Me.buttonSave.Location = New System.Drawing.Point(540, 166)
        Me.buttonSave.Name = "buttonSave"
        Me.buttonSave.Size = New System.Drawing.Size(75, 23)
        Me.buttonSave.TabIndex = 12
        Me.buttonSave.Text = "Save"
        Me.buttonSave.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Location = New System.Drawing.Point(459, 166)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 23)
        Me.buttonCancel.TabIndex = 13
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'checkBoxBanActive
        '
        Me.checkBoxBanActive.AutoSize = True
        Me.checkBoxBanActive.Location = New System.Drawing.Point(559, 143)
        Me.checkBoxBanActive.Name = "checkBoxBanActive"
        Me.checkBoxBanActive.Size = New System.Drawing.Size(56, 17)
        Me.checkBoxBanActive.TabIndex = 7
        Me.checkBoxBanActive.Text = "Active"
        Me.checkBoxBanActive.UseVisualStyleBackColor = True
        '
        'labelBanTime
        '
        Me.labelBanTime.AutoSize = True
        Me.labelBanTime.Location = New System.Drawing.Point(378, 94)
        Me.labelBanTime.Name = "labelBanTime"
        Me.labelBanTime.Size = New System.Drawing.Size(132, 13)
        Me.labelBanTime.TabIndex = 0
        Me.labelBanTime.Text = "Time (mins, 0=Permanent):"
        '
        'textBoxBanProfileID
        '
        Me.textBoxBanProfileID.Location = New System.Drawing.Point(83, 91)
        Me.textBoxBanProfileID.Name = "textBoxBanProfileID"
        Me.textBoxBanProfileID.Size = New System.Drawing.Size(190, 20)
        Me.textBoxBanProfileID.TabIndex = 3
        '
        'buttonIPOnlyBan
        '
        Me.buttonIPOnlyBan.Location = New System.Drawing.Point(280, 166)
        Me.buttonIPOnlyBan.Name = "buttonIPOnlyBan"
        Me.buttonIPOnlyBan.Size = New System.Drawing.Size(75, 23)
        Me.buttonIPOnlyBan.TabIndex = 11
        Me.buttonIPOnlyBan.Text = "IP Only Ban"
        Me.buttonIPOnlyBan.UseVisualStyleBackColor = True
        '
        'buttonDomainOnlyBan
        '
        Me.buttonDomainOnlyBan.Location = New System.Drawing.Point(199, 166)
        Me.buttonDomainOnlyBan.Name = "buttonDomainOnlyBan"
        Me.buttonDomainOnlyBan.Size = New System.Drawing.Size(75, 23)
        Me.buttonDomainOnlyBan.TabIndex = 10
        Me.buttonDomainOnlyBan.Text = "Domain Only"
        Me.buttonDomainOnlyBan.UseVisualStyleBackColor = True
        '
        'buttonProfileIDOnlyBan
        '
        Me.buttonProfileIDOnlyBan.Location = New System.Drawing.Point(106, 166)
        Me.buttonProfileIDOnlyBan.Name = "buttonProfileIDOnlyBan"
        Me.buttonProfileIDOnlyBan.Size = New System.Drawing.Size(87, 23)
        Me.buttonProfileIDOnlyBan.TabIndex = 9
        Me.buttonProfileIDOnlyBan.Text = "Profile ID Only"
        Me.buttonProfileIDOnlyBan.UseVisualStyleBackColor = True
        '
        'comboBoxBanTime
        '
        Me.comboBoxBanTime.FormattingEnabled = True
        Me.comboBoxBanTime.Items.AddRange(New Object() {"0", "10", "60", "1440", "10080", "43200"})
        Me.comboBoxBanTime.Location = New System.Drawing.Point(516, 90)
        Me.comboBoxBanTime.Name = "comboBoxBanTime"
        Me.comboBoxBanTime.Size = New System.Drawing.Size(99, 21)
        Me.comboBoxBanTime.TabIndex = 5
        '
        'buttonIPProfileBanOnly
        '
        Me.buttonIPProfileBanOnly.Location = New System.Drawing.Point(13, 166)
        Me.buttonIPProfileBanOnly.Name = "buttonIPProfileBanOnly"
        Me.buttonIPProfileBanOnly.Size = New System.Drawing.Size(87, 23)
        Me.buttonIPProfileBanOnly.TabIndex = 8
        Me.buttonIPProfileBanOnly.Text = "IP+Profile Only"
        Me.buttonIPProfileBanOnly.UseVisualStyleBackColor = True
        '
        'checkBoxBanIsMatchAll
        '
        Me.checkBoxBanIsMatchAll.AutoSize = True
        Me.checkBoxBanIsMatchAll.Location = New System.Drawing.Point(444, 143)
        Me.checkBoxBanIsMatchAll.Name = "checkBoxBanIsMatchAll"
        Me.checkBoxBanIsMatchAll.Size = New System.Drawing.Size(109, 17)
        Me.checkBoxBanIsMatchAll.TabIndex = 6
        Me.checkBoxBanIsMatchAll.Text = "Match all criteria?"
        Me.checkBoxBanIsMatchAll.UseVisualStyleBackColor = True
        '
        'textBoxBanReason
        '
        Me.textBoxBanReason.Location = New System.Drawing.Point(83, 65)
        Me.textBoxBanReason.Name = "textBoxBanReason"
        Me.textBoxBanReason.Size = New System.Drawing.Size(531, 20)
        Me.textBoxBanReason.TabIndex = 14
        '
        'labelReason
        '
        Me.labelReason.AutoSize = True
        Me.labelReason.Location = New System.Drawing.Point(9, 68)
        Me.labelReason.Name = "labelReason"
        Me.labelReason.Size = New System.Drawing.Size(47, 13)
        Me.labelReason.TabIndex = 0
        Me.labelReason.Text = "Reason:"
        '
        'labelLastModBy
        '
        Me.labelLastModBy.AutoSize = True
        Me.labelLastModBy.Location = New System.Drawing.Point(279, 120)
        Me.labelLastModBy.Name = "labelLastModBy"
        Me.labelLastModBy.Size = New System.Drawing.Size(64, 13)
        Me.labelLastModBy.TabIndex = 0
        Me.labelLastModBy.Text = "Modified by:"
        '
        'textBoxBanModifiedBy
        '
        Me.textBoxBanModifiedBy.Location = New System.Drawing.Point(349, 117)
        Me.textBoxBanModifiedBy.Name = "textBoxBanModifiedBy"
        Me.textBoxBanModifiedBy.ReadOnly = True
        Me.textBoxBanModifiedBy.Size = New System.Drawing.Size(266, 20)
        Me.textBoxBanModifiedBy.TabIndex = 15
        '
        'textBoxBanUID
        '
        Me.textBoxBanUID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxBanUID.Location = New System.Drawing.Point(13, 144)
        Me.textBoxBanUID.Name = "textBoxBanUID"
        Me.textBoxBanUID.ReadOnly = True
        Me.textBoxBanUID.Size = New System.Drawing.Size(260, 13)
        Me.textBoxBanUID.TabIndex = 16
        '
        'banWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(626, 199)
        Me.Controls.Add(Me.textBoxBanUID)
        Me.Controls.Add(Me.textBoxBanModifiedBy)
        Me.Controls.Add(Me.textBoxBanReason)
        Me.Controls.Add(Me.checkBoxBanIsMatchAll)
        Me.Controls.Add(Me.buttonIPProfileBanOnly)
        Me.Controls.Add(Me.comboBoxBanTime)
        Me.Controls.Add(Me.buttonProfileIDOnlyBan)
        Me.Controls.Add(Me.buttonDomainOnlyBan)
        Me.Controls.Add(Me.buttonIPOnlyBan)
        Me.Controls.Add(Me.checkBoxBanActive)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonSave)
        Me.Controls.Add(Me.textBoxBanDomain)
        Me.Controls.Add(Me.textBoxBanProfileID)
        Me.Controls.Add(Me.textBoxBanUserName)
        Me.Controls.Add(Me.textBoxBanIP)
        Me.Controls.Add(Me.textBoxBanTitle)
        Me.Controls.Add(Me.labelDomain)
        Me.Controls.Add(Me.labelBanTime)
        Me.Controls.Add(Me.labelProfileID)
        Me.Controls.Add(Me.labelLastModBy)
        Me.Controls.Add(Me.labelUsername)
        Me.Controls.Add(Me.labelReason)
        Me.Controls.Add(Me.labelIP)
        Me.Controls.Add(Me.labelBanTitle)
        Me.MaximumSize = New System.Drawing.Size(634, 226)
        Me.MinimumSize = New System.Drawing.Size(634, 226)
        Me.Name = "banWindow"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rconnect: Ban"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelBanTitle As System.Windows.Forms.Label
    Friend WithEvents labelIP As System.Windows.Forms.Label
    Friend WithEvents labelDomain As System.Windows.Forms.Label
    Friend WithEvents labelUsername As System.Windows.Forms.Label
    Friend WithEvents labelProfileID As System.Windows.Forms.Label
    Friend WithEvents buttonSave As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents labelBanTime As System.Windows.Forms.Label
    Public WithEvents textBoxBanTitle As System.Windows.Forms.TextBox
    Public WithEvents textBoxBanIP As System.Windows.Forms.TextBox
    Public WithEvents textBoxBanDomain As System.Windows.Forms.TextBox
    Public WithEvents textBoxBanUserName As System.Windows.Forms.TextBox
    Public WithEvents checkBoxBanActive As System.Windows.Forms.CheckBox
    Public WithEvents textBoxBanProfileID As System.Windows.Forms.TextBox
    Friend WithEvents buttonIPOnlyBan As System.Windows.Forms.Button
    Friend WithEvents buttonDomainOnlyBan As System.Windows.Forms.Button
    Friend WithEvents buttonProfileIDOnlyBan As System.Windows.Forms.Button
    Friend WithEvents comboBoxBanTime As System.Windows.Forms.ComboBox
    Friend WithEvents buttonIPProfileBanOnly As System.Windows.Forms.Button
    Friend WithEvents checkBoxBanIsMatchAll As System.Windows.Forms.CheckBox
    Friend WithEvents textBoxBanReason As System.Windows.Forms.TextBox
    Friend WithEvents labelReason As System.Windows.Forms.Label
    Friend WithEvents labelLastModBy As System.Windows.Forms.Label
    Friend WithEvents textBoxBanModifiedBy As System.Windows.Forms.TextBox
    Friend WithEvents textBoxBanUID As System.Windows.Forms.TextBox
End Class
