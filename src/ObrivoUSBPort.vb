Option Strict On

Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32.SafeHandles
Imports System.Timers

Public Class ObrivoUSBPort
    Inherits AbstraktKommunikation
    Private MyDeviceManagement As New DeviceManagement
    Const myVendorID As Integer = &H3EB
    Const myProductId As Integer = &H6201

    Dim hidHandle As SafeFileHandle
    Dim myHid As New Hid
    Dim deviceNotificationHandle As IntPtr
    Dim hidGuid As Guid
    Dim myDeviceFound As Boolean
    Dim myDevicePath As String
    Dim inputBuffer As Byte() = Nothing
    Dim fileStreamdeviceData As FileStream
    Dim transferInProgress As Boolean = False

    Private Shared tmrReadTimeout As System.Timers.Timer
    Private TimedOut As Boolean = False

    Private Function FindHID() As Boolean
        Dim deviceFound As Boolean = False
        ' There are 128 path slots, and the loop below stops at the first matching device or after
        ' the last slot.
        Dim devicePathName(127) As String
        myDeviceFound = False

        ' **** API function: HidD_GetHidGuid
        '
        ' Purpose: get the HID GUID, used in SetupDiEnumDeviceInterfaces.
        '
        ' Accepts: the address of a GUID structure.
        '
        ' Returns: the GUID.

        Hid.HidD_GetHidGuid(hidGuid)

        deviceFound = MyDeviceManagement.FindDeviceFromGuid(hidGuid, devicePathName)

        If Not (deviceFound) Then GoTo EndSub

        Dim memberIndex As Integer = 0
        Dim Result As Boolean

        Do
            ' **** API function: CreateFile
            '
            ' Purpose: retrieves a handle to a device.
            '
            ' Accepts:
            ' A device path name returned by SetupDiGetDeviceInterfaceDetail
            ' requested access type -- use 0 to get device information.
            ' FILE_SHARE attributes to allow other processes to access the device while this handle is open.
            ' Security structure -- Null indicates the handle cannot be inherited.
            ' Type of creation -- use OPEN_EXISTING for devices.
            ' Flags and attributes -- ignored for devices.
            ' Handle to a template file -- ignored for devices.
            '
            ' Returns: a handle 

            hidHandle = CreateFile(devicePathName(memberIndex), 0, FILE_SHARE_READ Or FILE_SHARE_WRITE, IntPtr.Zero, _
                                   OPEN_EXISTING, 0, 0)

            If (hidHandle.IsInvalid) Then
                memberIndex = memberIndex + 1
                GoTo NextDevice
            End If

            ' First try with match of vid / pid
            myHid.DeviceAttributes.Size = Marshal.SizeOf(myHid.DeviceAttributes)

            ' **** API function: HidD_GetAttributes
            '
            ' Purpose: retrieves a HIDD_ATTRIBUTES structure containing the Vendor ID,
            ' Product ID, and Product Version Number for a device.
            '
            ' Accepts: 
            ' the HidDeviceObject,
            ' the address of a HIDD_ATTRIBUTES structure.
            '
            ' Returns: true or false

            Result = Hid.HidD_GetAttributes(hidHandle, myHid.DeviceAttributes)
            If (Result) Then
                If (myHid.DeviceAttributes.VendorID = myVendorID) And _
                    (myHid.DeviceAttributes.ProductID = myProductId) Then
                    myDeviceFound = True
                    ' The matching handle stays open so the capabilities can be read from it
                    ' below.
                    myDevicePath = devicePathName(memberIndex)
                Else
                    myDeviceFound = False
                    hidHandle.Close()
                End If
            Else
                myDeviceFound = False
                hidHandle.Close()
            End If

            ' Next device
            memberIndex = memberIndex + 1
NextDevice:
        Loop Until (myDeviceFound Or memberIndex = devicePathName.Length)

EndSub:
        If myDeviceFound = True Then
            ' Register application to handle device removal and connection events
            Result = MyDeviceManagement.RegisterForDeviceNotifications(myDevicePath, My.Forms.mdiObrivoMain.Handle,
                                                                       hidGuid, deviceNotificationHandle)
            ' Get additional information on device.
            myHid.Capabilities = myHid.GetDeviceCapabilities(hidHandle)

            If Result = True Then
                ' Get a handle.
                hidHandle.Close()
                hidHandle = CreateFile(myDevicePath, GENERIC_READ Or GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, _
                                       IntPtr.Zero, OPEN_EXISTING, 0, 0)
                If hidHandle.IsInvalid Then
                    ' The device is not recognized or
                    ' in use. Or... it is a Stack Collection!
                Else
                    ' With no input reports the FileStream is never created and stays Nothing.
                    ' Later reads and writes on it then fail with a NullReferenceException.
                    If (myHid.Capabilities.InputReportByteLength > 0) Then
                        ' Set the size of the Input report buffer. 
                        Array.Resize(inputBuffer, myHid.Capabilities.InputReportByteLength)
                        fileStreamdeviceData = New FileStream(hidHandle, FileAccess.ReadWrite,
                                                              inputBuffer.Length, False)
                    End If
                End If
            End If
        End If
        Return myDeviceFound
    End Function

    Public Overrides Sub ClearSerInBuffer()
        ' All transfers only run while OnlineModus is -1, and otherwise do nothing.
        If (OnlineModus = -1) And myDeviceFound = True Then
            myHid.FlushQueue(hidHandle)
        End If

    End Sub

    Public Overrides Sub CloseObrivoCom()
        If Not IsNothing(fileStreamdeviceData) Then fileStreamdeviceData.Dispose()
        If Not IsNothing(hidHandle) Then
           If Not hidHandle.IsInvalid Then
                hidHandle.Close()
           End If
        End If
        hidHandle = Nothing
        If Not IsNothing(MyDeviceManagement) Then
            MyDeviceManagement.StopReceivingDeviceNotifications(deviceNotificationHandle)
        End If
        myDeviceFound = False
    End Sub

    Public Overrides Sub OpenObrivoCom()
        ComPortOK = True
        Try
            If FindHID() Then
                ClearSerInBuffer()
                ' A read in WaitByte is given 5000 ms before OnReadTimeout ends it. WaitResponse
                ' uses no timer and waits until the reply arrives or ObrivoStop is set.
                tmrReadTimeout = New System.Timers.Timer(5000)
                AddHandler tmrReadTimeout.Elapsed, AddressOf OnReadTimeout
                tmrReadTimeout.Stop()
            Else
                ComPortOK = False
            End If
        Catch ex As Exception
            ComPortOK = False
        End Try
    End Sub

    Public Overrides Sub SendByte(ByVal Code As Short)
        Dim outputBuffer As Byte() = Nothing

        If OnlineModus = -1 Then
            Try
                ' After a removal or timeout has cleared myDeviceFound, the next transfer searches
                ' for the device again.
                If myDeviceFound = False Then myDeviceFound = FindHID()
                ' Application.DoEvents lets other calls re-enter while this one waits. This loop
                ' keeps a second request from starting until the running read clears
                ' transferInProgress.
                Do While transferInProgress

                    Application.DoEvents()
                Loop
                If Not hidHandle.IsInvalid And myDeviceFound = True Then
                    If (myHid.Capabilities.OutputReportByteLength > 0) Then

                        ' Set the size of the Output report buffer.
                        Array.Resize(outputBuffer, myHid.Capabilities.OutputReportByteLength)
                        ' Byte 0 is the HID report ID, which is 0 when the device uses no numbered
                        ' reports. Only byte 1 carries the command, and the rest of the report
                        ' stays zero. With a 65-byte output report, 63 bytes are zero.
                        outputBuffer(0) = 0
                        ' Convert.ToByte throws OverflowException for a Code outside 0 to 255. The
                        ' general handler then reports error 21.
                        outputBuffer(1) = Convert.ToByte(Code)
                        ' Write a report to the device.
                        If (fileStreamdeviceData.CanWrite) Then
                            fileStreamdeviceData.Write(outputBuffer, 0, outputBuffer.Length)
                        End If
                    End If
                End If

            Catch ex As Exception
                ComPortOK = False
                Me.ShowError(21)
            End Try
        End If

    End Sub

    Public Overrides Sub WaitByte(ByRef Code As Short, ByRef ErrorCode As Short)
        Dim inputBuffer As Byte() = Nothing

        TimedOut = False

        If OnlineModus = -1 Then
            Try
                If myDeviceFound = False Then myDeviceFound = FindHID()
                Do While transferInProgress
                    Application.DoEvents()
                Loop

                If myDeviceFound = True And myHid.Capabilities.InputReportByteLength > 0 Then

                    ' Set the size of the Input report buffer.
                    Array.Resize(inputBuffer, myHid.Capabilities.InputReportByteLength)

                    Dim iar As IAsyncResult = Nothing
                    transferInProgress = True
                    ' If OpenObrivoCom never found the device, the timer is Nothing. The resulting
                    ' NullReferenceException gives ErrorCode 1.
                    tmrReadTimeout.Start()
                    If (fileStreamdeviceData.CanRead) Then
                        ' A BeginRead is necessary in order to cancel it later with CancelIo.
                        iar = fileStreamdeviceData.BeginRead(inputBuffer, 0, inputBuffer.Length, AddressOf GetInputReportData, inputBuffer)

                        ' The loop ends when the read completes or the timer has set TimedOut.
                        Do While iar.IsCompleted = False And TimedOut = False
                            Application.DoEvents()
                        Loop

                        If TimedOut = True Then
                            ' After a timeout the stream is closed and set to Nothing, so the
                            ' EndRead below throws a NullReferenceException. The handler for that
                            ' exception turns it into ErrorCode 1.
                            CloseObrivoCom()
                            fileStreamdeviceData = Nothing
                        End If
                        ' Byte 1 holds the reply code because byte 0 of an input report is the
                        ' report ID.
                        Code = inputBuffer(1)
                        fileStreamdeviceData.EndRead(iar)
                        ErrorCode = 0
                    Else
                        ErrorCode = 1
                    End If
                    transferInProgress = False
                    tmrReadTimeout.Stop()
                Else
                    ErrorCode = 1
                End If
            Catch ex As NullReferenceException
                ComPortOK = False
                ErrorCode = 1
            Catch ex As Exception
                ComPortOK = False
                Me.ShowError(21)
            End Try
        End If
    End Sub

    Public Overrides Sub WaitResponse(ByRef Code As Short)
        Dim inputBuffer As Byte() = Nothing

        If OnlineModus = -1 Then
            Try
                If myDeviceFound = False Then myDeviceFound = FindHID()
                Do While transferInProgress

                    Application.DoEvents()
                Loop

                If myDeviceFound = True And myHid.Capabilities.InputReportByteLength > 0 Then

                    ' Set the size of the Input report buffer.
                    Array.Resize(inputBuffer, myHid.Capabilities.InputReportByteLength)

                    Dim iar As IAsyncResult = Nothing
                    transferInProgress = True
                    If (fileStreamdeviceData.CanRead) Then
                        ' A BeginRead is necessary in order to cancel it later with CancelIo.
                        iar = fileStreamdeviceData.BeginRead(inputBuffer, 0, inputBuffer.Length, _
                                                             AddressOf GetInputReportData, _
                                                             inputBuffer)

                        Do While iar.IsCompleted = False
                            Application.DoEvents()
                            ' The user can end an endless wait through ObrivoStop. Closing the port
                            ' ends the pending read.
                            If KommunikationsParameter.ObrivoStop = True Then
                                transferInProgress = False
                                CloseObrivoCom()
                                ' With the stream set to Nothing, EndRead after the loop throws a
                                ' NullReferenceException. That handler sends ESC, clears
                                ' ObrivoStop and leaves ComPortOK True. CloseObrivoCom has cleared
                                ' myDeviceFound, so that SendByte searches for the device again
                                ' first.
                                fileStreamdeviceData = Nothing
                                Exit Do
                            End If
                        Loop

                        fileStreamdeviceData.EndRead(iar)
                        Code = inputBuffer(1)
                    End If
                    transferInProgress = False
                End If
            Catch ex As NullReferenceException
                SendByte(ESC)
                KommunikationsParameter.ObrivoStop = False
                ComPortOK = True
            Catch ex As Exception
                transferInProgress = False
                ComPortOK = False
                Me.ShowError(21)
            End Try
        End If
    End Sub

    Private Sub GetInputReportData(ByVal ar As System.IAsyncResult)
        ' No action; don't continue until the read has been completed.
    End Sub

    ''' <summary>
    ''' This runs on a thread-pool thread and only sets flags. The waiting loop in WaitByte polls
    ''' TimedOut and does the closing itself.
    ''' </summary>
    Private Sub OnReadTimeout(ByVal source As Object, ByVal e As ElapsedEventArgs)
        tmrReadTimeout.Stop()
        transferInProgress = False
        TimedOut = True
        myDeviceFound = False
    End Sub


  Public Overrides Sub OnDeviceChange(ByVal m As System.Windows.Forms.Message)
    Try
            If m.WParam.ToInt32 = DBT_DEVICEARRIVAL Then
                ' Find out if the device matches the one we're looking for.
                If MyDeviceManagement.DeviceNameMatch(m, myDevicePath) = True And myDeviceFound = False Then
                    FindHID()
                End If
            ElseIf m.WParam.ToInt32 = DBT_DEVICEREMOVECOMPLETE Then
                ' Find out if the device matches the one we're looking for.
                If MyDeviceManagement.DeviceNameMatch(m, myDevicePath) = True Then
                    ' Handles are not closed here. The cleared flag makes the next transfer call
                    ' FindHID.
                    myDeviceFound = False
                End If
            End If
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace.
            Throw
        End Try
    End Sub
End Class
