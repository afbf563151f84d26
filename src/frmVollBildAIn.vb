' A form laid out at load time as four rows, each with three text boxes and a combo box, sized
' from the client area. Load copies the designer controls into the arrays, places them, and hooks
' up the handlers, so every handler relies on Load having run first. The three font buttons under
' the columns each let the user pick a font for a whole column. Each row's combo box and
' second-column text depend on the matching check box on frmAnaIn. Entering a first-column box
' calls EndlosPoller, and closing the form sets PollEnde.
Option Strict Off
Option Explicit On

Friend Class frmVollBildAIn
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Load fills indices 0 to 3 only. The loops use those indices, so each row's controls sit at
	''' the same index across all four arrays.
	''' </summary>
	Public Combos(9) As System.Windows.Forms.ComboBox
	Public Textboxes1(3) As System.Windows.Forms.TextBox
	Public Textboxes2(3) As System.Windows.Forms.TextBox
	Public Textboxes3(3) As System.Windows.Forms.TextBox
	''' <summary>
	''' Index 0 to 2 matches the Textboxes1, Textboxes2 and Textboxes3 columns in that order.
	''' </summary>
	Private FontButtons(2) As System.Windows.Forms.Button
	
	Private Sub Combos_SelectedValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim SenderCombo As System.Windows.Forms.ComboBox = CType(eventSender, System.Windows.Forms.ComboBox)
		
		If SenderCombo.SelectedIndex = 0 Then
			Debug.Print("")
		ElseIf SenderCombo.SelectedIndex = 1 Then 
			Debug.Print("")
		End If
	End Sub
	
	Private Sub FontButtons_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim i As Byte
		
		'Schrift setzen
		Dim FontButtonIndex As Short = -1
		Dim LoopFontButtonIndex As Short
		For LoopFontButtonIndex = 0 To 3
			If FontButtons(LoopFontButtonIndex) Is eventSender Then
				FontButtonIndex = LoopFontButtonIndex
				Exit For
			End If
		Next 
		
		' From here on, runtime errors are ignored and execution moves on to the next statement.
		On Error Resume Next
		If FontButtonIndex = 0 Then
			' The dialog starts with the column's current font. That font is then copied back to
			' all four boxes in the column, whether or not the user changes it.
			Me.CommonDialog1Font.Font = Me.Textboxes1(0).Font
			Me.CommonDialog1Font.ShowDialog()
		ElseIf FontButtonIndex = 1 Then 
			Me.CommonDialog1Font.Font = Me.Textboxes2(0).Font
			Me.CommonDialog1Font.ShowDialog()
		ElseIf FontButtonIndex = 2 Then 
			Me.CommonDialog1Font.Font = Me.Textboxes3(0).Font
			Me.CommonDialog1Font.ShowDialog()
		End If
		If FontButtonIndex = 0 Then
			For i = 0 To 3
				Me.Textboxes1(i).Font = Me.CommonDialog1Font.Font
			Next i
		ElseIf FontButtonIndex = 1 Then 
			For i = 0 To 3
				Me.Textboxes2(i).Font = Me.CommonDialog1Font.Font
			Next i
		ElseIf FontButtonIndex = 2 Then 
			For i = 0 To 3
				Me.Textboxes3(i).Font = Me.CommonDialog1Font.Font
			Next i
		End If
	End Sub
	
	Private Sub frmVollBildAIn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Byte
		
		Dim Width1 As Integer
		Dim Width2 As Integer
		Dim Width3 As Integer
		
		
		Width1 = 17
		Width2 = 43
		Width3 = 40
		
		Frame1.Left = 0
		Frame1.Width = Me.ClientRectangle.Width
		Dim TextWidth As Integer
		' Columns share 85% of the frame width in ratio 17:43:40. For example, a frame 1000 wide
		' gives TextWidth 850 and widths 144, 366 and 340, since CInt rounds .5 to even. That puts
		' the columns at lefts 10, 164 and 540.
		TextWidth = CInt(Frame1.Width / 100 * 85)
		
		Combos(0) = _Combo2_0
		Combos(1) = _Combo2_1
		Combos(2) = _Combo2_2
		Combos(3) = _Combo2_3
		
		Textboxes1(0) = _Text1_0
		Textboxes1(1) = _Text1_1
		Textboxes1(2) = _Text1_2
		Textboxes1(3) = _Text1_3
		
		Textboxes2(0) = _Text2_0
		Textboxes2(1) = _Text2_1
		Textboxes2(2) = _Text2_2
		Textboxes2(3) = _Text2_3
		
		Textboxes3(0) = _Text3_0
		Textboxes3(1) = _Text3_1
		Textboxes3(2) = _Text3_2
		Textboxes3(3) = _Text3_3
		
		FontButtons(0) = _FontButton_0
		FontButtons(1) = _FontButton_1
		FontButtons(2) = _FontButton_2
		
		
		For i = 0 To 3
			With Combos(i)
				.Left = Frame1.Width - 200
				.Parent.Controls.Add(Combos(i))
				AddHandler .SelectedValueChanged, AddressOf Combos_SelectedValueChanged
			End With
			
			With Textboxes1(i)
				.Parent.Controls.Add(Textboxes1(i))
				.Width = CInt(TextWidth / 100 * Width1)
				.Left = 10
				AddHandler .Enter, AddressOf Textboxes1_Enter
			End With
			
			With Textboxes2(i)
				.Parent.Controls.Add(Textboxes2(i))
				.Width = CInt(TextWidth / 100 * Width2)
				.Left = 10 + Textboxes1(i).Left + Textboxes1(i).Width
			End With
			
			With Textboxes3(i)
				.Parent.Controls.Add(Textboxes3(i))
				.Width = CInt(TextWidth / 100 * Width3)
				.Left = 10 + Textboxes2(i).Left + Textboxes2(i).Width
			End With
		Next 

		For i = 0 To 2
			With FontButtons(i)
				.Parent.Controls.Add(FontButtons(i))
				AddHandler .Click, AddressOf FontButtons_Click
			End With
		Next 
		
		FontButtons(0).Left = Textboxes1(3).Left
		FontButtons(1).Left = Textboxes2(3).Left
		FontButtons(2).Left = Textboxes3(3).Left
		
		Label2.Top = 15
		Label3.Top = 15
		Label4.Top = 15
		
		Label2.Left = Textboxes1(0).Left
		Label3.Left = Textboxes2(0).Left
		Label4.Left = Textboxes3(0).Left
		
		Frame1.Top = 0
		Frame1.Height = Me.ClientRectangle.Height
		Dim TextboxHeight As Integer
		
		
		' The height is split into four equal rows 10 apart, starting at top 50. For example, a
		' frame 600 high gives rows 100 high at tops 50, 160, 270 and 380. The font buttons then
		' sit at 510.
		TextboxHeight = Frame1.Height - 200
		
		For i = 0 To 3
			With Textboxes1(i)
				.Height = CInt(TextboxHeight / 4)
				.Top = 50 + i * (Textboxes1(i).Height + 10)
				.Font = New System.Drawing.Font("San Serif", 48)
			End With
			With Textboxes2(i)
				.Height = CInt(TextboxHeight / 4)
				.Top = 50 + i * (Textboxes2(i).Height + 10)
				.Font = New System.Drawing.Font("San Serif", 48)
			End With
			
			With Textboxes3(i)
				.Height = CInt(TextboxHeight / 4)
				.Top = 50 + i * (Textboxes3(i).Height + 10)
				.Font = New System.Drawing.Font("San Serif", 48)
			End With
			
			' This centres the combo box vertically against its row's third-column box.
			Combos(i).Top = CInt(Textboxes3(i).Top + Textboxes3(i).Height / 2 - Combos(i).Height / 2)
		Next 
		
		For i = 0 To 2
			FontButtons(i).Top = Textboxes1(3).Top + Textboxes1(3).Height + 30
		Next 
		
		For i = 0 To 3
			' A checked row offers both entries, preselects the converted one, and shows the table
			' name from AInUmrechnungsTabelle(i). An unchecked row gets a disabled combo box with
			' only the direct value and an empty second column.
			If frmAnaIn.CheckBox(i).CheckState = System.Windows.Forms.CheckState.Checked Then
				Combos(i).Enabled = True
				Combos(i).Items.Clear()
				Combos(i).Items.Add("direkter Wert")
				Combos(i).Items.Add("umgerechnet")
				Combos(i).SelectedIndex = 1
				Textboxes2(i).Text = AInUmrechnungsTabelle(i).TabellenName
			Else
				Combos(i).Enabled = False
				Combos(i).Items.Clear()
				Combos(i).Items.Add("direkter Wert")
				Combos(i).SelectedIndex = 0
				Textboxes2(i).Text = ""
			End If
		Next 
	End Sub
	
	Private Sub frmVollBildAIn_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Me.Close()
	End Sub
	
	Private Sub Textboxes1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		'Zur Sicherheit Polling wieder starten
		Call EndlosPoller()
	End Sub

       Private Sub frmVollBildAIn_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
           PollEnde = True 'Endlospollen beenden, sonnst wird das Poll Timer Ereignis ausgeführt bis EndlosPoller beendet ist was nach der Zeitsperre ist.

       End Sub
   End Class
