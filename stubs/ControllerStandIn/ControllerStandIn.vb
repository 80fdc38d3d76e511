' Stand-in for the MR440AU 4-axis motion controller, for running the program where no controller
' is at hand. It starts socat to make a pty whose link (COM3, or the name given as the argument) in
' the current folder is the program's end of the line; socat hands the stand-in the other end on
' its standard input and output, and ends when the stand-in does.
' It answers each command (a line ended by CR) with one line ended by CR LF, in the layouts the
' program parses, and keeps what it is sent: positions, speeds, drive and program state, registers,
' modes and parameters, program registers and comments, outputs and the line speed.
' No physics: a moving axis goes a fixed step nearer its goal at each position poll (POS).
Imports System.Diagnostics
Imports System.IO
Imports System.Text

Module ControllerStandIn
    Const AxisLetters As String = "XYZU"
    Const RegMax As Integer = 4000
    Const StepPulses As Integer = 100
    ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    ' Per axis: position, set speed, goal of the current move (Nothing = none), jogging direction.
    ReadOnly Pos(3), Speed(3), JogDir(3) As Integer
    ReadOnly Goal(3) As Integer?
    ' Program/index run: active, paused, step mode, current register, a line's move under way.
    ReadOnly Running(3), Paused(3), StepMode(3), LineMoving(3) As Boolean
    ReadOnly Reg(3) As Integer
    ReadOnly Outs(3) As Integer
    Dim ExtOuts As Integer
    Dim Rate As Integer = 9600
    ReadOnly Params As New Dictionary(Of String, Long)
    ReadOnly ProgWord(3, RegMax - 1) As UInteger
    ReadOnly ProgComment(3, RegMax - 1) As String

    Sub Main(args As String())
        Dim port = If(args.Length > 0, args(0), "COM3")
        For a = 0 To 3
            Speed(a) = 10
            For r = 0 To RegMax - 1
                ProgWord(a, r) = &HC0000000UI
                ProgComment(a, r) = ""
            Next
            ' Modes and home search as read from a fresh controller; parameters at the program's defaults.
            For Each kv In {("MO1", 0), ("MO2", 0), ("HOS", 0), ("RAT", 10), ("ACS", 400), ("DRS", 50), ("DR1", 10), ("DR2", 100),
                            ("DR3", 1000), ("DR4", 8000), ("TM1", 10), ("TM2", 100), ("TM3", 1000), ("OG1", 20), ("OG2", 1000), ("OFS", 100)}
                Params(kv.Item1 & AxisLetters(a)) = kv.Item2
            Next
        Next
        If File.Exists(port) OrElse Directory.Exists(port) Then
            Console.Error.WriteLine(port & " already exists in " & Environment.CurrentDirectory)
            Environment.Exit(1)
        End If
        Dim socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & port & " STDIO") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Dim input = socat.StandardOutput.BaseStream
        Dim output = socat.StandardInput.BaseStream
        For i = 1 To 100
            If File.Exists(port) Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Console.WriteLine("Controller stand-in: " & port & " ready in " & Environment.CurrentDirectory)

        Dim line As New StringBuilder
        Dim buf(4095) As Byte
        Do
            Dim n = input.Read(buf, 0, buf.Length)
            If n <= 0 Then Exit Do
            For Each ch In Latin1.GetString(buf, 0, n)
                If ch = vbCr Then
                    Dim reply = Answer(line.ToString())
                    line.Clear()
                    If reply Is Nothing Then Continue For
                    Dim b = Latin1.GetBytes(reply & vbCrLf)
                    output.Write(b, 0, b.Length)
                    output.Flush()
                ElseIf ch <> vbLf Then
                    line.Append(ch)
                End If
            Next
        Loop
    End Sub

    Function Hex8(v As Long) As String
        Return (v And &HFFFFFFFFL).ToString("X8")
    End Function

    Function Axes(text As String) As IEnumerable(Of Integer)
        Return text.Where(Function(c) AxisLetters.Contains(c)).Select(Function(c) AxisLetters.IndexOf(c))
    End Function

    Function Driving(a As Integer) As Boolean
        Return JogDir(a) <> 0 OrElse Goal(a).HasValue
    End Function

    Sub StopAxis(a As Integer)
        JogDir(a) = 0
        Goal(a) = Nothing
    End Sub

    Sub EndRun(a As Integer)
        Running(a) = False
        Paused(a) = False
        StepMode(a) = False
        LineMoving(a) = False
        StopAxis(a)
    End Sub

    ''' <summary>The reply line for one command, without its CR LF.</summary>
    Function Answer(cmd As String) As String
        Dim name = If(cmd.Length >= 3, cmd.Substring(0, 3), cmd)
        Dim arg = If(cmd.Length > 4, cmd.Substring(4), "")
        Try
            Select Case name
                Case "VER"
                    Return "VER 1.00-00-0"
                Case "SC0"
                    If arg = "" Then Return "SC0 " & Rate & ",8,1,0"
                    Dim old = Rate
                    Rate = CInt(arg.Split(","c)(0))
                    ' The echo goes out at the old rate: a port that has moved to the new one cannot read it.
                    Return If(Rate = old, cmd, Nothing)
                Case "POS"
                    For a = 0 To 3
                        Advance(a)
                    Next
                    Return "POS " & String.Join(", ", Pos.Select(Function(p) Hex8(p)))
                Case "SPD"
                    Dim fields = arg.Split(","c)
                    For a = 0 To Math.Min(3, fields.Length - 1)
                        If fields(a).Trim() <> "" Then Speed(a) = CInt(fields(a))
                    Next
                    Return "SPD " & String.Join(", ", Enumerable.Range(0, 4).Select(Function(a) Hex8(If(Driving(a), Speed(a), 0))))
                Case "INR"
                    Dim word = 0
                    Dim status(3) As String
                    For a = 0 To 3
                        If Driving(a) Then word = word Or (&H20000 << a)
                        status(a) = AxisLetters(a) & ((If(Running(a), &H20, 0) Or If(Driving(a), 0, &H40))).ToString("X2")
                    Next
                    Return "INR " & String.Join(", ", status) & ", " & Hex8(word)
                Case "IDC"
                    Dim a = Axes(arg).First()
                    Return "IDC " & AxisLetters(a) & Reg(a).ToString("X4")
                Case "INP"
                    Return "INP " & ExtOuts.ToString("X4") & "FFFF"
                Case "OUT"
                    Dim a = Axes(arg.Substring(0, 1)).First()
                    If arg.Length > 1 Then Outs(a) = Convert.ToInt32(arg.Substring(1), 16) And 3
                    Return "OUT " & AxisLetters(a) & Outs(a).ToString("X2")
                Case "OTP"
                    ExtOuts = Convert.ToInt32(arg, 16) And &HFFFF
                Case "JOG"
                    Dim a = Axes(arg).First()
                    Goal(a) = Nothing
                    JogDir(a) = If(arg.StartsWith("-"), -1, 1)
                Case "PIC"
                    Dim fields = arg.Split(","c)
                    For a = 0 To Math.Min(3, fields.Length - 1)
                        If fields(a).Trim() <> "" Then JogDir(a) = 0 : Goal(a) = Pos(a) + CInt(fields(a))
                    Next
                Case "STO"
                    For Each a In Axes(arg)
                        StopAxis(a)
                        LineMoving(a) = False
                    Next
                Case "HOM"
                    For Each a In Axes(arg)
                        JogDir(a) = 0
                        Goal(a) = 0
                    Next
                Case "OGE"
                    For Each a In Axes(arg)
                        If Not Running(a) Then StopAxis(a)
                    Next
                Case "CLL"
                    For Each a In Axes(arg)
                        Pos(a) = 0
                    Next
                Case "PRG", "IDX"
                    Dim a = Axes(arg.Substring(0, 1)).First()
                    Dim start = CInt(arg.Substring(1))
                    If start < 0 OrElse start >= RegMax Then Return "Command ERROR!"
                    StopAxis(a)
                    Running(a) = True
                    Paused(a) = False
                    LineMoving(a) = False
                    Reg(a) = start
                Case "PSP"
                    For Each a In Axes(arg)
                        If Running(a) Then Paused(a) = False Else StepMode(a) = True
                    Next
                Case "PST", "IST"
                    For Each a In Axes(arg)
                        If Running(a) Then Paused(a) = True
                    Next
                Case "PRS", "IRS"
                    For Each a In Axes(arg)
                        Paused(a) = False
                    Next
                Case "EDP", "EDI"
                    For Each a In Axes(arg)
                        EndRun(a)
                    Next
                Case "SET"
                Case "MO1", "MO2", "HOS", "RAT", "ACS", "DRS", "DR1", "DR2", "DR3", "DR4", "TM1", "TM2", "TM3", "OG1", "OG2", "OFS"
                    Dim key = name & arg.Substring(0, 1)
                    If Not Params.ContainsKey(key) Then Return "Command ERROR!"
                    If arg.Length = 1 Then Return cmd & If(name = "OFS", Hex8(Params(key)), (Params(key) And &HFFFF).ToString("X4"))
                    Params(key) = Convert.ToInt64(arg.Substring(1), 16)
                Case "PRX", "PRY", "PRZ", "PRU", "PCX", "PCY", "PCZ", "PCU"
                    Dim a = AxisLetters.IndexOf(name(2))
                    Dim parts = arg.Split({","c}, 2)
                    Dim r = CInt(parts(0))
                    If r < 0 OrElse r >= RegMax Then Return "Command ERROR!"
                    If parts.Length = 1 Then Return cmd & "," & If(name(1) = "R"c, ProgWord(a, r).ToString("X8"), ProgComment(a, r))
                    ' A register holds a comment of at most 12 bytes (the program's mCmmntSndRcvByte).
                    If name(1) = "R"c Then ProgWord(a, r) = Convert.ToUInt32(parts(1), 16) Else ProgComment(a, r) = Left(parts(1), 12)
                Case Else
                    Return "Command ERROR!"
            End Select
            Return cmd
        Catch ex As Exception
            Return "Command ERROR!"
        End Try
    End Function

    ''' <summary>One position poll's worth of motion and program execution on an axis.</summary>
    Sub Advance(a As Integer)
        If JogDir(a) <> 0 Then
            Pos(a) += JogDir(a) * StepPulses
        ElseIf Goal(a).HasValue Then
            Dim left = Goal(a).Value - Pos(a)
            Pos(a) += Math.Sign(left) * Math.Min(Math.Abs(left), StepPulses)
            If Pos(a) = Goal(a).Value Then Goal(a) = Nothing
        End If
        If Not Running(a) OrElse Paused(a) OrElse Goal(a).HasValue Then Return
        If LineMoving(a) Then
            ' The line's move has ended: go on to the next line, or wait there in step mode.
            LineMoving(a) = False
            Reg(a) += 1
            If StepMode(a) Then Paused(a) = True
        Else
            RunLine(a)
        End If
        If Reg(a) >= RegMax Then EndRun(a)
    End Sub

    ''' <summary>Starts the register's line: ABS/INC moves, JMP, END; other lines are passed over.</summary>
    Sub RunLine(a As Integer)
        Dim w = ProgWord(a, Reg(a))
        Dim value = CInt(w And &HFFFFFFUI)
        If value >= &H800000 Then value -= &H1000000
        If (w >> 30) = 0 Then
            Goal(a) = If((w And &H1000000UI) <> 0, value, Pos(a) + value)
            LineMoving(a) = True
            Return
        End If
        Select Case If((w >> 30) = 3, CInt((w >> 24) And &H3FUI), -1)
            Case &H3F
                EndRun(a)
                Return
            Case &H1
                Reg(a) = CInt(w And &HFFFUI)
            Case Else
                Reg(a) += 1
        End Select
        If StepMode(a) Then Paused(a) = True
    End Sub
End Module
