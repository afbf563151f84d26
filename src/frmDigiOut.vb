Option Strict Off
Option Explicit On
Friend Class frmDigiOut
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' One box per output, index = output - 1. The array exists with the form but is filled only in
	''' Load, so ObrivoRuecksetzen finds Nothing elements while the form was never shown.
	''' </summary>
	Public Check1(15) As System.Windows.Forms.CheckBox
	''' <summary>
	''' Bit mask of the command in Text2, output 16 first, in the layout of DOUTS and
	''' SubDigitalOutputs. Empty while there is no command.
	''' </summary>
	Private Maske As String = ""
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim Befehl As String
		' ObrivoBusy guards against running two device or editor actions at once. It must be cleared
		' on every path.
		If Not ObrivoBusy Then
			ObrivoBusy = True
			If Len(Text2.Text) > 0 Then
				Befehl = Text2.Text
				TeachIn(Befehl)
			End If
			ObrivoBusy = False
		End If
	End Sub
	
	''' <summary>
	''' Sends the mask with SubDigitalOutputs, which sets PinDA and redraws the pins (ShowDOUT).
	''' The form stays disabled until the device call returns; enabling it again shows the outputs
	''' as they are now (EnabledChanged). Returns True when the device was ready for the mask.
	''' </summary>
	Private Function AusgaengeSenden(ByVal Bits As String) As Boolean
		Dim Fehler As Short
		Me.Enabled = False
		If Not ObrivoBusy Then
			ObrivoBusy = True
			PrintStatus(ObrivoEin)
			If ComPortOK Then
				If ObrivoCommunication.InitObrivo2 Then
					If Bits <> "" Then ObrivoCommunication.SubDigitalOutputs(Bits, Fehler)
					AusgaengeSenden = True
				Else
					' 15 means InitObrivo2 failed, and 21 means the COM port was not ready.
					Fehler = 15
				End If
			Else
				Fehler = 21
			End If
			PrintStatus(ObrivoAus)
			ObrivoBusy = False
		End If
		If Fehler Then ObrivoCommunication.ShowError(Fehler)
		Me.Enabled = True
	End Function
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		AusgaengeSenden(Maske)
	End Sub
	
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		Me.Close()
	End Sub
	
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		If AusgaengeSenden("0000 0000 0000 0000") Then
			Maske = ""
			Text2.Text = ""
		End If
	End Sub
	
	''' <summary>
	''' A click on a box only builds the command; Ausführen sends it. Programmatic CheckState
	''' changes (ObrivoRuecksetzen, AusgaengeAnzeigen) raise no Click.
	''' </summary>
	Private Sub Check1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Pin As Short
		Maske = ""
		For Pin = 15 To 0 Step -1
			If Check1(Pin).CheckState = CheckState.Checked Then
				Maske = Maske & "1"
			Else
				Maske = Maske & "0"
			End If
			If Pin Mod 4 = 0 And Pin > 0 Then Maske = Maske & " "
		Next Pin
		Text2.Text = "DOUTS """ & Maske & """"
	End Sub
	
	''' <summary>
	''' Ticks each box as PinDA says. Does nothing before Load has filled Check1.
	''' </summary>
	Private Sub AusgaengeAnzeigen()
		Dim Pin As Short
		If Check1(0) Is Nothing Then Exit Sub
		For Pin = 0 To 15
			If PinDA(Pin) Then
				Check1(Pin).CheckState = CheckState.Checked
			Else
				Check1(Pin).CheckState = CheckState.Unchecked
			End If
		Next Pin
	End Sub
	
	''' <summary>
	''' Pin-panel clicks and ObrivoRuecksetzen disable this form around their device calls, and so
	''' do Ausführen and Rücksetzen. When it is enabled again the boxes follow PinDA.
	''' </summary>
	Private Sub frmDigiOut_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
		If Me.Enabled Then AusgaengeAnzeigen()
	End Sub
	
	Private Sub frmDigiOut_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Kennzeichnen, dass Fenster geöffnet wurde
		OpenWindows = OpenWindows Or 8
		
		' Element n is output n + 1; the boxes of outputs 2n + 1 and 2n + 2 share a row, as the
		' high and low pins do on the pin panel.
		Check1(0) = _Check1_0
		Check1(1) = _Check1_1
		Check1(2) = _Check1_2
		Check1(3) = _Check1_3
		Check1(4) = _Check1_4
		Check1(5) = _Check1_5
		Check1(6) = _Check1_6
		Check1(7) = _Check1_7
		Check1(8) = _Check1_8
		Check1(9) = _Check1_9
		Check1(10) = _Check1_10
		Check1(11) = _Check1_11
		Check1(12) = _Check1_12
		Check1(13) = _Check1_13
		Check1(14) = _Check1_14
		Check1(15) = _Check1_15
		
		Dim Pin As Short
		For Pin = 0 To 15
			Check1(Pin).Text = DigitalAus(Pin)
			ToolTip1.SetToolTip(Check1(Pin), "Digital-Ausgang " & CStr(Pin + 1))
			AddHandler Check1(Pin).Click, AddressOf Check1_Click
		Next Pin
		AusgaengeAnzeigen()
	End Sub
	
	Private Sub frmDigiOut_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Kennzeichnen, dass Fenster geschlossen wurde
		OpenWindows = OpenWindows And Not 8
	End Sub
	
	Private Sub frmDigiOut_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' The designer sets KeyPreview, so Esc resets all outputs from any focused control.
		If e.KeyCode = System.Windows.Forms.Keys.Escape Then
			Command4.PerformClick()
		End If
	End Sub
End Class
