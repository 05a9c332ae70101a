' Stand-in for the programmable DC power supply, for tests and tries.
' DeviceServer is the simulated device: a TCP line server on 127.0.0.1 (one client at a time)
' that keeps the device state, answers each command line with exactly one reply computed from
' that state, and runs stored programs on a real clock. Tests can host it in-process:
' New DeviceServer(port), Start(), read/set the public state, [Stop]().

Public Class DeviceServer
    Implements IDisposable

    ''' <summary>The identity the control program checks (model check and function-file check).</summary>
    Public Const DefaultIdentity As String = "TORTENO,RZ-X-SIM,00000001,1.00"

    ' Status word 1: alarms (bits 0-2, with the option; without it they go to word 4), limit flags (8-12), output, program run, regulation mode.
    Public Const AlarmOvp As UInteger = &H1UI
    Public Const AlarmOcp As UInteger = &H2UI
    Public Const AlarmOpp As UInteger = &H4UI
    Public Const FlagUvl As UInteger = &H100UI
    Public Const FlagLvl As UInteger = &H200UI
    Public Const FlagSoCL As UInteger = &H400UI
    Public Const FlagSoPL As UInteger = &H1000UI
    Public Const StatusOutput As UInteger = &H10000UI
    Public Const StatusRunning As UInteger = &H20000UI
    Public Const StatusCC As UInteger = &H10000000UI
    Public Const StatusCP As UInteger = &H20000000UI
    Public Const StatusCR As UInteger = &H40000000UI
    ''' <summary>Status word 2 with an option: STANDBY/START UP (bit 30) + ACDC (bit 29) = Ready.</summary>
    Public Const StatusReady As UInteger = &H60000000UI

    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    Private Shared ReadOnly PollLines As String() = {"MEAS:VOLT?", "MEAS:CURR?", "MEAS:POW?", "STAT:MEAS:COND?", "OUTP:PROG?"}
    Private Shared ReadOnly AllowedRows As Integer() = {1000, 2000, 5000, 10000, 20000}
    Private Shared ReadOnly ModeNames As String() = {"CV", "CC", "CP", "CR"}
    Private Shared ReadOnly SetpointNames As String() = {"VOLT", "CURR", "POW", "RES"}
    Private Const MaxLine As Integer = 4096

    ''' <summary>Lock held while a command runs; hold it too when touching several fields at once.</summary>
    Public ReadOnly SyncRoot As New Object()
    ''' <summary>Every command line received, in order (trimmed; program body bytes not included).</summary>
    Public ReadOnly CommandLog As New ConcurrentQueue(Of String)
    ''' <summary>Numeric items by command name (e.g. "VOLT", "CURR:PROT:SOUR", "OUTP:PROG:SEL").</summary>
    Public ReadOnly Settings As New Dictionary(Of String, Setting)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>Dotted-quad items: "SYST:COMM:LAN:IPAD", "SYST:COMM:LAN:GAT".</summary>
    Public ReadOnly Addresses As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Property Identity As String = DefaultIdentity
    ''' <summary>*OPT? reply. Non-zero: status word 2 follows CONT:PERM:COND, times are x1000.</summary>
    Public Property OptionValue As UInteger
    Public Property AckText As String = "OK"
    Public Property LoadResistance As Double = 10.0
    ''' <summary>Raw units per watt in CP program rows (the program's kW x 2048000).</summary>
    Public Property CpRawPerWatt As Double = 2048.0
    Public Property Output As Boolean
    ''' <summary>Latched alarm bits of status word 1 (AlarmOvp/Ocp/Opp); OUTP:PROT:CLE clears.</summary>
    Public Property AlarmBits As UInteger
    ''' <summary>True after SYST:LOC until the next other command.</summary>
    Public Property Local As Boolean
    ''' <summary>True once OUTP:PROG:LOOP was set, until the next OUTP:PROG:SEL: its value then overrides the program's cycle.</summary>
    Public Property ProgLoopSet As Boolean

    ''' <summary>The listening port (the real one after Start when 0 was given).</summary>
    Public ReadOnly Property Port As Integer
    ''' <summary>Stored programs by 0-based slot; Nothing = empty. Replaced when Rows changes.</summary>
    Public ReadOnly Property Programs As StoredProgram() = New StoredProgram(19) {}
    Public ReadOnly Property Running As Boolean
    ''' <summary>0-based slot of the running (or last started) program, -1 before any run.</summary>
    Public ReadOnly Property RunSlot As Integer = -1
    ''' <summary>1-based repetition and step position of the running program (0 when idle).</summary>
    Public ReadOnly Property RunRepetition As Integer
    Public ReadOnly Property RunStep As Integer
    Public ReadOnly Property RunElapsed As TimeSpan
    ''' <summary>Rows per program (OUTP:PROG:ROW); change it with SetRows.</summary>
    Public ReadOnly Property Rows As Integer = 1000

    Private mRunRows As List(Of ProgramRow)
    Private mRunTotal As Double
    Private mRunCycles As Integer
    Private mRunMode As Integer
    Private mRunStartValue As Double
    Private ReadOnly mClock As New Diagnostics.Stopwatch()
    Private mUpload As StoredProgram
    Private mUploadSlot As Integer
    Private mUploadSize As Integer
    Private mRawReply As Boolean
    Private mListener As TcpListener
    Private mClient As TcpClient
    Private mThread As Thread
    Private mTimer As Timer
    Private mStopping As Boolean

    Public Sub New(Optional port As Integer = 5025)
        _Port = port
        Dim d As Action(Of String, Double, Double, Double, Integer, Char) =
            Sub(n, mn, mx, v, dg, rk) Settings(n) = New Setting(n, mn, mx, v, dg, rk)
        d("VOLT", 0, 1000, 0, 3, "V"c) : d("CURR", 0, 100, 0, 3, "I"c)
        d("POW", 0, 10000, 0, 3, " "c) : d("RES", 0, 1000, 0, 3, " "c)
        d("VOLT:LIM:HIGH", 0, 1050, 1050, 3, "V"c) : d("VOLT:LIM:LOW", 0, 1000, 0, 3, "V"c)
        d("CURR:LIM:SOUR", 0, 105, 105, 3, "I"c) : d("CURR:LIM:SINK", -105, 0, -105, 3, "I"c)
        d("POW:LIM:SOUR", 0, 10500, 10500, 3, " "c) : d("POW:LIM:SINK", -10500, 0, -10500, 3, " "c)
        d("VOLT:PROT", 0, 1100, 1100, 3, "V"c)
        d("CURR:PROT:SOUR", 0, 110, 110, 3, "I"c) : d("CURR:PROT:SINK", -110, 0, -110, 3, "I"c)
        d("POW:PROT:SOUR", 0, 11000, 11000, 3, " "c) : d("POW:PROT:SINK", -11000, 0, -11000, 3, " "c)
        d("RES:INT", 0, 10, 0, 3, " "c)
        For Each n In {"VOLT:SLEW:RIS", "VOLT:SLEW:FALL", "CURR:SLEW:RIS", "CURR:SLEW:FALL"}
            d(n, 0.001, 100, 10, 3, " "c)
        Next
        ' Modes, ranges, program selection and the integer function items.
        d("OUTP:MODE", 0, 3, 0, 0, " "c) : d("VOLT:RANG", 0, 1, 1, 0, " "c) : d("CURR:RANG", 0, 1, 1, 0, " "c)
        d("OUTP:PROG:SEL", 1, 20, 1, 0, " "c) : d("OUTP:PROG:STOP", 0, 1, 0, 0, " "c) : d("OUTP:PROG:LOOP", 0, 65535, 1, 0, " "c)
        d("CONT:PERM:MODE", 0, 1, 0, 0, " "c) : d("CONT:PERM:COND", 0, 1, 1, 0, " "c) : d("SYST:CONF:ACKN:MODE", 0, 1, 1, 0, " "c)
        For Each n In {"VOLT:EXT:SOUR", "VOLT:EXT:RANG", "CURR:EXT:SOUR", "CURR:EXT:RANG", "SYST:CONF:GEN", "SYST:CONF:AISL", "SYST:CONF:EXT:TRIP"}
            d(n, 0, 1, 0, 0, " "c)
        Next
        For Each n In {"SYST:CONF:GEN:INP", "OUTP:PON", "SYST:KLOC:MODE"}
            d(n, 0, 2, 0, 0, " "c)
        Next
        For k As Integer = 1 To 5
            d("SYST:CONF:GEN:PO" & k.ToString(Inv), 0, 24, 0, 0, " "c)
        Next
        d("SYST:COMM:LAN:SMAS", 8, 32, 24, 0, " "c) : d("SYST:COMM:LAN:PORT", 1, 65535, 5025, 0, " "c)
        ' Safe-discharge items (option): decimals as the control program sends them.
        d("SYST:CONF:EXT:TIM", 0, 100, 1, 2, " "c) : d("SYST:CONF:EXT:SLEW:HIGH", 0, 100, 10, 1, " "c)
        d("SYST:CONF:EXT:SLEW:LOW", 0, 100, 1, 2, " "c)
        d("SYST:CONF:EXT:VOLT:HIGH", 0, 1000, 100, 3, " "c) : d("SYST:CONF:EXT:VOLT:LOW", 0, 1000, 10, 3, " "c)
        d("SYST:CONF:EXT:CURR:LIM:HIGH", 0, 100, 10, 3, " "c) : d("SYST:CONF:EXT:CURR:LIM:LOW", 0, 100, 1, 3, " "c)
        d("SYST:CONF:EXT:VOLT:THR:HIGH", 0, 1000, 50, 3, " "c) : d("SYST:CONF:EXT:VOLT:THR:LOW", 0, 1000, 5, 3, " "c)
        d("SYST:CONF:EXT:CURR:THR:HIGH", 0, 100, 5, 3, " "c) : d("SYST:CONF:EXT:CURR:THR:LOW", 0, 100, 0.5, 3, " "c)
        Addresses("SYST:COMM:LAN:IPAD") = "192.168.100.2"
        Addresses("SYST:COMM:LAN:GAT") = "192.168.100.1"
    End Sub

#Region "Public state"
    ''' <summary>Value of a numeric item; setting clamps into MIN/MAX and applies side effects.</summary>
    Default Public Property Item(name As String) As Double
        Get
            SyncLock SyncRoot
                Return Settings(name).Value
            End SyncLock
        End Get
        Set(value As Double)
            SyncLock SyncRoot
                Settings(name).Assign(value)
                AfterSet(Settings(name))
            End SyncLock
        End Set
    End Property

    Public ReadOnly Property SlotCount As Integer
        Get
            Return 20000 \ _Rows
        End Get
    End Property

    ''' <summary>Seconds per raw time unit in program rows: 1/1000 with an option, else 1/100.</summary>
    Public ReadOnly Property TimeScale As Double
        Get
            Return If(OptionValue <> 0UI, 1000.0, 100.0)
        End Get
    End Property

    ''' <summary>Measured {volt, current, power (W)} right now.</summary>
    Public Function Measure() As Double()
        SyncLock SyncRoot
            Refresh()
            Dim v, i, p As Double, flags As UInteger
            Compute(v, i, p, flags)
            Return {v, i, p}
        End SyncLock
    End Function

    ''' <summary>The four status words STAT:MEAS:COND? reports right now.</summary>
    Public Function StatusWords() As UInteger()
        SyncLock SyncRoot
            Refresh()
            Return BuildStatus()
        End SyncLock
    End Function

    Public Function Received() As String()
        Return CommandLog.ToArray()
    End Function

    Public Sub ClearLog()
        Dim s As String = Nothing
        While CommandLog.TryDequeue(s)
        End While
    End Sub

    ''' <summary>Waits until a command equal to text (case-insensitive) has been received.</summary>
    Public Function WaitForCommand(text As String, timeoutMs As Integer) As Boolean
        Dim sw = Diagnostics.Stopwatch.StartNew()
        Do
            If CommandLog.Any(Function(c) String.Equals(c, text, StringComparison.OrdinalIgnoreCase)) Then Return True
            If sw.ElapsedMilliseconds >= timeoutMs Then Return False
            Thread.Sleep(5)
        Loop
    End Function

    ''' <summary>Bytes of program body still expected after an upload header (0 = none).</summary>
    Public ReadOnly Property PendingBodySize As Integer
        Get
            Return If(mUpload Is Nothing, 0, mUploadSize)
        End Get
    End Property
#End Region

#Region "Server"
    Public Sub Start()
        mStopping = False
        mListener = New TcpListener(IPAddress.Loopback, _Port)
        mListener.Start()
        _Port = CType(mListener.LocalEndpoint, IPEndPoint).Port
        mTimer = New Timer(Sub(state) Tick(), Nothing, 10, 10)
        mThread = New Thread(AddressOf AcceptLoop) With {.IsBackground = True, .Name = "DeviceServer"}
        mThread.Start()
    End Sub

    Public Sub [Stop]()
        mStopping = True
        If mListener IsNot Nothing Then mListener.Stop()
        Dim c = mClient
        If c IsNot Nothing Then c.Close()
        If mTimer IsNot Nothing Then mTimer.Dispose() : mTimer = Nothing
        If mThread IsNot Nothing AndAlso mThread IsNot Thread.CurrentThread Then mThread.Join(2000)
        mThread = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
    End Sub

    Private Sub Tick()
        SyncLock SyncRoot
            Refresh()
        End SyncLock
    End Sub

    Private Sub AcceptLoop()
        While Not mStopping
            Try
                Dim client = mListener.AcceptTcpClient()
                client.NoDelay = True
                mClient = client
                Try
                    Serve(client.GetStream())
                Finally
                    mClient = Nothing
                    client.Close()
                    SyncLock SyncRoot
                        mUpload = Nothing
                    End SyncLock
                End Try
            Catch ex As Exception
                ' A dropped client or a stopped listener: accept again unless stopping.
            End Try
        End While
    End Sub

    ''' <summary>Reads lines (CRLF or LF) and, after an upload header, exactly the body bytes.</summary>
    Private Sub Serve(stream As NetworkStream)
        Dim buf As New List(Of Byte)
        Dim chunk(65535) As Byte
        Do
            Dim progressed As Boolean = True
            While progressed AndAlso Not mStopping
                progressed = False
                If PendingBodySize > 0 Then
                    Dim poll As Integer = PollLineAt(buf)
                    If poll > 0 Then
                        ' A poll sent before the body bytes: answer it and keep waiting (protocol 4.6.3).
                        Dim line As String = Latin1.GetString(buf.GetRange(0, poll).ToArray())
                        buf.RemoveRange(0, poll)
                        Send(stream, Execute(line))
                        progressed = True
                    ElseIf poll = 0 AndAlso buf.Count >= PendingBodySize Then
                        Dim size As Integer = PendingBodySize
                        Dim body As Byte() = buf.GetRange(0, size).ToArray()
                        buf.RemoveRange(0, size)
                        Send(stream, CompleteUpload(body) & vbCrLf)
                        progressed = True
                    End If
                Else
                    Dim lf As Integer = buf.IndexOf(10)
                    If lf >= 0 Then
                        Dim line As String = Latin1.GetString(buf.GetRange(0, lf).ToArray()).TrimEnd(ControlChars.Cr)
                        buf.RemoveRange(0, lf + 1)
                        If line.Trim() <> "" Then Send(stream, Execute(line))
                        progressed = True
                    ElseIf buf.Count > MaxLine Then
                        buf.Clear()
                        Send(stream, "ERROR" & vbCrLf)
                    End If
                End If
            End While
            Dim n As Integer = stream.Read(chunk, 0, chunk.Length)
            If n <= 0 OrElse mStopping Then Exit Do
            buf.AddRange(chunk.Take(n))
        Loop
    End Sub

    ''' <summary>Length of a complete poll line at the start of buf; 0 = none; -1 = could still become one.</summary>
    Private Shared Function PollLineAt(buf As List(Of Byte)) As Integer
        For Each p In PollLines
            For Each term In {vbCrLf, vbLf}
                Dim s As String = p & term
                Dim n As Integer = Math.Min(s.Length, buf.Count)
                Dim same As Boolean = True
                For k As Integer = 0 To n - 1
                    If Char.ToUpperInvariant(ChrW(buf(k))) <> s(k) Then same = False : Exit For
                Next
                If same Then Return If(n = s.Length, n, -1)
            Next
        Next
        Return 0
    End Function

    Private Shared Sub Send(stream As NetworkStream, text As String)
        Dim bytes As Byte() = Latin1.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub
#End Region

#Region "Commands"
    ''' <summary>
    ''' Runs one command line and returns the exact text to send: the reply plus CRLF, or for a
    ''' stored-program download the header, CRLF and the raw body without a trailing CRLF.
    ''' </summary>
    Public Function Execute(line As String) As String
        Dim text As String = line.Trim()
        CommandLog.Enqueue(text)
        SyncLock SyncRoot
            Refresh()
            mRawReply = False
            Dim reply As String
            Try
                reply = Dispatch(text)
            Catch ex As Exception
                reply = Nothing
            End Try
            If reply Is Nothing Then Return "ERROR" & vbCrLf
            Return If(mRawReply, reply, reply & vbCrLf)
        End SyncLock
    End Function

    ''' <summary>Takes the body announced by the last OUTP:PROG:REG header; returns the reply line.</summary>
    Public Function CompleteUpload(body As Byte()) As String
        SyncLock SyncRoot
            Dim p As StoredProgram = mUpload
            mUpload = Nothing
            If p Is Nothing OrElse body.Length <> mUploadSize OrElse Not StoredProgram.ChecksumOk(body) Then Return "ERROR"
            p.Body = body
            _Programs(mUploadSlot) = p
            Return AckText
        End SyncLock
    End Function

    ''' <summary>One command; Nothing means ERROR.</summary>
    Private Function Dispatch(text As String) As String
        Dim head As String = text, arg As String = ""
        Dim sp As Integer = text.IndexOf(" "c)
        If sp >= 0 Then
            head = text.Substring(0, sp)
            arg = text.Substring(sp + 1).Trim()
        End If
        head = head.ToUpperInvariant()
        Local = (head = "SYST:LOC")
        Dim query As Boolean = head.EndsWith("?")
        Dim name As String = head.TrimEnd("?"c)
        Dim noArg As Boolean = (head = "SYST:LOC" OrElse head = "OUTP:PROT:CLE" OrElse head = "OUTP:PROT:BUZZ")
        If noArg OrElse (query AndAlso head <> "OUTP:PROG:REG?" AndAlso Not Settings.ContainsKey(name)) Then
            If arg <> "" Then Return Nothing
        ElseIf Not query AndAlso arg = "" Then
            Return Nothing
        End If

        Select Case head
            Case "*IDN?"
                Return Identity
            Case "*OPT?"
                Return OptionValue.ToString(Inv)
            Case "SYST:LOC", "OUTP:PROT:BUZZ"
                Return AckText
            Case "OUTP:PROT:CLE"
                AlarmBits = 0UI
                Return AckText
            Case "MEAS:VOLT?", "MEAS:CURR?", "MEAS:POW?"
                Dim m(2) As Double, flags As UInteger
                Compute(m(0), m(1), m(2), flags)
                Return Settings("VOLT").Format(m(If(head = "MEAS:VOLT?", 0, If(head = "MEAS:CURR?", 1, 2))))
            Case "STAT:MEAS:COND?"
                Return String.Join(",", BuildStatus().Select(Function(w) w.ToString("X8", Inv)))
            Case "OUTP?"
                Return If(Output, "1", "0")
            Case "OUTP"
                Dim v As Integer = ParseInt(arg)
                If v = 1 AndAlso AlarmBits = 0UI AndAlso Not Standby() Then
                    Output = True
                ElseIf v = 0 Then
                    StopRun()
                    Output = False
                Else
                    Return Nothing
                End If
                Return AckText
            Case "OUTP:RUN?"
                Return If(_Running, "1", "0")
            Case "OUTP:RUN"
                Dim v As Integer = ParseInt(arg)
                If v = 0 Then
                    StopRun()
                ElseIf (v = 1 OrElse v = 2) AndAlso AlarmBits = 0UI AndAlso Not Standby() Then
                    If Not StartRun() Then Return Nothing
                Else
                    Return Nothing
                End If
                Return AckText
            Case "OUTP:PROG?"
                Dim el As TimeSpan = _RunElapsed
                Return String.Format(Inv, "{0},{1},{2},{3:0000}:{4:00}:{5:00}", If(_Running, 1, 0), _RunRepetition, _RunStep,
                                     CInt(Math.Floor(el.TotalHours)), el.Minutes, el.Seconds)
            Case "OUTP:PROG:ROW?"
                Return _Rows.ToString(Inv)
            Case "OUTP:PROG:ROW"
                Dim v As Integer = ParseInt(arg)
                If Not AllowedRows.Contains(v) Then Return Nothing
                SetRows(v)
                Return AckText
            Case "OUTP:PROG:REG"
                Return UploadHeader(arg)
            Case "OUTP:PROG:REG?"
                Dim slot As Integer = ParseInt(SplitArgs(arg).FirstOrDefault())
                If slot < 0 OrElse slot >= SlotCount Then Return Nothing
                Dim p As StoredProgram = _Programs(slot)
                If p Is Nothing Then Return slot.ToString(Inv) & ",CV,0,,0"
                mRawReply = True
                Return p.Header(slot) & vbCrLf & Latin1.GetString(p.Body)
            Case "OUTP:PROG:DEL"
                Dim slot As Integer = ParseInt(arg)
                If slot < 0 OrElse slot >= SlotCount OrElse (_Running AndAlso slot = _RunSlot) Then Return Nothing
                _Programs(slot) = Nothing
                Return AckText
            Case "SYST:COMM:LAN:IPAD?", "SYST:COMM:LAN:GAT?"
                Return Addresses(name)
            Case "SYST:COMM:LAN:IPAD", "SYST:COMM:LAN:GAT"
                Dim octets As Integer() = arg.Split("."c).Select(Function(o) If(o <> "" AndAlso o.All(AddressOf Char.IsDigit) AndAlso o.Length <= 3, CInt(o), 256)).ToArray()
                If octets.Length <> 4 OrElse octets.Any(Function(o) o > 255) Then Return Nothing
                Addresses(name) = String.Join(".", octets)
                Return AckText
        End Select
        If Settings.ContainsKey(name) Then Return SettingCommand(Settings(name), query, arg)
        Return Nothing
    End Function

    ''' <summary>X? / X? MIN / X? MAX / X value / X MIN / X MAX for a numeric item.</summary>
    Private Function SettingCommand(s As Setting, query As Boolean, arg As String) As String
        Dim word As String = arg.ToUpperInvariant()
        If query Then
            If word = "" Then Return s.Format(s.Value)
            If word = "MIN" Then Return s.Format(s.Min)
            If word = "MAX" Then Return s.Format(s.Max)
            Return Nothing
        End If
        Dim v As Double
        If word = "MIN" Then
            v = s.Min
        ElseIf word = "MAX" Then
            v = s.Max
        ElseIf Not Double.TryParse(arg.Replace(","c, "."c), NumberStyles.Float, Inv, v) OrElse Double.IsNaN(v) OrElse Double.IsInfinity(v) Then
            Return Nothing
        End If
        If s.Decimals = 0 AndAlso v <> Math.Round(v) Then Return Nothing
        s.Assign(v)
        AfterSet(s)
        Return AckText
    End Function

    ''' <summary>Side effects of storing a numeric item.</summary>
    Private Sub AfterSet(s As Setting)
        Select Case s.Name
            Case "VOLT:RANG", "CURR:RANG"
                Dim vf As Double = If(Settings("VOLT:RANG").Value = 1, 1.0, 0.5)
                Dim cf As Double = If(Settings("CURR:RANG").Value = 1, 1.0, 0.5)
                For Each t In Settings.Values
                    If t.RangeKind = "V"c Then t.Factor = vf
                    If t.RangeKind = "I"c Then t.Factor = cf
                    t.Assign(t.Value)
                Next
            Case "OUTP:PROG:LOOP"
                ProgLoopSet = True
            Case "OUTP:PROG:SEL"
                ' A newly selected program runs its own stored count until LOOP sets another.
                Dim slot As Integer = CInt(s.Value) - 1
                If slot >= 0 AndAlso slot < _Programs.Length AndAlso _Programs(slot) IsNot Nothing Then Settings("OUTP:PROG:LOOP").Value = _Programs(slot).Cycle
                ProgLoopSet = False
            Case "CONT:PERM:COND"
                If Standby() Then
                    StopRun()
                    Output = False
                End If
        End Select
    End Sub

    ''' <summary>OUTP:PROG:REG n,MM,cycle,"name",size. size > 0: the body follows (see Serve).</summary>
    Private Function UploadHeader(arg As String) As String
        Dim a As List(Of String) = SplitArgs(arg)
        If a.Count <> 5 Then Return Nothing
        Dim slot As Integer = ParseInt(a(0)), cycle As Integer = ParseInt(a(2)), size As Integer = ParseInt(a(4))
        Dim mode As String = a(1).ToUpperInvariant()
        If slot < 0 OrElse slot >= SlotCount OrElse Not ModeNames.Contains(mode) OrElse cycle < 0 OrElse cycle > 65535 Then Return Nothing
        If size < 0 OrElse (size > 0 AndAlso (size < 4 OrElse (size - 4) Mod 8 <> 0 OrElse (size - 4) \ 8 > _Rows)) Then Return Nothing
        Dim p As New StoredProgram With {.Mode = mode, .Cycle = cycle, .Name = a(3)}
        If size = 0 Then
            ' Header only: new mode, cycle and name; the stored body stays.
            If _Programs(slot) IsNot Nothing Then p.Body = _Programs(slot).Body
            _Programs(slot) = p
        Else
            mUpload = p
            mUploadSlot = slot
            mUploadSize = size
        End If
        Return AckText
    End Function

    ''' <summary>1000, 2000, 5000, 10000 or 20000 rows; another value than now deletes all programs.</summary>
    Public Sub SetRows(rows As Integer)
        If Not AllowedRows.Contains(rows) Then Throw New ArgumentOutOfRangeException(NameOf(rows))
        SyncLock SyncRoot
            If rows = _Rows Then Return
            StopRun()
            _Rows = rows
            _Programs = New StoredProgram(20000 \ rows - 1) {}
            Dim sel As Setting = Settings("OUTP:PROG:SEL")
            sel.BaseMax = 20000 \ rows
            sel.Assign(sel.Value)
        End SyncLock
    End Sub

    ''' <summary>Splits on commas outside double quotes; "" inside quotes is one quote.</summary>
    Private Shared Function SplitArgs(s As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim cur As New StringBuilder()
        Dim inQuote As Boolean = False
        Dim i As Integer = 0
        While i < s.Length
            Dim c As Char = s(i)
            If inQuote Then
                If c = """"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = """"c Then
                    cur.Append(c) : i += 1
                ElseIf c = """"c Then
                    inQuote = False
                Else
                    cur.Append(c)
                End If
            ElseIf c = """"c Then
                inQuote = True
            ElseIf c = ","c Then
                parts.Add(cur.ToString().Trim()) : cur.Clear()
            Else
                cur.Append(c)
            End If
            i += 1
        End While
        parts.Add(cur.ToString().Trim())
        Return parts
    End Function

    ''' <summary>A plain integer, or -1 when the text is not one.</summary>
    Private Shared Function ParseInt(s As String) As Integer
        Dim v As Integer
        If s IsNot Nothing AndAlso Integer.TryParse(s.Trim(), NumberStyles.AllowLeadingSign, Inv, v) Then Return v
        Return -1
    End Function
#End Region

#Region "Simulation"
    Private Function Standby() As Boolean
        Return OptionValue <> 0UI AndAlso Settings("CONT:PERM:COND").Value = 0
    End Function

    ''' <summary>
    ''' Output into a fixed load resistance. The mode gives the target voltage (CV: VOLT, CC:
    ''' CURR x R, CP: sqrt(POW x R), CR: VOLT behind RES); then UVL/LVL, the source current limit
    ''' and the source power limit clamp it, setting the matching limit flags. Power in W.
    ''' </summary>
    Private Sub Compute(ByRef v As Double, ByRef i As Double, ByRef p As Double, ByRef flags As UInteger)
        v = 0 : i = 0 : p = 0 : flags = 0UI
        If Not Output Then Return
        Dim r As Double = LoadResistance
        Select Case CInt(Settings("OUTP:MODE").Value)
            Case 1 : v = Settings("CURR").Value * r
            Case 2 : v = Math.Sqrt(Math.Max(0, Settings("POW").Value) * r)
            Case 3 : v = Settings("VOLT").Value * r / (r + Settings("RES").Value)
            Case Else : v = Settings("VOLT").Value
        End Select
        If v > Settings("VOLT:LIM:HIGH").Value Then v = Settings("VOLT:LIM:HIGH").Value : flags = flags Or FlagUvl
        If v < Settings("VOLT:LIM:LOW").Value Then v = Settings("VOLT:LIM:LOW").Value : flags = flags Or FlagLvl
        i = v / r
        If i > Settings("CURR:LIM:SOUR").Value Then
            i = Settings("CURR:LIM:SOUR").Value : v = i * r : flags = flags Or FlagSoCL
        End If
        p = v * i
        If p > Settings("POW:LIM:SOUR").Value Then
            p = Settings("POW:LIM:SOUR").Value : v = Math.Sqrt(p * r) : i = v / r : flags = flags Or FlagSoPL
        End If
    End Sub

    Private Function BuildStatus() As UInteger()
        Dim v, i, p As Double, flags As UInteger
        Compute(v, i, p, flags)
        Dim w1 As UInteger = If(OptionValue <> 0UI, AlarmBits, 0UI) Or flags
        If Output Then
            w1 = w1 Or StatusOutput
            Dim mode As Integer = CInt(Settings("OUTP:MODE").Value)
            If mode > 0 Then w1 = w1 Or {StatusCC, StatusCP, StatusCR}(mode - 1)
        End If
        If _Running Then w1 = w1 Or StatusRunning
        Dim w2 As UInteger = If(OptionValue <> 0UI AndAlso Not Standby(), StatusReady, 0UI)
        ' Without the option (old 10 kW model) the trips are read from word 4: Vout_OVP, Iout_F_OCP, Iout_OPP.
        Dim w4 As UInteger = If(OptionValue <> 0UI, 0UI, (AlarmBits And AlarmOvp) * &H1000000UI Or (AlarmBits And AlarmOcp) * &H400000UI Or (AlarmBits And AlarmOpp) * &H80000UI)
        Return {w1, w2, 0UI, w4}
    End Function

    ''' <summary>Advances a running program by the clock, then trips the protections if exceeded.</summary>
    Private Sub Refresh()
        If _Running Then AdvanceProgram()
        If Not Output Then Return
        Dim v, i, p As Double, flags As UInteger
        Compute(v, i, p, flags)
        Dim trip As UInteger = 0UI
        If v > Settings("VOLT:PROT").Value Then trip = trip Or AlarmOvp
        If i > Settings("CURR:PROT:SOUR").Value Then trip = trip Or AlarmOcp
        If p > Settings("POW:PROT:SOUR").Value Then trip = trip Or AlarmOpp
        If trip <> 0UI Then
            AlarmBits = AlarmBits Or trip
            StopRun()
            Output = False
        End If
    End Sub

    ''' <summary>Starts the selected program (OUTP:PROG:SEL, 1-based); False if the slot has no rows.</summary>
    Private Function StartRun() As Boolean
        Dim slot As Integer = CInt(Settings("OUTP:PROG:SEL").Value) - 1
        Dim prog As StoredProgram = If(slot >= 0 AndAlso slot < _Programs.Length, _Programs(slot), Nothing)
        If prog Is Nothing OrElse prog.RowCount = 0 Then Return False
        mRunMode = Array.IndexOf(ModeNames, prog.Mode)
        mRunRows = prog.Decode(If(mRunMode = 2, CpRawPerWatt, 65536.0), TimeScale)
        mRunTotal = mRunRows.Sum(Function(r) r.Seconds)
        mRunCycles = If(ProgLoopSet, CInt(Settings("OUTP:PROG:LOOP").Value), prog.Cycle)
        Settings("OUTP:MODE").Value = mRunMode
        mRunStartValue = Settings(SetpointNames(mRunMode)).Value
        _RunSlot = slot
        _Running = True
        mClock.Restart()
        AdvanceProgram()
        Return True
    End Function

    ''' <summary>
    ''' Applies the row that the elapsed time falls in: STEP holds its preset, SWEEP ramps from the
    ''' previous row's preset (the setpoint at start for the very first row), OUT OFF switches
    ''' the output off. Cycles repeat; 0 cycles = endless. At the end OUTP:PROG:STOP 1 turns off.
    ''' </summary>
    Private Sub AdvanceProgram()
        Dim t As Double = mClock.Elapsed.TotalSeconds
        If mRunTotal <= 0 OrElse (mRunCycles > 0 AndAlso t >= mRunTotal * mRunCycles) Then
            StopRun()
            If Settings("OUTP:PROG:STOP").Value = 1 Then Output = False
            Return
        End If
        Dim rep As Integer = CInt(Math.Floor(t / mRunTotal))
        Dim inCycle As Double = t - rep * mRunTotal
        Dim k As Integer = 0, start As Double = 0
        While k < mRunRows.Count - 1 AndAlso inCycle >= start + mRunRows(k).Seconds
            start += mRunRows(k).Seconds
            k += 1
        End While
        _RunRepetition = rep + 1
        _RunStep = k + 1
        _RunElapsed = TimeSpan.FromSeconds(Math.Floor(t))
        Dim row As ProgramRow = mRunRows(k)
        If row.Kind = ProgramRow.KindOutOff Then
            Output = False
            Return
        End If
        Dim value As Double = row.Preset
        If row.Kind = ProgramRow.KindSweep AndAlso row.Seconds > 0 Then
            Dim prev As Double = If(k > 0, mRunRows(k - 1).Preset, If(rep > 0, mRunRows(mRunRows.Count - 1).Preset, mRunStartValue))
            value = prev + (row.Preset - prev) * Math.Min(1.0, (inCycle - start) / row.Seconds)
        End If
        Settings(SetpointNames(mRunMode)).Assign(value)
        Output = True
    End Sub

    Private Sub StopRun()
        _Running = False
        _RunRepetition = 0
        _RunStep = 0
        _RunElapsed = TimeSpan.Zero
        mClock.Reset()
    End Sub
#End Region

End Class
