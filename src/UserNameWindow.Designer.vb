<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserNameWindow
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
        Me.labelUserName = New System.Windows.Forms.Label
        Me.textBoxUserName = New System.Windows.Forms.TextBox
        Me.labelUserNameAction = New System.Windows.Forms.Label
        Me.comboBoxUserNameAction = New System.Windows.Forms.ComboBox
        Me.labelUserNameProfileIDs = New System.Windows.Forms.Label
        Me.textBoxUserNameProfileIDs = New System.Windows.Forms.TextBox
        Me.labelUserNameIP = New System.Windows.Forms.Label
        Me.textBoxUserNameIP = New System.Windows.Forms.TextBox
        Me.labelUserNameDomain = New System.Windows.Forms.Label
        Me.textBoxUserNameDomain = New System.Windows.Forms.TextBox
        Me.checkBoxUserNameEnabled = New System.Windows.Forms.CheckBox
        Me.buttonUserNameCancel = New System.Windows.Forms.Button
        Me.buttonUserNameSave = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'labelUserName
        '
        Me.labelUserName.AutoSize = True
        Me.labelUserName.Location = New System.Drawing.Point(11, 13)
        Me.labelUserName.Name = "labelUserName"
        Me.labelUserName.Size = New System.Drawing.Size(150, 13)
        Me.labelUserName.Text = "Player name: (* is a wildcard)"
        '
        'textBoxUserName
        '
        Me.textBoxUserName.Location = New System.Drawing.Point(14, 29)
        Me.textBoxUserName.Name = "textBoxUserName"
        Me.textBoxUserName.Size = New System.Drawing.Size(392, 20)
        Me.textBoxUserName.TabIndex = 0
        '
        'labelUserNameAction
        '
        Me.labelUserNameAction.AutoSize = True
        Me.labelUserNameAction.Location = New System.Drawing.Point(11, 55)
        Me.labelUserNameAction.Name = "labelUserNameAction"
        Me.labelUserNameAction.Size = New System.Drawing.Size(40, 13)
        Me.labelUserNameAction.Text = "Action:"
        '
        'comboBoxUserNameAction
        '
        Me.comboBoxUserNameAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxUserNameAction.Location = New System.Drawing.Point(14, 71)
        Me.comboBoxUserNameAction.Name = "comboBoxUserNameAction"
        Me.comboBoxUserNameAction.Size = New System.Drawing.Size(392, 21)
        Me.comboBoxUserNameAction.TabIndex = 1
        '
        'labelUserNameProfileIDs
        '
        Me.labelUserNameProfileIDs.AutoSize = True
        Me.labelUserNameProfileIDs.Location = New System.Drawing.Point(11, 98)
        Me.labelUserNameProfileIDs.Name = "labelUserNameProfileIDs"
        Me.labelUserNameProfileIDs.Size = New System.Drawing.Size(200, 13)
        Me.labelUserNameProfileIDs.Text = "Profile IDs: (separate each by a space)"
        '
        'textBoxUserNameProfileIDs
        '
        Me.textBoxUserNameProfileIDs.Location = New System.Drawing.Point(14, 114)
        Me.textBoxUserNameProfileIDs.Name = "textBoxUserNameProfileIDs"
        Me.textBoxUserNameProfileIDs.Size = New System.Drawing.Size(392, 20)
        Me.textBoxUserNameProfileIDs.TabIndex = 2
        '
        'labelUserNameIP
        '
        Me.labelUserNameIP.AutoSize = True
        Me.labelUserNameIP.Location = New System.Drawing.Point(11, 140)
        Me.labelUserNameIP.Name = "labelUserNameIP"
        Me.labelUserNameIP.Size = New System.Drawing.Size(60, 13)
        Me.labelUserNameIP.Text = "IP address:"
        '
        'textBoxUserNameIP
        '
        Me.textBoxUserNameIP.Location = New System.Drawing.Point(14, 156)
        Me.textBoxUserNameIP.Name = "textBoxUserNameIP"
        Me.textBoxUserNameIP.Size = New System.Drawing.Size(142, 20)
        Me.textBoxUserNameIP.TabIndex = 3
        '
        'labelUserNameDomain
        '
        Me.labelUserNameDomain.AutoSize = True
        Me.labelUserNameDomain.Location = New System.Drawing.Point(159, 140)
        Me.labelUserNameDomain.Name = "labelUserNameDomain"
        Me.labelUserNameDomain.Size = New System.Drawing.Size(46, 13)
        Me.labelUserNameDomain.Text = "Domain:"
        '
        'textBoxUserNameDomain
        '
        Me.textBoxUserNameDomain.Location = New System.Drawing.Point(162, 156)
        Me.textBoxUserNameDomain.Name = "textBoxUserNameDomain"
        Me.textBoxUserNameDomain.Size = New System.Drawing.Size(244, 20)
        Me.textBoxUserNameDomain.TabIndex = 4
        '
        'checkBoxUserNameEnabled
        '
        Me.checkBoxUserNameEnabled.AutoSize = True
        Me.checkBoxUserNameEnabled.Location = New System.Drawing.Point(14, 189)
        Me.checkBoxUserNameEnabled.Name = "checkBoxUserNameEnabled"
        Me.checkBoxUserNameEnabled.Size = New System.Drawing.Size(65, 17)
        Me.checkBoxUserNameEnabled.TabIndex = 5
        Me.checkBoxUserNameEnabled.Text = "Enabled"
        Me.checkBoxUserNameEnabled.UseVisualStyleBackColor = True
        '
        'buttonUserNameCancel
        '
        Me.buttonUserNameCancel.Location = New System.Drawing.Point(249, 186)
        Me.buttonUserNameCancel.Name = "buttonUserNameCancel"
        Me.buttonUserNameCancel.Size = New System.Drawing.Size(75, 23)
        Me.buttonUserNameCancel.TabIndex = 6
        Me.buttonUserNameCancel.Text = "Cancel"
        Me.buttonUserNameCancel.UseVisualStyleBackColor = True
        '
        'buttonUserNameSave
        '
        Me.buttonUserNameSave.Location = New System.Drawing.Point(330, 186)
        Me.buttonUserNameSave.Name = "buttonUserNameSave"
        Me.buttonUserNameSave.Size = New System.Drawing.Size(75, 23)
        Me.buttonUserNameSave.TabIndex = 7
        Me.buttonUserNameSave.Text = "Save"
        Me.buttonUserNameSave.UseVisualStyleBackColor = True
        '
        'UserNameWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 220)
        Me.Controls.Add(Me.labelUserName)
        Me.Controls.Add(Me.textBoxUserName)
        Me.Controls.Add(Me.labelUserNameAction)
        Me.Controls.Add(Me.comboBoxUserNameAction)
        Me.Controls.Add(Me.labelUserNameProfileIDs)
        Me.Controls.Add(Me.textBoxUserNameProfileIDs)
        Me.Controls.Add(Me.labelUserNameIP)
        Me.Controls.Add(Me.textBoxUserNameIP)
        Me.Controls.Add(Me.labelUserNameDomain)
        Me.Controls.Add(Me.textBoxUserNameDomain)
        Me.Controls.Add(Me.checkBoxUserNameEnabled)
        Me.Controls.Add(Me.buttonUserNameCancel)
        Me.Controls.Add(Me.buttonUserNameSave)
        Me.MaximumSize = New System.Drawing.Size(425, 247)
        Me.MinimumSize = New System.Drawing.Size(425, 247)
        Me.Name = "UserNameWindow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rconnect: Player name"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelUserName As System.Windows.Forms.Label
    Friend WithEvents textBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents labelUserNameAction As System.Windows.Forms.Label
    Friend WithEvents comboBoxUserNameAction As System.Windows.Forms.ComboBox
    Friend WithEvents labelUserNameProfileIDs As System.Windows.Forms.Label
    Friend WithEvents textBoxUserNameProfileIDs As System.Windows.Forms.TextBox
    Friend WithEvents labelUserNameIP As System.Windows.Forms.Label
    Friend WithEvents textBoxUserNameIP As System.Windows.Forms.TextBox
    Friend WithEvents labelUserNameDomain As System.Windows.Forms.Label
    Friend WithEvents textBoxUserNameDomain As System.Windows.Forms.TextBox
    Friend WithEvents checkBoxUserNameEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents buttonUserNameCancel As System.Windows.Forms.Button
    Friend WithEvents buttonUserNameSave As System.Windows.Forms.Button
End Class
