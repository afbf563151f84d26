' Stand-in for the Obrivo controller (no hardware here). It speaks the controller side of the
' protocol in src/AbstraktKommunikation.vb over the HID framing of src/ObrivoUSBPort.vb: every
' report is 65 bytes, byte 0 the report id (0), byte 1 one protocol byte, the rest 0.
' Usage: mono ObrivoDevice.exe <device end of the pty pair> [<inputs file>]
' The inputs file (argument, else env OBRIVO_INPUTS, else obrivo-inputs.txt in the temp folder) is
' re-read on each request that needs it:
'   DIN=0000 0000 0000 0101   (left = DIN 16 ... right = DIN 1)
'   AIN=0 128 255 17          (AIN 1..4, 0..255)
'   TIMER=1500                (result of the timer / counter commands A9..AC)
'   AINFEHLER=1               (a read of AIN 1 ends with 15 instead of 05, a failed read)
' Each change of the outputs and the position is printed as one line:
'   DOUT=0000000000000001  (left = DOUT 16 ... right = DOUT 1)
'   AOUT=0 0 0 0           (AOUT 1..4)
'   X=1300 Y=880
'   KREIS=18 3             (circle: CodeID and DriveID of its frame; 27 2 = left turn)

Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading

Module Program
    Const ReportLength As Integer = 65
    Const FrameTimeout As Integer = 3000 ' silence inside a frame: back to idle
    Const VersionHigh As Byte = 1, VersionLow As Byte = 1 ' firmware 1.01

    Class AbortFrame
        Inherits Exception
    End Class

    Private received As New BlockingCollection(Of Byte)
    Private output As FileStream
    Private inputsPath As String

    Private ramLost As Boolean = True
    Private doutHigh, doutLowWire As Byte
    Private aout(3) As Byte
    Private x, y As Integer
    Private din As Integer
    Private ain(3) As Byte
    Private timerValue As Integer
    Private ainError As Integer

    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: ObrivoDevice.exe <device> [<inputs file>]")
            Return 2
        End If
        If args.Length > 1 Then
            inputsPath = args(1)
        Else
            inputsPath = Environment.GetEnvironmentVariable("OBRIVO_INPUTS")
            If String.IsNullOrEmpty(inputsPath) Then inputsPath = Path.Combine(Path.GetTempPath(), "obrivo-inputs.txt")
        End If
        Dim input As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1, False)
        output = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1, False)
        Dim reader As New Thread(Sub() ReadReports(input))
        reader.IsBackground = True
        reader.Start()

        PrintOutputs(True, True)
        PrintPosition()
        Do
            Dim command As Byte
            Try
                command = received.Take()
            Catch ex As InvalidOperationException
                Return 0 ' the link is gone
            End Try
            Try
                Handle(command)
            Catch ex As AbortFrame
            End Try
        Loop
    End Function

    ' Collects whole reports (a read may return part of one) and queues their protocol byte.
    Sub ReadReports(input As FileStream)
        Dim report(ReportLength - 1) As Byte
        Try
            Do
                Dim n As Integer = 0
                Do While n < ReportLength
                    Dim got As Integer = input.Read(report, n, ReportLength - n)
                    If got <= 0 Then Exit Do
                    n += got
                Loop
                If n < ReportLength Then Exit Do
                received.Add(report(1))
            Loop
        Catch ex As IOException
        End Try
        received.CompleteAdding()
    End Sub

    Sub Handle(command As Byte)
        Select Case command
            Case &H11 ' handshake; after power-up tell the PC that the RAM (limits, position, ramp) is lost
                If ramLost Then
                    Send(&H1B, 1, 5)
                    ramLost = False
                Else
                    Send(6, 5)
                End If
            Case &HDF ' version
                Send(6) : Expect(&H16) : Send(VersionHigh, VersionLow) : Expect(6) : Send(5)
            Case &HA0 ' analog input
                Send(&H16)
                Dim channel As Byte = NextByte()
                ReadInputs()
                Send(ain(channel And 3)) : Expect(6) : Send(If((channel And 3) + 1 = ainError, CByte(&H15), CByte(5)))
            Case &HA1 ' digital inputs
                Expect(&H16)
                ReadInputs()
                Send(CByte(din >> 8), CByte(din And &HFF)) : Expect(6) : Send(5)
            Case &HA2 ' analog output
                Send(&H16)
                Dim channel As Byte = NextByte(), value As Byte = NextByte()
                Send(6, 5)
                Dim changed As Boolean = aout(channel And 3) <> value
                aout(channel And 3) = value
                PrintOutputs(False, changed)
            Case &HA3 ' digital outputs: DOUT 16..9, then DOUT 1..8 (bit 7 = DOUT 1)
                Send(&H16)
                Dim high As Byte = NextByte(), lowWire As Byte = NextByte()
                Send(6, 5)
                Dim changed As Boolean = high <> doutHigh Or lowWire <> doutLowWire
                doutHigh = high : doutLowWire = lowWire
                PrintOutputs(changed, False)
            Case &HA9 To &HAC ' timer / gated timer / period / edge counter
                Send(&H16)
                For i As Integer = 1 To 4 : NextByte() : Next
                Send(6)
                ReadInputs()
                Send(2) : Expect(6)
                Send(CByte((timerValue >> 16) And &HFF), CByte((timerValue >> 8) And &HFF), CByte(timerValue And &HFF), 5)
            Case &HE0 ' straight line: Cmd FgMot smot StartSp[2] MaxV[2] AbsMotor tLength[3] lMot[3]
                Send(&H16)
                Dim frame() As Byte = NextBytes(14)
                Send(6)
                Dim leading As Integer = Get24(frame, 8), other As Integer = Get24(frame, 11)
                Dim dx As Integer = If(frame(0) = 9, leading, other), dy As Integer = If(frame(0) = 9, other, leading)
                If (frame(7) And 1) <> 0 Then dx = -dx
                If (frame(7) And 2) <> 0 Then dy = -dy
                MoveTo(x + dx, y + dy)
                SendPosition()
            Case &HE1 ' circle: 25 bytes; the position stays where it is
                Send(&H16)
                Dim frame() As Byte = NextBytes(25)
                Send(6)
                Console.WriteLine("KREIS=" & frame(0) & " " & frame(1))
                Console.Out.Flush()
                SendPosition()
            Case &HE5, &HE6 ' home X / Y (one byte speed)
                Send(&H16)
                NextByte()
                Send(6)
                If command = &HE5 Then MoveTo(0, y) Else MoveTo(x, 0)
                SendPosition()
            Case &HE7 ' set position
                Send(&H16)
                Dim frame() As Byte = NextBytes(6)
                Send(6, 5)
                MoveTo(Get24(frame, 0), Get24(frame, 3))
            Case &HE8 ' set limits: X[3] Y[3], read and not kept
                Send(&H16)
                NextBytes(6)
                Send(6, 5)
            Case &HE9 ' ramp: one byte, read and not kept
                Send(&H16)
                NextByte()
                Send(6, 5)
            Case Else ' 1B (cancel) and unknown bytes in idle: nothing to do
        End Select
    End Sub

    ' Report of the position after a move: 20, then X[3] Y[3] status once the PC asks with 16.
    Sub SendPosition()
        Send(&H20) : Expect(&H16)
        Send(CByte((x >> 16) And &HFF), CByte((x >> 8) And &HFF), CByte(x And &HFF),
             CByte((y >> 16) And &HFF), CByte((y >> 8) And &HFF), CByte(y And &HFF), 0)
        Expect(6) : Send(5)
    End Sub

    Sub MoveTo(newX As Integer, newY As Integer)
        newX = newX And &HFFFFFF : newY = newY And &HFFFFFF
        If newX = x And newY = y Then Return
        x = newX : y = newY
        PrintPosition()
    End Sub

    Function Get24(frame() As Byte, start As Integer) As Integer
        Return (CInt(frame(start)) << 16) Or (CInt(frame(start + 1)) << 8) Or frame(start + 2)
    End Function

    Sub PrintOutputs(digital As Boolean, analog As Boolean)
        If digital Then
            Dim pins As New Text.StringBuilder
            For n As Integer = 16 To 1 Step -1
                Dim bit As Boolean = If(n >= 9, (doutHigh >> (n - 9)) And 1, (doutLowWire >> (8 - n)) And 1) = 1
                pins.Append(If(bit, "1"c, "0"c))
            Next
            Console.WriteLine("DOUT=" & pins.ToString())
        End If
        If analog Then Console.WriteLine("AOUT=" & String.Join(" ", aout))
        Console.Out.Flush()
    End Sub

    Sub PrintPosition()
        Console.WriteLine("X=" & x & " Y=" & y)
        Console.Out.Flush()
    End Sub

    ' Lines KEY=value; a key that is missing or unreadable gives 0.
    Sub ReadInputs()
        din = 0 : Array.Clear(ain, 0, 4) : timerValue = 0 : ainError = 0
        If Not File.Exists(inputsPath) Then Return
        For Each line As String In File.ReadAllLines(inputsPath)
            Dim hash As Integer = line.IndexOf("#"c)
            If hash >= 0 Then line = line.Substring(0, hash)
            Dim eq As Integer = line.IndexOf("="c)
            If eq < 0 Then Continue For
            Dim key As String = line.Substring(0, eq).Trim().ToUpperInvariant()
            Dim value As String = line.Substring(eq + 1).Trim()
            Try
                Select Case key
                    Case "DIN"
                        din = Convert.ToInt32(value.Replace(" ", ""), 2) And &HFFFF
                    Case "AIN"
                        Dim values() As String = value.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                        For i As Integer = 0 To Math.Min(values.Length, 4) - 1
                            ain(i) = CByte(Integer.Parse(values(i)) And &HFF)
                        Next
                    Case "TIMER"
                        timerValue = Integer.Parse(value) And &HFFFFFF
                    Case "AINFEHLER"
                        ainError = Integer.Parse(value)
                End Select
            Catch ex As FormatException
                Console.Error.WriteLine("inputs: cannot read " & line)
            End Try
        Next
    End Sub

    Sub Send(ParamArray codes() As Byte)
        For Each code As Byte In codes
            Dim report(ReportLength - 1) As Byte
            report(1) = code
            output.Write(report, 0, ReportLength)
            output.Flush()
        Next
    End Sub

    Function NextByte() As Byte
        Dim code As Byte
        If Not received.TryTake(code, FrameTimeout) Then Throw New AbortFrame()
        Return code
    End Function

    Function NextBytes(count As Integer) As Byte()
        Dim frame(count - 1) As Byte
        For i As Integer = 0 To count - 1 : frame(i) = NextByte() : Next
        Return frame
    End Function

    ' Any other byte (e.g. 1B, cancel) ends the exchange without an answer.
    Sub Expect(code As Byte)
        If NextByte() <> code Then Throw New AbortFrame()
    End Sub
End Module
