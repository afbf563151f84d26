' Lets the user pick a conversion table for the current analog input AktAIn from the shared
' AInLoadedTables list, or work on that list in edit, import or remove mode. The mode comes from
' the module-level flags EditModus, ImportModus and EntfernModus. Command1 acts on the Combo1
' entry for the active mode: it assigns the table to AInUmrechnungsTabelle(AktAIn) and updates
' frmAnaIn, copies it into the shared Table for ShowAndCreateTable(2), or deletes it from the
' array. Command2 imports text or .ctb files and appends them to AInLoadedTables. Command4 clears
' Table and opens ShowAndCreateTable for a new table.
Option Strict Off
Option Explicit On
Friend Class frmUmrechnung
	Inherits System.Windows.Forms.Form

	'
	'The main function for this form is the opening, creating and editing of 'Umrechungstabelle for AIn(Analoge Eingaben)
	'
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim l As Integer
		Dim U, I As Integer
        ' Every error in this handler is skipped, so a failing step lets the following lines still
        ' run.
        On Error Resume Next
		' With no mode flag set, the form is in plain selection mode and assigns the chosen table
		' to input AktAIn.
		If Not EditModus And Not ImportModus And Not EntfernModus Then
			If Combo1.SelectedIndex = -1 Then
				MsgBox("Bitte wählen Sie eine Tabelle aus oder klicken Sie auf 'Abbrechen!", MsgBoxStyle.Critical, "obrivo - Fehler")
				Exit Sub
			End If
			' Modes 0 and 2 run the same steps. Any other value skips the assignment, but the
			' command texts below are still written from whatever AInUmrechnungsTabelle(AktAIn)
			' already holds.
			If AInUmrechnungZuweisungMode = 0 Then
                ' The combo index is used directly as the array index, so the combo order must
                ' match the order of AInLoadedTables.
                AInUmrechnungsTabelle(AktAIn) = AInLoadedTables(Combo1.SelectedIndex)
                ' Close does not leave the handler, so the lines after it still update frmAnaIn.
                Me.Close()
                frmAnaIn.CheckBox(AktAIn).CheckState = System.Windows.Forms.CheckState.Checked
                frmAnaIn.Buttons(AktAIn).Enabled = True
                frmAnaIn.CheckBox(AktAIn).Text = "Tabelle: " & AInUmrechnungsTabelle(AktAIn).TabellenName
                frmAnaIn.Labels(AktAIn).Text = AInUmrechnungsTabelle(AktAIn).Einheit
                ' The raw value from LoadAInValue is converted through the new table by
                ' CalcNewAIn; Trim removes the leading space that Str puts before non-negative
                ' numbers.
                frmAnaIn.Textboxes2(AktAIn).Text = Trim(Str(CalcNewAIn(LoadAInValue(AktAIn), AInUmrechnungsTabelle(AktAIn))))
            ElseIf AInUmrechnungZuweisungMode = 2 Then
                AInUmrechnungsTabelle(AktAIn) = AInLoadedTables(Combo1.SelectedIndex)
                Me.Close()
                frmAnaIn.CheckBox(AktAIn).CheckState = System.Windows.Forms.CheckState.Checked
                frmAnaIn.Buttons(AktAIn).Enabled = True
                frmAnaIn.CheckBox(AktAIn).Text = "Tabelle: " & AInUmrechnungsTabelle(AktAIn).TabellenName
                frmAnaIn.Labels(AktAIn).Text = AInUmrechnungsTabelle(AktAIn).Einheit
                frmAnaIn.Textboxes2(AktAIn).Text = Trim(Str(CalcNewAIn(LoadAInValue(AktAIn), AInUmrechnungsTabelle(AktAIn))))
            End If
            ' The two script commands are shown in textboxes 4 and 5. The input number is AktAIn +
            ' 1, so AktAIn = 2 gives AINUSETABLE("name", 3).
            frmAnaIn.Textboxes2(4).Text = "<...Befehl> AINLOADTABLE(""" & AInUmrechnungsTabelle(AktAIn).TabellenDatei & """)"
            frmAnaIn.Textboxes2(5).Text = "AINUSETABLE(""" & AInUmrechnungsTabelle(AktAIn).TabellenName & """, " & Trim(Str(AktAIn + 1)) & ")"
            AInRememberLastAIn = AktAIn
            AInUseUmrechnung(AktAIn) = True
            frmAnaIn.Frame4.Text = "Befehl für Tabelle benutzen :"
            frmAnaIn.ToolTip1.SetToolTip(frmAnaIn.Textboxes2(5), "Befehl wie er im OBRIVO-Basic zum Eingangswert umrechnen benutzt wird")
        ElseIf EditModus Then
            If Combo1.SelectedIndex = -1 Then
                MsgBox("Bitte wählen Sie eine Tabelle aus oder klicken Sie auf 'Abbrechen!", MsgBoxStyle.Critical, "obrivo - Fehler")
                Exit Sub
            Else
                ' EditTableIndex records which slot the copy in Table came from.
                EditTableIndex = Combo1.SelectedIndex
                Table = modAInUmrechnung.AInLoadedTables(Combo1.SelectedIndex)
                ShowAndCreateTable(2) 'NewTable = 2 > edit
            End If
        ElseIf ImportModus Then
            ' In import mode OK only closes the form; the import itself happens through Command2.
            ImportModus = False
            Me.Close()
        ElseIf EntfernModus Then
            EntfernModus = False
            ' Removal shifts the later entries down over the selected slot and shrinks the array
            ' by one. Example: with an upper bound of 3 and slot 1 selected, entries 2 and 3 move
            ' to 1 and 2, and the bound becomes 2. When the list holds only one table, it is erased
            ' instead.
            I = UBound(AInLoadedTables, 1)
            If I > 0 Then
                For U = Combo1.SelectedIndex To I - 1
                    AInLoadedTables(U) = AInLoadedTables(U + 1)
                Next U
                ReDim Preserve AInLoadedTables(I - 1)
            Else
                Erase AInLoadedTables
            End If
            Me.Close()
        End If
        ' After any mode, the back colour of frmAnaIn's checkboxes 0 to 3 is reset.
        If frmAnaIn.Visible Then
            For l = 0 To 3
                frmAnaIn.CheckBox(l).BackColor = System.Drawing.SystemColors.Control
            Next
        End If
	End Sub
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Dim DateiName As String
		Dim FileEndung As String
		Dim OBRIVOTable As Short
        Dim MyAttr As Object
        Dim MyLine(3) As String
		Dim myRes As Object
		Dim VorhandenerIndex As Short
        On Error Resume Next
		' GetAttr fails with error 53 when the folder is missing; because errors are skipped, Err
		' still holds that number, and the folder is then created.
		MyAttr = GetAttr(My.Application.Info.DirectoryPath & "\AInTabellen")
		If Err.Number = 53 Then
			MkDir(My.Application.Info.DirectoryPath & "\AInTabellen")
		End If
		CommonDialog1Open.InitialDirectory = My.Application.Info.DirectoryPath & "\AInTabellen"
		CommonDialog1Open.CheckFileExists = True
		CommonDialog1Open.CheckPathExists = True
		CommonDialog1Open.ShowReadOnly = False
		CommonDialog1Open.FileName = ""
		CommonDialog1Open.DefaultExt = ""
		CommonDialog1Open.Title = "Umrechnungstabelle importieren"
		CommonDialog1Open.Filter = "OBRIVO-Umrechnungstabelle (*.ctb)|*.ctb|Text (*.txt, *.csv)|*.txt;*.csv|Alle Dateien (*.*)|*.*"
		CommonDialog1Open.ShowDialog()
		If Not Err.Number = 2 Then 'cancel
			DateiName = CommonDialog1Open.FileName
			' The extension is taken as the last three characters, lower-cased: "Daten.CSV" gives
			' "csv". A name such as "x.xlsx" gives "lsx", which matches no branch, so nothing is
			' imported.
			FileEndung = LCase(Mid(DateiName, Len(DateiName) - 2, 3))
			If (FileEndung = "txt") Or (FileEndung = "csv") Then
				' OBRIVOTable 0 asks for a plain text import. On success, and while this form is
				' visible, frmUmrechnungsTabelle opens with Frame3 at the top and Frame7 below it.
				OBRIVOTable = 0
				If ImportTextFile(DateiName, OBRIVOTable, True) = 0 And Me.Visible Then
					HideAllTableFrames()
					frmUmrechnungsTabelle.Width = frmUmrechnungsTabelle.Frame3.Width + 30
					frmUmrechnungsTabelle.Height = frmUmrechnungsTabelle.Frame3.Height + frmUmrechnungsTabelle.Frame4.Height + 40
					frmUmrechnungsTabelle.Frame3.Top = 0
					frmUmrechnungsTabelle.Frame3.Left = 0
					frmUmrechnungsTabelle.Frame3.Visible = True
					frmUmrechnungsTabelle.Frame7.Top = frmUmrechnungsTabelle.Frame3.Height
					frmUmrechnungsTabelle.Frame7.Left = 0
					frmUmrechnungsTabelle.Frame7.Visible = True
					frmUmrechnungsTabelle.ShowDialog()
				End If
            ElseIf FileEndung = "ctb" Then
                Dim fh As Short
                fh = FreeFile()
                ' The header is read as four lines: marker, table name, unit and Art. The file is
                ' closed again before ImportTextFile reads it.
                FileOpen(fh, DateiName, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
                MyLine(0) = LineInput(fh)
                MyLine(1) = LineInput(fh)
                MyLine(2) = LineInput(fh)
                MyLine(3) = LineInput(fh)
                FileClose(fh)
                ' The first line must equal the marker exactly; otherwise the user is offered a
                ' text import instead.
                If MyLine(0) = "<OBRIVO-Tabelle, ZenveRix>" Then
                    OBRIVOTable = 4
                    ' After a successful import, the code treats the last slot of AInLoadedTables
                    ' as the newly imported table.
                    If ImportTextFile(DateiName, OBRIVOTable, True) = 0 And Me.Visible Then
                        ' VorhandenerIndex receives the index of the loaded table that already has this
                        ' name.
                        If TableNameExistAlready(MyLine(1), VorhandenerIndex) Then
                            myRes = MsgBox("Eine Tabelle mit diesem Namen existiert schon, überschreiben? ", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "obrivo - Fehler")
                            If myRes = MsgBoxResult.Yes Then
                                ' Overwriting moves the appended last entry into the slot of the
                                ' same-named table and then drops the last slot, so the count is
                                ' unchanged. Example: with an upper bound of 4 and the existing
                                ' table at 1, entry 4 is copied to 1 and the bound becomes 3.
                                AInLoadedTables(VorhandenerIndex) = AInLoadedTables(UBound(AInLoadedTables, 1))
                                ReDim Preserve AInLoadedTables(UBound(AInLoadedTables, 1) - 1)
                                AInLoadedTables(VorhandenerIndex).TabellenName = MyLine(1)
                                AInLoadedTables(VorhandenerIndex).Einheit = MyLine(2)
                                ' The fourth header line must be numeric; if CShort fails, the
                                ' error is skipped.
                                AInLoadedTables(VorhandenerIndex).Art = CShort(MyLine(3))
                                AInLoadedTables(VorhandenerIndex).TabellenDatei = DateiName
                                Combo1.SelectedIndex = VorhandenerIndex
                            Else
                                ' Declining throws away the appended entry by shrinking the array
                                ' by one.
                                ReDim Preserve AInLoadedTables(UBound(AInLoadedTables, 1) - 1)
                            End If
                        Else
                            ' For a new name, the header values fill the appended last entry, and
                            ' the combo is refilled with that name passed in.
                            AInLoadedTables(UBound(AInLoadedTables, 1)).TabellenName = MyLine(1)
                            AInLoadedTables(UBound(AInLoadedTables, 1)).Einheit = MyLine(2)
                            AInLoadedTables(UBound(AInLoadedTables, 1)).Art = CShort(MyLine(3))
                            AInLoadedTables(UBound(AInLoadedTables, 1)).TabellenDatei = DateiName
                            FillComboBoxWithTableNames(AInLoadedTables(UBound(AInLoadedTables, 1)).TabellenName)
                        End If
                    End If
                Else
                    myRes = MsgBox("Keine OBRIVO-Tabellen-Datei! Stattdessen als Text-Datei öffnen? ", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "obrivo - Fehler")
                    If myRes = MsgBoxResult.Yes Then
                        OBRIVOTable = 0
                        If ImportTextFile(DateiName, OBRIVOTable, True) = 0 And Me.Visible Then
                            ' A .ctb file without the marker, imported as text, is handled like a
                            ' text import, but only the combo is refilled.
                            FillComboBoxWithTableNames(AInLoadedTables(UBound(AInLoadedTables, 1)).TabellenName)
                        End If
                    End If
                End If
            End If
        End If
	End Sub
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		' Cancelling in mode 0 disables the input's textbox and label and unchecks its checkbox.
		If AInUmrechnungZuweisungMode = 0 And frmAnaIn.Visible Then
			frmAnaIn.Textboxes2(AktAIn).Enabled = False
			frmAnaIn.Labels(AktAIn).Enabled = False
			frmAnaIn.CheckBox(AktAIn).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		Me.Close()
		EditModus = False
		ImportModus = False
		EntfernModus = False
		Dim l As Byte
		If frmAnaIn.Visible Then
			For l = 0 To 3
				frmAnaIn.CheckBox(l).BackColor = System.Drawing.SystemColors.Control
			Next
		End If
	End Sub
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		Dim I As Short
		' The shared Table is emptied: name, unit, file, Art, and all 256 Richtwerte and
		' RichtwertDirty entries 0 to 255.
		Table.Art = 0
		Table.Einheit = ""
		Table.TabellenDatei = ""
		Table.TabellenName = ""
		For I = 0 To 255
			Table.RichtwertDirty(I) = False
			Table.Richtwerte(I) = 0
		Next
		' ShowAndCreateTable gets 1 in import mode and 0 otherwise; Command1 uses 2 for editing.
		If ImportModus Then
			ShowAndCreateTable(1)
		Else
			ShowAndCreateTable(0)
		End If
	End Sub
	Private Sub frmUmrechnung_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Frame1 is stacked over Frame2 at the top left, and the form is sized to both with
		' margins of 20 and 40.
		Width = Frame1.Width + 20
		Height = Frame1.Height + Frame2.Height + 40
		Frame1.Top = 0
		Frame1.Left = 0
		Frame2.Top = Frame1.Height
		Frame2.Left = 0
		' Table is initialized on every load, before any button can fill it.
		Table.Initialize()
		' The new-table button is hidden in edit and remove modes, which only work on existing
		' tables.
		If EditModus Or EntfernModus Then
			Command4.Visible = False
		Else
			Command4.Visible = True
		End If
	End Sub
	''' <summary>
	''' Every way of closing clears the mode flags and puts back the buttons of plain selection
	''' mode, which frmAnaIn's table choice does not set, so the next opening starts in that mode.
	''' </summary>
	Private Sub frmUmrechnung_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		EditModus = False
		ImportModus = False
		EntfernModus = False
		Command1.Text = "OK"
		Command1.Visible = True
		Command3.Text = "Abbrechen"
		Command3.Left = 144
		Command4.Visible = True
	End Sub
End Class
