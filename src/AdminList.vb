' Keeps a list of Admin objects and finds one either by exact user name or by checking a connected
' user against each admin's profile IDs and its IP and domain regex patterns. Lookups scan in
' insertion order and return the first admin that qualifies, or Nothing.
Imports System.Text.RegularExpressions

Public Class AdminList


#Region " Properties "

    Private _AdminArrayList As New ArrayList
    Public Property AdminArrayList() As ArrayList
        Get
            Return _AdminArrayList
        End Get
        Set(ByVal Value As ArrayList)
            _AdminArrayList = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Public Sub Add(ByRef theAdmin As Admin)
        _AdminArrayList.Add(theAdmin)
    End Sub

    Public Sub Remove(ByRef theAdmin As Admin)
        ' ArrayList.Remove drops only the first equal entry and does nothing if the admin is
        ' absent.
        _AdminArrayList.Remove(theAdmin)
    End Sub

    Public Sub Remove(ByVal arrPos As Integer)
        _AdminArrayList.RemoveAt(arrPos)
    End Sub

    Public Sub Clear()
        _AdminArrayList.Clear()
    End Sub

    Public Function GetAdminByUsername(ByVal theUserName As String) As Admin
        Dim adm As Admin
        ' A blank name returns Nothing at once, so an admin whose user name is blank is never
        ' found here.
        If theUserName = "" Then Return Nothing
        For Each adm In _AdminArrayList
            If adm.UserName = theUserName Then
                Return adm
            End If
        Next
        Return Nothing
    End Function

    Public Function GetAdminByUser(ByVal theUser As ConnectedUser) As Admin
        Dim adm As Admin
        'checks that the admin has access to the profileID of the user, then that the IP/Domain patterns match the user
        Dim match As Short = 0
        For Each adm In _AdminArrayList
            match = 0
            If adm.ProfileIDs.Count > 0 Then
                For Each profileID As String In adm.ProfileIDs
                    If profileID = theUser.ProfileID Then
                        match = 1
                        Exit For
                    End If
                Next
                If match <> 1 Then
                    match = 2
                End If
            End If

            If adm.IPRegistered <> "" And match <> 2 Then
                Dim regexobj As New Regex(adm.IPRegistered, RegexOptions.IgnoreCase)
                If regexobj.IsMatch(theUser.IP) Then
                    match = 1
                Else
                    match = 2
                End If
            End If
            If adm.DomainRegistered <> "" And match <> 2 Then
                Dim regexobj As New Regex(adm.DomainRegistered, RegexOptions.IgnoreCase)
                If regexobj.IsMatch(theUser.Domain) Then
                    match = 1
                Else
                    match = 2
                End If
            End If
            ' An admin with no profile IDs and no patterns stays at 0 and is never returned.
            If match = 1 Then
                Return adm
            End If
        Next
        Return Nothing
    End Function

#End Region

End Class
