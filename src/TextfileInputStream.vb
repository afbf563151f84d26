Option Explicit On
Imports System.IO

''' <summary>
''' A StringInputStream over the contents of a script file (.CBP/.TXT). The file is read as
''' Windows-1252 unless a byte order mark names another encoding.
''' </summary>
Friend Class TextfileInputStream
    Inherits StringInputStream

    ''' <summary>
    ''' connectString is the path of the file; a missing file throws.
    ''' </summary>
    Public Overrides Function Connect(ByRef connectString As String) As IInputStream
        Dim content As String = File.ReadAllText(connectString, System.Text.Encoding.GetEncoding(1252))
        Return MyBase.Connect(content)
    End Function
End Class
