' Stand-in for the Windows DLL functions that the program declared from kernel32 and user32
' (GetTickCount, GetPrivateProfileString, WritePrivateProfileString, SendMessage). They do not exist
' under Mono, so this module gives them the same names and call forms: a real INI file reader and
' writer, the tick count from Environment.TickCount, and SendMessage acting on the text box behind
' the window handle.
Imports System.IO
Imports System.Text

Module Win32

    Private ReadOnly IniEncoding As Encoding = Encoding.GetEncoding(1252)

    Public Function GetTickCount() As Integer
        Return Environment.TickCount
    End Function

    ''' <summary>
    ''' Copies the value of Key in Section (or Default when there is none) into the start of the
    ''' buffer, at most nSize - 1 characters, and returns the number of characters copied.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim Zeilen As List(Of String) = IniLesen(lpFileName)
        Dim Index As Integer = IniSchluessel(Zeilen, lpApplicationName, lpKeyName, Nothing)
        Dim Wert As String = If(lpDefault, "")
        If Index >= 0 Then
            Wert = Zeilen(Index).Substring(Zeilen(Index).IndexOf("="c) + 1).Trim()
        End If
        If Wert.Length > nSize - 1 Then Wert = Wert.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString = Wert & Mid(lpReturnedString, Wert.Length + 1)
        Return Wert.Length
    End Function

    ''' <summary>
    ''' Sets Key in Section to the value, adding the key and the section where they are missing.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim Zeilen As List(Of String) = IniLesen(lpFileName)
        Dim Ende As Integer
        Dim Index As Integer = IniSchluessel(Zeilen, lpApplicationName, lpKeyName, Ende)
        Dim Zeile As String = lpKeyName & "=" & lpString
        If Index >= 0 Then
            Zeilen(Index) = Zeile
        ElseIf Ende >= 0 Then
            Zeilen.Insert(Ende, Zeile)
        Else
            Zeilen.Add("[" & lpApplicationName & "]")
            Zeilen.Add(Zeile)
        End If
        Try
            File.WriteAllLines(lpFileName, Zeilen, IniEncoding)
        Catch ex As IOException
            Return 0
        End Try
        Return 1
    End Function

    Private Function IniLesen(ByVal Datei As String) As List(Of String)
        If Not File.Exists(Datei) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(Datei, IniEncoding))
    End Function

    ''' <summary>
    ''' Returns the line index of the key in the section, or -1. Ende receives the index after the
    ''' last key line of the section, or -1 when the section is missing.
    ''' </summary>
    Private Function IniSchluessel(ByVal Zeilen As List(Of String), ByVal Abschnitt As String, ByVal Schluessel As String, ByRef Ende As Integer) As Integer
        Dim ImAbschnitt As Boolean = False
        Ende = -1
        For i As Integer = 0 To Zeilen.Count - 1
            Dim Zeile As String = Zeilen(i).Trim()
            If Zeile.StartsWith("[") AndAlso Zeile.EndsWith("]") Then
                ImAbschnitt = String.Equals(Zeile.Substring(1, Zeile.Length - 2).Trim(), Abschnitt, StringComparison.OrdinalIgnoreCase)
                If ImAbschnitt Then Ende = i + 1
            ElseIf ImAbschnitt AndAlso Zeile.Contains("=") Then
                If String.Equals(Zeile.Substring(0, Zeile.IndexOf("="c)).Trim(), Schluessel, StringComparison.OrdinalIgnoreCase) Then Return i
                Ende = i + 1
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Answers the edit messages that the program sends to its RichTextBoxes. A wParam of -1 means
    ''' the line of the caret.
    ''' </summary>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
        Dim Box As TextBoxBase = TryCast(Control.FromHandle(hWnd), TextBoxBase)
        If Box Is Nothing Then Return 0
        Dim Wert As Integer = wParam.ToInt32()
        Select Case Msg
            Case EM_GETLINECOUNT
                Return Box.GetLineFromCharIndex(Box.TextLength) + 1
            Case EM_LINEFROMCHAR
                If Wert = -1 Then Wert = Box.SelectionStart
                Return Box.GetLineFromCharIndex(Wert)
            Case EM_LINEINDEX
                If Wert = -1 Then Wert = Box.GetLineFromCharIndex(Box.SelectionStart)
                If Wert > Box.GetLineFromCharIndex(Box.TextLength) Then Return -1
                Return Box.GetFirstCharIndexFromLine(Wert)
            Case EM_LINELENGTH
                If Wert = -1 Then Wert = Box.SelectionStart
                Dim Zeilen() As String = Box.Lines
                Dim Zeile As Integer = Box.GetLineFromCharIndex(Wert)
                If Zeile >= Zeilen.Length Then Return 0
                Return Zeilen(Zeile).Length
            Case EM_UNDO
                Box.Undo()
            Case WM_CUT
                Box.Cut()
            Case WM_COPY
                Box.Copy()
            Case WM_PASTE
                ' Once the program has copied, Mono takes the "System.String" format for serialized and
                ' fails on the plain text another program gives for it; so that format is skipped here.
                GetType(DataFormats.Format).GetField("is_serializable", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.SetValue(DataFormats.GetFormat(DataFormats.StringFormat), False)
                Box.Paste()
            Case Else
                Return 0
        End Select
        Return 1
    End Function

End Module
