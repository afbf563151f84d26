' Drives a serial-port link to an external device for the shared communication base class.
' OpenObrivoCom creates and opens the port, the byte methods read and write single bytes, and
' CloseObrivoCom or LostConnection tear it down. Every transfer first checks the shared flags
' OnlineModus = -1 and ComPortOK, so the port is not read or written while offline or after a
' failed open. Unexpected read or write exceptions go through LostConnection, which switches to
' offline mode and leaves port as a fresh, unopened SerialPort.
Option Strict On
Option Explicit On

Imports System.IO.Ports

Partial Public Class ObrivoCom
    Inherits AbstraktKommunikation

    ''' <summary>
    ''' Replaced by OpenObrivoCom and by LostConnection.
    ''' </summary>
    Public port As SerialPort

    ''' <summary>
    ''' Waits with no timeout for one byte and returns it in Code. Code stays 0 when the flags are
    ''' off, on cancel, or after a lost connection.
    ''' </summary>
    Public Overrides Sub WaitResponse(ByRef Code As Short)
        If OnlineModus = -1 And ComPortOK = True Then
            Code = 0
            Try
                port.ReadTimeout = -1
                ' Polling BytesToRead with DoEvents keeps the UI responsive and lets ObrivoStop be
                ' set. ReadByte runs only once data is waiting, so the infinite timeout does not
                ' block it.
                While port.BytesToRead = 0
                    Application.DoEvents()
                    If KommunikationsParameter.ObrivoStop = True Then
                        ' On cancel the device is sent ESC and Code stays 0.
                        Call SendByte(ESC)
                        KommunikationsParameter.ObrivoStop = False
                        Exit Sub
                    End If
                End While
                Code = CType(port.ReadByte(), Short)
            Catch ex As Exception
                Call LostConnection()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Input is discarded only while online with an open port. If the port is closed, ComPortOK is
    ''' cleared and error 15 is shown. While offline with an open port nothing happens.
    ''' </summary>
    Public Overrides Sub ClearSerInBuffer()
        Try
            If OnlineModus = -1 And ComPortOK = True And port.IsOpen Then
                port.DiscardInBuffer()
                Application.DoEvents()
            Else
                If port.IsOpen = False Then
                    ComPortOK = False
                    Call ShowError(15)
                End If
            End If
        Catch ex As Exception
            ComPortOK = False
            Call ShowError(15)
        End Try
    End Sub

    ''' <summary>
    ''' Reads one byte, waiting up to 10 seconds. On timeout Code stays 0 and ErrorCode becomes 1.
    ''' ErrorCode is left unchanged when the guard fails or the connection is lost.
    ''' </summary>
    Public Overrides Sub WaitByte(ByRef Code As Short, ByRef ErrorCode As Short)
        If OnlineModus = -1 And ComPortOK = True And port.IsOpen Then
            Try
                Code = 0
                port.ReadTimeout = 10000
                Code = CType(port.ReadByte, Short)
                ErrorCode = 0
            Catch ex As TimeoutException
                ErrorCode = 1
            Catch ex As Exception
                Call LostConnection()
            End Try
        End If
    End Sub

    Public Overrides Sub SendByte(ByVal Code As Short)
        Dim b(1) As Byte
        If OnlineModus = -1 And ComPortOK = True And port.IsOpen Then
            Try
                ' Only the low 8 bits are sent: 300 becomes 44 and -1 becomes 255. Only element 0
                ' of the buffer is written.
                b(0) = CType(Code And 255, Byte)
                ' A write that blocks for more than one second is dropped without notice.
                port.WriteTimeout = 1000
                port.Write(b, 0, 1)
            Catch ex As TimeoutException
                ' Ignore error
            Catch ex As Exception
                Call LostConnection()
            End Try
        End If
    End Sub

    Private Sub LostConnection()
        MsgBox("Die Verbindung mit dem OBRIVO-Interface wurde unterbrochen." + Environment.NewLine + _
               "Die Programmausführung wird abgebrochen und es wird auf den Offline-Modus gewechselt." + Environment.NewLine + _
               "Bitte drücken Sie den Reset-Knopf des Interfaces für ca. 10 Sekunden und Prüfen die Verfügbarkeit des Com-Anschluss unter Parameter -> Schnittstellen.", MsgBoxStyle.Critical, "obrivo - Fehler")
        ' With 0, every guard in this class is false, so reads and writes do nothing until
        ' OnlineModus is -1 again.
        OnlineModus = 0
        mdiObrivoMain.Stop_Run()
        Call SafeClose()
        ' The new port is not opened, so port is not Nothing and IsOpen reads False for later
        ' checks.
        port = New SerialPort(ObrivoComPort)
    End Sub

    ''' <summary>
    ''' Finalizers are suppressed first, so the GC never finalizes this port or its stream later.
    ''' OpenObrivoCom re-registers them for the next port. Errors from closing are swallowed.
    ''' </summary>
    Private Sub SafeClose()
        GC.SuppressFinalize(port)
        Try
            GC.SuppressFinalize(port.BaseStream)
            port.BaseStream.Close()
        Catch ex As Exception
        End Try
        Try
            port.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses reflection to read an eventRunner field from the stream. If that field and the three
    ''' named fields are found, it sets endEventLoop to True. It then keeps setting the wait handle
    ''' until eventLoopEndedSignal is signalled within a 2000 ms wait. Any exception, including a
    ''' missing runner, is swallowed.
    ''' </summary>
    Private Sub StopWorker(BaseStream As System.IO.Stream)
        Try
            Dim field As Reflection.FieldInfo
            field = BaseStream.GetType().GetField("eventRunner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If Not (IsNothing(field)) Then
                Dim runner As Object
                Dim runnertype As Type
                runner = field.GetValue(BaseStream)
                runnertype = runner.GetType

                Dim endLoopField As Reflection.FieldInfo
                endLoopField = runnertype.GetField("endEventLoop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim loopEndedField As Reflection.FieldInfo
                loopEndedField = runnertype.GetField("eventLoopEndedSignal", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim waitHandleField As Reflection.FieldInfo
                waitHandleField = runnertype.GetField("waitCommEventWaitHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

                If Not (IsNothing(endLoopField)) And Not (IsNothing(loopEndedField)) And Not (IsNothing(waitHandleField)) Then
                    Dim loopEndedSignal As Threading.WaitHandle
                    loopEndedSignal = CType(loopEndedField.GetValue(runner), Threading.WaitHandle)
                    Dim commEventHandle As Threading.ManualResetEvent
                    commEventHandle = CType(waitHandleField.GetValue(runner), Threading.ManualResetEvent)

                    endLoopField.SetValue(runner, True)
                    Do
                        commEventHandle.Set()
                    Loop Until loopEndedSignal.WaitOne(2000)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub OpenObrivoCom()
        ' Starts as True and is cleared if creating, opening or clearing the port fails.
        ComPortOK = True
        Try
            port = New SerialPort(ObrivoComPort)
            GC.ReRegisterForFinalize(port)
            port.Open()
            GC.ReRegisterForFinalize(port.BaseStream)
            ' Stale input is cleared only when already online. While OnlineModus is 0, this call
            ' does nothing.
            ClearSerInBuffer()
        Catch ex As Exception
            ComPortOK = False
        End Try
    End Sub

    Public Overrides Sub CloseObrivoCom()
        ' Errors from ClearSerInBuffer or SafeClose are skipped, so closing never raises.
        On Error Resume Next

        ' A port that is already closed, for example after LostConnection, is left as it is.
        If port.IsOpen Then
            ClearSerInBuffer()
            SafeClose()
        End If

    End Sub

End Class
