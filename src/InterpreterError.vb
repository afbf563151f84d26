Option Explicit On
''' <summary>
''' The one error object shared by the stream, the lexer, the parser and the running code. Raise
''' stores the values and then throws, so that the On Error handler of the caller takes over and
''' reads them from here.
''' </summary>
Friend Class InterpreterError
    Private m_number As Integer
    Private m_description As String = ""
    Private m_source As String = ""
    Private m_line As Short
    Private m_col As Short
    Private m_errSource As String = ""

    ''' <summary>
    ''' line and col are 1-based; col 0 means no position. errSource is the text of the offending
    ''' token. The runtime passes only the first three arguments.
    ''' </summary>
    Public Sub Raise(ByVal number As Integer, ByVal source As String, ByVal description As String, Optional ByVal line As Short = 0, Optional ByVal col As Short = 0, Optional ByVal errSource As String = "")
        m_number = number
        m_source = source
        m_description = description
        m_line = line
        m_col = col
        m_errSource = errSource
        Err.Raise(number, source, description)
    End Sub

    Public Sub Clear()
        m_number = 0
        m_description = ""
        m_source = ""
        m_line = 0
        m_col = 0
        m_errSource = ""
    End Sub

    Public ReadOnly Property Number() As Integer
        Get
            Return m_number
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return m_description
        End Get
    End Property

    Public ReadOnly Property Source() As String
        Get
            Return m_source
        End Get
    End Property

    Public ReadOnly Property Line() As Short
        Get
            Return m_line
        End Get
    End Property

    Public ReadOnly Property Col() As Short
        Get
            Return m_col
        End Get
    End Property

    Public ReadOnly Property ErrSource() As String
        Get
            Return m_errSource
        End Get
    End Property
End Class
