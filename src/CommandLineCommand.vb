''' <summary>
''' Splits a typed line into command and parameters. A leading "!" or "rconnect:" marks it as an
''' Rconnect command.
''' </summary>
Public Class CommandLineCommand

    Private _TheFullCommandLine As String
    Private _TheCommand As String
    Private _TheParamsStr As String
    Private _TheParamsArr As Array
    Private _IsRconnectCommand As Boolean

    'Does not fill in the class unless you use New(fullCommandLine)
    Public Sub New()
        NewCommand()
    End Sub

    'Part of the reconstructer. Used to REFILL in the global object
    Public Sub New(ByVal theCommandLine As String)
        ' Assigning TheFullCommandLine performs the split.
        NewCommand()
        TheFullCommandLine = theCommandLine
    End Sub

    Public Sub NewCommand()
        _TheFullCommandLine = ""
        _TheCommand = ""
        _TheParamsStr = ""
        _TheParamsArr = New String() {}
        _IsRconnectCommand = False
    End Sub

    Public Property TheFullCommandLine() As String
        Get
            Return _TheFullCommandLine
        End Get
        Set(ByVal Value As String)
            Me._TheFullCommandLine = Value

            'SPLIT the command up
            Dim breakChar As Integer = 0
            ' Only a "!" at position 0 counts as a prefix. A "!" elsewhere leaves the whole line
            ' as a plain command.
            breakChar = _TheFullCommandLine.ToUpper.IndexOf("!") 'Used to find the break between the Command and the parameters 
            If breakChar = 0 Then 'Command starts with !Command (we remove the !)
                _TheCommand = _TheFullCommandLine.Substring(breakChar + 1)
                _IsRconnectCommand = True
            Else
                breakChar = _TheFullCommandLine.ToUpper.IndexOf("RCONNECT:") 'Used to find the break between the Command and the parameters 
                If breakChar = 0 Then 'Command starts with rconnect:Command (we remove the "rconnect:")
                    ' The prefix match ignores case. 9 is the length of "RCONNECT:", so
                    ' "RConnect:kick Bob" gives "kick Bob".
                    _TheCommand = _TheFullCommandLine.Substring(breakChar + 9)
                    _IsRconnectCommand = True
                Else
                    _TheCommand = _TheFullCommandLine
                    _IsRconnectCommand = False
                End If
            End If

            ' Splits at the first space: "!kick Bob now" gives command "kick", TheParamsStr "Bob
            ' now" and TheParamsArr {"Bob","now"}. Without a space after position 0, this setter
            ' leaves the params fields unchanged.
            breakChar = _TheCommand.IndexOf(" ") 'Used to find the break between the Command and the parameters
            If breakChar >= 1 Then
                _TheParamsStr = _TheCommand.Substring(breakChar + 1)
                ' Consecutive spaces produce empty entries, so "a  b" gives {"a","","b"}.
                _TheParamsArr = _TheParamsStr.Split(" ") 'Adds our array of params
                _TheCommand = _TheCommand.Substring(0, breakChar)
            End If
        End Set
    End Property

    Public Property TheCommand() As String
        Get
            Return _TheCommand
        End Get
        Set(ByVal Value As String)
            Me._TheCommand = Value
        End Set
    End Property

    Public Property TheParamsStr() As String
        Get
            Return _TheParamsStr
        End Get
        Set(ByVal Value As String)
            Me._TheParamsStr = Value
        End Set
    End Property

    Public Property TheParamsArr() As Array
        Get
            Return _TheParamsArr
        End Get
        Set(ByVal Value As Array)
            Me._TheParamsArr = Value
        End Set
    End Property

    Public Property IsRconnectCommand() As Boolean
        Get
            Return _IsRconnectCommand
        End Get
        Set(ByVal Value As Boolean)
            Me._IsRconnectCommand = Value
        End Set
    End Property
End Class
