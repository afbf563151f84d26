' Shows the four analog inputs read from the device, each with an optional conversion table that
' turns the raw value into a converted value shown beside it. Load puts the designer controls into
' index arrays, attaches the shared handlers, restores each input's table choice from module state
' and reads the current values once. The Geladen flag, set at the end of Load, separates restoring
' state from user actions. Check boxes and the per-input buttons set AktAIn and
' AInUmrechnungZuweisungMode before opening frmUmrechnung modally. Two command lines, filled by
' Load or by clicking an input name, are inserted through TeachIn by Command6 and Command7 or run
' directly by Command8.
Option Strict Off
Option Explicit On

Friend Class frmAnaIn
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Eight boxes: 0..3 hold the input names from AnalogEin and 4..7 hold the raw values, so input
	''' i shows its value in Textboxes1(i + 4).
	''' </summary>
	Public Textboxes1(7) As TextBox
	''' <summary>
	''' Entries 0..3 show the converted value per input. Entries 4 and 5 are the two command lines
	''' read by Command6, Command7 and Command8.
	''' </summary>
	Public Textboxes2(5) As TextBox
	''' <summary>
	''' CheckBox, Buttons and Labels have four slots, one per input, and stay Nothing until Load
	''' fills them. The handlers find their input index by searching these arrays.
	''' </summary>
	Public CheckBox(3) As CheckBox
	Public Buttons(3) As Button
	Public Labels(3) As Label
	Private Geladen As Boolean ' set at the end of Load

	''' <summary>
	''' The sender is matched by reference against the array to get the input index. Checking after
	''' Load sets mode 0 and opens the table dialog for that input. Unchecking sets mode 1, turns
	''' conversion off and clears the input's converted display.
	''' </summary>
	Private Sub Check_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Short = -1
        Dim eventSenderTemp As CheckBox = CType(eventSender, CheckBox)
		Dim ctl As CheckBox
		Dim ctlIndex As Short
		For ctlIndex = 0 To Me.CheckBox.Length - 1
			ctl = Me.CheckBox(ctlIndex)
            If ctl Is eventSenderTemp Then
                Index = ctlIndex
                Exit For
            End If
		Next ctlIndex
		If Index = -1 Then Exit Sub
		' Restored check states set during Load keep their default color; only user changes darken
		' the box.
		If Geladen Then CheckBox(Index).BackColor = System.Drawing.SystemColors.ControlDark
		' The Geladen test keeps the table dialog from opening when Load sets CheckState; Mono
		' already reads Visible as True during Load.
		If CheckBox(Index).CheckState = System.Windows.Forms.CheckState.Checked And Geladen Then
			AInUmrechnungZuweisungMode = 0
			Textboxes2(Index).Enabled = True
			Labels(Index).Enabled = True
			AktAIn = Index
			Call FillComboBoxWithTableNames(AInUmrechnungsTabelle(AktAIn).TabellenName)
			' When filling leaves nothing selected, the first entry is chosen so the dialog opens
			' with a choice. Setting index 0 throws if the list is empty.
			If frmUmrechnung.Combo1.SelectedIndex = -1 Then
				frmUmrechnung.Combo1.SelectedIndex = 0
			End If
			' The title uses the 1-based number, e.g. AktAIn 0 gives "AIn 1".
			frmUmrechnung.Text = "Umrechnungstabelle für AIn " & Trim(Str(AktAIn + 1)) & " wählen"
			frmUmrechnung.ShowDialog()
		ElseIf CheckBox(Index).CheckState = System.Windows.Forms.CheckState.Unchecked And CheckBox(Index).Visible Then 
			AInUmrechnungZuweisungMode = 1
			AInUseUmrechnung(Index) = False
			Buttons(Index).Enabled = False
			Textboxes2(Index).Text = ""
			Textboxes2(Index).Enabled = False
			Labels(Index).Enabled = False
			Labels(Index).Text = ""
			AktAIn = Index
		End If
	End Sub
	
	''' <summary>
	''' Combo1 chooses what Command7 inserts and Command8 runs: 0 assigns to a variable, 1 shows a
	''' message box, 2 prints. Command8 has no action for 0, so it is disabled then.
	''' </summary>
	Private Sub Combo1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.SelectedIndexChanged
		If Combo1.SelectedIndex = 0 Then
			Command8.Enabled = False
		Else
			Command8.Enabled = True
		End If
	End Sub
    ''' <summary>
    ''' Reads the four inputs under ObrivoBusy and updates the raw displays and PinAE. It then
    ''' redraws the pins and recomputes the converted values from the displayed raw text, whether or
    ''' not a read took place.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim ReadAValue(3) As Byte
        Dim ret As Short
        Dim Value As Short
        Dim Index As Short
        ' ObrivoBusy is shared with the timer and the insert buttons. When it is already set,
        ' nothing is read and ret stays 0, so no error is shown.
        If Not ObrivoBusy Then
            ObrivoBusy = True
            PrintStatus(ObrivoEin)
            If ObrivoCommunication.InitObrivo2() Then
                For Index = 0 To 3 'Alten Wert in rechter Anzeige eintragen
                    ' GetAIN returns the value and status by reference. The first nonzero status
                    ' ends the loop, and that status is shown below.
                    Call ObrivoCommunication.GetAIN(Index, Value, ret)
                    If ret <> 0 Then
                        Exit For
                    End If
                    Textboxes1(Index + 4).Text = Str(Value)
                    ' ReadAValue is Byte, so a Value outside 0..255 throws here. Inputs not read
                    ' keep their shown value, and the shown values are converted below.
                    ReadAValue(Index) = Value
                    ' Values 0 and 1 count as off and 2 or more as on, e.g. 1 gives False and 2
                    ' gives True.
                    If Value < 2 Then
                        PinAE(Index) = False
                    Else
                        PinAE(Index) = True
                    End If
                Next Index
            Else
                ' 15 is the code passed to ShowError when InitObrivo2 fails. Timer1_Tick uses the
                ' same value.
                ret = 15
            End If
            'Formteile aktivieren
            Me.Enabled = True
            PrintStatus(ObrivoAus)
            ObrivoBusy = False
        End If
        If ret <> 0 Then
            Call ObrivoCommunication.ShowError(ret)
        End If
        ' Runs even when ObrivoBusy skipped the read, so the pins show the current PinAE state.
        PinsZeichnen(8)
        For Index = 0 To 3
            If CheckBox(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
                ' Str adds a leading space that Val ignores, e.g. " 128" converts as 128. Trim
                ' removes the space from the converted result.
                Textboxes2(Index).Text = Trim(Str(CalcNewAIn(Val(Textboxes1(Index + 4).Text), AInUmrechnungsTabelle(Index))))
            End If
        Next Index
    End Sub
    ''' <summary>
    ''' Opens the table dialog in mode 2 for the input whose button was clicked. Unlike the check
    ''' box path, it does not preselect a combo entry.
    ''' </summary>
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'eventSender ist laut Constraints ein Button
        Dim eventSenderTemp As Button = CType(eventSender, Button)
        Dim ctl As Button
        Dim ctlIndex As Short
        Dim Index As Short = -1
        For ctlIndex = 0 To Me.Buttons.Length - 1
            ctl = Me.Buttons(ctlIndex)
            If ctl Is eventSenderTemp Then
                Index = ctlIndex
                Exit For
            End If
        Next ctlIndex
        If Index = -1 Then Exit Sub
        If Me.Visible Then CheckBox(Index).BackColor = System.Drawing.SystemColors.ControlDark
        AInUmrechnungZuweisungMode = 2
        Textboxes2(Index).Enabled = True
        Labels(Index).Enabled = True
        AktAIn = Index
        Call FillComboBoxWithTableNames(AInUmrechnungsTabelle(AktAIn).TabellenName)
        frmUmrechnung.Text = "Umrechnungstabelle für AIn " & Trim(Str(AktAIn + 1)) & " wählen"
        'Anzeigen
        frmUmrechnung.ShowDialog()
    End Sub
    ''' <summary>
    ''' Copies the check states into AInUseUmrechnung and stores the Combo1 choice for the next
    ''' Load, then closes the form, which runs FormClosed.
    ''' </summary>
    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        Dim ii As Byte
        For ii = 0 To 3
            If CheckBox(ii).CheckState = System.Windows.Forms.CheckState.Checked Then
                AInUseUmrechnung(ii) = True
            Else
                AInUseUmrechnung(ii) = False
            End If
        Next ii
        AInRememberComboBox = Combo1.SelectedIndex
        Close()
    End Sub
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		' PollEnde is cleared before the full-screen form opens modally.
		PollEnde = False
		frmVollBildAIn.ShowDialog()
	End Sub
	Private Sub Command6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command6.Click
		Dim tabName As String
		' Mid from position 13 drops the 12-character prefix "<...Befehl> " that Load writes,
		' leaving the AINLOADTABLE(...) text.
		tabName = Mid(Textboxes2(4).Text, 13)
		If ObrivoBusy Then
			Exit Sub
		End If
		ObrivoBusy = True
		' An empty line inserts nothing; only the busy flag is set and cleared.
		If Len(Textboxes2(4).Text) > 0 Then
			TeachIn("DIM TabellenName")
			TeachIn("TabellenName = " & tabName)
		End If
		ObrivoBusy = False
	End Sub
	Private Sub Command7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command7.Click
		If ObrivoBusy Then
			Exit Sub
		End If
		ObrivoBusy = True
		If Len(Textboxes2(5).Text) > 0 Then
			If AInRememberLastAIn < 4 Then
				If Combo1.SelectedIndex = 0 Then
					TeachIn("DIM UmgerechneterWert")
					TeachIn("UmgerechneterWert = " & Textboxes2(5).Text)
				ElseIf Combo1.SelectedIndex = 1 Then 
					TeachIn("DIM HilfsWert")
					TeachIn("HilfsWert = MSGBOX(" & Textboxes2(5).Text & ", 1, ""Umgerechneter AIn-Wert"")")
				ElseIf Combo1.SelectedIndex = 2 Then 
					TeachIn("PRINT " & Textboxes2(5).Text)
				End If
			Else
				If Combo1.SelectedIndex = 0 Then
					TeachIn("DIM WertAmEingang")
					TeachIn("WertAmEingang = " & Textboxes2(5).Text)
				ElseIf Combo1.SelectedIndex = 1 Then 
					TeachIn("DIM HilfsWert")
					' The title uses the 1-based input number, e.g. AInRememberLastAIn 6 gives
					' "AIn 3".
					TeachIn("HilfsWert = MSGBOX(" & Textboxes2(5).Text & ", 1, ""Wert am Eingang AIn " & Trim(Str(AInRememberLastAIn - 4 + 1)) & """)")
				ElseIf Combo1.SelectedIndex = 2 Then 
					TeachIn("PRINT " & Textboxes2(5).Text)
				End If
			End If
		End If
		ObrivoBusy = False
	End Sub
	''' <summary>
	''' Runs the current command immediately instead of inserting it, without taking ObrivoBusy. An
	''' empty command line or combo index 0 does nothing.
	''' </summary>
	Private Sub Command8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command8.Click
		Dim Fehler As Short
		Dim Ergebnis As Double
		Dim Wert As Short
		If AInRememberLastAIn < 4 Then
			If Len(Textboxes2(5).Text) > 0 Then
				If Combo1.SelectedIndex = 0 Then
				ElseIf Combo1.SelectedIndex = 1 Then 
					' The table function takes a 1-based input number, e.g. AInRememberLastAIn 2
					' passes 3.
					Ergebnis = OBRIVOBefehlAInUseTable(AInUmrechnungsTabelle(AInRememberLastAIn).TabellenName, AInRememberLastAIn + 1, Fehler)
					MsgBox(Trim(Str(Ergebnis)), MsgBoxStyle.OkCancel, "Umgerechneter AIn-Wert")
				ElseIf Combo1.SelectedIndex = 2 Then 
					Ergebnis = OBRIVOBefehlAInUseTable(AInUmrechnungsTabelle(AInRememberLastAIn).TabellenName, AInRememberLastAIn + 1, Fehler)
					frmDebug.DebugPrint(Trim(Str(Ergebnis)))
				End If
			End If
		Else
			If Len(Textboxes2(5).Text) > 0 Then
				If Combo1.SelectedIndex = 0 Then
				ElseIf Combo1.SelectedIndex = 1 Then 
					' GetAIN takes the 0-based input, e.g. AInRememberLastAIn 6 reads input 2.
					ObrivoCommunication.GetAIN(AInRememberLastAIn - 4, Wert, Fehler)
					If Fehler = 0 Then MsgBox(Trim(Str(Wert)), MsgBoxStyle.OkCancel, "Wert am Eingang AIn " & Trim(Str(AInRememberLastAIn - 4 + 1))) Else ObrivoCommunication.ShowError(Fehler)
				ElseIf Combo1.SelectedIndex = 2 Then 
					ObrivoCommunication.GetAIN(AInRememberLastAIn - 4, Wert, Fehler)
					If Fehler = 0 Then frmDebug.DebugPrint(Trim(Str(Wert))) Else ObrivoCommunication.ShowError(Fehler)
				End If
			End If
		End If
	End Sub
	Private Sub frmAnaIn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Ret As Short

        ' Bit 1 of OpenWindows marks this form as open. FormClosed clears the same bit.
        OpenWindows = OpenWindows Or 1
		
		
		' Each array slot is filled before its handler is attached, so no handler runs against an
		' empty slot.
		Textboxes1(0) = _Text1_0
		Textboxes1(0).Parent.Controls.Add(Textboxes1(0))
		AddHandler Textboxes1(0).Click, AddressOf Text1_Click
		Textboxes1(1) = _Text1_1
		Textboxes1(1).Parent.Controls.Add(Textboxes1(1))
		AddHandler Textboxes1(1).Click, AddressOf Text1_Click
		Textboxes1(2) = _Text1_2
		Textboxes1(2).Parent.Controls.Add(Textboxes1(2))
		AddHandler Textboxes1(2).Click, AddressOf Text1_Click
		Textboxes1(3) = _Text1_3
		Textboxes1(3).Parent.Controls.Add(Textboxes1(3))
		AddHandler Textboxes1(3).Click, AddressOf Text1_Click
		Textboxes1(4) = _Text1_4
		Textboxes1(4).Parent.Controls.Add(Textboxes1(4))
		AddHandler Textboxes1(4).Click, AddressOf Text1_Click
		Textboxes1(5) = _Text1_5
		Textboxes1(5).Parent.Controls.Add(Textboxes1(5))
		AddHandler Textboxes1(5).Click, AddressOf Text1_Click
		Textboxes1(6) = _Text1_6
		Textboxes1(6).Parent.Controls.Add(Textboxes1(6))
		AddHandler Textboxes1(6).Click, AddressOf Text1_Click
		Textboxes1(7) = _Text1_7
		Textboxes1(7).Parent.Controls.Add(Textboxes1(7))
		AddHandler Textboxes1(7).Click, AddressOf Text1_Click
		Textboxes2(0) = _Text2_0
		Textboxes2(0).Parent.Controls.Add(Textboxes2(0))
		Textboxes2(1) = _Text2_1
		Textboxes2(1).Parent.Controls.Add(Textboxes2(1))
		Textboxes2(2) = _Text2_2
		Textboxes2(2).Parent.Controls.Add(Textboxes2(2))
		Textboxes2(3) = _Text2_3
		Textboxes2(3).Parent.Controls.Add(Textboxes2(3))
		Textboxes2(4) = _Text2_4
		Textboxes2(4).Parent.Controls.Add(Textboxes2(4))
		Textboxes2(5) = _Text2_5
		Textboxes2(5).Parent.Controls.Add(Textboxes2(5))
		CheckBox(0) = _Check_0
		CheckBox(0).Parent.Controls.Add(CheckBox(0))
		AddHandler CheckBox(0).CheckStateChanged, AddressOf Check_CheckStateChanged
		CheckBox(1) = _Check_1
		CheckBox(1).Parent.Controls.Add(CheckBox(1))
		AddHandler CheckBox(1).CheckStateChanged, AddressOf Check_CheckStateChanged
		CheckBox(2) = _Check_2
		CheckBox(2).Parent.Controls.Add(CheckBox(2))
		AddHandler CheckBox(2).CheckStateChanged, AddressOf Check_CheckStateChanged
		CheckBox(3) = _Check_3
		CheckBox(3).Parent.Controls.Add(CheckBox(3))
		AddHandler CheckBox(3).CheckStateChanged, AddressOf Check_CheckStateChanged
		Buttons(0) = _Command2_0
		Buttons(0).Parent.Controls.Add(Buttons(0))
		AddHandler Buttons(0).Click, AddressOf Command2_Click
		Buttons(1) = _Command2_1
		Buttons(1).Parent.Controls.Add(Buttons(1))
		AddHandler Buttons(1).Click, AddressOf Command2_Click
		Buttons(2) = _Command2_2
		Buttons(2).Parent.Controls.Add(Buttons(2))
		AddHandler Buttons(2).Click, AddressOf Command2_Click
		Buttons(3) = _Command2_3
		Buttons(3).Parent.Controls.Add(Buttons(3))
		AddHandler Buttons(3).Click, AddressOf Command2_Click
		Labels(0) = _Label1_0
		Labels(0).Parent.Controls.Add(Labels(0))
		Labels(1) = _Label1_1
		Labels(1).Parent.Controls.Add(Labels(1))
		Labels(2) = _Label1_2
		Labels(2).Parent.Controls.Add(Labels(2))
		Labels(3) = _Label1_3
		Labels(3).Parent.Controls.Add(Labels(3))
		Dim Wert As Short
		Dim ii As Short
		Me.Text = My.Resources.str300
		'Frame1
		Frame1.Text = "Anzeige :"
		'Frame2
		Frame2.Text = "Allgemein :"
		For ii = 0 To 3
			ToolTip1.SetToolTip(Textboxes1(ii), "Name des analogen Eingangs am OBRIVO")
			ToolTip1.SetToolTip(Textboxes1(ii + 4), "Wert von 0..255 der am Eingang anliegt")
			ToolTip1.SetToolTip(CheckBox(ii), "Umrechnung aktivieren/ausschalten")
			' At this point the check state still comes from the designer; the restore loop below
			' sets the real state.
			If CheckBox(ii).CheckState = System.Windows.Forms.CheckState.Checked Then
				CheckBox(ii).Text = "Tabelle: keine gewählt"
			End If
		Next ii
		Command1.Text = "Aktualisieren"
		ToolTip1.SetToolTip(Command1, "Eingangswerte vom OBRIVO aktualisieren")
		Command3.Text = "Beenden"
		ToolTip1.SetToolTip(Command3, "Fenster schließen")
		Command4.Text = "Vollbildanzeige"
		ToolTip1.SetToolTip(Command4, "Vollbildanzeige einschalten")
		Labels(0).Text = ""
		Labels(1).Text = ""
		Labels(2).Text = ""
		Labels(3).Text = ""
		' Stacks Frame1, Frame3, Frame4 and Frame2 top to bottom at the left edge. Each frame's
		' Top is the sum of the heights above it.
		Me.Width = Frame1.Width + 30
		Me.Height = Frame1.Height + Frame3.Height + Frame4.Height + Frame2.Height + 40
		Frame1.Top = 0
		Frame1.Left = 0
		Frame3.Top = Frame1.Height
		Frame3.Left = 0
		Frame4.Top = Frame3.Height + Frame1.Height
		Frame4.Left = 0
		Frame2.Top = Frame4.Height + Frame3.Height + Frame1.Height
		Frame2.Left = 0
		For ii = 0 To 3
			Dim k As Short
            ' TableNameExistAlready returns the table's position in k. A name not found among the
            ' loaded tables turns conversion off for that input.
            If TableNameExistAlready(AInUmrechnungsTabelle(ii).TabellenName, k) Then
                AInUmrechnungsTabelle(ii) = AInLoadedTables(k)
            Else
                AInUseUmrechnung(ii) = False
            End If
			If AInUseUmrechnung(ii) Then
                ' Load attaches Check_CheckStateChanged before this, so the handler runs here.
                ' Geladen is still False, so no dialog opens during Load.
                CheckBox(ii).CheckState = System.Windows.Forms.CheckState.Checked
                Buttons(ii).Enabled = True
                CheckBox(ii).Text = "Tabelle: " & AInUmrechnungsTabelle(ii).TabellenName
                Labels(ii).Text = AInUmrechnungsTabelle(ii).Einheit
                ' The converted value is computed from LoadAInValue, not from a fresh device read.
                Textboxes2(ii).Text = Trim(Str(CalcNewAIn(LoadAInValue(ii), AInUmrechnungsTabelle(ii))))
                Textboxes2(ii).Enabled = True
                Labels(ii).Enabled = True
                'Hier muss die Eingabezeile umgeschaltet werden
                '1.Eigangszeile
                Textboxes2(4).Text = "<...Befehl> AINLOADTABLE(""" & AInUmrechnungsTabelle(ii).TabellenDatei & """)"
                '2.Zeile
                Textboxes2(5).Text = "AINUSETABLE(""" & AInUmrechnungsTabelle(ii).TabellenName & """, " & Str(ii + 1) & ")"
                ' With several inputs converted, the command lines and AInRememberLastAIn end up
                ' describing the last one, e.g. inputs 0 and 2 leave 2.
                AInRememberLastAIn = ii
            Else
                Textboxes2(ii).Text = ""
                CheckBox(ii).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		Next ii
		' Only indices 0..2 are meaningful for Combo1, so a larger stored value falls back to 0.
		If AInRememberComboBox > 2 Then AInRememberComboBox = 0
		Combo1.SelectedIndex = AInRememberComboBox
		'Wert des Eingangs eintragen
		If ObrivoCommunication.InitObrivo2() Then
			For ii = 0 To 3 'Alten Wert in rechter Anzeige eintragen
                ObrivoCommunication.GetAIN(ii, Wert, Ret)
				Textboxes1(ii + 4).Text = Str(Wert)
			Next ii
		End If
		For ii = 0 To 3
            Textboxes1(ii).Text = AnalogEin(ii)
        Next ii
		' Set last so the check state changes made above cannot open the table dialog.
		Geladen = True
	End Sub
	
	Private Sub frmAnaIn_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stops polling so Timer1_Tick does not run against a closed form, and clears the form's
        ' bit in OpenWindows.
        Timer1.Enabled = False
        OpenWindows = OpenWindows And Not 1
	End Sub
	
	''' <summary>
	''' Only the name boxes 0..3 respond; a click on a value box finds its index but changes
	''' nothing. Setting AInRememberLastAIn to Index + 4 sends Command7 and Command8 down the
	''' input-read branch, e.g. name box 1 gives 5 and the command "AIN (2)".
	''' </summary>
	Private Sub Text1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Short = -1
        Dim eventSenderTemp As TextBox = CType(eventSender, TextBox)
		Dim ctl As TextBox
		Dim ctlIndex As Short
		For ctlIndex = 0 To Me.Textboxes1.Length - 1
			ctl = Me.Textboxes1(ctlIndex)
            If ctl Is eventSenderTemp Then
                Index = ctlIndex
                Exit For
            End If
		Next ctlIndex
		If Index = -1 Then Exit Sub
		If Index < 4 Then
			Textboxes2(4).Text = ""
			Textboxes2(5).Text = "AIN (" & Trim(Str(Index + 1)) & ")"
			AInRememberLastAIn = Index + 4
			Frame4.Text = "Befehl für Wert am Eingang lesen :"
			ToolTip1.SetToolTip(Textboxes2(5), "Befehl wie er im OBRIVO-Basic zum Eingangswert lesen benutzt wird")
		End If
	End Sub
	
	''' <summary>
	''' Polls the inputs only while the form is maximized, disabling it during the read. Unlike
	''' Command1, it does not redraw pins or recompute converted values. ObrivoBusy is cleared on
	''' every path after it is set.
	''' </summary>
	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		Dim I As Short
		Dim Ret As Short
		Dim Wert As Short
		If ObrivoBusy Then
			Exit Sub
		End If
		ObrivoBusy = True
		If WindowState = System.Windows.Forms.FormWindowState.Maximized Then
			Me.Enabled = False
			If ObrivoCommunication.InitObrivo2() Then
				For I = 0 To 3 'Alten Wert in rechter Anzeige eintragen
                    ObrivoCommunication.GetAIN(I, Wert, Ret)
					If Ret <> 0 Then
						Exit For
					End If
					Textboxes1(I + 4).Text = Str(Wert)
					If Wert < 2 Then
						PinAE(I) = False
					Else
						PinAE(I) = True
					End If
				Next I
			Else
				Ret = 15
			End If
			'Formteile aktivieren
			Me.Enabled = True
			If Ret <> 0 Then Call ObrivoCommunication.ShowError(Ret)
		End If
        ObrivoBusy = False
    End Sub
End Class
