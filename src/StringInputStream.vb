Option Explicit On
''' <summary>
''' Hands out the characters of a script text one at a time. Line and Col are the 1-based
''' position of the next character.
''' </summary>
Friend Class StringInputStream
    Inherits IInputStream

    Private m_text As String = ""
    Private m_pos As Integer 'index of the next character
    Private m_line As Short = 1
    Private m_col As Short = 1
    ' Position before the last character read, so GoBack can restore it even across a line feed.
    Private m_lastLine As Short = 1
    Private m_lastCol As Short = 1
    Private m_error As InterpreterError

    ''' <summary>
    ''' Keeps the text and starts at line 1, column 1. connectString itself is left unchanged.
    ''' </summary>
    Public Overrides Function Connect(ByRef connectString As String) As IInputStream
        If connectString Is Nothing Then
            m_text = ""
        Else
            m_text = connectString
        End If
        m_pos = 0
        m_line = 1
        m_col = 1
        m_lastLine = 1
        m_lastCol = 1
        Return Me
    End Function

    ''' <summary>
    ''' The next character as a string, or "" at the end.
    ''' </summary>
    Public Overrides Function GetNextChar() As String
        Dim c As String
        If m_pos >= m_text.Length Then Return ""
        c = m_text.Chars(m_pos)
        m_pos += 1
        m_lastLine = m_line
        m_lastCol = m_col
        If c = vbLf Then
            m_line = CShort(m_line + 1)
            m_col = 1
        Else
            m_col = CShort(m_col + 1)
        End If
        Return c
    End Function

    ''' <summary>
    ''' Puts back the last character read. Only one step back is possible.
    ''' </summary>
    Public Overrides Sub GoBack()
        If m_pos > 0 Then
            m_pos -= 1
            m_line = m_lastLine
            m_col = m_lastCol
        End If
    End Sub

    Public Overrides ReadOnly Property EOF() As Boolean
        Get
            Return m_pos >= m_text.Length
        End Get
    End Property

    ''' <summary>
    ''' Skips up to the next line feed, which is left to be read.
    ''' </summary>
    Public Overrides Sub SkipComment()
        Do While m_pos < m_text.Length AndAlso m_text.Chars(m_pos) <> ControlChars.Lf
            GetNextChar()
        Loop
    End Sub

    Public Overrides ReadOnly Property Line() As Short
        Get
            Return m_line
        End Get
    End Property

    Public Overrides ReadOnly Property Col() As Short
        Get
            Return m_col
        End Get
    End Property

    Public Overrides Property Error_Renamed() As InterpreterError
        Get
            Return m_error
        End Get
        Set(ByVal Value As InterpreterError)
            m_error = Value
        End Set
    End Property
End Class
