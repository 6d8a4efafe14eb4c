''' <summary>
''' Holds one automatic message: the text to say and an interval, defaulting to empty text and 5.
''' Both properties store whatever they are given without checks, so an interval of zero or a
''' negative interval is kept as is.
''' </summary>
Public Class AutoSayItem

#Region "Auto-Say properties"

    Private _SayText As String = ""
    Private _Interval As Long = 5

#End Region

#Region "Public"

#Region "Starter/Loader code"

    'Starter
    Public Sub New()
    End Sub

    Public Sub New(ByVal theSayText As String, ByVal theInterval As Long)
        Me.SayText = theSayText
        _Interval = theInterval
    End Sub

#End Region

#Region "Clear/Edit/Set"

#End Region

#Region "Bypasses"
    Public Property SayText() As String
        Get
            Return _SayText
        End Get
        Set(ByVal Value As String)
            _SayText = Value
        End Set
    End Property

    Public Property Interval() As Long
        Get
            Return _Interval
        End Get
        Set(ByVal Value As Long)
            _Interval = Value
        End Set
    End Property
#End Region

#Region "Misc functions"
#End Region

#End Region

End Class
