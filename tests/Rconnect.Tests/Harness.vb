Imports System.Diagnostics
Imports System.Net.Sockets
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as it runs itself: its main window on a UI thread of its own (the window's
''' Load reads the data files and starts the program's threads), with the data files in a
''' temporary folder; and the stand-in game server of stubs/ on a loopback port.
''' </summary>
Public Module Harness

    Public Const AliceAndBob As String = "1,Alice,1001,203.0.113.5:6000,50,3" & vbLf & "2,Bob,1002,198.51.100.7:6001,80,3" & vbLf
    Public Window As mainWindow
    Private theUIThread As Thread

    Public Function NewFolder() As String
        Dim theFolder As String = Path.Combine(Path.GetTempPath(), "rconnect-test-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(theFolder)
        Return theFolder
    End Function

    Public Sub StartProgram(ByVal theFolder As String)
        rconnectRunningDirectory = theFolder & "\"
        theConnectionLog = ""
        listBans.clearAllBans()
        listUserNames.Clear()
        listDailyUsers.DailyUsersList.Clear()
        Dim isShown As New ManualResetEvent(False)
        theUIThread = New Thread(Sub()
                                     Window = Global.Rconnect.My.MyProject.Forms.mainWindow
                                     AddHandler Window.Shown, Sub() isShown.Set()
                                     Try
                                         Application.Run(Window)
                                     Catch ex As Exception When isAppClosing
                                         ' Mono runs the window's refresh timer outside its
                                         ' exception handling; a tick while the closing window
                                         ' takes its tabs apart can throw.
                                     End Try
                                 End Sub)
        theUIThread.SetApartmentState(ApartmentState.STA)
        theUIThread.Start()
        Assert.True(isShown.WaitOne(60000), "the main window did not open")
    End Sub

    ''' <summary>
    ''' Closes the window as a user does (mainWindow_Close disconnects and saves), waits for the
    ''' program's threads to end, and leaves no switch on for the next start.
    ''' </summary>
    Public Sub CloseProgram()
        isAskBeforeClosingRconnect = False
        UI(Sub()
               For Each theForm As Form In New ArrayList(Application.OpenForms)
                   If theForm IsNot Window Then theForm.Close()
               Next
               Window.Close()
           End Sub)
        theUIThread.Join(30000)
        Thread.Sleep(500)
        isAppClosing = False
        isRconnectMasterServerEnabled = False
        attemptConnection = False
        isAutoConnectCryServOnStartup = False
        AntiCrash.antiCrashIsEnabled = False
        AutoSay.autoSayIsEnabled = False
        theLogFileLocation = ""
    End Sub

    Public Sub UI(ByVal theAction As Action)
        Window.Invoke(theAction)
    End Sub

    ''' <summary>

    ''' </summary>
    Public Sub Click(ByVal theButton As Control, Optional ByVal theFirst As Action = Nothing)
        ShowTab(theButton)
        UI(Sub()
               If theFirst IsNot Nothing Then theFirst()
               Press(theButton)
           End Sub)
    End Sub

    Private Sub Press(ByVal theControl As Control)
        If TypeOf theControl Is Button Then
            CType(theControl, Button).PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(theControl, New Object() {EventArgs.Empty})
        End If
    End Sub

    ''' <summary>
    ''' Brings the tabs that hold the control to the front and waits, as a user does, until the
    ''' window's refresh has enabled it.
    ''' </summary>
    Public Sub ShowTab(ByVal theControl As Control)
        UI(Sub()
               Dim theParent As Control = theControl.Parent
               Do While theParent IsNot Nothing
                   If TypeOf theParent Is TabPage Then CType(theParent.Parent, TabControl).SelectedTab = CType(theParent, TabPage)
                   theParent = theParent.Parent
               Loop
           End Sub)
        Assert.True(WaitFor(Function()
                                Dim isEnabled As Boolean
                                UI(Sub() isEnabled = theControl.Enabled)
                                Return isEnabled
                            End Function), theControl.Name & " stays disabled")
    End Sub

    ''' <summary>
    ''' Clicks a button that opens a message or input box, and answers it (AnswerDialog).
    ''' </summary>
    Public Sub ClickAndAnswer(ByVal theButton As Control, Optional ByVal theAnswer As String = Nothing, Optional ByVal theFirst As Action = Nothing)
        ShowTab(theButton)
        Window.BeginInvoke(Sub()
                               If theFirst IsNot Nothing Then theFirst()
                               Press(theButton)
                           End Sub)
        AnswerDialog(theAnswer)
    End Sub

    ''' <summary>
    ''' Waits for an open form of that type other than the main window.
    ''' </summary>
    Public Function OpenForm(Of T As Form)() As T
        Dim theFound As T = Nothing
        Assert.True(WaitFor(Function()
                                UI(Sub()
                                       For Each theForm As Form In Application.OpenForms
                                           If theForm IsNot Window And theForm.Visible And TypeOf theForm Is T Then theFound = theForm
                                       Next
                                   End Sub)
                                Return theFound IsNot Nothing
                            End Function), "no " & GetType(T).Name & " opened")
        Return theFound
    End Function

    ''' <summary>
    ''' Types the answer (if any) into the open message or input box and presses its first button.
    ''' </summary>
    Public Sub AnswerDialog(Optional ByVal theAnswer As String = Nothing)
        Dim theDialog As Form = OpenForm(Of Form)()
        UI(Sub()
               Dim theButtons As New List(Of Button)
               For Each theControl As Control In AllControls(theDialog)
                   If TypeOf theControl Is TextBox And theAnswer IsNot Nothing Then theControl.Text = theAnswer
                   If TypeOf theControl Is Button Then theButtons.Add(theControl)
               Next
               theButtons.Sort(Function(a, b) a.Top * 1000 + a.Left - b.Top * 1000 - b.Left)
               If theButtons.Count > 0 Then theButtons(0).PerformClick() Else theDialog.Close()
           End Sub)
        WaitFor(Function() Not theDialog.Visible, 5)
    End Sub

    Public Function AllControls(ByVal theParent As Control) As List(Of Control)
        Dim theControls As New List(Of Control)
        For Each theControl As Control In theParent.Controls
            theControls.Add(theControl)
            theControls.AddRange(AllControls(theControl))
        Next
        Return theControls
    End Function

    Public Function WaitFor(ByVal theCondition As Func(Of Boolean), Optional ByVal theSeconds As Integer = 20) As Boolean
        Dim theEnd As DateTime = Now.AddSeconds(theSeconds)
        Do Until theCondition()
            If Now > theEnd Then Return False
            Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' The connection log as the Log tab shows it, with what the window has not taken in yet.
    ''' </summary>
    Public Function ConnectionLog() As String
        Dim theText As String = ""
        UI(Sub() theText = Window.textBoxConnectionLog.Text)
        Return theText & theConnectionLog
    End Function

    ''' <summary>
    ''' The first column of the list view's rows, joined by commas, in the rows' order or sorted.
    ''' </summary>
    Public Function RowTitles(ByVal theListView As ListView, Optional ByVal isSorted As Boolean = False) As String
        Dim theList As New List(Of String)
        UI(Sub()
               For Each theRow As ListViewItem In theListView.Items
                   theList.Add(theRow.Text)
               Next
           End Sub)
        If isSorted Then theList.Sort()
        Return String.Join(",", theList)
    End Function

    Public Function LogHas(ByVal theText As String) As Boolean
        Return ConnectionLog().Contains(theText)
    End Function

    Public Sub WaitForLog(ByVal theText As String, Optional ByVal theSeconds As Integer = 20)
        Assert.True(WaitFor(Function() LogHas(theText), theSeconds), "not logged: " & theText & vbLf & ConnectionLog())
    End Sub

    ''' <summary>
    ''' Points the program at the server and presses Connect.
    ''' </summary>
    Public Sub ConnectTo(ByVal thePort As Integer, Optional ByVal thePassword As String = "secret", Optional ByVal theUserName As String = "")
        httpServerAddress = "127.0.0.1"
        httpServerPort = thePort
        httpPassword = thePassword
        httpUserName = theUserName
        UI(Sub() Window.buttonConnectToggle.PerformClick())
    End Sub

    ''' <summary>
    ''' Serves the page once over HTTP on loopback; returns its URL.
    ''' </summary>
    Public Function ServePage(ByVal theBody As String) As String
        Dim theListener As New TcpListener(Net.IPAddress.Loopback, 0)
        theListener.Start()
        Dim theThread As New Thread(Sub()
                                        Using theClient As TcpClient = theListener.AcceptTcpClient()
                                            Dim theStream As NetworkStream = theClient.GetStream()
                                            Dim theBuffer(4095) As Byte
                                            theStream.Read(theBuffer, 0, theBuffer.Length)
                                            Dim theReply As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/html" & vbCrLf &
                                                "Content-Length: " & theBody.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & theBody)
                                            theStream.Write(theReply, 0, theReply.Length)
                                            Thread.Sleep(500)
                                        End Using
                                        theListener.Stop()
                                    End Sub)
        theThread.IsBackground = True
        theThread.Start()
        Return "http://127.0.0.1:" & CType(theListener.LocalEndpoint, Net.IPEndPoint).Port & "/bans.html"
    End Function

    Public Function FreePort() As Integer
        Dim theListener As New TcpListener(Net.IPAddress.Loopback, 0)
        theListener.Start()
        FreePort = CType(theListener.LocalEndpoint, Net.IPEndPoint).Port
        theListener.Stop()
    End Function

End Module

''' <summary>
''' The stand-in game server (stubs/CrysisServer) in a process of its own, with its players file
''' and log in a temporary folder; the commands it receives are collected from its console.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Port As Integer = FreePort()
    Public ReadOnly Folder As String = NewFolder()
    Private ReadOnly theProcess As Process
    Private ReadOnly theLines As New List(Of KeyValuePair(Of DateTime, String))

    Public Sub New(ByVal thePlayers As String, Optional ByVal theRoundSeconds As Integer = 1200)
        File.WriteAllText(PlayersFile, thePlayers)
        Dim theStart As New ProcessStartInfo("mono", """" & Path.Combine(Path.GetDirectoryName(GetType(StandIn).Assembly.Location), "CrysisServer.exe") &
                                             """ -port " & Port & " -password secret -round " & theRoundSeconds)
        theStart.WorkingDirectory = Folder
        theStart.UseShellExecute = False
        theStart.RedirectStandardOutput = True
        theProcess = Process.Start(theStart)
        AddHandler theProcess.OutputDataReceived, Sub(sender, e)
                                                      SyncLock theLines
                                                          If e.Data IsNot Nothing Then theLines.Add(New KeyValuePair(Of DateTime, String)(Now, e.Data))
                                                      End SyncLock
                                                  End Sub
        theProcess.BeginOutputReadLine()
        Assert.True(WaitFor(Function() Lines("Stand-in").Count > 0), "the stand-in game server did not start")
    End Sub

    Public ReadOnly Property PlayersFile() As String
        Get
            Return Path.Combine(Folder, "players.txt")
        End Get
    End Property

    Public ReadOnly Property LogFile() As String
        Get
            Return Path.Combine(Folder, "server.log")
        End Get
    End Property

    ''' <summary>
    ''' The console lines that start with the text, with the time each came.
    ''' </summary>
    Public Function Lines(ByVal theStart As String) As List(Of KeyValuePair(Of DateTime, String))
        SyncLock theLines
            Return theLines.FindAll(Function(theLine) theLine.Value.StartsWith(theStart))
        End SyncLock
    End Function

    Public Function Received(ByVal theCommand As String) As Boolean
        Return Lines("COMMAND: " & theCommand).Count > 0
    End Function

    Public Sub WaitForCommand(ByVal theCommand As String, Optional ByVal theSeconds As Integer = 20)
        Assert.True(WaitFor(Function() Received(theCommand), theSeconds), "the server did not receive: " & theCommand & vbLf & ConnectionLog())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            theProcess.Kill()
        Catch ex As Exception
        End Try
    End Sub

End Class
