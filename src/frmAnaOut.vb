' Lets the user set four analog outputs of the device and build the matching "AOUT n , v" command
' in Text2, either from a slider, from Enter in a value box, or by typing it. Command2 parses that
' text, clamps it and sends it with ObrivoCommunication.SubAnalogOutput, Command1 passes it to
' TeachIn, and Command4 sends 0 to every output. The fields Number, Value and Nummer carry the
' last slider or Enter choice to Command2, which also mirrors the chosen value box into PinAA and
' calls PinsZeichnen. Device calls take the global ObrivoBusy flag, disable the form and are
' bracketed by PrintStatus(ObrivoEin) and PrintStatus(ObrivoAus).
Option Strict Off
Option Explicit On

Friend Class frmAnaOut
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Load fills this array from the designer boxes _Text1_0 to _Text1_7. Indexes 0 to 3 hold
    ''' label texts, and indexes 4 to 7 hold the values of outputs 1 to 4, so output n sits at index
    ''' n + 3. The shared handlers find a box's index by searching this array.
    ''' </summary>
    Public Text1(7) As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Nummer is Number - 1 as the sliders and Enter set them together. A command typed into
    ''' Text2 sets only Number.
    ''' </summary>
    Private Nummer As Short 'Pointer auf die Spur des Textfeldes
    Private Number As Short 'Nummer des Ausgangs
    Private Value As Short 'Analogwert
    ''' <summary>
    ''' Hands the text of Text2 unchanged to TeachIn, so a hand-typed command is inserted without
    ''' the parsing and clamping that Command2 applies.
    ''' </summary>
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
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Dim Fehler As Short
		Dim Kommando As String
		Dim Position As Integer
		' The form stays disabled until the device call returns, so no second click can start a
		' command. If ObrivoBusy is already set, nothing is sent and no error is shown.
		Me.Enabled = False
		If Not ObrivoBusy Then
			ObrivoBusy = True
			PrintStatus(ObrivoEin)
			If ComPortOK Then
				If ObrivoCommunication.InitObrivo2 Then
					' An empty Text2 sends nothing and leaves Fehler at 0, so no error is shown.
					If Text2.Text <> "" Then
						Kommando = Text2.Text
						' Position des Trennzeichens (,) aufsuchen
						Position = InStr(1, Kommando, ",")
						' If there is no comma, or the comma is the last character, Number and
						' Value keep whatever the last slider or Enter left.
						If Position > 0 And Position < Len(Kommando) Then
							' The output number follows "AOUT". Numbers outside 1..4 become 0 or 5,
							' which SubAnalogOutput rejects; both reads are bounded before the Short.
							Number = Math.Max(0, Math.Min(5, Int(Val(Mid(Kommando, 5)))))
							'Wert aus dem Kommando lesen
							Value = Math.Max(Short.MinValue, Math.Min(Short.MaxValue, Int(Val(Mid(Kommando, Position + 1)))))
							' Wert innerhalb Grenzen halten
							Value = MaxInt(0, MinInt(255, Value))
						End If
						ObrivoCommunication.SubAnalogOutput(Number, Value, Fehler)
					End If
				Else
					' Nonzero codes are only passed to ShowError. 15 means InitObrivo2 failed, and
					' 21 means the COM port was not ready.
					Fehler = 15
				End If
			Else
				Fehler = 21
			End If
			PrintStatus(ObrivoAus)
			ObrivoBusy = False
		End If
		' Fehler is tested as a number, so any nonzero code counts as True.
		If Fehler Then ObrivoCommunication.ShowError(Fehler)
		Me.Enabled = True
        ' This pin update runs after every click, even after an error or when ObrivoBusy blocked
        ' the send. It uses Nummer, which a typed command does not change. Under Option Strict
        ' Off, Text > 2 compares the box text as a number, so a whole value of 3 or more sets the
        ' pin.
        If Text1(Nummer + 4).Text > "" Then
            If (Text1(Nummer + 4).Text > 2) Then
                PinAA(Nummer) = True
            Else
                PinAA(Nummer) = False
            End If
            PinsZeichnen(2)
        End If
	End Sub
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		' Closing raises FormClosed, which clears this form's bit in OpenWindows.
		Me.Close()
	End Sub
	
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		Dim Wert As Short
		Dim Fehler As Short
		Me.Enabled = False
		If Not ObrivoBusy Then
			ObrivoBusy = True
			PrintStatus(ObrivoEin)
			If ComPortOK Then
				If ObrivoCommunication.InitObrivo2 Then
					ObrivoCommunication.SubAnalogOutput(1, 0, Fehler)
					ObrivoCommunication.SubAnalogOutput(2, 0, Fehler)
					ObrivoCommunication.SubAnalogOutput(3, 0, Fehler)
					ObrivoCommunication.SubAnalogOutput(4, 0, Fehler)
					' Setting a TrackBar's Value in code does not raise Scroll, so the slider
					' handlers do not refresh the value boxes here. The loop at the end of this
					' method writes 0 into them and clears all four PinAA entries.
					Slider1.Value = 0
					Slider2.Value = 0
					Slider3.Value = 0
					Slider4.Value = 0
					Text2.Text = ""
				Else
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
		' This runs whether or not the device reset succeeded. It is skipped only if another
		' command already held ObrivoBusy.
		If Not ObrivoBusy Then
			ObrivoBusy = True
			For Wert = 0 To 3
                Text1(Wert + 4).Text = 0
                PinAA(Wert) = False
			Next Wert
            PinsZeichnen(2)
			ObrivoBusy = False
		End If
	End Sub
	
	Private Sub frmAnaOut_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Kennzeichnen, dass Fenster geöffnet wurde
		OpenWindows = OpenWindows Or 2
		
		' Each designer box is put into Text1 and bound to the same three handlers, which tell the
		' boxes apart by searching Text1.
		Text1(0) = _Text1_0
        Text1(0).Parent.Controls.Add(Text1(0))
		AddHandler Text1(0).Enter, AddressOf Text1_Enter
		AddHandler Text1(0).KeyDown, AddressOf Text1_KeyDown
		AddHandler Text1(0).KeyPress, AddressOf Text1_KeyPress
		
		Text1(1) = _Text1_1
        Text1(1).Parent.Controls.Add(Text1(1))
		AddHandler Text1(1).Enter, AddressOf Text1_Enter
		AddHandler Text1(1).KeyDown, AddressOf Text1_KeyDown
		AddHandler Text1(1).KeyPress, AddressOf Text1_KeyPress
		
		Text1(2) = _Text1_2
        Text1(2).Parent.Controls.Add(Text1(2))
		AddHandler Text1(2).Enter, AddressOf Text1_Enter
		AddHandler Text1(2).KeyDown, AddressOf Text1_KeyDown
		AddHandler Text1(2).KeyPress, AddressOf Text1_KeyPress
		
		Text1(3) = _Text1_3
        Text1(3).Parent.Controls.Add(Text1(3))
		AddHandler Text1(3).Enter, AddressOf Text1_Enter
		AddHandler Text1(3).KeyDown, AddressOf Text1_KeyDown
		AddHandler Text1(3).KeyPress, AddressOf Text1_KeyPress
		
		Text1(4) = _Text1_4
        Text1(4).Parent.Controls.Add(Text1(4))
		' Box 4 uses GotFocus instead of Enter. Both run Text1_Enter, which selects the whole text
		' so that typing replaces it.
		AddHandler Text1(4).GotFocus, AddressOf Text1_Enter
		AddHandler Text1(4).KeyDown, AddressOf Text1_KeyDown
		AddHandler Text1(4).KeyPress, AddressOf Text1_KeyPress
		
		Text1(5) = _Text1_5
        Text1(5).Parent.Controls.Add(Text1(5))
		AddHandler Text1(5).Enter, AddressOf Text1_Enter
		AddHandler Text1(5).KeyDown, AddressOf Text1_KeyDown
		AddHandler Text1(5).KeyPress, AddressOf Text1_KeyPress
		
		Text1(6) = _Text1_6
        Text1(6).Parent.Controls.Add(Text1(6))
		AddHandler Text1(6).Enter, AddressOf Text1_Enter
		AddHandler Text1(6).KeyDown, AddressOf Text1_KeyDown
		AddHandler Text1(6).KeyPress, AddressOf Text1_KeyPress
		
		Text1(7) = _Text1_7
        Text1(7).Parent.Controls.Add(Text1(7))
		AddHandler Text1(7).Enter, AddressOf Text1_Enter
		AddHandler Text1(7).KeyDown, AddressOf Text1_KeyDown
		AddHandler Text1(7).KeyPress, AddressOf Text1_KeyPress
		
		Dim Wert As Short 'Zähler
		
		Me.Text = "Analoge Ausgänge"
		Me.Frame1.Text = "Ausgänge einstellen :"
		Me.Frame2.Text = "Befehl für Spannungsausgabe :"
		Me.Frame3.Text = "Allgemein :"
		
		Me.ToolTip1.SetToolTip(Slider1, "Schieberegler für Analog-Ausgang 1")
		Me.ToolTip1.SetToolTip(Slider2, "Schieberegler für Analog-Ausgang 2")
		Me.ToolTip1.SetToolTip(Slider3, "Schieberegler für Analog-Ausgang 3")
		Me.ToolTip1.SetToolTip(Slider4, "Schieberegler für Analog-Ausgang 4")
		
		Me.Command1.Text = "Einfügen"
		Me.ToolTip1.SetToolTip(Command1, "Befehl im Editor einfügen")
		Me.Command2.Text = "Ausführen"
		Me.ToolTip1.SetToolTip(Command2, "Befehl von OBRIVO ausführen")
		Me.Command3.Text = "Abbrechen"
		Me.ToolTip1.SetToolTip(Command3, "Fenster schließen")
		Me.Command4.Text = "Rücksetzen"
		Me.ToolTip1.SetToolTip(Command4, "Alle Ausgänge auf 0 setzen")
		
		For Wert = 0 To 3
			' Only the label boxes get texts from AnalogAus and a MaxLength of 8. The value boxes
			' keep their designer limit.
			Me.Text1(Wert).Text = AnalogAus(Wert)
			Me.Text1(Wert).MaxLength = 8
			Me.ToolTip1.SetToolTip(Text1(Wert), "Text für Analog-Ausgang " & Wert + 1)
			Me.ToolTip1.SetToolTip(Text1(Wert + 4), "Wert für Analog-Ausgang " & Wert + 1)
		Next Wert
		' Each value box starts at its slider position times 25.5, rounded by CShort with halves
		' going to the even neighbour. Position 1 gives 25.5, shown as 26, and position 3 gives
		' 76.5, shown as 76.
		Me.Text1(4).Text = CShort(Slider1.Value * 25.5)
		Me.Text1(5).Text = CShort(Slider2.Value * 25.5)
		Me.Text1(6).Text = CShort(Slider3.Value * 25.5)
		Me.Text1(7).Text = CShort(Slider4.Value * 25.5)
	End Sub
	
	Private Sub frmAnaOut_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Kennzeichnen, dass Fenster geschlossen wurde
		OpenWindows = OpenWindows And Not 2
	End Sub
	
	Private Sub Slider1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Slider1.Scroll
		' Assigning the Double product to the Short field rounds the same way as CShort in Load,
		' so the box and the command agree. The text written to Text2, such as "AOUT 1 , 26", is
		' the format that Command2 parses back.
		Value = Slider1.Value * 25.5
		Text1(4).Text = Value
		Number = 1
		Text2.Text = "AOUT " & Number & " , " & Value
		Nummer = 0
	End Sub
	
	Private Sub Slider2_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Slider2.Scroll
		Value = Slider2.Value * 25.5
		Text1(5).Text = Value
		Number = 2
		Text2.Text = "AOUT " & Number & " , " & Value
		Nummer = 1
	End Sub
	
	Private Sub Slider3_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Slider3.Scroll
		Value = Slider3.Value * 25.5
		Text1(6).Text = Value
		Number = 3
		Text2.Text = "AOUT " & Number & " , " & Value
		Nummer = 2
	End Sub
	
	Private Sub Slider4_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Slider4.Scroll
		Value = Slider4.Value * 25.5
		Text1(7).Text = Value
		Number = 4
		Text2.Text = "AOUT " & Number & " , " & Value
		Nummer = 3
	End Sub
	
    Private Sub Text1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Textfeld As System.Windows.Forms.TextBox = eventSender
        Textfeld.SelectAll()
    End Sub

    ''' <summary>
    ''' Only Enter (13) in a value box does anything. It builds the command for output Index - 3 and
    ''' stores the pointers. A sender not found in Text1 leaves Index at -1 and is ignored.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Index As Short = -1
        Dim Textfeld As System.Windows.Forms.TextBox
        Textfeld = eventSender
        For i As Short = 0 To 7
            If Text1(i) Is Textfeld Then
                Index = i
                Exit For
            End If
        Next
        If KeyCode = 13 Then
            'Hier wird ein Befehlstext erzeugt

            'Es wurde nur der Wert des TextBoxes verändert
            If (Index > 3) Then
                ' Values of 255 and above are replaced by 255 in both the command and the box, so
                ' Text1(5) holding 300 gives "AOUT 2 , 255". An empty box reads as 0 and yields
                ' "AOUT n , " with nothing after the comma, which Command2 still parses to 0
                ' through Val of the trailing space.
                If Val(Text1(Index).Text) < 255 Then
                    Text2.Text = "AOUT " & Index - 3 & " , " & Text1(Index).Text
                Else
                    Text2.Text = "AOUT " & Index - 3 & " , " & 255
                    Text1(Index).Text = 255
                End If

                Nummer = Index - 4
                Number = Nummer + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' For value boxes 4 to 7, only digits, backspace (8), tab (9) and line feed (10) pass. Any
    ''' other key becomes Chr(0) and is marked Handled, so it is dropped. Minus signs and decimal
    ''' points are therefore rejected, and typed values stay non-negative whole numbers. Label boxes
    ''' 0 to 3 accept any key.
    ''' </summary>
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = -1
        Dim Textfeld As System.Windows.Forms.TextBox
        Textfeld = eventSender
        For i As Short = 0 To 7
            If Text1(i) Is Textfeld Then
                Index = i
                Exit For
            End If
        Next
        If Index > 3 Then
            If (KeyAscii > 47 And KeyAscii < 58) Then

            Else
                If KeyAscii = 8 Or KeyAscii = 9 Or KeyAscii = 10 Then

                Else
                    KeyAscii = 0
                End If
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Escape runs Command4, which resets all outputs to 0, rather than closing the form as
    ''' Command3 does.
    ''' </summary>
    Private Sub frmAnaOut_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Command4.PerformClick()
        End If
    End Sub
End Class
