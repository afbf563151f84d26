''' <summary>
''' Declares an abstract character-input source for an interpreter by binding every _IInputStream
''' member to a MustOverride member, so subclasses supply all behaviour. Callers connect with a
''' string, pull characters one at a time, step back, skip comments, and read line, column,
''' end-of-input and error state.
''' </summary>
Friend MustInherit Class IInputStream
    Implements _IInputStream

    Public MustOverride Function Connect(ByRef connectString As String) As IInputStream Implements _IInputStream.Connect

    Public MustOverride Function GetNextChar() As String Implements _IInputStream.GetNextChar

    Public MustOverride Sub GoBack() Implements _IInputStream.GoBack

    Public MustOverride ReadOnly Property EOF() As Boolean Implements _IInputStream.EOF
    Public MustOverride Sub SkipComment() Implements _IInputStream.SkipComment
    Public MustOverride ReadOnly Property Line() As Short Implements _IInputStream.Line

    Public MustOverride ReadOnly Property Col() As Short Implements _IInputStream.Col

    Public MustOverride Property Error_Renamed() As InterpreterError Implements _IInputStream.Error_Renamed
End Class
