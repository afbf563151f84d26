' Stand-in for the Windows device management calls (setupapi.dll SetupDiGetClassDevs /
' SetupDiEnumDeviceInterfaces / SetupDiGetDeviceInterfaceDetail, user32.dll RegisterDeviceNotification /
' UnregisterDeviceNotification) that ObrivoUSBPort calls. The device paths are the entries of the
' folder named by the environment variable OBRIVO_HID_DIR (default: folder obrivo-hid in the temp folder).

Imports System.IO

Friend Class DeviceManagement
    Public Function FindDeviceFromGuid(ByVal myGuid As Guid, ByRef devicePathName() As String) As Boolean
        Dim folder As String = Environment.GetEnvironmentVariable("OBRIVO_HID_DIR")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "obrivo-hid")
        If Not Directory.Exists(folder) Then Return False
        Dim entries() As String = Directory.GetFileSystemEntries(folder)
        Array.Sort(entries, StringComparer.Ordinal)
        If entries.Length > devicePathName.Length Then ReDim devicePathName(entries.Length - 1)
        entries.CopyTo(devicePathName, 0)
        Return entries.Length > 0
    End Function

    ' There are no device notifications here; True lets ObrivoUSBPort open the device.
    Public Function RegisterForDeviceNotifications(ByVal devicePathName As String, ByVal formHandle As IntPtr, ByVal classGuid As Guid, ByRef deviceNotificationHandle As IntPtr) As Boolean
        deviceNotificationHandle = IntPtr.Zero
        Return True
    End Function

    Public Sub StopReceivingDeviceNotifications(ByVal deviceNotificationHandle As IntPtr)
    End Sub

    Public Function DeviceNameMatch(ByVal m As Message, ByVal devicePathName As String) As Boolean
        Return False
    End Function
End Class
