Imports System.Diagnostics
Imports System.IO

''' <summary>
''' Each monitor check records 2 for no running server or 1 for a hung or silent one. The list is
''' cleared after any healthy check.
''' </summary>
Public Class AntiCrash

    Public Shared antiCrashLastCrashTime As Long = 0
    Public Shared antiCrashEventArray As New ArrayList
    Public Shared antiCrashMonitorInterval As Short = 3
    Public Shared antiCrashMonitorLastCheck As Long = 0
    Public Shared antiCrashIsEnabled As Boolean = False 'Default false set by config file
    Public Shared antiCrashTakeActionCount As Short = 4 'Default is 4 set by config file
    Public Shared antiCrashTempDisabled As Boolean = False 'Set to true if the server keeps crashing but cannot restart
    Public Shared antiCrashServerExeName As String = "CrysisDedicatedServer"
    Public Shared theDedicatedServerExePath As String = ""

    'Will be called upon connection
    Public Shared Sub startAntiCrash()
        ' A missing exe path disables monitoring until startAntiCrash runs again. When anti-crash
        ' is off, the state is simply reset.
        If antiCrashIsEnabled And Not File.Exists(theDedicatedServerExePath) Then
            updateConnectionStatusLog("ANTI-CRASH: Disabled - incorrect path specified")
            antiCrashTempDisabled = True
        Else
            antiCrashLastCrashTime = 0
            antiCrashMonitorLastCheck = Now.Ticks
            antiCrashEventArray = New ArrayList
            antiCrashTempDisabled = False
        End If
    End Sub

    'Will be called on RconnectViewUpdate / or RconnectOnProcess
    Public Shared Sub performGameServerCrashCheck()
        If antiCrashTempDisabled Then Return
        ' Checks are skipped for 10 seconds after a restart attempt. A value of 0 means no attempt
        ' has been made yet.
        If ((Now.Ticks - antiCrashLastCrashTime) / TimeSpan.TicksPerSecond) <= 10 And antiCrashLastCrashTime > 0 Then
            Return 'Check to make sure the server is not restarting
        End If
        Try
            Dim procArray() As Process = Nothing 'Used for process name
            ' With an interval of 3, a check runs only once more than 3 seconds have passed since
            ' the last one.
            If (Now.Ticks - antiCrashMonitorLastCheck) / TimeSpan.TicksPerSecond > antiCrashMonitorInterval Then
                'Perform server monitoring check here
                procArray = Process.GetProcessesByName(antiCrashServerExeName)
                ' Only the first process with this name is inspected.
                If procArray.Length = 0 Then
                    'NO Server Running
                    antiCrashEventArray.Add(2)
                ElseIf procArray(0).HasExited Then
                    'NO Server Running
                    antiCrashEventArray.Add(2)
                ElseIf Not procArray(0).Responding Then
                    'Server is not responding
                    antiCrashEventArray.Add(1)
                ElseIf procArray.Length > 0 And ServerConnection.isActiveServerMonitor And ServerConnection.isConnected And ((Now.Ticks - ServerConnection.theServerStatusLastUpdate) / TimeSpan.TicksPerSecond) > Convert.ToDouble(theStatusRefreshInterval + 15) Then
                    'Server is no longer updating status
                    antiCrashEventArray.Add(1)
                Else
                    ' Clearing here means only consecutive failures count toward a restart.
                    If antiCrashEventArray.Count > 0 Then antiCrashEventArray.Clear() 'All was good, so clear our bad event count
                End If
                ' If an exception is thrown before this point, the check time is not advanced and
                ' the next call checks again.
                antiCrashMonitorLastCheck = Now.Ticks

                'Take action with server according to # of consistent DETECTED failures
                If antiCrashEventArray.Count <> 0 Then
                    ' A missing server is acted on at once. Hangs need more than
                    ' antiCrashTakeActionCount in a row: 4 means action on the fifth consecutive
                    ' one.
                    If antiCrashEventArray.Count > antiCrashTakeActionCount Or antiCrashEventArray.Item(antiCrashEventArray.Count - 1) = "2" Then
                        antiCrashLastCrashTime = Now.Ticks 'Log the time we try to correct the problem
                        If antiCrashEventArray.Item(antiCrashEventArray.Count - 1) = "1" Then
                            ' The last event comes from this check, and 1 is only recorded when a
                            ' process was found, so procArray(0) exists here.
                            procArray(0).Kill() 'Used to kill a process
                        End If
                        antiCrashEventArray.Clear() 'clear out the event array

                        'Try to restart the server
                        If File.Exists(theDedicatedServerExePath) Then
                            Try
                                Process.Start(theDedicatedServerExePath)
                                updateConnectionStatusLog("ANTICRASH: Server Crashed, and restarted")
                            Catch ex As Exception
                                updateConnectionStatusLog("ANTICRASH: Server Crashed. Unable to restart. Error: " & ex.Message)
                            End Try
                        Else
                            updateConnectionStatusLog("ANTICRASH: Server Crashed. Unable to restart, incorrect filepath provided")
                            ' Stays disabled until startAntiCrash is called again.
                            antiCrashTempDisabled = True 'Anticrash should not run
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            ' Failures are logged rather than rethrown, so the caller's loop keeps running.
            updateConnectionStatusLog("ANTICRASH: Code Failure: " & ex.Message & ex.StackTrace)
        End Try
    End Sub

    'Will simply autostart the server (can be based on RconnectOnProcess)
    Public Shared Sub autostartDedicatedServer()
        If isAutoStartDedicatedServer Then
            Try
                If File.Exists(theDedicatedServerExePath) Then
                    Process.Start(theDedicatedServerExePath)
                    updateConnectionStatusLog("AUTOSTART: Dedicated Server auto-started...")
                Else
                    updateConnectionStatusLog("AUTOSTART: Unable to start Dedicated Server, incorrect start location provided")
                End If
            Catch ex As Exception
                updateConnectionStatusLog("AUTOSTART: Unable to start Dedicated Server, error:" & ex.Message & ex.StackTrace)
            End Try
        End If
    End Sub
End Class
