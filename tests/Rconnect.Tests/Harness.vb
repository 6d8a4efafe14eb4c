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
        Dim isShown As New ManualResetEvent(False)
        theUIThread = New Thread(Sub()
                                     Window = Global.Rconnect.My.MyProject.Forms.mainWindow
                                     AddHandler Window.Shown, Sub() isShown.Set()
                                     Application.Run(Window)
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
        UI(Sub() Window.Close())
        theUIThread.Join(30000)
        Thread.Sleep(500)
        isAppClosing = False
        isRconnectMasterServerEnabled = False
        isAutoConnectCryServOnStartup = False
        AntiCrash.antiCrashIsEnabled = False
        AutoSay.autoSayIsEnabled = False
        theLogFileLocation = ""
    End Sub

    Public Sub UI(ByVal theAction As Action)
        Window.Invoke(theAction)
    End Sub

    ''' <summary>
    ''' Clicks as a user does: the tabs that hold the control are brought to the front first.
    ''' </summary>
    Public Sub Click(ByVal theButton As Control)
        ShowTab(theButton)
        UI(Sub()
               If TypeOf theButton Is Button Then CType(theButton, Button).PerformClick() Else CType(theButton, CheckBox).Checked = Not CType(theButton, CheckBox).Checked
           End Sub)
    End Sub

    ''' <summary>
    ''' Brings the tabs that hold the control to the front and waits, as a user does, until the
    ''' window's refresh has enabled it.
    ''' </summary>
    Public Sub ShowTab(ByVal theControl As Control)
        UI(Sub() ShowTabsOf(theControl))
        Assert.True(WaitFor(Function()
                                Dim isEnabled As Boolean
                                UI(Sub() isEnabled = theControl.Enabled)
                                Return isEnabled
                            End Function), theControl.Name & " stays disabled")
    End Sub

    Private Sub ShowTabsOf(ByVal theControl As Control)
        Dim theParent As Control = theControl.Parent
        Do While theParent IsNot Nothing
            If TypeOf theParent Is TabPage Then CType(theParent.Parent, TabControl).SelectedTab = CType(theParent, TabPage)
            theParent = theParent.Parent
        Loop
    End Sub

    ''' <summary>
    ''' Clicks a button that opens a message or input box, types the answer (if any) and presses
    ''' its first button.
    ''' </summary>
    Public Sub ClickAndAnswer(ByVal theButton As Button, Optional ByVal theAnswer As String = Nothing, Optional ByVal theFirst As Action = Nothing)
        ShowTab(theButton)
        Window.BeginInvoke(Sub()
                               If theFirst IsNot Nothing Then theFirst()
                               theButton.PerformClick()
                           End Sub)
        Dim theDialog As Form = Nothing
        Assert.True(WaitFor(Function()
                                UI(Sub()
                                       For Each theForm As Form In Application.OpenForms
                                           If theForm IsNot Window And theForm.Visible Then theDialog = theForm
                                       Next
                                   End Sub)
                                Return theDialog IsNot Nothing
                            End Function), "no dialog opened")
        UI(Sub()
               Dim theButtons As New List(Of Button)
               For Each theControl As Control In AllControls(theDialog)
                   If TypeOf theControl Is TextBox And theAnswer IsNot Nothing Then theControl.Text = theAnswer
                   If TypeOf theControl Is Button Then theButtons.Add(theControl)
               Next
               theButtons.Sort(Function(a, b) a.Top * 1000 + a.Left - b.Top * 1000 - b.Left)
               If theButtons.Count > 0 Then theButtons(0).PerformClick() Else theDialog.Close()
           End Sub)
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
    Private ReadOnly theCommands As New List(Of String)

    Public Sub New(ByVal thePlayers As String, Optional ByVal theRoundSeconds As Integer = 1200)
        File.WriteAllText(PlayersFile, thePlayers)
        Dim theStart As New ProcessStartInfo("mono", """" & Path.Combine(Path.GetDirectoryName(GetType(StandIn).Assembly.Location), "CrysisServer.exe") &
                                             """ -port " & Port & " -password secret -round " & theRoundSeconds)
        theStart.WorkingDirectory = Folder
        theStart.UseShellExecute = False
        theStart.RedirectStandardOutput = True
        theProcess = Process.Start(theStart)
        AddHandler theProcess.OutputDataReceived, Sub(sender, e)
                                                      SyncLock theCommands
                                                          If e.Data IsNot Nothing Then theCommands.Add(e.Data)
                                                      End SyncLock
                                                  End Sub
        theProcess.BeginOutputReadLine()
        Assert.True(WaitFor(Function() Received("")), "the stand-in game server did not start")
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
    ''' True once the server has received a command line that starts with the text.
    ''' </summary>
    Public Function Received(ByVal theCommand As String) As Boolean
        SyncLock theCommands
            For Each theLine As String In theCommands
                If theLine.StartsWith("COMMAND: " & theCommand) Or (theCommand = "" And theLine.StartsWith("Stand-in")) Then Return True
            Next
        End SyncLock
        Return False
    End Function

    Public Sub WaitForCommand(ByVal theCommand As String, Optional ByVal theSeconds As Integer = 20)
        Assert.True(WaitFor(Function() Received(theCommand), theSeconds), "the server did not receive: " & theCommand)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            theProcess.Kill()
        Catch ex As Exception
        End Try
    End Sub

End Class
