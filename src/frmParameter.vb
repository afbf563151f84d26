Option Strict Off
Option Explicit On
Friend Class frmParameter
	Inherits System.Windows.Forms.Form
    Private SelectedIndex As Short
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim tempObrivoComPort As String

        tempObrivoComPort = ObrivoComPort

        If Combo1.Text.Equals(ObrivoComPort) Then
        Else
            ObrivoComPort = Combo1.Text
            ' On failure the dialog stays open with its buttons enabled again.
            If Not ChangeSettings(tempObrivoComPort) Then Exit Sub
            'Solange der OnlineModus nicht beendet ist wird der Comport nicht geschlossen.
            'Auch wird versucht den eingestellten ComPort zu finden um herauszufinden,
            'ob der Port bereits in Benutzung ist.

            InitObrivoComPort = ObrivoComPort
            SaveIniFile()
        End If
        'Close window even if ComPorts are equal
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns False and restores the previous port and connection when online and the new one
    ''' fails TestObrivo. Offline, only the communication object is replaced.
    ''' </summary>
    Private Function ChangeSettings(ByRef tempObrivoComPort As String) As Boolean

        ChangeSettings = True

        If OnlineModus = ModeType.ONLINEMODUS Then ObrivoCommunication.CloseObrivoCom()
        ObrivoCommunication = KommunikationsFactory.GenerateComClass(ObrivoComPort)
        If OnlineModus = ModeType.ONLINEMODUS Then

            ObrivoCommunication.OpenObrivoCom()

            Command0.Enabled = False
            Command1.Enabled = False
            Command2.Enabled = False

            If ObrivoCommunication.TestObrivo = False Then
                ' SelectedIndex still holds the index chosen at load, so the combo returns to the
                ' previous port.
                Combo1.SelectedIndex = SelectedIndex
                ObrivoComPort = tempObrivoComPort
                ObrivoCommunication.CloseObrivoCom()
                ObrivoCommunication = KommunikationsFactory.GenerateComClass(ObrivoComPort)
                ObrivoCommunication.OpenObrivoCom()

                ObrivoCommunication.ShowError(21)

                Command0.Enabled = True
                Command1.Enabled = True
                Command2.Enabled = True
                ComPortOK = True
                ChangeSettings = False
            End If
        End If
    End Function

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same as Command1, but without saving to the ini file.
    ''' </summary>
    Private Sub Command0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command0.Click
        Dim tempObrivoComPort As String
        tempObrivoComPort = ObrivoComPort

        If Combo1.Text.Equals(ObrivoComPort) Then
        Else
            ObrivoComPort = Combo1.Text
            If Not ChangeSettings(tempObrivoComPort) Then Exit Sub
        End If
        Me.Close()
    End Sub
    Private Sub frmParameter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim PortNames(My.Computer.Ports.SerialPortNames.Count - 1) As String

        OpenWindows = OpenWindows Or &H40

        For i = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            PortNames(i) = My.Computer.Ports.SerialPortNames.Item(i)
        Next i

        PortNames = IO.Ports.SerialPort.GetPortNames()

        Combo1.Items.Clear()
        ' Defaults to the index of "HID", which is added after the last port. A ObrivoComPort
        ' matching no listed port therefore selects HID; with 3 ports that is index 3.
        SelectedIndex = PortNames.Length

        For i = 0 To PortNames.Length - 1
            If PortNames(i).Equals(ObrivoComPort) Then
                SelectedIndex = CShort(i)
            End If
            Combo1.Items.Add(PortNames(i))
        Next i

        Combo1.Items.Add("HID")

        Combo1.SelectedIndex = SelectedIndex

    End Sub
    Private Sub frmParameter_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' &HFFFFFFBF clears only bit &H40, which is set on load.
        OpenWindows = OpenWindows And &HFFFFFFBFI
    End Sub

End Class
