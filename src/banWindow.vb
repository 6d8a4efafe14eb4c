''' <summary>
''' A dialog for editing a single CustomBan. On load it copies theCustomBan's fields into the
''' controls, and on save it writes them back, stores the ban and refreshes the main window. The
''' caller must set theCustomBan, isNewBan and isEmptyBan before the form loads, because Load reads
''' them to choose between a blank form and a filled one. The quick-fill buttons only rewrite text
''' boxes from theCustomBan's loaded values, so nothing changes on the ban itself until Save copies
''' the controls back.
''' </summary>
Public Class banWindow
    Public theCustomBan As CustomBan = Nothing
    Public isNewBan As Boolean = True
    Public isEmptyBan As Boolean = True

    Private Sub BanWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Form load code
        Me.Icon = mainWindow.Icon
        If (Me.theCustomBan Is Nothing) Then
            theCustomBan = New CustomBan
        End If
        ' The controls are filled unless the ban is both new and empty. A brand-new blank ban
        ' keeps empty fields and hides the quick-fill buttons, since they would have no values to
        ' copy.
        If (Not isNewBan Or Not isEmptyBan) Then

            ' Erase the "Not Available" values
            If (isNewBan And Not isEmptyBan) Then
                ' A new ban built from existing data can carry the placeholder "Not Available". It
                ' is cleared so Save does not store it as a real IP or domain.
                If theCustomBan.IP = "Not Available" Then
                    theCustomBan.IP = ""
                End If
                If theCustomBan.Domain = "Not Available" Then
                    theCustomBan.Domain = ""
                End If
            End If

            ' Update UI with CustomBan values
            If (theCustomBan.Title = "") Then
                ' The title is generated before the caption and title box use it, so a blank title
                ' never reaches the window.
                theCustomBan.GenerateTitle()
            End If
            Me.Text = theCustomBan.Title & " [Rconnect: Ban]"
            Me.textBoxBanTitle.Text = theCustomBan.Title
            Me.textBoxBanIP.Text = theCustomBan.IP
            Me.textBoxBanDomain.Text = theCustomBan.Domain
            Me.textBoxBanProfileID.Text = theCustomBan.ProfileID
            ' A ProfileID of 0 means no profile and is shown blank. Save turns a blank box back
            ' into 0.
            If (Me.textBoxBanProfileID.Text = "0") Then
                Me.textBoxBanProfileID.Text = ""
            End If
            Me.textBoxBanReason.Text = theCustomBan.Reason
            Me.textBoxBanUserName.Text = theCustomBan.UserName
            Me.checkBoxBanActive.Checked = theCustomBan.IsActive
            Me.checkBoxBanIsMatchAll.Checked = theCustomBan.IsMatchAll
            ' A Time above 1000000 is treated as an expiry in ticks, and the box shows TimeLeft
            ' instead. Any smaller value, including the 0 that Save writes for permanent bans,
            ' shows "0". A negative time left unchecks Active.
            If (theCustomBan.Time > 1000000) Then
                Me.comboBoxBanTime.Text = theCustomBan.TimeLeft
                If (Me.comboBoxBanTime.Text < 0) Then
                    Me.checkBoxBanActive.Checked = False
                End If
            Else
                Me.comboBoxBanTime.Text = "0"
            End If
            ' LastUpdated holds ticks, as Save sets it from Now.Ticks, so it is rebuilt as a
            ' DateTime for display.
            Me.textBoxBanModifiedBy.Text = theCustomBan.LastModifiedBy & " at " & New DateTime(theCustomBan.LastUpdated).ToString
            Me.textBoxBanUID.Text = "Ban ID# " & theCustomBan.UID.ToString

        Else
            ' Hide irrelevant buttons
            Me.buttonIPProfileBanOnly.Visible = False
            Me.buttonProfileIDOnlyBan.Visible = False
            Me.buttonDomainOnlyBan.Visible = False
            Me.buttonIPOnlyBan.Visible = False

        End If
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Cancel button code
        Me.Close()
    End Sub

    Private Sub buttonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSave.Click
        ' Save changes
        theCustomBan.IP = textBoxBanIP.Text
        theCustomBan.Domain = textBoxBanDomain.Text
        If (textBoxBanProfileID.Text = "") Then
            theCustomBan.ProfileID = 0
        Else
            theCustomBan.ProfileID = textBoxBanProfileID.Text
        End If
        theCustomBan.Title = textBoxBanTitle.Text
        theCustomBan.UserName = textBoxBanUserName.Text
        theCustomBan.Reason = textBoxBanReason.Text
        theCustomBan.IsActive = checkBoxBanActive.Checked
        theCustomBan.IsMatchAll = checkBoxBanIsMatchAll.Checked
        theCustomBan.LastUpdated = Now.Ticks

        Dim theTimeInput As String = comboBoxBanTime.Text

        ' A blank or "0" entry gives a permanent ban with Time 0, which Load shows again as "0".
        If (theTimeInput = "" Or theTimeInput = "0") Then
            ' Permanent ban
            theCustomBan.Time = 0
        Else
            ' Temp ban
            theCustomBan.Time = Now.Ticks + (theTimeInput * 60 * TimeSpan.TicksPerSecond)
        End If

        ' Save it!
        theCustomBan.SaveBan(isNewBan)

        mainWindow.mainWindowFormUpdate(2)

        ' Finish
        Me.Close()
    End Sub


    ''' <summary>
    ''' This narrows the ban to the profile ID alone, giving a title such as "name - 1234". It
    ''' copies from theCustomBan, so earlier edits to these boxes are overwritten.
    ''' </summary>
    Private Sub buttonProfileIDOnlyBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonProfileIDOnlyBan.Click
        ' Change form to a PROFILE ID ONLY BAN!!
        textBoxBanTitle.Text = theCustomBan.UserName & " - " & theCustomBan.ProfileID
        textBoxBanProfileID.Text = theCustomBan.ProfileID
        textBoxBanUserName.Text = ""
        textBoxBanIP.Text = ""
        textBoxBanDomain.Text = ""
    End Sub

    Private Sub buttonDomainOnlyBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDomainOnlyBan.Click
        ' Change form to a DOMAIN ONLY BAN!
        textBoxBanTitle.Text = theCustomBan.UserName & " - " & theCustomBan.Domain
        textBoxBanDomain.Text = theCustomBan.Domain
        textBoxBanUserName.Text = ""
        textBoxBanIP.Text = ""
        textBoxBanProfileID.Text = ""
    End Sub

    Private Sub buttonIPOnlyBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonIPOnlyBan.Click
        ' Change form to an IP ONLY BAN!
        textBoxBanTitle.Text = theCustomBan.UserName & " - " & theCustomBan.IP
        textBoxBanIP.Text = theCustomBan.IP
        textBoxBanUserName.Text = ""
        textBoxBanDomain.Text = ""
        textBoxBanProfileID.Text = ""
    End Sub

    ''' <summary>
    ''' This keeps both IP and profile ID, and the title pairs those two values instead of the user
    ''' name.
    ''' </summary>
    Private Sub buttonIPProfileBanOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonIPProfileBanOnly.Click
        textBoxBanTitle.Text = theCustomBan.IP & " - " & theCustomBan.ProfileID
        textBoxBanIP.Text = theCustomBan.IP
        textBoxBanProfileID.Text = theCustomBan.ProfileID
        textBoxBanDomain.Text = ""
        textBoxBanUserName.Text = ""
    End Sub

    Private Sub comboBoxBanTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboBoxBanTime.SelectedIndexChanged

    End Sub
End Class
