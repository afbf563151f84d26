''' <summary>
''' Drives an obrivo controller through single-byte exchanges and builds the program's device
''' functions on them: digital and analog I/O, homing, straight and circular moves, ramp tables and
''' error texts. Subclasses supply only the transport. Most exchanges send a command byte, expect
''' SYN, send a payload, then expect ACK and ENQ, and report 2 for a wrong reply. Shared state links
''' the methods. OnlineModus -1 enables device traffic, and DOUTLow/High and DINLow/High mirror the
''' I/O bytes. IstSchritteX/Y hold the position that HandleStep receives after each move.
''' CalcKosyRampSteps must build KommunikationsParameter.Rampe before SetRampe, InitObrivo2 or
''' Gerade read it.
''' </summary>
Public MustInherit Class AbstraktKommunikation
#Region "Kommunikation mit obrivo"

    ''' <summary>
    ''' Transport primitives that each subclass supplies. The protocol routines below are built from
    ''' SendByte and WaitByte alone. They treat a nonzero ErrorCode from WaitByte as the end of the
    ''' exchange and pass it back unchanged. HandleStep is the one caller of WaitResponse, and
    ''' InitObrivo2 the one caller of ClearSerInBuffer.
    ''' </summary>
    Public MustOverride Sub WaitResponse(ByRef Code As Short)
    Public MustOverride Sub ClearSerInBuffer()
    Public MustOverride Sub WaitByte(ByRef Code As Short, ByRef ErrorCode As Short)
    Public MustOverride Sub SendByte(ByVal Code As Short)
    Public MustOverride Sub OpenObrivoCom()
    Public MustOverride Sub CloseObrivoCom()

    ''' <summary>
    ''' Empty default that a subclass can override to react to a device-change window message;
    ''' nothing in this class calls it.
    ''' </summary>
    Public Overridable Sub OnDeviceChange(ByVal m As System.Windows.Forms.Message)
    End Sub

#End Region

    ''' <summary>
    ''' Builds the 1024-entry base ramp table. For index i from 1 to 1000, the step is 25000 \
    ''' (1000000 \ (10*i)), reduced by one, bounded with MaxLong(0, …) and MinLong(255, …), and
    ''' stored plus one. Entries above 1000 repeat the step of entry 1000, and entry 0 stores 1.
    ''' Total is the running sum of the stored steps. Rampe is sized by the ReDim here, so this must
    ''' run before CalcNewRampSteps or CalcSpeed read it.
    ''' </summary>
    Public Sub CalcKosyRampSteps()
        'kosyRampe alle Positionswerte müssen gerade sein sonst kommt die Verrundung der ints durcheinander
        Dim Zaehler As Integer
        Dim Zaehler2 As Integer
        Dim Step_Renamed As Integer

        Dim StepTime As Integer

        ' ReDim throws away the previous table, so a ramp applied by CalcNewRampSteps is back at
        ' the base values until SetRampe runs again.
        ReDim KommunikationsParameter.Rampe(1023)
        ' Zaehler runs ahead of the loop index by 10 per pass, so at index i it equals 10*i; the
        ' first division therefore sees 10, never 0.
        Zaehler = 0
        For Zaehler2 = 0 To 1023

            If Zaehler2 = 0 Then
                Step_Renamed = 0
            Else
                ' Indices 1001..1023 skip this block and keep Step_Renamed from index 1000.
                ' Example for index 250: Zaehler 2500, StepTime 1000000 \ 2500 = 400 µs, Step
                ' 25000 \ 400 = 62. For index 1000: StepTime 100, Step 250.
                If Zaehler2 <= 1000 Then
                    'StepTime immer in us
                    StepTime = 1000000 \ Zaehler
                    'StepSimulTime in 0.1 ms
                    Step_Renamed = 25000 \ StepTime 'eigentlich 20000
                    ' The one taken off here is added back when the entry is stored, so the stored
                    ' step is never below the value this line leaves plus one.
                    Step_Renamed = MinLong(255, MaxLong(0, Step_Renamed - 1))
                End If
            End If
            KommunikationsParameter.Rampe(Zaehler2).Step_Renamed = Step_Renamed + 1

            If Zaehler2 = 0 Then
                KommunikationsParameter.Rampe(Zaehler2).Total = 1
            Else
                ' Because Total is cumulative, Total(b) - Total(a) is the sum of the steps a+1..b;
                ' CalcSpeed uses exactly that difference as the distance a ramp from a to b needs.
                KommunikationsParameter.Rampe(Zaehler2).Total = KommunikationsParameter.Rampe(Zaehler2 - 1).Total + KommunikationsParameter.Rampe(Zaehler2).Step_Renamed
            End If

            Zaehler = Zaehler + 10
        Next
    End Sub

    ''' <summary>
    ''' Maps Flag 0..7 to a ramp byte, rescales the local table to it and sends the byte to the
    ''' device. Flags outside 0..7 give RampWert 0. ErrorCode ends as 0 only when the device answers
    ''' SYN, ACK and ENQ in that order. A wrong reply gives 2, and a WaitByte failure keeps
    ''' WaitByte's code.
    ''' </summary>
    Public Sub SetRampe(ByVal Flag As Short, ByRef ErrorCode As Short)

        Dim RetCode As Short
        Dim RampWert As Short

        ErrorCode = 0
        ' Bis wohin hochfahren ?
        Select Case Flag
            ' Each flag clears one more low bit, from &HFF for 0 to &H80 for 7. As a result, 256 -
            ' RampWert doubles per flag: 1, 2, 4, 8, 16, 32, 64 and 128.
            Case 0
                RampWert = &HFFS
            Case 1
                RampWert = &HFES
            Case 2
                RampWert = &HFCS
            Case 3
                RampWert = &HF8S
            Case 4
                RampWert = &HF0S
            Case 5
                RampWert = &HE0S
            Case 6
                RampWert = &HC0S
            Case 7
                RampWert = &H80S
            Case Else
                RampWert = 0
        End Select

        ' The local table is rescaled before any byte goes out, so it changes even when the device
        ' then refuses the command.
        CalcNewRampSteps(RampWert)

        ' The exchange is MoveSendRamp, device SYN, RampWert, device ACK, device ENQ. SetDOUT,
        ' SetAOUT, SendLimiten and SendKoordinaten use the same three-reply pattern with other
        ' payloads.
        SendByte(MoveSendRamp)
        WaitByte(RetCode, ErrorCode)

        If ErrorCode = 0 Then

            If RetCode = SYN Then
                SendByte(RampWert)
                WaitByte(RetCode, ErrorCode)

                If ErrorCode = 0 Then

                    If RetCode = ACK Then

                        WaitByte(RetCode, ErrorCode)

                        If ErrorCode = 0 Then
                            If RetCode <> ENQ Then
                                ErrorCode = 2S
                            End If
                        End If

                    Else
                        ErrorCode = 2S
                    End If

                End If
            Else
                ErrorCode = 2S
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes every Total from the base steps, each integer-divided by 256 - RampWert and
    ''' raised by one. Step_Renamed itself stays untouched, so repeated calls all start from the
    ''' values CalcKosyRampSteps left. Example: base step 250 with &amp;HFC gives Diff 4 and Schritt
    ''' 250 \ 4 + 1 = 63; with &amp;HFF, Diff is 1 and Schritt 251.
    ''' </summary>
    Protected Sub CalcNewRampSteps(ByVal RampWert As Short)
        Dim Zaehler As Integer
        Dim Schritt As Integer
        Dim Diff As Integer
        ' Diff runs from 1 for &HFF up to 256 for RampWert 0, the two ends of what SetRampe passes
        ' in.
        Diff = 256 - RampWert

        For Zaehler = 0 To 1023
            Schritt = KommunikationsParameter.Rampe(Zaehler).Step_Renamed \ Diff + 1

            If Zaehler = 0 Then
                KommunikationsParameter.Rampe(Zaehler).Total = Schritt
            Else
                KommunikationsParameter.Rampe(Zaehler).Total = KommunikationsParameter.Rampe(Zaehler - 1).Total + Schritt
            End If

        Next
    End Sub

    ''' <summary>
    ''' Lowers EIndex until accelerating from ramp index SIndex to EIndex covers at most MaxStep
    ''' half-steps, measured as Rampe(EIndex).Total - Rampe(SIndex).Total. If the first span already
    ''' fits, EIndex stays as passed. If even SIndex+1 is too far, EIndex ends equal to SIndex.
    ''' SIndex is only read. Gerade passes half the longer travel, so the ramp-up uses at most half
    ''' the move.
    ''' </summary>
    Public Sub CalcSpeed(ByRef SIndex As Short, ByRef EIndex As Short, ByVal MaxStep As Integer)
        'MaxStep in Halbschritten

        Dim NoneFits As Boolean
        Dim Step_Renamed As Integer

        Step_Renamed = (KommunikationsParameter.Rampe(EIndex).Total - KommunikationsParameter.Rampe(SIndex).Total)

        ' Example: Total(50) 100 and Total(60) 400 with MaxStep 250 give 300 > 250. EIndex then
        ' steps down from 59 until the difference is 250 or less, or until it reaches 50.
        If Step_Renamed > MaxStep Then
            NoneFits = True
            EIndex = EIndex - 1S
            While EIndex > SIndex
                Step_Renamed = (KommunikationsParameter.Rampe(EIndex).Total - KommunikationsParameter.Rampe(SIndex).Total)
                If Step_Renamed <= MaxStep Then
                    NoneFits = False
                    Exit While
                End If
                EIndex = EIndex - 1S
            End While
            If NoneFits = True Then
                EIndex = SIndex
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills Befehle, the keyword table of the command interpreter. Slots 0..22 get a code and an
    ''' upper-case keyword. Keywords that take parameters end in a space, while SONST, WEITER,
    ''' ENDLOS, WIEDERHOLE and SMOT_KREIS do not.
    ''' </summary>
    Public Sub InitBefNames()
        'Obrivo's Interpreter
        Dim Zaehler As Short

        ' ReDim drops earlier entries and gives every slot up to MaxBefehl CodeNOP first. Slots
        ' 0..22 are written afterwards, so MaxBefehl must be at least 22.
        ReDim Befehle(MaxBefehl)
        For Zaehler = 0S To MaxBefehl
            Befehle(Zaehler).Code_Renamed = CodeNOP
        Next

        Befehle(0S).Code_Renamed = CodeSchalteAusgang
        Befehle(0S).name = "DIGITALAUSGANG "
        Befehle(1S).Code_Renamed = CodeSchalteAusgaenge
        Befehle(1S).name = "DIGITALAUSGÄNGE "
        Befehle(2S).Code_Renamed = CodeWarteEingang
        Befehle(2S).name = "BEENDE PAUSE "
        Befehle(3S).Code_Renamed = CodeWarteEingaenge
        Befehle(3S).name = "PAUSE BIS DIGITALEINGÄNGE "
        Befehle(4S).Code_Renamed = CodePause
        Befehle(4S).name = "WARTE "
        Befehle(5S).Code_Renamed = CodeSetzeAnalogAus
        Befehle(5S).name = "ANALOGAUSGANG "
        Befehle(6S).Code_Renamed = CodeWiederholeVon
        Befehle(6S).name = "WIEDERHOLE VON "
        Befehle(7S).Code_Renamed = CodeWiederHole
        Befehle(7S).name = "WIEDERHOLE"
        Befehle(8S).Code_Renamed = CodeWiederholeBis
        Befehle(8S).name = "BIS DIGITALEINGANG "
        Befehle(9S).Code_Renamed = CodeWiederholeSolange
        Befehle(9S).name = "SOLANGE DIGITALEINGANG "
        Befehle(10S).Code_Renamed = CodeWiederholeEndlos
        Befehle(10S).name = "ENDLOS"
        Befehle(11S).Code_Renamed = CodeSpringeZu
        Befehle(11S).name = "SPRINGE ZU "
        Befehle(12S).Code_Renamed = CodeSMot
        Befehle(12S).name = "SMOT "
        Befehle(13S).Code_Renamed = CodeSMotDrehen
        Befehle(13S).name = "SMOT_DREHEN "
        Befehle(14S).Code_Renamed = CodeSMotGerade
        Befehle(14S).name = "SMOT_GERADE "
        Befehle(15S).Code_Renamed = CodeSMotKreis
        Befehle(15S).name = "SMOT_KREIS"
        Befehle(16S).Code_Renamed = CodeWennEingang
        Befehle(16S).name = "WENN DIGITALEINGANG "
        Befehle(17S).Code_Renamed = CodeWennEingaenge
        Befehle(17S).name = "WENN DIGITALEINGÄNGE "
        Befehle(18S).Code_Renamed = CodeSonst
        Befehle(18S).name = "SONST"
        Befehle(19S).Code_Renamed = CodeWeiter
        Befehle(19S).name = "WEITER"
        Befehle(20S).Code_Renamed = CodeWiederholeBisEingaenge
        Befehle(20S).name = "BIS DIGITALEINGÄNGE "
        Befehle(21S).Code_Renamed = CodeWiederholeSolangeEingaenge
        Befehle(21S).name = "SOLANGE DIGITALEINGÄNGE "
        ' Slots 8 and 22 carry the same code, so BIS and BIS DIGITALEINGANG both name one command.
        Befehle(22S).Code_Renamed = CodeWiederholeBis 'muss gleich BIS DIGITALEINGANG sein
        Befehle(22S).name = "BIS "
    End Sub

    ''' <summary>
    ''' Runs one text command. A call made while ObrivoBusy is set does nothing and reports nothing.
    ''' The checks expect "," as a separate token: "SMOT 1, ABSOLUT, 12.5, 100" must give Par 1 ,
    ''' ABSOLUT , 12.5 , 100 and ParCnt 7. ErrorCode 3 marks a bad value, 4 a missing "," or
    ''' keyword, 5 too few and 6 too many parameters, 15 a failed InitObrivo2 and 21 no COM port. Any
    ''' nonzero code goes to ShowError.
    ''' </summary>
    Public Sub DirektInterpreter(ByRef Text As String)
        Dim ErrorCode As Short
        Dim Sprungmarke As String
        Dim Befehl As String
        Dim X As Integer
        Dim Y As Integer
        Dim Femt As Short
        Dim ASpeed As Short
        Dim Zaehler As Short
        Dim i As Short
        Dim Par() As String
        Dim ParCnt As Short
        Dim Bef As Short
        Dim AbsMod As Boolean
        Dim Wert As Double
        Dim TempStr As String

        Sprungmarke = ""
        Befehl = ""
        ' ObrivoStop is cleared even when the call is refused because ObrivoBusy is already set.
        ObrivoStop = False

        If Not ObrivoBusy Then
            ' The flag and status display cover the whole command and are reset after the Select,
            ' whichever branch ran; a second call while a move is running is refused.
            ObrivoBusy = True
            PrintStatus(ObrivoEin)

            If ComPortOK Then

                ' The handshake runs before every command. With OnlineModus other than -1,
                ' InitObrivo2 returns True without any device traffic, and the move commands take
                ' Gerade's offline path.
                If InitObrivo2() Then
                    ReDim Par(10)
                    ' UCase makes the keyword tests below, such as ABSOLUT, RELATIV, VW or AUS,
                    ' independent of how the user typed them.
                    TempStr = UCase(NormZeile(Text))
                    ZeileZerlegen(TempStr, Sprungmarke, Befehl, Par, ParCnt)
                    ' A code with no Case here leaves ErrorCode at 0, so such a command runs
                    ' nothing and reports nothing.
                    Select Case GetBefCode(UCase(Befehl))
                        'DOUTLow
                        Case CodeSchalteAusgang
                            ' DIGITALAUSGANG n , v needs three tokens, and v must be exactly "1"
                            ' or "0". Outputs 1..8 use DOUTLow bit index n-1, and outputs 9..16
                            ' use DOUTHigh bit index n-9. Example: "12 , 1" ORs Power2(3) into
                            ' DOUTHigh, then SetDOUT sends both bytes and ShowDOUT updates the
                            ' display.
                            If ParCnt = 3S Then
                                If CheckUnsignedInt(Par(0S)) Then
                                    Zaehler = Val(Par(0S))
                                    If Zaehler > 0S And Zaehler < 17S Then

                                        If Par(1S) = "," Then
                                            If Par(2S) = "1" Or Par(2S) = "0" Then
                                                If Zaehler < 9S Then
                                                    Zaehler = Zaehler - 1S
                                                    If Par(2S) = "1" Then
                                                        DOUTLow = DOUTLow Or Power2(Zaehler)
                                                    Else
                                                        ' 255 - Power2(k) masks out only bit index k, so the
                                                        ' other seven outputs of this byte keep their state.
                                                        DOUTLow = DOUTLow And (255S - Power2(Zaehler))
                                                    End If
                                                Else
                                                    Zaehler = Zaehler - 9S
                                                    If Par(2S) = "1" Then
                                                        DOUTHigh = DOUTHigh Or Power2(Zaehler)
                                                    Else
                                                        DOUTHigh = DOUTHigh And (255S - Power2(Zaehler))
                                                    End If
                                                End If
                                                SetDOUT(ErrorCode)
                                                ShowDOUT()
                                            Else
                                                ErrorCode = 3S
                                            End If
                                        Else
                                            ErrorCode = 4S
                                        End If
                                    Else
                                        ErrorCode = 3S
                                    End If
                                Else
                                    ErrorCode = 3S
                                End If
                            Else
                                ErrorCode = 5S
                            End If
                            '--------------------------------------------------
                            'DOUT
                        Case CodeSchalteAusgaenge
                            ' DIGITALAUSGÄNGE takes a 16-character mask that may arrive split into
                            ' several tokens; all tokens are joined into Par(0) before the mask is
                            ' checked.
                            If ParCnt > 0S Then
                                For i = 1S To ParCnt - 1S
                                    Par(0S) = Par(0S) & Par(i)
                                Next i

                                If CheckMask16(Par(0S)) = -1 Then
                                    NormBitMask16(Par(0S))

                                    ' Mask character 1 drives DOUTHigh bit index 7 (output 16),
                                    ' down to character 8 for bit index 0 (output 9). Characters
                                    ' 9..16 do the same for DOUTLow, outputs 8 down to 1. A
                                    ' character other than 0 or 1 leaves that output as it was.
                                    For i = 1S To 8S
                                        Zaehler = 8S - i
                                        Select Case Mid(Par(0S), i, 1S)
                                            Case "0"
                                                DOUTHigh = DOUTHigh And (255S - Power2(Zaehler))
                                            Case "1"
                                                DOUTHigh = DOUTHigh Or Power2(Zaehler)
                                        End Select
                                    Next
                                    For i = 9S To 16S
                                        Zaehler = 16S - i
                                        Select Case Mid(Par(0S), i, 1S)
                                            Case "0"
                                                DOUTLow = DOUTLow And (255S - Power2(Zaehler))
                                            Case "1"
                                                DOUTLow = DOUTLow Or Power2(Zaehler)
                                        End Select
                                    Next
                                    SetDOUT(ErrorCode)
                                    ShowDOUT()
                                Else
                                    ErrorCode = 3S
                                End If
                            Else
                                ErrorCode = 5S
                            End If
                            '--------------------------------------------------
                            'AOUT
                        Case CodeSetzeAnalogAus
                            ' ANALOGAUSGANG n , v: channel n 1..4 goes to the device as 0..3, and
                            ' v must lie in 0..255.
                            If ParCnt = 3S Then
                                If CheckUnsignedInt(Par(0S)) Then
                                    Zaehler = Val(Par(0S))
                                    If Zaehler > 0S And Zaehler < 5S Then

                                        If Par(1S) = "," Then
                                            If CheckUnsignedInt(Par(2S)) Then
                                                i = Val(Par(2S))
                                                If i >= 0S And i <= 255S Then
                                                    SetAOUT(Zaehler - 1S, i, ErrorCode)
                                                Else
                                                    ErrorCode = 3S
                                                End If
                                            Else
                                                ErrorCode = 3S
                                            End If
                                        Else
                                            ErrorCode = 4S
                                        End If
                                    Else
                                        ErrorCode = 3S
                                    End If
                                Else
                                    ErrorCode = 3S
                                End If
                            Else
                                ErrorCode = 5S
                            End If
                            '--------------------------------------------------
                            'HOMEM1
                        Case CodeXHome
                            ' Homing on either axis uses FGMax1Achs as the speed byte.
                            XHome(FGMax1Achs, ErrorCode)
                            '--------------------------------------------------
                            'HOMEM2
                        Case CodeYHome
                            YHome(FGMax1Achs, ErrorCode)
                            '--------------------------------------------------
                            'LINEAR
                        Case CodeGerade
                            ' LINEAR is a relative move on both axes (Motor 3) at speed 1. X and Y
                            ' are read with Val from the first two tokens, and Val turns a
                            ' non-numeric token such as "," into 0.
                            X = Val(Par(0S))
                            Y = Val(Par(1S))
                            Gerade(0S, 3S, X, Y, 1S, ErrorCode)
                            '--------------------------------------------------
                            'SMOT
                        Case CodeSMot
                            ' SMOT axis , ABSOLUT|RELATIV , distance , speed needs exactly seven
                            ' tokens, the three commas included. The distance is given in axis
                            ' units and is converted to steps below.
                            If ParCnt < 7S Then
                                ErrorCode = 5S
                            Else
                                If ParCnt > 7S Then
                                    ErrorCode = 6S
                                Else

                                    If CheckUnsignedInt(Par(0S)) Then
                                        Femt = Val(Par(0S))

                                        If Femt < 1S Or Femt > 2S Then
                                            ErrorCode = 3S
                                        Else

                                            If Par(1S) = "," Then
                                                If Par(2S) = "ABSOLUT" Then
                                                    AbsMod = True
                                                ElseIf Par(2S) = "RELATIV" Then
                                                    AbsMod = False
                                                Else
                                                    ErrorCode = 4S
                                                End If

                                                If ErrorCode = 0S Then

                                                    If Par(3S) = "," Then
                                                        If CheckSignedFloat(Par(4S)) Then
                                                            Wert = Val(Par(4S))

                                                            If Femt = 1S Then
                                                                ' Int(x + 0.5) rounds to the nearest step, halves
                                                                ' upward. For example, 12.5 with AchsFaktorX 0.05
                                                                ' gives 250, and -0.03 with AchsFaktorX 0.02 gives
                                                                ' Int(-1.5 + 0.5) = -1.
                                                                X = Int(Wert / AchsFaktorX + 0.5)
                                                            Else
                                                                Y = Int(Wert / AchsFaktorY + 0.5)
                                                            End If

                                                            If Par(5S) = "," Then
                                                                If CheckUnsignedInt(Par(6S)) Then
                                                                    ASpeed = Val(Par(6S))

                                                                    ' Speeds 1..1000 pass here; Gerade then bounds them
                                                                    ' further by FGMax1Achs or FGMax2Achs.
                                                                    If ASpeed > 0S And ASpeed <= 1000S Then
                                                                        If Femt = 1S Then
                                                                            ' Only the chosen axis bit is passed as Motor (1 for
                                                                            ' X, 2 for Y), so the other coordinate argument is
                                                                            ' ignored. AbsMod True arrives in Gerade as the
                                                                            ' Short -1, and Gerade's nonzero test reads that as
                                                                            ' absolute.
                                                                            Gerade(AbsMod, Femt, X, 0S, ASpeed, ErrorCode)
                                                                        Else
                                                                            Gerade(AbsMod, Femt, 0S, Y, ASpeed, ErrorCode)
                                                                        End If
                                                                    Else
                                                                        ErrorCode = 3S
                                                                    End If
                                                                Else
                                                                    ErrorCode = 3S
                                                                End If
                                                            Else
                                                                ErrorCode = 4S
                                                            End If
                                                        Else
                                                            ErrorCode = 3S
                                                        End If
                                                    Else
                                                        ErrorCode = 4S
                                                    End If
                                                End If
                                            Else
                                                ErrorCode = 4S
                                            End If
                                        End If
                                    Else
                                        ErrorCode = 3S
                                    End If
                                End If
                            End If
                            '--------------------------------------------------
                            'SMOT_DREHEN
                        Case CodeSMotDrehen

                            ' SMOT_DREHEN axis , VW|RW|AUS , speed needs exactly five tokens. VW,
                            ' RW and AUS become 1, -1 and 0 in Bef. After the axis check, Femt is
                            ' reused for the speed, which must be 1..1000.
                            If ParCnt < 5S Then
                                ErrorCode = 5S
                            Else
                                If ParCnt > 5S Then
                                    ErrorCode = 6S
                                Else
                                    If CheckUnsignedInt(Par(0S)) Then
                                        Femt = Val(Par(0S))

                                        If Femt < 1S Or Femt > 2S Then
                                            ErrorCode = 3S
                                        Else
                                            If Par(1S) = "," Then
                                                If Par(2S) = "VW" Then
                                                    Bef = 1S
                                                ElseIf Par(2S) = "RW" Then
                                                    Bef = -1S
                                                ElseIf Par(2S) = "AUS" Then
                                                    Bef = 0S
                                                Else
                                                    ErrorCode = 4S
                                                End If

                                                If ErrorCode = 0S Then
                                                    If Par(3S) = "," Then
                                                        If CheckUnsignedInt(Par(4S)) Then
                                                            Femt = Val(Par(4S))

                                                            If Femt > 0S And Femt <= 1000S Then
                                                            Else
                                                                ErrorCode = 3S
                                                            End If
                                                        Else
                                                            ErrorCode = 3S
                                                        End If
                                                    Else
                                                        ErrorCode = 4S
                                                    End If
                                                End If
                                            Else
                                                ErrorCode = 4S
                                            End If
                                        End If
                                    Else
                                        ErrorCode = 3S
                                    End If
                                End If
                            End If
                            '--------------------------------------------------
                            'SMOT_GERADE
                        Case CodeSMotGerade
                            ' SMOT_GERADE ABSOLUT|RELATIV , x , y , speed moves both axes together
                            ' with Motor 3. x and y are rounded to steps as in SMOT, and the speed
                            ' must be 1..1000.
                            If ParCnt < 7S Then
                                ErrorCode = 5S
                            Else
                                If ParCnt > 7S Then
                                    ErrorCode = 6S
                                Else

                                    If Par(0S) = "ABSOLUT" Then
                                        AbsMod = True
                                    ElseIf Par(0S) = "RELATIV" Then
                                        AbsMod = False
                                    Else
                                        ErrorCode = 4S
                                    End If

                                    If ErrorCode = 0S Then
                                        If Par(1S) = "," Then
                                            If CheckSignedFloat(Par(2S)) Then
                                                Wert = Val(Par(2S))
                                                X = Int(Wert / AchsFaktorX + 0.5)

                                                If Par(3S) = "," Then
                                                    If CheckSignedFloat(Par(4S)) Then
                                                        Wert = Val(Par(4S))
                                                        Y = Int(Wert / AchsFaktorY + 0.5)

                                                        If Par(5S) = "," Then
                                                            If CheckUnsignedInt(Par(6S)) Then
                                                                Femt = Val(Par(6S))
                                                                If Femt > 0S And Femt <= 1000S Then
                                                                    Gerade(AbsMod, 3S, X, Y, Femt, ErrorCode)
                                                                Else
                                                                    ErrorCode = 3S
                                                                End If
                                                            Else
                                                                ErrorCode = 3S
                                                            End If
                                                        Else
                                                            ErrorCode = 4S
                                                        End If
                                                    Else
                                                        ErrorCode = 3S
                                                    End If
                                                Else
                                                    ErrorCode = 4S
                                                End If
                                            Else
                                                ErrorCode = 3S
                                            End If
                                        Else
                                            ErrorCode = 4S
                                        End If
                                    End If
                                End If
                            End If
                            '--------------------------------------------------
                            'SMOT_KREIS
                        Case CodeSMotKreis

                            '--------------------------------------------------
                    End Select
                Else
                    ErrorCode = 15S
                End If
            Else
                ErrorCode = 21S
            End If
            ' Reached after both the command branch and the handshake or port errors, so the busy
            ' flag never stays set on these paths.
            PrintStatus(ObrivoAus)
            ObrivoBusy = False
        End If
        If ErrorCode <> 0S Then
            ShowError(ErrorCode)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when obrivo is busy or there is no COM port, and otherwise the result of
    ''' InitObrivo2. The wait form stays visible for the whole handshake.
    ''' </summary>
    Public Function TestObrivo() As Boolean
        'Hilfsfkt. zum Testen auf der Kommunikationsebene

        Dim Wait As New WaitingForm

        ' The wait form appears even when the call is refused because ObrivoBusy is set.
        Wait.Show()

        If Not ObrivoBusy Then
            ObrivoBusy = True
            PrintStatus(ObrivoEin)

            If ComPortOK Then
                TestObrivo = InitObrivo2()
            End If

            ObrivoBusy = False
            PrintStatus(ObrivoAus)
        End If
        Wait.Close()
    End Function

    ''' <summary>
    ''' Greets the device and, if it reports RAM, uploads the travel limits, the current coordinates
    ''' and the ramp. After XON, the device may answer ESC, a RAM byte and ENQ, or ACK and ENQ. Any
    ''' other reply, a WaitByte failure or a failed version read returns False. The ErrorCode itself
    ''' is not passed out.
    ''' </summary>
    Public Function InitObrivo2() As Boolean
        Dim ErrorCode As Short
        Dim ret As Boolean
        Dim RetCode As Short
        Dim RAM As Short

        ' OnlineModus -1 (the value of True) selects real traffic; any other value skips the
        ' handshake and reports success.
        If OnlineModus = -1 Then

            ' Old bytes are dropped first so that the first WaitByte sees the answer to XON and
            ' not leftovers from an earlier exchange.
            ClearSerInBuffer()

            ' -100 marks that no version has been read yet. GetObrivoVersion replaces it with -1
            ' after a failed read or with Major*100 + Minor.
            ObrivoVersion = -100S
            RAM = -1S
            ret = False
            'Welcome
            SendByte(XON)
            WaitByte(RetCode, ErrorCode)
            If ErrorCode = 0S Then
                If RetCode = ESC Then
                    WaitByte(RAM, ErrorCode)
                    If ErrorCode = 0S Then
                        WaitByte(RetCode, ErrorCode)
                        If ErrorCode = 0S Then
                            If RetCode = ENQ Then
                                ret = True
                                ObrivoVersion = GetObrivoVersion()
                                If ObrivoVersion < 0S Then
                                    ret = False
                                Else
                                    ' The three uploads run in this order, and each failure stops
                                    ' the chain and returns False; uploads that already succeeded
                                    ' are not undone.
                                    If RAM > 0S Then
                                        SendLimiten(ErrorCode)
                                        If ErrorCode = 0S Then
                                            SendKoordinaten(ErrorCode)
                                            If ErrorCode = 0S Then
                                                SetRampe(RampeNr, ErrorCode)
                                                If ErrorCode = 0S Then

                                                Else
                                                    ret = False
                                                End If
                                            Else
                                                ret = False
                                            End If
                                        Else
                                            ret = False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf RetCode = ACK Then
                    ' RAM still holds the -1 set above in this branch, so the RAM > 0 upload block
                    ' below is skipped and only the version is read.
                    WaitByte(RetCode, ErrorCode)
                    If ErrorCode = 0S Then
                        If RetCode = ENQ Then
                            ret = True
                            ObrivoVersion = GetObrivoVersion()
                            If ObrivoVersion < 0S Then
                                ret = False
                            Else
                                If RAM > 0S Then
                                    SendLimiten(ErrorCode)
                                    If ErrorCode = 0S Then
                                        SendKoordinaten(ErrorCode)
                                        If ErrorCode = 0S Then
                                            SetRampe(RampeNr, ErrorCode)
                                            If ErrorCode = 0S Then

                                            Else
                                                ret = False
                                            End If
                                        Else
                                            ret = False
                                        End If
                                    Else
                                        ret = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ret = True
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Homes the Y axis: MoveHomeY, SYN, speed byte, ACK, then HandleStep waits for the device to
    ''' report the new position into IstSchritteX/Y. Offline it returns 0 without traffic.
    ''' </summary>
    Public Sub YHome(ByVal Speed As Short, ByRef ErrorCode As Short)
        Dim RetCode As Short

        ErrorCode = 0S
        If OnlineModus = -1 Then

            SendByte(MoveHomeY)
            WaitByte(RetCode, ErrorCode)
            If ErrorCode = 0 Then
                If RetCode = SYN Then
                    SendByte(Speed)
                    WaitByte(RetCode, ErrorCode)
                    If ErrorCode = 0 Then
                        If RetCode = ACK Then
                            HandleStep(ErrorCode)
                        Else
                            ErrorCode = 2S
                        End If
                    End If
                Else
                    ErrorCode = 2S
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Sets analog output Number 1..4, as device channel Number-1, and redraws the pin display. A
    ''' Number outside 1..4 gives 3 without redrawing. A Value outside 0..255 gives 3 and sends
    ''' nothing, but still redraws.
    ''' </summary>
    Public Sub SubAnalogOutput(ByRef Number As Short, ByRef Value As Short, ByRef ErrorCode As Short)
        'Analogausgang setzen
        If Number > 0S And Number < 5S Then
            If Value >= 0S And Value <= 255S Then
                SetAOUT(Number - 1S, Value, ErrorCode)
            Else
                ErrorCode = 3S
            End If
            ' Value 0 marks the pin off and 1..255 on; an out-of-range value leaves PinAA as it
            ' was before the redraw.
            If Value > 0S And Value <= 255S Then
                PinAA(Number - 1) = True
            ElseIf Value = 0S Then
                PinAA(Number - 1) = False
            End If

            PinsZeichnen(2S)

        Else
            ErrorCode = 3S
        End If

    End Sub

    ''' <summary>
    ''' Applies a 16-character output mask in the same layout as DIGITALAUSGÄNGE in
    ''' DirektInterpreter. Here the mask is normalized before CheckMask16 tests it, and an invalid
    ''' mask gives 3 without any traffic.
    ''' </summary>
    Public Sub SubDigitalOutputs(ByRef Text As String, ByRef ErrorCode As Short)
        Dim Zaehler As Short
        Dim Bit As Short
        Dim Par As String

        ' Working on a local copy means that normalizing the mask does not change the string the
        ' caller passed in Text.
        Par = Text
        NormBitMask16(Par)

        If CheckMask16(Par) = -1 Then
            ' Character Zaehler maps to bit index 8 - Zaehler of DOUTHigh, so character 1 is
            ' output 16. Characters 9..16 map to DOUTLow bit indices 7..0, so character 16 is
            ' output 1.
            For Zaehler = 1S To 8S
                Bit = 8S - Zaehler

                Select Case Mid(Par, Zaehler, 1S)
                    Case "1"
                        DOUTHigh = DOUTHigh Or Power2(Bit)
                    Case "0"
                        DOUTHigh = DOUTHigh And (255S - Power2(Bit))
                End Select
            Next

            For Zaehler = 9S To 16S
                Bit = 16S - Zaehler

                Select Case Mid(Par, Zaehler, 1S)
                    Case "1"
                        DOUTLow = DOUTLow Or Power2(Bit)
                    Case "0"
                        DOUTLow = DOUTLow And (255S - Power2(Bit))
                End Select
            Next

            SetDOUT(ErrorCode)
            ShowDOUT()

        Else
            ErrorCode = 3S
        End If
    End Sub

    ''' <summary>
    ''' Output Number 1..8 is DOUTLow bit index Number-1, and 9..16 is DOUTHigh bit index Number-9.
    ''' For example, Number 12 with Value 1 ORs Power2(3) into DOUTHigh. SetDOUT always sends both
    ''' bytes together. Any other Value or Number gives 3 and leaves the outputs alone.
    ''' </summary>
    Public Sub SubDigitalOutput(ByRef Number As Short, ByRef Value As Short, ByRef ErrorCode As Short)
        'Digitalausgang setzen
        If Number > 0S And Number < 17S Then
            If Value = 1S Or Value = 0S Then
                If Number < 9S Then
                    If Value = 1S Then
                        DOUTLow = DOUTLow Or Power2(Number - 1S)
                    Else
                        DOUTLow = DOUTLow And (255S - Power2(Number - 1S))
                    End If
                Else
                    If Value = 1S Then
                        DOUTHigh = DOUTHigh Or Power2(Number - 9S)
                    Else
                        DOUTHigh = DOUTHigh And (255S - Power2(Number - 9S))
                    End If
                End If
                SetDOUT(ErrorCode)
                ShowDOUT()
            Else
                ErrorCode = 3S
            End If
        Else
            ErrorCode = 3S
        End If
    End Sub

    ''' <summary>
    ''' Reads analog input Number 1..4 from device channel Number-1. For any other Number it returns
    ''' -1 and leaves ErrorCode as passed. Otherwise it returns the reading, which is 0 when GetAIN
    ''' fails, because GetAIN clears its output first. The pin display is redrawn in every case.
    ''' </summary>
    Public Function fktAnalogInput(ByRef Number As Short, ByRef ErrorCode As Short) As Short
        'Analogeingang holen
        Dim Ergebnis As Short
        Dim Wert As Short

        Ergebnis = -1S

        If Number < 5S And Number > 0S Then
            GetAIN(Number - 1S, Wert, ErrorCode)
            Ergebnis = Wert

            ' Readings 0 and 1 show the pin as off, and 2 or more as on.
            If Wert < 2S Then
                PinAE(Number - 1) = False
            Else
                PinAE(Number - 1) = True
            End If
        End If

        PinsZeichnen(8S)

        fktAnalogInput = Ergebnis
    End Function

    ''' <summary>
    ''' Returns the 16 inputs as a string of 0s and 1s built by prepending. The result reads input
    ''' 16 at the left down to input 1 at the right, the same order as the output masks. PinDE(k)
    ''' mirrors input k+1. On a read error the result is empty and PinDE is unchanged, but the
    ''' display is still redrawn.
    ''' </summary>
    Public Function fktDigitalInputs(ByRef ErrorCode As Short) As String
        'Digitaleingänge holen
        Dim Ergebnis As String
        Dim Zaehler As Short

        Ergebnis = ""

        GetDIN(ErrorCode)
        If ErrorCode = 0S Then
            For Zaehler = 0S To 7S
                If (DINLow And Power2(Zaehler)) = 0S Then
                    Ergebnis = "0" & Ergebnis
                    PinDE(Zaehler) = False
                Else
                    Ergebnis = "1" & Ergebnis
                    PinDE(Zaehler) = True
                End If
            Next
            For Zaehler = 0S To 7S
                If (DINHigh And Power2(Zaehler)) = 0S Then
                    Ergebnis = "0" & Ergebnis
                    PinDE(Zaehler + 8S) = False
                Else
                    Ergebnis = "1" & Ergebnis
                    PinDE(Zaehler + 8S) = True
                End If
            Next
        End If
        fktDigitalInputs = Ergebnis
        PinsZeichnen(4S)
    End Function

    ''' <summary>
    ''' Number 1..8 reads DINLow bit index Number-1, and 9..16 reads DINHigh bit index Number-9. Any
    ''' other Number, or a failed read, returns Ergebnis's default 0, so only ErrorCode tells a
    ''' failed read apart from an input that is off.
    ''' </summary>
    Public Function fktDigitalInput(ByRef Number As Short, ByRef ErrorCode As Short) As Short
        'Digitaleingang Zustand holen
        Dim Ergebnis As Short
        Dim Zaehler As Short

        GetDIN(ErrorCode)

        If ErrorCode = 0S Then
            Zaehler = Number - 1S
            If Zaehler >= 0S Then
                If Zaehler < 8S Then
                    If (DINLow And Power2(Zaehler)) = 0S Then
                        Ergebnis = 0S
                        PinDE(Zaehler) = False
                    Else
                        Ergebnis = 1S
                        PinDE(Zaehler) = True
                    End If

                ElseIf Zaehler < 16S Then
                    If (DINHigh And Power2(Zaehler - 8S)) = 0S Then
                        Ergebnis = 0S
                        PinDE(Zaehler) = False
                    Else
                        Ergebnis = 1S
                        PinDE(Zaehler) = True
                    End If
                Else
                End If
            Else
            End If
        End If
        PinsZeichnen(4S)
        fktDigitalInput = Ergebnis
    End Function

    ''' <summary>
    ''' Same exchange as YHome, started with MoveHomeX, ending in HandleStep's position update.
    ''' </summary>
    Public Sub XHome(ByVal Speed As Short, ByRef ErrorCode As Short)
        'Motor homen von xachse
        Dim Code As Short
        ErrorCode = 0S
        If OnlineModus = -1 Then
            SendByte(MoveHomeX)
            WaitByte(Code, ErrorCode)
            If ErrorCode = 0S Then
                If Code = SYN Then
                    SendByte(Speed)
                    WaitByte(Code, ErrorCode)
                    If ErrorCode = 0S Then
                        If Code = ACK Then
                            HandleStep(ErrorCode)
                        Else
                            ErrorCode = 2S
                        End If
                    End If
                Else
                    ErrorCode = 2S
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Sends only the low output byte: SendDOUTL, SYN, byte, ACK, ENQ. The bit order is reversed
    ''' first, the same reversal SetDOUT applies and GetDOUT undoes.
    ''' </summary>
    Public Sub SetDOUTL(ByVal Wert As Short, ByRef ErrorCode As Short)
        'Digialausgänge low setzen
        Dim Code As Short
        ErrorCode = 0S
        ' Wert is passed ByVal, so the reversed value never reaches the caller.
        Wert = ReverseByte(Wert)
        If OnlineModus = -1 Then
            SendByte(SendDOUTL)
            WaitByte(Code, ErrorCode)
            If ErrorCode = 0S Then
                If Code = SYN Then

                    SendByte(Wert)

                    WaitByte(Code, ErrorCode)

                    If ErrorCode = 0S Then

                        If Code = ACK Then
                            WaitByte(Code, ErrorCode)
                            If ErrorCode = 0S Then
                                If Code <> ENQ Then
                                    ErrorCode = 2S
                                End If
                            End If
                        Else
                            ErrorCode = 2S
                        End If

                    End If
                Else
                    ErrorCode = 2S
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same exchange as SetDOUTL with SendDOUTH; the high byte goes out without bit reversal.
    ''' </summary>
    Public Sub SetDOUTH(ByVal Wert As Short, ByRef ErrorCode As Short)
        'Digitalausgänge high setzen
        Dim Code As Short
        ErrorCode = 0S
        If OnlineModus = -1 Then

            SendByte(SendDOUTH)

            WaitByte(Code, ErrorCode)

            If ErrorCode = 0S Then
                If Code = SYN Then

                    SendByte(Wert)

                    WaitByte(Code, ErrorCode)

                    If ErrorCode = 0S Then
                        If Code = ACK Then

                            WaitByte(Code, ErrorCode)

                            If ErrorCode = 0S Then
                                If Code <> ENQ Then
                                    ErrorCode = 2S
                                End If
                            End If
                        Else
                            ErrorCode = 2S
                        End If

                    End If
                Else
                    ErrorCode = 2S
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends DOUTHigh and the bit-reversed DOUTLow in one exchange: SendDOUT, SYN, high byte, low
    ''' byte, ACK, ENQ. The shared bytes themselves stay as they are. GetDOUT reverses the low byte
    ''' again on read-back, so DOUTLow keeps output 1 at Power2(0) in memory.
    ''' </summary>
    Public Sub SetDOUT(ByRef ErrorCode As Short)
        'Digialausgänge D1..16 setzen
        Dim Hi As Short
        Dim Lo As Short
        Dim Code As Short

        ErrorCode = 0S
        Hi = DOUTHigh
        Lo = ReverseByte(DOUTLow)

        If OnlineModus = -1 Then

            SendByte(SendDOUT)
            WaitByte(Code, ErrorCode)

            If ErrorCode = 0S Then
                If Code = SYN Then

                    SendByte(Hi)
                    SendByte(Lo)

                    WaitByte(Code, ErrorCode)

                    If ErrorCode = 0S Then

                        If Code = ACK Then
                            WaitByte(Code, ErrorCode)
                            If ErrorCode = 0S Then
                                If Code <> ENQ Then
                                    ErrorCode = 2S
                                End If
                            End If

                        Else
                            ErrorCode = 2S
                        End If

                    End If
                Else
                    ErrorCode = 2S
                End If
            End If
        End If
    End Sub

    Public Sub SetAOUT(ByVal Kanal As Short, ByVal SollWert As Short, ByRef ErrorCode As Short)
        'Analogausgänge setzen
        Dim Code As Short

        ErrorCode = 0S

        If OnlineModus = -1 Then
            SendByte(SendAOUT)

            WaitByte(Code, ErrorCode)

            If ErrorCode = 0S Then
                If Code = SYN Then

                    ' Channel and set value follow SYN as two separate bytes; the callers here
                    ' pass channels 0..3.
                    SendByte(Kanal)
                    SendByte(SollWert)

                    WaitByte(Code, ErrorCode)

                    If ErrorCode = 0S Then
                        If Code = ACK Then

                            WaitByte(Code, ErrorCode)

                            If ErrorCode = 0S Then
                                If Code <> ENQ Then
                                    ErrorCode = 2S
                                End If
                            End If
                        Else
                            ErrorCode = 2S
                        End If

                    End If
                Else
                    ErrorCode = 2S
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the low 24 bits of Wert, high byte first. Example 70000: Int(70000/65536) = 1,
    ''' Int(70000/256) = 273 And 255 = 17, 70000 And 255 = 112, sent as 1, 17, 112. Int rounds down,
    ''' so -1 goes out as 255, 255, 255, the 24-bit two's complement. Bits above 24 are dropped.
    ''' </summary>
    Public Sub SendLong(ByVal Wert As Integer)
        '3 Byte Long  senden
        Dim Zaehler As Short
        Dim Bytes(2) As Short
        Bytes(0S) = Int(Wert / &H10000) And &HFFS
        Bytes(1S) = Int(Wert / &H100) And &HFFS
        Bytes(2S) = Wert And &HFFS
        For Zaehler = 0S To 2S
            SendByte(Bytes(Zaehler))
        Next
    End Sub

    ''' <summary>
    ''' Convert.ToByte throws an OverflowException for a Char above 255.
    ''' </summary>
    Public Function AscB(ByVal value As Char) As Byte
        Return System.Convert.ToByte(value)
    End Function

    ''' <summary>
    ''' Mirrors the low eight bits: the bit tested with Power2(k) is set at Power2(7-k) for k 0..7,
    ''' and higher bits are dropped. IstByte is ByRef but only read.
    ''' </summary>
    Public Function ReverseByte(ByRef IstByte As Short) As Short
        Dim TempByte As Short
        Dim Zaehler As Short
        TempByte = 0S
        For Zaehler = 0S To 7S
            ' A nonzero And result counts as True in this If.
            If (IstByte And Power2(Zaehler)) Then
                TempByte = TempByte Or Power2(7S - Zaehler)
            End If
        Next
        ReverseByte = TempByte
    End Function

    ''' <summary>
    ''' Completes a move or homing command by waiting for the device's next message. ObrivoSendKoord
    ''' leads to ReceiveKoordinaten, which updates IstSchritteX/Y. ESC is followed by one extra byte
    ''' and must then be followed by ObrivoSendKoord. Anything else gives 2. Offline it does
    ''' nothing.
    ''' </summary>
    Public Sub HandleStep(ByRef ErrorCode As Short)
        Dim Zaehler As Short
        Dim Resp As Short

        Zaehler = 0S
        If OnlineModus = -1 Then
            WaitResponse(Resp)
            Select Case Resp
                Case ObrivoSendKoord
                    ReceiveKoordinaten(ErrorCode)
                Case ESC
                    ' The byte after ESC lands in Zaehler; only its read error matters here.
                    WaitByte(Zaehler, ErrorCode)
                    If ErrorCode = 0S Then
                        WaitByte(Resp, ErrorCode)
                        If ErrorCode = 0S Then
                            Select Case Resp
                                Case ObrivoSendKoord
                                    ReceiveKoordinaten(ErrorCode)
                                Case Else
                                    ErrorCode = 2S
                            End Select
                        End If
                    End If
                Case Else
                    ErrorCode = 2S
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reads the output bytes back. High and low are committed to DOUTHigh and DOUTLow only after
    ''' the closing ENQ, so a failed read leaves both as they were. The low byte is bit-reversed to
    ''' match SetDOUT.
    ''' </summary>
    Public Sub GetDOUT(ByRef ErrorCode As Short)

        Dim Hi As Short
        Dim Lo As Short
        Dim Code As Short

        ErrorCode = 0S

        If OnlineModus = -1 Then
            SendByte(ReceiveDOUT)
            ' In these read exchanges, the PC sends SYN itself right after the command instead of
            ' waiting for one, then acknowledges the data with ACK.
            SendByte(SYN)
            WaitByte(Hi, ErrorCode)
            If ErrorCode = 0S Then

                WaitByte(Lo, ErrorCode)
                If ErrorCode = 0S Then

                    SendByte(ACK)

                    WaitByte(Code, ErrorCode)

                    If ErrorCode = 0S Then
                        If Code = ENQ Then
                            DOUTHigh = Hi
                            DOUTLow = ReverseByte(Lo)
                        Else
                            ErrorCode = 2S
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as GetDOUT for the inputs; both bytes are stored as received, with no bit
    ''' reversal.
    ''' </summary>
    Public Sub GetDIN(ByRef ErrorCode As Short)
        Dim Hi As Short
        Dim Lo As Short
        Dim Code As Short

        ErrorCode = 0S

        If OnlineModus = -1 Then
            SendByte(ReceiveDIN)
            SendByte(SYN)
            WaitByte(Hi, ErrorCode)
            If ErrorCode = 0S Then

                WaitByte(Lo, ErrorCode)
                If ErrorCode = 0S Then

                    SendByte(ACK)

                    WaitByte(Code, ErrorCode)

                    If ErrorCode = 0S Then
                        If Code = ENQ Then
                            DINHigh = Hi
                            DINLow = Lo
                        Else
                            ErrorCode = 2S
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The value byte comes straight after the channel and is acknowledged with ACK. AInWert stays
    ''' 0 unless the closing ENQ arrives.
    ''' </summary>
    Public Sub GetAIN(ByVal Kanal As Short, ByRef AInWert As Short, ByRef ErrorCode As Short)
        Dim Code As Short
        Dim Wert As Short

        ErrorCode = 0S
        AInWert = 0S

        If OnlineModus = -1 Then

            SendByte(ReceiveAIN)

            WaitByte(Code, ErrorCode)

            If ErrorCode = 0 Then
                If Code = SYN Then

                    SendByte(Kanal)

                    WaitByte(Wert, ErrorCode)

                    If ErrorCode = 0S Then

                        SendByte(ACK)
                        WaitByte(Code, ErrorCode)

                        If ErrorCode = 0S Then
                            If Code = ENQ Then
                                AInWert = Wert
                            Else
                                ErrorCode = 2S
                            End If
                        End If
                    End If
                Else
                    ErrorCode = 2S
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves one or both axes along a straight line. Motor bit 1 selects X and bit 2 selects Y.
    ''' Targets are checked against 0..HomeWert before any traffic. Online, the device takes the
    ''' move and HandleStep stores the end position. Offline, the move is simulated by a half-second
    ''' wait and by adding the travel to IstSchritteX/Y.
    ''' </summary>
    Public Sub Gerade(ByVal AbsMod As Short, ByVal Motor As Short, ByVal X As Integer, ByVal Y As Integer, ByVal Speed As Short, ByRef ErrorCode As Short)
        'AbsMod = 0 ->relative Verfahrschritte (bzgl. IstColumn, IstRow)
        'AbsMod = 1 -> absolute Verfahrschritte (bzgl. NPColumn, NPRow)
        'X und Y sind Schritte (ABS. oder REL. je nach den vorige Params)
        'Speed muss größer Null sein, und verändert sich nicht
        Dim ds As Integer
        Dim dd As Integer
        Dim FgMot As Short
        Dim smot As Short
        Dim AbsMotor As Short
        Dim lMot As Integer
        Dim Cmd As Short
        Dim RetCode As Short
        Dim MaxV As Short
        Dim StartSp As Short
        Dim tX As Integer, tY As Integer
        Dim tLength As Integer
        Dim tCorr As Integer


        ErrorCode = 0S

        If OnlineModus = -1 Then

            ' A speed of 0 or less returns with ErrorCode 0, no traffic and no position change.
            If Speed <= 0S Then
                Exit Sub
            End If

            tX = 0S
            tY = 0S
            ' Targets are absolute step counts: NullPunkt + X for absolute moves, IstSchritte + X
            ' for relative ones. For example, NullPunktX 1000 with an absolute X of 250 gives tX
            ' 1250, which is accepted only if HomeWertX is at least 1250.
            If ((Motor And 1S) = 1S) Then
                If AbsMod <> 0S Then
                    tX = NullPunktX + X
                Else
                    tX = IstSchritteX + X
                End If
                ' Both axes are checked before returning, so one call can report both bits.
                If tX < 0S Or tX > HomeWertX Then
                    ErrorCode = ErrorCode Or 1S
                End If
            End If

            If ((Motor And 2S) = 2S) Then
                If AbsMod <> 0S Then
                    tY = NullPunktY + Y
                Else
                    tY = IstSchritteY + Y
                End If
                If tY < 0S Or tY > HomeWertY Then
                    ErrorCode = ErrorCode Or 2S
                End If
            End If

            ' Adding 15 gives 16 for X out of range, 17 for Y and 18 for both.
            If ErrorCode <> 0S Then
                ErrorCode = ErrorCode + 15S
                Exit Sub
            End If

            ' From here on, tX and tY hold relative travel, and an unselected axis keeps 0.
            If ((Motor And 1S) = 1S) Then
                tX = tX - IstSchritteX
            End If
            If ((Motor And 2S) = 2S) Then
                tY = tY - IstSchritteY
            End If


            FgMot = Motor
            AbsMotor = 0S
            Cmd = 0S

            ds = System.Math.Abs(tX)
            dd = System.Math.Abs(tY)

            ' An axis with zero travel is removed from FgMot, and AbsMotor gets that axis bit when
            ' the travel is negative. For example, tX -200 and tY 0 with Motor 3 give FgMot 1,
            ' AbsMotor 1, ds 200 and dd 0.
            If tX = 0S Then
                FgMot = FgMot And 2S
            Else
                If tX < 0S Then
                    AbsMotor = AbsMotor Or 1S
                End If
            End If

            If tY = 0S Then
                FgMot = FgMot And 1S
            Else
                If tY < 0S Then
                    AbsMotor = AbsMotor Or 2S
                End If
            End If

            ' Nothing is left to move, so the method returns with ErrorCode 0 before the pins are
            ' flagged.
            If FgMot = 0S Then
                Exit Sub
            End If

            ' PinSO 4 and 5 show the X and Y motors as running; both are cleared after the
            ' exchange, whatever its outcome.
            If (FgMot And 1S) = 1S Then
                PinSO(4S) = True
            End If

            If (FgMot And 2S) = 2S Then
                PinSO(5S) = True
            End If

            PinsZeichnen(32S)


            ' The longer distance leads. Cmd is LineSubCodeY when Y is longer and LineSubCodeX when X
            ' is longer or the two are equal. tLength takes the longer distance and lMot the shorter.
            ' Example: tX 300 with tY 120 gives Cmd LineSubCodeX, tLength 300 and lMot 120.
            If ds < dd Then
                tLength = dd
                lMot = ds
                Cmd = LineSubCodeY
            Else
                tLength = ds
                lMot = dd
                Cmd = LineSubCodeX
            End If

            ' The speed passes through MaxInt(…, 1), then MinInt with FGMax1Achs for one moving
            ' axis or FGMax2Achs for two, then MinInt(…, 1000). The result is a ramp index for
            ' Rampe (0..1023).
            MaxV = MaxInt(Speed, 1S)
            Select Case FgMot
                Case 1S, 2S
                    MaxV = MinInt(MaxV, FGMax1Achs)
                Case Else
                    MaxV = MinInt(MaxV, FGMax2Achs)
            End Select
            MaxV = MinInt(MaxV, 1000S)

            ' A target speed at or below RampeStart runs without a ramp: smot 3, with start speed
            ' equal to MaxV. Otherwise smot is 0, the ramp starts at RampeStart, and CalcSpeed may
            ' lower MaxV. If that lowers it to RampeStart, the constant-speed form is used after
            ' all.
            If MaxV <= RampeStart Then
                StartSp = MaxV
                smot = 3S
            Else
                StartSp = RampeStart
                smot = 0S

                ' Int(tLength / 2) rounds half the longer travel down (301 gives 150). With
                ' RampeStart 50, MaxV 400 and tLength 1000, MaxV drops until Total(MaxV) -
                ' Total(50) is at most 500.
                CalcSpeed(StartSp, MaxV, Int(tLength / 2))

                If MaxV <= RampeStart Then
                    StartSp = MaxV
                    smot = 3S
                End If
            End If

            'Meldet obrivo:
            '  obrivo:     Befehl?
            'pc:     [Befehl] [statuscode] [ramppte] 


            SendByte(MoveLine)
            WaitByte(RetCode, ErrorCode)

            If ErrorCode = 0S Then
                If RetCode = SYN Then
                    ' After SYN, the payload is Cmd, FgMot and smot, then StartSp and MaxV as two
                    ' bytes each, then AbsMotor, then tLength and lMot as three bytes each: 14
                    ' bytes in all.
                    SendByte(Cmd)
                    SendByte(FgMot)
                    SendByte(smot)
                    SendInt(StartSp)
                    SendInt(MaxV)
                    SendByte(AbsMotor)

                    SendLong(tLength)
                    SendLong(lMot)

                    WaitByte(RetCode, ErrorCode)
                    If ErrorCode = 0S Then
                        ' Both ACK and ESC lead to HandleStep, which waits for the device's
                        ' end-position report.
                        If RetCode = ACK Then
                            HandleStep(ErrorCode)
                        ElseIf RetCode = ESC Then
                            HandleStep(ErrorCode)
                        Else
                            ErrorCode = 2S
                        End If
                    End If
                Else
                    ErrorCode = 2S
                End If
            End If

            ' Runs after the exchange on every online path past the pin flags, including error
            ' replies.
            PinSO(4S) = False
            PinSO(5S) = False

            PinsZeichnen(32S)

        Else
            'Wenn Obrivo ganz offline ist, kann er nicht abfenden.
            If Speed <= 0S Then
                Exit Sub
            End If

            'motor 0(0),1(FgMotor1Achs),2(FgMotor4FeHz),3(DoppeltHoherFg)
            'typ 0(konti.),1(abs.),2(rel.)

            tX = 0S
            tY = 0S
            ' The offline path repeats the target check, the error codes and the axis reduction of
            ' the online path, so both give the same codes for the same input.
            If ((Motor And 1S) = 1S) Then
                If AbsMod <> 0S Then
                    tX = NullPunktX + X
                Else
                    tX = IstSchritteX + X
                End If
                If tX < 0S Or tX > HomeWertX Then
                    ErrorCode = ErrorCode Or 1S
                End If
            End If

            If ((Motor And 2S) = 2S) Then
                If AbsMod <> 0S Then
                    tY = NullPunktY + Y
                Else
                    tY = IstSchritteY + Y
                End If
                If tY < 0S Or tY > HomeWertY Then
                    ErrorCode = ErrorCode Or 2S
                End If
            End If

            If ErrorCode <> 0S Then
                ErrorCode = ErrorCode + 15S
                Exit Sub
            End If

            If ((Motor And 1S) = 1S) Then
                tX = tX - IstSchritteX
            End If
            If ((Motor And 2S) = 2S) Then
                tY = tY - IstSchritteY
            End If


            FgMot = Motor
            AbsMotor = 0S
            Cmd = 0S

            ds = System.Math.Abs(tX)
            dd = System.Math.Abs(tY)

            If tX = 0S Then
                FgMot = FgMot And 2S
            Else
                If tX < 0S Then
                    AbsMotor = AbsMotor Or 1S
                End If
            End If

            If tY = 0S Then
                FgMot = FgMot And 1S
            Else
                If tY < 0S Then
                    AbsMotor = AbsMotor Or 2S
                End If
            End If

            If FgMot = 0S Then
                Exit Sub
            End If

            If (FgMot And 1S) = 1S Then
                PinSO(4S) = True
            End If

            If (FgMot And 2S) = 2S Then
                PinSO(5S) = True
            End If

            PinsZeichnen(32S)

            ' DoEvents lets the pin display repaint before the busy wait blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()

            If ds < dd Then
                tLength = dd
                lMot = ds
                Cmd = LineSubCodeY
            Else
                tLength = ds
                lMot = dd
                Cmd = LineSubCodeX
            End If

            ' Spins until GetTickCount passes the start plus 500 ms, so the simulated move takes
            ' about half a second with the UI blocked.
            tCorr = GetTickCount() + 500
            While tCorr >= GetTickCount()
            End While

            ' The position advances by the full travel of each moving axis, so later relative
            ' moves and SendKoordinaten start from the simulated end point.
            If (FgMot And 1S) = 1S Then
                IstSchritteX = IstSchritteX + tX
            End If
            If (FgMot And 2S) = 2S Then
                IstSchritteY = IstSchritteY + tY
            End If

            PinSO(4S) = False
            PinSO(5S) = False

            PinsZeichnen(32S)
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Uploads HomeWertX and HomeWertY, the upper bounds that Gerade checks targets against, as
    ''' three high-first bytes each with the same split as SendLong. The exchange is MoveSendLimit,
    ''' SYN, six bytes, ACK, ENQ.
    ''' </summary>
    Public Sub SendLimiten(ByRef ErrorCode As Short)
        'Ist Code
        Dim RetCode As Short
        Dim Code() As Short
        Dim Zaehler As Short

        ErrorCode = 0S
        If OnlineModus = -1 Then
            ReDim Code(5S)

            ' For example, HomeWertX 70000 fills Code(0..2) with 1, 17 and 112.
            Code(0S) = Int(HomeWertX / &H10000) And &HFFS
            Code(1S) = Int(HomeWertX / &H100) And &HFFS
            Code(2S) = HomeWertX And &HFFS

            Code(3S) = Int(HomeWertY / &H10000) And &HFFS
            Code(4S) = Int(HomeWertY / &H100) And &HFFS
            Code(5S) = HomeWertY And &HFFS

            SendByte(MoveSendLimit)
            WaitByte(RetCode, ErrorCode)
            If ErrorCode = 0S Then
                If RetCode = SYN Then
                    For Zaehler = 0S To 5S
                        SendByte(Code(Zaehler))
                    Next
                    WaitByte(RetCode, ErrorCode)
                    If ErrorCode = 0S Then
                        If RetCode = ACK Then
                            WaitByte(RetCode, ErrorCode)
                            If ErrorCode = 0S Then
                                If RetCode <> ENQ Then
                                    ErrorCode = 2S
                                End If
                            End If

                        Else
                            ErrorCode = 2S
                        End If
                    End If
                Else
                    ErrorCode = 2S
                End If
            End If
            ' The byte array is cleared whether or not the exchange succeeded.
            System.Array.Clear(Code, 0, Code.Length)
        End If
    End Sub

    ''' <summary>
    ''' Same exchange as SendLimiten, started with MoveSendKoord and carrying IstSchritteX and
    ''' IstSchritteY. InitObrivo2 runs it right after SendLimiten.
    ''' </summary>
    Public Sub SendKoordinaten(ByRef ErrorCode As Short)
        'Ist Code
        Dim RetCode As Short
        Dim Code() As Short
        Dim Zaehler As Short

        ErrorCode = 0S

        If OnlineModus = -1 Then
            ReDim Code(5S)

            ' A position of 300 goes out as 0, 1, 44.
            Code(0S) = Int(IstSchritteX / &H10000) And &HFFS
            Code(1S) = Int(IstSchritteX / &H100) And &HFFS
            Code(2S) = IstSchritteX And &HFFS

            Code(3S) = Int(IstSchritteY / &H10000) And &HFFS
            Code(4S) = Int(IstSchritteY / &H100) And &HFFS
            Code(5S) = IstSchritteY And &HFFS


            SendByte(MoveSendKoord)
            WaitByte(RetCode, ErrorCode)
            If ErrorCode = 0S Then
                If RetCode = SYN Then
                    For Zaehler = 0S To 5S
                        SendByte(Code(Zaehler))
                    Next
                    WaitByte(RetCode, ErrorCode)
                    If ErrorCode = 0S Then
                        If RetCode = ACK Then
                            WaitByte(RetCode, ErrorCode)
                            If ErrorCode = 0S Then
                                If RetCode <> ENQ Then
                                    ErrorCode = 2S
                                End If
                            End If

                        Else
                            ErrorCode = 2S
                        End If
                    End If
                Else
                    ErrorCode = 2S
                End If
            End If
            System.Array.Clear(Code, 0, Code.Length)
        End If
    End Sub

    ''' <summary>
    ''' Sends a 16-bit value, high byte first. Example 300: Int(300/256) = 1 and 300 And 255 = 44,
    ''' sent as 1, 44. Because Int rounds down, -1 goes out as 255, 255.
    ''' </summary>
    Public Sub SendInt(ByVal Code As Short)
        Dim LoByte As Short
        Dim HiByte As Short

        HiByte = Int(Code / &H100S) And &HFFS
        LoByte = Code And &HFFS
        SendByte(HiByte)
        SendByte(LoByte)

    End Sub

    ''' <summary>
    ''' Reads the position report. After the PC sends SYN, seven bytes arrive: three for X and three
    ''' for Y, each high byte first, then a seventh that is consumed. The first byte that fails
    ''' stops the read. The PC then sends ACK, and IstSchritteX/Y change only after ENQ.
    ''' </summary>
    Public Sub ReceiveKoordinaten(ByRef ErrorCode As Short)
        Dim Zaehler As Short
        Dim RetCode As Short
        Dim Code(6) As Integer

        ErrorCode = 0S

        If OnlineModus = -1 Then

            SendByte(SYN)

            ' Each byte goes into Code, so the loop stops at the first WaitByte error with the
            ' bytes read so far.
            For Zaehler = 0S To 6S
                WaitByte(RetCode, ErrorCode)
                If ErrorCode = 0S Then
                    Code(Zaehler) = RetCode
                Else
                    Exit For
                End If
            Next

            If ErrorCode = 0S Then
                SendByte(ACK)
                WaitByte(RetCode, ErrorCode)
                If ErrorCode = 0S Then
                    If RetCode = ENQ Then
                        ' Values are assembled unsigned, 0..16777215; bytes 0, 1, 44 give 300.
                        IstSchritteX = Code(0S) * &H10000 + Code(1S) * &H100 + Code(2S)
                        IstSchritteY = Code(3S) * &H10000 + Code(4S) * &H100 + Code(5S)
                    Else
                        ErrorCode = 2S
                    End If
                End If
            End If
            System.Array.Clear(Code, 0, Code.Length)
        End If
    End Sub

    ''' <summary>
    ''' Returns Major*100 + Minor, so Major 2 and Minor 5 give 205. It returns -1 after any failure
    ''' online, and 0 when offline.
    ''' </summary>
    Protected Function GetObrivoVersion() As Short
        Dim ErrorCode As Short
        Dim ObrivoVer As Short
        Dim RetCode As Short

        ErrorCode = 0S
        ObrivoVer = 0S
        RetCode = 0S

        If OnlineModus = -1 Then
            SendByte(GetVersion)

            WaitByte(RetCode, ErrorCode)

            If ErrorCode = 0S Then
                ' This device opens the exchange with ACK rather than SYN; the PC then sends SYN
                ' to request the two version bytes.
                If RetCode = ACK Then
                    Dim Major As Short
                    Dim Minor As Short

                    SendByte(SYN)
                    WaitByte(Major, ErrorCode)
                    If ErrorCode = 0S Then

                        WaitByte(Minor, ErrorCode)
                        If ErrorCode = 0S Then
                            SendByte(ACK)

                            WaitByte(RetCode, ErrorCode)

                            If ErrorCode = 0S Then
                                If RetCode = ENQ Then
                                    ' With both bytes at most 255, the largest result is 25755,
                                    ' which still fits in a Short.
                                    ObrivoVer = Major * 100S + Minor
                                Else
                                    ErrorCode = 2S
                                End If
                            End If
                        End If
                    End If
                Else
                    ErrorCode = 2S
                End If
            End If

            If ErrorCode <> 0S Then
                ObrivoVer = -1S
            End If
        End If

        GetObrivoVersion = ObrivoVer
    End Function

    ''' <summary>
    ''' Obrivo.err lines read "&lt;number&gt; &lt;text&gt;". The first line whose number (1..32767)
    ''' equals FehlerNummer supplies the message. Without the file or without a match, a generic
    ''' text with the number is shown.
    ''' </summary>
    Public Sub ShowError(ByRef FehlerNummer As Short)

        ' Bibliotheksfunktion für alle Fehlermeldungen
        ' Obrivo.err muß im gleichen Verzeichnis liegen

        Dim Nummer As Integer
        Dim Meldung As String
        Dim name As String
        Dim FF As Integer
        Dim ps As Integer

        Meldung = ""

        name = CompletePathName(My.Application.Info.DirectoryPath) + "Obrivo.err"
        If ExistFile(name) Then

            FF = FreeFile()
            ' LockWrite keeps the file readable for others while it is open but blocks writers.
            FileOpen(FF, name, OpenMode.Input, OpenAccess.Read, OpenShare.LockWrite)

            While Not EOF(FF) ' Bis Ende der Datei
                Meldung = LineInput(FF) ' Ein Datensatz lesen
                Meldung = Trim(Meldung)
                If Len(Meldung) <> 0 Then
                    ps = InStr(1, Meldung, " ")
                    If ps > 0 Then
                        ' Left(…, ps) keeps the space, which Val ignores. A line whose first word
                        ' is not a number gives 0 and fails the 1..32767 test.
                        Nummer = Val(Left(Meldung, ps))
                        If Not (Nummer < 1 Or Nummer > 32767) Then
                            If Nummer = FehlerNummer Then
                                Meldung = Trim(Mid(Meldung, ps))
                                Exit While
                            End If
                        End If
                    End If
                End If
                ' Each non-matching line is cleared here, so after the loop Meldung is non-empty
                ' only if Exit While left with a match.
                Meldung = ""
            End While

            FileClose(FF)

            ' Len as a condition treats any nonzero length as True.
            If Len(Meldung) Then
                ps = 1
                Do
                    ps = InStr(ps, Meldung, "|") ' Zeichen austauschen
                    If ps = 0 Then
                        Exit Do
                    End If
                    ' Each | becomes a line feed, so one file line can hold a message over several
                    ' lines; "7 No reply|Check cable" shows two lines.
                    Mid(Meldung, ps, 1) = Chr(10)
                Loop
            Else
                Meldung = "Fehler Nummer :" & Str(FehlerNummer) & " aufgetreten !!!"
            End If

        Else
            Meldung = "Datei " + name + " nicht gefunden !!!" + ControlChars.Lf + ControlChars.Lf
            Meldung = Meldung + "Fehler Nummer :" & Str(FehlerNummer) & " aufgetreten !!!"
        End If
        MsgBox(Meldung, MsgBoxStyle.Exclamation, "obrivo - Fehler")
    End Sub

    ''' <summary>
    ''' Complements the low eight bits in place and drops the rest: 5 becomes 250, and &amp;HF0
    ''' becomes &amp;H0F.
    ''' </summary>
    Protected Sub InvertByte(ByRef ByteZahl As Short)
        ByteZahl = (Not ByteZahl) And &HFFS
    End Sub

    ''' <summary>
    ''' Same Obrivo.err lookup and | replacement as ShowError, but the text is returned in an Object
    ''' instead of shown in a message box.
    ''' </summary>
    Public Function GetErrorText(ByRef FehlerNummer As Short) As Object

        ' Bibliotheksfunktion für alle Fehlermeldungen
        ' Obrivo.err muß im gleichen Verzeichnis liegen

        Dim Nummer As Integer
        Dim Meldung As String
        Dim name As String
        Dim FF As Integer
        Dim ps As Integer

        Meldung = ""

        name = CompletePathName(My.Application.Info.DirectoryPath) + "Obrivo.err"
        If ExistFile(name) Then

            FF = FreeFile()
            FileOpen(FF, name, OpenMode.Input, OpenAccess.Read, OpenShare.LockWrite)

            While Not EOF(FF) ' Bis Ende der Datei
                Meldung = LineInput(FF) ' Ein Datensatz lesen
                Meldung = Trim(Meldung)
                If Len(Meldung) <> 0 Then
                    ps = InStr(1, Meldung, " ")
                    If ps > 0 Then
                        Nummer = Val(Left(Meldung, ps))
                        If Not (Nummer < 1 Or Nummer > 32767) Then
                            If Nummer = FehlerNummer Then
                                Meldung = Trim(Mid(Meldung, ps))
                                Exit While
                            End If
                        End If
                    End If
                End If
                Meldung = ""
            End While

            FileClose(FF)

            If Len(Meldung) Then
                ps = 1
                Do
                    ps = InStr(ps, Meldung, "|") ' Zeichen austauschen
                    If ps = 0 Then
                        Exit Do
                    End If
                    Mid(Meldung, ps, 1) = Chr(10)
                Loop
            Else
                Meldung = "Fehler Nummer :" & Str(FehlerNummer) & " aufgetreten !!!"
            End If

        Else
            Meldung = "Datei " + name + " nicht gefunden !!!" + ControlChars.Lf + ControlChars.Lf
            Meldung = Meldung + "Fehler Nummer :" & Str(FehlerNummer) & " aufgetreten !!!"
        End If
        ' On the file-missing path, the returned text also names the file path that was tried.
        GetErrorText = Meldung
    End Function

    ''' <summary>
    ''' Compares the inputs with a 16-character mask in the fktDigitalInputs order. A '1' needs that
    ''' input on, a '0' needs it off, and any other character is ignored. It returns False after a
    ''' read error or an invalid mask, which gives 3.
    ''' </summary>
    Public Function fktDigitalInputsCompare( _
       ByRef Text As String, _
       ByRef ErrorCode As Short) As Boolean
        'Vergleich der Digitaleingänge mit einer Maske
        Dim Ergebnis As Boolean
        Dim Soll As Short
        Dim Ist As Short
        Dim Vergl As Short
        Dim Zaehler As Short

        GetDIN(ErrorCode)
        If ErrorCode = 0S Then
            ' The input display is refreshed from the fresh read before the mask is validated, so
            ' it updates even when the mask is rejected.
            ShowDIN()
            Dim Par As String
            Par = Text
            NormBitMask16(Par)
            If CheckMask16(Par) = -1 Then

                Soll = 0S
                Ist = 0S
                Vergl = 0S

                ' Ist gathers the positions that matter and Soll the required values, so (DINHigh
                ' And Ist) = Soll tests only those bits. For example, a mask starting with "10"
                ' followed by ignored characters gives Ist with bit indices 7 and 6 and Soll with
                ' 7. That holds when input 16 is on and input 15 is off.
                For Zaehler = 1S To 8S
                    Select Case Mid(Par, Zaehler, 1S)
                        Case "1"
                            Soll = Soll Or Power2(8S - Zaehler)
                            Ist = Ist Or Power2(8S - Zaehler)
                        Case "0"
                            Ist = Ist Or Power2(8S - Zaehler)
                    End Select
                Next

                If (DINHigh And Ist) = Soll Then
                    Vergl = Vergl Or 1S
                End If

                Soll = 0S
                Ist = 0S

                For Zaehler = 9S To 16S
                    Select Case Mid(Par, Zaehler, 1S)
                        Case "1"
                            Soll = Soll Or Power2(16S - Zaehler)
                            Ist = Ist Or Power2(16S - Zaehler)
                        Case "0"
                            Ist = Ist Or Power2(16S - Zaehler)
                    End Select
                Next

                If (DINLow And Ist) = Soll Then
                    Vergl = Vergl Or 2S
                End If

                ' Both halves must match: bit 1 of Vergl stands for the high byte and bit 2 for
                ' the low byte.
                If Vergl = 3S Then
                    Ergebnis = True
                Else
                    Ergebnis = False
                End If

            Else
                ErrorCode = 3S
            End If
        End If
        fktDigitalInputsCompare = Ergebnis
    End Function

    ''' <summary>
    ''' Sends a circular move around the centre MittelPunktA/B. DrehSinn 0 gives Achsen 2, any other
    ''' value gives 3. DrehWinkel is in degrees. The centre is folded into the first quadrant, and
    ''' the arc is counted in whole quarter turns of Schritte plus a sine remainder. Twenty-five
    ''' bytes follow MoveCircle, then HandleStep collects the end position. Offline it does nothing.
    ''' </summary>
    Public Sub XYCircle(ByVal MittelPunktA As Integer, ByVal MittelPunktB As Integer, ByVal DrehSinn As Integer, ByVal DrehWinkel As Double, ByVal Speed As Integer, ByRef ErrorCode As Integer)
        Dim RetCode As Integer

        ErrorCode = 0

        If OnlineModus = -1 Then
            ' A centre of 0,0 would make Radius 0, so A is moved to 1.
            If MittelPunktA = 0 And MittelPunktB = 0 Then
                MittelPunktA = 1
            End If
            Dim Achsen As Integer
            If DrehSinn = 0 Then
                Achsen = 2
            Else
                Achsen = 3
            End If

            ' Out-of-range angles and speeds are cut to 0..9999 degrees and 0..1000, not rejected.
            If DrehWinkel > 9999 Then
                DrehWinkel = 9999
            End If


            If DrehWinkel < 0 Then
                DrehWinkel = 0
            End If

            If Speed > 1000 Then
                Speed = 1000
            End If

            If Speed < 0 Then
                Speed = 0
            End If

            Dim XMittel As Long
            Dim YMittel As Long
            Dim X As Double
            Dim Y As Double
            Dim tmp As Integer
            Dim OAAxis As Integer = 0
            Dim UAAxis As Integer = 1
            Dim HalbPI As Double = 1.570796327
            Dim ViertelPI As Double = 0.785398163
            Dim Radius As Long
            Dim CmdByte As Integer
            Dim ArcX As Long, ArcY As Long
            Dim Schritte As Long
            Dim EndX As Long, EndY As Long
            Dim CmdWord As Integer = 6
            Dim EndwinkelX As Integer, EndwinkelY As Integer
            Dim MaxVA As Integer, MaxVX As Integer
            MaxVA = Speed
            MaxVX = Speed
            XMittel = MittelPunktA
            YMittel = MittelPunktB
            ' Degrees to radians: 90 becomes HalbPI.
            DrehWinkel = DrehWinkel * (HalbPI / 90)

            ' When exactly one coordinate is positive, the two are swapped, and Abs then folds the
            ' centre into the first quadrant. XMittel and YMittel keep the signed originals for
            ' the direction codes below.
            If (MittelPunktA > 0 And MittelPunktB <= 0) Or (MittelPunktA <= 0 And MittelPunktB > 0) Then
                tmp = MittelPunktA
                MittelPunktA = MittelPunktB
                MittelPunktB = tmp
            End If

            MittelPunktA = System.Math.Abs(MittelPunktA)
            MittelPunktB = System.Math.Abs(MittelPunktB)

            ' Radius and Schritte are Long, so both assignments round: A 300 with B 400 gives
            ' Radius 500 and Schritte 707.
            Radius = System.Math.Sqrt(CDbl(MittelPunktA) * CDbl(MittelPunktA) + CDbl(MittelPunktB) * CDbl(MittelPunktB))
            Schritte = CSng(Radius) * System.Math.Sqrt(2)
            If Achsen = 3 Then
                tmp = MittelPunktA
                MittelPunktA = MittelPunktB
                MittelPunktB = tmp
            End If

            ' If B is 0 here, A and B trade places so that the atan below divides by a nonzero
            ' value; Radius is at least 1, so both cannot be 0.
            If MittelPunktB = 0 Then
                tmp = MittelPunktA
                MittelPunktA = MittelPunktB
                MittelPunktB = tmp
            End If

            ' In the running example, A 300, B 400 and Radius 500 give EndX 300 and EndY 100.
            EndX = MittelPunktA
            EndY = Radius - MittelPunktB
            Dim Winkel As Single
            ' Winkel is atan(A/B), 0.6435 in the example. Above 45 degrees, A is replaced by
            ' Schritte - B.
            Winkel = System.Math.Atan(CSng(MittelPunktA) / CSng(MittelPunktB))
            If Winkel > ViertelPI Then
                MittelPunktA = Schritte - MittelPunktB
            End If

            ' The total angle is split into whole quarter turns in Quadrant and a remainder. When
            ' the remainder is above 45 degrees, one more quarter is counted and the remainder
            ' becomes negative.
            DrehWinkel = DrehWinkel + Winkel
            Dim Quadrant As Integer = Int(DrehWinkel / HalbPI)
            DrehWinkel = DrehWinkel - CSng(Quadrant * HalbPI)
            If DrehWinkel > ViertelPI Then
                Quadrant = Quadrant + 1
                DrehWinkel = DrehWinkel - HalbPI
            End If

            ' Example, 90 degrees: total 2.2143, Quadrant 1, remainder 0.6435, sine 0.6 times 500
            ' gives 300, so ArcY = 707 + 300 - 300 = 707.
            ArcY = Quadrant * Schritte + CLng(System.Math.Sin(DrehWinkel) * CSng(Radius)) - MittelPunktA
            ' CmdByte starts at 16 from OAAxis 0 and UAAxis 1. Adding 4*OAAxis + UAAxis later
            ' gives 17 if the axis numbers stay and 20 if they are swapped.
            CmdByte = 64 * OAAxis + 16 * UAAxis
            ' CmdWord becomes 27 for Achsen 2 and 18 for Achsen 3. The signs of the original
            ' centre choose 0 or 255 for EndwinkelX/Y and whether the axis numbers swap. In the
            ' example, XMittel 300 and YMittel 400 give 255, 0, no swap and CmdByte 17.
            If Achsen = 2 Then 'Links
                CmdWord = 33 - CmdWord
                If XMittel <= 0 And YMittel < 0 Then
                    EndwinkelX = 0
                    EndwinkelY = 255
                ElseIf XMittel < 0 And YMittel >= 0 Then
                    EndwinkelX = 255
                    EndwinkelY = 255
                    tmp = OAAxis
                    OAAxis = UAAxis
                    UAAxis = tmp
                ElseIf XMittel >= 0 And YMittel > 0 Then
                    EndwinkelX = 255
                    EndwinkelY = 0
                Else
                    EndwinkelX = 0
                    EndwinkelY = 0
                    tmp = OAAxis
                    OAAxis = UAAxis
                    UAAxis = tmp
                End If
            Else
                CmdWord = 24 - CmdWord
                If XMittel < 0 And YMittel <= 0 Then
                    EndwinkelX = 255
                    EndwinkelY = 0
                    tmp = OAAxis
                    OAAxis = UAAxis
                    UAAxis = tmp
                ElseIf XMittel <= 0 And YMittel > 0 Then
                    EndwinkelX = 0
                    EndwinkelY = 0
                ElseIf XMittel > 0 And YMittel >= 0 Then
                    EndwinkelX = 0
                    EndwinkelY = 255
                    tmp = OAAxis
                    OAAxis = UAAxis
                    UAAxis = tmp
                Else
                    EndwinkelX = 255
                    EndwinkelY = 255
                End If
            End If
            CmdByte = CmdByte + 4 * OAAxis + UAAxis
            XMittel = EndX
            YMittel = Radius - EndY
            X = EndX
            Y = EndY
            ' Example continued: X 300 and Y 100 give ArcX = 500 + Int(200 * 449.5 - 90000) - 1 =
            ' 399, and YMittel becomes 500 - 100 = 400.
            ArcX = Radius + Int(2 * Y * (Radius - (Y + 1) / 2) - X * X) - 1
            SendByte(MoveCircle)
            WaitByte(RetCode, ErrorCode)
            ' An earlier WaitByte error is kept; otherwise any reply other than SYN becomes 2 and
            ' ends the call before the payload.
            checkSYN(RetCode, ErrorCode)
            If ErrorCode <> 0 Then
                Exit Sub
            End If

            SendByte(CmdWord) 'CodeID
            SendByte(Achsen) 'DriveID
            SendByte(&H3) 'Startingspeed
            ' MaxVX goes out twice as high and low byte. Each 24-bit value is masked before
            ' dividing, high byte first, so negative values go out as 24-bit two's complement.
            SendByte(CByte((MaxVX And &HFF00) / 256))
            SendByte(CByte(MaxVX And &HFF))
            SendByte(CByte((MaxVX And &HFF00) / 256))
            SendByte(CByte(MaxVX And &HFF))
            SendByte(CmdByte) 'PenDef
            SendByte(EndwinkelX)
            SendByte(EndwinkelY)
            SendByte(CByte((ArcY And &HFF0000) / 256 / 256))
            SendByte(CByte((ArcY And &HFF00) / 256))
            SendByte(CByte(ArcY And &HFF))
            SendByte(CByte((Radius And &HFF0000) / 256 / 256))
            SendByte(CByte((Radius And &HFF00) / 256))
            SendByte(CByte(Radius And &HFF))
            SendByte(CByte((ArcX And &HFF0000) / 256 / 256))
            SendByte(CByte((ArcX And &HFF00) / 256))
            SendByte(CByte(ArcX And &HFF))
            SendByte(CByte((XMittel And &HFF0000) / 256 / 256))
            SendByte(CByte((XMittel And &HFF00) / 256))
            SendByte(CByte(XMittel And &HFF))
            SendByte(CByte((YMittel And &HFF0000) / 256 / 256))
            SendByte(CByte((YMittel And &HFF00) / 256))
            SendByte(CByte(YMittel And &HFF))
            ' The reply after the payload only matters through ErrorCode; HandleStep then reads
            ' the end position into IstSchritteX/Y.
            WaitByte(RetCode, ErrorCode)
            If ErrorCode = 0 Then
                HandleStep(ErrorCode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves an existing error untouched; only with ErrorCode 0 does a reply other than SYN set 2.
    ''' </summary>
    Public Sub checkSYN(ByVal RetCode As Integer, ByRef ErrorCode As Integer)
        If ErrorCode = 0 Then
            If RetCode <> SYN Then
                ErrorCode = 2
            End If
        End If
    End Sub

End Class
