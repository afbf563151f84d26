' Stand-in for the Windows HID API (hid.dll: HidD_GetHidGuid, HidD_GetAttributes, HidP_GetCaps,
' HidD_FlushQueue) that ObrivoUSBPort calls. Vendor and product id come from the device path's
' name ("...vid_03eb&pid_6201..."), the reports are 65 bytes (report id + 64 bytes).

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Microsoft.Win32.SafeHandles

Friend Class Hid
    Public Structure HIDD_ATTRIBUTES
        Public Size As Integer
        Public VendorID As UShort
        Public ProductID As UShort
    End Structure

    Public Structure HIDP_CAPS
        Public InputReportByteLength As Short
        Public OutputReportByteLength As Short
    End Structure

    Public DeviceAttributes As HIDD_ATTRIBUTES
    Public Capabilities As HIDP_CAPS

    <DllImport("libc", SetLastError:=True)>
    Private Shared Function tcflush(ByVal fd As Integer, ByVal queueSelector As Integer) As Integer
    End Function

    Public Shared Sub HidD_GetHidGuid(ByRef HidGuid As Guid)
        HidGuid = New Guid("4d1e55b2-f16f-11cf-88cb-001111000030")
    End Sub

    ' The ids are read from the name of the path the handle was opened with (see CreateFile).
    Public Shared Function HidD_GetAttributes(ByVal HidDeviceObject As SafeFileHandle, ByRef Attributes As HIDD_ATTRIBUTES) As Boolean
        If HidDeviceObject Is Nothing OrElse HidDeviceObject.IsInvalid Then Return False
        Dim fs As FileStream = Nothing
        If Not HidApi.OpenStreams.TryGetValue(HidDeviceObject, fs) Then Return False
        Dim name As String = Path.GetFileName(fs.Name)
        Dim vid As Match = Regex.Match(name, "vid_([0-9a-f]{4})", RegexOptions.IgnoreCase)
        Dim pid As Match = Regex.Match(name, "pid_([0-9a-f]{4})", RegexOptions.IgnoreCase)
        If Not vid.Success OrElse Not pid.Success Then Return False
        Attributes.VendorID = Convert.ToUInt16(vid.Groups(1).Value, 16)
        Attributes.ProductID = Convert.ToUInt16(pid.Groups(1).Value, 16)
        Return True
    End Function

    Public Function GetDeviceCapabilities(ByVal hidHandle As SafeFileHandle) As HIDP_CAPS
        Dim caps As HIDP_CAPS
        caps.InputReportByteLength = 65
        caps.OutputReportByteLength = 65
        Return caps
    End Function

    ' Discards input not read yet (TCIFLUSH); under Mono the handle value is the file descriptor.
    Public Function FlushQueue(ByVal hidHandle As SafeFileHandle) As Boolean
        Return tcflush(hidHandle.DangerousGetHandle().ToInt32(), 0) = 0
    End Function
End Class
