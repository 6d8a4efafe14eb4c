<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdminWindow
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
        Me.buttonAdminSave = New System.Windows.Forms.Button
        Me.buttonAdminCancel = New System.Windows.Forms.Button
        Me.checkBoxAdminEnabled = New System.Windows.Forms.CheckBox
        Me.textBoxAdminUserName = New System.Windows.Forms.TextBox
        Me.labelAdminUserName = New System.Windows.Forms.Label
        Me.textboxAdminPassword = New System.Windows.Forms.TextBox
        Me.labelAdminPassword = New System.Windows.Forms.Label
        Me.groupBoxAdminPrivs = New System.Windows.Forms.GroupBox
        Me.checkBoxIsFullAdminPriv = New System.Windows.Forms.CheckBox
        Me.checkBoxIsSvSayPriv = New System.Windows.Forms.CheckBox
        Me.checkBoxIsMapsPriv = New System.Windows.Forms.CheckBox
        Me.checkBoxIsBanPriv = New System.Windows.Forms.CheckBox
        Me.checkBoxIsKickPriv = New System.Windows.Forms.CheckBox
        Me.labelProfileIDs = New System.Windows.Forms.Label
        Me.textBoxAdminProfileIDs = New System.Windows.Forms.TextBox
        Me.labelAdminIP = New System.Windows.Forms.Label
        Me.textBoxAdminIP = New System.Windows.Forms.TextBox
        Me.textBoxAdminDomain = New System.Windows.Forms.TextBox
        Me.labelAdminDomain = New System.Windows.Forms.Label
        Me.checkBoxIsPermaBanPriv = New System.Windows.Forms.CheckBox
        Me.groupBoxAdminPrivs.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonAdminSave
        '
        Me.buttonAdminSave.Location = New System.Drawing.Point(330, 223)
        Me.buttonAdminSave.Name = "buttonAdminSave"
        Me.buttonAdminSave.Size = New System.Drawing.Size(75, 23)
        Me.buttonAdminSave.TabIndex = 4
        Me.buttonAdminSave.Text = "Save"
        Me.buttonAdminSave.UseVisualStyleBackColor = True
        '
        'buttonAdminCancel
        '
        Me.buttonAdminCancel.Location = New System.Drawing.Point(249, 223)
        Me.buttonAdminCancel.Name = "buttonAdminCancel"
        Me.buttonAdminCancel.Size = New System.Drawing.Size(75, 23)
        Me.buttonAdminCancel.TabIndex = 3
        Me.buttonAdminCancel.Text = "Cancel"
        Me.buttonAdminCancel.UseVisualStyleBackColor = True
        '
        'checkBoxAdminEnabled
        '
        Me.checkBoxAdminEnabled.AutoSize = True
        Me.checkBoxAdminEnabled.Location = New System.Drawing.Point(14, 226)
        Me.checkBoxAdminEnabled.Name = "checkBoxAdminEnabled"
        Me.checkBoxAdminEnabled.Size = New System.Drawing.Size(56, 17)
        Me.checkBoxAdminEnabled.TabIndex = 2
        Me.checkBoxAdminEnabled.Text = "Active"
        Me.checkBoxAdminEnabled.UseVisualStyleBackColor = True
        '
        'textBoxAdminUserName
        '
        Me.textBoxAdminUserName.Location = New System.Drawing.Point(81, 10)
        Me.textBoxAdminUserName.Name = "textBoxAdminUserName"
        Me.textBoxAdminUserName.Size = New System.Drawing.Size(324, 20)
        Me.textBoxAdminUserName.TabIndex = 0
        '
        'labelAdminUserName
        '
        Me.labelAdminUserName.AutoSize = True
        Me.labelAdminUserName.Location = New System.Drawing.Point(11, 13)
        Me.labelAdminUserName.Name = "labelAdminUserName"
        Me.labelAdminUserName.Size = New System.Drawing.Size(63, 13)
        Me.labelAdminUserName.TabIndex = 6
        Me.labelAdminUserName.Text = "User Name:"
        '
        'textboxAdminPassword
        '
        Me.textboxAdminPassword.Location = New System.Drawing.Point(81, 36)
        Me.textboxAdminPassword.Name = "textboxAdminPassword"
        Me.textboxAdminPassword.Size = New System.Drawing.Size(324, 20)
        Me.textboxAdminPassword.TabIndex = 1
        Me.textboxAdminPassword.UseSystemPasswordChar = True
        '
        'labelAdminPassword
        '
        Me.labelAdminPassword.AutoSize = True
        Me.labelAdminPassword.Location = New System.Drawing.Point(12, 39)
        Me.labelAdminPassword.Name = "labelAdminPassword"
        Me.labelAdminPassword.Size = New System.Drawing.Size(56, 13)
        Me.labelAdminPassword.TabIndex = 7
        Me.labelAdminPassword.Text = "Password:"
        '
        'groupBoxAdminPrivs
        '
        Me.groupBoxAdminPrivs.Controls.Add(Me.checkBoxIsFullAdminPriv)
        Me.groupBoxAdminPrivs.Controls.Add(Me.checkBoxIsSvSayPriv)
        Me.groupBoxAdminPrivs.Controls.Add(Me.checkBoxIsPermaBanPriv)
        Me.groupBoxAdminPrivs.Controls.Add(Me.checkBoxIsMapsPriv)
        Me.groupBoxAdminPrivs.Controls.Add(Me.checkBoxIsBanPriv)
        Me.groupBoxAdminPrivs.Controls.Add(Me.checkBoxIsKickPriv)
        Me.groupBoxAdminPrivs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxAdminPrivs.Location = New System.Drawing.Point(15, 148)
        Me.groupBoxAdminPrivs.Name = "groupBoxAdminPrivs"
        Me.groupBoxAdminPrivs.Size = New System.Drawing.Size(391, 69)
        Me.groupBoxAdminPrivs.TabIndex = 8
        Me.groupBoxAdminPrivs.TabStop = False
        Me.groupBoxAdminPrivs.Text = "Privileges:"
        '
        'checkBoxIsFullAdminPriv
        '
        Me.checkBoxIsFullAdminPriv.AutoSize = True
        Me.checkBoxIsFullAdminPriv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxIsFullAdminPriv.Location = New System.Drawing.Point(312, 19)
        Me.checkBoxIsFullAdminPriv.Name = "checkBoxIsFullAdminPriv"
        Me.checkBoxIsFullAdminPriv.Size = New System.Drawing.Size(73, 17)
        Me.checkBoxIsFullAdminPriv.TabIndex = 4
        Me.checkBoxIsFullAdminPriv.Text = "Full admin"
        Me.checkBoxIsFullAdminPriv.UseVisualStyleBackColor = True
        '
        'checkBoxIsSvSayPriv
        '
        Me.checkBoxIsSvSayPriv.AutoSize = True
        Me.checkBoxIsSvSayPriv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxIsSvSayPriv.Location = New System.Drawing.Point(97, 42)
        Me.checkBoxIsSvSayPriv.Name = "checkBoxIsSvSayPriv"
        Me.checkBoxIsSvSayPriv.Size = New System.Drawing.Size(78, 17)
        Me.checkBoxIsSvSayPriv.TabIndex = 3
        Me.checkBoxIsSvSayPriv.Text = "Server Say"
        Me.checkBoxIsSvSayPriv.UseVisualStyleBackColor = True
        '
        'checkBoxIsMapsPriv
        '
        Me.checkBoxIsMapsPriv.AutoSize = True
        Me.checkBoxIsMapsPriv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxIsMapsPriv.Location = New System.Drawing.Point(205, 19)
        Me.checkBoxIsMapsPriv.Name = "checkBoxIsMapsPriv"
        Me.checkBoxIsMapsPriv.Size = New System.Drawing.Size(86, 17)
        Me.checkBoxIsMapsPriv.TabIndex = 2
        Me.checkBoxIsMapsPriv.Text = "Map change"
        Me.checkBoxIsMapsPriv.UseVisualStyleBackColor = True
        '
        'checkBoxIsBanPriv
        '
        Me.checkBoxIsBanPriv.AutoSize = True
        Me.checkBoxIsBanPriv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxIsBanPriv.Location = New System.Drawing.Point(9, 42)
        Me.checkBoxIsBanPriv.Name = "checkBoxIsBanPriv"
        Me.checkBoxIsBanPriv.Size = New System.Drawing.Size(45, 17)
        Me.checkBoxIsBanPriv.TabIndex = 1
        Me.checkBoxIsBanPriv.Text = "Ban"
        Me.checkBoxIsBanPriv.UseVisualStyleBackColor = True
        '
        'checkBoxIsKickPriv
        '
        Me.checkBoxIsKickPriv.AutoSize = True
        Me.checkBoxIsKickPriv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxIsKickPriv.Location = New System.Drawing.Point(9, 19)
        Me.checkBoxIsKickPriv.Name = "checkBoxIsKickPriv"
        Me.checkBoxIsKickPriv.Size = New System.Drawing.Size(47, 17)
        Me.checkBoxIsKickPriv.TabIndex = 0
        Me.checkBoxIsKickPriv.Text = "Kick"
        Me.checkBoxIsKickPriv.UseVisualStyleBackColor = True
        '
        'labelProfileIDs
        '
        Me.labelProfileIDs.AutoSize = True
        Me.labelProfileIDs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelProfileIDs.Location = New System.Drawing.Point(11, 107)
        Me.labelProfileIDs.Name = "labelProfileIDs"
        Me.labelProfileIDs.Size = New System.Drawing.Size(253, 13)
        Me.labelProfileIDs.TabIndex = 1
        Me.labelProfileIDs.Text = "Player admin Profile IDs: (separate each by a space)"
        '
        'textBoxAdminProfileIDs
        '
        Me.textBoxAdminProfileIDs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAdminProfileIDs.Location = New System.Drawing.Point(14, 123)
        Me.textBoxAdminProfileIDs.Name = "textBoxAdminProfileIDs"
        Me.textBoxAdminProfileIDs.Size = New System.Drawing.Size(392, 20)
        Me.textBoxAdminProfileIDs.TabIndex = 7
        '
        'labelAdminIP
        '
        Me.labelAdminIP.AutoSize = True
        Me.labelAdminIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAdminIP.Location = New System.Drawing.Point(11, 61)
        Me.labelAdminIP.Name = "labelAdminIP"
        Me.labelAdminIP.Size = New System.Drawing.Size(60, 13)
        Me.labelAdminIP.TabIndex = 1
        Me.labelAdminIP.Text = "IP address:"
        '
        'textBoxAdminIP
        '
        Me.textBoxAdminIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAdminIP.Location = New System.Drawing.Point(14, 77)
        Me.textBoxAdminIP.Name = "textBoxAdminIP"
        Me.textBoxAdminIP.Size = New System.Drawing.Size(142, 20)
        Me.textBoxAdminIP.TabIndex = 5
        '
        'textBoxAdminDomain
        '
        Me.textBoxAdminDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxAdminDomain.Location = New System.Drawing.Point(162, 77)
        Me.textBoxAdminDomain.Name = "textBoxAdminDomain"
        Me.textBoxAdminDomain.Size = New System.Drawing.Size(243, 20)
        Me.textBoxAdminDomain.TabIndex = 6
        '
        'labelAdminDomain
        '
        Me.labelAdminDomain.AutoSize = True
        Me.labelAdminDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAdminDomain.Location = New System.Drawing.Point(159, 61)
        Me.labelAdminDomain.Name = "labelAdminDomain"
        Me.labelAdminDomain.Size = New System.Drawing.Size(46, 13)
        Me.labelAdminDomain.TabIndex = 1
        Me.labelAdminDomain.Text = "Domain:"
        '
        'checkBoxIsPermaBanPriv
        '
        Me.checkBoxIsPermaBanPriv.AutoSize = True
        Me.checkBoxIsPermaBanPriv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkBoxIsPermaBanPriv.Location = New System.Drawing.Point(97, 19)
        Me.checkBoxIsPermaBanPriv.Name = "checkBoxIsPermaBanPriv"
        Me.checkBoxIsPermaBanPriv.Size = New System.Drawing.Size(74, 17)
        Me.checkBoxIsPermaBanPriv.TabIndex = 2
        Me.checkBoxIsPermaBanPriv.Text = "Permaban"
        Me.checkBoxIsPermaBanPriv.UseVisualStyleBackColor = True
        '
        'AdminWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 257)
        Me.Controls.Add(Me.groupBoxAdminPrivs)
        Me.Controls.Add(Me.checkBoxAdminEnabled)
        Me.Controls.Add(Me.labelAdminDomain)
        Me.Controls.Add(Me.buttonAdminCancel)
        Me.Controls.Add(Me.labelAdminIP)
        Me.Controls.Add(Me.labelProfileIDs)
        Me.Controls.Add(Me.buttonAdminSave)
        Me.Controls.Add(Me.textBoxAdminDomain)
        Me.Controls.Add(Me.textBoxAdminProfileIDs)
        Me.Controls.Add(Me.textBoxAdminIP)
        Me.Controls.Add(Me.textboxAdminPassword)
        Me.Controls.Add(Me.labelAdminPassword)
        Me.Controls.Add(Me.labelAdminUserName)
        Me.Controls.Add(Me.textBoxAdminUserName)
        Me.MaximumSize = New System.Drawing.Size(425, 284)
        Me.MinimumSize = New System.Drawing.Size(425, 284)
        Me.Name = "AdminWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rconnect: Admin"
        Me.groupBoxAdminPrivs.ResumeLayout(False)
        Me.groupBoxAdminPrivs.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents buttonAdminSave As System.Windows.Forms.Button
    Friend WithEvents buttonAdminCancel As System.Windows.Forms.Button
    Friend WithEvents checkBoxAdminEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents textBoxAdminUserName As System.Windows.Forms.TextBox
    Friend WithEvents labelAdminUserName As System.Windows.Forms.Label
    Friend WithEvents textboxAdminPassword As System.Windows.Forms.TextBox
    Friend WithEvents labelAdminPassword As System.Windows.Forms.Label
    Friend WithEvents groupBoxAdminPrivs As System.Windows.Forms.GroupBox
    Friend WithEvents checkBoxIsFullAdminPriv As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxIsSvSayPriv As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxIsBanPriv As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxIsKickPriv As System.Windows.Forms.CheckBox
    Friend WithEvents labelProfileIDs As System.Windows.Forms.Label
    Friend WithEvents textBoxAdminProfileIDs As System.Windows.Forms.TextBox
    Friend WithEvents checkBoxIsMapsPriv As System.Windows.Forms.CheckBox
    Friend WithEvents labelAdminDomain As System.Windows.Forms.Label
    Friend WithEvents labelAdminIP As System.Windows.Forms.Label
    Friend WithEvents textBoxAdminDomain As System.Windows.Forms.TextBox
    Friend WithEvents textBoxAdminIP As System.Windows.Forms.TextBox
    Friend WithEvents checkBoxIsPermaBanPriv As System.Windows.Forms.CheckBox
End Class
