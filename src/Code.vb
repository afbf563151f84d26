' Turns script source into a list of stack-machine instructions and executes them, driving I/O,
' motor, file, window and dialog calls from the script. Compile chooses a text-file or string
' input by the source's suffix, resets the instruction list and error object, and hands the stream
' and this object to SyntaxAnalyser.Parse. Add appends instructions and FixUp rewrites their
' operands. Run starts Interpret only while the error number is 0. Interpret walks m_code from
' address 1 with m_pc, passing every value through the stack and scope chain in m_scopes, whose
' outermost scope is m_external. Hosts take part through the events and through Cancel, which is
' checked after every instruction.
Option Explicit On

Friend Class Code
    ''' <summary>
    ''' Each item is an Object array whose element 0 holds an Opcodes value and whose later elements
    ''' are the operands. The Collection is 1-based, so an item's index is its address. Jump
    ''' operands, Add's return value and m_pc all use that address.
    ''' </summary>
    Private m_code As Collection
    ''' <summary>
    ''' Holds the value stack and the chain of scopes for one run. Interpret replaces it with a new
    ''' Scopes at every start, so nothing a script allocates carries over into the next run.
    ''' </summary>
    Private m_scopes As Obrivo.Scopes
    ''' <summary>
    ''' Address of the instruction being executed. Being Int16, it limits programs to 32767
    ''' instructions. Add and EndOfCodePC convert the count to Int16 as well, and CType throws an
    ''' overflow exception above that.
    ''' </summary>
    Private m_pc As Int16
    ''' <summary>
    ''' Scope for names supplied by the host through ExternalsAdd. It is pushed first in every run.
    ''' It is kept across runs and across Compile until ExternalClear replaces it.
    ''' </summary>
    Private m_external As Obrivo.Scope

    ''' <summary>
    ''' Checked only by opMsgbox and opInputbox. While False, these instructions raise error
    ''' vbObjectError + 64 instead of opening a dialog. It starts as False.
    ''' </summary>
    Private m_AllowUI As Boolean
    Private m_Timeout As Int32

    ''' <summary>
    ''' Set by the host through Cancel. Interpret clears it at the start of a run and tests it after
    ''' every instruction.
    ''' </summary>
    Private m_cancelled As Boolean
    ''' <summary>
    ''' True only while Interpret executes. It is set to False at the normal end of the loop and
    ''' before every error raised from inside the loop.
    ''' </summary>
    Private m_running As Boolean
    ''' <summary>
    ''' Replaced with a new object by each Compile and passed to the analyser, so compile errors and
    ''' runtime errors of one program land in the same object. Run does not start while its Number
    ''' is nonzero.
    ''' </summary>
    Private m_error As InterpreterError


    ''' <summary>
    ''' Raised by opAssign when m_scopes.Assign fails for a name. accepted starts False, and a
    ''' handler that stores the value itself sets it True. Otherwise the interpreter allocates a new
    ''' variable of that name through m_scopes.Allocate.
    ''' </summary>
    Event Assign(ByVal name As String, ByVal Value As Object, ByRef accepted As Boolean)
    ''' <summary>
    ''' The debug events are raised by the matching opcodes, with a payload only for DebugPrint.
    ''' Each one is preceded by Application.DoEvents, so pending window messages are processed
    ''' first.
    ''' </summary>
    Event DebugClear()
    Event DebugHide()
    Event DebugPrint(ByVal msg As String)
    Event DebugShow()
    Event DebugTest()
    ''' <summary>
    ''' Raised by opPushVariable when the name is not found in the scope chain. A handler supplies
    ''' the value by setting Value and setting accepted to True. With accepted still False the run
    ''' stops with error vbObjectError + 66, and a Value of Nothing stops it with error 65.
    ''' </summary>
    Event Retrieve(ByVal name As String, ByRef Value As Object, ByRef accepted As Boolean)
    Event Timeout(ByRef continue_renamed As Boolean)

    ''' <summary>
    ''' Sets the defaults used until the first Compile: an empty instruction list, an error object,
    ''' an empty external scope and a timeout of 60000. Compile replaces the list and the error
    ''' object again.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        m_code = New Collection
        m_error = New InterpreterError
        m_external = New Scope
        m_Timeout = 60000
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Builds a fresh program from source. When the last four characters are .CBP or .TXT, compared
    ''' case-insensitively, source is taken as a file name and read through TextfileInputStream.
    ''' Otherwise the text itself is parsed through StringInputStream. For example, "demo.cbp" gives
    ''' ".CBP" and the file is read. A source of "x=1" is shorter than four characters, so Right$
    ''' returns all of it and the text is parsed. optionExplicit and allowExternal are only passed
    ''' on to Parse.
    ''' </summary>
    Public Function Compile(ByRef source As String, Optional ByVal optionExplicit As Boolean = True, Optional ByVal allowExternal As Boolean = True) As String
        Dim Filenamesuffix As String = UCase$(Right$(source, 4))
        Dim analyser As SyntaxAnalyser
        Dim Inputstream As _IInputStream
        If Filenamesuffix = ".CBP" Or Filenamesuffix = ".TXT" Then
            Inputstream = New TextfileInputStream
        Else
            Inputstream = New StringInputStream
        End If

        analyser = New SyntaxAnalyser
        ' The error object and the instruction list are replaced before Parse. The previous
        ' program's errors and instructions are therefore dropped even if parsing fails, and the
        ' next Add returns address 1.
        m_error = New InterpreterError
        analyser.Error_Renamed = m_error
        Me.m_code = New Microsoft.VisualBasic.Collection
        analyser.Parse(Inputstream.Connect(source), Me, optionExplicit, allowExternal)
        ' Returns the RTF of the active control in the active child window of mdiObrivoMain. That
        ' control must be a RichTextBox, otherwise the cast throws. With no active child, the
        ' member access fails.
        Return CType(My.Forms.mdiObrivoMain.ActiveMdiChild.ActiveControl, Windows.Forms.RichTextBox).Rtf
    End Function

    ''' <summary>
    ''' Executes the compiled instructions synchronously on the caller's thread, and only when the
    ''' last Compile left error number 0. ObrivoStop is cleared before the loop starts. Interpret
    ''' calls Application.DoEvents after every instruction, so UI events are handled while this call
    ''' is still running.
    ''' </summary>
    Public Sub Run()
        If Me.m_error.Number = 0 Then
            ObrivoStop = False
            Interpret()
        End If
    End Sub

    ''' <summary>
    ''' Returns the object currently in use. Compile creates a new one, so a reference fetched
    ''' before Compile does not show the new program's errors.
    ''' </summary>
    Public ReadOnly Property Error_Renamed() As InterpreterError
        Get
            Error_Renamed = m_error
        End Get
    End Property

    Public Property AllowUI() As Boolean
        Get
            AllowUI = m_AllowUI
        End Get
        Set(ByVal Value As Boolean)
            m_AllowUI = Value
        End Set
    End Property

    Public Property Timeout_Renamed() As Int32
        Get
            Timeout_Renamed = m_Timeout
        End Get
        Set(ByVal Value As Int32)
            m_Timeout = Value
        End Set
    End Property


    ''' <summary>
    ''' Setting it True while Running stops the program after the current instruction with error
    ''' vbObjectError + 63. The loop tests it after each step and calls DoEvents, so UI handlers get
    ''' a chance to set it. Setting it before Run has no effect, because Interpret clears it on
    ''' start.
    ''' </summary>
    Public Property Cancel() As Boolean
        Get
            Cancel = m_cancelled
        End Get
        Set(ByVal Value As Boolean)
            m_cancelled = Value
        End Set
    End Property


    Public ReadOnly Property Running() As Boolean
        Get
            Running = m_running
        End Get
    End Property


    ''' <summary>
    ''' Number of instructions, which is also the address of the last one. A jump to EndOfCodePC + 1
    ''' ends the program, because Interpret loops only while m_pc &lt;= Count.
    ''' </summary>
    Friend ReadOnly Property EndOfCodePC() As Int16
        Get
            EndOfCodePC = CType(m_code.Count, Int16)
        End Get
    End Property

    ''' <summary>
    ''' Declares a host-supplied name in the external scope, which Interpret pushes as the outermost
    ''' scope of every later run. Returns the Identifier from Scope.Allocate. The kind defaults to a
    ''' variable.
    ''' </summary>
    Public Function ExternalsAdd(ByVal name As String, Optional ByVal Value As Object = Nothing, Optional ByVal idType As Identifier.IdentifierTypes = Identifier.IdentifierTypes.idVariable) As Identifier
        Return m_external.Allocate(name, Value, idType)
    End Function

    ''' <summary>
    ''' Replaces the external scope with an empty one. A run already in progress keeps the scope
    ''' object it pushed at its start, so the change applies from the next Run.
    ''' </summary>
    Public Sub ExternalClear()
        m_external = New Scope
    End Sub


    ''' <summary>
    ''' Operation codes stored in element 0 of each instruction. The values are implicit and start
    ''' at 0 in declaration order: opAllocConst = 0, opAdd = 7, opSqr = 88. Inserting a member
    ''' renumbers every later one. GetOpCodeName maps the numbers back to names for Dump.
    ''' </summary>
    Public Enum Opcodes
        opAllocConst
        opAllocVar
        opPushValue
        opPushVariable
        opPop
        opPopWithIndex
        opAssign
        opAdd
        opSub
        opMultiplication
        opDivision
        opDiv
        opMod
        opPower
        opStringConcat
        opOr
        opAnd
        opEq
        opNotEq
        oplt
        opLEq
        opGt
        opGEq
        opNegate
        opNot
        opFactorial
        opSin
        opCos
        opTan
        opATan
        opDebugPrint
        opDebugClear
        opDebugShow
        opDebugHide
        opMsgbox
        opDoEvents
        opInputbox
        opJump
        opJumpTrue
        opJumpFalse
        opJumpPop
        opPushScope
        opPopScope
        opCall
        opReturn
        opWait
        opDigitOutput
        opDigitOutputs
        opDigitInput
        opDigitInputs
        opAnalogOutput
        opAnalogInput
        opSMot
        opSGerade
        opDMot
        opAMot
        opPopWithIndexForNextStep
        opCompareForNextStep
        opGetTimer
        opDigitInputsCompare
        opValBin
        opSMotPos
        opSMotHome
        opSMotCircle
        opAInLoadTable
        opAInUseTable
        opAInTableUnit
        opRandBruch
        opRandGanz
        opGetSecond
        opGetMinute
        opGetHour
        opGetDay
        opGetMonth
        opGetYear
        opDInTimer
        opDInGatedTimer
        opKeyPressed
        opDInPeriodDuration
        opCountEdges
        opCountEdgesInTime
        opAppendLineToFile
        opClearFile
        opDeleteFile
        opExistFile
        opCreateWindow
        opChangeWindow
        opValString
        opSqr
    End Enum

    ''' <summary>
    ''' Writes a listing of the instructions to a fixed file path, one line per instruction in
    ''' address order. The file is opened for output with a read/write lock, so an existing file is
    ''' overwritten.
    ''' </summary>
    Public Sub Dump()
        Dim DumpFileNum As Integer
        DumpFileNum = FreeFile()
        FileOpen(DumpFileNum, "c:\windows\temp\ObrivoCodeDump.txt", OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
        Dim Instruction As Object
        Dim I As Int16
        Dim digits As Int16
        ' digits is the width of the largest address, so every address is right-aligned to the
        ' same width. For example, 150 instructions give 3 and 12000 give 5.
        If m_code.Count >= 10000 Then
            digits = 5
        ElseIf m_code.Count >= 1000 Then
            digits = 4
        ElseIf m_code.Count >= 100 Then
            digits = 3
        ElseIf m_code.Count >= 10 Then
            digits = 2
        Else
            digits = 1
        End If
        For I = 1 To CType(m_code.Count, Int16)
            Instruction = m_code.Item(I)
            DumpInstruction(DumpFileNum, digits, I, Instruction)
        Next
        FileClose(DumpFileNum)
    End Sub


    ''' <summary>
    ''' Appends one instruction and returns its address. The array gets the opcode at 0 and the
    ''' parameters after it. With no parameters UBound is -1, so the array holds only the opcode.
    ''' For example, with four instructions present, Add(opJump, 0) stores {opJump, 0} and returns
    ''' 5.
    ''' </summary>
    Friend Function Add(ByVal opCode As Opcodes, ByVal ParamArray parameters() As Object) As Int16
        Dim I As Int16
        Dim o(0 To UBound(parameters) + 1) As Object
        o(0) = opCode
        For I = 0 To UBound(parameters)
            o(I + 1) = parameters(I)
        Next
        Me.m_code.Add(o, , , )
        Add = CType(m_code.Count, Int16)
    End Function

    ''' <summary>
    ''' Replaces all operands of the instruction at Index while keeping its opcode, so an operand
    ''' known only later, such as an address, can be filled in. A Collection item cannot be replaced
    ''' in place, so the item is removed and reinserted. When Index was the last address it exceeds
    ''' Count after Remove, and the item is appended. With 10 instructions, FixUp(10, 25) appends at
    ''' 10 again. FixUp(4, 25) inserts before the item that moved into position 4, so the new item
    ''' is again at 4.
    ''' </summary>
    Friend Sub FixUp(ByVal Index As Int16, ByVal ParamArray parameters() As Object)
        Dim I As Int16
        Dim o(0 To UBound(parameters) + 1) As Object
        o(0) = m_code(Index)(0)
        For I = 0 To UBound(parameters)
            o(I + 1) = parameters(I)
        Next
        m_code.Remove(Index)
        If Index > m_code.Count Then
            m_code.Add(o)
        Else
            m_code.Add(o, , Index)
        End If
    End Sub

    ''' <summary>
    ''' Fetch-dispatch loop over m_code. Each instruction either leaves m_pc alone or sets it to
    ''' target - 1, and the shared increment after the Select then moves to the next address.
    ''' Failures go through m_error.Raise with vbObjectError offsets: 61 for arithmetic and device
    ''' calls, 63 for cancellation, 64 for dialogs while AllowUI is False, 65 for a variable without
    ''' a value and 66 for an unknown variable. An opcode with no matching Case does nothing, and
    ''' execution continues.
    ''' </summary>
    Private Sub Interpret()
        Dim d1, d2, title As Object
        Dim d3 As String
        Dim endWert As Double
        Dim l_input As Integer
        Dim l_value As Integer
        Dim ainNummer As Byte
        Dim b_input As Boolean
        Dim accepted As Boolean
        Dim ErrNr As Int16
        Dim ErrText As String
        Dim forStep As Object = 0

        ' Each run gets a new Scopes. The external scope is pushed first and a second level is
        ' pushed with Nothing, the same call that opPushScope makes.
        m_scopes = New Scopes
        m_scopes.PushScope(m_external)
        m_scopes.PushScope(Nothing)
        m_cancelled = False
        m_running = True
        ' Interpreten-Loop
        Dim tmp As Object
        Dim Instruction As Object
        ' Addresses are 1-based like the Collection. The loop ends when m_pc moves past the last
        ' instruction, either by falling off the end or by a jump to Count + 1.
        m_pc = 1
        Do While m_pc <= m_code.Count
            Instruction = m_code.Item(m_pc)
            Select Case Instruction(0)
                ' Constants take their value from the second operand. Variables start as Nothing,
                ' so reading one before any opAssign stops the run with error 65 in
                ' opPushVariable.
                Case Code.Opcodes.opAllocConst
                    m_scopes.Allocate(CType(Instruction(1), String), Instruction(2), Identifier.IdentifierTypes.idConst)
                Case Code.Opcodes.opAllocVar
                    m_scopes.Allocate(CType(Instruction(1), String), Nothing, Identifier.IdentifierTypes.idVariable)
                Case Code.Opcodes.opPushValue
                    m_scopes.Push(Instruction(1))

                Case Code.Opcodes.opPushVariable
                    ' Resume Next turns a failed lookup into Err.Number, so the host gets a chance
                    ' through the Retrieve event before the run is stopped. This handler stays
                    ' active until the On Error GoTo 0 after the Select.
                    On Error Resume Next
                    tmp = m_scopes.Retrieve(CType(Instruction(1), String)).Value
                    If Err.Number Then
                        ' accepted is shared by every case, so it is reset before each event. A
                        ' handler must set it True explicitly.
                        accepted = False
                        RaiseEvent Retrieve(CType(Instruction(1), String), tmp, accepted)
                        If Not accepted Then
                            'Retrieving was not Accepted
                            On Error GoTo 0
                            m_running = False
                            m_error.Raise(vbObjectError + 66, "Programmlauf", "Unbekannte Variable '" & Instruction(1) & "'")
                        End If
                    End If
                    ' A value of Nothing counts as unassigned, whether it came from the scope or
                    ' from the Retrieve handler.
                    If IsNothing(tmp) Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 65, "Programmlauf", "Variable '" & Instruction(1) & "' es wurde noch kein Wert zugewiesen")
                    End If
                    m_scopes.Push(tmp)

                Case Code.Opcodes.opPop
                    ' The popped value goes to tmp and is otherwise discarded.
                    tmp = m_scopes.Pop

                Case Code.Opcodes.opPopWithIndex
                    m_scopes.Push(m_scopes.Pop(CType(Instruction(1), Int16)))

                Case Code.Opcodes.opPopWithIndexForNextStep
                    ' Keeps the step value in forStep for the following opCompareForNextStep. forStep
                    ' holds only the latest step read and starts at 0 on every run. A compare
                    ' without a preceding step read therefore tests with >=.
                    forStep = m_scopes.Pop(CType(Instruction(1), Int16))
                    m_scopes.Push(forStep)

                Case Code.Opcodes.opAssign
                    ' Resume Next covers both the pop and the assignment, so a failing Assign is
                    ' caught here and handed to the Assign event.
                    On Error Resume Next
                    tmp = m_scopes.Pop
                    m_scopes.Assign(CType(Instruction(1), String), tmp)
                    If Err.Number Then
                        accepted = False
                        RaiseEvent Assign(CType(Instruction(1), String), tmp, accepted)
                        If Not accepted Then
                            ' With no accepting handler, the name is allocated as a new variable
                            ' holding the popped value. At run time an assignment alone is
                            ' therefore enough to create a variable.
                            m_scopes.Allocate(CType(Instruction(1), String), tmp, Identifier.IdentifierTypes.idVariable)
                        End If
                    End If

                Case Code.Opcodes.opAdd, Code.Opcodes.opSub, Code.Opcodes.opMultiplication, Code.Opcodes.opDivision, Code.Opcodes.opDiv, Code.Opcodes.opMod, Code.Opcodes.opPower, Code.Opcodes.opStringConcat, Code.Opcodes.opOr, Code.Opcodes.opAnd, Code.Opcodes.opEq, Code.Opcodes.opNotEq, Code.Opcodes.oplt, Code.Opcodes.opLEq, Code.Opcodes.opGt, Code.Opcodes.opGEq, Code.Opcodes.opCompareForNextStep
                    ' The right operand is on top, so it is popped first into tmp and the left
                    ' one into d1. For a - b, b is popped first and d1 - tmp gives a - b.
                    tmp = m_scopes.Pop
                    d1 = m_scopes.Pop
                    ' Operators are late-bound on Object values, so the result type follows the
                    ' operands. For example, 7 / 2 gives 3.5, 7 \ 2 gives 3, 7 Mod 2 gives 1, and
                    ' & joins text. Failures such as 7 \ 0, Mod by zero or a type mismatch set Err
                    ' and end in error 61. 7 / 0 does not fail and yields infinity.
                    On Error Resume Next
                    Select Case Instruction(0)
                        Case Code.Opcodes.opAdd
                            m_scopes.Push(d1 + tmp)
                        Case Code.Opcodes.opSub
                            m_scopes.Push(d1 - tmp)
                        Case Code.Opcodes.opMultiplication
                            m_scopes.Push(d1 * tmp)
                        Case Code.Opcodes.opDivision
                            m_scopes.Push(d1 / tmp)
                        Case Code.Opcodes.opDiv
                            m_scopes.Push(d1 \ tmp)
                        Case Code.Opcodes.opMod
                            m_scopes.Push(d1 Mod tmp)
                        Case Code.Opcodes.opPower
                            m_scopes.Push(d1 ^ tmp)
                        Case Code.Opcodes.opStringConcat
                            m_scopes.Push(d1 & tmp)
                        ' Or and And work on two values already evaluated onto the stack. They are
                        ' logical on Booleans and bitwise on integers, so 6 And 3 gives 2.
                        Case Code.Opcodes.opOr
                            m_scopes.Push(d1 Or tmp)
                        Case Code.Opcodes.opAnd
                            m_scopes.Push(d1 And tmp)
                        ' Comparisons push a Boolean, which opJumpTrue and opJumpFalse consume.
                        Case Code.Opcodes.opEq
                            m_scopes.Push(d1 = tmp)
                        Case Code.Opcodes.opNotEq
                            m_scopes.Push(d1 <> tmp)
                        Case Code.Opcodes.oplt
                            m_scopes.Push(d1 < tmp)
                        Case Code.Opcodes.opLEq
                            m_scopes.Push(d1 <= tmp)
                        Case Code.Opcodes.opGt
                            m_scopes.Push(d1 > tmp)
                        Case Code.Opcodes.opGEq
                            m_scopes.Push(d1 >= tmp)
                        Case Code.Opcodes.opCompareForNextStep
                            ' The comparison direction follows the sign of the step. A negative
                            ' step pushes d1 <= tmp; a zero or positive one pushes d1 >= tmp.
                            If forStep < 0 Then
                                m_scopes.Push(d1 <= tmp)
                            Else
                                m_scopes.Push(d1 >= tmp)
                            End If
                    End Select
                    If Err.Number Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Rechenfehler (" & Instruction(0) & "): " & ErrText)
                    End If

                Case Code.Opcodes.opNegate, Code.Opcodes.opNot, Code.Opcodes.opFactorial, Code.Opcodes.opSin, Code.Opcodes.opCos, Code.Opcodes.opTan, Code.Opcodes.opATan
                    d1 = m_scopes.Pop
                    ' As in the binary cases, errors raised here become error 61. These include an
                    ' overflow or a negative argument in Factorial.
                    On Error Resume Next
                    Select Case Instruction(0)
                        Case Code.Opcodes.opNegate
                            m_scopes.Push(-d1)
                        ' Not is logical on a Boolean and bitwise on an integer, so Not 5 gives
                        ' -6.
                        Case Code.Opcodes.opNot
                            m_scopes.Push(Not d1)
                        ' The operand is converted to Integer first, rounding halves to even, so
                        ' 4.5 gives 4 and 5.5 gives 6. 12 is the largest argument whose factorial
                        ' fits in an Integer; 13 overflows.
                        Case Code.Opcodes.opFactorial
                            m_scopes.Push(Factorial(CType(d1, Integer)))
                        ' Sin, Cos and Tan take their argument in radians, and ATan returns
                        ' radians.
                        Case Code.Opcodes.opSin
                            m_scopes.Push(Math.Sin(CType(d1, Double)))
                        Case Code.Opcodes.opCos
                            m_scopes.Push(Math.Cos(CType(d1, Double)))
                        Case Code.Opcodes.opTan
                            m_scopes.Push(Math.Tan(CType(d1, Double)))
                        Case Code.Opcodes.opATan
                            m_scopes.Push(Math.Atan(CType(d1, Double)))
                    End Select
                    If Err.Number Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Rechenfehler ( " & Instruction(0) & "): " & ErrText)
                    End If

                Case Code.Opcodes.opDebugPrint
                    ' Pops one value and passes it to the DebugPrint handlers as text. For
                    ' example, 3.5 arrives with the current culture's decimal separator.
                    Application.DoEvents()
                    RaiseEvent DebugPrint(CType(m_scopes.Pop, String))

                Case Code.Opcodes.opDebugClear
                    Application.DoEvents()
                    RaiseEvent DebugClear()

                Case Code.Opcodes.opWait
                    ' The single argument is converted to Single inside the guarded region, so a
                    ' non-numeric value ends in error 61.
                    d1 = m_scopes.Pop
                    On Error Resume Next
                    SubWait(CType(d1, Single))
                    If Err.Number Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Wait " & ErrText)
                    End If

                Case Code.Opcodes.opDigitOutput
                    ' Two arguments are pushed in script order, so the second one is popped first
                    ' into d2. Pushing 3 then 1 calls SubDigitalOutput(3, 1, ErrNr).
                    d2 = m_scopes.Pop
                    d1 = m_scopes.Pop
                    On Error Resume Next
                    ObrivoCommunication.SubDigitalOutput(CType(d1, Short), CType(d2, Short), ErrNr)
                    ' A device call can fail in two ways. A runtime error is caught by Resume
                    ' Next, or the callee writes a nonzero code into ErrNr, which GetErrorText
                    ' turns into text. Error 438 is left out of the first check, so a call that
                    ' raises it continues unless ErrNr is set. The cases below repeat this check,
                    ' each with its own message.
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Dout " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Dout " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If


                Case Code.Opcodes.opDigitOutputs
                    ' The single argument is converted to String before Resume Next is set. A
                    ' failing conversion therefore leaves Interpret as an exception rather than
                    ' error 61.
                    d3 = CType(m_scopes.Pop, String)
                    On Error Resume Next
                    ObrivoCommunication.SubDigitalOutputs(d3, ErrNr)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Douts " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Douts " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opDigitInput
                    On Error Resume Next
                    ' The argument is popped and converted inside the call, after Resume Next is
                    ' set. The result of fktDigitalInput is pushed.
                    m_scopes.Push(ObrivoCommunication.fktDigitalInput(CType(m_scopes.Pop, Short), ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Din " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Din " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opDigitInputs
                    On Error Resume Next
                    ' Takes no argument and pushes what fktDigitalInputs returns.
                    m_scopes.Push(ObrivoCommunication.fktDigitalInputs(ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Dins" & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Dins " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opAnalogOutput
                    ' Same argument order as opDigitOutput: the second argument is popped first
                    ' into d2.
                    d2 = m_scopes.Pop
                    d1 = m_scopes.Pop
                    On Error Resume Next
                    ObrivoCommunication.SubAnalogOutput(CType(d1, Short), CType(d2, Short), ErrNr)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Aout " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Aout " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opAnalogInput
                    On Error Resume Next
                    ' Pops one argument and pushes the value from fktAnalogInput.
                    m_scopes.Push(ObrivoCommunication.fktAnalogInput(CType(m_scopes.Pop, Short), ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Ain " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Ain " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opSMot
                    tmp = m_scopes.Pop
                    d1 = m_scopes.Pop
                    d2 = m_scopes.Pop
                    ' The four pops and the Integer conversion come before Resume Next, so a
                    ' non-numeric axis raises directly out of Interpret instead of as error 61.
                    l_input = CType(m_scopes.Pop, Integer)
                    On Error Resume Next
                    ' Only axis 1 or 2 moves. Any other value pops the arguments, calls nothing
                    ' and raises no error. Arguments are popped last-first, so the script order is
                    ' axis, d2, d1, tmp.
                    If l_input < 3 And l_input > 0 Then
                        ObrivoCommunication.Gerade(CShort(d2), CShort(l_input), CInt(d1), CInt(d1), CShort(tmp), ErrNr)
                    End If
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SMot " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SMot " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opSMotPos
                    ' Pushes exactly one value for an integer argument: IstSchritteX for 1,
                    ' IstSchritteY for 2, and 0 above 2 or below 1. No device call is made.
                    On Error Resume Next
                    d2 = m_scopes.Pop
                    If d2 = 1 Then
                        m_scopes.Push(IstSchritteX)
                    ElseIf d2 = 2 Then
                        m_scopes.Push(IstSchritteY)
                    End If
                    If d2 > 2 Or d2 < 1 Then
                        m_scopes.Push(0)
                    End If
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SMotPos " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SMotPos " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opSMotHome
                    ' Argument 1 calls XHome and argument 2 calls YHome, both with RampeStart. Any
                    ' other value is popped and nothing else happens.
                    On Error Resume Next
                    d2 = m_scopes.Pop
                    If d2 = 1 Then
                        ObrivoCommunication.XHome(RampeStart, ErrNr)
                    ElseIf d2 = 2 Then
                        ObrivoCommunication.YHome(RampeStart, ErrNr)
                    End If
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SMotHome " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SMotHome " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opSMotCircle
                    On Error Resume Next
                    ' Five arguments are popped in reverse. The script order is therefore
                    ' mittelpunktX, mittelpunktY, drehSinn, drehWinkel and last the value held in
                    ' l_input, and XYCircle receives them in that order.
                    l_input = CType(m_scopes.Pop, Integer)
                    Dim drehWinkel, drehSinn, mittelpunktY, mittelpunktX As Integer
                    drehWinkel = CType(m_scopes.Pop, Integer)
                    drehSinn = CType(m_scopes.Pop, Integer)
                    mittelpunktY = CType(m_scopes.Pop, Integer)
                    mittelpunktX = CType(m_scopes.Pop, Integer)
                    ObrivoCommunication.XYCircle(mittelpunktX, mittelpunktY, drehSinn, drehWinkel, l_input, ErrNr)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SMotCircle " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SMotCircle " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opAInLoadTable
                    On Error Resume Next
                    ' One text argument; the returned value is pushed.
                    d3 = CType(m_scopes.Pop, String)
                    m_scopes.Push(OBRIVOBefehlAInLoadTable(d3, ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AInLoadTable " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AInLoadTable " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opAInUseTable
                    On Error Resume Next
                    ' Two arguments, text first and number second. The number is popped first into
                    ' ainNummer as a Byte, so a value outside 0 to 255 fails the conversion and
                    ' ends in error 61.
                    ainNummer = CType(m_scopes.Pop, Byte)
                    d3 = CType(m_scopes.Pop, String)
                    m_scopes.Push(OBRIVOBefehlAInUseTable(d3, ainNummer, ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AInUseTable " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AInUseTable " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opAInTableUnit
                    On Error Resume Next
                    ' One text argument; the result is pushed.
                    d3 = CType(m_scopes.Pop, String)
                    m_scopes.Push(OBRIVOBefehlAInTableUnit(d3, ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AInTableUnit " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AInTableUnit " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opRandBruch
                    On Error Resume Next
                    endWert = CType(m_scopes.Pop, Double)
                    ' endWert holds the second argument, and the first is popped inside the call.
                    ' RandomInteger below uses the same order.
                    m_scopes.Push(OBRIVOBefehlRandomDecimal(CType(m_scopes.Pop, Double), endWert, ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler RandomDecimal " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler RandomDecimal " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opRandGanz
                    On Error Resume Next
                    l_input = CType(m_scopes.Pop, Integer)
                    m_scopes.Push(OBRIVOBefehlRandomInteger(CType(m_scopes.Pop, Integer), l_input, ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler RandomInteger " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler RandomInteger " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                ' GetSecond through GetYear take no arguments and each pushes one value.
                Case Code.Opcodes.opGetSecond
                    On Error Resume Next
                    m_scopes.Push(OBRIVOBefehlGetSecond)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetSecond " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetSecond " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opGetMinute
                    On Error Resume Next
                    m_scopes.Push(OBRIVOBefehlGetMinute)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetMinute " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetMinute " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opGetHour
                    On Error Resume Next
                    m_scopes.Push(OBRIVOBefehlGetHour)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetHour " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetHour " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opGetDay
                    On Error Resume Next
                    m_scopes.Push(OBRIVOBefehlGetDay)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetDay " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetDay " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opGetMonth
                    On Error Resume Next
                    m_scopes.Push(OBRIVOBefehlGetMonth)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetMonth " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetMonth " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opGetYear
                    On Error Resume Next
                    m_scopes.Push(OBRIVOBefehlGetYear)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetYear " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetYear " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If


                Case Code.Opcodes.opDInTimer
                    On Error Resume Next
                    ' These timer and counter instructions run only when ObrivoVersion is at least
                    ' 101 or OnlineModus is 0. Otherwise the arguments stay on the stack and ErrNr
                    ' 23 is reported through GetErrorText.
                    If ObrivoVersion >= 101 Or OnlineModus = 0 Then
                        ' Two Integer arguments. The second is popped first into l_value, and the
                        ' result is pushed.
                        l_value = CType(m_scopes.Pop, Integer)
                        l_input = CType(m_scopes.Pop, Integer)
                        m_scopes.Push(OBRIVOBefehlDInTimer(l_input, l_value, ErrNr))
                    Else
                        ErrNr = 23
                    End If
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DInTimer " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DInTimer " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opDInGatedTimer
                    On Error Resume Next
                    If ObrivoVersion >= 101 Or OnlineModus = 0 Then
                        ' Here and in opDInPeriodDuration and opCountEdges, a Boolean is popped
                        ' before an Integer. The script therefore passes the number first and the
                        ' flag second, and the result is pushed.
                        b_input = CType(m_scopes.Pop, Boolean)
                        l_input = CType(m_scopes.Pop, Integer)
                        m_scopes.Push(OBRIVOBefehlDInGatedTimer(l_input, b_input, ErrNr))
                    Else
                        ErrNr = 23
                    End If
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DInGatedTimer " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DInGatedTimer " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If


                Case Code.Opcodes.opKeyPressed
                    On Error Resume Next
                    ' Takes no argument and pushes the result. Its ErrNr is checked as for the
                    ' device calls.
                    m_scopes.Push(OBRIVOBefehlKeyPressed(ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler KeyPressed " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler KeyPressed " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If


                Case Code.Opcodes.opDInPeriodDuration
                    On Error Resume Next
                    If ObrivoVersion >= 101 Or OnlineModus = 0 Then
                        b_input = CType(m_scopes.Pop, Boolean)
                        l_input = CType(m_scopes.Pop, Integer)
                        m_scopes.Push(OBRIVOBefehlDInPeriodDuration(l_input, b_input, ErrNr))
                    Else
                        ErrNr = 23
                    End If
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DInPeriodDuration " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DInPeriodDuration " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opCountEdges
                    On Error Resume Next
                    If ObrivoVersion >= 101 Or OnlineModus = 0 Then
                        b_input = CType(m_scopes.Pop, Boolean)
                        l_input = CType(m_scopes.Pop, Integer)
                        m_scopes.Push(OBRIVOBefehlCountEdges(l_input, b_input, ErrNr))
                    Else
                        ErrNr = 23
                    End If
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler CountEdges " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler CountEdges " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If


                Case Code.Opcodes.opCountEdgesInTime
                    On Error Resume Next
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler CountEdgesInTime " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler CountEdgesInTime " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opAppendLineToFile
                    On Error Resume Next
                    ' Two arguments. The file name comes first in the script and is popped second,
                    ' converted to String. The line is passed unconverted, as popped.
                    d2 = m_scopes.Pop
                    d3 = CType(m_scopes.Pop, String)
                    OBRIVOBefehlAppendLineToFile(d3, d2, ErrNr)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AppendLineToFile " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AppendLineToFile " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opClearFile
                    On Error Resume Next
                    ' One argument, the file name, converted to String. Nothing is pushed, and
                    ' opDeleteFile works the same way.
                    d3 = CType(m_scopes.Pop, String)
                    OBRIVOBefehlClearFile(d3, ErrNr)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ClearFile " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ClearFile " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If


                Case Code.Opcodes.opDeleteFile
                    On Error Resume Next
                    d3 = CType(m_scopes.Pop, String)
                    OBRIVOBefehlDeleteFile(d3, ErrNr)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DeleteFile " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DeleteFile " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opExistFile
                    On Error Resume Next
                    d3 = CType(m_scopes.Pop, String)
                    ' The result of OBRIVOBefehlExistFile is pushed.
                    m_scopes.Push(OBRIVOBefehlExistFile(d3, ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ExistFile " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ExistFile " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If


                Case Code.Opcodes.opCreateWindow
                    On Error Resume Next
                    Dim content As Object
                    Dim fontSize As Int16
                    ' content and title stay as Object, while fontSize must convert to Int16 and
                    ' the four geometry values to Int32. A failed conversion sets Err, and the
                    ' case then reports error 61. The value returned by OBRIVOBefehlCreateWindow
                    ' is pushed.
                    content = m_scopes.Pop
                    fontSize = CType(m_scopes.Pop, Int16)
                    title = m_scopes.Pop
                    Dim height As Int32
                    Dim width As Int32
                    Dim posY As Int32
                    Dim posX As Int32
                    height = CType(m_scopes.Pop, Int32)
                    width = CType(m_scopes.Pop, Int32)
                    posY = CType(m_scopes.Pop, Int32)
                    posX = CType(m_scopes.Pop, Int32)
                    ' The seven arguments are popped in reverse and passed in script order, with
                    ' posX as the script's first.
                    m_scopes.Push(OBRIVOBefehlCreateWindow(posX, posY, width, height, title, fontSize, content, ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler CreateWindow " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler CreateWindow " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opChangeWindow
                    On Error Resume Next
                    Dim content As Object
                    Dim fontSize As Int16
                    Dim height As Int32
                    Dim width As Int32
                    Dim posY As Int32
                    Dim posX As Int32
                    content = m_scopes.Pop
                    fontSize = CType(m_scopes.Pop, Int16)
                    title = m_scopes.Pop
                    height = CType(m_scopes.Pop, Int32)
                    width = CType(m_scopes.Pop, Int32)
                    posY = CType(m_scopes.Pop, Int32)
                    posX = CType(m_scopes.Pop, Int32)
                    Dim visible As Int16
                    ' visible and handle must both convert to Int16. Unlike opCreateWindow,
                    ' nothing is pushed.
                    visible = CType(m_scopes.Pop, Int16)
                    Dim handle As Int16
                    handle = CType(m_scopes.Pop, Int16)
                    ' Takes nine arguments: handle is the script's first and content its last.
                    OBRIVOBefehlChangeWindow(handle, visible, posX, posY, width, height, title, fontSize, content, ErrNr)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ChangeWindow " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ChangeWindow " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opValString
                    On Error Resume Next
                    ' Pops one value as String and pushes what OBRIVOBefehlValString returns.
                    m_scopes.Push(OBRIVOBefehlValString(CType(m_scopes.Pop, String), ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ValString " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ValString " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opSqr
                    On Error Resume Next
                    ' The popped value is passed without conversion, and the result is pushed.
                    m_scopes.Push(OBRIVOBefehlSqr(m_scopes.Pop, ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Sqr " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Sqr " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opSGerade
                    ' Four arguments are popped, so the script order is d2, l_input, d1, tmp.
                    ' opSMot passes the popped axis as the second argument to Gerade, while this
                    ' always passes 3, with l_input and d1 as the two Integer arguments. l_input
                    ' is converted before Resume Next is set.
                    tmp = m_scopes.Pop
                    d1 = m_scopes.Pop
                    l_input = CType(m_scopes.Pop, Integer)
                    d2 = m_scopes.Pop
                    On Error Resume Next
                    ObrivoCommunication.Gerade(CShort(d2), 3, l_input, CInt(d1), CShort(tmp), ErrNr)
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SGerade " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler SGerade " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If


                Case Code.Opcodes.opDMot
                    ' Motor n drives digital outputs 2n-1 and 2n, for motors 1 to 4. For motor 3,
                    ' direction 1 switches output 6 off and then 5 on, direction 2 switches 5 off
                    ' and then 6 on, and 0 switches both off. Other motors or directions pop both
                    ' arguments and change nothing.
                    d1 = m_scopes.Pop
                    l_input = CType(m_scopes.Pop, Integer)
                    On Error Resume Next
                    If l_input < 5 And l_input > 0 Then
                        If d1 = 1 Then
                            ObrivoCommunication.SubDigitalOutput(CShort(l_input * 2), 0S, ErrNr)
                            ObrivoCommunication.SubDigitalOutput(CShort(l_input * 2 - 1), 1S, ErrNr)
                        ElseIf d1 = 2 Then
                            ObrivoCommunication.SubDigitalOutput(CShort(l_input * 2 - 1), 0S, ErrNr)
                            ObrivoCommunication.SubDigitalOutput(CShort(l_input * 2), 1S, ErrNr)
                        ElseIf d1 = 0 Then 'neutral
                            ObrivoCommunication.SubDigitalOutput(CShort(l_input * 2 - 1), 0S, ErrNr)
                            ObrivoCommunication.SubDigitalOutput(CShort(l_input * 2), 0S, ErrNr)
                        End If
                    End If
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DMot " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DMot " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opAMot
                    tmp = m_scopes.Pop
                    d1 = m_scopes.Pop
                    l_input = CType(m_scopes.Pop, Integer)
                    On Error Resume Next
                    ' Motor n uses analog outputs 2n-1 and 2n, and only motors 1 and 2 are
                    ' accepted; motor 2 uses 3 and 4. Direction 1 puts the speed in tmp on 2n-1,
                    ' direction 2 puts it on 2n, and 0 sets both to 0. The other output is always
                    ' zeroed first.
                    If l_input < 3 And l_input > 0 Then
                        If d1 = 1 Then
                            ObrivoCommunication.SubAnalogOutput(CShort(l_input * 2), 0S, ErrNr)
                            ObrivoCommunication.SubAnalogOutput(CShort(l_input * 2 - 1), CShort(tmp), ErrNr)
                        ElseIf d1 = 2 Then
                            ObrivoCommunication.SubAnalogOutput(CShort(l_input * 2 - 1), 0S, ErrNr)
                            ObrivoCommunication.SubAnalogOutput(CShort(l_input * 2), CShort(tmp), ErrNr)
                        ElseIf d1 = 0 Then 'neutral
                            ObrivoCommunication.SubAnalogOutput(CShort(l_input * 2 - 1), 0S, ErrNr)
                            ObrivoCommunication.SubAnalogOutput(CShort(l_input * 2), 0S, ErrNr)
                        End If
                    End If
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AMot " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler AMot " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opGetTimer
                    On Error Resume Next
                    ' Unlike the device cases, any runtime error stops the run here, 438 included,
                    ' and ErrNr is not checked.
                    m_scopes.Push(fktGetTimer)
                    If Err.Number Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler GetTimer" & ErrText)
                    End If

                Case Code.Opcodes.opDigitInputsCompare
                    On Error Resume Next
                    ' Pops one value as String and pushes what fktDigitalInputsCompare returns.
                    m_scopes.Push(ObrivoCommunication.fktDigitalInputsCompare(CType(m_scopes.Pop, String), ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DInsCompare " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler DInsCompare " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opValBin
                    On Error Resume Next
                    ' Pops one value as String and pushes what fktValB returns.
                    m_scopes.Push(fktValB(CType(m_scopes.Pop, String), ErrNr))
                    If Err.Number <> 0 And Err.Number <> 438 Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ValB " & ErrText)
                    ElseIf ErrNr <> 0 Then
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler ValB " & CStr(ErrNr) & " (" & ObrivoCommunication.GetErrorText(ErrNr) & ")")
                    End If

                Case Code.Opcodes.opDebugShow
                    Application.DoEvents()
                    RaiseEvent DebugShow()

                Case Code.Opcodes.opDebugHide
                    Application.DoEvents()
                    RaiseEvent DebugHide()

                Case Code.Opcodes.opMsgbox
                    ' The AllowUI check comes before any pop, so the three arguments are still on
                    ' the stack when the error is raised. They are popped in reverse: d2 is the
                    ' title, d1 the style, and the prompt is popped inside the call. With style 4
                    ' (Yes and No buttons), a click on Yes pushes 6, the MsgBoxResult value.
                    If Not Me.m_AllowUI Then
                        m_running = False
                        m_error.Raise(vbObjectError + 64, "Programmlauf", "Fehler MsgBox ")
                    End If
                    d2 = m_scopes.Pop
                    d1 = m_scopes.Pop
                    On Error Resume Next
                    Application.DoEvents()
                    m_scopes.Push(MsgBox(m_scopes.Pop, CType(CInt(d1), MsgBoxStyle), d2))
                    If Err.Number Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler beim Aufruf der MsgBox: " & ErrText)
                    End If

                Case Code.Opcodes.opDoEvents
                    Application.DoEvents()

                Case Code.Opcodes.opInputbox
                    ' Takes five arguments in script order: prompt, title, default text, x
                    ' position and y position, popped in reverse. The AllowUI check again comes
                    ' before the pops. The entered text is pushed, and Cancel pushes an empty
                    ' string.
                    If Not Me.m_AllowUI Then
                        m_running = False
                        m_error.Raise(vbObjectError + 64, "Programmlauf", "Inputbox Fehler")
                    End If
                    Dim xPos, yPos As Object
                    yPos = m_scopes.Pop
                    xPos = m_scopes.Pop
                    d2 = m_scopes.Pop
                    tmp = m_scopes.Pop
                    d1 = m_scopes.Pop
                    On Error Resume Next
                    m_scopes.Push(InputBox(CStr(d1), CStr(tmp), CStr(d2), CInt(xPos), CInt(yPos)))
                    If Err.Number Then
                        ErrText = Err.Number & " (" & Err.Description & ")"
                        On Error GoTo 0
                        m_running = False
                        m_error.Raise(vbObjectError + 61, "Programmlauf", "Fehler Inputbox: " & ErrText)
                    End If

                Case Code.Opcodes.opJump
                    ' Sets m_pc one below the target because the shared increment follows. For
                    ' example, opJump 7 at address 3 sets m_pc to 6, and the increment makes it 7.
                    m_pc = CType(Instruction(1) - 1, Int16)

                Case Code.Opcodes.opJumpTrue
                    ' The condition is popped whether or not the jump is taken. A number converts
                    ' to True when nonzero, so 2 jumps and 0 falls through.
                    d1 = m_scopes.Pop
                    If d1 Then
                        m_pc = CType(Instruction(1) - 1, Int16)
                    End If

                Case Code.Opcodes.opJumpFalse
                    d1 = m_scopes.Pop
                    If Not d1 Then
                        m_pc = CType(Instruction(1) - 1, Int16)
                    End If

                Case Code.Opcodes.opJumpPop
                    ' The target comes from the stack instead of an operand, and the same
                    ' minus-one adjustment applies.
                    m_pc = CType(m_scopes.Pop - 1, Int16)

                Case Code.Opcodes.opPushScope
                    ' Pushes a new scope level the same way Interpret does at start; opPopScope
                    ' removes the innermost level.
                    m_scopes.PushScope(Nothing)

                Case Code.Opcodes.opPopScope
                    m_scopes.PopScope()

                Case Code.Opcodes.opCall
                    ' Saves m_pc + 1 as the constant ~RETURNADDR through m_scopes.Allocate, then
                    ' jumps. A call at 12 to address 40 stores 13 and sets m_pc to 39, which the
                    ' increment makes 40. Every call uses the same name, so the address opReturn
                    ' finds depends on the scope chain at that moment.
                    m_scopes.Allocate("~RETURNADDR", (m_pc + 1), Identifier.IdentifierTypes.idConst)
                    m_pc = CType(Instruction(1) - 1, Int16)

                Case Code.Opcodes.opReturn
                    ' Reads ~RETURNADDR and goes there: a stored 13 gives m_pc 12, then 13 after
                    ' the increment. No On Error handler is active here, so a failed lookup
                    ' propagates out of Interpret.
                    m_pc = CType(m_scopes.Retrieve("~RETURNADDR").Value - 1, Int16)
            End Select
            ' Ends any Resume Next set inside a case, so each instruction starts without a
            ' handler. Conversion or pop failures outside a guarded region therefore leave
            ' Interpret as exceptions.
            On Error GoTo 0
            m_pc = CType(m_pc + 1, Int16)
            ' Called after every instruction, so the UI stays responsive during long or looping
            ' programs. A Cancel set by a UI handler is then seen by the test below.
            Application.DoEvents()

            If m_cancelled Then
                m_running = False
                m_error.Raise(vbObjectError + 63, "Programmlauf", "Programmlauf abgebrochen")
            End If

        Loop
        ' Reached when m_pc passes the last address; Running then reports False.
        m_running = False

    End Sub

    ''' <summary>
    ''' Recursive, with one call per unit of n: 5 gives 5*4*3*2*1*1 = 120. Results beyond the
    ''' Integer range throw an overflow exception, and a negative n raises error 5.
    ''' </summary>
    Private Function Factorial(ByVal n As Integer) As Integer
        If n < 0 Then Err.Raise(5)
        If n = 0 Then
            Factorial = 1
        Else
            Factorial = n * Factorial(n - 1)
        End If
    End Function


    ''' <summary>
    ''' Writes one listing line: the right-aligned address, a colon, the 30-character bracketed
    ''' opcode name from GetOpCodeName, and each operand in single quotes. Address 7 of a
    ''' 150-instruction program holding {opJump, 12} gives "  7: ", then "[opJump]" padded to 30
    ''' characters, then " '12'".
    ''' </summary>
    Private Sub DumpInstruction(ByVal FileNum As Int32, ByVal digits As Int16, ByVal address As Int16, ByRef instruction As Object)
        Dim sInst As String
        Dim idx As Int16
        ' Str puts a leading space before a positive number, and Right$ keeps the last digits
        ' characters. With digits = 3, 7 becomes "  7" and 250 becomes "250".
        sInst = Right$(Space$(digits) & Str(address), digits)
        sInst &= ": " & GetOpCodeName(CType(instruction(0), Int16))
        For idx = 1 To UBound(instruction)
            sInst &= " '" & instruction(idx) & "'"
        Next
        PrintLine(FileNum, sInst)
    End Sub

    ''' <summary>
    ''' Maps an opcode number to its name, in brackets, padded with spaces or cut to 30 characters.
    ''' Only opcodes up to opGetTimer (58) have a case. Later ones such as opSqr (88) come back as
    ''' "[Unbekannt 88]", including the space that Str puts before a positive number.
    ''' </summary>
    Private Function GetOpCodeName(ByVal Index As Int16) As String
        Dim tmp As String
        Select Case Index
            Case Code.Opcodes.opAllocConst
                tmp = "opAllocConst"
            Case Code.Opcodes.opAllocVar
                tmp = "opAllocVar"
            Case Code.Opcodes.opPushValue
                tmp = "opPushValue"
            Case Code.Opcodes.opPushVariable
                tmp = "opPushVariable"
            Case Code.Opcodes.opPop
                tmp = "opPop"
            Case Code.Opcodes.opPopWithIndex
                tmp = "opPopWithIndex"
            Case Code.Opcodes.opAssign
                tmp = "opAssign"
            Case Code.Opcodes.opAdd
                tmp = "opAdd"
            Case Code.Opcodes.opSub
                tmp = "opSub"
            Case Code.Opcodes.opMultiplication
                tmp = "opMultiplication"
            Case Code.Opcodes.opDivision
                tmp = "opDivision"
            Case Code.Opcodes.opDiv
                tmp = "opDiv"
            Case Code.Opcodes.opMod
                tmp = "opMod"
            Case Code.Opcodes.opPower
                tmp = "opPower"
            Case Code.Opcodes.opStringConcat
                tmp = "opStringConcat"
            Case Code.Opcodes.opOr
                tmp = "opOr"
            Case Code.Opcodes.opAnd
                tmp = "opAnd"
            Case Code.Opcodes.opEq
                tmp = "opEq"
            Case Code.Opcodes.opNotEq
                tmp = "opNotEq"
            Case Code.Opcodes.oplt
                tmp = "oplt"
            Case Code.Opcodes.opLEq
                tmp = "opLEq"
            Case Code.Opcodes.opGt
                tmp = "opGt"
            Case Code.Opcodes.opGEq
                tmp = "opGEq"
            Case Code.Opcodes.opNegate
                tmp = "opNegate"
            Case Code.Opcodes.opNot
                tmp = "opNot"
            Case Code.Opcodes.opFactorial
                tmp = "opFactorial"
            Case Code.Opcodes.opSin
                tmp = "opSin"
            Case Code.Opcodes.opCos
                tmp = "opCos"
            Case Code.Opcodes.opTan
                tmp = "opTan"
            Case Code.Opcodes.opATan
                tmp = "opATan"
            Case Code.Opcodes.opDebugPrint
                tmp = "opDebugPrint"
            Case Code.Opcodes.opDebugClear
                tmp = "opDebugClear"
            Case Code.Opcodes.opDebugShow
                tmp = "opDebugShow"
            Case Code.Opcodes.opDebugHide
                tmp = "opDebugHide"
            Case Code.Opcodes.opMsgbox
                tmp = "opMsgbox"
            Case Code.Opcodes.opDoEvents
                tmp = "opDoEvents"
            Case Code.Opcodes.opInputbox
                tmp = "opInputbox"
            Case Code.Opcodes.opJump
                tmp = "opJump"
            Case Code.Opcodes.opJumpTrue
                tmp = "opJumpTrue"
            Case Code.Opcodes.opJumpFalse
                tmp = "opJumpFalse"
            Case Code.Opcodes.opJumpPop
                tmp = "opJumpPop"
            Case Code.Opcodes.opPushScope
                tmp = "opPushScope"
            Case Code.Opcodes.opPopScope
                tmp = "opPopScope"
            Case Code.Opcodes.opCall
                tmp = "opCall"
            Case Code.Opcodes.opReturn
                tmp = "opReturn"
            Case Code.Opcodes.opWait
                tmp = "opWait"
            Case Code.Opcodes.opDigitOutput
                tmp = "opDigitOutput"
            Case Code.Opcodes.opDigitOutputs
                tmp = "opDigitOutputs"
            Case Code.Opcodes.opDigitInput
                tmp = "opDigitInput"
            Case Code.Opcodes.opDigitInputs
                tmp = "opDigitInputs"
            Case Code.Opcodes.opAnalogOutput
                tmp = "opAnalogOutput"
            Case Code.Opcodes.opAnalogInput
                tmp = "opAnalogInput"
            Case Code.Opcodes.opSMot
                tmp = "opSMot"
            Case Code.Opcodes.opSGerade
                tmp = "opSGerade"
            Case Code.Opcodes.opDMot
                tmp = "opDMot"
            Case Code.Opcodes.opAMot
                tmp = "opAMot"
            Case Code.Opcodes.opPopWithIndexForNextStep
                tmp = "opPopWithIndexForNextStep"
            Case Code.Opcodes.opCompareForNextStep
                tmp = "opCompareForNextStep"
            Case Code.Opcodes.opGetTimer
                tmp = "opGetTimer"
            Case Else
                tmp = "Unbekannt" & Str(Index)
        End Select
        Return Left$("[" & tmp & "]" & Space$(30), 30)
    End Function
End Class
