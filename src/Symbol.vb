Option Explicit On
''' <summary>
''' One token as the lexer returns it. Line and Col are the 1-based position of its first
''' character. Value holds the literal of a number (Integer or Double) or string.
''' </summary>
Friend Class Symbol

    ''' <summary>
    ''' Tokens are only compared, never stored in the code, so their values do not matter.
    ''' </summary>
    Enum Tokens
        ' classes
        tokIdentifier
        tokNumber
        tokString
        tokStatementDelimiter
        tokEOF

        ' structure
        tokEXTERNAL
        tokCONST
        tokDIM
        tokFUNCTION
        tokSUB
        tokEND
        tokENDFUNCTION
        tokENDSUB
        tokIF
        tokTHEN
        tokELSE
        tokELSEIF
        tokENDIF
        tokFOR
        tokTO
        tokSTEP
        tokNEXT
        tokDO
        tokLOOP
        tokWHILE
        tokUNTIL
        tokEXIT

        ' keyword operators and constants
        tokAND
        tokOR
        tokNOT
        tokMod
        tokDiv
        tokIIF
        tokTrue
        tokFalse
        tokPI
        tokCrlf
        tokTab
        tokCr
        tokLf
        tokAbsolut
        tokRelativ
        tokLeft
        tokRight
        tokOff
        tokOn

        ' operators and punctuation
        tokPlus
        tokMinus
        tokMultiplication
        tokDivision
        tokPower
        tokFactorial
        tokStringConcat
        tokEq
        tokNotEq
        tokLT
        tokLEq
        tokGT
        tokGEq
        tokLeftParent
        tokRightParent
        tokcomma
        tokPlusEq
        tokMinusEq
        tokMultiplicationEq
        tokDivisionEq
        tokStringConcatEq
        tokDivEq
        tokModEq

        ' built-ins
        tokDebugPrint
        tokDebugClear
        tokDebugShow
        tokDebugHide
        tokMsgbox
        tokInputbox
        tokDoEvents
        tokWait
        tokDigitOutput
        tokDigitOutputs
        tokDigitInput
        tokDigitInputs
        tokAnalogOutput
        tokAnalogInput
        tokSMot
        tokSGerade
        tokSMotPos
        tokSMotHome
        tokSMotCircle
        tokDMot
        tokAMot
        tokAInLoadTable
        tokAInUseTable
        tokAInTableUnit
        tokRandBruch
        tokRandGanz
        tokGetSecond
        tokGetMinute
        tokGetHour
        tokGetDay
        tokGetMonth
        tokGetYear
        tokDInTimer
        tokDInGatedTimer
        tokKeyPressed
        tokDInPeriodDuration
        tokCountEdges
        tokCountEdgesInTime
        tokAppendLineToFile
        tokClearFile
        tokDeleteFile
        tokExistFile
        tokCreateWindow
        tokChangeWindow
        tokValString
        tokSqr
        tokSin
        tokCos
        tokTan
        tokATan
        tokGetTimer
        tokBreak
        tokDigitInputsCompare
        tokValB
    End Enum

    Public Token As Tokens
    Public Text As String = "" 'the lexeme as written; vbLf for a line break
    Public Value As Object 'literal value of tokNumber and tokString
    Public Line As Short
    Public Col As Short
End Class
