''' <summary>
''' Holds the shared state, constants and helper routines of an editor and controller program. It
''' keeps the global settings loaded from and saved to Obrivo.ini, the list of open editor windows
''' and the pin states shown on mdiObrivoMain.picInterface. Hardware helpers build pin bytes, run a
''' fixed byte handshake through ObrivoCommunication and join three reply bytes into one number.
''' Editor helpers act on the RichTextBox that is the active control of the active MDI child, so an
''' editor must be active before they are called. LoadIniFile fills the Init* values and their
''' working copies, which SaveIniFile later writes back. Schaltung and TextZeichnen lay out six
''' panels on picInterface, PinsZeichnen fills the pin dots from the Pin* arrays, and ZeileZerlegen
''' and NormZeile take apart and normalise program lines.
''' </summary>
Module modObrivo

#Region "*** Structures ***"
	''' <summary>
	''' Two 32-bit character positions, laid out like the Win32 CHARRANGE structure that rich edit
	''' selection messages take.
	''' </summary>
	Structure CHARRANGE
		Dim cpMin As Integer
		Dim cpMax As Integer
	End Structure

	''' <summary>
	''' Per-editor data, kept in ChildEditInfo under the same window number as ChildEditor. LoadFile
	''' starts Line and Column at 1 and SelStart at 0. SetFileSaveFlag stores SaveFlag as -1 for
	''' changed and 0 for saved, and InsertMode holds True as -1 because the field is a Short.
	''' </summary>
	Structure EditInfoType
		Dim FileName As String
		Dim FileTitle As String
		Dim SelStart As Integer
		Dim SelLength As Integer
		Dim Line As Integer
		Dim Column As Integer
		Dim SaveFlag As Short
		Dim CompileFlag As Boolean
		Dim InsertMode As Short
	End Structure

	''' <summary>
	''' One entry of Befehle: the command text that ZeileZerlegen and GetBefCode match, and the
	''' numeric code GetBefCode returns for it.
	''' </summary>
	Structure BefehlsTyp
		Dim Code_Renamed As Short
		Dim name As String
	End Structure

	Structure OBRIVOBefehlVorgabeTyp
		Dim BefehlsName As String
		Dim BefehlsVorgabeGross As String
		Dim BefehlsVorgabeAlternativ As String
		Dim BefehlsTyp_Renamed As Short
	End Structure

	''' <summary>
	''' One placeholder found by ReplaceResVarString. StartPos is the 1-based position of the '%',
	''' Length counts the '%' and its digits, and Value is the number those digits form; for example
	''' "%12" gives Length 3 and Value 12.
	''' </summary>
	Structure ResVarType
		Dim StartPos As Integer
		Dim Length As Short
		Dim Value As Short
	End Structure
#End Region

#Region "*** Declares ***"
	Declare Function CreatePen Lib "gdi32" (ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
	Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As Integer
	Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Integer) As Integer
	Declare Function Ellipse Lib "gdi32" (ByVal HDc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
	Declare Function LineTo Lib "gdi32" (ByVal HDc As Integer, ByVal X As Integer, ByVal Y As Integer) As Integer
	Declare Function SelectObject Lib "gdi32" (ByVal HDc As Integer, ByVal hObject As Integer) As Integer
	Declare Function MoveToEx Lib "gdi32" (ByVal HDc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal Nichts As Integer) As Integer
	Declare Function Arc Lib "gdi32" (ByVal HDc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer


	Declare Function ShowScrollBar Lib "user32" (ByVal hwnd As Integer, ByVal wBar As Integer, ByVal bShow As Integer) As Integer
	Declare Sub SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer)
#End Region

#Region "*** Allgemeine Constants ***"
	Public Const HWND_TOPMOST As Short = -1
	Public Const HWND_NOTOPMOST As Short = -2

	Public Const SWP_NOSIZE As Integer = &H1
	Public Const SWP_NOMOVE As Integer = &H2
	Public Const SWP_NOACTIVATE As Integer = &H10
	Public Const SWP_SHOWWINDOW As Integer = &H40
	Public Const SWP_HIDEWINDOW As Integer = &H80
#End Region

#Region "*** RichTextBoxMessage-Typen ***"
	Public Const EM_GETLINECOUNT As Integer = &HBA
	Public Const EM_LINEFROMCHAR As Integer = &HC9
	Public Const EM_LINELENGTH As Integer = &HC1
	Public Const EM_LINEINDEX As Integer = &HBB
	Public Const EM_CANUNDO As Integer = &HC6
	Public Const EM_EMPTYUNDOBUFFER As Integer = &HCD
	Public Const EM_UNDO As Integer = &HC7
	Public Const WM_CUT As Integer = &H300
	Public Const WM_COPY As Integer = &H301
	Public Const WM_PASTE As Integer = &H302
	Public Const WM_USER As Integer = &H400
	''' <summary>
	''' Rich edit messages count from WM_USER, so EM_EXSETSEL is &amp;H400 + 55 = &amp;H437 and
	''' EM_GETSELTEXT is &amp;H400 + 62 = &amp;H43E.
	''' </summary>
	Public Const EM_EXSETSEL As Decimal = WM_USER + 55
	Public Const EM_GETSELTEXT As Decimal = WM_USER + 62
	Public Const EM_HIDESELECTION As Decimal = WM_USER + 63
	Public Const SB_HORZ As Short = &H0S
#End Region

#Region "*** Farben-Mimik ***"
	Public Const PS_SOLID = 0
	Public Const StiftSize As Integer = 12
	''' <summary>
	''' Colour values are ARGB with an alpha of &amp;HFF, so Color.FromArgb in LoadIniFile turns
	''' them into opaque colours.
	''' </summary>
	Public Const Grau As Integer = &HFF808080
	Public Const Schwarz As Integer = &HFF000000
	Public Const Rot As Integer = &HFFFF0000
	Public Const TimeOutZeit As Short = 10
	''' <summary>
	''' Highest window number LoadFile hands out; the request after that fails with ErrorCode -1.
	''' </summary>
	Public Const MaxEditChildWindow As Short = 100

	Public SMEnabled As Boolean
	Public ActionAllowed As Boolean
	Public LastEditedLine As Integer
	Public ZeileAlt As Short
	Public ZeileNeu As Short
	Public PositionAlt As Integer
	Public PositionNeu As Integer
	Public Buchstaben As Integer
	Public StartCompileIndex As Integer
	Public EndCompileIndex As Integer
	Public StartX As Short
	Public RandX As Short
	''' <summary>
	''' KeyPressedOnFrm holds a pending key code (0 for none), and AlreadyOutputted holds the last
	''' code OBRIVOBefehlKeyPressed returned; that function reads and resets both.
	''' </summary>
	Public KeyPressedOnFrm As Short
	Public AlreadyOutputted As Short
#End Region

#Region "*** ASCII Steuerzeichencodes ***"
	''' <summary>
	''' Handshake bytes of the serial protocol. The hardware functions below expect SYN after the
	''' command byte, ACK after the parameters and ENQ as the last byte of a reply, and they send
	''' ACK themselves before reading the result.
	''' </summary>
	Public Const ENQ As Short = &H5			 '	 Enquire
	Public Const ACK As Short = &H6			 '	 Positivbestätigung
	Public Const XON As Short = &H11		 '	 X on = Start
	Public Const NAK As Short = &H15		 '	 Negativbestätigung
	Public Const SYN As Short = &H16		 '	 Synchronmeldung
	Public Const CAN As Short = &H18		 '	 Abbruch
	Public Const ESC As Short = &H1B		 '	 Escape
#End Region

#Region "*** OBRIVO-Befehlscodes ***"
	''' <summary>
	''' Command byte values; the timer and edge-count functions below send the literals 169 to 172
	''' rather than named constants.
	''' </summary>
	Public Const ReceiveAIN As Short = 160
	Public Const ReceiveDIN As Short = 161
	Public Const SendAOUT As Short = 162
	Public Const SendDOUT As Short = 163
	Public Const SendDOUTH As Short = 164
	Public Const SendDOUTL As Short = 165
	Public Const ReceiveDOUT As Short = 166
	Public Const SendEnable As Short = 167
	Public Const ReceiveEnable As Short = 168
	Public Const GetVersion As Short = 223
	Public Const MoveLine As Short = 224
	Public Const MoveCircle As Short = 225
	Public Const MoveStepX As Short = 226
	Public Const MoveStepY As Short = 227
	Public Const MoveStop As Short = 228
	Public Const MoveHomeX As Short = 229
	Public Const MoveHomeY As Short = 230
	Public Const MoveSendKoord As Short = 231
	Public Const MoveSendLimit As Short = 232
	Public Const MoveSendRamp As Short = 233
	Public Const ObrivoSendKoord As Short = 32
	Public Const LineSubCodeX As Short = 9
	Public Const LineSubCodeY As Short = 12

	''' <summary>
	''' Highest index of Befehle that GetBefCode and ZeileZerlegen search, so Befehle needs at least
	''' 23 entries (0 to 22).
	''' </summary>
	Public Const MaxBefehl As Short = 22
	Public Const CodeSchalteAusgang As Short = 0
	Public Const CodeSchalteAusgaenge As Short = 1
	Public Const CodeWarteEingang As Short = 2
	Public Const CodeWarteEingaenge As Short = 3
	Public Const CodePause As Short = 4
	Public Const CodeSpringeZu As Short = 5
	Public Const CodeSetzeAnalogAus As Short = 6
	Public Const CodeXHome As Short = 7
	Public Const CodeYHome As Short = 8
	Public Const CodeGerade As Short = 9
	Public Const CodeWiederholeVon As Short = 10
	Public Const CodeWiederholeBisVon As Short = 11
	Public Const CodeWiederholeBis As Short = 12
	Public Const CodeWiederHole As Short = 13
	Public Const CodeWiederholeSolange As Short = 14
	Public Const CodeWiederholeEndlos As Short = 15
	Public Const CodeSMot As Short = 16
	Public Const CodeSMotDrehen As Short = 17
	Public Const CodeSMotGerade As Short = 18
	Public Const CodeSMotKreis As Short = 19
	Public Const CodeWennEingang As Short = 20
	Public Const CodeWennEingaenge As Short = 21
	Public Const CodeSonst As Short = 22
	Public Const CodeWeiter As Short = 23
	Public Const CodeWiederholeSolangeEingaenge As Short = 24
	Public Const CodeWiederholeBisEingaenge As Short = 25
	Public Const CodeNOP As Short = 32767
#End Region

#Region "*** Öffentliche Variablen ***"
	Public HandActive As Boolean
	Public ObrivoBusy As Boolean
	Public ComPortOK As Boolean
	Public ProgramIsRunning As Boolean
	Public Operation() As String
	Public Original As String
	Public CrLf As String	 '  CarriageReturnBefehl
	Public InitObrivoComPort As String	 '  COM-Port, über den die Obrivo-Elektronik Daten empfängt/sendet
	Public ObrivoComPort As String	 '  COM-Port, über den die Obrivo-Elektronik Daten empfängt/sendet
	Public OnlineModus As Short	 '  1 = mit, 0 = ohne Hardware-Anbindung
	Public InitOnlineModus As Short	 '  1 = mit, 0 = ohne Hardware-Anbindung
	''' <summary>
	''' Bit set of open dialogs. SetRunMode closes frmAnaIn for bit 1, frmAnaOut for 2 and frmDigiIn
	''' for 4, and so on up to frmDebug for &amp;H400.
	''' </summary>
	Public OpenWindows As Integer

	''' <summary>
	''' Values of OnlineModus: -1 with the controller attached, 0 without.
	''' </summary>
	Public Enum ModeType As Short
		OFFLINEMODUS = 0
		ONLINEMODUS = -1
	End Enum

	''' <summary>
	''' OpenWindows bit of the programming help (frmBefehlTool), set while it is shown. While it is set, a pin click on the
	''' panel does not switch the output.
	''' </summary>
	Public Enum ProParam
		ProgrammierFenster = &H800
	End Enum

	''' <summary>
	''' Index of "DIGITALAUSGANG " in Befehle, the command a pin click sends.
	''' </summary>
	Public Const TOR As Short = 0
	Public ChangeFlag As Boolean
	''' <summary>
	''' LastActiveChildWindow is the highest window number LoadFile has handed out; TeachIn,
	''' TeachInOnPos and ProgrammierFenster treat 0 as "no editor open". ActiveChildWindow is the
	''' number of the current editor, used as the index into ChildEditor and ChildEditInfo.
	''' </summary>
	Public LastActiveChildWindow As Short
	Public ActiveChildWindow As Short
	Public SaveAllWindows As Boolean
	''' <summary>
	''' CloseAllFiles resets this to 0 before each child closes. A value of True (-1) after a Close
	''' stops it from closing the rest.
	''' </summary>
	Public CancelUnload As Short

	''' <summary>
	''' Grown by ReDim Preserve in LoadFile, with the new window stored at index
	''' LastActiveChildWindow.
	''' </summary>
	Public ChildEditor() As frmEdit 	'  Ein Editorfenster
	Public ChildEditInfo() As EditInfoType	 '  Edit-Zusatzinformationen

	Public FormIndex As Short
	Public FormTest() As System.Windows.Forms.Form
#End Region

#Region "*** Intern ***"	 '  muss mit DefineVorgabeBefehle() bearbeitet werden
	Public OBRIVOBefehlsVorgabe() As OBRIVOBefehlVorgabeTyp

#End Region

#Region "*** Display und Bearbeitungsvariablen ***"
	Public HintergrundFarbe As System.Drawing.Color 		 '  Hintergrundfarbe
	Public PinFarbe As System.Drawing.Color 		 '  PinFarbe
	Public ZeichenFarbe As System.Drawing.Color 		 '  Zeichenfarbe
	Public KeyWordColor As System.Drawing.Color		 '  Schlüsselwörter
	Public CommentColor As System.Drawing.Color		 '  Kommentarfarbe

	Public InitHintergrundFarbe As System.Drawing.Color 		 '  Hintergrundfarbe
	Public InitPinFarbe As System.Drawing.Color 		 '  PinFarbe
	Public InitZeichenFarbe As System.Drawing.Color 		 '  Zeichenfarbe
	Public InitKeyWordColor As System.Drawing.Color		 '  Initialisierungswert für Schlüsselwort-Farbe
	Public InitCommentColor As System.Drawing.Color		 '  Initialisierungswert für Kommentarfarbe

	Public IdentifierCase As Short		 '  0 = sonstige Behandlung, 1 = Druckschrift, 2 = Kleinschrift
	Public InitIdentifierCase As Short 	 '  0 = sonstige Behandlung, 1 = Druckschrift, 2 = Kleinschrift
	Public TabStepWidth As Integer 	 '  Tabulator-Schrittweite
	Public InitTabStepWidth As Integer		 '  Initialisierungswert für Tabulator-Schrittweite
	Public UseAutoIndent As Short		 '  Automatischer Indent bei neuen Zeilen (negativ = True)
	Public InitUseAutoIndent As Short		 '  Initialisierungswert für automatischen Indent

	Public Header As Boolean		 '  Seite mit Kopfzeile
	Public InitHeader As Boolean		 '  Initialisierungswert für Kopfzeile
	Public Footer As Boolean		 '  Seite mit Fußzeile
	Public InitFooter As Boolean		 '  Initialisierungswert für Fußzeile
	Public Author As String		 '  Autor des Programms
	Public InitAuthor As String		 '  Initialisierungswert für den Programmautor

#End Region

	Public HeAnaIn As Short
	Public WiAnaIn As Short
	Public HeFrame1AnaIn As Short
	Public WiFrame1AnaIn As Short
	Public ToFrame2AnaIn As Short
	Public HeFrame2AnaIn As Short
	Public WiFrame2AnaIn As Short

	''' <summary>
	''' Six panels stacked down picInterface. DrawPoint, DrawText and SchaltungZeichnen add a
	''' panel's offset to every y value, and Schaltung draws a dividing line at the next panel's
	''' offset.
	''' </summary>
	Public Const YOffsetPic1 As Short = 0 'Digital-Input
	Public Const YOffsetPic2 As Short = 144 'Analog-Input
	Public Const YOffsetPic3 As Short = 192 'Digital-Output
	Public Const YOffsetPic4 As Short = 336 'Analog-Output
	Public Const YOffsetPic5 As Short = 384 'nicht belegt
	Public Const YOffsetPic6 As Short = 432 'Sonder-Funktionen


	Public Const StartY As Short = 10 'y-Koordinate des ersten Rechtecks, in pel
	Public Const DistX As Short = 16 'Breite des Rechtecks, in pel
	Public Const DistY As Short = 8 'Höhe des Rechtecks, in pel
	Public Const AbstY As Short = 16 'Abstand der Rechtecke, in pel
	''' <summary>
	''' Radius1 is the outline circle drawn by SchaltungZeichnen. DrawPoint fills a 6-pixel dot
	''' (Radius1 + 1) starting Radius2 left of and above the centre, so the dot sits inside the
	''' outline.
	''' </summary>
	Public Const Radius1 As Short = 5 'Groesse der Pin-Markierung, in pel
	Public Const Radius2 As Short = 3 'Groesse der Pin-Markierung, in pel
	Public Const Radius3 As Short = 1 'Groesse der Pin-Markierung, in pel
	Public Const Dicke1 As Short = 1 'Groesse der Pin-Markierung, in pel
	Public Const Dicke2 As Short = 1 'Groesse der Pin-Markierung, in pel
	Public Const Dicke3 As Short = 1 'Groesse der Pin-Markierung, in pel
	Public Const StartTextX As Short = 5 'x-Koordinate des ersten Textes, in pel
	Public Const StartTextY As Short = 5 'y-Koordinate des ersten Textes, in pel
	Public Const DistTextX As Short = 50 'x-Abstand der Texte, in pel
	Public Const DistTextY As Short = 8 'y-Abstand der Texte, in pel
	Public Const AbstTextY As Short = 16 'y-Abstand zwischen den Zeilen, in pel
	Public Const ObrivoAus As String = "obrivo führt im Moment keinen Befehl aus"
	Public Const ObrivoEin As String = "obrivo führt Befehl aus"

	Public DOUTPin(15) As Short
	Public DINPin(15) As Short
	Public DINConfig As Short
	Public SM1Pos As Integer
	Public SM2Pos As Integer
	''' <summary>
	''' Output and input states as bytes: the Low byte holds pins 1 to 8 and the High byte pins 9 to
	''' 16. ShowDOUT and ShowDIN copy them bit by bit into PinDA and PinDE.
	''' </summary>
	Public DOUTHigh As Short
	Public DOUTLow As Short
	Public DINHigh As Short
	Public DINLow As Short
	Public IgnoreDINMask As Short
	Public IgnoreDOUTMask As Short
	Public Befehle() As BefehlsTyp
	Public ObrivoVersion As Short
	Public PageNumber As Short = 0
	''' <summary>
	''' Most recently used files, newest first, in nine slots. ChangeRecentFiles moves an entry to
	''' the top, and LoadIniFile fills every slot, using "Kein Eintrag" for empty ones.
	''' </summary>
	Public RecentFiles(8) As String
	''' <summary>
	''' Pin labels drawn by TextZeichnen; DrawText pads or cuts each element to 8 characters in
	''' place.
	''' </summary>
	Public DigitalAus(15) As String
	Public AnalogAus(3) As String
	Public DigitalEin(15) As String
	Public AnalogEin(3) As String
	Public SonderFunk(5) As String
	''' <summary>
	''' Dot states drawn by PinsZeichnen: True paints PinFarbe and False paints the background
	''' colour. PinSO entries 0 to 3 go to panel 5 and entries 4 and 5 to panel 6.
	''' </summary>
	Public PinDA(15) As Boolean 'False=Aus; True=Ein
	Public PinAA(3) As Boolean 'False=Aus; True=Ein
	Public PinDE(15) As Boolean 'False=Aus; True=Ein
	Public PinAE(3) As Boolean 'False=Aus; True=Ein
	Public PinSO(5) As Boolean 'False=Aus; True=Ein
	Public HeText1AnaIn(7) As Short
	Public WiText1AnaIn(7) As Short
	Public LeText1AnaIn(7) As Short
	Public ToText1AnaIn(7) As Short
	Public FoText1AnaIn(7) As Short
	Public HeCommand1AnaIn(2) As Short
	Public WiCommand1AnaIn(2) As Short
	Public LeCommand1AnaIn(2) As Short
	Public ToCommand1AnaIn(2) As Short

	''' <summary>
	''' Serial link used by every hardware call; the timer functions only talk to it when
	''' OnlineModus is -1 and InitObrivo2 is True.
	''' </summary>
	Public ObrivoCommunication As AbstraktKommunikation

	''' <summary>
	''' Shows the programming help when Sichtbar is 1 or 2 and hides it for any other value. Its
	''' Command1 button is enabled only once an editor window exists (LastActiveChildWindow above
	''' 0). Because mdiObrivoMain owns the form, it stays in front of the main window.
	''' </summary>
	Public Sub ProgrammierFenster(ByRef Sichtbar As Short)
		If Sichtbar = 1 Or Sichtbar = 2 Then
			frmBefehlTool.Owner = mdiObrivoMain
			frmBefehlTool.Show()
			If LastActiveChildWindow > 0 Then
				frmBefehlTool.Command1.Enabled = True
			Else
				frmBefehlTool.Command1.Enabled = False
			End If
		Else
			frmBefehlTool.Visible = False
		End If
	End Sub


	''' <summary>
	''' Sets one bit of a byte in place. Math.Pow gives 2 to the power BitNr0to7, which must be 0 to
	''' 7 so the result still fits in a Byte; for example, Wert &amp;H01 with bit 3 gives &amp;H09.
	''' </summary>
	Private Sub SetBit(ByRef Wert As Byte, ByVal BitNr0to7 As Byte)
		Wert = Wert Or Math.Pow(2, BitNr0to7)
	End Sub

	''' <summary>
	''' Clears one bit by inverting, setting the bit and inverting back, which leaves every other
	''' bit as it was. Example with &amp;H0D and bit 2: Not gives &amp;HF2, Or &amp;H04 gives
	''' &amp;HF6, and Not gives &amp;H09.
	''' </summary>
	Private Sub ClrBit(ByRef Wert As Byte, ByVal BitNr0to7 As Byte)
		Wert = Not Wert
		Wert = Wert Or Math.Pow(2, BitNr0to7)
		Wert = Not Wert
	End Sub


	''' <summary>
	''' Returns a random Double between the two limits. Both limits are ByRef, so reversed limits
	''' are swapped in the caller's variables too. Randomize reseeds from the timer on each call,
	''' and because Rnd lies in [0, 1) the result runs from StartWertDbl up to, but not reaching,
	''' EndWertDbl. For example, 2 and 4 with Rnd 0.5 give 3. ErrorCode is not touched.
	''' </summary>
	Public Function OBRIVOBefehlRandomDecimal(ByRef StartWertDbl As Double, ByRef EndWertDbl As Double, ByRef ErrorCode As Short) As Double
		Dim BufferWertDbl As Double
		System.Windows.Forms.Application.DoEvents()

		If StartWertDbl > EndWertDbl Then
			BufferWertDbl = StartWertDbl
			StartWertDbl = EndWertDbl
			EndWertDbl = BufferWertDbl
		End If
		VBMath.Randomize()
		OBRIVOBefehlRandomDecimal = ((EndWertDbl - StartWertDbl) * VBMath.Rnd()) + StartWertDbl

		' Clamps a result outside the range onto the nearer limit: x - (x - End) equals End, and x
		' + (Start - x) equals Start.
		If OBRIVOBefehlRandomDecimal > EndWertDbl Then
			OBRIVOBefehlRandomDecimal = OBRIVOBefehlRandomDecimal - (OBRIVOBefehlRandomDecimal - EndWertDbl)
		ElseIf OBRIVOBefehlRandomDecimal < StartWertDbl Then 
			OBRIVOBefehlRandomDecimal = OBRIVOBefehlRandomDecimal + (StartWertDbl - OBRIVOBefehlRandomDecimal)
		End If


	End Function

	''' <summary>
	''' Integer counterpart of OBRIVOBefehlRandomDecimal with both limits included; reversed limits
	''' are likewise swapped in the caller's variables.
	''' </summary>
	Public Function OBRIVOBefehlRandomInteger(ByRef StartWertLng As Integer, ByRef EndWertLng As Integer, ByRef ErrorCode As Short) As Integer
		Dim BufferWertLng As Integer
		System.Windows.Forms.Application.DoEvents()

		If StartWertLng > EndWertLng Then
			BufferWertLng = StartWertLng
			StartWertLng = EndWertLng
			EndWertLng = BufferWertLng
		End If
		VBMath.Randomize()
		' Int cuts off the fraction, so each value of the range is equally likely. Example for
		' 1..6: Rnd 0.95 gives Int(6 * 0.95) + 1 = 6.
		OBRIVOBefehlRandomInteger = CInt(Int(((EndWertLng - StartWertLng) + 1) * VBMath.Rnd()) + StartWertLng)

		' Moves a result one step outside the range back onto the limit.
		If OBRIVOBefehlRandomInteger > EndWertLng Then
			OBRIVOBefehlRandomInteger = OBRIVOBefehlRandomInteger - 1
		ElseIf OBRIVOBefehlRandomInteger < StartWertLng Then 
			OBRIVOBefehlRandomInteger = OBRIVOBefehlRandomInteger + 1
		End If
	End Function

	''' <summary>
	''' Asks the hardware for a 24-bit reading with command byte 169. StartDIn (1 to 8) sets the bit
	''' of the first pin byte and EndDIn (9 to 16) the bit of the second, so each bit index stays
	''' within 0 to 7. Example: StartDIn 3 and EndDIn 10 send &amp;H04 and &amp;H02 as bytes 3 and 4
	''' and repeat them as bytes 5 and 6. The result is 0 when offline, when the link is not
	''' initialised, or when any handshake step fails.
	''' </summary>
	Public Function OBRIVOBefehlDInTimer(ByRef StartDIn As Integer, ByRef EndDIn As Integer, ByRef ErrorCode As Short) As Integer
		Dim AOUTPin As Byte
		Dim AOUTNext As Byte
		Dim DINPin As Byte
		Dim DINNext As Byte
		Dim Param(2) As Byte
		Dim WaitVariable As Short
		System.Windows.Forms.Application.DoEvents()

		AOUTNext = 0

		'Subroutinen-Code
		AOUTPin = 0

		'Pin-Configurations vornehmen 
		'intern von 0 bis 15 durchzählen
		SetBit(AOUTPin, CByte(StartDIn - 1))

		'max. Nummer ist DIN
		'Code Nummern für High globale Var.
		SetBit(AOUTNext, CByte(EndDIn - 9))
		DINPin = AOUTPin
		DINNext = AOUTNext

		'********************************************
		'Aufruf der Subroutine in der Obrivo Hardware
		'********************************************
		'Verarbeitungszeit solange warten bis Obrivo antwortet
		'Daten zurückgeben

		OBRIVOBefehlDInTimer = 0
		' 0 is the result for every early exit. After a read error ErrorCode keeps the value
		' WaitByte gave it, while a wrong handshake byte leaves it at 0.
		ErrorCode = 0

		' OnlineModus = True compares the Short with -1, the ONLINEMODUS value. LoadIniFile turns
		' any nonzero ini value into -1 so that this test can match.
		If OnlineModus = True And ObrivoCommunication.InitObrivo2 = True Then
			' Handshake order: command byte, SYN back, four parameter bytes, ACK back, a response
			' of 2, ACK sent, then three data bytes and a closing ENQ. Every failed wait jumps to
			' UScheiss.
			ObrivoCommunication.SendByte(169) '1.Byte: OBRIVO Code
			'Zu übertragende Parameter Senden

			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode) '2.Byte: Synchronmeldung
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> SYN Then GoTo UScheiss
			ObrivoCommunication.SendByte(AOUTPin)	 ' 3. Byte: Pin Configuration (1 to 8 / 1 to 8) Digital Out
			ObrivoCommunication.SendByte(AOUTNext) '4. Byte: Pin Configuration (9-16) Digital Out
			ObrivoCommunication.SendByte(DINPin) ' 5. Byte: Pin Configuration (1 to 16) Digital In
			ObrivoCommunication.SendByte(DINNext) '6. Byte: Pin Configuration (9-....) Digital In
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode) ' 7. Byte: Acknowledge
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> ACK Then
				GoTo UScheiss
			End If
			ObrivoCommunication.WaitResponse(WaitVariable) ' 8. Byte: Antwort
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> 2 Then GoTo UScheiss
			ObrivoCommunication.SendByte(ACK) ' 9. Byte: Acknowledge
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 10. Byte: High
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(0) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 11. Byte: Mid
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(1) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 12. Byte: Low
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(2) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 13. Byte: Termination Enquire
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> ENQ Then GoTo UScheiss
			' Joins the high, mid and low bytes into one number: bytes 1, 2 and 3 give 1 * 65536 +
			' 2 * 256 + 3 = 66051.
			OBRIVOBefehlDInTimer = (Param(0) * &H10000) 'Umrechnung von Obrivo in PC-Sprache
			OBRIVOBefehlDInTimer = OBRIVOBefehlDInTimer + (Param(1) * &H100)
			OBRIVOBefehlDInTimer = OBRIVOBefehlDInTimer + (Param(2))
			Exit Function 'BEENDE Subroutine UScheiss
UScheiss:
		End If


	End Function

	''' <summary>
	''' Requests a 24-bit reading with command byte 170 for one input, EingangDIn 1 to 8. The
	''' input's bit goes into both output bytes. With HiAktiv it is also sent as byte 5 and byte 6
	''' is cleared; otherwise byte 5 is cleared and byte 6 holds it. Example: input 2 with HiAktiv
	''' True sends &amp;H02, &amp;H02, &amp;H02, &amp;H00. Reply handling and the 0 result on
	''' failure match OBRIVOBefehlDInTimer.
	''' </summary>
	Public Function OBRIVOBefehlDInGatedTimer(ByRef EingangDIn As Integer, ByRef HiAktiv As Boolean, ByRef ErrorCode As Short) As Integer
		Dim AOUTPin As Byte
		Dim AOUTNext As Byte
		Dim DINPin As Byte
		Dim DINNext As Byte
		Dim Param(2) As Byte
		Dim WaitVariable As Short
		System.Windows.Forms.Application.DoEvents()

		AOUTPin = 0

		'Pin-Configurations vornehmen 
		'intern von 0 bis 15 durchzählen
		SetBit(AOUTPin, CByte(EingangDIn - 1))

		AOUTNext = AOUTPin

		If HiAktiv = True Then
			DINPin = AOUTPin
			DINNext = AOUTPin
			ClrBit(DINNext, CByte(EingangDIn - 1))
		Else
			DINPin = AOUTPin
			ClrBit(DINPin, CByte(EingangDIn - 1))
			DINNext = AOUTPin
		End If

		'********************************************
		'Aufruf der Subroutine in der Obrivo Hardware
		'********************************************
		'Verarbeitungszeit solange warten bis Obrivo antwortet
		'Daten zurückgeben

		OBRIVOBefehlDInGatedTimer = 0
		ErrorCode = 0

		' Same handshake as OBRIVOBefehlDInTimer; only the command byte differs.
		If OnlineModus = True And ObrivoCommunication.InitObrivo2 = True Then
			ObrivoCommunication.SendByte(170) '1.Byte: OBRIVO Code
			'Zu übertragende Parameter Senden

			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode) '2.Byte: Synchronmeldung
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> SYN Then GoTo UScheiss
			ObrivoCommunication.SendByte(AOUTPin)	 ' 3. Byte: Pin Configuration (1 to 8 / 1 to 8) Digital Out
			ObrivoCommunication.SendByte(AOUTNext) '4. Byte: Pin Configuration (9-16) Digital Out
			ObrivoCommunication.SendByte(DINPin) ' 5. Byte: Pin Configuration (1 to 16) Digital In
			ObrivoCommunication.SendByte(DINNext) '6. Byte: Pin Configuration (9-....) Digital In
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode) ' 7. Byte: Acknowledge
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> ACK Then GoTo UScheiss
			ObrivoCommunication.WaitResponse(WaitVariable) ' 8. Byte: Antwort
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> 2 Then GoTo UScheiss
			ObrivoCommunication.SendByte(ACK) ' 9. Byte: Acknowledge
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 10. Byte: High
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(0) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 11. Byte: Mid
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(1) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 12. Byte: Low
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(2) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 13. Byte: Termination Enquire
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> ENQ Then GoTo UScheiss
			OBRIVOBefehlDInGatedTimer = (Param(0) * &H10000) 'Umrechnung von Obrivo in PC-Sprache
			OBRIVOBefehlDInGatedTimer = OBRIVOBefehlDInGatedTimer + (Param(1) * &H100)
			OBRIVOBefehlDInGatedTimer = OBRIVOBefehlDInGatedTimer + (Param(2))
			Exit Function 'BEENDE Subroutine UScheiss

UScheiss:
		End If


	End Function

	''' <summary>
	''' Builds the same pin bytes as OBRIVOBefehlDInGatedTimer and sends command 171 instead of 170.
	''' </summary>
	Public Function OBRIVOBefehlDInPeriodDuration(ByRef EingangDIn As Integer, ByRef HiAktiv As Boolean, ByRef ErrorCode As Short) As Integer
		Dim AOUTPin As Byte
		Dim AOUTNext As Byte
		Dim DINPin As Byte
		Dim DINNext As Byte
		Dim Param(2) As Byte
		Dim WaitVariable As Short
		System.Windows.Forms.Application.DoEvents()
		AOUTPin = 0

		'Pin-Configurations vornehmen 
		'intern von 0 bis 15 durchzählen
		SetBit(AOUTPin, CByte(EingangDIn - 1))

		AOUTNext = AOUTPin

		If HiAktiv = True Then
			DINPin = AOUTPin
			DINNext = AOUTPin
			ClrBit(DINNext, CByte(EingangDIn - 1))
		Else
			DINPin = AOUTPin
			ClrBit(DINPin, CByte(EingangDIn - 1))
			DINNext = AOUTPin
		End If

		'********************************************
		'Aufruf der Subroutine in der Obrivo Hardware
		'********************************************
		'Verarbeitungszeit solange warten bis Obrivo antwortet
		'Daten zurückgeben

		OBRIVOBefehlDInPeriodDuration = 0
		ErrorCode = 0

		If OnlineModus = True And ObrivoCommunication.InitObrivo2 = True Then
			ObrivoCommunication.SendByte(171) '1.Byte: OBRIVO Code
			'Zu übertragende Parameter Senden

			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode) '2.Byte: Synchronmeldung
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> SYN Then GoTo UScheiss
			ObrivoCommunication.SendByte(AOUTPin)	 ' 3. Byte: Pin Configuration (1 to 8 / 1 to 8) Digital Out
			ObrivoCommunication.SendByte(AOUTNext) '4. Byte: Pin Configuration (9-16) Digital Out
			ObrivoCommunication.SendByte(DINPin) ' 5. Byte: Pin Configuration (1 to 16) Digital In
			ObrivoCommunication.SendByte(DINNext) '6. Byte: Pin Configuration (9-....) Digital In
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode) ' 7. Byte: Acknowledge
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> ACK Then GoTo UScheiss
			ObrivoCommunication.WaitResponse(WaitVariable) ' 8. Byte: Antwort
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> 2 Then GoTo UScheiss
			ObrivoCommunication.SendByte(ACK) ' 9. Byte: Acknowledge
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 10. Byte: High
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(0) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 11. Byte: Mid
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(1) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 12. Byte: Low
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(2) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 13. Byte: Termination Enquire
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> ENQ Then GoTo UScheiss
			OBRIVOBefehlDInPeriodDuration = (Param(0) * &H10000) 'Umrechnung von Obrivo in PC-Sprache
			OBRIVOBefehlDInPeriodDuration = OBRIVOBefehlDInPeriodDuration + (Param(1) * &H100)
			OBRIVOBefehlDInPeriodDuration = OBRIVOBefehlDInPeriodDuration + (Param(2))
			Exit Function 'BEENDE Subroutine UScheiss

UScheiss:
		End If


	End Function

	''' <summary>
	''' StartEingangDIn must be 1..8. PinConfig starts at 0 like every local, so it holds only that one
	''' bit. Example for input 3: PinConfig and DINPin are &amp;H04, DINNext is &amp;H00, and byte 4 is
	''' 1 for HiAktiv and 0 otherwise.
	''' </summary>
	Public Function OBRIVOBefehlCountEdges(ByRef StartEingangDIn As Integer, ByRef HiAktiv As Boolean, ByRef ErrorCode As Short) As Integer
		Dim PinConfig As Byte
		Dim BitState As Byte
		Dim DINPin As Byte
		Dim DINNext As Byte
		Dim Param(2) As Byte
		Dim WaitVariable As Short
		System.Windows.Forms.Application.DoEvents()


		' Byte 4 carries the edge choice as 1 or 0, where the timer functions send a second pin
		' byte.
		If HiAktiv = True Then
			BitState = 1
		Else
			BitState = 0
		End If

		'Pin-Configurations vornehmen 
		'intern von 0 bis 15 durchzählen

		SetBit(PinConfig, CByte(StartEingangDIn - 1))

		DINPin = PinConfig
		DINNext = PinConfig
		ClrBit(DINNext, CByte(StartEingangDIn - 1))

		'********************************************
		'Aufruf der Subroutine in der Obrivo Hardware
		'********************************************
		'Verarbeitungszeit solange warten bis Obrivo antwortet
		'Daten zurückgeben

		OBRIVOBefehlCountEdges = 0
		ErrorCode = 0

		If OnlineModus = True And ObrivoCommunication.InitObrivo2 = True Then
			ObrivoCommunication.SendByte(172) '1.Byte: OBRIVO Code
			'Zu übertragende Parameter Senden

			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode) '2.Byte: Synchronmeldung
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> SYN Then GoTo UScheiss
			ObrivoCommunication.SendByte(PinConfig)	 ' 3. Byte: Pin Configuration
			ObrivoCommunication.SendByte(BitState) '4. Byte: Flanke (1 = High aktiv)
			ObrivoCommunication.SendByte(DINPin) ' 5. Byte: Pin Configuration (1 to 16) Digital In
			ObrivoCommunication.SendByte(DINNext) '6. Byte: Pin Configuration (9-....) Digital In
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode) ' 7. Byte: Acknowledge
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> ACK Then GoTo UScheiss
			ObrivoCommunication.WaitResponse(WaitVariable) ' 8. Byte: Antwort
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> 2 Then GoTo UScheiss
			ObrivoCommunication.SendByte(ACK) ' 9. Byte: Acknowledge
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 10. Byte: High
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(0) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 11. Byte: Mid
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(1) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 12. Byte: Low
			If ErrorCode <> 0 Then GoTo UScheiss
			Param(2) = WaitVariable
			ObrivoCommunication.WaitByte(WaitVariable, ErrorCode)	 ' 13. Byte: Termination Enquire
			If ErrorCode <> 0 Then GoTo UScheiss
			If WaitVariable <> ENQ Then GoTo UScheiss
			OBRIVOBefehlCountEdges = (Param(0) * &H10000) 'Umrechnung von Obrivo in PC-Sprache
			OBRIVOBefehlCountEdges = OBRIVOBefehlCountEdges + (Param(1) * &H100)
			OBRIVOBefehlCountEdges = OBRIVOBefehlCountEdges + (Param(2))
			Exit Function 'BEENDE Subroutine UScheiss

UScheiss:

		End If


	End Function
	''' <summary>
	''' The clock functions let pending window messages run, then return one field of the PC's local
	''' time. For 14:05:09, OBRIVOBefehlGetSecond returns 9 and OBRIVOBefehlGetHour returns 14.
	''' </summary>
	Public Function OBRIVOBefehlGetSecond() As Short
		System.Windows.Forms.Application.DoEvents()
		OBRIVOBefehlGetSecond = CShort(Second(Now))
	End Function

	Public Function OBRIVOBefehlGetMinute() As Short
		System.Windows.Forms.Application.DoEvents()
		OBRIVOBefehlGetMinute = CShort(Minute(Now))
	End Function

	Public Function OBRIVOBefehlGetHour() As Short
		System.Windows.Forms.Application.DoEvents()
		OBRIVOBefehlGetHour = CShort(Hour(Now))
	End Function

	Public Function OBRIVOBefehlGetDay() As Short
		System.Windows.Forms.Application.DoEvents()
		OBRIVOBefehlGetDay = CShort(Microsoft.VisualBasic.Day(Now))
	End Function

	''' <summary>
	''' Opens a frmWindow and returns its index in FormTest, which serves as the handle for
	''' OBRIVOBefehlChangeWindow. FormIndex always points to the next free slot.
	''' </summary>
	Public Function OBRIVOBefehlCreateWindow(ByRef PosX As Integer, ByRef PosY As Integer, ByRef Width As Integer, ByRef Height As Integer, ByRef Header As Object, ByRef Fontsize As Short, ByRef Value As Object, ByRef ErrorCode As Short) As Short
		System.Windows.Forms.Application.DoEvents()
		' ReDim Preserve grows FormTest to exactly FormIndex + 1 slots and keeps the earlier
		' windows.
		ReDim Preserve FormTest(FormIndex)
		FormTest(FormIndex) = New frmWindow
		FormTest(FormIndex).Left = PosX
		FormTest(FormIndex).Top = PosY
		FormTest(FormIndex).Width = Width
		FormTest(FormIndex).Height = Height
		DirectCast(FormTest(FormIndex), frmWindow).Text1.Left = 0
		DirectCast(FormTest(FormIndex), frmWindow).Text1.Top = 0
		DirectCast(FormTest(FormIndex), frmWindow).Text1.Width = FormTest(FormIndex).ClientRectangle.Width
		' Text1 fills the client area except a 40-pixel strip at the bottom, where FontButton sits
		' just below the text box.
		DirectCast(FormTest(FormIndex), frmWindow).Text1.Height = FormTest(FormIndex).ClientRectangle.Height - 40
		DirectCast(FormTest(FormIndex), frmWindow).FontButton.Left = 0
		DirectCast(FormTest(FormIndex), frmWindow).FontButton.Top = DirectCast(FormTest(FormIndex), frmWindow).Text1.Height
		FormTest(FormIndex).Text = CStr(Header)

		' Fontsize is in points, the default unit of this Font constructor.
		DirectCast(FormTest(FormIndex), frmWindow).Text1.Font = New Font("Courier New", Fontsize)
		DirectCast(FormTest(FormIndex), frmWindow).Text1.Text = CStr(Value)
		FormTest(FormIndex).Show()
		OBRIVOBefehlCreateWindow = FormIndex
		FormIndex = FormIndex + 1

	End Function

	''' <summary>
	''' A value of -1 in any parameter leaves that property unchanged. Handle is the number returned
	''' by OBRIVOBefehlCreateWindow.
	''' </summary>
	Public Sub OBRIVOBefehlChangeWindow(ByRef Handle As Short, ByRef Visible As Short, ByRef PosX As Integer, ByRef PosY As Integer, ByRef Width As Integer, ByRef Height As Integer, ByRef Header As Object, ByRef Fontsize As Short, ByVal Value As Object, ByRef ErrorCode As Short)
		' On Error Resume Next makes a failing step, such as a value that cannot be converted,
		' skip only that step.
		On Error Resume Next
		System.Windows.Forms.Application.DoEvents()
		If Handle <= FormIndex And Handle >= 0 Then
			If PosX <> -1 Then
				FormTest(Handle).Left = PosX
			End If
			If PosY <> -1 Then
				FormTest(Handle).Top = PosY
			End If
			If Width <> -1 Then
				FormTest(Handle).Width = Width
			End If
			If Height <> -1 Then
				FormTest(Handle).Height = Height
			End If
			' The text box and button are laid out again on every call, with the same 40-pixel
			' strip as OBRIVOBefehlCreateWindow, so they follow a new window size.
			DirectCast(FormTest(Handle), frmWindow).Text1.Left = 0
			DirectCast(FormTest(Handle), frmWindow).Text1.Top = 0
			DirectCast(FormTest(Handle), frmWindow).Text1.Width = FormTest(Handle).ClientRectangle.Width
			DirectCast(FormTest(Handle), frmWindow).Text1.Height = FormTest(Handle).ClientRectangle.Height - 40
			DirectCast(FormTest(Handle), frmWindow).FontButton.Left = 0
			DirectCast(FormTest(Handle), frmWindow).FontButton.Top = DirectCast(FormTest(Handle), frmWindow).Text1.Height
			If Header <> -1 Then
				FormTest(Handle).Text = CStr(Header)
			End If
			' Comparing a text Header or Value with -1 raises error 13 (type mismatch); these
			' lines clear that error number.
			If Err().Number = 13 Then Err().Clear()

			If Fontsize <> -1 Then
				DirectCast(FormTest(Handle), frmWindow).Text1.Font = New System.Drawing.Font("Courier New", Fontsize)
			End If
			If Value <> -1 Then
				DirectCast(FormTest(Handle), frmWindow).Text1.Text = CStr(Value)
			End If
			If Err().Number = 13 Then Err().Clear()

			' Visible is a Short converted to Boolean: 0 hides the window and any other value
			' except -1 shows it, so pass 1 to show.
			If Visible <> -1 Then
				FormTest(Handle).Visible = Visible
			End If
		End If
	End Sub

	''' <summary>
	''' Val reads the leading number of the text and ignores the rest: "12.5 mm" gives 12.5, and
	''' text with no leading number gives 0.
	''' </summary>
	Public Function OBRIVOBefehlValString(ByRef StringWert As String, ByRef ErrorCode As Short) As Object
		OBRIVOBefehlValString = Val(StringWert)
	End Function

	''' <summary>
	''' CDbl fails for text that is not a number, and a negative value gives NaN.
	''' </summary>
	Public Function OBRIVOBefehlSqr(ByRef Wert As Object, ByRef ErrorCode As Short) As Object
		OBRIVOBefehlSqr = Math.Sqrt(CDbl(Wert))
	End Function

	''' <summary>
	''' Append mode creates the file when it is missing. PrintLine adds a line break after the
	''' value, and LockRead stops others from reading while the file is open.
	''' </summary>
	Public Sub OBRIVOBefehlAppendLineToFile(ByRef Pfad As String, ByRef Value As Object, ByRef ErrorCode As Short)
		Dim DateiNummer As Integer
		System.Windows.Forms.Application.DoEvents()
		DateiNummer = FreeFile()
		FileOpen(DateiNummer, Pfad, OpenMode.Append, OpenAccess.Write, OpenShare.LockRead)
		PrintLine(DateiNummer, Value)
		FileClose(DateiNummer)

	End Sub

	''' <summary>
	''' Leaves an empty file at Pfad: an existing file is deleted, and opening it again in Append
	''' mode creates it with no content.
	''' </summary>
	Public Sub OBRIVOBefehlClearFile(ByRef Pfad As String, ByRef ErrorCode As Short)
		Dim DateiNummer As Integer
		System.Windows.Forms.Application.DoEvents()
		If OBRIVOBefehlExistFile(Pfad, ErrorCode) = True Then
			Kill(Pfad)
		End If
		DateiNummer = FreeFile()
		FileOpen(DateiNummer, Pfad, OpenMode.Append, OpenAccess.Write, OpenShare.LockRead)
		FileClose(DateiNummer)
	End Sub

	''' <summary>
	''' Deletes only when OBRIVOBefehlExistFile reports the file, so a missing path is not an error
	''' here.
	''' </summary>
	Public Sub OBRIVOBefehlDeleteFile(ByRef Pfad As String, ByRef ErrorCode As Short)
		System.Windows.Forms.Application.DoEvents()
		If OBRIVOBefehlExistFile(Pfad, ErrorCode) = True Then
			Kill(Pfad)
		End If
	End Sub

	''' <summary>
	''' Tests for a file by opening it for reading. Only error 53 (file not found) gives False; any
	''' other failure, such as a locked file, still counts as existing. Err is cleared in both
	''' cases.
	''' </summary>
	Public Function OBRIVOBefehlExistFile(ByRef Pfad As String, ByRef ErrorCode As Short) As Boolean
		On Error Resume Next
		Dim DateiNummer As Integer
		System.Windows.Forms.Application.DoEvents()
		DateiNummer = FreeFile()
		FileOpen(DateiNummer, Pfad, OpenMode.Input, OpenAccess.Read, OpenShare.LockWrite)
		FileClose(DateiNummer)
		If Err().Number = 53 Then
			OBRIVOBefehlExistFile = False
			Err().Clear()
		Else
			OBRIVOBefehlExistFile = True
			Err().Clear()
		End If
	End Function

	''' <summary>
	''' Returns a pending key at most on every second poll. With AlreadyOutputted at 0 it returns
	''' KeyPressedOnFrm, stores it in AlreadyOutputted and clears the pending key. The next key to
	''' arrive is first answered with 0 while AlreadyOutputted is reset, and is returned on the
	''' following call. With no key pending the result is 0 and nothing changes.
	''' </summary>
	Public Function OBRIVOBefehlKeyPressed(ByRef ErrorCode As Short) As Short
		System.Windows.Forms.Application.DoEvents()
		If AlreadyOutputted = 0 And KeyPressedOnFrm <> 0 Then
			OBRIVOBefehlKeyPressed = KeyPressedOnFrm
			AlreadyOutputted = KeyPressedOnFrm
			KeyPressedOnFrm = 0
		ElseIf KeyPressedOnFrm <> 0 Then
			OBRIVOBefehlKeyPressed = 0
			AlreadyOutputted = 0
		End If
	End Function

	''' <summary>
	''' Same pattern as the other clock functions; Month gives 1 to 12.
	''' </summary>
	Public Function OBRIVOBefehlGetMonth() As Short
		System.Windows.Forms.Application.DoEvents()
		OBRIVOBefehlGetMonth = CShort(Month(Now))
	End Function

	Public Function OBRIVOBefehlGetYear() As Short
		System.Windows.Forms.Application.DoEvents()
		OBRIVOBefehlGetYear = CShort(Year(Now))
	End Function


	''' <summary>
	''' Indents (AddTab True) or outdents every line the selection touches in the active editor. The
	''' selection is widened to whole lines and copied into the rich text box of a temporary
	''' frmTemp. Each line is edited there, the block is pasted back in one replacement, and the
	''' changed block stays selected afterwards.
	''' </summary>
	Public Sub TabBlock(ByVal AddTab As Boolean)
		Dim Zeichen As String
		Dim SpaceCount As Integer
		Dim Counter As Integer
		Dim Line As Integer
		Dim Position As Integer
		Dim PosSpace As Integer
		Dim SelStart As Integer
		Dim SelEnd As Integer
		Dim SelLength As Integer
		Dim Position1 As Integer
		Dim frmBuffer As New frmTemp
		Dim TabChar As String
		TabChar = Microsoft.VisualBasic.ControlChars.Tab

		'Vorsicht: Falls kpl. Text markiert ist,
		'hat er anscheinend letzte Zeile nicht mit
		SelStart = CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).SelectionStart
		' SelEnd is the last selected character. An empty selection has SelectionLength 0, and
		' MaxLong keeps the offset at 0, so SelEnd equals SelStart.
		SelEnd = SelStart + MaxLong(0, CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).SelectionLength - 1)
		' Line is the first selected line and Position1 the last. Position becomes the start of
		' the first line and PosSpace the start of the line after the last one, so SelEnd becomes
		' the length of the whole block, including its final line break.
		Line = SendMessage(CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Handle, EM_LINEFROMCHAR, SelStart, 0)
		Position1 = SendMessage(CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Handle, EM_LINEFROMCHAR, SelEnd, 0)
		Position = SendMessage(CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Handle, EM_LINEINDEX, Line, 0)
		PosSpace = SendMessage(CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Handle, EM_LINEINDEX, Position1 + 1, 0)
		SelEnd = PosSpace - Position
		CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Select(Position, SelEnd)
		frmBuffer.rtbComment.Text = CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).SelectedText
		System.Windows.Forms.Application.DoEvents()
		Position1 = MaxLong(0, Position1 - Line)
		Line = 0
		If AddTab Then
			For Counter = Position1 To Line Step -1
				Position = SendMessage(frmBuffer.rtbComment.Handle, EM_LINEINDEX, Counter, 0)
				frmBuffer.rtbComment.SelectionStart = Position
				' Indenting inserts TabStepWidth spaces at the start of each line.
				frmBuffer.rtbComment.SelectedText = Space(TabStepWidth)
			Next
		Else
			For Counter = Position1 To Line Step -1
				Position = SendMessage(frmBuffer.rtbComment.Handle, EM_LINEINDEX, Counter, 0)
				' Outdenting looks at no more than TabStepWidth characters at the line start
				' (fewer on a shorter line) and removes the leading spaces among them. A tab as
				' the first character removes just that tab, and a tab after spaces ends the
				' count. With width 2, "   x" loses two spaces and a line that starts with a tab
				' loses the tab.
				SelLength = RtfLineLength(Position, frmBuffer.rtbComment.Handle.ToInt32)
				SelLength = Position + MinLong(SelLength, TabStepWidth) - 1
				SpaceCount = 0
				For PosSpace = Position To SelLength
					' Mid counts from 1 while the character index counts from 0, hence PosSpace +
					' 1.
					Zeichen = Mid(frmBuffer.rtbComment.Text, PosSpace + 1, 1)
					Select Case Zeichen
						Case " "
							SpaceCount = SpaceCount + 1
						Case TabChar
							If SpaceCount = 0 Then SpaceCount = SpaceCount + 1
							Exit For
						Case Else
							Exit For
					End Select
				Next
				If SpaceCount > 0 Then
					frmBuffer.rtbComment.SelectionStart = Position
					frmBuffer.rtbComment.SelectionLength = SpaceCount
					frmBuffer.rtbComment.SelectedText = ""
				End If
			Next
		End If
		' The editor selection still covers the widened block, so assigning SelectedText replaces
		' it. SelLength is the new block length, used to select the block again.
		Position1 = CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).SelectionStart
		SelLength = Len(frmBuffer.rtbComment.Text)
		frmBuffer.rtbComment.SelectionStart = 0
		frmBuffer.rtbComment.SelectionLength = SelLength
		CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).SelectedText = frmBuffer.rtbComment.Text
		CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Select(Position1, SelLength)
		System.Windows.Forms.Application.DoEvents()
		CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Focus()
		frmBuffer.Close()
	End Sub

	''' <summary>
	''' Writes NewNumber over the digits between the brackets of the window title held in Text,
	''' skipping a '!' change mark. The Mid statement never changes the string's length: "[!3]
	''' a.cbp" with 5 becomes "[!5] a.cbp". Nothing is written when no bracket pair with content is
	''' found.
	''' </summary>
	Public Sub SetChildNumber(ByVal NewNumber As Short, ByRef Text As String)
		Dim StrOpenBra As Integer
		Dim StrCloseBra As Integer
		Dim NumberText As String

		' Str puts a leading space before a positive number, and Trim removes it.
		NumberText = Trim(Str(NewNumber))

		StrOpenBra = InStr(1, Text, "[!")
		If StrOpenBra = 0 Then
			StrOpenBra = InStr(1, Text, "[")
		Else
			StrOpenBra += 1
		End If

		If StrOpenBra > 0 Then
			StrCloseBra = InStr(StrOpenBra, Text, "]")

			If StrCloseBra > (StrOpenBra + 1) Then
				Mid(Text, (StrOpenBra + 1), (StrCloseBra - StrOpenBra - 1)) = NumberText
			End If
		End If
	End Sub

	''' <summary>
	''' Closes every MDI child, walking OpenForms from the end because each Close removes a form
	''' from the collection; index 0 is not visited. If a child sets CancelUnload to True (-1) while
	''' closing, the loop stops and Cancel becomes True.
	''' </summary>
	Public Sub CloseAllFiles(ByRef Cancel As Short)
		Dim Index As Short

		'**************************************************************************************************
		'* Beim Beeden sämtliche geöffneten Dateien schließen
		'**************************************************************************************************

		For Index = (My.Application.OpenForms.Count - 1) To 1 Step -1
			If My.Application.OpenForms.Item(Index).MdiParent IsNot Nothing Then
				CancelUnload = 0
				My.Application.OpenForms.Item(Index).Close()
				If CancelUnload = True Then
					Cancel = True
					Exit For
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' Opens AktFileName in a new editor window numbered one higher than LastActiveChildWindow. It
	''' enables the file, edit, run and window menus, with tiling and cascading from the second
	''' window on. It titles the window "[n] path", resets the ChildEditInfo entry (which must
	''' already be large enough for that number) and loads the text through FileLoad. ErrorCode
	''' becomes -1 when the number would exceed MaxEditChildWindow.
	''' </summary>
	Public Sub LoadFile(ByRef AktFileName As String, ByRef AktFileTitle As String, ByRef ErrorCode As Short)
		Dim TempWindowState As FormWindowState = FormWindowState.Maximized
		Dim TempActiveChildWindow As Short

		TempActiveChildWindow = ActiveChildWindow
		ErrorCode = 0
		LastActiveChildWindow = LastActiveChildWindow + 1
		If LastActiveChildWindow > MaxEditChildWindow Then
			ErrorCode = -1
			Exit Sub
		End If

		If LastActiveChildWindow > 0 Then
			mdiObrivoMain.mnuFileSave.Enabled = True
			mdiObrivoMain.mnuFileSaveAs.Enabled = True
			mdiObrivoMain.mnuFilePrint.Enabled = True
			mdiObrivoMain.mnuEdit.Enabled = True
			mdiObrivoMain.mnuEditPaste.Enabled = True
			mdiObrivoMain.mnuRun.Enabled = True
			mdiObrivoMain.mnuWindows.Enabled = True
			If LastActiveChildWindow > 1 Then
				mdiObrivoMain.mnuWinTileVer.Enabled = True
				mdiObrivoMain.mnuWinTileHor.Enabled = True
				mdiObrivoMain.mnuWinCascade.Enabled = True
			End If
		End If

		ActiveChildWindow = LastActiveChildWindow

		ReDim Preserve ChildEditor(LastActiveChildWindow)
		ChildEditor(LastActiveChildWindow) = New frmEdit()
		ChildEditor(LastActiveChildWindow).Show()

		' SetFileSaveFlag and SetChildNumber edit this "[n] " prefix.
		ChildEditor(LastActiveChildWindow).Text = "[" + Trim(Str(LastActiveChildWindow)) + "] " + AktFileName
		ChildEditor(LastActiveChildWindow).rtbEdit.Text = ""
		ChildEditor(LastActiveChildWindow).WindowNumber = LastActiveChildWindow
		ChildEditInfo(LastActiveChildWindow).FileName = AktFileName
		ChildEditInfo(LastActiveChildWindow).FileTitle = AktFileTitle
		ChildEditInfo(LastActiveChildWindow).Column = 1
		ChildEditInfo(LastActiveChildWindow).Line = 1
		ChildEditInfo(LastActiveChildWindow).SelStart = 0
		ChildEditInfo(LastActiveChildWindow).SelLength = 0
		ChildEditInfo(LastActiveChildWindow).CompileFlag = True
		If TempWindowState = FormWindowState.Minimized Then TempWindowState = FormWindowState.Maximized

		SetFileSaveFlag(LastActiveChildWindow, False) 'Kein Buchstabe voran
		ActiveChildWindow = LastActiveChildWindow

		ChildEditor(ActiveChildWindow).Activate()

		System.Windows.Forms.Application.DoEvents()

		FileLoad(AktFileName)

		Try
			ChildEditInfo(ActiveChildWindow).InsertMode = True

			ChildEditor(LastActiveChildWindow).WindowState = TempWindowState
			ChildEditor(LastActiveChildWindow).MdiParent = mdiObrivoMain
			SetFileSaveFlag(ActiveChildWindow, False) 'Kein Buchstabe voran
			PrintLineColumn(ChildEditInfo(ActiveChildWindow).Line, ChildEditInfo(ActiveChildWindow).Column)
			If mdiObrivoMain.Enabled = True Then
				ChildEditor(ActiveChildWindow).Activate()
			End If
		Catch ex As NullReferenceException
			ActiveChildWindow = TempActiveChildWindow
		End Try
	End Sub

	Public Sub PrintLineColumn(ByVal Line As Integer, ByVal Column As Integer)

		mdiObrivoMain.LineLabel.Text = "Zeile :" + Str(Line)
		mdiObrivoMain.ColumnLabel.Text = "Spalte :" + Str(Column)

	End Sub

	''' <summary>
	''' Sets all digital and analog outputs to 0 and clears the input display. Does nothing while
	''' ObrivoBusy is set or the interface is not initialised.
	''' </summary>
	Public Sub ObrivoRuecksetzen()
		Dim Pin As Short
		Dim Port As Short
		Dim ErrorCode As Short

		'*****************************************************************************************************
		'* Setzen der aller Pins auf null Output (Intergriert damls eingegebenen Parameter in dieses Programm
		'*****************************************************************************************************
		If ObrivoCommunication.InitObrivo2 = True Then
			If ObrivoBusy = True Then
				Exit Sub
			End If
			' frmDigiOut is disabled while each transfer runs, so its check boxes cannot be
			' clicked in between.
			frmDigiOut.Enabled = False
			' This 16-digit mask, grouped with spaces, switches every digital output off.
			ObrivoCommunication.SubDigitalOutputs("0000 0000 0000 0000", ErrorCode) 'ObrivoRuecksetzen

			frmDigiOut.Enabled = True
			'Neutralsetzen der Ausgänge
			For Pin = 0 To 15
				If frmDigiOut.Check1(Pin) Is Nothing = False Then
					frmDigiOut.Check1(Pin).CheckState = CheckState.Unchecked
				End If
				PinDA(Pin) = False
			Next Pin

			'digitale Ausgänge, die Analogwandler besitzen, auf Null setzen (upper 4 Bit)
			frmDigiOut.Enabled = False

			ObrivoCommunication.SubAnalogOutput(1, 0, ErrorCode)
			ObrivoCommunication.SubAnalogOutput(2, 0, ErrorCode)
			ObrivoCommunication.SubAnalogOutput(3, 0, ErrorCode)
			ObrivoCommunication.SubAnalogOutput(4, 0, ErrorCode)

			frmDigiOut.Enabled = True

			' Text1 elements 4 to 7 of frmAnaOut show the four analog outputs.
			For Pin = 0 To 3
				If frmAnaOut.Text1(Pin + 4) Is Nothing = False Then
					frmAnaOut.Text1(Pin + 4).Text = CStr(0)
				End If
				PinAA(Pin) = False
			Next Pin


			For Port = 0 To 15
				PinDE(Port) = False
			Next Port
			For Port = 0 To 3
				PinAE(Port) = False
			Next Port
			' &HFFFF sets every group bit of PinsZeichnen, so all six panels are redrawn; PinSO
			' keeps its values.
			PinsZeichnen(&HFFFFUS)
		End If
	End Sub

	''' <summary>
	''' Stores the changed state of window Number (SaveFlag -1 or 0) and adds or removes the '!'
	''' after the leading bracket of that editor's title, so "[2] a.cbp" becomes "[!2] a.cbp" and
	''' back. Only open MDI children are searched, each must be a frmEdit for the WindowNumber cast,
	''' and the search stops at the first match.
	''' </summary>
	Public Sub SetFileSaveFlag(ByRef Number As Short, ByRef AddFlag As Boolean)
		Dim Index As Short
		Dim TmpEditChildName As String

		'**************************************************************************************************
		'* Aufruf zur Übertragung des Buchstabens "File has been changed" an das EditInfo-Array und den
		'* aktuellen EditChildName (in Abhängigkeit von AddFlag):										  *
		'* AddFlag = True  -> "*" voranstellen															  *
		'* AddFlag = False -> "*" wieder entfernen														  *
		'**************************************************************************************************
		ChildEditInfo(Number).SaveFlag = CShort(AddFlag)

		For Index = 1 To (My.Application.OpenForms.Count - 1)
			If My.Application.OpenForms.Item(Index).MdiParent IsNot Nothing Then
				If Number = CType(My.Application.OpenForms.Item(Index), frmEdit).WindowNumber Then
					TmpEditChildName = My.Application.OpenForms.Item(Index).Text
					If AddFlag = True Then
						If Left(TmpEditChildName, 2) = "[!" Then
							Exit For
						Else
							If Left(TmpEditChildName, 1) = "[" Then
								TmpEditChildName = "[!" + Mid(TmpEditChildName, 2)
								My.Application.OpenForms.Item(Index).Text = TmpEditChildName
							End If
						End If
					Else
						If Left(TmpEditChildName, 2) = "[!" Then
							TmpEditChildName = "[" + Mid(TmpEditChildName, 3)
							My.Application.OpenForms.Item(Index).Text = TmpEditChildName
						End If
					End If
					Exit For
				End If
			End If
		Next
	End Sub


	''' <summary>
	''' Loads the resource string "str" &amp; ResID and replaces its placeholders (a '%' followed by
	''' digits) with elements of TextArray: %1 takes TextArray(0) and %2 takes TextArray(1). The
	''' resource needs at least as many placeholders as TextArray has elements, and each number must
	''' be between 1 and that count. Example: "Datei %1 fehlt in %2" with {"a", "b"} gives "Datei a
	''' fehlt in b".
	''' </summary>
	Public Function ReplaceResVarString(ByVal ResID As Integer, ByRef TextArray() As String) As String
		Dim Buffer As String
		Dim StrInstr As Integer
		Dim RestStr As Integer
		Dim VaraCount As Integer
		Dim Index As Integer
		Dim Counter As Integer
		Dim TextLen As Integer
		Dim VaraEnd As Integer
		Dim StrReplaceVar As Integer
		Dim ResVar() As ResVarType

		Buffer = My.Resources.ResourceManager.GetString("str" & CType(ResID, String))
		TextLen = Len(Buffer)
		StrReplaceVar = UBound(TextArray, 1)
		ReDim ResVar(StrReplaceVar)

		'####### Array[1 bis Max] mit den Auszutauschenden Variablennamen füllen #######
		Index = 1
		VaraCount = -1

		' First pass: for each array element, finds the next '%' after the previous one and reads
		' the digits behind it. Index ends on the last digit, where the next search starts. For
		' "%1" at position 7 this gives StartPos 7, Length 2 and Value 1.
		For RestStr = 0 To StrReplaceVar
			VaraCount = VaraCount + 1
			StrInstr = InStr(Index, Buffer, "%", 0)
			Index = StrInstr
			ResVar(VaraCount).StartPos = StrInstr

			For Counter = (StrInstr + 1) To TextLen
				If InStr(1, "0123456789", Mid(Buffer, Counter, 1), CompareMethod.Binary) Then
					Index = Counter
				Else
					Exit For
				End If
			Next Counter

			ResVar(VaraCount).Length = CShort(Index - StrInstr + 1)
			ResVar(VaraCount).Value = CShort(Val(Mid(Buffer, StrInstr + 1, ResVar(VaraCount).Length - 1)))
		Next

		'####### Bearbeiten des Originalstrings #######

		StrInstr = 1
		ReplaceResVarString = ""

		' Second pass: copies the text between placeholders and appends the chosen element.
		' StrInstr is the first character after the previous placeholder, so in the example
		' characters 9 to 18 are copied before "b".
		For RestStr = 0 To StrReplaceVar
			Index = ResVar(RestStr).StartPos
			VaraEnd = Index - StrInstr

			If VaraEnd > 0 Then
				ReplaceResVarString = ReplaceResVarString & Mid(Buffer, StrInstr, VaraEnd) & TextArray(ResVar(RestStr).Value - 1)
			Else
				ReplaceResVarString = ReplaceResVarString & TextArray(ResVar(RestStr).Value - 1)
			End If

			StrInstr = Index + ResVar(RestStr).Length
		Next

		' Appends any text after the last placeholder.
		If StrInstr <= TextLen Then ReplaceResVarString = ReplaceResVarString & Mid(Buffer, StrInstr)
	End Function

	''' <summary>
	''' EM_GETLINECOUNT returns the number of lines in the control, which is 1 even when it is
	''' empty.
	''' </summary>
	Public Function RtfLineCount(ByVal hwnd As Integer) As Integer
		RtfLineCount = SendMessage(CType(hwnd, IntPtr), EM_GETLINECOUNT, 0, 0)
	End Function

	''' <summary>
	''' EM_LINELENGTH takes a character index and returns the length, without the line break, of the
	''' line containing it; TabBlock relies on this.
	''' </summary>
	Public Function RtfLineLength(ByVal CharIndex As Integer, ByVal hwnd As Integer) As Integer
		RtfLineLength = SendMessage(CType(hwnd, IntPtr), EM_LINELENGTH, CharIndex, 0)
	End Function

	''' <summary>
	''' EM_LINEINDEX returns the character index of the first character of a 0-based line.
	''' </summary>
	Public Function RtfFirstCharLine(ByVal LineIndex As Integer, ByVal hwnd As Integer) As Integer
		RtfFirstCharLine = SendMessage(CType(hwnd, IntPtr), EM_LINEINDEX, LineIndex, 0)
	End Function

	''' <summary>
	''' The edit commands send standard messages to the RichTextBox that is the active control of
	''' the active MDI child, then give it focus again. With no active child they do nothing, and
	''' ActiveControl must be a RichTextBox for CType to succeed.
	''' </summary>
	Public Sub RtfUndo()
		Dim lReturn As Integer
		If Not IsNothing(mdiObrivoMain.ActiveMdiChild) Then
			lReturn = SendMessage(CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Handle, EM_UNDO, 0, 0)
			CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Focus()
		End If
	End Sub

	Public Sub RtfPaste()
		Dim lReturn As Integer
		If Not IsNothing(mdiObrivoMain.ActiveMdiChild) Then
			lReturn = SendMessage(CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Handle, WM_PASTE, 0, 0)
			CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Focus()
		End If
	End Sub

	''' <summary>
	''' Deletes the selection by replacing its RTF with empty text, leaving the clipboard untouched.
	''' </summary>
	Public Sub RtfDelete()
		If Not IsNothing(mdiObrivoMain.ActiveMdiChild) Then
			CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).SelectedRtf = ""
			CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Focus()
		End If
	End Sub

	Public Sub RtfCopy()
		Dim lReturn As Integer
		If Not IsNothing(mdiObrivoMain.ActiveMdiChild) Then
			lReturn = SendMessage(CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Handle, WM_COPY, 0, 0)
			CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Focus()
		End If
	End Sub

	Public Sub RtfCut()
		Dim lReturn As Integer
		If Not IsNothing(mdiObrivoMain.ActiveMdiChild) Then
			lReturn = SendMessage(CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Handle, WM_CUT, 0, 0)
			CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Focus()
		End If
	End Sub

	''' <summary>
	''' Appends one line to BugPrint.txt, a relative path resolved against the current working
	''' directory, and locks the file for others while it is open.
	''' </summary>
	Public Sub BugPrint(ByRef Text As String)
		Dim DateiNummer As Integer
		DateiNummer = FreeFile()
		FileOpen(DateiNummer, "BugPrint.txt", OpenMode.Append, OpenAccess.Write, OpenShare.LockReadWrite)
		PrintLine(DateiNummer, Text)
		FileClose(DateiNummer)
	End Sub

	''' <summary>
	''' Searches Befehle 0 to MaxBefehl for an entry equal to Befehl and returns its code, or -1
	''' when none matches. A name that ends in a space must be passed with that space.
	''' </summary>
	Public Function GetBefCode(ByRef Befehl As String) As Short
		Dim Index As Short

		'********************************************************
		'Function : GetBefCode
		'Input :Befehl as String
		'Returns BefehlsCode (short)
		'*******************************************************
		GetBefCode = -1
		For Index = 0 To MaxBefehl
			If Befehl = Befehle(Index).name Then
				GetBefCode = Befehle(Index).Code_Renamed
				Exit For
			End If
		Next Index
	End Function

	''' <summary>
	''' Moves Pfad to the top of RecentFiles without duplicates. If Pfad is at index k, entries 0 to
	''' k-1 shift down one place; if it is absent, MaxZ stays 8, every entry shifts and the oldest
	''' is dropped. Example: {A, B, C, ...} with C gives {C, A, B, ...}. Every entry must be
	''' non-Nothing for Equals, as LoadIniFile ensures, and the menu is rebuilt afterwards.
	''' </summary>
	Public Sub ChangeRecentFiles(ByRef Pfad As String)
		Dim Index As Short
		Dim SuchIndex As Short
		Dim MaxZ As Short

		MaxZ = CShort((RecentFiles.Length - 1))
		For Index = 0 To (RecentFiles.Length - 1)
			If RecentFiles(Index).Equals(Pfad) = True Then
				MaxZ = Index
				Exit For
			End If
		Next Index

		For SuchIndex = CShort((MaxZ - 1)) To 0 Step -1
			RecentFiles(SuchIndex + 1) = RecentFiles(SuchIndex)
		Next

		RecentFiles(0) = Pfad
		mdiObrivoMain.FillRecentFiles()

	End Sub


	''' <summary>
	''' Paints or erases one pin dot: Color True uses PinFarbe and False the background colour. Pins
	''' sit two per row, with row = DotNr \ 2. Even DotNr goes in the left column at (StartX, StartY
	''' + row * AbstY), odd DotNr in the right column at (StartX + DistX, 18 + row * AbstY), where
	''' 18 equals StartY + DistY. Example: DotNr 5 on panel 3 is in row 2 at y = 18 + 32 + 192 =
	''' 242.
	''' </summary>
	Public Sub DrawPoint(ByRef PicNr As Short, ByRef DotNr As Short, ByRef Color As Boolean)
		Dim FarbDummy As System.Drawing.Color
		If Color = True Then
			FarbDummy = PinFarbe 'Farbe des Dummies auf die eingegebene Farbe setzen
		Else
			FarbDummy = HintergrundFarbe 'Farbe des Dummies auf die eingegebene Farbe setzen
		End If

		Dim DotY As Short
		Dim KoordX As Short
		Dim KoordY As Short
		Dim YPicOffset As Short
		Dim TmpBrush As Brush

		DotY = CShort(Fix(DotNr / 2))

		If (DotNr And 1) = 0 Then
			KoordX = StartX
			KoordY = CShort(StartY + (DotY * AbstY))
		Else
			KoordX = CShort(StartX + DistX)
			KoordY = CShort(18 + (DotY * AbstY))
		End If

		' An unknown PicNr leaves the offset at 0, which is panel 1's position.
		Select Case PicNr
			Case 1
				YPicOffset = YOffsetPic1
			Case 2
				YPicOffset = YOffsetPic2
			Case 3
				YPicOffset = YOffsetPic3
			Case 4
				YPicOffset = YOffsetPic4
			Case 5
				YPicOffset = YOffsetPic5
			Case 6
				YPicOffset = YOffsetPic6
		End Select

		TmpBrush = New SolidBrush(FarbDummy)
		' Drawing goes straight onto picInterface through CreateGraphics, so a repaint of the
		' control can wipe it until the next redraw.
		Call mdiObrivoMain.picInterface.CreateGraphics().FillEllipse(TmpBrush, CInt(KoordX - Radius2), CInt((KoordY + YPicOffset) - Radius2), Radius1 + 1, Radius1 + 1)
	End Sub


	''' <summary>
	''' Writes a pin label in Calibri 10 using the control's ForeColor. Text is ByRef, so the
	''' caller's string, often an element of DigitalAus or a similar array, is padded or cut to 8
	''' characters as well. Labels follow DrawPoint's two-column pattern: y = 5 + row * 16 + panel
	''' offset, and odd DotNr sits 50 pixels right and 8 lower. Example: DotNr 3 on panel 2 lands at
	''' (55, 173).
	''' </summary>
	Public Sub DrawText(ByRef PicNr As Short, ByRef DotNr As Short, ByRef Text As String)
		Text = Left(Text & Space(8), 8)

		Dim DotY As Short
		Dim KoordX As Short = StartTextX
		Dim KoordY As Short
		Dim YPicOffset As Short

		DotY = CShort(Fix(DotNr / 2))
		' An unknown PicNr leaves KoordY at 0.
		Select Case PicNr
			Case 1
				YPicOffset = YOffsetPic1
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 2
				YPicOffset = YOffsetPic2
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 3
				YPicOffset = YOffsetPic3
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 4
				YPicOffset = YOffsetPic4
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 5
				YPicOffset = YOffsetPic5
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 6
				YPicOffset = YOffsetPic6
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
		End Select

		If (DotNr And 1) = 1 Then
			KoordX = KoordX + DistTextX
			KoordY = KoordY + DistTextY
		End If

		mdiObrivoMain.picInterface.CreateGraphics().DrawString(Text, New System.Drawing.Font("Calibri", 10), New SolidBrush(mdiObrivoMain.picInterface.ForeColor), New PointF(KoordX, KoordY))
	End Sub


	''' <summary>
	''' Same placement as the other DrawText, drawn in the given Color; TextZeichnen uses it for the
	''' grey panel 5.
	''' </summary>
	Public Sub DrawText(ByRef PicNr As Short, ByRef DotNr As Short, ByRef Text As String, ByVal Color As System.Drawing.Color)
		Text = Left(Text & Space(8), 8)

		Dim DotY, KoordX, KoordY, YPicOffset As Short
		KoordX = StartTextX

		'Pins Untereinander schreiben: y-Koordinate berechnen
		'vollen Offset für Pin-Bereich aufaddieren: y-Koordinate
		'Sonder-Text rechts neben Pins am unteren Rand, y-Offset berechnen
		DotY = CShort(Fix(DotNr / 2))
		Select Case PicNr
			Case 1
				YPicOffset = YOffsetPic1
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 2
				YPicOffset = YOffsetPic2
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 3
				YPicOffset = YOffsetPic3
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 4
				YPicOffset = YOffsetPic4
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 5
				YPicOffset = YOffsetPic5
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
			Case 6
				YPicOffset = YOffsetPic6
				KoordY = CShort(StartTextY + (DotY * AbstTextY) + YPicOffset)
		End Select

		If (DotNr And 1) = 1 Then
			KoordX = KoordX + DistTextX
			KoordY = KoordY + DistTextY
		End If

		mdiObrivoMain.picInterface.CreateGraphics().DrawString(Text, New System.Drawing.Font("Calibri", 10), New SolidBrush(Color), New PointF(KoordX, KoordY))
	End Sub


	''' <summary>
	''' Clears picInterface to its BackColor; pins and labels must be drawn again afterwards.
	''' </summary>
	Public Sub PictureLoeschen()
		mdiObrivoMain.picInterface.CreateGraphics().Clear(mdiObrivoMain.picInterface.BackColor)
	End Sub

	''' <summary>
	''' Redraws the pin groups chosen by bits of Typen: 1 is PinDA on panel 1, 2 is PinAA on panel
	''' 2, 4 is PinDE on panel 3, 8 is PinAE on panel 4, 16 is PinSO 0 to 3 on panel 5, and 32 is
	''' PinSO 4 and 5 on panel 6. Example: ShowDIN passes 4, so only the sixteen PinDE dots are
	''' repainted, while &amp;HFFFF repaints all groups.
	''' </summary>
	Public Sub PinsZeichnen(ByRef Typen As UShort)
		Dim Index As Short
		Dim PicturNr As Short
		'DA Output
		If (Typen And 1) = 1 Then
			For Index = 0 To 15
				PicturNr = 1
				DrawPoint(PicturNr, Index, PinDA(Index))
			Next Index
			'Ainput
		End If

		If (Typen And 2) = 2 Then
			For Index = 0 To 3
				PicturNr = 2
				DrawPoint(PicturNr, Index, PinAA(Index))
			Next Index

		End If
		'DA Input
		If (Typen And 4) = 4 Then
			For Index = 0 To 15
				PicturNr = 3
				DrawPoint(PicturNr, Index, PinDE(Index))
			Next Index

		End If
		'AE Input
		If (Typen And 8) = 8 Then
			For Index = 0 To 3
				PicturNr = 4
				DrawPoint(PicturNr, Index, PinAE(Index))
			Next Index

		End If

		'SO Output
		If (Typen And 16) = 16 Then
			For Index = 0 To 3
				PicturNr = 5
				DrawPoint(PicturNr, Index, PinSO(Index))
			Next Index

		End If

		If (Typen And 32) = 32 Then
			For Index = 0 To 1
				PicturNr = 6
				DrawPoint(PicturNr, Index, PinSO(Index + 4))
			Next Index
		End If

	End Sub

	''' <summary>
	''' Writes the Init* values, not the current working values, to Obrivo.ini next to IniPath.
	''' </summary>
	Public Sub SaveIniFile()
		Dim Abteilung As String
		Dim IniName As String

		IniName = CompletePathName(mdiObrivoMain.IniPath) + "Obrivo.ini"
		Abteilung = "SerialPort"	 ' Com-Port der Obrivo-Elektronik
		WritePrivateProfileString(Abteilung, "COM", InitObrivoComPort, IniName)

		Abteilung = "SMot"	 ' Getrennter Abschnitt mit Schrittmotorparametern
		' The stepper values come from KommunikationsParameter, unlike the Init* settings below.
		' Str writes positive numbers with a leading space, which LoadIniFile reads back through
		' Val.
		WritePrivateProfileString(Abteilung, "MaxSMot1", Str(KommunikationsParameter.HomeWertX), IniName)
		WritePrivateProfileString(Abteilung, "MaxSMot2", Str(KommunikationsParameter.HomeWertY), IniName)
		WritePrivateProfileString(Abteilung, "PosSMot1", Str(KommunikationsParameter.IstSchritteX), IniName)
		WritePrivateProfileString(Abteilung, "PosSMot2", Str(KommunikationsParameter.IstSchritteY), IniName)
		WritePrivateProfileString(Abteilung, "NulPosSMot1", Str(KommunikationsParameter.NullPunktX), IniName)
		WritePrivateProfileString(Abteilung, "NullPosSMot2", Str(KommunikationsParameter.NullPunktY), IniName)
		WritePrivateProfileString(Abteilung, "FaktorSMot1", Str(KommunikationsParameter.AchsFaktorX), IniName)
		WritePrivateProfileString(Abteilung, "FaktorSMot2", Str(KommunikationsParameter.AchsFaktorY), IniName)
		WritePrivateProfileString(Abteilung, "FMin", Str(KommunikationsParameter.RampeStart), IniName)
		WritePrivateProfileString(Abteilung, "FDMin", Str(KommunikationsParameter.DrehRampeStart), IniName)
		WritePrivateProfileString(Abteilung, "FGMax1", Str(KommunikationsParameter.FGMax1Achs), IniName)
		WritePrivateProfileString(Abteilung, "FGMax2", Str(KommunikationsParameter.FGMax2Achs), IniName)
		WritePrivateProfileString(Abteilung, "FKMax", Str(KommunikationsParameter.FKMax), IniName)
		WritePrivateProfileString(Abteilung, "Rampe1", Str(KommunikationsParameter.RampeNr), IniName)
		WritePrivateProfileString(Abteilung, "Rampe2", Str(KommunikationsParameter.DrehRampeNr), IniName)

		Abteilung = "Colors"	 '  Displaycolors-Information
		WritePrivateProfileString(Abteilung, "BackColor", CStr(InitHintergrundFarbe.ToArgb), IniName)
		WritePrivateProfileString(Abteilung, "PinColor", CStr(InitPinFarbe.ToArgb), IniName)
		WritePrivateProfileString(Abteilung, "TextColor", CStr(InitZeichenFarbe.ToArgb), IniName)
		WritePrivateProfileString(Abteilung, "KeyWordColor", CStr(InitKeyWordColor.ToArgb), IniName)
		WritePrivateProfileString(Abteilung, "CommentColor", CStr(InitCommentColor.ToArgb), IniName)

		Abteilung = "Test"	 '  Testbedingungen
		WritePrivateProfileString(Abteilung, "OnlineMode", Str(InitOnlineModus), IniName)

		Abteilung = "Editor"	 '  Editor-Information
		WritePrivateProfileString(Abteilung, "IdentifierCase", Str(InitIdentifierCase), IniName)
		WritePrivateProfileString(Abteilung, "TabWidth", Str(InitTabStepWidth), IniName)
		WritePrivateProfileString(Abteilung, "AutoIndent", Str(InitUseAutoIndent), IniName)

		Dim HelpWindowValue As Short
		' The help window setting is stored as 1 or 0 from the menu check mark.
		If mdiObrivoMain.mnuWinProgHelp.Checked = True Then
			HelpWindowValue = 1
		Else
			HelpWindowValue = 0
		End If
		WritePrivateProfileString(Abteilung, "ProgrammierHilfeFenster", Str(HelpWindowValue), IniName)

		Abteilung = "RecentFiles"	 '  letzte geöffnete Dateien
		Dim Counter As Integer
		For Counter = 0 To (RecentFiles.Length - 1)
			WritePrivateProfileString(Abteilung, "RecentFile" & Counter, RecentFiles(Counter), IniName)
		Next

		Abteilung = "PageSettings"	 '  Druckeinstellungen
		' LoadIniFile reads these two entries back with Convert.ToBoolean.
		WritePrivateProfileString(Abteilung, "Header", Str(InitHeader), IniName)
		WritePrivateProfileString(Abteilung, "Footer", Str(InitFooter), IniName)
		WritePrivateProfileString(Abteilung, "Author", InitAuthor, IniName)
	End Sub

	''' <summary>
	''' Reads one ini entry into Soll, which carries the default in and the result out. A value of
	''' up to 512 characters is trimmed. When the value is empty or equals Default_Renamed (callers
	''' pass ""), Soll keeps its value and is written into the file, so a missing key gets created.
	''' Example: a missing MaxSMot1 with Soll " 30000" leaves Soll unchanged and writes it as the
	''' new entry.
	''' </summary>
	Public Sub GetPrivateIniString(ByRef IniName As String, ByRef Abschnitt As String, ByRef Bezeichner As String, ByRef Default_Renamed As String, ByRef Soll As String)
		Dim Zeichen As String = Space(513)
		Dim StrLength As Short

		StrLength = CShort(GetPrivateProfileString(Abschnitt, Bezeichner, Default_Renamed, Zeichen, 512, IniName))
		If StrLength <> 0 Then
			Zeichen = Trim(Left(Zeichen, StrLength))
		Else
			Zeichen = ""
		End If

		If Zeichen <> Default_Renamed Then
			Soll = Zeichen
		Else
			StrLength = CShort(WritePrivateProfileString(Abschnitt, Bezeichner, Soll, IniName))
		End If
	End Sub

#Region "*** Schaltbild ***"


	''' <summary>
	''' Draws the outline of all six panels from top to bottom, each followed by a dividing line at
	''' the next panel's offset, except the last. Anzahl is the last row index, so 7 gives 8 rows of
	''' two pins (16 pins), 1 gives 4 pins and 0 gives the 2 pins of panel 6. Panel 5 is drawn in
	''' grey.
	''' </summary>
	Public Sub Schaltung()
		SchaltungZeichnen(YOffsetPic1, 7, YOffsetPic2)
		SchaltungZeichnen(YOffsetPic2, 1, YOffsetPic3)
		SchaltungZeichnen(YOffsetPic3, 7, YOffsetPic4)
		SchaltungZeichnen(YOffsetPic4, 1, YOffsetPic5)
		SchaltungZeichnen(YOffsetPic5, 1, YOffsetPic6, Color.Gray)
		SchaltungZeichnen(YOffsetPic6, 0)
	End Sub

	''' <summary>
	''' Draws Anzahl + 1 rows. Each row has two outline circles of Radius1 at the same centres
	''' DrawPoint fills, (StartX, y) and (StartX + DistX, y + DistY), plus a line from each circle's
	''' right edge to RandX. Example: row 1 of panel 2 has y = 10 + 144 + 16 = 170.
	''' </summary>
	Private Sub SchaltungZeichnen(ByVal YOffset As Short, ByVal Anzahl As Short)
		Dim Anfangx As Short
		Dim Anfangy As Short
		Dim Endx As Short
		Dim Endy As Short
		Dim Ynull As Short
		Dim Index As Short
		Dim TmpPen As New Pen(mdiObrivoMain.picInterface.ForeColor, 1.0F)	  'Dummy für Rund
		'y-Koordinate um y-Offset erhöhen

		Ynull = StartY + YOffset
		'**************************************************
		'* Pins untereinander, maximal 8, aufzeichnen
		'* n   Pins, (x = n x AbstY)
		'* Koordinaten Pin: StartX/(StartY+(n x AbstY))
		'* Koordinaten Name: (StartX+DistX)/(StartY+(n x AbstY+DistY))
		'**************************************************
		For Index = 0 To Anzahl
			Anfangx = StartX
			Anfangy = CShort(Ynull + (Index * AbstY))
			Endx = CShort(Anfangx + DistX)
			Endy = CShort(Anfangy + DistY)

			TmpPen.Width = 1.0F
			'Zeichnen Circle
			mdiObrivoMain.picInterface.CreateGraphics().DrawEllipse(TmpPen, Anfangx - Radius1, Anfangy - Radius1, 2 * Radius1, 2 * Radius1)
			mdiObrivoMain.picInterface.CreateGraphics().DrawEllipse(TmpPen, Endx - Radius1, Endy - Radius1, 2 * Radius1, 2 * Radius1)

			TmpPen.Width = 1.0F 'Zeichnen X
			mdiObrivoMain.picInterface.CreateGraphics().DrawLine(TmpPen, New Point(CInt(Anfangx + Radius1), CInt(Anfangy)), New Point(CInt(RandX), CInt(Anfangy)))
			mdiObrivoMain.picInterface.CreateGraphics().DrawLine(TmpPen, New Point(CInt(Endx + Radius1), CInt(Endy)), New Point(CInt(RandX), CInt(Endy)))
		Next Index

	End Sub

	''' <summary>
	''' Same drawing as the overload above, using a pen in the given Color.
	''' </summary>
	Private Sub SchaltungZeichnen(ByVal YOffset As Short, ByVal Anzahl As Short, ByVal Color As System.Drawing.Color)
		Dim Anfangx As Short
		Dim Anfangy As Short
		Dim Endx As Short
		Dim Endy As Short
		Dim Ynull As Short
		Dim Index As Short
		Dim TmpPen As New Pen(Color, 1.0F)	  'Dummy für Rund
		'y-Koordinate um y-Offset erhöhen

		Ynull = StartY + YOffset
		'**************************************************
		'* Pins untereinander, maximal 8, aufzeichnen
		'* n   Pins, (x = n x AbstY)
		'* Koordinaten Pin: StartX/(StartY+(n x AbstY))
		'* Koordinaten Name: (StartX+DistX)/(StartY+(n x AbstY+DistY))
		'**************************************************
		For Index = 0 To Anzahl
			Anfangx = StartX
			Anfangy = CShort(Ynull + (Index * AbstY))
			Endx = CShort(Anfangx + DistX)
			Endy = CShort(Anfangy + DistY)

			TmpPen.Width = 1.0F
			'Zeichnen Circle
			mdiObrivoMain.picInterface.CreateGraphics().DrawEllipse(TmpPen, Anfangx - Radius1, Anfangy - Radius1, 2 * Radius1, 2 * Radius1)
			mdiObrivoMain.picInterface.CreateGraphics().DrawEllipse(TmpPen, Endx - Radius1, Endy - Radius1, 2 * Radius1, 2 * Radius1)

			TmpPen.Width = 1.0F 'Zeichnen X
			mdiObrivoMain.picInterface.CreateGraphics().DrawLine(TmpPen, New Point(CInt(Anfangx + Radius1), CInt(Anfangy)), New Point(CInt(RandX), CInt(Anfangy)))
			mdiObrivoMain.picInterface.CreateGraphics().DrawLine(TmpPen, New Point(CInt(Endx + Radius1), CInt(Endy)), New Point(CInt(RandX), CInt(Endy)))
		Next Index
	End Sub

	''' <summary>
	''' Draws the panel, then a line at YOffset2 from x = 0 to RandX, which is where the next panel
	''' starts.
	''' </summary>
	Private Sub SchaltungZeichnen(ByVal YOffset As Short, ByVal Anzahl As Short, ByVal YOffset2 As Short)
		Dim TmpPen As New Pen(mdiObrivoMain.picInterface.ForeColor, 1.0F)	  'Dummy für Rund
		TmpPen.Width = 1.0F
		SchaltungZeichnen(YOffset, Anzahl)
		Dim Start As New Point(0, YOffset2)
		Dim Ende As New Point(RandX, YOffset2)
		mdiObrivoMain.picInterface.CreateGraphics().DrawLine(TmpPen, Start, Ende)

	End Sub

	''' <summary>
	''' Coloured variant: the pins use Color, while the dividing line keeps the control's ForeColor.
	''' </summary>
	Private Sub SchaltungZeichnen(ByVal YOffset As Short, ByVal Anzahl As Short, ByVal YOffset2 As Short, ByVal Color As System.Drawing.Color)
		Dim TmpPen As New Pen(mdiObrivoMain.picInterface.ForeColor, 1.0F)	  'Dummy für Rund
		TmpPen.Width = 1.0F
		SchaltungZeichnen(YOffset, Anzahl, Color)
		Dim Start As New Point(0, YOffset2)
		Dim Ende As New Point(RandX, YOffset2)
		mdiObrivoMain.picInterface.CreateGraphics().DrawLine(TmpPen, Start, Ende)

	End Sub


	''' <summary>
	''' Writes every pin label with DrawText, in the same panel order as PinsZeichnen. Panel 5
	''' labels are grey like its outline, and SonderFunk 4 and 5 go to panel 6. Each label array
	''' element is left padded or cut to 8 characters.
	''' </summary>
	Public Sub TextZeichnen()
		Dim Index As Short
		Dim PictureNumber As Short

		'Output Pin's

		For Index = 0 To 15
			PictureNumber = 1
			DrawText(PictureNumber, Index, DigitalAus(Index))
		Next Index

		For Index = 0 To 3
			PictureNumber = 2
			DrawText(PictureNumber, Index, AnalogAus(Index))
		Next Index
		'Input Pin's

		For Index = 0 To 15
			PictureNumber = 3
			DrawText(PictureNumber, Index, DigitalEin(Index))
		Next Index
		For Index = 0 To 3
			PictureNumber = 4
			DrawText(PictureNumber, Index, AnalogEin(Index))
		Next Index
		'oberer Teil
		For Index = 0 To 3
			PictureNumber = 5
			DrawText(PictureNumber, Index, SonderFunk(Index), Color.Gray)
		Next Index
		For Index = 0 To 1
			PictureNumber = 6
			DrawText(PictureNumber, Index, SonderFunk(Index + 4))
		Next Index

	End Sub

#End Region

	''' <summary>
	''' Returns 2 to the power Bit for 1 to 15; every other value, including 0, gives 1, which is
	''' also right for bit 0. Example: Power2(3) is &amp;H8.
	''' </summary>
	Function Power2(ByRef Bit As Short) As UShort
		Select Case Bit
			Case 1
				Power2 = &H2US
			Case 2
				Power2 = &H4US
			Case 3
				Power2 = &H8US
			Case 4
				Power2 = &H10US
			Case 5
				Power2 = &H20US
			Case 6
				Power2 = &H40US
			Case 7
				Power2 = &H80US
			Case 8
				Power2 = &H100US
			Case 9
				Power2 = &H200US
			Case 10
				Power2 = &H400US
			Case 11
				Power2 = &H800US
			Case 12
				Power2 = &H1000US
			Case 13
				Power2 = &H2000US
			Case 14
				Power2 = &H4000US
			Case 15
				Power2 = &H8000US
			Case Else
				Power2 = &H1US
		End Select
	End Function


	''' <summary>
	''' Normalises a pin mask in place to exactly 16 characters of X, 0 and 1. The text is trimmed
	''' and upper-cased, every other character is dropped, and the rest is left-filled with X,
	''' keeping only the last 16 characters. Example: "1 01" becomes "XXXXXXXXXXXXX101".
	''' </summary>
	Sub NormBitMask16(ByRef Maske16 As String)
		Dim PinState As String
		Dim Counter As Integer

		Maske16 = UCase(Trim(Maske16))
		Dim RestMaske As String = "XXXXXXXXXXXXXXXXX"

		If Len(Maske16) <> 0 Then
			For Counter = 1 To Len(Maske16)
				PinState = Mid(Maske16, Counter, 1)
				Select Case PinState
					Case "X"
					Case "0"
					Case "1"
					Case Else
						GoTo ChkScheiss
				End Select
				RestMaske = RestMaske & PinState
ChkScheiss:
			Next Counter
		End If
		Maske16 = Right(RestMaske, 16)
	End Sub

	''' <summary>
	''' Waits at least Seconds while keeping the UI responsive; setting ObrivoStop ends the wait
	''' early. Example: 0.25 gives 250 ms.
	''' </summary>
	Public Sub SubWait(ByVal Seconds As Single)
		Dim TickZero As Integer
		TickZero = GetTickCount() + CInt(Seconds * 1000) '1000 Ticks in 1 sec

		Do While TickZero >= GetTickCount()
			Application.DoEvents()
			If KommunikationsParameter.ObrivoStop = True Then Exit Do 'Stop flag direkt abfragen
		Loop
	End Sub


	''' <summary>
	''' Returns -1 when the mask holds 1 to 16 characters from X, 0 and 1 (in any case), with '_'
	''' allowed as an uncounted separator. Any other character, including a space, gives 0. Example:
	''' "1010_0000" counts 8 and is valid.
	''' </summary>
	Function CheckMask16(ByRef Maske16 As String) As Short
		Dim Counter As Integer
		Dim PinState As String
		Dim MaskCounter As Short

		CheckMask16 = -1

		MaskCounter = 0
		For Counter = 1 To Len(Maske16)
			PinState = UCase(Mid(Maske16, Counter, 1))
			Select Case PinState
				Case "X"
				Case "0"
				Case "1"
				Case Else
					GoTo ChkScheiss
			End Select
			MaskCounter = MaskCounter + 1
			Continue For
ChkScheiss:
			Select Case PinState
				Case "_"
				Case Else
					CheckMask16 = 0
					Exit For
			End Select
		Next Counter

		If (MaskCounter < 1) Or (MaskCounter > 16) Then CheckMask16 = 0

	End Function


	''' <summary>
	''' True only for non-empty text made up of the digits 0 to 9; signs, spaces and dots give
	''' False, and the length is not limited.
	''' </summary>
	Function CheckUnsignedInt(ByRef Zahl As String) As Boolean
		Dim Counter As Integer
		Dim Zeichen As String

		CheckUnsignedInt = False
		If Len(Zahl) <> 0 Then
			CheckUnsignedInt = True
			For Counter = 1 To Len(Zahl)
				Zeichen = Mid(Zahl, Counter, 1)
				If (Zeichen >= "0") And (Zeichen <= "9") Then
				Else
					CheckUnsignedInt = False
					Exit For
				End If
			Next Counter
		End If
	End Function

	''' <summary>
	''' Appends NeueZeile plus CrLf at the end of the active editor, first adding CrLf when the text
	''' does not already end with it. SetCursorPos moves the caret to the end so SelectedText
	''' inserts there. Nothing happens when no editor is open or the line is empty.
	''' </summary>
	Public Sub TeachIn(ByRef NeueZeile As String)
		If LastActiveChildWindow <= 0 Then Exit Sub
		If Len(NeueZeile) = 0 Then Exit Sub

		Dim OldText As String
		OldText = CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Text
		Dim AddText As String = NeueZeile & CrLf

		If Len(OldText) <> 0 Then
			If Right(OldText, 2) <> CrLf Then
				AddText = CrLf & AddText
			End If
		End If
		SetCursorPos(Len(OldText))
		CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).SelectedText = AddText
	End Sub

	''' <summary>
	''' Inserts NeueZeile at the caret, replacing any selection, after a line break unless the
	''' text is empty.
	''' </summary>
	Public Sub TeachInOnPos(ByRef NeueZeile As String)
		If LastActiveChildWindow <= 0 Then Exit Sub
		If Len(NeueZeile) = 0 Then Exit Sub

		Dim OldText As String
		OldText = CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Text
		Dim AddText As String = NeueZeile

		If Len(OldText) <> 0 Then
			AddText = CrLf & AddText
		End If
		CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).SelectedText = AddText
	End Sub

	''' <summary>
	''' Expands DOUTLow into PinDA 0 to 7 and DOUTHigh into PinDA 8 to 15, then repaints panel 1.
	''' Example: DOUTLow &amp;H05 switches PinDA(0) and PinDA(2) on. ActionAllowed is False while
	''' the array changes and is set again only after DoEvents has handled pending messages.
	''' </summary>
	Public Sub ShowDOUT()
		Dim DOUTBit As Short

		ActionAllowed = False
		For DOUTBit = 0 To 7
			If (DOUTLow And Power2(DOUTBit)) = 0 Then
				PinDA(DOUTBit) = False
			Else
				PinDA(DOUTBit) = True
			End If
			If (DOUTHigh And Power2(DOUTBit)) = 0 Then
				PinDA(DOUTBit + 8) = False
			Else
				PinDA(DOUTBit + 8) = True
			End If
		Next DOUTBit
		System.Windows.Forms.Application.DoEvents()
		ActionAllowed = True

		PinsZeichnen(&H1US)
	End Sub

	''' <summary>
	''' Keeps only the characters 0, 1 and upper-case X, in their order; unlike NormBitMask16 it
	''' neither pads nor cuts. Example: "10_x1" gives "101".
	''' </summary>
	Function ClipBitMask(ByRef BitMuster As String) As String
		Dim BitState As String
		Dim Counter As Integer
		Dim Resultat As String = ""

		For Counter = 1 To Len(BitMuster)
			BitState = Mid(BitMuster, Counter, 1)
			Select Case BitState
				Case "0"
				Case "1"
				Case "X"
				Case Else
					GoTo ToScheiss
			End Select
			Resultat = Resultat & BitState
ToScheiss:
		Next Counter
		ClipBitMask = Resultat
	End Function


	''' <summary>
	''' Splits one program line into a label, a command and up to 11 parameters. A ';' starts a
	''' comment, and a first word ending in ':' (other than ':' alone) is the label. The command is
	''' the first Befehle name that the upper-cased rest starts with, so order in Befehle matters
	''' when one name is a prefix of another. Parameters are the remaining space-separated words in
	''' their original case, and Parameter must have room for indices 0 to 10.
	''' </summary>
	Public Sub ZeileZerlegen(ByRef Text As String, ByRef Label As String, ByRef Befehl As String, ByRef Parameter() As String, ByRef AnzPar As Short)
		Dim Buffer As String
		Dim Position As Integer
		Dim Index As Integer

		AnzPar = 0
		Label = ""
		Befehl = ""
		Buffer = Trim(Text)
		If Len(Buffer) = 0 Then Exit Sub

		Position = InStr(1, Buffer, ";") ' Enthaelt die Zeile einen Kommentar?
		If Position > 0 Then
			If Position = 1 Then ' Stimmt, Zeile vollständig entfernen
				Buffer = ""
			Else
				Buffer = Trim(Left(Buffer, Position - 1))
			End If
		End If

		If Len(Buffer) = 0 Then Exit Sub

		' The trailing blank guarantees that InStr finds a space after the last word.
		Buffer = Buffer & " "
		Position = InStr(1, Buffer, " ") ' Blank finden und damit alle
		Label = Left(Buffer, Position - 1)
		If Right(Label, 1) <> ":" Then ' weiteren Teile abzweigen (Label, Befehl, Parameter)
			Label = ""
		Else ' Checken, daß Label kein Befehl ist
			If Len(Label) > 1 Then
				Label = Left(Label, Len(Label) - 1)
				Buffer = LTrim(Mid(Buffer, Position))
			Else
				Label = ""
			End If
		End If

		If Len(Buffer) = 0 Then Exit Sub

		' Example: "Start: digitalausgang 3 1 ; an" gives Label "Start", Befehl "DIGITALAUSGANG ",
		' parameters "3" and "1", and AnzPar 2. When no name matches, Befehl stays empty and all
		' remaining words become parameters.
		If Len(Befehl) = 0 Then
			Dim BufferUpper As String = UCase(Buffer)
			For Index = 0 To MaxBefehl
				If InStr(1, BufferUpper, Befehle(Index).name) = 1 Then
					Befehl = Befehle(Index).name
					If Right(Befehl, 1) = " " Then
						Buffer = LTrim(Mid(Buffer, Len(Befehl)))
					Else
						Buffer = LTrim(Mid(Buffer, Len(Befehl) + 1))
					End If
					Exit For
				End If
			Next Index
		End If

		If Len(Buffer) = 0 Then Exit Sub

		' Each pass takes the word before the next blank; with more than 11 words the rest are
		' left unread.
		For Index = 0 To 10
			Position = InStr(1, Buffer, " ")
			Parameter(Index) = Left(Buffer, Position - 1)
			AnzPar = AnzPar + 1
			Buffer = LTrim(Mid(Buffer, Position))
			If Len(Buffer) = 0 Then Exit For
		Next Index
	End Sub

	''' <summary>
	''' Returns the line with uniform spacing. Runs of blanks and control characters become one
	''' space, and '=', '&lt;', '&gt;' and ',' are set off by spaces, while "&lt;=", "&lt;&gt;" and
	''' "&gt;=" stay joined. Everything from ';' on is dropped. Example: "A&lt;=5,B" gives "A &lt;=
	''' 5 , B".
	''' </summary>
	Public Function NormZeile(ByRef Text As String) As String
		Dim Kom As String
		Dim i As Integer
		Dim ch As String
		Dim Flag As Boolean

		NormZeile = ""
		Flag = False
		For i = 1 To Len(Text)
			ch = Mid(Text, i, 1)
			Select Case ch
				' Flag is True after a kept character, so a blank is written only once and never
				' at the start.
				Case Is <= " "
					If Flag Then
						NormZeile = NormZeile & " "
						Flag = False
					End If
				' After '<' or '>' the '=' joins them; after a space only "= " is added, otherwise
				' " = ".
				Case "="
					Kom = Right(NormZeile, 1)
					Select Case Kom
						Case "<"
						Case ">"
						Case " "
						Case Else
							NormZeile = NormZeile & " = "
							GoTo NScheiss
					End Select
					NormZeile = NormZeile & "= "
NScheiss:
					Flag = False
				' After '<' a space follows unless '=' or '>' comes next, which keeps "<=" and
				' "<>" together.
				Case "<"
					Kom = Right(NormZeile, 1)
					If Kom = " " Then
						NormZeile = NormZeile & "<"
						Flag = True
						If Not i >= Len(Text) Then
							ch = Mid(Text, i + 1, 1)
							Select Case ch
								Case "="
								Case ">"
								Case Else
									NormZeile = NormZeile & " "
							End Select
							Flag = False
						End If
					Else
						NormZeile = NormZeile & " <"
						Flag = True
						If Not i >= Len(Text) Then
							ch = Mid(Text, i + 1, 1)
							Select Case ch
								Case "="
								Case ">"
								Case Else
									NormZeile = NormZeile & " "
							End Select
							Flag = False
						End If
					End If
				' A '>' joins a preceding '<' to form "<>" and is followed by a space unless '='
				' comes next.
				Case ">"
					Kom = Right(NormZeile, 1)
					If (Kom = " ") Or (Kom = "<") Then
						NormZeile = NormZeile & ">"
						Flag = True
						If Not (i >= Len(Text)) Then
							ch = Mid(Text, i + 1, 1)
							Select Case ch
								Case "="
								Case Else
									NormZeile = NormZeile & " "
							End Select
							Flag = False
						End If
					Else
						NormZeile = NormZeile & " >"
						Flag = True
						If Not i >= Len(Text) Then
							ch = Mid(Text, i + 1, 1)
							Select Case ch
								Case "="
								Case Else
									NormZeile = NormZeile & " "
							End Select
							Flag = False
						End If
					End If
				Case ","
					If Right(NormZeile, 1) = " " Then NormZeile = NormZeile & ", " Else NormZeile = NormZeile & " , "
					Flag = False
				Case ";"
					Exit For
				Case Else
					NormZeile = NormZeile & ch
					Flag = True
			End Select
		Next i

		NormZeile = Trim(NormZeile)
	End Function

	''' <summary>
	''' True for non-empty text of digits with at most one '.', and with '+' or '-' only as the
	''' first character. Example: "-3.5" passes, while "3.5.1" and "3-5" fail.
	''' </summary>
	Function CheckSignedFloat(ByRef Zahl As String) As Boolean
		Dim StartCheck As Boolean
		Dim Counter As Integer
		Dim Zeichen As String

		CheckSignedFloat = False
		StartCheck = True
		If Len(Zahl) <> 0 Then
			CheckSignedFloat = True
			For Counter = 1 To Len(Zahl)
				Zeichen = Mid(Zahl, Counter, 1)
				If (Zeichen >= "0") And (Zeichen <= "9") Then
				ElseIf Zeichen = "." Then
					If Not StartCheck Then
						CheckSignedFloat = False
						Exit For
					End If
					StartCheck = False
				ElseIf Zeichen = "+" Or Zeichen = "-" Then
					If Counter > 1 Then
						CheckSignedFloat = False
						Exit For
					End If
				Else
					CheckSignedFloat = False
					Exit For
				End If
			Next Counter
		End If
	End Function

	''' <summary>
	''' Dir with the Hidden, System and ReadOnly flags also finds such files; any error, such as an
	''' invalid path, leaves the result False.
	''' </summary>
	Function ExistFile(ByRef DateiName As String) As Boolean
		ExistFile = False
		On Error GoTo DateiScheiss
		If Dir(DateiName, FileAttribute.Hidden Or FileAttribute.System Or FileAttribute.ReadOnly) <> "" Then
			ExistFile = True
		End If
DateiScheiss:
	End Function

	''' <summary>
	''' Adds a trailing backslash when it is missing: "C:\Daten" becomes "C:\Daten\".
	''' </summary>
	Function CompletePathName(ByRef Pfad As String) As String
		If Right(Pfad, 1) <> "\" Then
			CompletePathName = Pfad + "\"
		Else
			CompletePathName = Pfad
		End If
	End Function

	''' <summary>
	''' MinLong and MaxLong return the smaller or larger of two Integers; LoadIniFile nests them to
	''' clamp values, e.g. MaxLong(1, MinLong(32, x)) keeps x within 1 to 32.
	''' </summary>
	Public Function MinLong(ByVal W1 As Integer, ByVal W2 As Integer) As Integer
		If W2 < W1 Then
			MinLong = W2
		Else
			MinLong = W1
		End If
	End Function

	Public Function MaxLong(ByVal W1 As Integer, ByVal W2 As Integer) As Integer
		If W2 < W1 Then
			MaxLong = W1
		Else
			MaxLong = W2
		End If
	End Function

	''' <summary>
	''' Cuts the text from the last '.' on: "prog.v2.cbp" gives "prog.v2", ".cbp" gives an empty
	''' string, and a name without a dot comes back unchanged.
	''' </summary>
	Function ClipExtension(ByRef FileName As String) As String
		Dim Counter As Integer
		Dim PosPoint As Integer
		Dim Lenght_Renamed As Integer

		ClipExtension = FileName
		Lenght_Renamed = Len(FileName)
		If Lenght_Renamed > 0 Then
			PosPoint = 0
			For Counter = Lenght_Renamed To 1 Step -1
				If Mid(FileName, Counter, 1) = "." Then
					PosPoint = Counter
					Exit For
				End If
			Next Counter
			If PosPoint = 1 Then
				ClipExtension = ""
			ElseIf PosPoint > 1 Then
				ClipExtension = Left(FileName, PosPoint - 1)
			End If
		End If
	End Function

	''' <summary>
	''' Cancel is 0 after saving and 3 when the dialog is cancelled or the file could not be written.
	''' </summary>
	Public Sub FileSaveAs(ByRef Cancel As Short)
		On Error Resume Next

		Dim TempNewFileName As String
		Dim TempNewFileTitle As String
		' The dialog proposes the current file title with its extension replaced by .cbp.
		Dim Title As String = ClipExtension(ChildEditInfo(ActiveChildWindow).FileTitle)

		mdiObrivoMain.CommonDialog1Save.FileName = ""
		mdiObrivoMain.CommonDialog1Save.DefaultExt = "cbp"
		mdiObrivoMain.CommonDialog1Save.Title = "Speichern unter"
		mdiObrivoMain.CommonDialog1Save.Filter = "obrivo - Programme (*.cbp)|*.cbp"
		mdiObrivoMain.CommonDialog1Save.FileName = Title & ".cbp"
		mdiObrivoMain.CommonDialog1Save.FilterIndex = 1
		If Not (mdiObrivoMain.CommonDialog1Save.ShowDialog = Windows.Forms.DialogResult.Cancel) Then
			TempNewFileName = mdiObrivoMain.CommonDialog1Save.FileName
			TempNewFileTitle = System.IO.Path.GetFileName(mdiObrivoMain.CommonDialog1Save.FileName)

			FileSave(TempNewFileName)
			If ChangeFlag Then Cancel = 3 : Exit Sub
			ChildEditInfo(ActiveChildWindow).FileName = TempNewFileName
			ChildEditInfo(ActiveChildWindow).FileTitle = TempNewFileTitle
			' The title gets the "[n] path" form that LoadFile uses, without the '!' mark.
			mdiObrivoMain.ActiveMdiChild.Text = "[" & Trim(Str(ActiveChildWindow)) & "] " & TempNewFileName

			SetFileSaveFlag(ActiveChildWindow, False) 'Kein Buchstabe voran
			Cancel = 0
		Else
			Cancel = 3
		End If
	End Sub

	''' <summary>
	''' Writes the active editor's text to FileName in binary mode. An existing file is deleted
	''' first because opening in binary mode does not shorten it, so a shorter text would leave the
	''' old file's tail behind.
	''' </summary>
	Public Sub FileSave(ByRef FileName As String)
		Dim FileExist As String
		Dim DateiNummer As Integer
		FileExist = Dir(FileName, FileAttribute.Normal)
		DateiNummer = FreeFile()
		Dim EditTextOut As String = ""
		EditTextOut = CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Text
		Try
			If FileExist <> "" Then Kill(FileName)
			FileOpen(DateiNummer, FileName, OpenMode.Binary, OpenAccess.Write, OpenShare.LockReadWrite)
			FilePut(DateiNummer, EditTextOut)
			FileClose(DateiNummer)
			' ChangeFlag is False after a successful write and True when the file could not be
			' written, so the callers keep the window's name and change mark.
			ChangeFlag = False
		Catch ex As Exception
			MsgBox("Kein Schreibzugriff auf diese Datei")
			ChangeFlag = True
		End Try
	End Sub

	''' <summary>
	''' Sets each setting to its built-in default, then overrides it from Obrivo.ini. Through
	''' GetPrivateIniString, any missing key is written back with the default. The Init* values are
	''' what SaveIniFile later stores.
	''' </summary>
	Public Sub LoadIniFile()
		Dim Counter As Integer
		Dim wert As String
		Dim Abteilung As String
		Dim IniName As String
		Dim HelpWindowValue As Short

		' The file lies next to IniPath; CompletePathName makes sure a backslash separates the
		' two.
		IniName = CompletePathName(mdiObrivoMain.IniPath) + "Obrivo.ini"
		InitObrivoComPort = "COM1"
		Abteilung = "SerialPort"	' Com-Port der Obrivo-Elektronik
		GetPrivateIniString(IniName, Abteilung, "COM", "", InitObrivoComPort)

		KommunikationsParameter.HomeWertX = 30000
		KommunikationsParameter.HomeWertY = 30000
		KommunikationsParameter.IstSchritteX = 0
		KommunikationsParameter.IstSchritteY = 0
		KommunikationsParameter.NullPunktX = 0
		KommunikationsParameter.NullPunktY = 0
		KommunikationsParameter.AchsFaktorX = 1.0!
		KommunikationsParameter.AchsFaktorY = 1.0!
		KommunikationsParameter.RampeStart = 50
		KommunikationsParameter.DrehRampeStart = 50
		KommunikationsParameter.FGMax1Achs = 250
		KommunikationsParameter.FGMax2Achs = 250
		KommunikationsParameter.FKMax = 250
		KommunikationsParameter.RampeNr = 6
		KommunikationsParameter.DrehRampeNr = 3

		Abteilung = "SMot"	 '  Getrennter Abschnitt mit Schrittmotorparametern
		wert = Str(KommunikationsParameter.HomeWertX)
		GetPrivateIniString(IniName, Abteilung, "MaxSMot1", "", wert)
		KommunikationsParameter.HomeWertX = CInt(Val(wert))
		wert = Str(KommunikationsParameter.HomeWertY)
		GetPrivateIniString(IniName, Abteilung, "MaxSMot2", "", wert)
		KommunikationsParameter.HomeWertY = CInt(Val(wert))
		wert = Str(KommunikationsParameter.IstSchritteX)
		GetPrivateIniString(IniName, Abteilung, "PosSMot1", "", wert)
		KommunikationsParameter.IstSchritteX = CInt(Val(wert))
		wert = Str(KommunikationsParameter.IstSchritteY)
		GetPrivateIniString(IniName, Abteilung, "PosSMot2", "", wert)
		KommunikationsParameter.IstSchritteY = CInt(Val(wert))
		wert = Str(KommunikationsParameter.NullPunktX)
		GetPrivateIniString(IniName, Abteilung, "NulPosSMot1", "", wert)
		KommunikationsParameter.NullPunktX = CInt(Val(wert))
		wert = Str(KommunikationsParameter.NullPunktY)
		GetPrivateIniString(IniName, Abteilung, "NullPosSMot2", "", wert)
		KommunikationsParameter.NullPunktY = CInt(Val(wert))
		wert = Str(KommunikationsParameter.AchsFaktorX)
		GetPrivateIniString(IniName, Abteilung, "FaktorSMot1", "", wert)
		KommunikationsParameter.AchsFaktorX = CSng(Val(wert))
		wert = Str(KommunikationsParameter.AchsFaktorY)
		GetPrivateIniString(IniName, Abteilung, "FaktorSMot2", "", wert)
		KommunikationsParameter.AchsFaktorY = CSng(Val(wert))
		wert = Str(KommunikationsParameter.RampeStart)
		GetPrivateIniString(IniName, Abteilung, "FMin", "", wert)
		KommunikationsParameter.RampeStart = CShort(Val(wert))
		wert = Str(KommunikationsParameter.DrehRampeStart)
		GetPrivateIniString(IniName, Abteilung, "FDMin", "", wert)
		KommunikationsParameter.DrehRampeStart = CShort(Val(wert))
		wert = Str(KommunikationsParameter.FGMax1Achs)
		GetPrivateIniString(IniName, Abteilung, "FGMax1", "", wert)
		KommunikationsParameter.FGMax1Achs = CShort(Val(wert))
		wert = Str(KommunikationsParameter.FGMax2Achs)
		GetPrivateIniString(IniName, Abteilung, "FGMax2", "", wert)
		KommunikationsParameter.FGMax2Achs = CShort(Val(wert))
		wert = Str(KommunikationsParameter.FKMax)
		GetPrivateIniString(IniName, Abteilung, "FKMax", "", wert)
		KommunikationsParameter.FKMax = CShort(Val(wert))
		wert = Str(KommunikationsParameter.RampeNr)
		GetPrivateIniString(IniName, Abteilung, "Rampe1", "", wert)
		KommunikationsParameter.RampeNr = CShort(Val(wert))
		wert = Str(KommunikationsParameter.DrehRampeNr)
		GetPrivateIniString(IniName, Abteilung, "Rampe2", "", wert)
		KommunikationsParameter.DrehRampeNr = CShort(Val(wert))

		Abteilung = "Colors"	'  Displaycolors-Information
		' Defaults are an opaque grey background, red pins and black text, with blue keywords and
		' lime comments; colours are stored as signed ARGB integers.
		InitHintergrundFarbe = System.Drawing.Color.FromArgb(Grau)
		InitPinFarbe = System.Drawing.Color.FromArgb(Rot)
		InitZeichenFarbe = System.Drawing.Color.FromArgb(Schwarz)
		InitKeyWordColor = Color.Blue
		InitCommentColor = Color.Lime
		wert = CStr(InitHintergrundFarbe.ToArgb)
		GetPrivateIniString(IniName, Abteilung, "BackColor", "", wert)
		InitHintergrundFarbe = System.Drawing.Color.FromArgb(CInt(Val(wert)))
		wert = CStr(InitPinFarbe.ToArgb)
		GetPrivateIniString(IniName, Abteilung, "PinColor", "", wert)
		InitPinFarbe = System.Drawing.Color.FromArgb(CInt(Val(wert)))
		wert = CStr(InitZeichenFarbe.ToArgb)
		GetPrivateIniString(IniName, Abteilung, "TextColor", "", wert)
		InitZeichenFarbe = System.Drawing.Color.FromArgb(CInt(Val(wert)))
		wert = CStr(InitKeyWordColor.ToArgb)
		GetPrivateIniString(IniName, Abteilung, "KeyWordColor", "", wert)
		InitKeyWordColor = Color.FromArgb(CInt(Val(wert)))
		wert = CStr(InitCommentColor.ToArgb)
		GetPrivateIniString(IniName, Abteilung, "CommentColor", "", wert)
		InitCommentColor = Color.FromArgb(CInt(Val(wert)))

		' The working colours start as copies of the Init values; SaveIniFile writes only the Init
		' values.
		HintergrundFarbe = InitHintergrundFarbe
		PinFarbe = InitPinFarbe
		ZeichenFarbe = InitZeichenFarbe
		KeyWordColor = InitKeyWordColor
		CommentColor = InitCommentColor

		Abteilung = "Test"	 '  Testbedingungen
		InitOnlineModus = 0
		wert = Str(InitOnlineModus)
		GetPrivateIniString(IniName, Abteilung, "OnlineMode", "", wert)
		InitOnlineModus = CShort(Val(wert))
		' Any nonzero value becomes True (-1), the ONLINEMODUS value the hardware functions
		' compare with.
		If InitOnlineModus Then InitOnlineModus = True
		OnlineModus = InitOnlineModus

		Abteilung = "Editor"	 '  Editor-Information
		InitIdentifierCase = 0
		wert = Str(InitIdentifierCase)
		GetPrivateIniString(IniName, Abteilung, "IdentifierCase", "", wert)
		InitIdentifierCase = CShort(Val(wert))
		' IdentifierCase is clamped to 0 to 2 and TabWidth to 1 to 32, so a stored tab width of 40
		' gives 32.
		InitIdentifierCase = MaxInt(0, MinInt(2, InitIdentifierCase))
		IdentifierCase = InitIdentifierCase
		InitTabStepWidth = 2
		wert = Str(InitTabStepWidth)
		GetPrivateIniString(IniName, Abteilung, "TabWidth", "", wert)
		InitTabStepWidth = CInt(Val(wert))
		InitTabStepWidth = MaxLong(1, MinLong(32, InitTabStepWidth))
		TabStepWidth = InitTabStepWidth
		InitUseAutoIndent = True
		wert = Str(InitUseAutoIndent)
		GetPrivateIniString(IniName, Abteilung, "AutoIndent", "", wert)
		InitUseAutoIndent = CShort(Int(Val(wert)))
		' Any nonzero value becomes True (-1) and 0 stays False.
		If InitUseAutoIndent = 0 Then InitUseAutoIndent = False Else InitUseAutoIndent = True
		UseAutoIndent = InitUseAutoIndent

		' The help window defaults to shown (1); only the value 1 checks the menu item.
		wert = "1"
		GetPrivateIniString(IniName, Abteilung, "ProgrammierHilfeFenster", "", wert)
		HelpWindowValue = CShort(Int(Val(wert)))
		If HelpWindowValue = 1 Then
			mdiObrivoMain.mnuWinProgHelp.Checked = True
		Else
			mdiObrivoMain.mnuWinProgHelp.Checked = False
		End If

		ObrivoComPort = InitObrivoComPort

		Abteilung = "RecentFiles"	 '  letzte geöffnete Dateien
		For Counter = 0 To (RecentFiles.Length - 1)
			RecentFiles(Counter) = "Kein Eintrag"
			wert = RecentFiles(Counter)
			GetPrivateIniString(IniName, Abteilung, "RecentFile" & Counter, "", wert)
			' A stored "0" or "-1" counts as an empty slot, which keeps "Kein Eintrag".
			If (wert.Equals("0") = False) And (wert.Equals("-1") = False) Then
				RecentFiles(Counter) = wert
			End If
		Next

		Abteilung = "PageSettings" '  Druckeinstellungen
		'Header enthält den Wert der Checkbox in den PageSettings
		InitHeader = True
		wert = Str(InitHeader)
		GetPrivateIniString(IniName, Abteilung, "Header", "", wert)
		' Convert.ToBoolean accepts only True or False, in any case; any other text in the entry
		' raises an exception.
		InitHeader = Convert.ToBoolean(wert)
		If InitHeader = False Then 'wenn Wert 0 , soll False sein
			InitHeader = False
		Else
			InitHeader = True
		End If
		Header = InitHeader
		'Footer enthält den Wert der Checkbox in den PageSettings
		InitFooter = True
		wert = Str(InitFooter)
		GetPrivateIniString(IniName, Abteilung, "Footer", "", wert)
		InitFooter = Convert.ToBoolean(wert)
		If InitFooter = False Then 'wenn Wert 0 , soll False sein
			InitFooter = False
		Else
			InitFooter = True
		End If
		Footer = InitFooter
		'Author enthält den Namen des Autors in den PageSettings
		InitAuthor = "Unbekannt"
		wert = InitAuthor
		GetPrivateIniString(IniName, Abteilung, "Author", "", wert)
		InitAuthor = wert
		Author = InitAuthor
	End Sub

	''' <summary>
	''' Puts the caret at Position in the active editor with no selection; negative positions become
	''' 0.
	''' </summary>
	Public Sub SetCursorPos(ByRef Position As Integer)
		CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Select(MaxLong(0, Position), 0)
	End Sub

#Region "Funktionen"
	''' <summary>
	''' Milliseconds since system start divided by 1000: 12345 ticks give 12.345 seconds.
	''' </summary>
	Public Function fktGetTimer() As Single
		fktGetTimer = (GetTickCount() / 1000.0!)
	End Function

	''' <summary>
	''' MaxInt and MinInt are the Short versions of MaxLong and MinLong; LoadIniFile uses them to
	''' clamp IdentifierCase to 0 to 2.
	''' </summary>
	Public Function MaxInt(ByVal W1 As Short, ByVal W2 As Short) As Short
		If W2 < W1 Then
			MaxInt = W1
		Else
			MaxInt = W2
		End If
	End Function

	Public Function MinInt(ByVal W1 As Short, ByVal W2 As Short) As Short
		If W2 < W1 Then
			MinInt = W2
		Else
			MinInt = W1
		End If
	End Function


#End Region

	''' <summary>
	''' Reads the whole file into a string sized by FileLen and puts it into the active editor. It
	''' then formats all text as black Courier New 10 and moves the caret to the start. A missing
	''' file closes the window that ActiveChildWindow points to and shows a message; other
	''' exceptions pass to the caller.
	''' </summary>
	Public Sub FileLoad(ByRef FileName As String)
		Dim DateiNummer As Integer
		Dim TextString As String
		Dim LengString As Integer

		Try
			LengString = CInt(FileLen(FileName))
			TextString = Space(LengString)
			DateiNummer = FreeFile()
			FileOpen(DateiNummer, FileName, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
			FileGet(DateiNummer, TextString)
			FileClose(DateiNummer)
			Dim RTB As System.Windows.Forms.RichTextBox

			CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Text = TextString
			RTB = CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox)
			RTB.SelectionStart = 0
			RTB.SelectionLength = Len(CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Text)
			RTB.SelectionFont = New Font("Courier New", 10, FontStyle.Regular)
			RTB.SelectionColor = Color.FromArgb(Schwarz)

			RTB.SelectionStart = 0
			RTB.SelectionLength = 0
			RTB = Nothing
			TextString = ""
		Catch ex As System.IO.FileNotFoundException
			ChildEditor(ActiveChildWindow).Close()
			MsgBox("Datei nicht vorhanden", MsgBoxStyle.Exclamation, "Datei-Fehler")
		End Try


	End Sub

	''' <summary>
	''' Returns the characters after the last backslash, building the result from the end:
	''' "C:\Daten\a.cbp" gives "a.cbp", and a name without a backslash comes back whole.
	''' </summary>
	Public Function ExtractFileName(ByRef FileName As String) As String
		Dim Counter As Integer
		Dim Zeichen As String

		ExtractFileName = ""
		For Counter = Len(FileName) To 1 Step -1
			Zeichen = Mid(FileName, Counter, 1)
			If Zeichen = "\" Then Exit For
			ExtractFileName = Zeichen + ExtractFileName
		Next Counter
	End Function

	''' <summary>
	''' Switches the UI between editing (Modus True) and a running program (Modus False). Menus and
	''' the editor's write access follow Modus, and so do the Stop item and picInterface unless
	''' SyntaxCheckOnly is set. When a real run starts, every dialog whose bit is set in OpenWindows
	''' is closed. Example: OpenWindows &amp;H0A closes frmAnaOut and frmDigiOut.
	''' </summary>
	Public Sub SetRunMode(ByVal SyntaxCheckOnly As Boolean, ByVal Modus As Boolean)
		'Sperrt das Menü und gewisse Bereiche des Editorfenster
		ProgramIsRunning = Not Modus
		mdiObrivoMain.mnuFile.Enabled = Modus
		mdiObrivoMain.mnuEdit.Enabled = Modus
		mdiObrivoMain.mnuRunSyntaxCheck.Enabled = Modus
		mdiObrivoMain.mnuRunExecute.Enabled = Modus
		If SyntaxCheckOnly = False Then mdiObrivoMain.mnuRunStop.Enabled = Not Modus
		mdiObrivoMain.mnuOption.Enabled = Modus
		If LastActiveChildWindow > 1 Then mdiObrivoMain.mnuWindows.Enabled = Modus
		mdiObrivoMain.mnuInfo.Enabled = Modus
		CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).ReadOnly = Not Modus
		If SyntaxCheckOnly = False Then mdiObrivoMain.picInterface.Enabled = Modus


		If SyntaxCheckOnly = False Then
			If Modus = False Then
				'Start: schliesst alle offenen Dialoge
				If (OpenWindows And 1) = 1 Then frmAnaIn.Close()
				If (OpenWindows And 2) = 2 Then frmAnaOut.Close()
				If (OpenWindows And 4) = 4 Then frmDigiIn.Close()
				If (OpenWindows And 8) = 8 Then frmDigiOut.Close()
				If (OpenWindows And &H10) = &H10 Then frmEditParam.Close()
				If (OpenWindows And &H20) = &H20 Then frmFarbe.Close()
				If (OpenWindows And &H40) = &H40 Then frmParameter.Close()
				If (OpenWindows And &H80) = &H80 Then frmSMot.Close()
				If (OpenWindows And &H100) = &H100 Then frmSonderFunk.Close()
				If (OpenWindows And &H200) = &H200 Then frmTest.Close()
				If (OpenWindows And &H400) = &H400 Then frmDebug.Close()
				If (OpenWindows And ProParam.ProgrammierFenster) = ProParam.ProgrammierFenster Then
				End If
				'Ende: schliesst alle offenen Dialoge
			End If
		End If
	End Sub

	''' <summary>
	''' Shows the print dialog for docToPrint. On OK it sets PageNumber to 0 and copies the active
	''' editor's text into strToPrint before calling Print, so both are set before printing begins.
	''' </summary>
	Public Sub FilePrint()
		Dim dr As DialogResult

		mdiObrivoMain.CommonDialog1Print.AllowSomePages = False
		mdiObrivoMain.CommonDialog1Print.AllowSelection = False
		mdiObrivoMain.CommonDialog1Print.ShowHelp = True
		mdiObrivoMain.CommonDialog1Print.Document = mdiObrivoMain.docToPrint

		dr = mdiObrivoMain.CommonDialog1Print.ShowDialog

		If (dr = DialogResult.OK) Then
			PageNumber = 0

			mdiObrivoMain.strToPrint = CType(mdiObrivoMain.ActiveMdiChild.ActiveControl, RichTextBox).Text
			mdiObrivoMain.docToPrint.Print()
		End If
	End Sub

	Public Sub PrintStatus(ByRef Text As String)
		mdiObrivoMain.StatusLabel.Text = Text
	End Sub

	''' <summary>
	''' Turns a pin mask into a number, with the first character as bit 15 and the last as bit 0;
	''' only '1' sets a bit, and X and 0 give 0. The mask passes through NormBitMask16 first, so
	''' "1X01" becomes "XXXXXXXXXXXX1X01" and yields 8 + 1 = 9. GetDIN runs before the conversion;
	''' if it reports an error, the result is 0 and ErrorCode holds that error.
	''' </summary>
	Public Function fktValB(ByRef Text As String, ByRef ErrorCode As Short) As Integer
		Dim Index As Short
		Dim PinWert As Integer

		fktValB = 0

		PinWert = 0
		ObrivoCommunication.GetDIN(ErrorCode)
		If ErrorCode Then Exit Function

		Dim StringValB As String = Text
		NormBitMask16(StringValB)

		If CheckMask16(StringValB) <> -1 Then
			ErrorCode = 3
			Exit Function
		End If

		For Index = 1 To 16
			If Mid(StringValB, Index, 1) = "1" Then PinWert = PinWert Or Power2Lng(16 - Index)
		Next Index

		fktValB = PinWert
	End Function

	''' <summary>
	''' Integer version of Power2: 2 to the power Bit for 1 to 15, and 1 for anything else.
	''' </summary>
	Function Power2Lng(ByRef Bit As Short) As Integer
		Select Case Bit
			Case 1
				Power2Lng = &H2
			Case 2
				Power2Lng = &H4
			Case 3
				Power2Lng = &H8
			Case 4
				Power2Lng = &H10
			Case 5
				Power2Lng = &H20
			Case 6
				Power2Lng = &H40
			Case 7
				Power2Lng = &H80
			Case 8
				Power2Lng = &H100
			Case 9
				Power2Lng = &H200
			Case 10
				Power2Lng = &H400
			Case 11
				Power2Lng = &H800
			Case 12
				Power2Lng = &H1000
			Case 13
				Power2Lng = &H2000
			Case 14
				Power2Lng = &H4000
			Case 15
				Power2Lng = &H8000
			Case Else
				Power2Lng = &H1
		End Select
	End Function

	''' <summary>
	''' Expands DINLow into PinDE 0 to 7 and DINHigh into PinDE 8 to 15, then repaints only the
	''' PinDE group (bit 4). Example: DINHigh &amp;H80 sets PinDE(15).
	''' </summary>
	Public Sub ShowDIN()
		Dim DINBit As Short

		For DINBit = 0 To 7
			If (DINLow And Power2(DINBit)) = 0 Then
				PinDE(DINBit) = False
			Else
				PinDE(DINBit) = True
			End If
		Next DINBit
		For DINBit = 0 To 7
			If (DINHigh And Power2(DINBit)) = 0 Then
				PinDE(DINBit + 8) = False
			Else
				PinDE(DINBit + 8) = True
			End If
		Next DINBit
		PinsZeichnen(4)
	End Sub


End Module
