''' <summary>
''' Declares a character stream that connects from a string, reads characters, steps back, skips
''' comments, and reports its position and errors.
''' </summary>
Interface _IInputStream
	Function Connect(ByRef connectString As String) As IInputStream
	Function GetNextChar() As String
	ReadOnly Property EOF() As Boolean
	Sub GoBack()
	Sub SkipComment()
    ReadOnly Property Line() As Short
    ReadOnly Property Col() As Short
    Property Error_Renamed() As InterpreterError
End Interface
