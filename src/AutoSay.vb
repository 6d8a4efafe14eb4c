''' <summary>
''' The Auto-Say list: timed messages said to the server in list order, starting over after the
''' last. The first is said AutoSayDelay seconds after the round starts, each next one once the
''' previous item's Interval seconds have passed.
''' </summary>
Public Class AutoSay

#Region "Auto-Say properties"

    Public Shared autoSayIsEnabled As Boolean = False

    Private _AutoSayItemArrayList As New ArrayList
    Private _AutoSayDelay As Long = 0
    Private _AutoSayInterval As Long = 5

    Private _NextItemIndex As Integer = 0
    Private _LastSayTime As Long = 0
    Private _LastSayInterval As Long = 0

#End Region

#Region "Clear/Edit/Set"

    Public Sub Clear()
        _AutoSayItemArrayList.Clear()
    End Sub

    Public Sub AddAutoSayItem(ByVal theSayText As String, ByVal theInterval As Long)
        _AutoSayItemArrayList.Add(New AutoSayItem(theSayText, theInterval))
    End Sub

    ''' <summary>
    ''' Called by the monitor thread, which serves the command queue, so the message is sent
    ''' directly on the server connection.
    ''' </summary>
    Public Sub sendAutoSayIfReady()
        Dim theItem As AutoSayItem

        SyncLock lockAutoSay
            If _AutoSayItemArrayList.Count = 0 Then Exit Sub

            If _LastSayTime < ServerConnection.serverRoundStartTime Then
                'NEW ROUND OR NEW CONNECTION: WAIT, THEN START AT THE FIRST ITEM
                If (Now.Ticks - ServerConnection.serverRoundStartTime) / TimeSpan.TicksPerSecond < _AutoSayDelay Then Exit Sub
                _NextItemIndex = 0
            ElseIf (Now.Ticks - _LastSayTime) / TimeSpan.TicksPerSecond < _LastSayInterval Then
                Exit Sub
            End If

            If _NextItemIndex >= _AutoSayItemArrayList.Count Then _NextItemIndex = 0
            theItem = _AutoSayItemArrayList(_NextItemIndex)
            _NextItemIndex += 1
            _LastSayTime = Now.Ticks
            _LastSayInterval = theItem.Interval
        End SyncLock

        sendServerCommandNow(ServerConnection.serverTcpClient, SayCommandAutoSay & " " & theItem.SayText)
        If LogAutoSay = True Then updateConnectionStatusLog("AUTOSAY: " & theItem.SayText)
    End Sub

#End Region

#Region "Bypasses"

    Public ReadOnly Property AutoSayItemArrayList() As ArrayList
        Get
            Return _AutoSayItemArrayList
        End Get
    End Property

    Public ReadOnly Property AutoSayItemCount() As Integer
        Get
            Return _AutoSayItemArrayList.Count
        End Get
    End Property

    Public Property AutoSayDelay() As Long
        Get
            Return _AutoSayDelay
        End Get
        Set(ByVal Value As Long)
            _AutoSayDelay = Value
        End Set
    End Property

    Public Property AutoSayInterval() As Long
        Get
            Return _AutoSayInterval
        End Get
        Set(ByVal Value As Long)
            _AutoSayInterval = Value
        End Set
    End Property

#End Region

End Class
