''' <summary>
''' Converts raw 0–255 analog input readings into physical values through lookup tables in which
''' only some of the 256 entries are set, interpolating or snapping to the nearest set entries
''' according to the table's Art. Tables are imported from text files into the growing array
''' AInLoadedTables, found again by name, used on a fresh device reading, and written back either
''' with a four-line header or as plain "index;value" lines. ImportTextFile always appends its
''' result at the upper bound of AInLoadedTables, and OBRIVOBefehlAInLoadTable relies on that
''' position to name the new entry or move it over an older one. Module fields are shared with the
''' forms: Table and StartIndex drive the editing grid filled by FillTable, and
''' AInUmrechnungsTabelle holds the four per-input tables that EndlosPoller applies. EndlosPoller
''' re-initialises the device on each pass, reads four inputs and shows raw or converted values
''' until initialisation fails or PollEnde is set.
''' </summary>
Module modAInUmrechnung

    ''' <summary>
    ''' Richtwerte and RichtwertDirty stay unallocated until Initialize runs, so every table must be
    ''' initialised before any entry is read or written.
    ''' </summary>
    Structure AInTabellenTyp
        Dim TabellenDatei As String 'pfad+DateiName eintellen 
        Dim Richtwerte() As Double ' 0 - 255 tabellen werte
        ''' <summary>
        ''' Only flagged entries act as anchors in CalcNewAIn and are written by the save routines;
        ''' unflagged entries are ignored even if they hold a value.
        ''' </summary>
        Dim RichtwertDirty() As Boolean 'welche richtwerte schon bearbeitet wurden
        Dim TabellenName As String 'name der tabelle eintragen !!!
        Dim Einheit As String 'einheit eintragen !!!
        ''' <summary>
        ''' CalcNewAIn uses 0 for linear interpolation, 1 for the nearer set entry, 2 for the set
        ''' entry below and 3 for the set entry above; any other value yields 0.
        ''' </summary>
        Dim Art As Short  './0 = linear, 1 - nur netze, 2 = ab -inf Gross, 3 - von +wert kleine gleich Wert , bis + inf
        Public Sub Initialize()
            ' ReDim to 255 gives 256 slots, one per raw byte value, with all values 0 and all
            ' flags False, so calling Initialize again clears the table.
            ReDim Richtwerte(255)
            ReDim RichtwertDirty(255)
        End Sub
    End Structure

    ' zur rechnerischen umrechnung
    Public AInUmrechnungsTabelle(3) As AInTabellenTyp
    Public AInUseUmrechnung(3) As Boolean


    ' zur umrechnung mit einer Tabelle für einen AIn
    Public AInTableKeyPressed As Boolean
    Public TableAktAIn As Byte
    Public AktAIn As Short
    ''' <summary>
    ''' Stays unallocated until the first import, so UBound raises error 9;
    ''' FillComboBoxWithTableNames, ImportTextFile and TableNameExistAlready read that error as "no
    ''' tables loaded".
    ''' </summary>
    Public AInLoadedTables() As AInTabellenTyp
    ''' <summary>
    ''' First grid row to scroll to; AInActivateTableEntry, TableUp and TableDown keep it between -4
    ''' and 251, and FillTable clamps negatives to 0.
    ''' </summary>
    Public StartIndex As Short
    ''' <summary>
    ''' The table being created or edited through ShowAndCreateTable and shown by FillTable.
    ''' </summary>
    Public Table As AInTabellenTyp 'lokalerweise 
    Public AInUmrechnungZuweisungMode As Short
    Public ScrollFreigabe As Boolean
    Public EditTableIndex As Integer
    Public EditModus As Boolean
    Public ImportModus As Boolean
    Public EntfernModus As Boolean

    Public AInRememberComboBox As Byte
    Public AInRememberLastAIn As Byte

    ''' <summary>
    ''' Ends EndlosPoller after the current pass and stops its writes to the form for the remaining
    ''' inputs of that pass.
    ''' </summary>
    Public PollEnde As Boolean

    Public VollBildModus As Byte
Public Sub AInActivateTableEntry(ByRef Index As Byte)

    ' Places the chosen entry four rows below the top, e.g. Index 10 gives StartIndex 6; Index 2
    ' gives -2, which FillTable scrolls as 0.
    StartIndex = Index - 4
    Call FillTable()
End Sub

Public Function CalcNewAIn(ByRef Wert As Byte, ByRef Tabelle As AInTabellenTyp) As Double
Dim TargetMax As Short
Dim TargetMin As Short
Dim i As Short
Dim dDiff As Double
Dim dStep As Double
Dim m As Double
Dim b As Double
Dim TempVal As Double

    TargetMin = -1
    TargetMax = -1

    ' Searches downward for the nearest set entry at or below Wert and upward for one at or above;
    ' when Wert itself is set, both searches stop on it.
    For i = Wert To 0 Step -1
        If Tabelle.RichtwertDirty(i) Then
            TargetMin = i
            Exit For
        End If
    Next

    For i = Wert To 255 Step 1
        If Tabelle.RichtwertDirty(i) Then
            TargetMax = i
            Exit For
        End If
    Next

    ' With a set entry on one side only, the result clamps to that entry, e.g. entries at 10 and
    ' 20 give entry 20's value for every Wert above 20.
    If TargetMax = -1 Then
        CalcNewAIn = Tabelle.Richtwerte(TargetMin)
    ElseIf TargetMin = -1 Then
        CalcNewAIn = Tabelle.Richtwerte(TargetMax)
    Else
        If TargetMax = TargetMin Then
            CalcNewAIn = Tabelle.Richtwerte(TargetMax)
        Else
        ' ok preprocessing ready doing calc stuff here
        ' compute now
    dDiff = TargetMin
    dStep = TargetMax
    TempVal = Tabelle.Richtwerte(TargetMin)
    b = Tabelle.Richtwerte(TargetMax)

        If Tabelle.Art = 0 Then
            ' dDiff is reused as the intercept. Example with 10→1.0 and 20→3.0 and Wert 15: m =
            ' (1−3)/(10−20) = 0.2, intercept = 1 − 0.2·10 = −1, result 0.2·15 − 1 = 2.0.
            m = (TempVal - b) / (dDiff - dStep)
            dDiff = TempVal - (m * dDiff)
            CalcNewAIn = (m * Wert) + dDiff
        ElseIf Tabelle.Art = 1 Then 'abstand
            ' A tie goes to the upper entry: for neighbours 10 and 20, Wert 15 gives 5 > 5 as
            ' False and returns entry 20's value.
            If (TargetMax - Wert) > (Wert - TargetMin) Then CalcNewAIn = Tabelle.Richtwerte(TargetMin) Else CalcNewAIn = Tabelle.Richtwerte(TargetMax)
        ElseIf Tabelle.Art = 2 Then 'abstand
            CalcNewAIn = Tabelle.Richtwerte(TargetMin)
        ElseIf Tabelle.Art = 3 Then 'abstand
            CalcNewAIn = Tabelle.Richtwerte(TargetMax)
        End If
        End If
    End If

End Function

''' <summary>
''' Returns the table name from the header, or "" on failure; ErrorCode is assigned only on failure
''' (1 when the import finds no entries, 2 when the marker line does not match), so callers must
''' preset it.
''' </summary>
Public Function OBRIVOBefehlAInLoadTable(ByRef TblDateiPfad As String, ByRef ErrorCode As Short) As String
Dim dFile As Short
Dim LData(3) As String
Dim iWorkIndex As Short

    ' If the file cannot be opened, the reads fail silently, LData stays empty and the marker
    ' check sets ErrorCode 2.
    On Error Resume Next

    OBRIVOBefehlAInLoadTable = ""
    dFile = FreeFile()
    ' The header is read and the file closed before ImportTextFile reopens it and skips these same
    ' four lines.
    FileOpen(dFile, TblDateiPfad, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
    LData(0) = LineInput(dFile)
    LData(1) = LineInput(dFile)
    LData(2) = LineInput(dFile)
    LData(3) = LineInput(dFile)
    FileClose(dFile)

    If LData(0) = "<OBRIVO-Tabelle, ZenveRix>" Then
        If ImportTextFile(TblDateiPfad, 4, False) = 0 Then
            ' On a reload the fresh table, sitting at the upper bound, is copied over the older
            ' entry of the same name and the array is shrunk, so the table keeps its old index.
            If TableNameExistAlready(LData(1), iWorkIndex) Then
                ' datei bereits geladen
                ' neu einlesen wurde bereits geschehen
                ' daten übertragen ins loader index
                AInLoadedTables(iWorkIndex) = AInLoadedTables(UBound(AInLoadedTables))
                ReDim Preserve AInLoadedTables(UBound(AInLoadedTables) - 1)
                AInLoadedTables(iWorkIndex).TabellenName = LData(1)
                OBRIVOBefehlAInLoadTable = LData(1)
                AInLoadedTables(iWorkIndex).Einheit = LData(2)
                ' The text converts implicitly to Short; under On Error Resume Next a non-numeric
                ' line leaves Art at 0.
                AInLoadedTables(iWorkIndex).Art = LData(3)
                AInLoadedTables(iWorkIndex).TabellenDatei = TblDateiPfad
            Else
                AInLoadedTables(UBound(AInLoadedTables)).TabellenName = LData(1)
                OBRIVOBefehlAInLoadTable = LData(1)
                AInLoadedTables(UBound(AInLoadedTables)).Einheit = LData(2)
                AInLoadedTables(UBound(AInLoadedTables)).Art = LData(3)
                AInLoadedTables(UBound(AInLoadedTables)).TabellenDatei = TblDateiPfad
            End If
        Else
            ErrorCode = 1 'meldung ausgeben bereits gemacht
        End If
    Else
        ErrorCode = 2
    End If

End Function

''' <summary>
''' AInNummer counts inputs from 1, while LoadAInValue counts from 0; a fresh device reading is
''' converted, and an unknown name returns 0 with ErrorCode 1.
''' </summary>
Public Function OBRIVOBefehlAInUseTable(ByRef TabellenName As String, ByRef AInNummer As Byte, ByRef ErrorCode As Short) As Double
Dim LoaderIndex As Short
Dim iAInWert As Byte

    OBRIVOBefehlAInUseTable = 0

    If TableNameExistAlready(TabellenName, LoaderIndex) Then
        iAInWert = LoadAInValue(AInNummer - 1)
        OBRIVOBefehlAInUseTable = CalcNewAIn(iAInWert, AInLoadedTables(LoaderIndex))
    Else
        ErrorCode = 1
    End If

End Function

''' <summary>
''' Returns the loaded table's unit, or "" with ErrorCode 1 when no table has that name.
''' </summary>
Public Function OBRIVOBefehlAInTableUnit(ByRef TabellenName As String, ByRef ErrorCode As Short) As String
Dim LoaderIndex As Short

    OBRIVOBefehlAInTableUnit = ""

    If TableNameExistAlready(TabellenName, LoaderIndex) Then
        OBRIVOBefehlAInTableUnit = AInLoadedTables(LoaderIndex).Einheit
    Else
        ErrorCode = 1
    End If

End Function

Public Sub EndlosPoller()
Dim ErrorCode As Short
Dim i As Byte
Dim Wert As Short
Dim Result As Double


    ' DoEvents between readings lets the form handle input, such as setting PollEnde, while this
    ' loop runs; the loop is left only when PollEnde is True at the end of a pass.
    Do
        If ObrivoCommunication.InitObrivo2() = True Then
            For i = 0 To 3
                System.Windows.Forms.Application.DoEvents()
                ObrivoCommunication.GetAIN(i, Wert, ErrorCode)

                If PollEnde = False Then
                    ' Combo index 0 shows the raw reading; index 1 shows the converted value with
                    ' the unit on a second line and the table name.
                    If frmVollBildAIn.Combos(i).SelectedIndex = 0 Then 'rohwert
                        frmVollBildAIn.Textboxes3(i).Text = Trim(Str(Wert))
                        frmVollBildAIn.Textboxes2(i).Text = ""
                    ElseIf frmVollBildAIn.Combos(i).SelectedIndex = 1 Then 'einheit
                        Result = CalcNewAIn(CByte(Wert), AInUmrechnungsTabelle(i))

                        ' The number of decimals shrinks as the magnitude grows: above 99,999,999
                        ' one decimal, above 999,999 up to four, from 1 to 999,999 up to six,
                        ' below 1 up to eleven; e.g. 2.5 shows as "2.5".
                        If Math.Abs(Result) > 99999999 Then 'mehr als 8 vor koma stellen
                            ' ToString formats with the current culture's decimal separator, which
                            ' ErsetzeKommaMitPunkt turns into a point.
                            frmVollBildAIn.Textboxes3(i).Text = ErsetzeKommaMitPunkt(Trim(Result.ToString("##########0.0"))) & vbCrLf & AInUmrechnungsTabelle(i).Einheit
                        ElseIf Math.Abs(Result) > 999999 Then 'vor koma stellen mehr als 6 und kein weiterer nach koma 1 erlaubt
                            frmVollBildAIn.Textboxes3(i).Text = ErsetzeKommaMitPunkt(Trim(Result.ToString("#######0.0###"))) & vbCrLf & AInUmrechnungsTabelle(i).Einheit
                        ElseIf Math.Abs(Result) >= 1 And Math.Abs(Result) <= 999999 Then
                            frmVollBildAIn.Textboxes3(i).Text = ErsetzeKommaMitPunkt(Trim(Result.ToString("#####0.0#####"))) & vbCrLf & AInUmrechnungsTabelle(i).Einheit
                        ElseIf Math.Abs(Result) < 1 Then
                            frmVollBildAIn.Textboxes3(i).Text = ErsetzeKommaMitPunkt(Trim(Result.ToString("0.0##########"))) & vbCrLf & AInUmrechnungsTabelle(i).Einheit
                        End If
                        frmVollBildAIn.Textboxes2(i).Text = AInUmrechnungsTabelle(i).TabellenName

                    End If
                    ' Always shows modObrivo.AnalogEin, whichever mode the combo selects.
                    frmVollBildAIn.Textboxes1(i).Text = Trim(modObrivo.AnalogEin(i))
                End If

            Next i
        Else
            PollEnde = True
        End If

    Loop Until PollEnde = True
End Sub

''' <summary>
''' Replaces only the first comma: "12,5" gives "12.5", while "1,2,3" gives "1.2,3"; text without a
''' comma is returned unchanged.
''' </summary>
Public Function ErsetzeKommaMitPunkt(ByRef TextString As String) As String
Dim iWorkIndex As Short
Dim DataTrim1 As String
Dim DataTrim2 As String

    iWorkIndex = InStr(1, TextString, ",", CompareMethod.Text)
    If iWorkIndex = 0 Then
        ErsetzeKommaMitPunkt = TextString
        Exit Function
    End If
    DataTrim1 = Mid(TextString, 1, (iWorkIndex - 1))
    DataTrim2 = Mid(TextString, (iWorkIndex + 1), Len(TextString))

    ErsetzeKommaMitPunkt = DataTrim1 & "." & DataTrim2

End Function

Public Sub FillComboBoxWithTableNames(ByRef ActiveName As String)
Dim X As Integer
Dim UpperBound As Integer

    ' Error 9 from UBound means no tables are loaded, which this routine shows as a disabled
    ' placeholder entry.
    On Error Resume Next
    frmUmrechnung.Combo1.Items.Clear()
    UpperBound = UBound(AInLoadedTables)
    If Err.Number = 9 Then
        ' subsript ausserhalb der grenze heist, kein index vorhanden
        frmUmrechnung.Combo1.Items.Add("noch keine geladen")
        frmUmrechnung.Combo1.SelectedIndex = 0
        frmUmrechnung.Combo1.Enabled = False
        frmUmrechnung.Command1.Enabled = False
        Exit Sub
    End If

    frmUmrechnung.Command1.Enabled = True
    frmUmrechnung.Combo1.Enabled = True

    For X = 0 To UpperBound
        frmUmrechnung.Combo1.Items.Add(AInLoadedTables(X).TabellenName)
        ' With duplicate names the last match is selected; if no name matches, the combo keeps no
        ' selection after Clear.
        If AInLoadedTables(X).TabellenName = ActiveName Then frmUmrechnung.Combo1.SelectedIndex = X
    Next X

End Sub

''' <summary>
''' Rebuilds all 256 rows from Table with the columns index, "entspricht", value and set flag, then
''' scrolls to StartIndex.
''' </summary>
Public Sub FillTable()
Dim i As Short
Dim ColData() As Object

    AInTableKeyPressed = False
    frmUmrechnungsTabelle.DataGridView1.Rows.Clear()
    For i = 0 To 255
        If Table.RichtwertDirty(i) Then
            ColData = New Object() {i.ToString(), "entspricht", CStr(Table.Richtwerte(i)), True}
        Else
            ' Unset entries show 0.000 in the current culture and are flagged False in the last column.
            ColData = New Object() {i.ToString(), "entspricht", Format(0, "0.000"), False}
        End If
        frmUmrechnungsTabelle.DataGridView1.Rows.Add(ColData)
    Next i
    ' StartIndex may be as low as -4 after AInActivateTableEntry or TableUp, and the grid accepts
    ' no negative row index.
    frmUmrechnungsTabelle.DataGridView1.FirstDisplayedScrollingRowIndex = Math.Max(0, StartIndex)
End Sub

''' <summary>
''' Callers hide all ten frames, then position and show only the pair the current dialog mode needs.
''' </summary>
Public Sub HideAllTableFrames()
    frmUmrechnungsTabelle.Frame1.Visible = False
    frmUmrechnungsTabelle.Frame2.Visible = False
    frmUmrechnungsTabelle.Frame3.Visible = False
    frmUmrechnungsTabelle.Frame4.Visible = False
    frmUmrechnungsTabelle.Frame5.Visible = False
    frmUmrechnungsTabelle.Frame6.Visible = False
    frmUmrechnungsTabelle.Frame7.Visible = False
    frmUmrechnungsTabelle.Frame8.Visible = False
    frmUmrechnungsTabelle.Frame9.Visible = False
    frmUmrechnungsTabelle.Frame10.Visible = False
End Sub

''' <summary>
''' Appends a new table at the upper bound of AInLoadedTables and fills it from the lines after
''' SkipLines; returns 0 if at least one entry was stored, otherwise removes the new entry and
''' returns 1.
''' </summary>
Public Function ImportTextFile(ByRef FileName As String, ByRef SkipLines As Short, Optional ByRef ShowMessages As Boolean = True) As Short
Dim CurrentLine As Short
Dim iLineCount As Integer
Dim NewData As String
Dim EntryValue As Double
Dim EntryIndex As Integer
Dim FreeDatNr As Short
Dim UBoundOld As Integer
Dim LineIndex As Integer
Dim ByteVal As Byte
Dim ReadingIndex As Boolean
Dim ReadingValue As Boolean
Dim ValueDone As Boolean
Dim IndexDone As Boolean
Dim IndexChars() As Byte
Dim ValueChars() As Byte
Dim IndexText As String
Dim ValueText As String
Dim LineIndex2 As Integer

    On Error Resume Next

    ImportTextFile = 0
    FreeDatNr = FreeFile()

    FileOpen(FreeDatNr, FileName, OpenMode.Binary, OpenAccess.Read, OpenShare.LockRead)
    iLineCount = 0

    ' If the array is unallocated, UBound raises error 9, UBoundOld stays 0 and a one-element
    ' array is created; otherwise UBoundOld becomes the new upper bound, e.g. 2 existing tables
    ' give UBoundOld 2.
    UBoundOld = UBound(AInLoadedTables)

    If Err.Number = 9 Then
        ' sonst ist alles falsch gelaufen
        ReDim Preserve AInLoadedTables(0)
    Else
        UBoundOld = UBoundOld + 1
        ReDim Preserve AInLoadedTables(UBoundOld)
    End If

    ' The new entry must have its 256-slot arrays before the loop writes into them.
    AInLoadedTables(UBound(AInLoadedTables)).Initialize()

    CurrentLine = 0
    Do
        ' Reading past the end raises error 62, which On Error Resume Next swallows; the following
        ' check then leaves the loop.
        NewData = LineInput(FreeDatNr)

        CurrentLine = CurrentLine + 1
        If CurrentLine >= SkipLines + 1 Then
            If Err.Number = 62 And EOF(FreeDatNr) = True Then Exit Do
            ReadingIndex = False
            ReadingValue = False
            ValueDone = False
            IndexDone = False
            ' Slot 0 of each buffer is a placeholder; characters are stored from slot 1 on, which
            ' is why the loops that build the text start at 1.
            ReDim IndexChars(0)
            ReDim ValueChars(0)
            For LineIndex = 1 To Len(NewData) Step 1
                ByteVal = Asc(Mid(NewData, LineIndex, 1))

                ' Digits, E/e, +, -, comma and point count as numeric characters and any other
                ' character ends a run; the first run forms the index and the next run starts the
                ' value, e.g. "12;3,5" gives "12" and "3.5".
                If ByteVal >= Asc("0") And ByteVal <= Asc("9") Or ByteVal = Asc("E") Or ByteVal = Asc("e") Or ByteVal = Asc("+") Or ByteVal = Asc(",") Or ByteVal = Asc("-") Or ByteVal = Asc(".") Then
                    'zahlen rein irgendwo
                    If ByteVal = Asc(",") Then ByteVal = Asc(".")

                    If Not ReadingIndex And Not IndexDone Then
                        'kein minus dazwischen gehabt
                        ReadingIndex = True
                        ReDim Preserve IndexChars(UBound(IndexChars) + 1)
                        IndexChars(UBound(IndexChars)) = ByteVal
                    Else
                        If IndexDone And Not ReadingValue Then
                            ReadingValue = True
                            ReDim Preserve ValueChars(UBound(ValueChars) + 1)
                            ValueChars(UBound(ValueChars)) = ByteVal
                        Else
                            If ReadingIndex Then
                                ReDim Preserve IndexChars(UBound(IndexChars) + 1)
                                IndexChars(UBound(IndexChars)) = ByteVal
                            Else
                                If ReadingValue Then
                                    ReDim Preserve ValueChars(UBound(ValueChars) + 1)
                                    ValueChars(UBound(ValueChars)) = ByteVal
                                End If
                            End If
                        End If
                    End If
                Else
                    'leerzeichen oder sonst was ...
                    If ReadingIndex And Not IndexDone Then
                        ReadingIndex = False
                        IndexDone = True
                    Else
                        If ReadingValue And Not ValueDone Then
                            ReadingValue = False
                            ValueDone = True
                        End If
                    End If
                End If
            Next

            IndexText = ""
            For LineIndex2 = 1 To UBound(IndexChars)
                IndexText = IndexText & Chr(IndexChars(LineIndex2))
            Next
            ValueText = ""
            For LineIndex2 = 1 To UBound(ValueChars)
                ValueText = ValueText & Chr(ValueChars(LineIndex2))
            Next
            ' Like "#" matches one digit and "#*#" text that starts and ends with a digit, so "-1"
            ' is rejected as an index while "-2" or "3.5" pass as values.
            If (IndexText Like "#" Or IndexText Like "#*#") And (ValueText Like "#" Or ValueText Like "#*#" Or ValueText Like "-#*#" Or ValueText Like "-#" Or ValueText Like ".#*#" Or ValueText Like ",#*#") Then
                'keine Nummer vor einem punkt und hinter punkt kein minus am anfang 1234,456-
                EntryIndex = CInt(IndexText)
                EntryValue = Val(ValueText)
                ' Indices outside 0–255 are skipped and not counted; a repeated index overwrites
                ' the earlier value and is counted again.
                If EntryIndex >= 0 And EntryIndex <= 255 Then
                    AInLoadedTables(UBound(AInLoadedTables)).Richtwerte(EntryIndex) = EntryValue
                    AInLoadedTables(UBound(AInLoadedTables)).RichtwertDirty(EntryIndex) = True
                    iLineCount = iLineCount + 1
                End If
            End If

        End If
    Loop Until EOF(FreeDatNr) = True

    If iLineCount < 1 Then
        ' Rolls back the new entry: Erase when it was the only table, otherwise shrink back to the
        ' previous upper bound.
        If UBoundOld = 0 Then Erase AInLoadedTables Else ReDim Preserve AInLoadedTables(UBoundOld - 1)
        If ShowMessages = True Then MsgBox("Hinweis: es wurden keine sinnvollen Tabelleneinträge gefunden (keine Textdatei?), Tabelle konnte nicht angelegt werden!", MsgBoxStyle.Critical, "obrivo - Fehler")
        ImportTextFile = 1
    End If

    FileClose(FreeDatNr)

End Function

''' <summary>
''' Reads all four inputs only when the device is not busy, disabling frmAnaIn meanwhile, and
''' returns the requested one (0 to 3); while busy, or after an error stops the loop, 0 is returned
''' for inputs not yet read.
''' </summary>
Public Function LoadAInValue(ByRef AInNummer As Byte) As Byte
Dim AInResults(3) As Byte
Dim ErrorCode As Short
Dim u As Short
Dim TempData As Short

    If ObrivoBusy = False Then
        ObrivoBusy = True
        PrintStatus(ObrivoEin)
        frmAnaIn.Enabled = False
        If ObrivoCommunication.InitObrivo2 = True Then
            For u = 0 To 3
                ObrivoCommunication.GetAIN(u, TempData, ErrorCode)
                If ErrorCode Then Exit For
                AInResults(u) = TempData
                If TempData < 2 Then
                    ' PinAE is set False for readings below 2 and True otherwise.
                    PinAE(u) = False
                Else
                    PinAE(u) = True
                End If
            Next u
        Else
            ErrorCode = 15
        End If
        frmAnaIn.Enabled = True
        PrintStatus(ObrivoAus)
        ObrivoBusy = False
    End If

    ' A nonzero ErrorCode is shown here even if the loop stopped early; 15 means initialisation
    ' failed.
    If ErrorCode <> 0 Then ObrivoCommunication.ShowError(ErrorCode)

    LoadAInValue = AInResults(AInNummer)

End Function

''' <summary>
''' Output mode overwrites any existing file.
''' </summary>
Public Sub SaveTableAsCTB(ByRef DateiRaus As String, ByRef Tabelle As AInTabellenTyp)
Dim sLine As String
Dim dFileOut As Short
Dim i As Integer

    'ObriVo-file format

    dFileOut = FreeFile()
    FileOpen(dFileOut, DateiRaus, OpenMode.Output)

    ' Four header lines (marker, name, unit, Art) are followed by "index;value" for each set
    ' entry. OBRIVOBefehlAInLoadTable reads this back with four lines skipped.
    PrintLine(dFileOut, "<OBRIVO-Tabelle, ZenveRix>")
    PrintLine(dFileOut, Tabelle.TabellenName)
    PrintLine(dFileOut, Tabelle.Einheit)
    ' Str always writes a point as the decimal separator and puts a space before positive numbers,
    ' hence Trim.
    PrintLine(dFileOut, Trim(Str(Tabelle.Art)))

    For i = 0 To 255 Step 1
        If Tabelle.RichtwertDirty(i) Then
            sLine = Trim(Str(i)) & ";" & Trim(Str(Tabelle.Richtwerte(i)))
            PrintLine(dFileOut, sLine)
        End If
    Next i

    FileClose(dFileOut)
End Sub

''' <summary>
''' Writes only the "index;value" lines with no header; CStr uses the current culture, so values may
''' contain a decimal comma, which ImportTextFile turns into a point.
''' </summary>
Public Sub SaveTableAsTXT(ByRef DateiRaus As String, ByRef Tabelle As AInTabellenTyp)
Dim sLine As String
Dim dFileOut As Short
Dim i As Integer

    dFileOut = FreeFile()
    FileOpen(dFileOut, DateiRaus, OpenMode.Output)

    For i = 0 To 255 Step 1
        If Tabelle.RichtwertDirty(i) Then
            sLine = CStr(i) & ";" & CStr(Tabelle.Richtwerte(i))
            PrintLine(dFileOut, sLine)
        End If
    Next i

    FileClose(dFileOut)
End Sub

''' <summary>
''' Art here selects the dialog mode, not the table kind: 0 resets Table, binds it to AktAIn and
''' shows frames 3 and 4; 1 resets it without binding and shows frames 3 and 8; 2 keeps Table and
''' fills the edit fields; other values do nothing.
''' </summary>
Public Sub ShowAndCreateTable(ByRef Art As Short)

    If Art = 0 Then
        Table.Art = 0
        Table.Einheit = ""
        Table.TabellenDatei = ""
        Table.TabellenName = ""
        TableAktAIn = AktAIn
        Table.Initialize()
        HideAllTableFrames()
        ' The form size is derived from the visible frames plus fixed margins of 30 and 40, so
        ' resizing a frame also resizes the dialog.
        frmUmrechnungsTabelle.Width = frmUmrechnungsTabelle.Frame3.Width + 30
        frmUmrechnungsTabelle.Height = frmUmrechnungsTabelle.Frame3.Height + frmUmrechnungsTabelle.Frame4.Height + 40
        frmUmrechnungsTabelle.Frame3.Top = 0
        frmUmrechnungsTabelle.Frame3.Left = 0
        frmUmrechnungsTabelle.Frame3.Visible = True
        frmUmrechnungsTabelle.Frame4.Top = frmUmrechnungsTabelle.Frame3.Height
        frmUmrechnungsTabelle.Frame4.Left = 0
        frmUmrechnungsTabelle.Frame4.Visible = True
        ' ShowDialog is modal, so the method returns only after the form closes.
        frmUmrechnungsTabelle.ShowDialog()
    ElseIf Art = 1 Then
        Table.Art = 0
        Table.Einheit = ""
        Table.TabellenDatei = ""
        Table.TabellenName = ""

        Table.Initialize()
        HideAllTableFrames()
        frmUmrechnungsTabelle.Width = frmUmrechnungsTabelle.Frame3.Width + 30
        frmUmrechnungsTabelle.Height = frmUmrechnungsTabelle.Frame3.Height + frmUmrechnungsTabelle.Frame8.Height + 40
        frmUmrechnungsTabelle.Frame3.Top = 0
        frmUmrechnungsTabelle.Frame3.Left = 0
        frmUmrechnungsTabelle.Frame3.Visible = True
        frmUmrechnungsTabelle.Frame8.Top = frmUmrechnungsTabelle.Frame3.Height
        frmUmrechnungsTabelle.Frame8.Left = 0
        frmUmrechnungsTabelle.Frame8.Visible = True
        frmUmrechnungsTabelle.ShowDialog()
    ElseIf Art = 2 Then
        HideAllTableFrames()
        frmUmrechnungsTabelle.Width = frmUmrechnungsTabelle.Frame3.Width + 30
        frmUmrechnungsTabelle.Height = frmUmrechnungsTabelle.Frame3.Height + frmUmrechnungsTabelle.Frame8.Height + 40
        frmUmrechnungsTabelle.Frame3.Top = 0
        frmUmrechnungsTabelle.Frame3.Left = 0
        frmUmrechnungsTabelle.Frame3.Visible = True
        frmUmrechnungsTabelle.Frame8.Top = frmUmrechnungsTabelle.Frame3.Height
        frmUmrechnungsTabelle.Frame8.Left = 0
        frmUmrechnungsTabelle.Frame8.Visible = True
        frmUmrechnungsTabelle.Text1.Text = Table.TabellenName
        frmUmrechnungsTabelle.Text3.Text = Table.Einheit
        If Table.Art = 0 Then
            frmUmrechnungsTabelle.Option1.Checked = True
        ElseIf Table.Art = 1 Then
            frmUmrechnungsTabelle.Option2.Checked = True
        ElseIf Table.Art = 2 Then
            frmUmrechnungsTabelle.Option3.Checked = True
        ElseIf Table.Art = 3 Then
            frmUmrechnungsTabelle.Option4.Checked = True
        End If
        frmUmrechnungsTabelle.Text = "Tabelle bearbeiten"
        frmUmrechnungsTabelle.Frame3.Text = "Daten ändern :"
        frmUmrechnungsTabelle.ShowDialog()
    End If

End Sub

''' <summary>
''' Finds the first loaded table with this name and returns its index in ReturnIndex, which stays
''' unchanged when nothing is found; with no tables loaded it returns False.
''' </summary>
Public Function TableNameExistAlready(ByRef TableName As String, Optional ByRef ReturnIndex As Short = 0) As Boolean
Dim UpperBound As Integer
Dim i As Integer

    On Error Resume Next

    TableNameExistAlready = False
    UpperBound = UBound(AInLoadedTables)

    If Err.Number = 9 Then
        ' sonst ist alles falsch gelaufen
        Exit Function
    End If

    For i = 0 To UpperBound
        If AInLoadedTables(i).TabellenName = TableName Then
            TableNameExistAlready = True
            ReturnIndex = i
            Exit Function
        End If
    Next i
End Function

Public Sub TableUp()

    ' Stops at -4, the lowest StartIndex that AInActivateTableEntry produces for entry 0.
    If StartIndex > -4 And StartIndex <= 251 Then
        StartIndex = StartIndex - 1
        FillTable()
    End If
End Sub

Public Sub TableDown()
    'zu beachten, top = 4
    If StartIndex >= -4 And StartIndex < 251 Then
        StartIndex = StartIndex + 1
        FillTable()
    End If
End Sub

End Module
