Imports System.Net.Sockets
Imports System.Text

Public Class HTTPTransfer

    Public Const headerTransferTimeout As Int16 = 9999  'Default Timeout For Reading HTTP Header In Seconds
    Public Const contentTransferTimeout As Int16 = 9999  'Default Timeout For Transfering HTTP Content In Seconds
    Public Const connectionInitTimeout As Int16 = 9999  'Default Timeout For Establishing Connection In Seconds

    '==========================================================
    '=== Shared Web Server Variables
    '==========================================================

    Public Shared webServerLogFileStream As System.IO.FileStream  'The File Stream For The Web Server Log
    Public Shared webServerTCPListener As System.Net.Sockets.TcpListener  'The TCP Listener Object For The Web Server To Listen On
    Public Shared lockWebServerTCPQueue As Object = New Object  'lock Object For The TCP Listener Queue
    Public Shared lockWebServerLog As Object = New Object   'lock Object For Writing To The Log File

    Public Shared webServerListenAddress As String = "Listen on all IPs"   'The IP Address To Listen On
    Public Shared webServerListenPort As String = "80"  'The Port To Listen On
    Public Shared webServerRootFolder As String = "web\"    'The Parent Folder For Web Files To Be Served From
    Public Shared webServerIsEnabled As Boolean = False 'Required To Ensure Threads Are Terminated Correctly
    Public Shared webServerActiveConnections As Int16 = 0   'Keeps Track Of The Number Of Open Connections
    Public Shared webServerHitCount As Int64 = 0    'Counts The Number Of HTTP Hits To Any Webpage, File, Etc
    Public Shared webServerMaximumConcurrentConnections As Int32 = 10   'This Is The Max Number Of Web Hits Allowed At One Time. Prevents Server Overload OH NOES
    Public Shared webServerKeepAliveTimeout As Int16 = 300  'Closes HTTP Keep Alive Connections After This Amount Of Idle Time, Prevents User With Fast Clicking From Opening Hundreds Of TCP Connections
    Public Shared webServerDefaultFileName As String = "index.html" 'Default File Delivered When User Views A Directory
    Public Shared GZipLengthActivate As Integer = 1024 'The length that all text files get compressed with gzip

    '==========================================================
    '=== Local Web Server Variables
    '==========================================================

    Dim _HeaderText As String   'Raw Text Of HTTP Header
    Dim _Mode As String 'HTTP Mode, GET, POST, CONNECT, etc
    Dim _URL As String  'Original URL For The Request
    Dim _Version As String  'HTTP Version To Be Used 1.0 or 1.1
    Dim _IsValidHTTP As Boolean 'True If A Valid HTTP Header Was Found
    Dim _FileExtension As String    'The Extension Of The File, Used For MIME Type Detection
    Dim _LocalPath As String    'Local File System Path To The File

    Dim _ContentType As String  'Content MIME Type
    Dim _IsDirectory As Boolean 'This Request Is For A Directory Not A File
    Dim _IsKeepAlive As Boolean 'True If The Connection Should Be Re-Used
    Dim _ContentLength As Int32 'Size Of Content
    Dim _HTTPErrorCode As Int16 'HTTP Error Code For Responses
    Dim _CreateDate As Int64    'Time Of Creation, Used For Calculating Transfer Time
    Dim _LastModified As DateTime   'The Time The File Was Last Modified
    Dim _NoCache As Boolean 'Do Not Cache Content, Forces Instant Updates, Disables Some Browser Caching
    Dim _HostAddress As String  'The Host's IP
    Dim _HostPort As Int32  'The Port The Host Is Serving On
    Dim _ContentBinary() As Byte    'A Byte Array Containing Content If Content Is Binary 
    Dim _ContentText As String  'String Containing Content If Content Is Text
    Dim _TheTCPClient As TcpClient  'The Transfer's TCP Client Object
    Dim _TheTCPStream As NetworkStream  'The Transfer's Network Stream
    Dim _TransferException As Exception 'Stores Any Exceptions That Occured During Connection
    Dim _BinaryTransfer As Boolean  'Content Is Binary
    Dim _TransferModeRequest As Boolean
    Dim _ContentEncoding As String  'GZip Or Something

    'Sub New Initializes A New Blank HTTP Object
    Sub New()
        NewTransfer()
    End Sub

    'Sub New Initializes A New HTTP Object From a TCP Client
    Sub New(ByVal theNewTCPClient As TcpClient)
        NewTransfer()   'Initialize New Variables
        _TransferModeRequest = False
        Me.TheTCPClient = theNewTCPClient   'This Is A Server Response Ready For StartHTTPTransfer
    End Sub

    'Sub New Initializes A New HTTP Object From HTTP Text
    Sub New(ByVal theHeaderText As String)
        NewTransfer()
        Me.HeaderText = theHeaderText   'Process
    End Sub

    'Sub NewTransfer Resets All HTTP Variables To New (Blank / Default)
    Public Sub NewTransfer()

        _IsValidHTTP = False
        _Mode = ""
        _URL = ""
        _Version = "1.1"
        _FileExtension = ""
        _LocalPath = ""
        _HeaderText = ""
        _IsDirectory = False
        _IsKeepAlive = False
        _ContentType = "application/unknown-octet-stream"
        _ContentLength = 0
        _HTTPErrorCode = -1
        _CreateDate = Now.Ticks
        _LastModified = New DateTime
        _NoCache = False
        _HostAddress = ""
        _HostPort = 80
        _ContentText = ""
        _ContentEncoding = ""
        _BinaryTransfer = False
        _TransferModeRequest = True

    End Sub

    Public Property HeaderText() As String
        Get
            Return _HeaderText
        End Get
        Set(ByVal Value As String)

            _HeaderText = Value     'Change The Header Text
            _IsValidHTTP = False    'Reset
            Dim HTTPHeaderFound, HTTPStatusFound, HTTPStatusCodeEnd As Int32
            HTTPHeaderFound = 0
            '========================
            'Parse The Value
            '========================

            'Split The Response Into First And Rest Of Line
            If _HeaderText.IndexOf("HTTP/") = 0 Then    'If The Text Starts With The HTTP Status Then It Is A Server Response

                HTTPHeaderFound = _HeaderText.IndexOf(ControlChars.CrLf)    'Find The End Of The Status Line
                If HTTPHeaderFound = -1 Then Exit Property
                Dim HTTPStatusLine As String = _HeaderText.Substring(0, HTTPHeaderFound)    'Create A New Sub String For The Status
                HTTPStatusFound = HTTPStatusLine.IndexOf(" ")
                If HTTPStatusFound = -1 Then Exit Property
                _Version = HTTPStatusLine.Substring(5, HTTPStatusFound - 5)

                HTTPStatusCodeEnd = HTTPStatusLine.IndexOf(" ", HTTPStatusFound + 1)
                If HTTPStatusCodeEnd = -1 Then Exit Property
                _HTTPErrorCode = HTTPStatusLine.Substring(HTTPStatusFound, HTTPStatusCodeEnd - HTTPStatusFound)

                Dim tempContentType As String = GetHeaderItem("Content-Type")
                If tempContentType <> "" Then
                    _ContentType = tempContentType
                    If (_ContentType = "text/html") Or (_ContentType = "text/xml") Or (_ContentType = "text") Then _BinaryTransfer = False
                End If

                Dim contentEncodingString As String = GetHeaderItem("Content-Encoding")
                If contentEncodingString <> "" Then
                    _ContentEncoding = contentEncodingString
                End If


            Else    'Otherwise It Is A Request

                HTTPHeaderFound = _HeaderText.IndexOf(ControlChars.CrLf)    'Find The End Of The Status Line
                If HTTPHeaderFound = -1 Then Exit Property
                Dim HTTPStatus As String = _HeaderText.Substring(0, HTTPHeaderFound)   'Create A New Sub String For The Status
                HTTPStatusFound = HTTPStatus.IndexOf(" ")
                If HTTPStatusFound = -1 Then Exit Property
                _Mode = HTTPStatus.Substring(0, HTTPStatusFound)    'Save The Transfer Type, GET, CONNECT, POST, etc

                Dim HTTPStatusLast As Int32 = HTTPStatus.LastIndexOf(" ")
                If HTTPStatusLast = HTTPStatusFound Then Exit Property  'Protection With Invalid GET String
                _Version = HTTPStatus.Substring(HTTPStatusLast + 6)
                URL = HTTPStatus.Substring(HTTPStatusFound + 1, HTTPStatusLast - HTTPStatusFound - 1)

                _HostAddress = GetHeaderItem("Host")
                If _HostAddress <> "" Then
                    HTTPStatusFound = _HostAddress.LastIndexOf(":")
                    If (HTTPStatusFound <> -1) And (HTTPStatusFound < _HostAddress.Length) Then   'A Value Is Found
                        Int32.TryParse(_HostAddress.Substring(HTTPStatusFound + 1), _HostPort)    'A Host Without A Numeric Port Leaves No Port
                    End If
                End If

                If _ContentEncoding <> "" Then _ContentEncoding = GetHeaderItem("Accept")

            End If  'End If Is Response

            'A Request Carries Content (An XML-RPC Call, A Form POST) As A Response Does
            Dim contentLengthString As String = GetHeaderItem("Content-Length")
            If contentLengthString <> "" Then
                _ContentLength = contentLengthString
            Else : _ContentLength = 0
            End If


            If GetHeaderItem("Connection").ToLower = "keep-alive" Then _IsKeepAlive = True

            _IsValidHTTP = True

        End Set
    End Property

    Public Property Mode() As String
        Get
            Return _Mode
        End Get
        Set(ByVal Value As String)
            _Mode = Value
        End Set
    End Property

    Public Property URL() As String
        Get
            Return _URL
        End Get
        Set(ByVal Value As String)

            _URL = Value

            If _URL = "" Then Exit Property

            If (_URL.Length > 6) AndAlso (_URL.Substring(0, 7) = "http://") Then  'Look For HTTP Marker
                _URL = _URL.Substring(7)    'Remove Everything Before And Include The Host Address
            End If

            Dim filePathSlash As Int16 = _URL.IndexOf("/")  'Find The First Slash
            If filePathSlash <> -1 Then
                _HostAddress = _URL.Substring(0, filePathSlash) 'Split Out The Hostname
                _URL = _URL.Substring(filePathSlash)    'Split Out The File Path Below The Host
                filePathSlash = _HostAddress.IndexOf(":")
                If filePathSlash > -1 Then
                    _HostPort = _HostAddress.Substring(filePathSlash + 1)
                    _HostAddress = _HostAddress.Substring(0, filePathSlash)
                End If

            End If

            _LocalPath = _URL.Replace("/", "\") 'Convert Slashes From URL Format To Windows FileSystem
            If _URL.Substring(_URL.Length - 1, 1) = "/" Then _IsDirectory = True
            FileExtension = _URL
        End Set
    End Property

    Public Property Version() As String
        Get
            Return _Version
        End Get
        Set(ByVal Value As String)
            _Version = Value
        End Set
    End Property

    Public Property LocalPath() As String
        Get
            Return _LocalPath
        End Get
        Set(ByVal Value As String)
            _LocalPath = Value
            If _LocalPath.Substring(_LocalPath.Length - 1, 1) = "\" Then _IsDirectory = True
            FileExtension = Value
        End Set
    End Property

    Public Property FileExtension() As String
        Get
            Return _FileExtension
        End Get
        Set(ByVal Value As String)

            Dim byFound As Int16 = Value.LastIndexOf(".")   'Find The Last Period '.'
            If _IsDirectory Then
                _FileExtension = "html"
                DetectContentType()
            ElseIf byFound = -1 Then   'Find The Last Period '.'
                _FileExtension = ""
            Else : _FileExtension = Value.Substring(byFound + 1)
                DetectContentType()
            End If

        End Set
    End Property

    Public Property ContentType() As String
        Get
            Return _ContentType
        End Get
        Set(ByVal Value As String)
            _ContentType = Value
        End Set
    End Property

    Public Property IsDirectory() As Boolean
        Get
            Return _IsDirectory
        End Get
        Set(ByVal Value As Boolean)
            _IsDirectory = Value
        End Set
    End Property

    Public Property IsKeepAlive() As Boolean
        Get
            Return _IsKeepAlive
        End Get
        Set(ByVal Value As Boolean)
            _IsKeepAlive = Value
        End Set
    End Property

    Public Property HTTPErrorCode() As Int16
        Get
            Return _HTTPErrorCode
        End Get
        Set(ByVal Value As Int16)
            _HTTPErrorCode = Value
            _TransferModeRequest = False
        End Set
    End Property

    Public Property ContentLength() As Int32
        Get
            Return _ContentLength
        End Get
        Set(ByVal Value As Int32)
            _ContentLength = Value
        End Set
    End Property

    Public Property LastModified() As DateTime
        Get
            Return _LastModified
        End Get
        Set(ByVal Value As DateTime)
            _LastModified = Value
        End Set
    End Property

    Public Property NoCache() As Boolean
        Get
            Return _NoCache
        End Get
        Set(ByVal Value As Boolean)
            _NoCache = Value
        End Set
    End Property

    Public Property HostAddress() As String
        Get
            Return _HostAddress
        End Get
        Set(ByVal Value As String)
            _HostAddress = Value
        End Set
    End Property

    Public Property HostPort() As Int32
        Get
            Return _HostPort
        End Get
        Set(ByVal Value As Int32)
            _HostPort = Value
        End Set
    End Property

    Public Property ContentText() As String
        Get
            Return _ContentText
        End Get
        Set(ByVal Value As String)
            _ContentText = Value
            _ContentLength = Value.Length
            _BinaryTransfer = False
        End Set
    End Property

    Public Property ContentBinary() As Byte()
        Get
            Return _ContentBinary
        End Get
        Set(ByVal Value() As Byte)
            _ContentBinary = Value
            _ContentLength = _ContentBinary.Length
            _BinaryTransfer = True
        End Set
    End Property

    Public Property TheTCPClient() As TcpClient
        Get
            Return _TheTCPClient
        End Get
        Set(ByVal Value As TcpClient)
            _TheTCPClient = value
            _TheTCPStream = value.GetStream
        End Set
    End Property

    Public Property BinaryTransfer() As Boolean
        Get
            Return _BinaryTransfer
        End Get
        Set(ByVal Value As Boolean)
            _BinaryTransfer = Value
        End Set
    End Property

    Public Property TransferModeRequest() As Boolean
        Get
            Return _TransferModeRequest
        End Get
        Set(ByVal Value As Boolean)
            _TransferModeRequest = Value
        End Set
    End Property

    Public Property TheTCPStream() As NetworkStream
        Get
            Return _TheTCPStream
        End Get
        Set(ByVal Value As NetworkStream)
            _TheTCPStream = Value
        End Set
    End Property

    Public Property ContentEncoding() As String
        Get
            Return _ContentEncoding
        End Get
        Set(ByVal Value As String)
            _ContentEncoding = Value
        End Set
    End Property

    Public ReadOnly Property HTTPErrorMsg() As String
        Get
            Select Case _HTTPErrorCode
                Case 200
                    Return "OK"
                Case 301
                    Return "Not changed"
                Case 302
                    Return "Moved"
                Case 404
                    Return "Not found"
                Case Else
                    _HTTPErrorCode = 500
                    Return "Internal server error"
            End Select
        End Get
    End Property

    Public ReadOnly Property TimeSinceCreation() As String
        Get
            Return New DateTime(Now.Ticks - _CreateDate).ToString
        End Get
    End Property

    Public ReadOnly Property TransferException() As Exception
        Get
            Return _TransferException
        End Get
    End Property

    'Sub StartHTTPTransfer Connects To The Host Using Supplied Information
    Public Sub StartHTTPTransfer()

        Try
            'Make Sure We Are Connected Before Trying To Send Data
            If _TheTCPClient Is Nothing Then   'No TCP Connection Open Yet, Open It

                _TheTCPClient = New TcpClient(_HostAddress, _HostPort)  'Connects To The Server, VERY IMPORTANT
                Dim startTransfer As Int64 = Now.Ticks
                Do While (Not isAppClosing) And (Not _TheTCPClient.Connected) And ((Now.Ticks - startTransfer) / TimeSpan.TicksPerSecond < connectionInitTimeout)    'Wait Until Connection Is Started, May 9, 2009
                    Threading.Thread.Sleep(1)
                Loop

                If Not _TheTCPClient.Connected Then Exit Sub    'IF Connection Is Not Made, Then Exit

                _TheTCPStream = _TheTCPClient.GetStream()

            End If

        Catch tcpError As Exception
            Return

        End Try

        'Generate The Text Form Of The Header
        If _TransferModeRequest Then
            GenerateRequestHeader()
        Else
            GenerateResponseHeader()
        End If

        Try

            _TransferException = Nothing
            _TheTCPStream.Write(Encoding.ASCII.GetBytes(_HeaderText & ControlChars.CrLf), 0, _HeaderText.Length + 2)    'Send Everything Out

            If _ContentLength > 0 Then  'Send Any Content
                If _BinaryTransfer Then
                    _TheTCPStream.Write(_ContentBinary, 0, _ContentBinary.Length)
                Else : _TheTCPStream.Write(Encoding.ASCII.GetBytes(_ContentText, 0, _ContentText.Length), 0, _ContentText.Length)
                End If
            End If

        Catch tcpError As Exception
            _TransferException = tcpError   'Update Error Incase Of Repeated Tries

        End Try


    End Sub

    'Sub GetHTTPReply Reads An HTTP Response From A Supplied Stream
    Public Sub GetHTTPReply()

        _TransferException = Nothing    'Clear The Exception Because This Might Be A Repeat Attempt Due To Buggy Connections

        Dim contentFound, bytesRead As Int32    'Create Temporary Variables
        Dim HTTPTransferTime As Int64 = Now.Ticks

        contentFound = -1
        bytesRead = 0
        Dim totalBufferSize As Int32 = 0
        Dim myBytes(32000) As Byte  'Create A New 32k Buffer
        _HeaderText = ""    'Ensure Header Text Is Blank
        _ContentText = "" 'Ensure Content Is Blank
        _ContentBinary = New Byte(0) {}    'Clean Binary Data
        If _TheTCPStream Is Nothing Then Exit Sub    'No Connection Was Made, Nothing To Read

        'Wait Until The Connection Is Active And There Is Data Waiting
        Do While (_TheTCPClient.Connected) And (Not isAppClosing) And Not (_TheTCPStream.DataAvailable) And ((Now.Ticks - HTTPTransferTime) / TimeSpan.TicksPerSecond < headerTransferTimeout)
            Threading.Thread.Sleep(1)
        Loop

        If Not _TheTCPStream.DataAvailable Then Exit Sub    'Prevent Lockup If Connection Is Not Ready

        HTTPTransferTime = Now.Ticks    'Reset For Header

        Do

            If (Not _TheTCPClient.Connected) Or isAppClosing Then Exit Do
            If (Now.Ticks - HTTPTransferTime) / TimeSpan.TicksPerSecond > headerTransferTimeout Then Exit Do

            If _TheTCPStream.DataAvailable Then

                Try
                    bytesRead = _TheTCPStream.Read(myBytes, totalBufferSize, 32000 - totalBufferSize)
                    If bytesRead > 0 Then
                        _HeaderText += Encoding.ASCII.GetString(myBytes, totalBufferSize, bytesRead)  'Save Header Text
                        totalBufferSize += bytesRead   'Add To Grand Total Of Bytes Read
                        HTTPTransferTime = Now.Ticks
                    End If
                Catch tcpErr As Exception
                End Try

                If _HeaderText.Length > 2 Then  'Make Sure There Is Text To Scan
                    contentFound = _HeaderText.IndexOf(ControlChars.CrLf & ControlChars.CrLf)   'Find The End Of The Header
                    If contentFound <> -1 Then  'Find The End Of The Header
                        Me.HeaderText = _HeaderText.Substring(0, contentFound + 4)   'Split Out Only The Header And Process With CrLf + CrLf On End
                        Exit Do
                    End If
                End If

                If totalBufferSize >= 32000 Then Exit Do

            End If

            Threading.Thread.Sleep(1)

        Loop    'Loop Until Valid End Of Status Line Is Found

        If Not _IsValidHTTP Then Exit Sub    'If Header Is Invalid Then Quit

        If _ContentLength > 0 Then ReDim Preserve myBytes(_HeaderText.Length + _ContentLength)   'Increase Buffer Size To Match Amount Of Data To Read

        Do While totalBufferSize < (_ContentLength + _HeaderText.Length)

            If (Not _TheTCPClient.Connected) Or isAppClosing Then Exit Do
            If (Now.Ticks - HTTPTransferTime) / TimeSpan.TicksPerSecond > contentTransferTimeout Then Exit Do

            If _TheTCPStream.DataAvailable Then

                Try
                    If _ContentLength < 1 Then
                        If totalBufferSize + 32000 > myBytes.Length Then ReDim Preserve myBytes(totalBufferSize + 32000)  'Increase Buffer Size To Match Amount Of Data To Read
                        bytesRead = _TheTCPStream.Read(myBytes, totalBufferSize, 32000)
                    Else : bytesRead = _TheTCPStream.Read(myBytes, totalBufferSize, _ContentLength + _HeaderText.Length - totalBufferSize)
                    End If

                    If bytesRead > 0 Then totalBufferSize += bytesRead   'Add To Grand Total Of Bytes Read
                    HTTPTransferTime = Now.Ticks

                Catch tcpErr As Exception

                End Try

            End If

            Threading.Thread.Sleep(1)

        Loop

        _ContentLength = totalBufferSize - _HeaderText.Length    'Resize To Match Data
        If Not _BinaryTransfer And GetHeaderItem("Content-Encoding") <> "gzip" Then    'GZip Content Is Read As Binary, Then Decompressed To Text

            _ContentText = Encoding.ASCII.GetString(myBytes, _HeaderText.Length, _ContentLength)

        Else

            _ContentBinary = New Byte(_ContentLength - 1) {}     'Resize To Match Data
            Array.ConstrainedCopy(myBytes, _HeaderText.Length, ContentBinary, 0, _ContentLength)  'Copy Binary Data

        End If

        myBytes = New Byte(0) {}    'Empty The Byte Buffer

        If GetHeaderItem("Content-Encoding") = "gzip" Then DecompressContentBinaryWithGzip()    'Handle GZip Encoded Content

    End Sub
    'Sub SendFileStream Is A Web Server Specific Run-Once Function That Writes A FileStream To _TheTCPStream
    'This Function Would Need To Be Called Within A StartHTTPTransfer, ContentLength Of Response Header Would Need To Be
    'Set Before Starting The Transfer, And The Filestream Position Would Need To Be Set If Doing Partial File Sends
    Public Sub SendFileStream(ByRef theFileStream As System.IO.FileStream)
        Dim bytesRead As Int16 = -1
        Dim myBuffer(32000) As Byte
        Do While (Not isAppClosing) And (webServerIsEnabled) And (bytesRead <> 0) And _TheTCPClient.Connected
            Try
                bytesRead = theFileStream.Read(myBuffer, 0, 32000)
                _TheTCPStream.Write(myBuffer, 0, bytesRead)
            Catch fReadEx As Exception
                Exit Do
            End Try
            Threading.Thread.Sleep(1)
        Loop
        myBuffer = New Byte(0) {}   'Clean Up
    End Sub

    'Sub Close Does Housekeeping, Closes All Connections, Clears All Objects, Etc
    Public Sub Close()

        Try
            _TheTCPClient.Close()
            tcpWaitForHTTPClose(_TheTCPClient)
        Catch

        End Try

    End Sub

    'Shared Sub tcpWaitForHTTPClose Waites For A TCP Connection To Close Or A Timeout
    Public Shared Sub tcpWaitForHTTPClose(ByRef theTCPClient As TcpClient)

        Dim startTimer As Int64 = Now.Ticks

        Do Until isAppClosing Or (Not theTCPClient.Connected) Or ((Now.Ticks - startTimer) / TimeSpan.TicksPerSecond > 5)
            Threading.Thread.Sleep(1)   'Spin Wheels, Baby
        Loop

    End Sub

    'Function GetHeaderItem Is A Simple Wrapper For HTTPStatusFind, Looks For A Value Assigned To A Header Variable
    Public Function GetHeaderItem(ByVal theName As String) As String

        Return getNextStatusFind(_HeaderText, theName & ": ", ControlChars.CrLf)

    End Function

    Public Sub GenerateRequestHeader()

        Dim sB As New StringBuilder

        sB.Append(_Mode & " " & _URL & " HTTP/" & _Version & ControlChars.CrLf)

        If _HostAddress <> "" Then
            sB.Append("Host: " & _HostAddress)
            If _HostPort <> 80 Then sB.Append(":" & _HostPort.ToString)
            sB.Append(ControlChars.CrLf)
        End If

        sB.Append("Accept: *" & ControlChars.CrLf)

        GenerateCommonHeader(sB)   'Generate The Rest Of The Header
        _HeaderText = sB.ToString  'Save The Header

    End Sub

    Public Sub GenerateResponseHeader()

        Dim sB As New StringBuilder
        sB.Append("HTTP/" & _Version & " " & _HTTPErrorCode.ToString & " " & HTTPErrorMsg & ControlChars.CrLf)
        If _HTTPErrorCode = 302 Then sB.Append("Location: " & _URL & ControlChars.CrLf)

        GenerateCommonHeader(sB)

        If _ContentEncoding <> "" Then sB.Append("Content-Encoding: " & _ContentEncoding & ControlChars.CrLf)

        _HeaderText = sB.ToString  'Save The Header

    End Sub

    Public Sub GenerateCommonHeader(ByVal theOutputSB As StringBuilder)

        theOutputSB.Append("Server: Rconnect/" & rconnectVersion.ToString & ControlChars.CrLf)
        If (_ContentType <> "") And (_ContentLength > -1) Then theOutputSB.Append("Content-Type: " & _ContentType & ControlChars.CrLf)
        If _ContentLength > -1 Then theOutputSB.Append("Content-Length: " & ContentLength.ToString & ControlChars.CrLf)

        'These Header Fields Disable Caching In Client Browsers
        If _NoCache Then
            theOutputSB.Append("Cache-Control: no-cache" & ControlChars.CrLf)
            theOutputSB.Append("Pragma: no-cache" & ControlChars.CrLf)
        End If

        If _IsKeepAlive Then
            theOutputSB.Append("Connection: keep-alive" & ControlChars.CrLf)
        Else : theOutputSB.Append("Connection: close" & ControlChars.CrLf)
        End If

        _HeaderText &= theOutputSB.ToString

    End Sub


    'Function GetLogText Returns A Standard Format Line For Logging HTTP Activity In A String
    Public Function GetLogText(ByVal theIP As String) As String

        Dim myText As String
        Dim tempDateTime As DateTime = New DateTime(_CreateDate)    'Save The Creation Time
        myText = tempDateTime.ToString & ControlChars.Tab & theIP & ControlChars.Tab    'Save The Timestamp And IPAddress
        myText &= _Mode & ControlChars.Tab & _URL & ControlChars.Tab & _HTTPErrorCode.ToString & " " & HTTPErrorMsg & ControlChars.CrLf   'Save The Mode, URL, HTTP Error, And LineBreak

        Return myText

    End Function

    'Sub DetectContentType Determines The Files MIME Content Type Based On The Filename
    Public Sub DetectContentType()

        Select Case _FileExtension.ToLower
            Case "html" : _ContentType = "text/html"   'Set The ContentType
            Case "xml" : _ContentType = "text/xml"   'Set The ContentType
            Case "htm" : _ContentType = "text/html"
            Case "txt" : _ContentType = "text/text"
            Case "jpg" : _ContentType = "image/jpeg" : _BinaryTransfer = True
            Case "jpeg" : _ContentType = "image/jpeg" : _BinaryTransfer = True
            Case "gif" : _ContentType = "image/gif" : _BinaryTransfer = True
            Case "png" : _ContentType = "image/png" : _BinaryTransfer = True
            Case "zip" : _ContentType = "application/zip" : _BinaryTransfer = True
            Case "rar" : _ContentType = "application/rar" : _BinaryTransfer = True
            Case "exe" : _ContentType = "application/executable" : _BinaryTransfer = True
            Case "pdf" : _ContentType = "application/pdf" : _BinaryTransfer = True
        End Select

    End Sub

    'WebServer Specific Function, Starts And Stops Web Server Listener
    Public Shared Sub WebServerToggle()

        If Not webServerIsEnabled Then  'Start The Listener

            webServerIsEnabled = True
            Dim myListenAddress As String = webServerListenAddress
            If myListenAddress = "Listen on all IPs" Then myListenAddress = "0.0.0.0"

            Try
                webServerTCPListener = New System.Net.Sockets.TcpListener(Net.IPAddress.Parse(myListenAddress), CInt(webServerListenPort))
                webServerTCPListener.Start()   'Start Listening For New Client Connections

            Catch tcpExcept As Exception
                webServerIsEnabled = False
                updateConnectionStatusLog("WEB SERVER DISABLED: Unable to listen on " & webServerListenAddress & ":" & webServerListenPort)
                Exit Sub

            End Try

            webServerLogFileStream = New System.IO.FileStream(rconnectRunningDirectory & "RconnectWebServer.log", System.IO.FileMode.Append, System.IO.FileAccess.Write, System.IO.FileShare.Read, 32000, System.IO.FileOptions.SequentialScan)
            webServerActiveConnections = 0
            If webServerMaximumConcurrentConnections < 1 Then webServerMaximumConcurrentConnections = 10

            Dim myThread As Threading.Thread   'Creates A Thread For All HTTP Requests

            For A As Int16 = 1 To webServerMaximumConcurrentConnections    'Start The Threads Running
                myThread = New Threading.Thread(AddressOf WebServerThread)
                myThread.Start()   'Start The *NEW* Thread
            Next

        Else    'Stop The Listener

            webServerIsEnabled = False
            Try
                webServerTCPListener.Stop()
            Catch tcpExcept As Exception

            End Try

            Dim startTime As Int64 = Now.Ticks
            Do While (webServerActiveConnections > 0) And ((Now.Ticks - startTime) / TimeSpan.TicksPerSecond < 15)
                Threading.Thread.Sleep(1)
            Loop

            Try
                webServerLogFileStream.Close()
            Catch ioExcept As Exception
            End Try

        End If

    End Sub

    Public Shared Sub WebServerHitCounterInc()
        Try
            webServerHitCount += 1  'Add 1 Hit To The Counter
        Catch ovEx As OverflowException
            webServerHitCount = 1
        Finally

        End Try
    End Sub

    Public Shared Sub WebServerThread()

        webServerActiveConnections += 1 'Adds 1 To The Connection Counter If The Thread Started

        Try

            Dim idleTimer As Int64 = Now.Ticks
            Dim tcpLog As String = ""
            Dim filePath As String = ""
            Dim myHTTP As HTTPTransfer = Nothing
            Dim remoteEndPoint As Net.IPEndPoint = Nothing

            Do  'Primary Loop, Do-Until project is closing

                If Not myHTTP Is Nothing Then   'No Other Incoming Requests Found, Check This HTTP's KeepAlive
                    idleTimer = Now.Ticks
                    Do  'Wait Here While There Is No Data
                        If isAppClosing Or Not webServerIsEnabled Or Not myHTTP.TheTCPClient.Connected Or ((Now.Ticks - idleTimer) / TimeSpan.TicksPerSecond >= webServerKeepAliveTimeout) Then
                            myHTTP.Close()
                            myHTTP = Nothing
                            Exit Do
                        End If
                        If myHTTP.TheTCPStream.DataAvailable Then   'Someone Is Sending A New HTTP Request On This HTTP Connection
                            myHTTP.NewTransfer() 'Reset As A New HTTP Object
                            myHTTP.TransferModeRequest = False
                            Exit Do

                        End If
                        Threading.Thread.Sleep(1)
                    Loop
                End If

                If myHTTP Is Nothing Then

                    Do While Not isAppClosing And webServerIsEnabled
                        If webServerTCPListener.Pending() Then
                            SyncLock lockWebServerTCPQueue
                                If webServerTCPListener.Pending() Then  'Check Again In Case Another Thread Already Took It
                                    myHTTP = New HTTPTransfer(webServerTCPListener.AcceptTcpClient) 'This creates an instance of a new web client.
                                    If Not myHTTP Is Nothing Then
                                        'Give The Client 10 Seconds To Start Talking, Prevent Browsers From Connecting And Not Initiating Communication
                                        idleTimer = Now.Ticks   'The 10 Seconds Start With The Connection
                                        Do While Not isAppClosing And Not myHTTP.TheTCPStream.DataAvailable And webServerIsEnabled And ((Now.Ticks - idleTimer) / TimeSpan.TicksPerSecond < 10)
                                            Threading.Thread.Sleep(1)   'WACK A MOLE!
                                        Loop
                                        Exit Do
                                    End If
                                End If
                            End SyncLock
                        End If
                        Threading.Thread.Sleep(1)
                    Loop
                End If

                If isAppClosing Or Not webServerIsEnabled Then
                    webServerActiveConnections -= 1
                    Exit Do   'Leave The Function
                End If

                idleTimer = Now.Ticks
                If myHTTP.TheTCPStream.DataAvailable Then

                    WebServerHitCounterInc()
                    myHTTP.GetHTTPReply() 'Read The Incoming HTTP Request
                    If myHTTP.Mode = "POST" Then myHTTP.WebServerProcessPostForm() 'Carry Out The Form, Then Answer With The Page It Was Posted To
                    filePath = webServerRootFolder & myHTTP.LocalPath   'Find The Local Storage Of The File
                    Dim isAboveRoot As Boolean = Array.IndexOf(myHTTP.LocalPath.Split("\"c), "..") <> -1   'A Parent Folder Segment Would Leave The Root Folder

                    If myHTTP.IsDirectory Then  'We Are Looking At A Directory
                        If System.IO.Directory.Exists(filePath) And System.IO.File.Exists(filePath & "\" & webServerDefaultFileName) Then
                            myHTTP.URL += webServerDefaultFileName
                            filePath &= "/" & webServerDefaultFileName
                        End If
                    End If

                    If System.IO.Directory.Exists(filePath) And myHTTP.IsDirectory And Not isAboveRoot Then    'Detect If File Is A Directory, Create Directory List And Send It
                        myHTTP.HTTPErrorCode = 200
                        myHTTP.LocalPath = filePath
                        myHTTP.WebServerGenerateDirectoryContent()
                        myHTTP.StartHTTPTransfer()

                    ElseIf Not System.IO.File.Exists(filePath) Or isAboveRoot Then ' Detect If File Is Missing Or Outside The Root Folder, Issue 404 Error

                        If System.IO.Directory.Exists(filePath & "\") And Not isAboveRoot Then
                            myHTTP.URL += "/"
                            myHTTP.HTTPErrorCode = 302
                        Else
                            myHTTP.HTTPErrorCode = 404
                            myHTTP.ContentText = "<html><head><title>File not found</title></head><body><h1>File not found</h1></body></html>"
                            myHTTP.ContentType = "text/html"
                        End If
                        myHTTP.StartHTTPTransfer()

                    ElseIf Not myHTTP.BinaryTransfer Then   'Handle Text Files
                        myHTTP.HTTPErrorCode = 200
                        myHTTP.LocalPath = filePath
                        myHTTP.ContentText = (loadASCIIDiskFileIntoString(filePath))
                        myHTTP.WebServerParseTags()
                        myHTTP.StartHTTPTransfer()

                    Else    'Handle Binary Files
                        Dim myFileLength As Int32 = FileLen(filePath)
                        Dim theFS As System.IO.FileStream = Nothing
                        Try
                            theFS = New System.IO.FileStream(filePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                            If myHTTP.LastModified <> System.IO.File.GetLastWriteTimeUtc(filePath) Then
                                myHTTP.HTTPErrorCode = 200
                                myHTTP.LocalPath = filePath
                                myHTTP.ContentLength = myFileLength
                                myHTTP.LastModified = System.IO.File.GetLastWriteTimeUtc(filePath)

                            Else
                                myHTTP.HTTPErrorCode = 301
                                myHTTP.ContentLength = 0
                                myHTTP.ContentType = ""

                            End If

                        Catch fileOpenEx As Exception
                            myHTTP.HTTPErrorCode = 500
                            myHTTP.ContentType = ""
                            myHTTP.ContentLength = 0
                            theFS = Nothing

                        End Try

                        myHTTP.StartHTTPTransfer()

                        If myHTTP.HTTPErrorCode = 200 Then myHTTP.SendFileStream(theFS)
                        If Not theFS Is Nothing Then theFS.Close()

                    End If

                    'Write To The Log
                    Try
                        If webServerLogFileStream.CanWrite Then    'We Are Sending Back The File, Save The Log Data

                            remoteEndPoint = myHTTP.TheTCPClient.Client.RemoteEndPoint
                            tcpLog = myHTTP.GetLogText(remoteEndPoint.Address.ToString) 'Stores Time And IP Address
                            SyncLock lockWebServerLog
                                webServerLogFileStream.Write(Encoding.ASCII.GetBytes(tcpLog), 0, tcpLog.Length)
                                webServerLogFileStream.Flush()
                            End SyncLock

                        End If

                    Catch
                    End Try

                    tcpLog = ""

                End If

                If Not myHTTP.IsKeepAlive Then   'Close Connections That Are Not Keep-Alive
                    myHTTP.Close()
                    myHTTP = Nothing

                End If

            Loop

            If Not myHTTP Is Nothing Then
                myHTTP.Close()
                myHTTP = Nothing
            End If

        Catch tcpEx As Exception
            updateConnectionStatusLog("WEB SERVER CRASH: " & tcpEx.Message & tcpEx.StackTrace)
            webServerActiveConnections -= 1
        End Try

    End Sub


    'Sub WebServerParseTags Processes The Content Text And Performs All First Level Dynamic File Changes / Replacements
    Public Sub WebServerParseTags()

        If _ContentText.Length < 11 Then Exit Sub  'Must Be Big Enough To Contain Tags, at a minimum, a dynamic tag is 10 characters/.
        If _ContentText.IndexOf("<rconnect:", 0, _ContentText.Length, System.StringComparison.OrdinalIgnoreCase) = -1 Then Exit Sub 'Fast Exit, No Dynamic Tags Found

        'Determines Whether Or Not The Browser Must Supply A Login Password
        If _ContentText.IndexOf("<rconnect:adminonlypage>") <> -1 Then ' Protects Against Non-Admin Access Retrieving Reserved Information

        End If

        'Handle In-Game Chat Retrieval
        If _ContentText.IndexOf("<rconnect:ingamechat>") <> -1 Then
            SyncLock lockChatLog
                _ContentText = _ContentText.Replace("<rconnect:ingamechat>", "")
            End SyncLock
        End If

        'Handle Connection Log Retrieval
        If _ContentText.IndexOf("<rconnect:connectionlog>") <> -1 Then
            SyncLock lockChatLog
                _ContentText = _ContentText.Replace("<rconnect:connectionlog>", "")
            End SyncLock
        End If

        'Handles Standard < rconnect:tags />
        WebServerParseTagsStandard()
        WebServerParseTagsUserList()
        WebServerParseTagsBanList()
        _ContentLength = _ContentText.Length  'Sets The New Content Length
        _BinaryTransfer = False

    End Sub

    'Sub WebServerParseTagsStandard Performs A String Length Replace On All Regular Tags
    Public Sub WebServerParseTagsStandard()

        Dim mySB As New StringBuilder(_ContentText)
        mySB.Replace("<rconnect:servername>", ServerConnection.statusServerName)
        mySB.Replace("<rconnect:timeleft>", ServerConnection.statusServerTimeRemaining)
        mySB.Replace("<rconnect:roundstarttime>", (New DateTime(ServerConnection.serverRoundStartTime).ToString("T")))
        mySB.Replace("<rconnect:playercurrentcount>", ServerConnection.statusServerCurrentPlayers.ToString)  'This is a fucking ton of server information lol
        mySB.Replace("<rconnect:playercountmax>", ServerConnection.statusServerMaxPlayers.ToString)
        mySB.Replace("<rconnect:currentmap>", ServerConnection.statusServerLevelShortName)
        mySB.Replace("<rconnect:isconnected>", ServerConnection.isConnected.ToString)
        mySB.Replace("<rconnect:version>", rconnectVersion.ToString)

        'Handle DNS LookupIP Tag
        Dim tagName As String = ""
        Do
            tagName = getNextStatusFind(mySB.ToString, "<rconnect:dnslookup>", "</rconnect:dnslookup>")
            If tagName = "" Then Exit Do
            mySB = mySB.Replace("<rconnect:dnslookup>" & tagName & "</rconnect:dnslookup>", DNSResolver(tagName))
        Loop

        _ContentText = mySB.ToString

    End Sub

    'Sub WebServerParseTagsUserList Handles The Player Loop Tag
    Public Sub WebServerParseTagsUserList()

        Dim tagFound1 As Int32 = 0
        Dim tagFound2 As Int32 = 0
        Dim tagText As String = ""
        Dim tempSB As New StringBuilder
        Dim outputSB As New StringBuilder

        Do

            tagFound1 = _ContentText.IndexOf("<rconnect:playerloop>", 0, _ContentText.Length, System.StringComparison.OrdinalIgnoreCase) ' Do We Have A Tag To Process
            If Not ((tagFound1 > -1) And (tagFound1 > tagFound2)) Then Exit Do  'We Have Completed Processing The HTML File
            tagFound2 = _ContentText.IndexOf("</rconnect:playerloop>", tagFound1, _ContentText.Length - tagFound1, System.StringComparison.OrdinalIgnoreCase)
            If Not ((tagFound1 > -1) And (tagFound2 > tagFound1)) Then Exit Do
            tagText = _ContentText.Substring(tagFound1 + 21, tagFound2 - tagFound1 - 21)
            SyncLock lockUserList
                For Each theUser As ConnectedUser In ServerConnection.listConnectedUsers
                    tempSB.Length = 0
                    tempSB.Append(tagText)
                    tempSB.Replace("<rconnect:playername>", System.Web.HttpUtility.HtmlEncode(theUser.SmartName))
                    tempSB.Replace("<rconnect:playernamealias>", System.Web.HttpUtility.HtmlEncode(theUser.AlternativeName))
                    tempSB.Replace("<rconnect:playerip>", theUser.IP)
                    tempSB.Replace("<rconnect:playerport>", theUser.ClientSidePort)
                    tempSB.Replace("<rconnect:playerdomain>", theUser.Domain)
                    tempSB.Replace("<rconnect:playerprofileid>", theUser.ProfileID.ToString)
                    tempSB.Replace("<rconnect:playerslotid>", theUser.SlotID.ToString)
                    tempSB.Replace("<rconnect:playertimeonline>", theUser.TimeSmart)
                    tempSB.Replace("<rconnect:playercurrentping>", theUser.CurrentPing.ToString)
                    tempSB.Replace("<rconnect:playeraverageping>", theUser.averagePing.ToString)
                    outputSB.Append(tempSB)
                Next
            End SyncLock

            _ContentText = _ContentText.Substring(0, tagFound1) & outputSB.ToString & _ContentText.Substring(tagFound2 + 22)  'Strip The Proper Section From The Text File
            tagFound2 = tagFound1 + outputSB.Length - 1   'The Next Block Lies After This Output
            outputSB.Length = 0   'Each Block Gets Its Own Output

        Loop    'Loop Until There Are No More Tags To Process

    End Sub

    'Sub WebServerParseTagsBanList Handles The Ban Tags
    Public Sub WebServerParseTagsBanList()

        Dim tagFound1 As Int32 = 0
        Dim tagFound2 As Int32 = 0
        Dim tagText As String = ""
        Dim tempSB As New StringBuilder
        Dim outputSB As New StringBuilder

        Do
            tagFound1 = _ContentText.IndexOf("<rconnect:banloop>", 0, _ContentText.Length, System.StringComparison.OrdinalIgnoreCase) ' Do We Have A Tag To Process
            If Not ((tagFound1 > -1) And (tagFound1 > tagFound2)) Then Exit Do  'We Have Completed Processing The HTML File
            tagFound2 = _ContentText.IndexOf("</rconnect:banloop>", tagFound1, _ContentText.Length - tagFound1, System.StringComparison.OrdinalIgnoreCase)
            If Not ((tagFound1 > -1) And (tagFound2 > tagFound1)) Then Exit Do
            tagText = _ContentText.Substring(tagFound1 + 18, tagFound2 - tagFound1 - 18)
            SyncLock lockBanList
                For Each theBan As CustomBan In listBans.BanArrayList
                    tempSB.Length = 0
                    tempSB.Append(tagText)
                    tempSB.Replace("<rconnect:banentry>", theBan.writeBanToXML())
                    tempSB.Replace("<rconnect:bantitle>", System.Web.HttpUtility.HtmlEncode(theBan.Title))
                    tempSB.Replace("<rconnect:banip>", theBan.IP)
                    tempSB.Replace("<rconnect:bandomain>", theBan.Domain)
                    tempSB.Replace("<rconnect:banusername>", System.Web.HttpUtility.HtmlEncode(theBan.UserName))
                    tempSB.Replace("<rconnect:banprofileid>", theBan.ProfileID.ToString)
                    tempSB.Replace("<rconnect:banreason>", System.Web.HttpUtility.HtmlEncode(theBan.Reason))
                    tempSB.Replace("<rconnect:banisactive>", theBan.IsActive)
                    tempSB.Replace("<rconnect:banismatchall>", theBan.IsMatchAll)
                    tempSB.Replace("<rconnect:bantime>", theBan.Time.ToString)
                    tempSB.Replace("<rconnect:banlastmodifiedtime>", theBan.LastUpdated.ToString)
                    tempSB.Replace("<rconnect:banlastmodifiedby>", theBan.LastModifiedBy.ToString)
                    tempSB.Replace("<rconnect:banuid>", theBan.UID.ToString)
                    outputSB.Append(tempSB)
                Next
            End SyncLock

            _ContentText = _ContentText.Substring(0, tagFound1) & outputSB.ToString & _ContentText.Substring(tagFound2 + 19)  'Strip The Proper Section From The Text File
            tagFound2 = tagFound1 + outputSB.Length - 1   'The Next Block Lies After This Output
            outputSB.Length = 0   'Each Block Gets Its Own Output

        Loop    'Loop Until There Are No More Tags To Process

    End Sub

    'Sub WebServerGenerateDirectoryContent Generates Web Content For Browsing A Directory
    Public Sub WebServerGenerateDirectoryContent()

        Dim myText As New System.Text.StringBuilder

        Dim myDirectoryList() As String = IO.Directory.GetDirectories(_LocalPath)
        Dim myFileList() As String = IO.Directory.GetFiles(_LocalPath)

        myText.Append("<html><head><title>" & _URL & "</title><style>" & ControlChars.CrLf)
        myText.Append("h1{font-family:arial;font-size:20px;font-weight:bold;}" & ControlChars.CrLf)
        myText.Append("h2{font-family:arial;font-size:16px;font-weight:bold;}" & ControlChars.CrLf)
        myText.Append(".tablecell{float:left;font-family:arial;font-size:12px;}" & ControlChars.CrLf)
        myText.Append("</style><body>" & ControlChars.CrLf)
        myText.Append("<h1>Rconnect Web Directory Browser</h1>" & ControlChars.CrLf)
        myText.Append("<h2>Browsing: " & _URL & "</h2>" & ControlChars.CrLf)

        If _URL <> "/" Then myText.Append("<a href='../' style='font-family:arial;font-size:14px;font-weight:bold;'><< Go to parent directory</a><br/><br/>" & ControlChars.CrLf)
        myText.Append("<div class='tablecell' style='width:250px;font-size:12px;font-weight:bold;'>Name</div>" & ControlChars.CrLf)
        myText.Append("<div class='tablecell' style='width:100px;font-size:12px;font-weight:bold;'>Size</div>" & ControlChars.CrLf)
        myText.Append("<div class='tablecell' style='font-size:12px;font-weight:bold;'>Last Modified</div>" & ControlChars.CrLf)
        myText.Append("<br/>" & ControlChars.CrLf)

        For Each theFile As String In myDirectoryList
            theFile = theFile.Substring(_LocalPath.Length)
            myText.Append("<div class='tablecell' style='width:250px;'><a href='" & theFile & "/'>" & theFile & "/</a></div>" & ControlChars.CrLf)
            myText.Append("<div class='tablecell' style='width:100px;font-weight:normal;font-style:italic;'>directory</div>" & ControlChars.CrLf)
            myText.Append("<div class='tablecell'>" & IO.File.GetLastWriteTime(_LocalPath & "\" & theFile).ToLocalTime.ToString & "</div>" & ControlChars.CrLf)
            myText.Append("<br/>" & ControlChars.CrLf)
        Next

        myText.Append(ControlChars.CrLf)
        For Each theFile As String In myFileList
            theFile = theFile.Substring(_LocalPath.Length)
            myText.Append("<div class='tablecell' style='width:250px;'><a href='" & theFile & "'>" & theFile & "</a></div>" & ControlChars.CrLf)
            myText.Append("<div class='tablecell' style='width:100px;'>" & FileLen(_LocalPath & "\" & theFile).ToString & "</div>" & ControlChars.CrLf)
            myText.Append("<div class='tablecell'>" & IO.File.GetLastWriteTime(_LocalPath & "\" & theFile).ToLocalTime.ToString & "</div>" & ControlChars.CrLf)
            myText.Append("<br/>" & ControlChars.CrLf)
        Next

        myText.Append("</body></html>")
        Me.ContentText = myText.ToString

    End Sub

    'Sub WebServerProcessPostForm Handles HTML POST Forms
    Public Sub WebServerProcessPostForm()
        Dim postedURL As String = _URL
        URL = postedURL.Split("?"c)(0)  'The Page The Form Was Posted To
        Dim valueOffset As Int32 = postedURL.IndexOf("kick=")
        If valueOffset <> -1 Then
            sendCommandToQueue("kickid " & CInt(Val(postedURL.Substring(valueOffset + 5))))   'Only The Slot Number Goes Into The Command
            Exit Sub
        End If
        valueOffset = postedURL.IndexOf("permaban=")
        If valueOffset <> -1 Then
            Dim BanTarget As ConnectedUser = theServerConnection.getUserBySlotID(CInt(Val(postedURL.Substring(valueOffset + 9))))
            If BanTarget Is Nothing Then Exit Sub   'The Player Has Left The Server
            Dim BanNow As CustomBan = New CustomBan(BanTarget)
            BanNow.IsMatchAll = False
            BanTarget.banThisUser(BanNow)
            listBans.addBan(BanNow)
            sendCommandToQueue("kickid " & BanTarget.SlotID)
            Exit Sub
        End If
    End Sub

    'WebServer Specific Function Compresses An HTTP Stream With GZIP
    Public Sub CompressContentTextWithGzip()

        If (_ContentText.Length < GZipLengthActivate) Or (GZipLengthActivate = 0) Then Exit Sub 'Don't Compress Text That Is Too Small Or If Deactivated

        Try
            Dim outputStream As New System.IO.MemoryStream
            Dim theGZipStream As New System.IO.Compression.GZipStream(outputStream, System.IO.Compression.CompressionMode.Compress, True)
            theGZipStream.Write(Encoding.ASCII.GetBytes(_ContentText), 0, _ContentText.Length)
            theGZipStream.Close()   'Flush The Compressed Data Into The Output Stream
            outputStream.Position = 0
            _ContentBinary = New Byte(CInt(outputStream.Length)) {}
            outputStream.Read(_ContentBinary, 0, outputStream.Length)
            _ContentEncoding = "gzip"
            _ContentText = ""
            _ContentLength = outputStream.Length
            _BinaryTransfer = True
            outputStream.Dispose()
        Catch GZipEx As Exception
            ContentBinary = New Byte(0) {}
            _BinaryTransfer = False
        End Try

    End Sub

    'WebServer Specific Function Decompresses An HTTP Stream With GZIP
    Public Sub DecompressContentBinaryWithGzip()

        _ContentEncoding = ""
        _ContentText = ""
        _BinaryTransfer = False
        Try
            Dim inputStream As New System.IO.MemoryStream(_ContentBinary)
            Dim theGZipStream As New System.IO.Compression.GZipStream(inputStream, System.IO.Compression.CompressionMode.Decompress)

            Dim myBuffer(64000) As Byte
            Dim readBufferSize As Int32 = -1
            Do Until (readBufferSize = 0) Or isAppClosing
                readBufferSize = theGZipStream.Read(myBuffer, 0, 64000)
                If readBufferSize > 0 Then _ContentText += Encoding.ASCII.GetString(myBuffer, 0, readBufferSize)
            Loop
            _ContentBinary = New Byte(0) {}
            myBuffer = New Byte(0) {}

        Catch GZipEx As Exception
        End Try

    End Sub

End Class
