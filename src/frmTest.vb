' Lets the user choose online or offline mode with two option buttons and applies the choice
' through CheckSettings. Going online opens the port if the mode is currently offline. The device
' is then tested when the earlier mode, passed as a Boolean, is False. A failed test reverts to
' offline, closes the port and shows error 21. Command1 also syncs InitOnlineModus and saves the
' INI file before closing.
Friend Partial Class frmTest
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes only when CheckSettings returns True; after a failed test the form stays open with
    ''' offline selected.
    ''' </summary>
    Private Sub Command0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command0.Click
        If Not CheckSettings(CBool(OnlineModus)) Then
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' Saving happens only after a successful check, so a failed device test does not reach
        ' SaveIniFile.
        If Not CheckSettings(CBool(OnlineModus)) Then
        Else
            InitOnlineModus = OnlineModus              ' Sync Init parameter with changes
            Call SaveIniFile()                         ' Save 
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns True except when the device test fails, and updates OnlineModus and the port state
    ''' as it goes.
    ''' </summary>
    Private Function CheckSettings(ByRef WasOnline As Boolean) As Boolean

        CheckSettings = True

        If Option1_0.Checked = True Then ' Choice is online Modus -------------
            If OnlineModus = ModeType.OFFLINEMODUS Then
                ' Open between online systems
                Call ObrivoCommunication.OpenObrivoCom()
            End If
            OnlineModus = ModeType.ONLINEMODUS

            ' WasOnline holds the mode from before the call, converted to Boolean. The device test
            ' runs only when that value is False.
            If WasOnline = False Then
                ' Only when a new setting
                Command0.Enabled = False
                Command1.Enabled = False
                Command2.Enabled = False
                ' On success the buttons stay disabled, since both callers close the form right
                ' afterwards.
                If Not ObrivoCommunication.TestObrivo Then
                    OnlineModus = ModeType.OFFLINEMODUS
                    Option1_1.Checked = True
                    Call ObrivoCommunication.CloseObrivoCom()
                    Call ObrivoCommunication.ShowError(21)
                    Command0.Enabled = True
                    Command1.Enabled = True
                    Command2.Enabled = True
                    ComPortOK = True
                    CheckSettings = False
                End If
            End If
        Else ' offline Modus -----------------------------------------------------
            If OnlineModus = ModeType.ONLINEMODUS Then
                Call ObrivoCommunication.CloseObrivoCom()
            End If
            OnlineModus = ModeType.OFFLINEMODUS
        End If

    End Function

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click ' ABBRUCH------------
        Me.Close()
    End Sub

    Private Sub frmTest_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Sets bit 512 in the shared OpenWindows flags while this form is open; the close handler
        ' clears only that bit.
        OpenWindows = OpenWindows Or 512

        If OnlineModus = ModeType.ONLINEMODUS Then
            Option1_0.Checked = True
        Else
            Option1_1.Checked = True
        End If

    End Sub

Private Sub frmTest_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    OpenWindows = OpenWindows And Not 512

End Sub


End Class
