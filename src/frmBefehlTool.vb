Option Strict Off
Option Explicit On
''' <summary>
''' Dialog that inserts syntax templates for the teaching language into the program editor. Load
''' builds the command table; the category combo (Combo2) filters the command combo (Combo1);
''' "Einfügen" inserts the chosen template; "?" opens the help file.
''' </summary>
Friend Class frmBefehlTool
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Refills the command list from the whole table each time a category is chosen, and runs once
	''' during Load when Combo2.SelectedIndex is set to 0.
	''' </summary>
	Private Sub Combo2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo2.SelectedIndexChanged
		' i is the table index walked by the loop below. The handler keeps no other state between
		' calls and reads the chosen category from Combo2.SelectedIndex on every pass, so each
		' call rebuilds Combo1 only from the table and the index that is current when the event
		' fires.
		Dim i As Integer
		
		' The old list has to go first; otherwise entries from the previous category would stay in
		' the list.
		Combo1.Items.Clear()
		' The loop runs from index 0 to the table's upper bound, so it sees every row Load
		' created. With the table Load builds, index 7 lets through five entries (Div, Mod, And,
		' Or and Not). Index 15 lets through only If...Then...EndIf, and index 0 lets through all
		' 77 entries.
		For i = 0 To UBound(OBRIVOBefehlsVorgabe)
			' The category is matched by index, so BefehlsTyp_Renamed must equal the position of
			' its category in Combo2. Index 0 ("Alle") lets every entry through, so an entry whose
			' type has no category still appears under "Alle".
			If Combo2.SelectedIndex = OBRIVOBefehlsVorgabe(i).BefehlsTyp_Renamed Or Combo2.SelectedIndex = 0 Then
				' Only the display name goes into the list; the templates stay in the table.
				' Command1_Click finds the row again by this name, so the name is the only link
				' between a list entry and its table row. Both tests in the condition above are
				' always evaluated, because Or does not short-circuit, but both are plain integer
				' comparisons, so this does not change the result.
				Combo1.Items.Add(OBRIVOBefehlsVorgabe(i).BefehlsName)
			End If
		Next i
		' Throws if the chosen category matched no entry, because index 0 does not exist in an
		' empty list. Every category added to Combo2 therefore needs at least one table entry.
		' Combo1 is sorted, so this selects the alphabetically first name, not the first table
		' entry.
		Combo1.SelectedIndex = 0
	End Sub
	
	''' <summary>
	''' Inserts the template of the selected command. Combo1 is sorted, so its index does not match
	''' the table index, and the entry has to be found again by its display name.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		' r starts at 0. If no name matches, the first table entry ("Div") is inserted.
		Dim i, r As Integer
		
		' With Option Strict Off, SelectedItem, which is typed Object, is compared with the String
		' name through late binding. The scan is linear over the whole table and stops at the
		' first match. For example, choosing "Mod" ends the loop at i = 1.
		For i = 0 To UBound(OBRIVOBefehlsVorgabe)
			' The first match wins, so BefehlsName must be unique. A duplicate name would also
			' appear twice in Combo1 and always resolve to the earlier entry.
			If Combo1.SelectedItem = OBRIVOBefehlsVorgabe(i).BefehlsName Then
				' r keeps the table index of the matching row: 1 for "Mod", or 76 for "ValString (
				' )", which is the last of the 77 rows.
				r = i
				' Leaving the loop at the first hit keeps r on that row. Without Exit For the loop
				' would keep comparing, and with a duplicate name r would end on the later
				' duplicate instead.
				Exit For
			End If
		Next i
		' IdentifierCase 0 selects the upper-case template; any other value selects the mixed-case
		' one.
		If IdentifierCase = 0 Then
			' The value of IdentifierCase at the moment of the click decides the variant, so no
			' table rebuild is needed when it changes. For "Mod" this passes the string MOD to
			' TeachInOnPos. For "Sin ( )" it passes the line <Ergebnis> = SIN (<Winkel in
			' Bogenmass>) followed by vbCrLf.
			Call TeachInOnPos(OBRIVOBefehlsVorgabe(r).BefehlsVorgabeGross)
		Else
			' For the same two selections this branch passes Mod, and <Ergebnis> = Sin (<Winkel in
			' Bogenmass>) plus vbCrLf. The two variants differ only in the case of keywords and
			' command names. Placeholder text in angle brackets is identical in both, so a new
			' entry must copy its placeholders unchanged into both fields.
			Call TeachInOnPos(OBRIVOBefehlsVorgabe(r).BefehlsVorgabeAlternativ)
		End If
	End Sub
	
	''' <summary>
	''' Handler for the help button. Application.StartupPath is the folder of the running
	''' executable, so combining it with the file name finds the help file whatever the current
	''' working directory is. HelpNavigator.Topic makes the last argument a topic page inside the
	''' compiled help file, not a keyword or index search.
	''' </summary>
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		' Opens the contents topic of the help file, which lies next to the program.
		Help.ShowHelp(Me, System.IO.Path.Combine(Application.StartupPath, "OBRIVO4.chm"), HelpNavigator.Topic, "OBRIVO_Inhalt.htm")
	End Sub
	
	
	''' <summary>
	''' Builds the command table and the category list. The table must be complete before
	''' Combo2.SelectedIndex is set at the end, because that assignment fills Combo1 from the table.
	''' </summary>
	Private Sub frmBefehlTool_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Zaehler is the index of the entry being written. After each increment it also equals the
        ' number of entries written so far.
        Dim Zaehler As Integer
        ' Starting at 0 makes the first ReDim Preserve below produce exactly one element, at index
        ' 0, whatever size the shared table had before.
        Zaehler = 0

		' Each ReDim Preserve sets the upper bound to exactly Zaehler. A second run of Load
		' therefore cuts the array back to one element and rebuilds it from index 0, so reopening
		' the dialog never duplicates entries. The pattern is: grow by one, fill four fields,
		' increment Zaehler. Skipping the increment makes the next entry overwrite the previous
		' one.
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)

        ' Type numbers index Combo2 below: 7 is "math./logische Operatoren".
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 7
        ' This is the text shown in Combo1 and the key Command1_Click uses to find the row again;
        ' the two template fields below are reached only through it.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Div"
        ' Operator and constant templates have no trailing vbCrLf, so they drop into the current
        ' line. Statement and function templates end with vbCrLf and complete a line of their own.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Div"
        ' BefehlsVorgabeGross is the variant inserted when IdentifierCase is 0. For operators it
        ' is simply the upper-case form of the same word.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "DIV"
		' After this first entry Zaehler is 1, so the next ReDim Preserve raises the upper bound
		' to 1 and keeps Div at index 0.
		Zaehler = Zaehler + 1
		
		' ReDim Preserve allocates an array of the new size and copies the existing elements into
		' it, so each block keeps all earlier rows. The table grows one element at a time, 77
		' times in all.
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 7
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Mod"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Mod"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "MOD"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 7
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "And"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "And"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "AND"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 7
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Or"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Or"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "OR"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 7
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Not"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Not"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "NOT"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 6 is "math. Funktionen". Text in angle brackets is placeholder text for the user to
        ' overwrite.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 6
		' Names ending in " ( )" mark entries whose template is an assignment of the form <result>
		' = NAME (...). Names without the suffix insert a statement or a bare keyword. The suffix
		' is display text only: the filter and the lookup compare the whole name as one string and
		' never parse it.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Sin ( )"
		' The placeholder asks for the angle in radians (Bogenmass); the template adds no
		' conversion of its own.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Ergebnis> = Sin (<Winkel in Bogenmass>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Ergebnis> = SIN (<Winkel in Bogenmass>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 6
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Cos ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Ergebnis> = Cos (<Winkel in Bogenmass>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Ergebnis> = COS (<Winkel in Bogenmass>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 6
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Tan ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Ergebnis> = Tan (<Winkel in Bogenmass>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Ergebnis> = TAN (<Winkel in Bogenmass>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 6
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "ATan ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Ergebnis> = ATan (<Winkel in Bogenmass>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Ergebnis> = ATAN (<Winkel in Bogenmass>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 6
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Sqr ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Ergebnis> = Sqr (<Zahlenwert>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Ergebnis> = SQR (<Zahlenwert>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 15 is "Verzweigungen". The template is multi-line: block bodies are indented by two
        ' spaces and each line ends with vbCrLf.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 15
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "If...Then...EndIf"
		' Each line break is an explicit vbCrLf, so the whole five-line block is one string
		' inserted in a single call. EndIf is written as one word, and as ENDIF in the upper-case
		' variant, and that is the spelling the inserted text carries.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "If <Bedingung> Then" & vbCrLf & "  <Anweisung>" & vbCrLf & "Else " & vbCrLf & "  <Anweisung>" & vbCrLf & "EndIf" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "IF <Bedingung> THEN" & vbCrLf & "  <Anweisung>" & vbCrLf & "ELSE " & vbCrLf & "  <Anweisung>" & vbCrLf & "ENDIF" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 12 is "Schleifen". The Exit Do and Exit For entries below use the same category.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 12
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Do...Loop While"
		' The two Do entries differ only in the closing keyword and in the placeholder name:
		' Solange-Bedingung here and Abbruch-Bedingung below. In both, the condition sits in
		' parentheses after the keyword.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Do" & vbCrLf & "  <Anweisung>" & vbCrLf & "Loop While (<Solange-Bedingung>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "DO" & vbCrLf & "  <Anweisung>" & vbCrLf & "LOOP WHILE (<Solange-Bedingung>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 12
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Do...Loop Until"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Do" & vbCrLf & "  <Anweisung>" & vbCrLf & "Loop Until (<Abbruch-Bedingung>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "DO" & vbCrLf & "  <Anweisung>" & vbCrLf & "LOOP UNTIL (<Abbruch-Bedingung>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 12
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "For...To...Next"
		' The Step clause is part of the template, so every inserted For loop includes a
		' step-width placeholder next to the start and end placeholders.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "For <Startbedingung> To <Endbedingung> Step <Schrittweite>" & vbCrLf & "  <Anweisung>" & vbCrLf & "Next" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "FOR <Startbedingung> TO <Endbedingung> STEP <Schrittweite>" & vbCrLf & "  <Anweisung>" & vbCrLf & "NEXT" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 4 is "Deklaration".
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 4
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Const"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Const <Konstanten-Name> = <Wert>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "CONST <Konstanten-Name> = <Wert>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 4
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Dim"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Dim <Variablen-Name>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "DIM <Variablen-Name>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 14 is "Unterprogramme", which also holds Exit Sub and Exit Function.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 14
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Function"
		' The body line assigns <Rückgabewert> to <Funktionsname>, which is how this template
		' returns a value. EndFunction and the EndSub below are single words, like EndIf.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Function <Funktionsname> (<Parameter1>,<Parameter2>, ... )" & vbCrLf & "  <Anweisungen>" & vbCrLf & "  <Funktionsname> = <Rückgabewert>" & vbCrLf & "EndFunction" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "FUNCTION <Funktionsname> (<Parameter1>,<Parameter2>, ... )" & vbCrLf & "  <Anweisungen>" & vbCrLf & "  <Funktionsname> = <Rückgabewert>" & vbCrLf & "ENDFUNCTION" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 14
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Sub"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Sub <Prozedurname> (<Parameter1>,<Parameter2>, ... )" & vbCrLf & "  <Anweisungen>" & vbCrLf & "EndSub" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "SUB <Prozedurname> (<Parameter1>,<Parameter2>, ... )" & vbCrLf & "  <Anweisungen>" & vbCrLf & "ENDSUB" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' The category comes only from this type number, not from the name or the position in the
        ' table. Moving an entry to another category therefore means changing this one value.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 12
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Exit Do"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Exit Do" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "EXIT DO" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 12
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Exit For"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Exit For" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "EXIT FOR" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 14
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Exit Sub"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Exit Sub" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "EXIT SUB" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 14
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Exit Function"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Exit Function" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "EXIT FUNCTION" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 2 is "Bildschirmausgabe".
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 2
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Print"
		' Doubled quotes produce literal quote marks, so the inserted text reads: Print
		' "<AusgabeText>".
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Print ""<AusgabeText>""" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "PRINT ""<AusgabeText>""" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 2
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Clear"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Clear" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "CLEAR" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 2
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Show"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Show" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "SHOW" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 2
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Hide"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Hide" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "HIDE" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 2
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "MsgBox ( )"
		' The MsgBox placeholders come in this order: caption first, then the properties value,
		' then the message text. Only the two text arguments are wrapped in literal quotes.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Rückgabewert> = MsgBox (""<Überschrift>"",<Eigenschaftswerte>,""<Ausgabetext>"")" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Rückgabewert> = MSGBOX (""<Überschrift>"",<Eigenschaftswerte>,""<Ausgabetext>"")" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 13 is "Tastatureingaben".
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 13
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "InputBox ( )"
		' InputBox takes prompt, caption and default text, all three as quoted placeholders
		' separated by a comma and a space.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Eingegebener Wert> = InputBox (""<Aufforderungstext>"", ""<Überschrift>"", ""<Vorgabetext>"")" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Eingegebener Wert> = INPUTBOX (""<Aufforderungstext>"", ""<Überschrift>"", ""<Vorgabetext>"")" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 5 is "Konstanten". This category also holds the keyword values Absolut, Relativ, Left,
        ' Right, Off and On further down.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 5
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "True"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "True"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "TRUE"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 5
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "False"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "False"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "FALSE"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 5
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Pi"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Pi"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "PI"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 16 is "Zeit", which also holds Break and the Get... functions.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 16
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Wait"
		' The placeholder gives the wait time in seconds. The Break entry near the end of the
		' table uses the same placeholder wording and is filed under the same category, 16.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Wait <Wartezeit in s>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "WAIT <Wartezeit in s>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 8 is "messen/steuern/regeln_Ausgabe". Ranges such as 1..4 or 0..255 inside the
        ' placeholders are only hint text; nothing in this form checks them.
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 8
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DOut"
		' Output commands put the channel number first and the value second; here the value is a
		' switching state of 0 or 1.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "DOut <Nr.dig.Ausgang>,<Schaltzustand 0/1>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "DOUT <Nr.dig.Ausgang>,<Schaltzustand 0/1>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 8
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DOuts"
		' The single argument is a 16-bit 0/1 sequence covering all digital outputs. DIns ( )
		' below uses the same form as its result for the inputs.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "DOuts <16 Bit 0/1 Folge, alle dig. Ausgänge>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "DOUTS <16 Bit 0/1 Folge, alle dig. Ausgänge>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 9 is "messen/steuern/regeln_Eingabe".
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 9
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DIn ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Schaltzustand 0/1> = DIn (<Nr.dig.Eingang>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Schaltzustand 0/1> = DIN (<Nr.dig.Eingang>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 9
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DIns ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<16 Bit 0/1 Folge, alle dig. Eingänge> = DIns ( )" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<16 Bit 0/1 Folge, alle dig. Eingänge> = DINS ( )" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 8
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "AOut"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "AOut <Nr.analog.Ausgang 1..4>,<Spannungswert 0..255>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "AOUT <Nr.analog.Ausgang 1..4>,<Spannungswert 0..255>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 9
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "AIn ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Spannungswert 0..255> = AIn (<Nr.analog.Eingang 1..4>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Spannungswert 0..255> = AIN (<Nr.analog.Eingang 1..4>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 10 is "messen/steuern/regeln_Schrittmotoren".
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 10
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "SMot"
		' The reference argument takes the word Relativ or Absolut. Both words are also offered
		' near the end of the table as separate type-5 entries, so the template and the keyword
		' can be inserted one after the other.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "SMot <MotorNr. 1..2>,<Bezug (Relativ/Absolut)>,<Posit. 0..2 Mio>,<Geschwindigkeit 1..1000>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "SMOT <MotorNr. 1..2>,<Bezug (Relativ/Absolut)>,<Posit. 0..2 Mio>,<Geschwindigkeit 1..1000>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 10
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "SMotPos ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Position Absolut> = SMotPos (<MotorNr. 1..2>)"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Position Absolut> = SMOTPOS (<MotorNr. 1..2>)"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 10
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "SMotHome"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "SMotHome <MotorNr. 1..2>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "SMOTHOME <MotorNr. 1..2>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 10
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "SMotCircle"
		' The circle is given by a centre point and an angle of 0..360 degrees. Unlike SMot and
		' SMotHome, this template names no motor number.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "SMotCircle <MittelpunktX>,<MittelpunktY>,<Winkel 0..360°>,<Geschwindigkeit 1..1000>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "SMOTCIRCLE <MittelpunktX>,<MittelpunktY>,<Winkel 0..360°>,<Geschwindigkeit 1..1000>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 9
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "AInLoadTable ( )"
		' The placeholder <TabellenName> links three entries: it is the result here and the quoted
		' first argument of AInUseTable ( ) and AInTableUnit ( ) below.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<TabellenName> = AInLoadTable (""<Pfad zur Tabellendatei>"")" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<TabellenName> = AINLOADTABLE (""<Pfad zur Tabellendatei>"")" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 9
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "AInUseTable ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<umgerechneter Eingangswert> = AInUseTable (""<TabellenName>"",<Nr.analog.Eingang>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<umgerechneter Eingangswert> = AINUSETABLE (""<TabellenName>"",<Nr.analog.Eingang>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 9
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "AInTableUnit ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Masseinheit der Tabelle> = AInTableUnit (""<TabellenName>"")" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Masseinheit der Tabelle> = AINTABLEUNIT (""<TabellenName>"")" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 6
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "RandomDecimal ( )"
		' RandomDecimal and RandomInteger share category 6 with the trigonometric functions. Their
		' placeholders differ only in gebrochene versus ganze, that is, fractional versus whole
		' numbers.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<gebrochene Zufallszahl> = RandomDecimal (<gebrochene Startzahl>,<gebrochene Endzahl>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<gebrochene Zufallszahl> = RANDOMDECIMAL (<gebrochene Startzahl>,<gebrochene Endzahl>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 6
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "RandomInteger ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<ganze Zufallszahl> = RandomInteger (<ganze Startzahl>,<ganze Endzahl>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<ganze Zufallszahl> = RANDOMINTEGER (<ganze Startzahl>,<ganze Endzahl>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 16
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "GetSecond ( )"
		' The six Get... entries that follow share one structure: an assignment from a call with
		' empty parentheses, filed under type 16.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<akt. Sekundenzeit> = GetSecond ( )" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<akt. Sekundenzeit> = GETSECOND ( )" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 16
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "GetMinute ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<akt. Minutenzeit> = GetMinute ( )" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<akt. Minutenzeit> = GETMINUTE ( )" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 16
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "GetHour ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<akt. Stundenzeit> = GetHour ( )" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<akt. Stundenzeit> = GETHOUR ( )" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 16
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "GetDay ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<akt. Tag> = GetDay ( )" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<akt. Tag> = GETDAY ( )" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 16
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "GetMonth ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<akt. Monat> = GetMonth ( )" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<akt. Monat> = GETMONTH ( )" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 16
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "GetYear ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<akt. Jahr> = GetYear ( )" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<akt. Jahr> = GETYEAR ( )" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 11 is "messen/steuern/regeln_Timer/Zähler".
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 11
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DInTimer ( )"
		' DInTimer takes two digital inputs, one from 1..8 and one from 9..16. The gated timer,
		' period duration and edge counter below each take one input from 1..8 plus a HighAktiv
		' flag of True or False.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Zeit in ms> = DInTimer (<dig.Eingang 1..8>,<dig.Eingang 9..16>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Zeit in ms> = DINTIMER (<dig.Eingang 1..8>,<dig.Eingang 9..16>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 11
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DInGatedTimer ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Zeit in ms> = DInGatedTimer (<dig.Eingang 1..8>,<HighAktiv True/False>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Zeit in ms> = DINGATEDTIMER (<dig.Eingang 1..8>,<HighAktiv True/False>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 13
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "KeyPressed ( )"
		' KeyPressed ( ) shares type 13 with InputBox ( ), so category 13 lists exactly these two
		' entries.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<TastenCode> = KeyPressed ( )" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<TastenCode> = KEYPRESSED ( )" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 11
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DInPeriodDuration ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Zeit in ms> = DInPeriodDuration (<dig.Eingang 1..8>,<HighAktiv True/False>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Zeit in ms> = DINPERIODDURATION (<dig.Eingang 1..8>,<HighAktiv True/False>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 11
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "CountEdges ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Anzahl Flanken> = CountEdges (<dig.Eingang 1..8>,<HighAktiv True/False>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Anzahl Flanken> = COUNTEDGES (<dig.Eingang 1..8>,<HighAktiv True/False>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 3 is "Dateizugriffe".
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 3
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "AppendLineToFile"
		' File commands take the path as a quoted string. AppendLineToFile also quotes the line to
		' write, with a comma and a space between the two arguments.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "AppendLineToFile ""<Datei-Pfad>"", ""<zu schreibende Zeile>""" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "APPENDLINETOFILE ""<Datei-Pfad>"", ""<zu schreibende Zeile>""" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 3
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "ClearFile"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "ClearFile ""<Datei-Pfad>""" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "CLEARFILE ""<Datei-Pfad>""" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 3
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DeleteFile"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "DeleteFile ""<Datei-Pfad>""" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "DELETEFILE ""<Datei-Pfad>""" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 3
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "ExistFile ( )"
		' ExistFile ( ) is the only file entry with a result: True or False, assigned from the
		' call.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<True/False> = ExistFile (""<Datei-Pfad>"")" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<True/False> = EXISTFILE (""<Datei-Pfad>"")" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 2
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "CreateWindow ( )"
		' The window number this template returns is the first argument of ChangeWindow in the
		' next entry.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<FensterNr> = CreateWindow (<PositionX>,<PositionY>,<Breite>,<Höhe>, ""<Überschrift>"",<SchriftGrösse>, ""<AnzeigeText>"")" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<FensterNr> = CREATEWINDOW (<PositionX>,<PositionY>,<Breite>,<Höhe>, ""<Überschrift>"",<SchriftGrösse>, ""<AnzeigeText>"")" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 2
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "ChangeWindow"
		' ChangeWindow repeats all seven CreateWindow arguments after the window number and a
		' visibility flag, nine arguments in all.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "ChangeWindow <FensterNr>,<Sichtbar True/False>,<PositionX>,<PositionY>,<Breite>,<Höhe>, ""<Überschrift>"",<SchriftGrösse>, ""<AnzeigeText>""" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "CHANGEWINDOW <FensterNr>,<Sichtbar True/False>,<PositionX>,<PositionY>,<Breite>,<Höhe>, ""<Überschrift>"",<SchriftGrösse>, ""<AnzeigeText>""" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 10
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "SMotLine"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "SMotLine <Bezug Absolut/Relativ>,<PositionX 0..2 Mio>,<PositionY 0..2 Mio>,<Geschwindigkeit 1..1000>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "SMOTLINE <Bezug Absolut/Relativ>,<PositionX 0..2 Mio>,<PositionY 0..2 Mio>,<Geschwindigkeit 1..1000>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 8
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DMot"
		' The direction argument takes Off, Right or Left, three of the type-5 keywords added near
		' the end. AMot below adds a voltage of 0..255, and its placeholder allows motors 1..2
		' rather than 1..4.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "DMot <MotorNr. 1..4>,<Richtung Off/Right/Left>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "DMOT <MotorNr. 1..4>,<Richtung Off/Right/Left>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 8
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "AMot"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "AMot <MotorNr. 1..2>,<Richtung Off/Right/Left>,<Spannung 0..255>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "AMOT <MotorNr. 1..2>,<Richtung Off/Right/Left>,<Spannung 0..255>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 5
		' Absolut through On are bare words without vbCrLf. They are the values that the SMot,
		' SMotLine, DMot and AMot placeholders ask for.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Absolut"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Absolut"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "ABSOLUT"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 5
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Relativ"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Relativ"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "RELATIV"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 5
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Left"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Left"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "LEFT"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 5
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Right"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Right"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "RIGHT"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 5
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Off"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Off"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "OFF"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 5
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "On"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "On"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "ON"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 16
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "Break"
		' The Break template is a single line, and the If inside it carries no EndIf, unlike the
		' If...Then...EndIf block template.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "Break <Wartezeit in s>, If <Abbruch-Bedingung>" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "BREAK <Wartezeit in s>, IF <Abbruch-Bedingung>" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 9
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "DInsC ( )"
		' DIns ( ) yields the bit sequence itself. DInsC ( ) instead takes a 16-position pattern
		' of 0, 1 and x and yields True or False.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<True/False> = DInsC (<16 Bit-Folge 0/1/x>)" & vbCrLf
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<True/False> = DINSC (<16 Bit-Folge 0/1/x>)" & vbCrLf
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        ' 1 is "Allgemein".
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 1
		' ValB ( ) turns a 16-bit 0/1 sequence into a decimal value, the same kind of sequence
		' that DIns ( ) yields and DOuts takes.
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "ValB ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Dezimalwert> = ValB (<16 Bit-Folge 0/1>)"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Dezimalwert> = VALB (<16 Bit-Folge 0/1>)"
		Zaehler = Zaehler + 1
		
		ReDim Preserve OBRIVOBefehlsVorgabe(Zaehler)
        OBRIVOBefehlsVorgabe(Zaehler).BefehlsTyp_Renamed = 1
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsName = "ValString ( )"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeAlternativ = "<Zahlenwert> = ValString (<Zeichenkette>)"
		OBRIVOBefehlsVorgabe(Zaehler).BefehlsVorgabeGross = "<Zahlenwert> = VALSTRING (<Zeichenkette>)"
		' After the last increment, Zaehler equals the number of entries and UBound of the table
		' is Zaehler - 1. For example, a single entry leaves Zaehler = 1 and UBound = 0.
		Zaehler = Zaehler + 1
		
		' Combo2 is not sorted, so the order of these Add calls fixes the index each
		' BefehlsTyp_Renamed refers to. Inserting or reordering a category shifts every later type
		' number, and the table above must be renumbered to match.
		Combo2.Items.Clear()
		
		' "Alle" must stay at index 0, because the filter treats index 0 as "show every entry".
		Combo2.Items.Add("Alle")
		' Index 1 matches type 1 and lists two entries, ValB ( ) and ValString ( ).
		Combo2.Items.Add("Allgemein")
		' Index 2 lists seven entries: Print, Clear, Show, Hide, MsgBox ( ), CreateWindow ( ) and
		' ChangeWindow.
		Combo2.Items.Add("Bildschirmausgabe")
		Combo2.Items.Add("Dateizugriffe")
		' Index 4 lists the two declaration entries, Const and Dim.
		Combo2.Items.Add("Deklaration")
		' Index 5 is the largest category, with nine entries: True, False, Pi, Absolut, Relativ,
		' Left, Right, Off and On.
		Combo2.Items.Add("Konstanten")
		Combo2.Items.Add("math. Funktionen")
		' Index 7 lists the five operators that open the table.
		Combo2.Items.Add("math./logische Operatoren")
		Combo2.Items.Add("messen/steuern/regeln_Ausgabe")
		Combo2.Items.Add("messen/steuern/regeln_Eingabe")
		' Index 10 lists five stepper-motor entries: SMot, SMotPos ( ), SMotHome, SMotCircle and
		' SMotLine.
		Combo2.Items.Add("messen/steuern/regeln_Schrittmotoren")
		Combo2.Items.Add("messen/steuern/regeln_Timer/Zähler")
		Combo2.Items.Add("Schleifen")
		' Index 13 lists two entries, InputBox ( ) and KeyPressed ( ).
		Combo2.Items.Add("Tastatureingaben")
		Combo2.Items.Add("Unterprogramme")
		' Index 15 holds a single entry, If...Then...EndIf. Every index from 1 to 16 has at least
		' one entry, so the final Combo1.SelectedIndex = 0 in the filter finds a non-empty list
		' for every category added here.
		Combo2.Items.Add("Verzweigungen")
		' Index 16 is the last category and lists eight entries. No row uses a type above 16, so
		' every row also appears under some category besides "Alle".
		Combo2.Items.Add("Zeit")
		
		' Raises Combo2.SelectedIndexChanged, which fills Combo1 with all entries and preselects
		' the first name. This line must stay after the table is built.
		Combo2.SelectedIndex = 0
	End Sub
	
    ''' <summary>
    ''' Clears the check mark of the main window's program-help menu item when the dialog closes, so
    ''' the menu reflects the closed state.
    ''' </summary>
    Private Sub frmBefehlTool_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The check mark is cleared only while LastActiveChildWindow is above zero.
        If LastActiveChildWindow > 0 Then mdiObrivoMain.mnuWinProgHelp.Checked = False
        ' And Not clears only the ProgrammierFenster bit and leaves every other bit of OpenWindows
        ' as it was, so other windows' flags are kept. This line runs whether or not the
        ' check-mark condition above held.
        OpenWindows = OpenWindows And Not ProParam.ProgrammierFenster
    End Sub

    ''' <summary>
    ''' The help is mostly hidden rather than closed, so its OpenWindows bit follows whether it is
    ''' shown. Closing clears it in FormClosed, as Mono raises no VisibleChanged then.
    ''' </summary>
    Private Sub frmBefehlTool_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        ' Or sets the bit and And Not clears it. Both operations are idempotent, so repeated
        ' VisibleChanged events with the same visibility leave OpenWindows unchanged. Both
        ' branches touch only the ProgrammierFenster bit, the same bit FormClosed clears.
        If Visible Then OpenWindows = OpenWindows Or ProParam.ProgrammierFenster Else OpenWindows = OpenWindows And Not ProParam.ProgrammierFenster
    End Sub
End Class
