''' <summary>
''' Recursive-descent parser that emits Code instructions while reading tokens. Each parse
''' routine starts on its first token and leaves m_sym on the token after what it parsed.
''' </summary>
Friend Class SyntaxAnalyser

	''' <summary>
	''' Powers of two, so that loops can add their flag to the inherited set with Or.
	''' </summary>
	Private Enum Exits
		exitNone = 0
		exitDo = 1
		exitFor = 2
		exitFunction = 4
		exitSub = 8
	End Enum

	Private m_lex As LexicalAnalyser
	Private m_sym As Symbol
	' The symbol before m_sym, so a name that has been read past can still be reported at its place.
	Private m_lastSym As Symbol
	Private m_symboltable As Scopes
	Private m_optionExplicit As Boolean
	Private m_allowExternal As Boolean
	Private m_code As Code
	Private m_error As InterpreterError


	''' <summary>
	''' Compiles the whole source into stack-machine code. optionExplicit requires every name to
	''' be declared, and allowExternal permits EXTERNAL declarations.
	''' </summary>
	Public Function Parse(ByVal source As _IInputStream, Optional ByVal Code As Code = Nothing, Optional ByVal optionExplicit As Boolean = True, Optional ByVal allowExternal As Boolean = True) As Code

		' lexical analyser
		m_lex = New LexicalAnalyser
		m_lex.Connect(source)

		' error-handling
		If m_error Is Nothing Then
			' m_lex must already exist here, because the property setter also hands the error
			' object to the lexer.
			Me.Error_Renamed = New InterpreterError
		Else
			Me.Error_Renamed = m_error
		End If

		' symbol-table
		m_symboltable = New Scopes
		' Global scope. Each function definition pushes a nested scope and pops it at its end.
		m_symboltable.PushScope(Nothing) ' global scope

		m_optionExplicit = optionExplicit
		m_allowExternal = allowExternal

		' code
		If Code Is Nothing Then
			' When a Code object is passed in, instructions are added to it instead of to a
			' new one.
			m_code = New Code
		Else
			m_code = Code
		End If

		' compile
		GetNextSymbol()
		' At top level no EXIT is allowed, functions may be declared, and only EOF ends the
		' list.
		StatementList(False, True, Exits.exitNone, Symbol.Tokens.tokEOF)
		' Any token left after the top-level list is reported as unexpected.
		If m_sym.Token <> Symbol.Tokens.tokEOF Then
			m_error.Raise(vbObjectError + 32, "SyntaxAnalyser.Parse", "Expected: end of statement", m_sym.Line, m_sym.Col, m_sym.Text)
		End If

		Return m_code

	End Function


	Public Property Error_Renamed() As InterpreterError
		Get
			Return m_error
		End Get

		Set(ByVal Value As InterpreterError)
			m_error = Value
			If Not m_lex Is Nothing Then
				m_lex.Error_Renamed = m_error
			End If
		End Set
	End Property


	' Syntax Analyser
	'----------------


	Private Function GetNextSymbol() As Symbol
		' Updates m_sym and also returns it, so callers can test the new token directly.
		m_lastSym = m_sym
		m_sym = m_lex.GetNextSymbol()
		GetNextSymbol = m_sym
	End Function

	''' <summary>
	''' The set is compared element by element. An empty set returns False.
	''' </summary>
	Private Function InSymbolSet(ByVal Token As Symbol.Tokens, ByVal ParamArray tokenSet() As Object) As Boolean
		Dim i As Short
		For i = 0 To UBound(tokenSet)
			If Token = tokenSet(i) Then Return True
		Next i
		Return False
	End Function


	''' <summary>
	''' Parses statements until one of endSymbols appears or, in single-line mode, a line feed
	''' is reached.
	''' </summary>
	Private Sub StatementList(ByVal singleLineOnly As Boolean, ByVal allowFunctionDeclarations As Boolean, ByVal exitsAllowed As Integer, ByVal ParamArray endSymbols() As Object)
		Dim i As Short

		Do While (True)
			While (m_sym.Token = Symbol.Tokens.tokStatementDelimiter)
				' Only a line-feed delimiter ends a single-line body, and it is left
				' unconsumed so the enclosing list sees it. Other delimiters are skipped even
				' in single-line mode.
				If m_sym.Text = vbLf And singleLineOnly Then Exit Sub ' return to IF-handling
				GetNextSymbol()
			End While

			' End of statement list can be the end of a block as well as the end of the program
			For i = 0 To UBound(endSymbols)
				' The end symbol is not consumed here. The caller checks which one ended the
				' list and consumes it.
				If m_sym.Token = endSymbols(i) Then Exit Sub
			Next i

			' Analyse a program statement; always end with a token that starts the next statement.
			Statement(singleLineOnly, allowFunctionDeclarations, exitsAllowed)
		Loop

	End Sub


	''' <summary>
	''' Dispatches on the first token. Function and sub definitions are allowed only where
	''' allowFunctionDeclarations is set.
	''' </summary>
	Private Sub Statement(ByVal singleLineOnly As Boolean, ByVal allowFunctionDeclarations As Boolean, ByVal exitsAllowed As Integer)
		Dim ident As String
		Dim assignOperator As Symbol.Tokens

		' Analyse one program statement.  
		' Always end this method with a token that starts the next statement.
		Select Case m_sym.Token

			Case Symbol.Tokens.tokEXTERNAL
				If m_allowExternal Then
					GetNextSymbol()
					VariableDeclaration(True) ' True: EXTERNAL
				Else
					m_error.Raise(vbObjectError + 36, "SyntaxAnalyser Meldung", "EXTERNAL declarations not allowed", m_sym.Line, m_sym.Col, m_sym.Text)
				End If

			Case Symbol.Tokens.tokCONST

				GetNextSymbol()
				ConstDeclaration()

			Case Symbol.Tokens.tokDIM

				GetNextSymbol()
				VariableDeclaration(False) ' false: not EXTERNAL

			Case Symbol.Tokens.tokFUNCTION, Symbol.Tokens.tokSUB

				If allowFunctionDeclarations Then
					FunctionDefinition()
				Else ' This statement not allowed here
					m_error.Raise(vbObjectError + 36, "SyntaxAnalyser Meldung", "Hier dürfen Sie keine Funktionen deklarieren", m_sym.Line, m_sym.Col, m_sym.Text)
				End If

			Case Symbol.Tokens.tokIF

				GetNextSymbol()
				IFStatement(singleLineOnly, exitsAllowed)

			Case Symbol.Tokens.tokFOR

				GetNextSymbol()
				FORStatement(singleLineOnly, exitsAllowed)

			Case Symbol.Tokens.tokDO

				GetNextSymbol()
				DoStatement(singleLineOnly, exitsAllowed)

			Case Symbol.Tokens.tokEXIT

				GetNextSymbol()
				Select Case m_sym.Token
					Case Symbol.Tokens.tokDO
						' opJumpPop pairs with the opPushValue that each DO and FOR emits at
						' its start, whose operand is fixed up to that loop's end. This is why
						' EXIT DO and EXIT FOR compile to the same instruction.
						If (exitsAllowed And Exits.exitDo) = Exits.exitDo Then
							m_code.Add(Code.Opcodes.opJumpPop)
						Else
							m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "'EXIT DO' ist hier nicht erlaubt", m_sym.Line, m_sym.Col, m_sym.Text)
						End If
					Case Symbol.Tokens.tokFOR
						If (exitsAllowed And Exits.exitFor) = Exits.exitFor Then
							m_code.Add(Code.Opcodes.opJumpPop)
						Else
							m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "'EXIT FOR' ist hier nicht erlaubt", m_sym.Line, m_sym.Col, m_sym.Text)
						End If
					Case Symbol.Tokens.tokSUB
						If (exitsAllowed And Exits.exitSub) = Exits.exitSub Then
							m_code.Add(Code.Opcodes.opReturn)
						Else
							If (exitsAllowed And Exits.exitFunction) = Exits.exitFunction Then
								m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "Erwartet: 'EXIT FUNCTION' in der Funktion", m_sym.Line, m_sym.Col, m_sym.Text)
							Else
								m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "'EXIT SUB' ist hier nicht erlaubt", m_sym.Line, m_sym.Col, m_sym.Text)
							End If
						End If
					Case Symbol.Tokens.tokFUNCTION
						If (exitsAllowed And Exits.exitFunction) = Exits.exitFunction Then
							m_code.Add(Code.Opcodes.opReturn)
						Else
							If (exitsAllowed And Exits.exitSub) = Exits.exitSub Then
								m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "Erwartet: 'EXIT SUB' in der Sub", m_sym.Line, m_sym.Col, m_sym.Text)
							Else
								m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "'EXIT FUNCTION' ist hier nicht erlaubt", m_sym.Line, m_sym.Col, m_sym.Text)
							End If
						End If
					Case Else ' Error: invalid "EXIT..."
						m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "Erwartet: 'DO' oder 'FOR' oder 'FUNCTION' nach 'EXIT'", m_sym.Line, m_sym.Col, m_sym.Text)
				End Select
				' The token after EXIT is consumed on both the accepting path and the error
				' path.
				GetNextSymbol()

			Case Symbol.Tokens.tokDebugPrint
				GetNextSymbol()
				ActualOptionalParameter("")
				m_code.Add(Code.Opcodes.opDebugPrint)

			Case Symbol.Tokens.tokDebugClear
				m_code.Add(Code.Opcodes.opDebugClear)
				GetNextSymbol()

			Case Symbol.Tokens.tokWait
				GetNextSymbol()
				ActualOptionalParameter(0)
				m_code.Add(Code.Opcodes.opWait)

			Case Symbol.Tokens.tokDigitOutput
				' In statement form the arguments follow the keyword directly. No parenthesis
				' is consumed here, unlike the expression form in Terminal.
				GetNextSymbol()
				CallDigitalOutput(False)

			Case Symbol.Tokens.tokDigitOutputs
				GetNextSymbol()
				CallDigitalOutputs(False)

			Case Symbol.Tokens.tokDigitInput
				GetNextSymbol()
				CallDigitalInput(True)

			Case Symbol.Tokens.tokDigitInputs
				GetNextSymbol()
				CallDigitalInputs(True)

			Case Symbol.Tokens.tokAnalogOutput
				GetNextSymbol()
				CallAnalogOutput(False)
			Case Symbol.Tokens.tokAnalogInput
				GetNextSymbol()
				CallAnalogInput(True)

			Case Symbol.Tokens.tokSMot
				GetNextSymbol()
				CallSMot(False)

			Case Symbol.Tokens.tokSGerade
				GetNextSymbol()
				CallSmotGerade(False)

			Case Symbol.Tokens.tokSMotHome
				GetNextSymbol()
				CallSMotHome(False)

			Case Symbol.Tokens.tokSMotCircle
				GetNextSymbol()
				CallSMotCircle(False)
			Case Symbol.Tokens.tokAInLoadTable
				GetNextSymbol()
				CallAInLoadTable(True)
			Case Symbol.Tokens.tokAInUseTable
				GetNextSymbol()
				CallAInUseTable(True)
			Case Symbol.Tokens.tokAInTableUnit
				GetNextSymbol()
				CallAInTableUnit(True)
			Case Symbol.Tokens.tokRandBruch
				GetNextSymbol()
				CallRandBruch(True)
			Case Symbol.Tokens.tokRandGanz
				GetNextSymbol()
				CallRandGanz(True)
			Case Symbol.Tokens.tokGetSecond
				GetNextSymbol()
				CallGetSecond(True)
			Case Symbol.Tokens.tokGetMinute
				GetNextSymbol()
				CallGetMinute(True)
			Case Symbol.Tokens.tokGetHour
				GetNextSymbol()
				CallGetHour(True)
			Case Symbol.Tokens.tokGetDay
				GetNextSymbol()
				CallGetDay(True)
			Case Symbol.Tokens.tokGetMonth
				GetNextSymbol()
				CallGetMonth(True)
			Case Symbol.Tokens.tokGetYear
				GetNextSymbol()
				CallGetYear(True)
			Case Symbol.Tokens.tokDInTimer
				GetNextSymbol()
				CallDInTimer(True)
			Case Symbol.Tokens.tokDInGatedTimer
				GetNextSymbol()
				CallDInGatedTimer(True)
			Case Symbol.Tokens.tokKeyPressed
				GetNextSymbol()
				CallKeyPressed(True)
			Case Symbol.Tokens.tokDInPeriodDuration
				GetNextSymbol()
				CallDInPeriodDuration(True)
			Case Symbol.Tokens.tokCountEdges
				GetNextSymbol()
				CallCountEdges(True)
			Case Symbol.Tokens.tokCountEdgesInTime
				GetNextSymbol()
				CallCountEdgesInTime(False)

			Case Symbol.Tokens.tokAppendLineToFile
				GetNextSymbol()
				CallAppendLineToFile(False)
			Case Symbol.Tokens.tokClearFile
				GetNextSymbol()
				CallClearFile(False)
			Case Symbol.Tokens.tokDeleteFile
				GetNextSymbol()
				CallDeleteFile(False)
			Case Symbol.Tokens.tokExistFile
				GetNextSymbol()
				CallExistFile(True)
			Case Symbol.Tokens.tokCreateWindow
				GetNextSymbol()
				callCreateWindow(True)
			Case Symbol.Tokens.tokChangeWindow
				GetNextSymbol()
				CallChangeWindow(False)

			Case Symbol.Tokens.tokValString
				GetNextSymbol()
				CallValString(True)
			Case Symbol.Tokens.tokSqr
				GetNextSymbol()
				CallSqr(True)
			Case Symbol.Tokens.tokDMot
				GetNextSymbol()
				CallDMot(False)
			Case Symbol.Tokens.tokAMot
				GetNextSymbol()
				CallAMot(False)
			Case Symbol.Tokens.tokDebugShow
				m_code.Add(Code.Opcodes.opDebugShow)
				GetNextSymbol()

			Case Symbol.Tokens.tokDebugHide
				m_code.Add(Code.Opcodes.opDebugHide)
				GetNextSymbol()

			Case Symbol.Tokens.tokMsgbox
				GetNextSymbol()
				CallMsgBox(True) ' drop return value

			Case Symbol.Tokens.tokDoEvents
				m_code.Add(Code.Opcodes.opDoEvents)
				GetNextSymbol()

			Case Symbol.Tokens.tokInputbox
				GetNextSymbol()
				CallInputbox(True) 'drop return value

			Case Symbol.Tokens.tokIdentifier
				' Function call or assignment statement
				ident = m_sym.Text
				GetNextSymbol()
				Select Case m_sym.Token
					Case Symbol.Tokens.tokPlusEq, Symbol.Tokens.tokMinusEq, Symbol.Tokens.tokMultiplicationEq, Symbol.Tokens.tokDivisionEq, Symbol.Tokens.tokStringConcatEq, Symbol.Tokens.tokDivEq, Symbol.Tokens.tokModEq, Symbol.Tokens.tokEq
						' short form: i += 3
						' => i = i + 3
						assignOperator = m_sym.Token
						' Constants cannot be assignment targets, not even through compound
						' operators.
						If m_symboltable(ident, False, Identifier.IdentifierTypes.idConst) Then
							m_error.Raise(vbObjectError + 37, "Meldung", "Wertzuweisung zu einer Konstanten '" & ident & "' ist nicht erlaubt", m_lastSym.Line, m_lastSym.Col, ident)
						End If
						If m_optionExplicit = True And Not m_symboltable(ident, False, Identifier.IdentifierTypes.idVariable Or Identifier.IdentifierTypes.idFunction) Then _
							m_error.Raise(vbObjectError + 37, "Meldung", "Variable/Funktion '" & ident & "' nicht definiert", m_lastSym.Line, m_lastSym.Col, ident)
						' For compound forms the current value goes on the stack before the
						' right side, so the binary opcode sees the operands in source order.
						' Example: i -= 3 emits opPushVariable i, the code for 3, opSub, opAssign i.
						If assignOperator <> Symbol.Tokens.tokEq Then
							' at not simple assignments, push the current variable onto the calculation-stack
							m_code.Add(Code.Opcodes.opPushVariable, ident)
						End If

						GetNextSymbol()
						' The right side is a full Condition, so in "x = a = b" the second "="
						' is a comparison and x receives its Boolean result.
						Condition()
						' operation of a compound assignment
						Select Case assignOperator
							Case Symbol.Tokens.tokPlusEq
								m_code.Add(Code.Opcodes.opAdd)
							Case Symbol.Tokens.tokMinusEq
								m_code.Add(Code.Opcodes.opSub)
							Case Symbol.Tokens.tokMultiplicationEq
								m_code.Add(Code.Opcodes.opMultiplication)
							Case Symbol.Tokens.tokDivisionEq
								m_code.Add(Code.Opcodes.opDivision)
							Case Symbol.Tokens.tokStringConcatEq
								m_code.Add(Code.Opcodes.opStringConcat)
							Case Symbol.Tokens.tokDivEq
								m_code.Add(Code.Opcodes.opDiv)
							Case Symbol.Tokens.tokModEq
								m_code.Add(Code.Opcodes.opMod)
						End Select
						m_code.Add(Code.Opcodes.opAssign, ident) ' assignment

					Case Else ' it must be a function or sub call ...
						' The call sites in Terminal push the function's result variable after
						' the call. Here nothing is pushed, so nothing needs to be popped.
						CallUserdefinedFunction(ident)
				End Select
			Case Symbol.Tokens.tokGetTimer
				GetNextSymbol()
				CallGetTimer(True)
			Case Symbol.Tokens.tokBreak
				GetNextSymbol()
				CallBreak(True)
			Case Symbol.Tokens.tokDigitInputsCompare
				GetNextSymbol()
				CallDigitalInputsCompare(True)
			Case Symbol.Tokens.tokValB
				GetNextSymbol()
				CallValB(True)

			Case Else ' Error: invalid statement 
				m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "Erwartet: Deklarations-, Funktionsaufruf oder eine Zuweisung", m_sym.Line, m_sym.Col, m_sym.Text)

		End Select

	End Sub

	Private Sub CallAnalogOutput(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opAnalogOutput)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub ConstDeclaration()
		'
		' grammatical description
		' const_declaration  ::=  identifier "=" constant .
		'
		Dim id As String
		If m_sym.Token = Symbol.Tokens.tokIdentifier Then
			If m_symboltable(m_sym.Text, True, 0) Then
				m_error.Raise(vbObjectError + 37, "ConstDeclaration", "Constant identifier '" & m_sym.Text & "' is already declared", m_sym.Line, m_sym.Col, m_sym.Text)
			End If
			id = m_sym.Text
			GetNextSymbol()
			If m_sym.Token = Symbol.Tokens.tokEq Then
				GetNextSymbol()
				' Only a single literal token is accepted. An expression such as 2 * 3 is
				' rejected.
				If m_sym.Token = Symbol.Tokens.tokNumber Or m_sym.Token = Symbol.Tokens.tokString Then
					' The constant is recorded in the compile-time table for the duplicate and
					' assignment checks, and opAllocConst creates it at runtime.
					m_symboltable.Allocate(id, m_sym.Value, Identifier.IdentifierTypes.idConst)
					m_code.Add(Code.Opcodes.opAllocConst, id, m_sym.Value)
					GetNextSymbol()
				Else ' no const value
					m_error.Raise(vbObjectError + 32, "SyntaxAnalyser.ConstDeclaration", "Expected: const value", m_sym.Line, m_sym.Col, m_sym.Text)
				End If
			Else ' Error: invalid const value 
				m_error.Raise(vbObjectError + 32, "SyntaxAnalyser.ConstDeclaration", "Expected: '=' after const identifier", m_sym.Line, m_sym.Col, m_sym.Text)
			End If
		Else ' Error: invalid const decl
			m_error.Raise(vbObjectError + 32, "SyntaxAnalyser.ConstDeclaration", "Expected: const identifier", m_sym.Line, m_sym.Col, m_sym.Text)
		End If
	End Sub

	Private Sub VariableDeclaration(ByVal external As Boolean)
		'
		' Syntax:
		' variable_declaration ::=  "DIM"[ "EXTERNAL"] identifier  [ { "," identifier } ] .
		'
		Do While (True)
			If m_sym.Token = Symbol.Tokens.tokIdentifier Then
				If m_symboltable(m_sym.Text, True, 0) Then
					m_error.Raise(vbObjectError + 37, "VariableDeclaration", "Variable identifier '" & m_sym.Text & "' is already declared", m_sym.Line, m_sym.Col, m_sym.Text)
				End If
				' Both branches add a symbol so the name passes the declaration checks. Only
				' the non-EXTERNAL branch emits a runtime declaration.
				If external Then
					m_symboltable.Allocate(m_sym.Text, Nothing, Identifier.IdentifierTypes.idVariable)
					' external variables are already generated before (and filled with data by the host)
				Else
					m_symboltable.Allocate(m_sym.Text, Nothing, Identifier.IdentifierTypes.idVariable)
					m_code.Add(Code.Opcodes.opAllocVar, m_sym.Text)
				End If

				' symbol after declaration
				GetNextSymbol()
				' The list ends at the first token that is not a comma. A trailing comma makes
				' the next token an expected identifier.
				If m_sym.Token = Symbol.Tokens.tokcomma Then
					' Another noun to be declared
					GetNextSymbol()
				Else
					Exit Do
				End If
			Else ' Error: no variable after 'DIM'
				m_error.Raise(vbObjectError + 32, "SyntaxAnalyser.VariableDeclaration", "Expected: variable identifier", m_sym.Line, m_sym.Col, m_sym.Text)
			End If
		Loop

	End Sub

	Private Sub FunctionDefinition()
		Dim formalParameters As New Collection
		Dim i As Short
		Dim name As String
		Dim isSub As Boolean
		Dim ident As Identifier
		Dim skipFunctionPC As Short

		' info: is this a sub or a function?
		isSub = m_sym.Token = Symbol.Tokens.tokSUB

		' next symbol
		GetNextSymbol()

		' function name
		If m_sym.Token = Symbol.Tokens.tokIdentifier Then
			name = m_sym.Text
			GetNextSymbol()

			' analyse formal parameters
			If m_sym.Token = Symbol.Tokens.tokLeftParent Then
				GetNextSymbol()
				' Parentheses are optional. With none, or with empty "()", the function has
				' zero formal parameters.
				Do While m_sym.Token = Symbol.Tokens.tokIdentifier
					formalParameters.Add(m_sym.Text, Nothing, Nothing, Nothing)
					GetNextSymbol()
					If m_sym.Token <> Symbol.Tokens.tokcomma Then
						Exit Do
					Else
						GetNextSymbol()
					End If
				Loop

				If m_sym.Token = Symbol.Tokens.tokRightParent Then
					GetNextSymbol()
				Else
					m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FunctionDefinition", "Expected: ',' or ')' or identifier", m_sym.Line, m_sym.Col, m_sym.Text)
				End If

			End If

			' Allocate space for function value
			ident = m_symboltable.Allocate(name, Nothing, IIf(isSub, Identifier.IdentifierTypes.idSub, Identifier.IdentifierTypes.idFunction))
			' A variable named after the function is declared in the enclosing code, outside
			' the function's scope. The body stores its result by assigning to this name, and
			' Terminal reads it back with opPushVariable after the call.
			m_code.Add(Code.Opcodes.opAllocVar, name)

			' Place "jump around" code: the body of the function is skipped
			' during normal program execution
			skipFunctionPC = m_code.Add(Code.Opcodes.opJump)

			' Enter the function's address in the symbol-table entry
			' The address is the beginning of the subroutine: the next added statement
			ident.address = (m_code.EndOfCodePC + 1)

			' The scope of a function or sub is local
			m_symboltable.PushScope(Nothing)

			ident.formalParameters = formalParameters

			' The formal parameters are treated as local variables; values
			' will be passed by the caller.
			For i = 1 To formalParameters.Count
				' Parameters are entered only into the compile-time scope for name checks. The
				' runtime declarations are emitted by each caller in CallUserdefinedFunction.
				m_symboltable.Allocate(CStr(formalParameters(i)), Nothing, Identifier.IdentifierTypes.idVariable)
			Next i

			' analyse the body of the function
			StatementList(False, True, IIf(isSub, Exits.exitSub, Exits.exitFunction), Symbol.Tokens.tokEOF, Symbol.Tokens.tokEND, Symbol.Tokens.tokENDFUNCTION, Symbol.Tokens.tokENDSUB)

			' Finished with the function body
			If m_sym.Token = Symbol.Tokens.tokENDFUNCTION Or m_sym.Token = Symbol.Tokens.tokENDSUB Then
				' A sub must close with ENDSUB and a function with ENDFUNCTION. The END SUB and
				' END FUNCTION spellings are handled in the branch below.
				If isSub And Not m_sym.Token = Symbol.Tokens.tokENDSUB Then
					m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FunctionDefinition", "Expected: 'END SUB' or 'ENDSUB' at end of sub body", m_sym.Line, m_sym.Col, m_sym.Text)
				ElseIf Not isSub And m_sym.Token = Symbol.Tokens.tokENDSUB Then
					m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FunctionDefinition", "Expected: 'END FUNCTION' or 'ENDFUNCTION' at end of function body", m_sym.Line, m_sym.Col, m_sym.Text)
				End If
				GetNextSymbol()
				GenerateEndFunctionCode(Code.Opcodes.opReturn, skipFunctionPC, m_code.EndOfCodePC)

			ElseIf m_sym.Token = Symbol.Tokens.tokEND Then

				GetNextSymbol()

				' After END, the keyword must match the kind of definition: SUB for a sub,
				' FUNCTION for a function.
				If isSub Then
					If m_sym.Token = Symbol.Tokens.tokSUB Then
						GetNextSymbol()
						GenerateEndFunctionCode(Code.Opcodes.opReturn, skipFunctionPC, m_code.EndOfCodePC)
					Else
						m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FunctionDefinition", "Expected: 'END SUB' or 'ENDSUB' at end of sub body", m_sym.Line, m_sym.Col, m_sym.Text)
					End If
				Else

					If m_sym.Token = Symbol.Tokens.tokFUNCTION Then
						GetNextSymbol()
						GenerateEndFunctionCode(Code.Opcodes.opReturn, skipFunctionPC, m_code.EndOfCodePC)
					Else
						m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FunctionDefinition", "Expected: 'END FUNCTION' or 'ENDFUNCTION' at end of function body", m_sym.Line, m_sym.Col, m_sym.Text)
					End If


				End If

				' error: "end function" missing
			Else
				m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FunctionDefinition", "Expected: 'END FUNCTION'/'ENDFUNCTION', 'END SUB'/'ENDSUB' at end of function body", m_sym.Line, m_sym.Col, m_sym.Text)

			End If
		Else
			m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FunctionDefinition", "Function/Sub name is missing in definition", m_sym.Line, m_sym.Col, m_sym.Text)
		End If

	End Sub

	Private Sub GenerateEndFunctionCode(ByVal opReturn As Code.Opcodes, ByVal skipFunctionPC As Short, ByVal EndOfCodePC As Object)
		' This pops the compile-time scope pushed in FunctionDefinition. Names declared in the
		' body are no longer visible after it.
		m_symboltable.PopScope()

		' if we reach the code of a function definition when executing sequentially, 
		' jump to the point after the end of that function.
		m_code.Add(opReturn)                ' Terminating instruction

		' EndOfCodePC was read by the caller before the opReturn above was added. So +1 is the
		' opReturn itself and +2 is the first instruction after it. Example: the body ends at
		' 40, opReturn lands at 41, and the skip jump is set to 42.
		m_code.FixUp(skipFunctionPC, EndOfCodePC + 2)
	End Sub

	Private Sub FORStatement(ByVal singleLineOnly As Boolean, ByVal exitsAllowed As Integer)
		Dim ident As String
		Dim backjumpPC, forExitPC As Short
		Dim SingleLineFOR As Boolean

		' Analyse  the  statement

		If m_sym.Token = Symbol.Tokens.tokIdentifier Then
			If m_optionExplicit = True And Not m_symboltable(m_sym.Text, False, Identifier.IdentifierTypes.idVariable) Then _
				m_error.Raise(vbObjectError + 37, "SyntaxAnalyser.FORStatement", "Variable '" & m_sym.Text & "' not declared", m_sym.Line, m_sym.Col, m_sym.Text)

			' Save for later assignment
			ident = m_sym.Text
			GetNextSymbol()

			If m_sym.Token = Symbol.Tokens.tokEq Then
				GetNextSymbol()

				' analyse Start value expression
				Condition()

				' assign the start value
				m_code.Add(Code.Opcodes.opAssign, ident)

				If m_sym.Token = Symbol.Tokens.tokTO Then
					GetNextSymbol()

					' analyse the end value expression: pushed initially and tested before each iteration
					Condition()

					' does the Program specify a Step value?
					If m_sym.Token = Symbol.Tokens.tokSTEP Then
						GetNextSymbol()

						' analyse the step expression
						Condition()

					Else ' Loops default to 1 
						m_code.Add(Code.Opcodes.opPushValue, 1)
					End If

					' Exit address for 'EXIT FOR', fixed up at the end of the loop
					forExitPC = m_code.Add(Code.Opcodes.opPushValue)
					backjumpPC = (m_code.EndOfCodePC + 1)

					' Next symbol
					SingleLineFOR = m_sym.Token <> Symbol.Tokens.tokStatementDelimiter Or Not (m_sym.Text = vbLf)
					If m_sym.Token = Symbol.Tokens.tokStatementDelimiter Then GetNextSymbol()
					singleLineOnly = singleLineOnly Or SingleLineFOR

					StatementList(singleLineOnly, False, Exits.exitFor Or exitsAllowed, Symbol.Tokens.tokEOF, Symbol.Tokens.tokNEXT)
					' In the single-line form the body ends at the line feed, and a missing
					' NEXT is accepted.
					If m_sym.Token = Symbol.Tokens.tokNEXT Then
						GetNextSymbol()
					ElseIf Not SingleLineFOR Then
						m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FORStatement", "Expected: 'NEXT' at end of FOR-statement", m_sym.Line, m_sym.Col, m_sym.Text)
					End If
					' add Code to increase counter variable
					m_code.Add(Code.Opcodes.opPopWithIndexForNextStep, 1)
					m_code.Add(Code.Opcodes.opPushVariable, ident)
					m_code.Add(Code.Opcodes.opAdd)
					m_code.Add(Code.Opcodes.opAssign, ident)

					' compare the control variable with the end value
					m_code.Add(Code.Opcodes.opPopWithIndex, 2)
					m_code.Add(Code.Opcodes.opPushVariable, ident) ' control variable
					m_code.Add(Code.Opcodes.opCompareForNextStep)

					' iterate again: jump back to the beginning of the loop body
					m_code.Add(Code.Opcodes.opJumpTrue, backjumpPC)

					' End of FOR-statement
					m_code.Add(Code.Opcodes.opPop)
					' The normal exit pops the exit address with the opPop above. EXIT FOR,
					' via opJumpPop, lands just after that pop. Both paths then drop the end
					' value and the step below.
					m_code.FixUp(forExitPC, m_code.EndOfCodePC + 1)

					' The end value
					m_code.Add(Code.Opcodes.opPop)
					' The step value
					m_code.Add(Code.Opcodes.opPop)

				Else ' Error: no "TO"
					m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FORStatement", "Expected: 'TO' after start value of FOR-statement", m_sym.Line, m_sym.Col, m_sym.Text)
				End If
			Else ' Error: no "="
				m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FORStatement", "Expected: '=' after counter variable", m_sym.Line, m_sym.Col, m_sym.Text)
			End If
		Else ' No start variable after "FOR"
			m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.FORStatement", "Counter variable missing in FOR-statement", m_sym.Line, m_sym.Col, m_sym.Text)
		End If

	End Sub

	Private Sub DoStatement(ByVal singleLineOnly As Boolean, ByVal exitsAllowed As Integer)
		Dim jumpOutPC, doExitPC, backjumpPC As Short
		Dim testValue, testAtBottom As Boolean
		Dim singleLineDo As Boolean

		' Analyse the statement

		doExitPC = m_code.Add(Code.Opcodes.opPushValue)
		backjumpPC = (m_code.EndOfCodePC + 1)

		If m_sym.Token = Symbol.Tokens.tokWHILE Then
			testAtBottom = True
			GetNextSymbol()

			' analyse the "While" Condition
			Condition()

			' analyse the body (pop if false)
			jumpOutPC = m_code.Add(Code.Opcodes.opJumpFalse)
		End If

		' Same single-line rule as for FOR and IF: anything other than a line feed right after
		' the header makes the body single-line.
		singleLineDo = m_sym.Token <> Symbol.Tokens.tokStatementDelimiter Or Not (m_sym.Text = vbLf)
		If m_sym.Token = Symbol.Tokens.tokStatementDelimiter Then GetNextSymbol()
		singleLineOnly = singleLineOnly Or singleLineDo

		StatementList(singleLineOnly, False, Exits.exitDo Or exitsAllowed, Symbol.Tokens.tokEOF, Symbol.Tokens.tokLOOP)

		' test for the end Condition
		If m_sym.Token = Symbol.Tokens.tokLOOP Then
			GetNextSymbol()

			Select Case m_sym.Token
				Case Symbol.Tokens.tokWHILE, Symbol.Tokens.tokUNTIL
					If testAtBottom Then
						m_error.Raise(vbObjectError + 32, "SyntaxAnalyser.DoStatement", "No 'WHILE'/'UNTIL' allowed after 'LOOP' in DO-WHILE-statement", m_sym.Line, m_sym.Col, "")
					End If
					testValue = m_sym.Token = Symbol.Tokens.tokWHILE
					GetNextSymbol()
					' analyse LOOP-Condition
					Condition()
					' skip up to the beginning if the condition asks for another iteration
					m_code.Add(IIf(testValue, Code.Opcodes.opJumpTrue, Code.Opcodes.opJumpFalse), backjumpPC)

					' End of the DoStatement: pop the pushed value
					m_code.Add(Code.Opcodes.opPop)
					' The fixup lands after the opPop, so an EXIT DO through opJumpPop skips
					' it, while normal termination pops the exit address itself.
					m_code.FixUp(doExitPC, m_code.EndOfCodePC + 1)
				Case Else

					m_code.Add(Code.Opcodes.opJump, backjumpPC)

					If testAtBottom Then
						m_code.FixUp(jumpOutPC, m_code.EndOfCodePC + 1)
					End If


					' End of DoStatement: pop the LOOP value
					m_code.Add(Code.Opcodes.opPop)
					' Same layout as the LOOP WHILE/UNTIL case: the false jump of a leading
					' WHILE hits the opPop, and EXIT DO lands after it.
					m_code.FixUp(doExitPC, m_code.EndOfCodePC + 1)

			End Select

		Else ' no "Loop" symbol
			' A missing LOOP is accepted only for a single-line DO that starts with WHILE, which
			' then ends as with a plain LOOP.
			If Not (testAtBottom And singleLineDo) Then
				m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.DoStatement", "'LOOP' is missing at end of DO-statement", m_sym.Line, m_sym.Col, "")
			End If
			m_code.Add(Code.Opcodes.opJump, backjumpPC)
			m_code.FixUp(jumpOutPC, m_code.EndOfCodePC + 1)
			m_code.Add(Code.Opcodes.opPop)
			m_code.FixUp(doExitPC, m_code.EndOfCodePC + 1)
		End If
	End Sub

	Private Sub IFStatement(ByVal singleLineOnly As Boolean, ByVal exitsAllowed As Integer)
		Dim i As Short
		Dim elseifCount As Short
		Dim elseifPC(127) As Short
		Dim elsePC, ifPC As Short
		Dim singleLineIF As Boolean

		elseifCount = -1

		' Condition
		Condition()

		If m_sym.Token = Symbol.Tokens.tokTHEN Then
			GetNextSymbol()
			' A line feed right after THEN selects the multi-line form. Any other token or
			' delimiter keeps the IF on one line.
			singleLineIF = m_sym.Token <> Symbol.Tokens.tokStatementDelimiter Or Not (m_sym.Text = vbLf)
			If m_sym.Token = Symbol.Tokens.tokStatementDelimiter Then GetNextSymbol()
			singleLineOnly = singleLineOnly Or singleLineIF

			' Save a place in the code area so that we can fix up the conditional
			' jump when we get to know where to jump to!
			ifPC = m_code.Add(Code.Opcodes.opJumpFalse) ' When interpreted, opJumpFalse pops the calculation stack
			' The single-line form accepts ELSE but not ELSEIF, because ELSEIF is not among
			' its end symbols.
			If singleLineIF Then

				' then-Block up to "Else", "ElseIf" or "END IF"
				StatementList(singleLineOnly, False, exitsAllowed, Symbol.Tokens.tokEOF, Symbol.Tokens.tokELSE, Symbol.Tokens.tokEND, Symbol.Tokens.tokENDIF)

				If m_sym.Token = Symbol.Tokens.tokELSE Then ' Optional else
					elsePC = m_code.Add(Code.Opcodes.opJump) ' Fix this jump to skip over else code
					m_code.FixUp(ifPC, elsePC + 1) ' Fix false jump to hit "else" code
					GetNextSymbol()
					StatementList(singleLineOnly, False, exitsAllowed, Symbol.Tokens.tokEOF, Symbol.Tokens.tokEND, Symbol.Tokens.tokENDIF)
				End If
			Else
				StatementList(singleLineOnly, False, exitsAllowed, Symbol.Tokens.tokEOF, Symbol.Tokens.tokELSE, Symbol.Tokens.tokELSEIF, Symbol.Tokens.tokEND, Symbol.Tokens.tokENDIF)

				While m_sym.Token = Symbol.Tokens.tokELSEIF ' elseif-clauses
					elseifCount = elseifCount + 1
					' elseifCount starts at -1 and the array has 128 slots (0 to 127). The
					' 128th ELSEIF uses slot 127, and the 129th raises.
					If elseifCount > 127 Then
						m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.IFStatement", "Zu viele ELSEIF", m_sym.Line, m_sym.Col, m_sym.Text)
						Exit Sub
					End If
					' Terminate the previous section of code
					elseifPC(elseifCount) = m_code.Add(Code.Opcodes.opJump) ' Jump to END
					' The previous clause's false jump is redirected to the first instruction
					' after this jump, which is where the ELSEIF condition is compiled. ifPC
					' is then reused for the new clause.
					m_code.FixUp(ifPC, elseifPC(elseifCount) + 1) ' False jump to next elseif

					GetNextSymbol()
					Condition()
					If m_sym.Token <> Symbol.Tokens.tokTHEN Then
						m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.IFStatement", "THEN fehlt nach ELSEIF", m_sym.Line, m_sym.Col, m_sym.Text)
						Exit Sub
					End If
					GetNextSymbol()
					' Save so that it can be end up to jump to end if condition is false
					ifPC = m_code.Add(Code.Opcodes.opJumpFalse)
					StatementList(singleLineOnly, False, exitsAllowed, Symbol.Tokens.tokEOF, Symbol.Tokens.tokELSE, Symbol.Tokens.tokELSEIF, Symbol.Tokens.tokEND, Symbol.Tokens.tokENDIF)
				End While

				If m_sym.Token = Symbol.Tokens.tokELSE Then
					elsePC = m_code.Add(Code.Opcodes.opJump) ' Jump to end
					m_code.FixUp(ifPC, elsePC + 1) ' False jump to else code
					GetNextSymbol()
					StatementList(singleLineOnly, False, exitsAllowed, Symbol.Tokens.tokEOF, Symbol.Tokens.tokEND, Symbol.Tokens.tokENDIF)
				End If
			End If

			' A single-line IF may end at the line feed without END IF. A multi-line one must
			' have END IF or ENDIF.
			If m_sym.Token = Symbol.Tokens.tokEND Then
				' multiline variant
				GetNextSymbol()
				If m_sym.Token = Symbol.Tokens.tokIF Then
					GetNextSymbol()
				Else
					m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.IFStatement", "'END IF' oder 'ENDIF' erwartet", m_sym.Line, m_sym.Col, m_sym.Text)
				End If
			ElseIf m_sym.Token = Symbol.Tokens.tokENDIF Then
				' single line variant
				GetNextSymbol()
			ElseIf Not singleLineIF Then
				' Error: no END IF (only allowed at ML-ifs)
				m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.IFStatement", "'END IF' oder 'ENDIF' erwartet", m_sym.Line, m_sym.Col, m_sym.Text)

			End If
		Else ' Error: no THEN
			m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.IFStatement", "THEN fehlt nach IF", m_sym.Line, m_sym.Col, m_sym.Text)
		End If

		' When we get to here, an if-elseif-else statement has been analysed
		' We now know where the end is and can set up all the forward jumps (apart from any jumps to elsePC from
		' the local code in a nested conditional statement - these will have been set up in the recursive call)

		For i = 0 To elseifCount
			m_code.FixUp(elseifPC(i), m_code.EndOfCodePC + 1)  ' Address of end of Condition
		Next i
		' elsePC stays 0 when there is no ELSE. An ELSE jump can never be at PC 0, because the
		' condition and the opJumpFalse at ifPC are emitted before it.
		If elsePC = 0 Then
			m_code.FixUp(ifPC, m_code.EndOfCodePC + 1)
		Else
			m_code.FixUp(elsePC, m_code.EndOfCodePC + 1)
		End If
	End Sub

	Private Sub Condition()
		'
		' If current symbol is in FIRST(conditionalTerm):
		'   Call ConditionalTerm
		'   While current symbol is in FIRST(tokOr):
		'     next symbol
		'     Call ConditionalTerm
		'     Add code to perform relational operation of previous two terms 
		' Else error
		'
		ConditionalTerm()
		' Unlike AND, both operands of OR are always evaluated before opOr.
		Do While (InSymbolSet(m_sym.Token, Symbol.Tokens.tokOR))
			GetNextSymbol()
			ConditionalTerm()
			m_code.Add(Code.Opcodes.opOr)
		Loop

	End Sub

	Private Sub ConditionalTerm()
		'
		' If current symbol is in FIRST(conditionalFactor):
		'   Call ConditionalFactor
		'   While current symbol is in FIRST(tokAnd):
		'     next symbol
		'     Call ConditionalFactor
		'     Add code to Apply the "And" to the previous two terms 
		' Else error
		'
		Dim exitpatch As New Collection
		Dim i, patch As Short

		ConditionalFactor()

		Do While InSymbolSet(m_sym.Token, Symbol.Tokens.tokAND)
			' If this term evaluates to false, evaluation ceases and this value is
			' the value of the expression
			exitpatch.Add(m_code.Add(Code.Opcodes.opJumpFalse))
			GetNextSymbol()
			ConditionalFactor()
		Loop

		If exitpatch.Count > 0 Then
			exitpatch.Add(m_code.Add(Code.Opcodes.opJumpFalse)) ' The last False value
			m_code.Add(Code.Opcodes.opPushValue, True)
			patch = m_code.Add(Code.Opcodes.opJump)
			For i = 1 To exitpatch.Count
				m_code.FixUp(CType(exitpatch(i), Short), m_code.EndOfCodePC + 1)
			Next i
			m_code.Add(Code.Opcodes.opPushValue, False)
			m_code.FixUp(patch, m_code.EndOfCodePC + 1)
		End If

	End Sub

	Private Sub ConditionalFactor()
		Dim operation As Symbol.Tokens

		Expression()

		' Comparisons chain left to right, so a < b < c compares the result of a < b with c.
		Do While (InSymbolSet(m_sym.Token, Symbol.Tokens.tokEq, Symbol.Tokens.tokNotEq, Symbol.Tokens.tokLEq, Symbol.Tokens.tokLT, Symbol.Tokens.tokGEq, Symbol.Tokens.tokGT))
			operation = m_sym.Token
			GetNextSymbol()
			Expression()

			Select Case operation
				Case Symbol.Tokens.tokEq
					m_code.Add(Code.Opcodes.opEq)
				Case Symbol.Tokens.tokNotEq
					m_code.Add(Code.Opcodes.opNotEq)
				Case Symbol.Tokens.tokLEq
					m_code.Add(Code.Opcodes.opLEq)
				Case Symbol.Tokens.tokLT
					m_code.Add(Code.Opcodes.oplt)
				Case Symbol.Tokens.tokGEq
					m_code.Add(Code.Opcodes.opGEq)
				Case Symbol.Tokens.tokGT
					m_code.Add(Code.Opcodes.opGt)
			End Select
		Loop

	End Sub

	Private Sub Expression()
		'
		' If current symbol is in FIRST(term):
		'   Call Term
		'   While current symbol is in FIRST(addingOperator):
		'     next symbol
		'     Call term
		'     Add code to perform addingOperator
		' Else error
		'
		Dim AddingOperator As Symbol.Tokens

		Term()

		' MOD shares the level of + and -, not of * and /, and operators are applied left to
		' right. Example: 7 + 5 MOD 3 gives (7 + 5) MOD 3 = 0.
		Do While (InSymbolSet(m_sym.Token, Symbol.Tokens.tokPlus, Symbol.Tokens.tokMinus, Symbol.Tokens.tokMod, Symbol.Tokens.tokStringConcat))
			AddingOperator = m_sym.Token
			GetNextSymbol()
			Term()
			' add code to perform adding Operator
			Select Case AddingOperator

				Case Symbol.Tokens.tokPlus
					m_code.Add(Code.Opcodes.opAdd)
				Case Symbol.Tokens.tokMinus
					m_code.Add(Code.Opcodes.opSub)
				Case Symbol.Tokens.tokMod
					m_code.Add(Code.Opcodes.opMod)
				Case Symbol.Tokens.tokStringConcat
					m_code.Add(Code.Opcodes.opStringConcat)
			End Select
		Loop

	End Sub

	Private Sub Term()
		'
		'   If current symbol is in FIRST(Factor)
		'     Call Factor
		'     While current symbol is in FIRST(multiplyingOperator)
		'       next symbol
		'       Call factor
		'       Add code to perform operation
		'   Else error
		'
		Dim MultiplyingOperator As Symbol.Tokens

		Factor()
		' *, / and the integer division token share one level and apply left to right.
		Do While (InSymbolSet(m_sym.Token, Symbol.Tokens.tokMultiplication, Symbol.Tokens.tokDivision, Symbol.Tokens.tokDiv))

			MultiplyingOperator = m_sym.Token
			GetNextSymbol()
			Factor()
			' add code to perform multiplying Operator
			Select Case MultiplyingOperator
				Case Symbol.Tokens.tokMultiplication
					m_code.Add(Code.Opcodes.opMultiplication)
				Case Symbol.Tokens.tokDivision
					m_code.Add(Code.Opcodes.opDivision)
				Case Symbol.Tokens.tokDiv
					m_code.Add(Code.Opcodes.opDiv)
			End Select
		Loop

	End Sub

	Private Sub Factor()
		'
		' If current symbol is in FIRST(Factorial)
		'   Call Factorial
		'   If Current Symbol is tokPower
		'     Next symbol
		'     Call Factorial
		'     add code to perform tokPower operator
		' Else error
		'
		Factorial()
		' Only one "^" is taken per factor. A second "^" is left for the callers. Unary minus
		' is handled inside Terminal, so -2^2 is (-2)^2 = 4.
		If m_sym.Token = Symbol.Tokens.tokPower Then
			GetNextSymbol()
			Factorial()
			m_code.Add(Code.Opcodes.opPower)
		End If
	End Sub

	Private Sub Factorial()
		'
		'   If current symbol is in FIRST(Terminal)
		'     CAll Terminal
		'     If current symbol is tokFactorial
		'       add code to perform the factorial
		'       next symbol
		'   Else error
		'
		Terminal()
		' The postfix "!" applies to the whole Terminal, including a leading minus or NOT
		' handled there.
		If m_sym.Token = Symbol.Tokens.tokFactorial Then
			' add code to perform unaryOperator
			m_code.Add(Code.Opcodes.opFactorial)
			GetNextSymbol()
		End If
	End Sub

	Private Sub Terminal()
		'
		' If current symbol is in FIRST(unsignedConstant)
		'   get next symbol
		' ElseIf current symbol is in FIRST(factor)
		'   Call factor
		'   Add Code to perform unary minus if necessary
		' ElseIf current symbol is in FIRST(variable|function)
		' ElseIf current symbol is "("
		'   Call Condition
		'   if current symbol is ")"
		'     next symbol
		'   else error
		' else error
		'
		Dim storeIDName As String
		Dim usedTokenType As Symbol.Tokens
		Dim ifPC, elsePC As Short
		Select Case m_sym.Token
			Case Symbol.Tokens.tokMinus '' Hier wird das minus regelt
				GetNextSymbol()
				Terminal()
				m_code.Add(Code.Opcodes.opNegate)
			' NOT binds to a single terminal, so "NOT a = b" compares (NOT a) with b.
			Case Symbol.Tokens.tokNOT
				GetNextSymbol()
				Terminal()
				m_code.Add(Code.Opcodes.opNot)
			Case Symbol.Tokens.tokString, Symbol.Tokens.tokNumber

				m_code.Add(Code.Opcodes.opPushValue, m_sym.Value)
				GetNextSymbol()
			Case Symbol.Tokens.tokIdentifier
				If m_optionExplicit = True And Not m_symboltable(m_sym.Text, False, 0) Then _
					m_error.Raise(vbObjectError + 37, "SyntaxAnalyser Meldung", "Identifier '" & m_sym.Text & "' wurde nicht deklariert", m_sym.Line, m_sym.Col, m_sym.Text)

				' A function call yields its result. A sub has no result and is rejected in an
				' expression.
				If m_symboltable(m_sym.Text, False, Identifier.IdentifierTypes.idFunction) Then
					' identifier is a function-call
					storeIDName = m_sym.Text
					GetNextSymbol()
					CallUserdefinedFunction(storeIDName)
					' This is read after the opPopScope emitted by CallUserdefinedFunction.
					' That is why the result variable must live outside the function's scope.
					m_code.Add(Code.Opcodes.opPushVariable, storeIDName)
				ElseIf m_symboltable(m_sym.Text, False, Identifier.IdentifierTypes.idSub) Then
					' identifier is a sub-call
					m_error.Raise(vbObjectError + 39, "SyntaxAnalyser Meldung", "Sub " & m_sym.Text & " kann nicht aufgerufen werden ", m_sym.Line, m_sym.Col, "")
				Else
					m_code.Add(Code.Opcodes.opPushVariable, m_sym.Text)
					GetNextSymbol()
				End If
			Case Symbol.Tokens.tokTrue
				m_code.Add(Code.Opcodes.opPushValue, True)
				GetNextSymbol()
			Case Symbol.Tokens.tokFalse
				m_code.Add(Code.Opcodes.opPushValue, False)
				GetNextSymbol()
			Case Symbol.Tokens.tokPI
				m_code.Add(Code.Opcodes.opPushValue, Math.PI)
				GetNextSymbol()

			Case Symbol.Tokens.tokCrlf
				m_code.Add(Code.Opcodes.opPushValue, ControlChars.CrLf)
				GetNextSymbol()

			Case Symbol.Tokens.tokTab
				m_code.Add(Code.Opcodes.opPushValue, ControlChars.Tab)
				GetNextSymbol()

			Case Symbol.Tokens.tokCr
				m_code.Add(Code.Opcodes.opPushValue, ControlChars.Cr)
				GetNextSymbol()

			Case Symbol.Tokens.tokLf
				m_code.Add(Code.Opcodes.opPushValue, ControlChars.Lf)
				GetNextSymbol()
			Case Symbol.Tokens.tokAbsolut
				' These keywords compile to plain numbers, so at runtime Relativ and Off both
				' push 0, and Left and On both push 1.
				m_code.Add(Code.Opcodes.opPushValue, -1)
				GetNextSymbol()
			Case Symbol.Tokens.tokRelativ
				m_code.Add(Code.Opcodes.opPushValue, 0)
				GetNextSymbol()
			Case Symbol.Tokens.tokLeft
				m_code.Add(Code.Opcodes.opPushValue, 1)
				GetNextSymbol()
			Case Symbol.Tokens.tokRight
				m_code.Add(Code.Opcodes.opPushValue, 2)
				GetNextSymbol()
			Case Symbol.Tokens.tokOff
				m_code.Add(Code.Opcodes.opPushValue, 0)
				GetNextSymbol()
			Case Symbol.Tokens.tokOn
				m_code.Add(Code.Opcodes.opPushValue, 1)
				GetNextSymbol()
			Case _
				Symbol.Tokens.tokMsgbox, _
				Symbol.Tokens.tokInputbox, _
				Symbol.Tokens.tokDigitInput, _
				Symbol.Tokens.tokDigitInputs, _
				Symbol.Tokens.tokAnalogInput, _
				Symbol.Tokens.tokGetTimer, _
				Symbol.Tokens.tokDigitInputsCompare, _
				Symbol.Tokens.tokValB, _
				Symbol.Tokens.tokSMotPos, _
				Symbol.Tokens.tokSMotHome, _
				Symbol.Tokens.tokSMotCircle, _
				Symbol.Tokens.tokAInLoadTable, _
				Symbol.Tokens.tokAInUseTable, _
				Symbol.Tokens.tokAInTableUnit, _
				Symbol.Tokens.tokRandBruch, _
				Symbol.Tokens.tokRandGanz, _
				Symbol.Tokens.tokGetSecond, _
				Symbol.Tokens.tokGetMinute, _
				Symbol.Tokens.tokGetHour, _
				Symbol.Tokens.tokGetDay, _
				Symbol.Tokens.tokGetMonth, _
				Symbol.Tokens.tokGetYear, _
				Symbol.Tokens.tokDInTimer, _
				Symbol.Tokens.tokDInGatedTimer, _
				Symbol.Tokens.tokKeyPressed, _
				Symbol.Tokens.tokDInPeriodDuration, _
				Symbol.Tokens.tokCountEdges, _
				Symbol.Tokens.tokCountEdgesInTime, _
				Symbol.Tokens.tokAppendLineToFile, _
				Symbol.Tokens.tokClearFile, _
				Symbol.Tokens.tokDeleteFile, _
				Symbol.Tokens.tokExistFile, _
				Symbol.Tokens.tokCreateWindow, _
				Symbol.Tokens.tokChangeWindow, _
				Symbol.Tokens.tokValString, _
				Symbol.Tokens.tokSqr

				' numeric or string functions
				usedTokenType = m_sym.Token
				GetNextSymbol()
				' In expression form a built-in needs parentheses, even with no arguments. Its
				' Call routine then reads the arguments, and ')' is required afterwards.
				If m_sym.Token = Symbol.Tokens.tokLeftParent Then
					GetNextSymbol()
					' analyse each actual Parameter
					Select Case usedTokenType
						Case Symbol.Tokens.tokMsgbox
							CallMsgBox(False)
						Case Symbol.Tokens.tokInputbox
							CallInputbox(False)
						Case Symbol.Tokens.tokDigitInput
							CallDigitalInput(False)
						Case Symbol.Tokens.tokDigitInputs
							CallDigitalInputs(False)
						Case Symbol.Tokens.tokAnalogInput
							CallAnalogInput(False)
						Case Symbol.Tokens.tokGetTimer
							CallGetTimer(False)
						Case Symbol.Tokens.tokDigitInputsCompare
							CallDigitalInputsCompare(False)
						Case Symbol.Tokens.tokValB
							CallValB(False)
						Case Symbol.Tokens.tokSMotPos
							CallSMotPos(False)
						Case Symbol.Tokens.tokSMotHome
							CallSMotHome(False)
						Case Symbol.Tokens.tokSMotCircle
							CallSMotCircle(False)
						Case Symbol.Tokens.tokAInLoadTable
							CallAInLoadTable(False)
						Case Symbol.Tokens.tokAInUseTable
							CallAInUseTable(False)
						Case Symbol.Tokens.tokAInTableUnit
							CallAInTableUnit(False)
						Case Symbol.Tokens.tokRandBruch
							CallRandBruch(False)
						Case Symbol.Tokens.tokRandGanz
							CallRandGanz(False)
						Case Symbol.Tokens.tokGetSecond
							CallGetSecond(False)
						Case Symbol.Tokens.tokGetMinute
							CallGetMinute(False)
						Case Symbol.Tokens.tokGetHour
							CallGetHour(False)
						Case Symbol.Tokens.tokGetDay
							CallGetDay(False)
						Case Symbol.Tokens.tokGetMonth
							CallGetMonth(False)
						Case Symbol.Tokens.tokGetYear
							CallGetYear(False)
						Case Symbol.Tokens.tokDInTimer
							CallDInTimer(False)
						Case Symbol.Tokens.tokDInGatedTimer
							CallDInGatedTimer(False)
						Case Symbol.Tokens.tokKeyPressed
							CallKeyPressed(False)
						Case Symbol.Tokens.tokDInPeriodDuration
							CallDInPeriodDuration(False)
						Case Symbol.Tokens.tokCountEdges
							CallCountEdges(False)
						Case Symbol.Tokens.tokCountEdgesInTime
							CallCountEdgesInTime(False)
						Case Symbol.Tokens.tokAppendLineToFile
							CallAppendLineToFile(False)
						Case Symbol.Tokens.tokClearFile
							CallClearFile(False)
						Case Symbol.Tokens.tokDeleteFile
							CallDeleteFile(False)
						Case Symbol.Tokens.tokExistFile
							CallExistFile(False)
						Case Symbol.Tokens.tokCreateWindow
							callCreateWindow(False)

						Case Symbol.Tokens.tokChangeWindow
							CallChangeWindow(False)
						Case Symbol.Tokens.tokValString
							CallValString(False)
						Case Symbol.Tokens.tokSqr
							CallSqr(False)

					End Select

					' final Right Parenthesis should have been reached
					If m_sym.Token = Symbol.Tokens.tokRightParent Then
						GetNextSymbol()
					Else
						m_error.Raise(vbObjectError + 31, "SyntaxAnalyser Meldung", "Nach den Funktionsparametern wurde die Klammer nicht geschlossen ')' ", m_sym.Line, m_sym.Col, m_sym.Text)
					End If
				Else
					m_error.Raise(vbObjectError + 33, "SyntaxAnalyser Meldung", "Klammer wurde im Funktionsaufruf nicht geöffnet '(' ", m_sym.Line, m_sym.Col, m_sym.Text)
				End If

			Case _
				Symbol.Tokens.tokSin, _
				Symbol.Tokens.tokCos, _
				Symbol.Tokens.tokTan, _
				Symbol.Tokens.tokATan


				' numeric Functions
				usedTokenType = m_sym.Token
				GetNextSymbol()
				If m_sym.Token = Symbol.Tokens.tokLeftParent Then
					' actual Parameter
					GetNextSymbol()
					' Exactly one argument is required. There is no default as with
					' ActualOptionalParameter.
					Condition()
					' Closing Bracket should have been reached
					If m_sym.Token = Symbol.Tokens.tokRightParent Then
						GetNextSymbol()
						Select Case (usedTokenType)
							Case Symbol.Tokens.tokSin
								m_code.Add(Code.Opcodes.opSin)
							Case Symbol.Tokens.tokCos
								m_code.Add(Code.Opcodes.opCos)
							Case Symbol.Tokens.tokTan
								m_code.Add(Code.Opcodes.opTan)
							Case Symbol.Tokens.tokATan
								m_code.Add(Code.Opcodes.opATan)
						End Select
					Else
						m_error.Raise(vbObjectError + 31, "SyntaxAnalyser Meldung", "Nach den Funktionsparametern wurde die Klammer nicht geschlossen ')'", m_sym.Line, m_sym.Col, m_sym.Text)
					End If
				Else
					m_error.Raise(vbObjectError + 33, "SyntaxAnalyser Meldung", "Klammer wurde nach Funktionsaufruf nicht geöffnet '('", m_sym.Line, m_sym.Col, m_sym.Text)
				End If
			Case Symbol.Tokens.tokIIF
				GetNextSymbol()
				If m_sym.Token = Symbol.Tokens.tokLeftParent Then
					GetNextSymbol()
					Condition()
					' IIF is compiled with jumps, so only the chosen branch is evaluated.
					ifPC = m_code.Add(Code.Opcodes.opJumpFalse)
					If m_sym.Token = Symbol.Tokens.tokcomma Then
						GetNextSymbol()
						Condition()
						elsePC = m_code.Add(Code.Opcodes.opJump)
						m_code.FixUp(ifPC, m_code.EndOfCodePC + 1)
						If m_sym.Token = Symbol.Tokens.tokcomma Then
							GetNextSymbol()
							Condition()
							m_code.FixUp(elsePC, m_code.EndOfCodePC + 1) 'End of IIF()
							If m_sym.Token = Symbol.Tokens.tokRightParent Then
								GetNextSymbol()
							Else
								m_error.Raise(vbObjectError + 31, "SyntaxAnalyser Meldung", "Vermisse ')' nach dem letzten IIF-Parameter", m_sym.Line, m_sym.Col, m_sym.Text)
							End If
						Else
							m_error.Raise(vbObjectError + 34, "SyntaxAnalyser Meldung", "Vermisse ',' nach True-Value von IIF", m_sym.Line, m_sym.Col, m_sym.Text)
						End If
					Else
						m_error.Raise(vbObjectError + 34, "SyntaxAnalyser Meldung", "Vermisse ',' nach IIF-Bedingung", m_sym.Line, m_sym.Col, m_sym.Text)
					End If
				Else
					m_error.Raise(vbObjectError + 33, "SyntaxAnalyser.Terminal", "Vermisse Klammerauf '(' nach IIF", m_sym.Line, m_sym.Col, m_sym.Text)
				End If
			Case Symbol.Tokens.tokLeftParent
				GetNextSymbol()
				Condition()
				If m_sym.Token = Symbol.Tokens.tokRightParent Then
					GetNextSymbol()
				Else
					m_error.Raise(vbObjectError + 31, "SyntaxAnalyser Meldung", "Vermisse Klammerzu ')'", m_sym.Line, m_sym.Col, m_sym.Text)
				End If
			Case Symbol.Tokens.tokEOF
				m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "Identifizierer oder Funktion oder '(' erwartet", m_sym.Line, m_sym.Col, m_sym.Text)
			Case Else
				m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "Ausdruck erwartet ; Symbol gefunden '" & m_sym.Text & "'", m_sym.Line, m_sym.Col, m_sym.Text)
		End Select

	End Sub

	Private Sub CallMsgBox(ByVal dropReturnValue As Boolean)
		' in binary Form:
		' msgbox("msg", title)                => return 1 byte unsigned short: answer-id
		' msgbox("msg", title, oktitle)       => return 1 byte unsigned short: answer-id
		' msgbox("msg", title, oktitle, notitle) =>       return 1 byte unsigned short: answer-id
		' msgbox("msg")                       => no return value, no suspend execution of C# programm
		' Possible answer-id's:
		' 1 = Ok / 2= Yes / 3 = No

		' Actual Parameters
		ActualOptionalParameter("")
		ActualOptionalParameter(0) ' Art der Abgeabe(snd)
		' The application title is captured at compile time as the default third argument.
		ActualOptionalParameter(My.Application.Info.Title)
		m_code.Add(Code.Opcodes.opMsgbox)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallDigitalOutput(ByVal dropReturnValue As Boolean)
		' binary form:
		' DigitOutput(1,1)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opDigitOutput)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallSmotGerade(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)

		m_code.Add(Code.Opcodes.opSGerade)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub


	Private Sub CallAMot(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opAMot)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallSMot(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opSMot)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub


	Private Sub CallDMot(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opDMot)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallDigitalInput(ByVal dropReturnValue As Boolean)
		' binary form:
		' DigitInput(1)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opDigitInput)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallAnalogInput(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)

		m_code.Add(Code.Opcodes.opAnalogInput)

		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub


	Private Sub CallDigitalInputs(ByVal dropReturnValue As Boolean)
		' binary form:
		' DigitInputS()
		m_code.Add(Code.Opcodes.opDigitInputs)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallDigitalOutputs(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(1)
		m_code.Add(Code.Opcodes.opDigitOutputs)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub


	Private Sub CallInputbox(ByVal dropReturnValue As Boolean)
		' in binary Form:
		' inputbox("msg", title) => return string
		' inputbox("msg", title, default) => return string

		' Actual Parameters
		ActualOptionalParameter("")
		ActualOptionalParameter(My.Application.Info.Title)
		ActualOptionalParameter("")
		' The screen size is read when the script is compiled and stored as a constant, not
		' when it runs. Example: a 1920 x 1080 screen gives 384 and 216, as Double because of
		' "/".
		ActualOptionalParameter(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / 5)
		ActualOptionalParameter(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / 5)
		m_code.Add(Code.Opcodes.opInputbox)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	' tests if the next symbol is one of the following: ,) 
	' if so, Default-value is pushed onto stack, else a Condition is waited for.
	Private Sub ActualOptionalParameter(ByVal Default_Renamed As Object)
		' Each built-in always pushes a fixed number of values, so its opcode sees the same
		' argument count whether arguments were given or omitted. Example: CreateWindow(10,
		' 20) pushes 10, 20, 200, 200, "Überschrift", 12, "Wert".
		If m_sym.Token = Symbol.Tokens.tokcomma Or m_sym.Token = Symbol.Tokens.tokStatementDelimiter _
			 Or m_sym.Token = Symbol.Tokens.tokEOF Or m_sym.Token = Symbol.Tokens.tokRightParent Then
			m_code.Add(Code.Opcodes.opPushValue, Default_Renamed)
		Else
			Condition()
		End If
		' Only one comma is consumed. After an omitted argument the next call sees the
		' following comma or ')' and also pushes its default, so "f(1,,3)" and "f(1)" both
		' work.
		If m_sym.Token = Symbol.Tokens.tokcomma Then GetNextSymbol()
	End Sub


	Private Sub CallUserdefinedFunction(ByVal ident As String)

		' symbol table entry for this function
		Dim function_id As Identifier
		Dim i, actparam As Short
		Dim RightParentExists As Boolean

		' Checked before the symbol is retrieved, so an undeclared name is reported before its
		' parameter list is used.
		If Not m_symboltable(ident, False, Identifier.IdentifierTypes.idFunction Or Identifier.IdentifierTypes.idSub) Then
			m_error.Raise(vbObjectError + 37, "Statement", "Function/Sub '" & ident & "' not declared", m_lastSym.Line, m_lastSym.Col, ident)
		End If

		' Does this routine have actual parameters? (Parentheses are optional if not)
		If m_sym.Token = Symbol.Tokens.tokLeftParent Then
			RightParentExists = True
			GetNextSymbol()
		End If


		' Retrieve the symbol table entry
		function_id = m_symboltable.Retrieve(ident)

		' The scope of a function is local
		m_code.Add(Code.Opcodes.opPushScope)

		' Now analyse and "store" each actual parameter (if any). Without parentheses a routine
		' with no parameters takes none, so an operator or ELSE after it ends the call.
		If m_sym.Token = Symbol.Tokens.tokStatementDelimiter Or m_sym.Token = Symbol.Tokens.tokEOF Or m_sym.Token = Symbol.Tokens.tokRightParent Or (function_id.formalParameters.Count = 0 And Not RightParentExists) Then
			actparam = 0
		Else
			Do
				actparam = actparam + 1
				If actparam > function_id.formalParameters.Count Then
					' too many actual parameters; the count check below reports the error
					Exit Do
				End If
				' The comma left by the previous argument is consumed only from the second
				' argument on.
				If actparam > 1 Then GetNextSymbol() ' Consume delimiter
				Condition()
			Loop While m_sym.Token = Symbol.Tokens.tokcomma

		End If

		' Check that the right number of parameters were specified
		If function_id.formalParameters.Count <> actparam Then
			m_error.Raise(vbObjectError + 38, "SyntaxAnalyser Meldung", "Falsche Anzahl Parameter beim Aufruf der Funktion '" & ident & "' (" & CStr(function_id.formalParameters.Count) & " erwartet aber nur " & CStr(actparam) & " gefunden)", m_sym.Line, m_sym.Col, m_sym.Text)
		End If

		' The calculation stack contains the values of the actual parameters at this point.
		' Each formal parameter is declared as a local variable and the value
		' of the corresponding actual parameter is popped into it.
		'
		' NOTE: There should be just as many actual parameters in the stack as
		'       there are formal parameters to bind them to!
		For i = function_id.formalParameters.Count To 1 Step -1
			m_code.Add(Code.Opcodes.opAllocVar, function_id.formalParameters(i)) ' declare local variable
			m_code.Add(Code.Opcodes.opAssign, function_id.formalParameters(i)) ' assign the actual parameter
		Next i

		' If necessary, get the trailing right parent symbol prior to any jump away
		If RightParentExists Then
			If m_sym.Token = Symbol.Tokens.tokRightParent Then
				GetNextSymbol()
			Else
				m_error.Raise(vbObjectError + 32, "SyntaxAnalyser Meldung", "Expected: ')' after function parameters", m_sym.Line, m_sym.Col, m_sym.Text)
			End If
		End If

		' Now go to the code for the function, which will return at runtime (see
		' code generated at the end of each function at GenerateEndFunctionCode)
		m_code.Add(Code.Opcodes.opCall, function_id.address)

		' When calling a sub/function, the environment (called variables and parameters)
		' can not be popped from the stack because of recursive calls of a function
		' (fak, x-1, ...)  see GenerateEndFunctionCode
		' so pop variables now, when returning from function/sub
		m_code.Add(Code.Opcodes.opPopScope)

	End Sub

	Private Sub CallGetTimer(ByVal dropReturnValue As Boolean)
		' binary form:
		' GetTimer()
		m_code.Add(Code.Opcodes.opGetTimer)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub


	Private Sub CallBreak(ByVal dropReturnValue As Boolean)
		Dim backjumpPC, timeoutPC, exitPC As Short
		Dim varname As String

		' The runtime scope holds LocalBreakVariable for the wait loop and is removed by the
		' opPopScope at the end.
		m_code.Add(Code.Opcodes.opPushScope)
		varname = "LocalBreakVariable"
		' The scope of a function is local
		m_symboltable.Allocate(varname, Nothing, Identifier.IdentifierTypes.idVariable)
		m_code.Add(Code.Opcodes.opAllocVar, varname) ' declare the local variable

		ActualOptionalParameter(0)                      ' SUL = 0 oder 1 wenn die unterkapelle Mask ausgelsen werden soll.

		m_code.Add(Code.Opcodes.opAssign, varname)


		' Add:                            counter value
		m_code.Add(Code.Opcodes.opPushVariable, varname)
		' The duration is added to the current timer value, so the variable now holds the end
		' time.
		CallGetTimer(False)
		m_code.Add(Code.Opcodes.opAdd)
		' and pop into the end time variable
		m_code.Add(Code.Opcodes.opAssign, varname)


		' Start of DoWhile loop
		exitPC = m_code.Add(Code.Opcodes.opPushValue) ' Save space for later
		backjumpPC = (m_code.EndOfCodePC + 1)


		m_code.Add(Code.Opcodes.opPushVariable, varname) ' end time variable 
		CallGetTimer(False)
		' The loop runs while the end time is still at or above the current timer value. Once
		' the timer passes it, the opJumpFalse leaves the loop.
		m_code.Add(Code.Opcodes.opGEq)
		timeoutPC = m_code.Add(Code.Opcodes.opJumpFalse) ' If the condition is not true, Then exit the loop

		If m_sym.Token = Symbol.Tokens.tokIF Then
			GetNextSymbol()
			BreakIFStatement()

			' Loop back to see if it is time to exit...
			m_code.Add(Code.Opcodes.opJump, backjumpPC) ' End Of the detection loop

			m_code.FixUp(timeoutPC, m_code.EndOfCodePC + 1) ' Fix up the false-jump from the Condition to end up here
			m_code.Add(Code.Opcodes.opPop)

			' A true IF condition leaves through opJumpPop and lands here, past the opPop. A
			' timeout reaches the opPop first. Both paths then end with opPopScope.
			m_code.FixUp(exitPC, m_code.EndOfCodePC + 1)
			m_code.Add(Code.Opcodes.opPopScope)

		Else
			m_error.Raise(vbObjectError + 36, "SyntaxAnalyser.BREAKStatement", "IF erwartet", m_sym.Line, m_sym.Col, m_sym.Text)
		End If
	End Sub

	' Analyse the Condition and continue - as opposed to a single statement in the body
	' of a loop - only when the Condition is true. In that case, head on back to the beginning.
	Private Sub BreakIFStatement()
		Dim skipExitPC As Short
		Condition()

		' A false condition falls through to the jump back in CallBreak. A true one leaves the
		' wait through opJumpPop.
		skipExitPC = m_code.Add(Code.Opcodes.opJumpFalse) ' If the Condition is not true, go on
		' Exit
		m_code.Add(Code.Opcodes.opJumpPop) ' Jump out of function

		' Target of the skipToEnd jump - complete the condition statement
		m_code.FixUp(skipExitPC, m_code.EndOfCodePC + 1)
	End Sub

	Private Sub CallDigitalInputsCompare(ByVal dropReturnValue As Boolean)
		' binary form:
		' DigitInputsCompare()
		ActualOptionalParameter("") ' SIL Control Logik = ",,,1,0,1"

		m_code.Add(Code.Opcodes.opDigitInputsCompare)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallValB(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter("")

		m_code.Add(Code.Opcodes.opValBin)

		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallValString(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter("")

		m_code.Add(Code.Opcodes.opValString)

		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallSqr(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter("")

		m_code.Add(Code.Opcodes.opSqr)

		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallSMotPos(ByVal dropReturnValue As Boolean)
		' binary form:
		' SMotPos()
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opSMotPos)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub


	Private Sub CallSMotHome(ByVal dropReturnValue As Boolean)
		' binary form:
		' SMotHome()
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opSMotHome)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallSMotCircle(ByVal dropReturnValue As Boolean)
		' binary form:
		' SmotCircle(-1, cos(pi() / 4))
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0) 'nSpeed
		ActualOptionalParameter(0) 'nFigures
		ActualOptionalParameter(0) 'nTimeIn
		m_code.Add(Code.Opcodes.opSMotCircle)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallAInLoadTable(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opAInLoadTable)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallDInTimer(ByVal dropReturnValue As Boolean)
		' binary form:
		' DInTimer()
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opDInTimer)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallDInPeriodDuration(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opDInPeriodDuration)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallCountEdges(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opCountEdges)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallCountEdgesInTime(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opCountEdgesInTime)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallAppendLineToFile(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opAppendLineToFile)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallClearFile(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opClearFile)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallDeleteFile(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opDeleteFile)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallExistFile(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opExistFile)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub callCreateWindow(ByVal dropReturnValue As Boolean)
		' binary form:
		' createwindow(256, 256, 100, 100, "Überschrift", 12, "Wert 01")
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		ActualOptionalParameter(200)
		ActualOptionalParameter(200)
		ActualOptionalParameter("Überschrift")
		ActualOptionalParameter(12)
		ActualOptionalParameter("Wert")
		m_code.Add(Code.Opcodes.opCreateWindow)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallChangeWindow(ByVal dropReturnValue As Boolean)
		' All nine values default to -1.
		ActualOptionalParameter(-1) 'handle
		ActualOptionalParameter(-1) 'px
		ActualOptionalParameter(-1) 'py
		ActualOptionalParameter(-1)
		ActualOptionalParameter(-1) ' nWith
		ActualOptionalParameter(-1) ' nLEngt
		ActualOptionalParameter(-1) ' nFontSize
		ActualOptionalParameter(-1) '"Überschrift"
		ActualOptionalParameter(-1)                ' Line 01
		m_code.Add(Code.Opcodes.opChangeWindow)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallDInGatedTimer(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opDInGatedTimer)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallGetSecond(ByVal dropReturnValue As Boolean)
		m_code.Add(Code.Opcodes.opGetSecond)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallGetMinute(ByVal dropReturnValue As Boolean)
		m_code.Add(Code.Opcodes.opGetMinute)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallGetHour(ByVal dropReturnValue As Boolean)
		m_code.Add(Code.Opcodes.opGetHour)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallGetDay(ByVal dropReturnValue As Boolean)
		m_code.Add(Code.Opcodes.opGetDay)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallGetMonth(ByVal dropReturnValue As Boolean)
		m_code.Add(Code.Opcodes.opGetMonth)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallGetYear(ByVal dropReturnValue As Boolean)
		m_code.Add(Code.Opcodes.opGetYear)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallAInUseTable(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opAInUseTable)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallKeyPressed(ByVal dropReturnValue As Boolean)
		m_code.Add(Code.Opcodes.opKeyPressed)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallAInTableUnit(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opAInTableUnit)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallRandBruch(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opRandBruch)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

	Private Sub CallRandGanz(ByVal dropReturnValue As Boolean)
		ActualOptionalParameter(0)
		ActualOptionalParameter(0)
		m_code.Add(Code.Opcodes.opRandGanz)
		If dropReturnValue Then m_code.Add(Code.Opcodes.opPop)
	End Sub

End Class
