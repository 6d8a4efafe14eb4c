''' <summary>
''' Keeps the list of CustomBan entries and sets BansLastChanged to the current ticks on each change
''' made through its methods or through the BanArrayList setter, so other code can spot changes by
''' comparing stamps. Changes made directly on the ArrayList returned by the getter do not move the
''' stamp. Lookups scan in list order and return the first hit, or Nothing.
''' </summary>
Public Class BanList

#Region "Ban List properties"

    Private _banArrayList As New ArrayList()
    Private _bansLastChanged As Long = 0

#End Region

#Region "Public"

#Region "Starter code"

#End Region

#Region "Clear/Edit/Set"

#End Region

#Region "Bypasses"

    Public Property BanArrayList() As ArrayList
        Get
            Return _banArrayList
        End Get
        Set(ByVal Value As ArrayList)
            _banArrayList = Value
            _bansLastChanged = Now.Ticks
        End Set
    End Property

    Public Property BansLastChanged() As Long
        Get
            Return _bansLastChanged
        End Get
        Set(ByVal Value As Long)
            _bansLastChanged = Value
        End Set
    End Property

#End Region

#Region "Misc functions"

    Public Sub clearAllBans()
        _banArrayList.Clear()
        _bansLastChanged = Now.Ticks
    End Sub

    Public Sub addBan(ByVal theBan As CustomBan)
        If theBan Is Nothing Then Exit Sub
        _banArrayList.Add(theBan)
        _bansLastChanged = Now.Ticks
    End Sub

    Public Sub removeBan(ByRef theBan As CustomBan)
        _banArrayList.Remove(theBan)
        _bansLastChanged = Now.Ticks
    End Sub

    Public Sub removeBan(ByVal arrPos As Integer)
        ' An out-of-range index removes nothing, yet the change stamp still moves.
        If arrPos >= 0 And arrPos < _banArrayList.Count Then _banArrayList.RemoveAt(arrPos)
        _bansLastChanged = Now.Ticks
    End Sub

    Public Function getBanByID(ByVal theUID As Long) As CustomBan

        For Each aBan As CustomBan In _banArrayList
            If aBan.UID = theUID Then
                Return aBan
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns the first ban whose matchUserToBan succeeds, so list order decides which ban is
    ''' reported when several match.
    ''' </summary>
    Public Function compareUserToBans(ByRef theUser As ConnectedUser) As CustomBan

        For Each aban As CustomBan In _banArrayList
            If aban.matchUserToBan(theUser) = True Then
                Return aban
            End If
        Next

        Return Nothing

    End Function

#End Region

#End Region

End Class
