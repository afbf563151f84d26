Option Explicit On
Imports System.Globalization

''' <summary>
''' Splits the characters of an input stream into symbols. Keywords are found regardless of case,
''' spelled as in the command templates of frmBefehlTool. Every other word is an identifier.
''' </summary>
Friend Class LexicalAnalyser
    Private m_source As _IInputStream
    Private m_error As InterpreterError
    Private m_editor As RichTextBox

    Private Shared ReadOnly s_keywords As Dictionary(Of String, Symbol.Tokens) = CreateKeywords()

    Private Shared Function CreateKeywords() As Dictionary(Of String, Symbol.Tokens)
        Dim k As New Dictionary(Of String, Symbol.Tokens)(StringComparer.OrdinalIgnoreCase)
        ' structure
        k.Add("EXTERNAL", Symbol.Tokens.tokEXTERNAL)
        k.Add("CONST", Symbol.Tokens.tokCONST)
        k.Add("DIM", Symbol.Tokens.tokDIM)
        k.Add("FUNCTION", Symbol.Tokens.tokFUNCTION)
        k.Add("SUB", Symbol.Tokens.tokSUB)
        k.Add("END", Symbol.Tokens.tokEND)
        k.Add("ENDFUNCTION", Symbol.Tokens.tokENDFUNCTION)
        k.Add("ENDSUB", Symbol.Tokens.tokENDSUB)
        k.Add("IF", Symbol.Tokens.tokIF)
        k.Add("THEN", Symbol.Tokens.tokTHEN)
        k.Add("ELSE", Symbol.Tokens.tokELSE)
        k.Add("ELSEIF", Symbol.Tokens.tokELSEIF)
        k.Add("ENDIF", Symbol.Tokens.tokENDIF)
        k.Add("FOR", Symbol.Tokens.tokFOR)
        k.Add("TO", Symbol.Tokens.tokTO)
        k.Add("STEP", Symbol.Tokens.tokSTEP)
        k.Add("NEXT", Symbol.Tokens.tokNEXT)
        k.Add("DO", Symbol.Tokens.tokDO)
        k.Add("LOOP", Symbol.Tokens.tokLOOP)
        k.Add("WHILE", Symbol.Tokens.tokWHILE)
        k.Add("UNTIL", Symbol.Tokens.tokUNTIL)
        k.Add("EXIT", Symbol.Tokens.tokEXIT)
        ' keyword operators and constants
        k.Add("AND", Symbol.Tokens.tokAND)
        k.Add("OR", Symbol.Tokens.tokOR)
        k.Add("NOT", Symbol.Tokens.tokNOT)
        k.Add("MOD", Symbol.Tokens.tokMod)
        k.Add("DIV", Symbol.Tokens.tokDiv)
        k.Add("IIF", Symbol.Tokens.tokIIF)
        k.Add("TRUE", Symbol.Tokens.tokTrue)
        k.Add("FALSE", Symbol.Tokens.tokFalse)
        k.Add("PI", Symbol.Tokens.tokPI)
        k.Add("CRLF", Symbol.Tokens.tokCrlf)
        k.Add("TAB", Symbol.Tokens.tokTab)
        k.Add("CR", Symbol.Tokens.tokCr)
        k.Add("LF", Symbol.Tokens.tokLf)
        k.Add("ABSOLUT", Symbol.Tokens.tokAbsolut)
        k.Add("RELATIV", Symbol.Tokens.tokRelativ)
        k.Add("LEFT", Symbol.Tokens.tokLeft)
        k.Add("RIGHT", Symbol.Tokens.tokRight)
        k.Add("OFF", Symbol.Tokens.tokOff)
        k.Add("ON", Symbol.Tokens.tokOn)
        ' built-ins
        k.Add("PRINT", Symbol.Tokens.tokDebugPrint)
        k.Add("CLEAR", Symbol.Tokens.tokDebugClear)
        k.Add("SHOW", Symbol.Tokens.tokDebugShow)
        k.Add("HIDE", Symbol.Tokens.tokDebugHide)
        k.Add("MSGBOX", Symbol.Tokens.tokMsgbox)
        k.Add("INPUTBOX", Symbol.Tokens.tokInputbox)
        k.Add("DOEVENTS", Symbol.Tokens.tokDoEvents)
        k.Add("WAIT", Symbol.Tokens.tokWait)
        k.Add("DOUT", Symbol.Tokens.tokDigitOutput)
        k.Add("DOUTS", Symbol.Tokens.tokDigitOutputs)
        k.Add("DIN", Symbol.Tokens.tokDigitInput)
        k.Add("DINS", Symbol.Tokens.tokDigitInputs)
        k.Add("AOUT", Symbol.Tokens.tokAnalogOutput)
        k.Add("AIN", Symbol.Tokens.tokAnalogInput)
        k.Add("SMOT", Symbol.Tokens.tokSMot)
        k.Add("SMOTLINE", Symbol.Tokens.tokSGerade)
        k.Add("SMOTPOS", Symbol.Tokens.tokSMotPos)
        k.Add("SMOTHOME", Symbol.Tokens.tokSMotHome)
        k.Add("SMOTCIRCLE", Symbol.Tokens.tokSMotCircle)
        k.Add("DMOT", Symbol.Tokens.tokDMot)
        k.Add("AMOT", Symbol.Tokens.tokAMot)
        k.Add("AINLOADTABLE", Symbol.Tokens.tokAInLoadTable)
        k.Add("AINUSETABLE", Symbol.Tokens.tokAInUseTable)
        k.Add("AINTABLEUNIT", Symbol.Tokens.tokAInTableUnit)
        k.Add("RANDOMDECIMAL", Symbol.Tokens.tokRandBruch)
        k.Add("RANDOMINTEGER", Symbol.Tokens.tokRandGanz)
        k.Add("GETSECOND", Symbol.Tokens.tokGetSecond)
        k.Add("GETMINUTE", Symbol.Tokens.tokGetMinute)
        k.Add("GETHOUR", Symbol.Tokens.tokGetHour)
        k.Add("GETDAY", Symbol.Tokens.tokGetDay)
        k.Add("GETMONTH", Symbol.Tokens.tokGetMonth)
        k.Add("GETYEAR", Symbol.Tokens.tokGetYear)
        k.Add("DINTIMER", Symbol.Tokens.tokDInTimer)
        k.Add("DINGATEDTIMER", Symbol.Tokens.tokDInGatedTimer)
        k.Add("KEYPRESSED", Symbol.Tokens.tokKeyPressed)
        k.Add("DINPERIODDURATION", Symbol.Tokens.tokDInPeriodDuration)
        k.Add("COUNTEDGES", Symbol.Tokens.tokCountEdges)
        k.Add("COUNTEDGESINTIME", Symbol.Tokens.tokCountEdgesInTime)
        k.Add("APPENDLINETOFILE", Symbol.Tokens.tokAppendLineToFile)
        k.Add("CLEARFILE", Symbol.Tokens.tokClearFile)
        k.Add("DELETEFILE", Symbol.Tokens.tokDeleteFile)
        k.Add("EXISTFILE", Symbol.Tokens.tokExistFile)
        k.Add("CREATEWINDOW", Symbol.Tokens.tokCreateWindow)
        k.Add("CHANGEWINDOW", Symbol.Tokens.tokChangeWindow)
        k.Add("VALSTRING", Symbol.Tokens.tokValString)
        k.Add("SQR", Symbol.Tokens.tokSqr)
        k.Add("SIN", Symbol.Tokens.tokSin)
        k.Add("COS", Symbol.Tokens.tokCos)
        k.Add("TAN", Symbol.Tokens.tokTan)
        k.Add("ATAN", Symbol.Tokens.tokATan)
        k.Add("GETTIMER", Symbol.Tokens.tokGetTimer)
        k.Add("BREAK", Symbol.Tokens.tokBreak)
        k.Add("DINSC", Symbol.Tokens.tokDigitInputsCompare)
        k.Add("VALB", Symbol.Tokens.tokValB)
        Return k
    End Function

    ''' <summary>
    ''' Must not raise: the error object is attached only afterwards, through Error_Renamed. A script
    ''' given as text is the active editor's, and its keywords and comments are coloured there.
    ''' </summary>
    Public Sub Connect(ByVal source As _IInputStream)
        m_source = source
        If Not TypeOf source Is TextfileInputStream Then m_editor = TryCast(My.Forms.mdiObrivoMain.ActiveMdiChild?.ActiveControl, RichTextBox)
    End Sub

    ''' <summary>
    ''' The setter hands the error object on to the input stream as well.
    ''' </summary>
    Public Property Error_Renamed() As InterpreterError
        Get
            Return m_error
        End Get
        Set(ByVal Value As InterpreterError)
            m_error = Value
            If Not m_source Is Nothing Then
                m_source.Error_Renamed = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns a new symbol on every call; at the end of the input tokEOF, again and again. A line
    ''' feed and ":" are statement delimiters, with Text vbLf or ":". A comment runs from "'" up to
    ''' the line feed, which is still returned.
    ''' </summary>
    Public Function GetNextSymbol() As Symbol
        Dim sym As New Symbol
        Dim c As String

        ' Blanks, tabs and the CR of a CR-LF only separate symbols.
        Do
            sym.Line = m_source.Line
            sym.Col = m_source.Col
            c = m_source.GetNextChar()
        Loop While c = " " Or c = vbTab Or c = vbCr
        sym.Text = c

        Select Case c
            Case ""
                sym.Token = Symbol.Tokens.tokEOF
            Case vbLf, ":"
                sym.Token = Symbol.Tokens.tokStatementDelimiter
            Case "'"
                m_source.SkipComment()
                Colour(sym, m_source.Col - sym.Col, CommentColor)
                Return GetNextSymbol()
            Case """"
                ReadString(sym)
            Case "+"
                sym.Token = WithEq(sym, Symbol.Tokens.tokPlus, Symbol.Tokens.tokPlusEq)
            Case "-"
                sym.Token = WithEq(sym, Symbol.Tokens.tokMinus, Symbol.Tokens.tokMinusEq)
            Case "*"
                sym.Token = WithEq(sym, Symbol.Tokens.tokMultiplication, Symbol.Tokens.tokMultiplicationEq)
            Case "/"
                sym.Token = WithEq(sym, Symbol.Tokens.tokDivision, Symbol.Tokens.tokDivisionEq)
            Case "&"
                sym.Token = WithEq(sym, Symbol.Tokens.tokStringConcat, Symbol.Tokens.tokStringConcatEq)
            Case "\"
                ' "\" is the same integer division as DIV.
                sym.Token = WithEq(sym, Symbol.Tokens.tokDiv, Symbol.Tokens.tokDivEq)
            Case ">"
                sym.Token = WithEq(sym, Symbol.Tokens.tokGT, Symbol.Tokens.tokGEq)
            Case "<"
                If NextCharIs(">") Then
                    sym.Text = "<>"
                    sym.Token = Symbol.Tokens.tokNotEq
                Else
                    sym.Token = WithEq(sym, Symbol.Tokens.tokLT, Symbol.Tokens.tokLEq)
                End If
            Case "="
                sym.Token = Symbol.Tokens.tokEq
            Case "^"
                sym.Token = Symbol.Tokens.tokPower
            Case "!"
                ' No "!=": "n!=5" is n, "!", "=", 5.
                sym.Token = Symbol.Tokens.tokFactorial
            Case "("
                sym.Token = Symbol.Tokens.tokLeftParent
            Case ")"
                sym.Token = Symbol.Tokens.tokRightParent
            Case ","
                sym.Token = Symbol.Tokens.tokcomma
            Case Else
                If Char.IsLetter(c, 0) Then
                    ReadIdentifier(sym)
                ElseIf IsDigit(c) Then
                    ReadNumber(sym)
                Else
                    m_error.Raise(vbObjectError + 32, "LexicalAnalyser", "Unbekanntes Zeichen '" & c & "'", sym.Line, sym.Col, c)
                End If
        End Select
        Return sym
    End Function

    Private Shared Function IsDigit(ByVal c As String) As Boolean
        Return c <> "" AndAlso c >= "0" AndAlso c <= "9"
    End Function

    ''' <summary>
    ''' Reads one character ahead and puts it back unless it is the expected one. Nothing is put
    ''' back at the end of the input, where nothing was read.
    ''' </summary>
    Private Function NextCharIs(ByVal expected As String) As Boolean
        Dim c As String = m_source.GetNextChar()
        If c = expected Then Return True
        If c <> "" Then m_source.GoBack()
        Return False
    End Function

    ''' <summary>
    ''' An operator character followed by "=" is the compound assignment, such as "+=".
    ''' </summary>
    Private Function WithEq(ByVal sym As Symbol, ByVal plain As Symbol.Tokens, ByVal compound As Symbol.Tokens) As Symbol.Tokens
        If NextCharIs("=") Then
            sym.Text &= "="
            Return compound
        End If
        Return plain
    End Function

    ''' <summary>
    ''' A letter followed by letters, digits or "_"; a keyword if the table knows the word.
    ''' </summary>
    Private Sub ReadIdentifier(ByVal sym As Symbol)
        Dim c As String = m_source.GetNextChar()
        Do While c <> "" AndAlso (Char.IsLetterOrDigit(c, 0) Or c = "_")
            sym.Text &= c
            c = m_source.GetNextChar()
        Loop
        If c <> "" Then m_source.GoBack()
        If Not s_keywords.TryGetValue(sym.Text, sym.Token) Then
            sym.Token = Symbol.Tokens.tokIdentifier
        Else
            Colour(sym, sym.Text.Length, KeyWordColor)
        End If
    End Sub

    ''' <summary>
    ''' Colours length characters from the symbol's position in the editor, if the script is the editor's.
    ''' </summary>
    Private Sub Colour(ByVal sym As Symbol, ByVal length As Integer, ByVal colour As Color)
        If m_editor Is Nothing Then Return
        m_editor.Select(m_editor.GetFirstCharIndexFromLine(sym.Line - 1) + sym.Col - 1, length)
        m_editor.SelectionColor = colour
    End Sub

    ''' <summary>
    ''' Digits with an optional "." and more digits, never a sign. The value is an Integer when
    ''' there is no "." and it fits, otherwise a Double. The "." is read regardless of the
    ''' culture, so 3.5 stays 3.5 under de-DE.
    ''' </summary>
    Private Sub ReadNumber(ByVal sym As Symbol)
        Dim c As String = m_source.GetNextChar()
        Dim hasDot As Boolean
        Dim i As Integer
        Do While IsDigit(c) Or (c = "." And Not hasDot)
            If c = "." Then hasDot = True
            sym.Text &= c
            c = m_source.GetNextChar()
        Loop
        If c <> "" Then m_source.GoBack()
        If Not hasDot AndAlso Integer.TryParse(sym.Text, NumberStyles.None, CultureInfo.InvariantCulture, i) Then
            sym.Value = i
        Else
            sym.Value = Double.Parse(sym.Text, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture)
        End If
        sym.Token = Symbol.Tokens.tokNumber
    End Sub

    ''' <summary>
    ''' A string in double quotes, with "" for a quote inside it. Text keeps the quotes as written,
    ''' Value is the content. It must end on the same line.
    ''' </summary>
    Private Sub ReadString(ByVal sym As Symbol)
        Dim content As String = ""
        Dim c As String
        Do
            c = m_source.GetNextChar()
            If c = "" Or c = vbLf Then
                m_error.Raise(vbObjectError + 32, "LexicalAnalyser", "Zeichenkette nicht mit '""' abgeschlossen", sym.Line, sym.Col, sym.Text)
            End If
            sym.Text &= c
            If c = """" Then
                If Not NextCharIs("""") Then Exit Do
                sym.Text &= c
            End If
            content &= c
        Loop
        sym.Value = content
        sym.Token = Symbol.Tokens.tokString
    End Sub
End Class
