' Device stand-in: plays the serial-to-I2C adapter and one controller board on standard input and
' output, which stubs/run links to a pty (/dev/ttyUSB0). It keeps the board's state, changes it by
' the commands it gets and builds every reply from that state.
'
' Adapter frames: "V" -> 4 version bytes; "W" addr count data -> write to the board at addr;
' "R" addr count -> count bytes of the board's reply to its last command. A board at another
' address gives no answer.
'
' Options (file named by STANDIN_OPTIONS, key=value lines, read again whenever the file changes,
' which also resets the board): adapter=1.0.2.0 version=1.3.0.7 sn=10203040 app=1.0 address=A4
' openloop=0 (1: the status reply carries the open-loop command instead of the position).
Module StandIn

    Dim Input As IO.Stream
    Dim Output As IO.Stream
    Dim OptionsFile As String
    Dim OptionsTime As DateTime

    Dim AdapterVer(3) As Byte
    Dim Version(3) As Byte
    Dim App(1) As Byte
    Dim OpenLoop As Boolean

    Dim Address As Byte
    Dim Serial As UInteger
    Dim Position(1) As Integer
    Dim Command(1) As Integer
    Dim Frequency(1) As Integer
    Dim Enabled(1) As Boolean
    Dim Resolution(1) As Boolean
    Dim Commander As Boolean
    Dim Calibrated As Boolean
    Dim Shutter As Integer
    Dim MovingUntil As DateTime
    Dim Vars As Dictionary(Of Byte, Integer)
    Dim Floats As Dictionary(Of Byte, Single)
    Dim LastCommand() As Byte
    Dim Refused As Boolean

    ' boot loader
    Dim Incoming As New List(Of Byte)
    Dim BootEcho() As Byte
    Dim BootStatus() As Byte
    Dim Image() As Byte
    Dim ImageSize As Integer
    Dim CrcSent As Boolean

    Sub Main()
        OptionsFile = Environment.GetEnvironmentVariable("STANDIN_OPTIONS")
        Input = Console.OpenStandardInput()
        Output = Console.OpenStandardOutput()
        LoadOptions()
        Do
            Dim frame As Integer = ReadByte()
            CheckOptions()
            Select Case frame
                Case AscW("V"c)
                    Send(AdapterVer, 4)
                Case AscW("W"c)
                    Dim a As Byte = ReadByte()
                    Dim data(ReadByte() - 1) As Byte
                    For i As Integer = 0 To data.Length - 1
                        data(i) = ReadByte()
                    Next
                    If a = Address And data.Length > 0 Then Received(data)
                Case AscW("R"c)
                    Dim a As Byte = ReadByte()
                    Dim n As Integer = ReadByte()
                    If a = Address Then Send(BuildReply(), n)
            End Select
        Loop
    End Sub

    Function ReadByte() As Byte
        Dim b As Integer = Input.ReadByte()
        If b < 0 Then End
        Return CByte(b)
    End Function

    Sub Send(ByVal reply() As Byte, ByVal n As Integer)
        Dim r(n - 1) As Byte
        Array.Copy(reply, r, Math.Min(n, reply.Length))
        Output.Write(r, 0, n)
        Output.Flush()
    End Sub

    Sub CheckOptions()
        If OptionsFile <> "" AndAlso IO.File.Exists(OptionsFile) AndAlso IO.File.GetLastWriteTime(OptionsFile) <> OptionsTime Then LoadOptions()
    End Sub

    Function GetOption(ByVal lines() As String, ByVal key As String, ByVal def As String) As String
        For Each l As String In lines
            Dim kv() As String = l.Split("="c)
            If kv.Length = 2 AndAlso kv(0).Trim().ToLower() = key Then Return kv(1).Trim()
        Next
        Return def
    End Function

    Function Bytes(ByVal dotted As String) As Byte()
        Return Array.ConvertAll(dotted.Split("."c), Function(s) CByte(s))
    End Function

    ' Reads the options and starts the board afresh from them.
    Sub LoadOptions()
        Dim lines() As String = {}
        If OptionsFile <> "" AndAlso IO.File.Exists(OptionsFile) Then
            OptionsTime = IO.File.GetLastWriteTime(OptionsFile)
            lines = IO.File.ReadAllLines(OptionsFile)
        End If
        AdapterVer = Bytes(GetOption(lines, "adapter", "1.0.2.0"))
        Version = Bytes(GetOption(lines, "version", "1.3.0.7"))
        App = Bytes(GetOption(lines, "app", "1.0"))
        Serial = CUInt(GetOption(lines, "sn", "10203040"))
        Address = Convert.ToByte(GetOption(lines, "address", "A4"), 16)
        OpenLoop = GetOption(lines, "openloop", "0") = "1"

        Position = New Integer() {0, 0}
        Command = New Integer() {0, 0}
        Frequency = New Integer() {50, 50}
        Enabled = New Boolean() {False, False}
        Resolution = New Boolean() {False, False}
        Commander = False
        Calibrated = False
        Shutter = -1
        MovingUntil = DateTime.MinValue
        Vars = New Dictionary(Of Byte, Integer)
        Vars(4) = 512
        Vars(10) = 400
        Floats = New Dictionary(Of Byte, Single)
        LastCommand = New Byte() {0, 0, 0, 0, 0, 0}
        Refused = False
        Incoming.Clear()
        BootStatus = New Byte() {0, 0, 0}
    End Sub

    Sub Received(ByVal data() As Byte)
        ' Boot loader frames: &HF9 code asks a reply, &HFA length payload may span several writes.
        If Incoming.Count > 0 OrElse data(0) = &HF9 OrElse data(0) = &HFA Then
            Incoming.AddRange(data)
            While Incoming.Count >= 2
                If Incoming(0) = &HF9 Then
                    LastCommand = New Byte() {&HF9, Incoming(1)}
                    Incoming.RemoveRange(0, 2)
                ElseIf Incoming(0) = &HFA Then
                    Dim n As Integer = Incoming(1)
                    If Incoming.Count < n + 2 Then Exit While
                    Dim msg() As Byte = Incoming.GetRange(2, n).ToArray()
                    Incoming.RemoveRange(0, n + 2)
                    BootMessage(msg)
                Else
                    Incoming.Clear()
                End If
            End While
            Return
        End If
        LastCommand = data
        Refused = False
        If data(0) = 248 Then
            Extended(data)
        ElseIf data.Length >= 6 Then
            Standard(data(0), Math.Min(CInt(data(1)), 1), (CInt(data(2)) << 24) Or (CInt(data(3)) << 16) Or (CInt(data(4)) << 8) Or data(5))
        End If
    End Sub

    Sub Standard(ByVal code As Byte, ByVal ax As Integer, ByVal p As Integer)
        Select Case code
            Case 1
                Position(ax) += p
            Case 2, 11
                Position(ax) = p
            Case 4
                Position(ax) = 0
            Case 7
                Command(ax) = p
                StartMotion(p)
            Case 8
                Calibrated = True
                If Frequency(ax) > 0 Then Vars(10) = 20000 \ Frequency(ax)
            Case 12
                Frequency(ax) = p
            Case 17
                Enabled(ax) = p <> 0
            Case 18
                Enabled(ax) = False
            Case 21
                Commander = p <> 0
            Case 22
                Resolution(ax) = p <> 0
            Case 23
                Shutter = p
                MovingUntil = DateTime.Now.AddMilliseconds(300)
            Case 36
                ' graduate: runs the axis over its scale and stops at the end
                Position(ax) = 1000
            Case 59
                Address = CByte(p And 255)
            Case Is > 65
                Refused = True
        End Select
        Position(ax) = Math.Max(-32768, Math.Min(32767, Position(ax)))
    End Sub

    ' The open-loop command drives the motor: the period (variable 12) shrinks as it grows. An
    ' application 2.4 board times the shutter's edge instead: variable 12 is the travel time in
    ' 0.1 ms, 13 in ms, and the shutter moves for that time.
    Sub StartMotion(ByVal value As Integer)
        If value = 0 Then
            Vars(12) = 0
        ElseIf App(0) = 2 And App(1) = 4 Then
            Dim ms As Integer = Math.Min(3000000 \ Math.Abs(value), 3276)
            Vars(12) = ms * 10
            Vars(13) = ms
            Shutter = If(value > 0, 1, 0)
            MovingUntil = DateTime.Now.AddMilliseconds(ms)
        Else
            Vars(12) = Math.Min(40000 \ Math.Abs(value), 32767)
        End If
    End Sub

    Sub Extended(ByVal data() As Byte)
        If data.Length < 2 Then Return
        Select Case data(1)
            Case &H40
                Serial = data(2) Or (CUInt(data(3)) << 8) Or (CUInt(data(4)) << 16) Or (CUInt(data(5)) << 24)
            Case &H43
                Dim v As Integer = data(3) Or (CInt(data(4)) << 8)
                If v > 32767 Then v -= 65536
                Vars(data(2)) = v
            Case &H44
                Floats(data(2)) = BitConverter.ToSingle(data, 3)
            Case &H42, &H45
            Case Else
                Refused = True
        End Select
    End Sub

    Sub BootMessage(ByVal msg() As Byte)
        Select Case msg(0)
            Case &H78
                BootEcho = msg
                BootStatus = New Byte() {&H23, &H45, &H45}
                CrcSent = False
            Case &H23
                ImageSize = (CInt(msg(1)) << 24) Or (CInt(msg(2)) << 16) Or (CInt(msg(3)) << 8) Or msg(4)
                ReDim Image(ImageSize + 255)
                BootStatus = New Byte() {&H34, msg(3), msg(4)}
            Case &H45
                Dim sum As Integer = 0
                Dim offset As Integer = ((CInt(msg(3)) << 8) Or msg(4)) * (msg.Length - 5)
                For i As Integer = 5 To msg.Length - 1
                    sum = (sum + msg(i)) And 255
                    If offset + i - 5 < Image.Length Then Image(offset + i - 5) = msg(i)
                Next
                BootStatus = New Byte() {&H45, 0, CByte(sum)}
            Case &H67
                If CrcSent And msg(3) = 0 And msg(4) = 0 Then
                    LastCommand = New Byte() {0, 0, 0, 0, 0, 0}
                    Return
                End If
                Dim crc As Integer = &HFFFF
                For i As Integer = 0 To ImageSize - 1
                    crc = crc Xor Image(i)
                    For j As Integer = 0 To 7
                        crc = If((crc And 1) <> 0, (crc >> 1) Xor &HA001, crc >> 1)
                    Next
                Next
                BootStatus = New Byte() {&H67, CByte(crc >> 8), CByte(crc And 255)}
                CrcSent = True
        End Select
    End Sub

    ' Shutter and motor status: &H10 calibrated, &H1 position known, &H2 moving, &H20 closed.
    Function Status() As Byte
        Dim s As Integer = If(Calibrated, &H10, 0)
        If DateTime.Now < MovingUntil Then
            s = s Or 2
        ElseIf Shutter >= 0 Then
            s = s Or 1
        End If
        If Shutter = 0 Then s = s Or &H20
        Return CByte(s)
    End Function

    Sub Put16(ByVal r() As Byte, ByVal i As Integer, ByVal v As Integer)
        r(i) = CByte((v >> 8) And 255)
        r(i + 1) = CByte(v And 255)
    End Sub

    ' The reply to the last command, built from the present state: code, axis, status or
    ' open-loop command, position, control flags; then the values the command asked for.
    Function BuildReply() As Byte()
        Dim r(15) As Byte
        If LastCommand(0) = &HF9 Then
            If LastCommand(1) = 6 And BootEcho IsNot Nothing Then Return New Byte() {BootEcho(0), BootEcho(1), BootEcho(2), 0, BootEcho(2), BootEcho(1)}
            Return BootStatus
        End If
        Dim ax As Integer = Math.Min(CInt(LastCommand(1)), 1)
        If LastCommand(0) = 248 Then ax = 0
        r(0) = If(Refused, &HFF, LastCommand(0))
        r(1) = LastCommand(1)
        ' Bytes 2-3 carry the open-loop command or the position, byte 4 the ADC (variable 4 in 8
        ' bits); a shutter board (application 2.4) reports its status at byte 2 instead.
        If OpenLoop Then
            Put16(r, 2, Command(ax))
        ElseIf App(0) = 2 And App(1) = 4 Then
            r(2) = Status()
        Else
            Put16(r, 2, Position(ax))
        End If
        r(4) = CByte((Vars(4) >> 2) And 255)
        r(5) = CByte(If(Commander, 1, 0) Or If(Resolution(ax), 4, 0) Or If(Enabled(0), 2, 0) Or If(Enabled(1), &H20, 0))
        If LastCommand(0) = 19 Then
            Array.Copy(Version, 0, r, 6, 4)
            Put16(r, 10, CInt(Serial >> 16))
            Put16(r, 12, CInt(Serial And &HFFFF))
            r(14) = App(0)
            r(15) = App(1)
        ElseIf LastCommand(0) = 248 And LastCommand(1) = &H42 Then
            For i As Integer = 2 To Math.Min(LastCommand.Length - 1, 6)
                Dim v As Integer = 0
                Vars.TryGetValue(LastCommand(i), v)
                Put16(r, 6 + (i - 2) * 2, v)
            Next
        ElseIf LastCommand(0) = 248 And LastCommand(1) = &H45 Then
            Dim f As Single = 0
            Floats.TryGetValue(LastCommand(2), f)
            Dim b() As Byte = BitConverter.GetBytes(f)
            r(6) = b(1)
            r(7) = b(0)
            r(8) = b(3)
            r(9) = b(2)
        End If
        Return r
    End Function

End Module
