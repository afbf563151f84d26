' Displays the 16 digital inputs of the OBRIVO device. Text1(0) to Text1(15) hold the input labels
' taken from DigitalEin, and Text1(16) to Text1(31) show each input's state as 0 or 1 with a
' matching colour. On load the form paints the states already stored in PinDE. The refresh button
' queries the device, rewrites PinDE from the two returned bytes and redraws through
' PinsZeichnen(4). OpenWindows and ObrivoBusy are state shared with the rest of the program.
Option Strict Off
Option Explicit On
Friend Class frmDigiIn
	Inherits System.Windows.Forms.Form
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		
		' Fehler starts at 0; a nonzero value after the query leads to ShowError instead of a
		' display update.
		Dim Fehler, Channel As Short
		
		' ObrivoBusy blocks a second request while one is running; it is cleared only at the end of
		' this handler.
		If ObrivoBusy Then Exit Sub
		ObrivoBusy = True
		' The form stays disabled during the device exchange and is re-enabled before results or
		' errors appear.
		Enabled = False
		
		Call PrintStatus(ObrivoEin)
		If ObrivoCommunication.InitObrivo2 Then
			Call ObrivoCommunication.GetDIN(Fehler)
		Else
			Fehler = 15
		End If
		
        Enabled = True
        If Fehler = 0 Then
            ' DINLow carries inputs 1 to 8: channel bit n sets state box Text1(n + 16) and
            ' PinDE(n).
            For Channel = 0 To 7
                If (DINLow And Power2(Channel)) = 0 Then
                    Text1(Channel + 16).BackColor = HintergrundFarbe
                    Text1(Channel + 16).Text = "0"
                    PinDE(Channel) = False
                Else
                    Text1(Channel + 16).BackColor = PinFarbe
                    Text1(Channel + 16).Text = "1"
                    PinDE(Channel) = True
                End If
            Next Channel

            ' DINHigh carries inputs 9 to 16, offset by 8; for example, bit 3 drives Text1(27) and
            ' PinDE(11).
            For Channel = 0 To 7
                If (DINHigh And Power2(Channel)) = 0 Then
                    Text1(Channel + 24).BackColor = HintergrundFarbe
                    Text1(Channel + 24).Text = "0"
                    PinDE(Channel + 8) = False
                Else
                    Text1(Channel + 24).BackColor = PinFarbe
                    Text1(Channel + 24).Text = "1"
                    PinDE(Channel + 8) = True
                End If
            Next Channel

            Call PinsZeichnen(4)
        Else
            Call ObrivoCommunication.ShowError(Fehler)
        End If

        ' Runs on both the success and error paths, so the status display and ObrivoBusy are reset
        ' either way.
        Call PrintStatus(ObrivoAus)
		
        ObrivoBusy = False
		
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		
		Close()
		
	End Sub
	
	Private Sub frmDigiIn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' The value 4 marks this window as open; FormClosed clears the same bit.
		OpenWindows = OpenWindows Or 4
		
		' The Text1 array must be filled from the designer controls before any indexed access
		' below.
		Text1(0) = _Text1_0
		Text1(1) = _Text1_1
		Text1(2) = _Text1_2
		Text1(3) = _Text1_3
		Text1(4) = _Text1_4
		Text1(5) = _Text1_5
		Text1(6) = _Text1_6
		Text1(7) = _Text1_7
		Text1(8) = _Text1_8
		Text1(9) = _Text1_9
		Text1(10) = _Text1_10
		Text1(11) = _Text1_11
		Text1(12) = _Text1_12
		Text1(13) = _Text1_13
		Text1(14) = _Text1_14
		Text1(15) = _Text1_15
		Text1(16) = _Text1_16
		Text1(17) = _Text1_17
		Text1(18) = _Text1_18
		Text1(19) = _Text1_19
		Text1(20) = _Text1_20
		Text1(21) = _Text1_21
		Text1(22) = _Text1_22
		Text1(23) = _Text1_23
		Text1(24) = _Text1_24
		Text1(25) = _Text1_25
		Text1(26) = _Text1_26
		Text1(27) = _Text1_27
		Text1(28) = _Text1_28
		Text1(29) = _Text1_29
		Text1(30) = _Text1_30
		Text1(31) = _Text1_31
		
		Text = "Digitale Eingänge"
		Frame1.Text = "Anzeige :"
        Frame2.Text = "Allgemein :"
        Command1.Text = "Aktualisieren"
		ToolTip1.SetToolTip(Command1, "Status von OBRIVO abfragen")
		Command2.Text = "Abbrechen"
		ToolTip1.SetToolTip(Command2, "Fenster schließen")
		Dim Channel As Short
		For Channel = 0 To 15
			Text1(Channel).Text = DigitalEin(Channel)
			ToolTip1.SetToolTip(Text1(Channel), "Text für Digital-Eingang " & CStr(Channel + 1))
			ToolTip1.SetToolTip(Text1(Channel + 16), "Der Zustand von Digital-Eingang " & CStr(Channel + 1))
			If PinDE(Channel) Then
				Text1(Channel + 16).BackColor = PinFarbe
				Text1(Channel + 16).Text = "1"
			Else
				Text1(Channel + 16).BackColor = HintergrundFarbe
				Text1(Channel + 16).Text = "0"
			End If
		Next Channel
		' Inputs 13 to 16 get a comparator note; Channel - 11 numbers them 1 to 4, so channel 12
		' becomes comparator input 1.
		For Channel = 12 To 15
			ToolTip1.SetToolTip(Text1(Channel), ToolTip1.GetToolTip(Text1(Channel)) & " (Komperatoreingang " & CStr(Channel - 11) & " )")
			ToolTip1.SetToolTip(Text1(Channel + 16), ToolTip1.GetToolTip(Text1(Channel + 16)) & " (Komperatoreingang " & CStr(Channel - 11) & " )")
		Next Channel
		
	End Sub
	
	Private Sub frmDigiIn_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		OpenWindows = OpenWindows And Not 4
		
	End Sub
End Class
