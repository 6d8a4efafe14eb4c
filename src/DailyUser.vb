' Records one user seen during the day, with name, profile ID, IP, domain and a LastActive tick
' stamp, either loaded from an XML fragment or created empty. matchSearchDailyUser finds it by
' search text, and writeDailyUserToXML saves it under the same element names the XML constructor
' reads.
Imports System.Xml

Public Class DailyUser

#Region "Daily User properties"

    ''' <summary>
    ''' The profile ID is kept as text, so the 0 the constructors assign is stored as the string 0.
    ''' </summary>
    Private _ProfileID As String
    Private _IP As String
    Private _Domain As String
    Private _UserName As String
    Private _LastActive As Long

#End Region

    Public Sub New()
        _UserName = ""
        _ProfileID = 0
        _IP = ""
        _Domain = ""
        _LastActive = Now.Ticks
    End Sub

    ''' <summary>
    ''' A missing ProfileID becomes 0 and a missing LastActive becomes 0, unlike the empty
    ''' constructor, which stamps the current time. Non-numeric LastActive text makes CLng throw.
    ''' </summary>
    Public Sub New(ByVal theXMLData As String)
        Dim tmpString As String = ""

        _UserName = getXMLElementValue(theXMLData, "UserName")
        _IP = getXMLElementValue(theXMLData, "IP")
        _Domain = getXMLElementValue(theXMLData, "Domain")

        tmpString = getXMLElementValue(theXMLData, "ProfileID")
        If tmpString <> "" Then _ProfileID = tmpString Else _ProfileID = 0

        tmpString = getXMLElementValue(theXMLData, "LastActive")
        If tmpString <> "" Then _LastActive = CLng(tmpString) Else _LastActive = 0

    End Sub

    Public Property ProfileID() As String
        Get
            Return _ProfileID
        End Get
        Set(ByVal Value As String)
            _ProfileID = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal Value As String)
            _UserName = Value
        End Set
    End Property

    Public Property LastActive() As Long
        Get
            Return _LastActive
        End Get
        Set(ByVal Value As Long)
            _LastActive = Value
        End Set
    End Property

    Public Property IP() As String
        Get
            Return _IP
        End Get
        Set(ByVal Value As String)
            _IP = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared without a type, so it takes and returns Object, and the value is converted when
    ''' assigned to the String field.
    ''' </summary>
    Public Property Domain()
        Get
            Return _Domain
        End Get
        Set(ByVal Value)
            _Domain = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same search rule as CustomBan.matchSearchBan over modes 0 to 4: a case-insensitive
    ''' substring test on the chosen field, or on all of them for 0. Empty search text matches any
    ''' field in scope, and unknown modes find nothing.
    ''' </summary>
    Public Function matchSearchDailyUser(ByRef theSearchText As String, ByRef theSearchMode As Short) As Boolean
        Dim strComp As StringComparison = StringComparison.OrdinalIgnoreCase

        '0-All
        '1-userName
        '2-IP
        '3-Domain
        '4-ID
        If _UserName.Length >= theSearchText.Length And (theSearchMode = 1 Or theSearchMode = 0) Then
            If _UserName.IndexOf(theSearchText, 0, _UserName.Length, strComp) > -1 Then Return True
        End If
        If _IP.Length >= theSearchText.Length And (theSearchMode = 2 Or theSearchMode = 0) Then
            If _IP.IndexOf(theSearchText, 0, _IP.Length, strComp) > -1 Then Return True
        End If
        If _Domain.Length >= theSearchText.Length And (theSearchMode = 3 Or theSearchMode = 0) Then
            If _Domain.IndexOf(theSearchText, 0, _Domain.Length, strComp) > -1 Then Return True
        End If
        If _ProfileID.ToString.Length >= theSearchText.Length And (theSearchMode = 4 Or theSearchMode = 0) Then
            If _ProfileID.ToString.IndexOf(theSearchText, 0, _ProfileID.ToString.Length, strComp) > -1 Then Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Writes the five fields as sibling elements at the writer's current position, under the names
    ''' the XML constructor reads back.
    ''' </summary>
    Public Sub writeDailyUserToXML(ByRef theXmlWriter As Xml.XmlWriter)
        theXmlWriter.WriteElementString("UserName", _UserName)
        theXmlWriter.WriteElementString("ProfileID", _ProfileID.ToString)
        theXmlWriter.WriteElementString("IP", _IP)
        theXmlWriter.WriteElementString("Domain", _Domain)
        theXmlWriter.WriteElementString("LastActive", _LastActive.ToString())
    End Sub


End Class
