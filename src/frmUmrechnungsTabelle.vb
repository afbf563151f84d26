Option Strict Off
Option Explicit On
Imports System.Globalization
Imports System.IO
Friend Class frmUmrechnungsTabelle
	Inherits System.Windows.Forms.Form

	'
	' Editor for one conversion table. The callers (ShowAndCreateTable, frmUmrechnung.Command2) show Frame3 and
	' one button frame, which tells how the form was opened:
	' Frame4 = new table for the input TableAktAIn, Frame7 = name the table a .txt/.csv import appended last,
	' Frame8 = new table (EditModus False) or edit of AInLoadedTables(EditTableIndex) (EditModus True).
	'
	Private Modus As Short ' 0 = neu für AIn, 1 = neu, 2 = bearbeiten, 3 = nach Text-Import
	Private Gespeichert As Boolean
	Private AlterWert As String

	''' <summary>
	''' The default instance is reused, so the contents are set up on every showing, not in Load.
	''' </summary>
	Private Sub frmUmrechnungsTabelle_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
		If Not Visible Then Exit Sub
		Gespeichert = False
		If Frame4.Visible Then
			Modus = 0
		ElseIf Frame7.Visible Then
			Modus = 3
			Table = AInLoadedTables(UBound(AInLoadedTables))
		ElseIf EditModus Then
			Modus = 2
		Else
			Modus = 1
		End If
		' For editing, ShowAndCreateTable has filled in name, unit, Art and the captions.
		If Modus <> 2 Then
			Text = "Umrechnungs-Tabelle"
			Frame3.Text = "Neue Tabelle :"
			Text1.Text = ""
			Text3.Text = ""
			Option1.Checked = True
		End If
		FillTable()
	End Sub

	''' <summary>
	''' Checks the grid and the name, optionally writes a file, and stores the table. False leaves the form open.
	''' </summary>
	Private Function TabelleUebernehmen(ByVal MitDatei As Boolean) As Boolean
		Dim i As Short
		Dim Anzahl As Short
		Dim Wert As Double
		Dim Index As Short
		Dim TabName As String = Trim(Text1.Text)
		Dim Datei As String

		DataGridView1.EndEdit()
		' Fresh arrays: the stored table must not share them with another table (Table is only a work copy,
		' and frmUmrechnung.Command4 clears its arrays in place).
		Table.Initialize()
		For i = 0 To 255
			If CBool(DataGridView1.Rows(i).Cells(3).Value) Then
				If Not Double.TryParse(CStr(DataGridView1.Rows(i).Cells(2).Value), NumberStyles.Float, CultureInfo.CurrentCulture, Wert) Then
					MsgBox("Ungültiger Wert beim AIn-Wert " & i & "!", MsgBoxStyle.Critical, "obrivo - Fehler")
					DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(2)
					Return False
				End If
				Table.Richtwerte(i) = Wert
				Table.RichtwertDirty(i) = True
				Anzahl = Anzahl + 1
			End If
		Next i
		' CalcNewAIn needs at least one set entry.
		If Anzahl = 0 Then
			MsgBox("Die Tabelle hat keinen Eintrag, bitte mindestens einen Wert eingeben!", MsgBoxStyle.Critical, "obrivo - Fehler")
			Return False
		End If
		If TabName = "" Or (TableNameExistAlready(TabName, Index) And Not (Modus = 2 And Index = EditTableIndex)) Then
			MsgBox("Bitte einen Tabellennamen eingeben, der noch nicht vergeben ist!", MsgBoxStyle.Critical, "obrivo - Fehler")
			Text1.Focus()
			Return False
		End If
		Table.TabellenName = TabName
		Table.Einheit = Text3.Text
		If Option1.Checked Then Table.Art = 0
		If Option2.Checked Then Table.Art = 1
		If Option3.Checked Then Table.Art = 2
		If Option4.Checked Then Table.Art = 3

		If MitDatei Then
			CommonDialog1Save.InitialDirectory = My.Application.Info.DirectoryPath & "\AInTabellen"
			CommonDialog1Save.FileName = TabName
			If CommonDialog1Save.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return False
			Datei = CommonDialog1Save.FileName
			If LCase(Path.GetExtension(Datei)) = ".txt" Then
				SaveTableAsTXT(Datei, Table)
			Else
				' Only a .ctb file can be loaded again with AINLOADTABLE.
				Table.TabellenDatei = Datei
				SaveTableAsCTB(Datei, Table)
			End If
		End If

		If Modus = 2 Then
			Index = EditTableIndex
		ElseIf Modus = 3 Then
			Index = UBound(AInLoadedTables)
		Else
			Index = If(AInLoadedTables Is Nothing, 0, AInLoadedTables.Length)
			ReDim Preserve AInLoadedTables(Index)
		End If
		AInLoadedTables(Index) = Table

		' The list selects the new table, so OK in frmUmrechnung assigns it to the input.
		FillComboBoxWithTableNames(Table.TabellenName)
		Return True
	End Function

	' OK
	Private Sub CommandOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click, Command5.Click, Command8.Click
		If TabelleUebernehmen(False) Then
			Gespeichert = True
			Me.Close()
		End If
	End Sub

	' Sichern...
	Private Sub CommandSichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click, Command6.Click, Command9.Click
		If TabelleUebernehmen(True) Then
			Gespeichert = True
			Me.Close()
		End If
	End Sub

	' Abbrechen
	Private Sub CommandAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click, Command7.Click, Command10.Click
		Me.Close()
	End Sub

	''' <summary>
	''' AIn lesen: jumps to the entry of the current reading, so the user can type what it corresponds to.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		DataGridView1.CurrentCell = DataGridView1.Rows(LoadAInValue(TableAktAIn)).Cells(2)
		DataGridView1.BeginEdit(True)
	End Sub

	''' <summary>
	''' A value typed into column 2 sets the entry. Compared with the value before editing, because Mono also
	''' commits a cell that was only opened for editing.
	''' </summary>
	Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
		AlterWert = CStr(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
	End Sub
	Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
		If e.ColumnIndex = 2 AndAlso CStr(DataGridView1.Rows(e.RowIndex).Cells(2).Value) <> AlterWert Then DataGridView1.Rows(e.RowIndex).Cells(3).Value = True
	End Sub

	''' <summary>
	''' Without saving, the table a .txt/.csv import appended is dropped again. Table gets its own arrays, so it
	''' shares none with a loaded table (frmUmrechnung.Command4 clears them in place).
	''' </summary>
	Private Sub frmUmrechnungsTabelle_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		If Modus = 3 And Not Gespeichert Then
			If UBound(AInLoadedTables) = 0 Then
				Erase AInLoadedTables
			Else
				ReDim Preserve AInLoadedTables(UBound(AInLoadedTables) - 1)
			End If
		End If
		Table.Initialize()
	End Sub
End Class
