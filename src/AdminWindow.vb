''' <summary>
''' Dialog that edits one Admin object, or creates a new one when the caller leaves theAdmin as
''' Nothing before the form loads. Load copies the object's fields into the controls. Save checks
''' that a username and password were entered and that the username is unique in Core.listAdmins. It
''' then copies the controls back onto the object, appends a new object to the list, writes the list
''' to XML, refreshes the main window and closes.
''' </summary>
Public Class AdminWindow

    Public theAdmin As Admin
    ''' <summary>
    ''' Fixed at load time; at save it decides whether a fresh Admin is created and appended to the
    ''' list.
    ''' </summary>
    Private isNewAdmin As Boolean = False


    Private Sub AdminWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = mainWindow.Icon

        If theAdmin Is Nothing Then
            isNewAdmin = True
            checkBoxAdminEnabled.Checked = True 'so that the initial admin account is enabled
        Else
            Me.Text = theAdmin.UserName & " [Rconnect: Admin]"
            textBoxAdminUserName.Text = theAdmin.UserName
            textBoxAdminPassword.Text = theAdmin.Password
            textBoxAdminIP.Text = theAdmin.IPRegistered
            textBoxAdminDomain.Text = theAdmin.DomainRegistered
            textBoxAdminProfileIDs.Text = theAdmin.ProfileIDsString
            checkBoxAdminEnabled.Checked = theAdmin.IsEnabled
            checkBoxIsKickPriv.Checked = theAdmin.IsKickPriv
            checkBoxIsBanPriv.Checked = theAdmin.IsBanPriv
            checkBoxIsMapsPriv.Checked = theAdmin.IsMapsPriv
            checkBoxIsSvSayPriv.Checked = theAdmin.IsSvSayPriv
            checkBoxIsFullAdminPriv.Checked = theAdmin.IsFullAdminPriv
            checkBoxIsPermaBanPriv.Checked = theAdmin.IsPermabanPriv
        End If

    End Sub

    Private Sub buttonAdminSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAdminSave.Click

        If textBoxAdminUserName.Text.Length = 0 Then
            MsgBox("Please enter a username before saving")
            Exit Sub
        End If
        If textboxAdminPassword.Text.Length = 0 Then
            MsgBox("Please enter a password before saving")
            Exit Sub
        End If

        If isNewAdmin = True Then
            ' Created only after both required fields pass; if the uniqueness check rejects the
            ' name, the next save builds another fresh object because isNewAdmin stays True.
            theAdmin = New Admin()
        End If

        ' A new admin's object is not yet in the list, so any match is another admin; when
        ' editing, a match on this same object just means the name was left unchanged.
        Dim adminFound As Admin = Core.listAdmins.GetAdminByUsername(textBoxAdminUserName.Text)

        'If adminFound is not nothing AND adminFound is not theAdmin then we have found that the username exists yet is not associated against this admin object
        'ergo, the user entered a non unique admin username and we should display a message box to let the user know of his/her mistake
        If Not adminFound Is theAdmin And Not adminFound Is Nothing Then
            MsgBox("Please enter a UNIQUE admin username")
            Exit Sub
        End If

        ' Writes go straight onto the object held by the list, so an edited admin changes in place
        ' and needs no re-add.
        theAdmin.UserName = textBoxAdminUserName.Text
        theAdmin.Password = textboxAdminPassword.Text
        theAdmin.IPRegistered = textBoxAdminIP.Text
        theAdmin.DomainRegistered = textBoxAdminDomain.Text
        theAdmin.ProfileIDsString = textBoxAdminProfileIDs.Text
        theAdmin.IsEnabled = checkBoxAdminEnabled.Checked
        theAdmin.IsKickPriv = checkBoxIsKickPriv.Checked
        theAdmin.IsBanPriv = checkBoxIsBanPriv.Checked
        theAdmin.IsMapsPriv = checkBoxIsMapsPriv.Checked
        theAdmin.IsSvSayPriv = checkBoxIsSvSayPriv.Checked
        theAdmin.IsFullAdminPriv = checkBoxIsFullAdminPriv.Checked
        theAdmin.IsPermabanPriv = checkBoxIsPermaBanPriv.Checked

        If isNewAdmin = True Then
            Core.listAdmins.Add(theAdmin)
        End If

        ' Runs after the list holds the new or edited admin, so the saved XML includes it.
        Core.saveAdminsToXML()
        mainWindow.mainWindowFormUpdate(2)
        Me.Close()

    End Sub

    Private Sub buttonAdminCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonAdminCancel.Click
        ' Nothing is written back, so an existing admin keeps its old values; fields are copied
        ' only on save.
        Me.Close()
    End Sub
End Class
