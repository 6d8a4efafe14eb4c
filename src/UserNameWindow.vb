''' <summary>
''' If theUserName is set before the form loads, that player name entry is edited; if it is
''' Nothing, or isNewName is set (a name made from a daily user), saving adds a new one.
''' </summary>
Public Class UserNameWindow

    Public theUserName As UserName
    Public isNewName As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal theDailyUser As DailyUser)
        InitializeComponent()
        theUserName = New UserName()
        theUserName.UserName = theDailyUser.UserName
        theUserName.ProfileIDsString = theDailyUser.ProfileID
        theUserName.IP = theDailyUser.IP
        theUserName.Domain = theDailyUser.Domain
    End Sub

    Private Sub UserNameWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = mainWindow.Icon
        comboBoxUserNameAction.Items.AddRange(UserNameList.Actions.ToArray())

        If theUserName Is Nothing Then
            isNewName = True
            theUserName = New UserName()
        ElseIf isNewName = False Then
            Me.Text = theUserName.UserName & " [Rconnect: Player name]"
        End If

        textBoxUserName.Text = theUserName.UserName
        comboBoxUserNameAction.SelectedIndex = theUserName.Action
        textBoxUserNameProfileIDs.Text = theUserName.ProfileIDsString
        textBoxUserNameIP.Text = theUserName.IP
        textBoxUserNameDomain.Text = theUserName.Domain
        checkBoxUserNameEnabled.Checked = theUserName.IsEnabled
    End Sub

    Private Sub buttonUserNameSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonUserNameSave.Click

        If textBoxUserName.Text.Length = 0 Then
            MsgBox("Please enter a player name before saving")
            Exit Sub
        End If

        Dim nameFound As UserName
        SyncLock lockUserNames
            nameFound = listUserNames.getUserName(textBoxUserName.Text)
        End SyncLock
        If Not nameFound Is Nothing And Not nameFound Is theUserName Then
            MsgBox("Please enter a UNIQUE player name")
            Exit Sub
        End If

        ' The list is keyed by the name at the time of adding, so an edited entry is taken out
        ' under its old name and added again under the new one.
        SyncLock lockUserNames
            If isNewName = False Then listUserNames.Remove(theUserName)
            theUserName.UserName = textBoxUserName.Text
            theUserName.Action = comboBoxUserNameAction.SelectedIndex
            theUserName.ProfileIDsString = textBoxUserNameProfileIDs.Text
            theUserName.IP = textBoxUserNameIP.Text
            theUserName.Domain = textBoxUserNameDomain.Text
            theUserName.IsEnabled = checkBoxUserNameEnabled.Checked
            theUserName.LastUpdated = Now.Ticks
            listUserNames.Add(theUserName)
        End SyncLock

        mainWindow.mainWindowFormUpdate(2)
        Me.Close()

    End Sub

    Private Sub buttonUserNameCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonUserNameCancel.Click
        Me.Close()
    End Sub
End Class
