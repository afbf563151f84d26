' Stand-in for the Windows file API (kernel32.dll CreateFile) and the constants ObrivoUSBPort uses.
' CreateFile opens the device path as a file (e.g. a pseudo-terminal linked into the HID folder);
' its FileStream is kept in OpenStreams (by handle) so that the handle stays open.

Imports System.IO
Imports Microsoft.Win32.SafeHandles

Module HidApi
    Public Const GENERIC_READ As Integer = &H80000000
    Public Const GENERIC_WRITE As Integer = &H40000000
    Public Const FILE_SHARE_READ As Integer = 1
    Public Const FILE_SHARE_WRITE As Integer = 2
    Public Const OPEN_EXISTING As Integer = 3
    Public Const DBT_DEVICEARRIVAL As Integer = &H8000
    Public Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004

    Friend OpenStreams As New Dictionary(Of SafeFileHandle, FileStream)

    ' Access, share mode and flags are ignored; a path that cannot be opened gives an invalid handle.
    Public Function CreateFile(ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As SafeFileHandle
        If String.IsNullOrEmpty(lpFileName) Then Return New SafeFileHandle(New IntPtr(-1), True)
        Try
            Dim fs As New FileStream(lpFileName, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1, False)
            OpenStreams.Add(fs.SafeFileHandle, fs)
            Return fs.SafeFileHandle
        Catch ex As Exception
            Return New SafeFileHandle(New IntPtr(-1), True)
        End Try
    End Function
End Module
