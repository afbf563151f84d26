Imports System.Drawing
Imports System.Reflection
Imports Obrivo

''' <summary>
''' Tests of the option dialogs that write the INI file. A test that changes a setting puts back
''' both the current and the Init value in Finally and calls SaveIniFile, so later tests start from
''' the same file and state.
''' </summary>
Public Class FormularTests
    Inherits Programmtest

    <Fact>
    Public Sub FarbeSpeichernSchreibtFarbenInsIni()
        Try
            Ui(Sub()
                   ' Formular gives the frmFarbe instance that the menu below shows, so the test
                   ' can reach its controls.
                   Dim Farbe As frmFarbe = Formular(Of frmFarbe)()
                   Haupt.mnuOptionColor_Click(Nothing, EventArgs.Empty)
                   ' The queued answer sets Blue on the form's colour component and closes the
                   ' dialog with OK. Command2 is the click that meets it, and Command1_1 then
                   ' stores the colour.
                   Antwort("DialogForm", Sub(Dialog)
                                             Farbe.CommonDialog1Color.Color = Color.Blue
                                             Dialog.DialogResult = DialogResult.OK
                                         End Sub)
                   Farbe.Command2.PerformClick()
                   Farbe.Command1_1.PerformClick()
               End Sub)
            ' The colour is compared through ToArgb, both on picInterface and in the file, where
            ' Blue appears as its signed ARGB integer, -16776961.
            Assert.Equal(Color.Blue.ToArgb(), Ui(Function() Haupt.picInterface.BackColor.ToArgb()))
            Assert.Contains("BackColor=" & Color.Blue.ToArgb(), File.ReadAllText(IniDatei))
        Finally
            Ui(Sub()
                   ' Sets the same colour as the Init and the current value, applies it to
                   ' picInterface, and saves the file so it matches.
                   InitHintergrundFarbe = Color.FromArgb(&HFF808080)
                   HintergrundFarbe = InitHintergrundFarbe
                   Haupt.picInterface.BackColor = HintergrundFarbe
                   SaveIniFile()
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub SeiteEinrichtenSpeichertKopfzeileUndAutor()
        Try
            Ui(Sub()
                   Dim Seite As frmPageSettings = Formular(Of frmPageSettings)()
                   Haupt.SeiteEinrichtenToolStripMenuItem.PerformClick()
                   ' Unticking Check1 turns the header off, and Text1 sets the author. Command1_1
                   ' stores both, which the file is expected to show as "Header=False" and
                   ' "Author=Muster".
                   Seite.Check1.Checked = False
                   Seite.Text1.Text = "Muster"
                   Seite.Command1_1.PerformClick()
               End Sub)
            Assert.False(Ui(Function() Header))
            Dim Ini As String = File.ReadAllText(IniDatei)
            Assert.Contains("Header=False", Ini)
            Assert.Contains("Author=Muster", Ini)
        Finally
            Ui(Sub()
                   ' Header and author are reset in both their Init and current values before the
                   ' file is saved again.
                   InitHeader = True
                   Header = True
                   InitAuthor = "Unbekannt"
                   Author = InitAuthor
                   SaveIniFile()
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub EingetippteSchnittstelleWirdUebernommen()
        ' The current and the Init port are read before any step, so Finally can put both back.
        Dim Alt As String() = Ui(Function() {ObrivoComPort, InitObrivoComPort})
        Try
            Dim Ports As String() = Ui(Function()
                                           Dim Gewaehlt As New List(Of String)
                                           ' The port dialog is run twice. In the "Speichern"
                                           ' round the test types COM7 and clicks Command1; in the
                                           ' "OK" round it types COM8 and clicks Command0. Each
                                           ' round is expected to take the typed port into
                                           ' ObrivoComPort.
                                           For Each Schritt As String In {"Speichern", "OK"}
                                               Haupt.mnuOptionPort_Click(Nothing, EventArgs.Empty)
                                               Dim Schnittstelle As frmParameter = Formular(Of frmParameter)()
                                               Schnittstelle.Combo1.Text = If(Schritt = "OK", "COM8", "COM7")
                                               If Schritt = "OK" Then Schnittstelle.Command0.PerformClick() Else Schnittstelle.Command1.PerformClick()
                                               Gewaehlt.Add(ObrivoComPort)
                                           Next
                                           Return Gewaehlt.ToArray()
                                       End Function)
            Assert.Equal({"COM7", "COM8"}, Ports)
            ' After the OK round the file still holds COM7, so only the Speichern round is
            ' expected to write the port to the INI.
            Assert.Contains("COM=COM7", File.ReadAllText(IniDatei))
        Finally
            Ui(Sub()
                   ObrivoComPort = Alt(0)
                   InitObrivoComPort = Alt(1)
                   ' The communication object is rebuilt from the old port through the factory, so
                   ' it no longer refers to the port the test typed.
                   ObrivoCommunication = KommunikationsFactory.GenerateComClass(Alt(0))
                   SaveIniFile()
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub AbbrechenImFarbdialogUebernimmtKeineFarbe()
        Dim Farben As Color() = Ui(Function()
                                       Dim Param As frmEditParam = Formular(Of frmEditParam)()
                                       Haupt.mnuOptionEditor_Click(Nothing, EventArgs.Empty)
                                       ' A comment colour chosen with OK, then each colour dialog cancelled.
                                       Antwort("DialogForm", Sub(Dialog)
                                                                 Param.CommonDialog1Color.Color = Color.Orange
                                                                 Dialog.DialogResult = DialogResult.OK
                                                             End Sub)
                                       ' Command3 meets the Orange answer. The loop then answers
                                       ' Command2 and Command3 with Teal and Cancel, so a
                                       ' cancelled dialog must leave both pictures as they were
                                       ' even though the component now holds Teal.
                                       Param.Command3.PerformClick()
                                       For Each Knopf As Button In {Param.Command2, Param.Command3}
                                           Antwort("DialogForm", Sub(Dialog)
                                                                     Param.CommonDialog1Color.Color = Color.Teal
                                                                     Dialog.DialogResult = DialogResult.Cancel
                                                                 End Sub)
                                           Knopf.PerformClick()
                                       Next
                                       ' The colours are read before Command1_2 closes the dialog.
                                       Dim Gezeigt As Color() = {Param.Picture1.BackColor, Param.Picture2.BackColor}
                                       Param.Command1_2.PerformClick()
                                       Return Gezeigt
                                   End Function)
        ' Colours are compared by ToArgb because Color equality also compares names, so a named
        ' colour is not equal to the same value built from ARGB. Picture1 is expected to keep
        ' KeyWordColor, and Picture2 to show Orange.
        Assert.Equal({Ui(Function() KeyWordColor).ToArgb(), Color.Orange.ToArgb()}, Farben.Select(Function(F) F.ToArgb()))
    End Sub

End Class

''' <summary>
''' Clicks at x 20 on picInterface open the pin dialogs by height: 60 for digital outputs, 160 for
''' analog outputs, 350 for analog inputs and 440 for the stepper motor.
''' </summary>
Public Class PinFeldTests
    Inherits Programmtest

    <Fact>
    Public Sub SchrittmotorDatenAusDemPinFeldSpeichern()
        Try
            Ui(Sub()
                   Klick(Haupt.picInterface, 20, 440)
                   Dim SMot As frmSMot = Formular(Of frmSMot)()
                   Assert.True(SMot.Visible)
                   ' Command1_1 stores a HomeWertX of 20000 both into KommunikationsParameter and
                   ' into the file as "MaxSMot1= 20000", with the blank after the equals sign.
                   SMot.txtHomeWertX.Text = "20000"
                   SMot.Command1_1.PerformClick()
               End Sub)
            Assert.Equal(20000, Ui(Function() KommunikationsParameter.HomeWertX))
            Assert.Contains("MaxSMot1= 20000", File.ReadAllText(IniDatei))
        Finally
            Ui(Sub()
                   ' Puts back 30000 and saves the file again.
                   KommunikationsParameter.HomeWertX = 30000
                   SaveIniFile()
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub DigitaleAusgaengeSchaltenUndZuruecksetzen()
        Dim Nach As Boolean() = Ui(Function()
                                       Klick(Haupt.picInterface, 20, 60)
                                       Dim DigiOut As frmDigiOut = Formular(Of frmDigiOut)()
                                       ' Ticking outputs 0 and 15 builds the command text: 16
                                       ' digits in groups of four, output 0 first, giving "1000
                                       ' 0000 0000 0001".
                                       Klick(DigiOut.Check1(0))
                                       Klick(DigiOut.Check1(15))
                                       Assert.Equal("DOUTS ""1000 0000 0000 0001""", DigiOut.Text2.Text)
                                       DigiOut.Command2.PerformClick()
                                       ' PinDA is cloned right after Command2 sends the command,
                                       ' because Command4 resets the outputs next. That reset is
                                       ' then checked by Check1(0) being cleared.
                                       Dim Geschaltet As Boolean() = CType(PinDA.Clone(), Boolean())
                                       DigiOut.Command4.PerformClick()
                                       Assert.False(DigiOut.Check1(0).Checked)
                                       DigiOut.Command3.PerformClick()
                                       Return Geschaltet
                                   End Function)
        ' Among the first 16 entries of PinDA, only 0 and 15 are expected set, and no message is
        ' expected.
        Assert.Equal(Enumerable.Range(0, 16).Select(Function(i) i = 0 OrElse i = 15), Nach.Take(16))
        Assert.Empty(Meldungen)
    End Sub

    <Fact>
    Public Sub ProgrammstartSchliesstOffeneDialoge()
        Dim Offen As Boolean = Ui(Function()
                                      Klick(Haupt.picInterface, 20, 440)
                                      Dim SMot As frmSMot = Formular(Of frmSMot)()
                                      Assert.True(SMot.Visible)
                                      ' With the stepper dialog open, a script is opened and
                                      ' started. Starting it is expected to hide the dialog and
                                      ' clear the &H80 bit of OpenWindows.
                                      SkriptTests.SkriptOeffnen("PRINT 1" & vbLf)
                                      SkriptTests.Starten()
                                      Return SMot.Visible OrElse (OpenWindows And &H80) <> 0
                                  End Function)
        Assert.False(Offen)
    End Sub

    <Fact>
    Public Sub ZuGrosserWertImBefehlGibtDasMaximum()
        Dim Zustand As Object() = Ui(Function()
                                         Klick(Haupt.picInterface, 20, 160)
                                         Dim AnaOut As frmAnaOut = Formular(Of frmAnaOut)()
                                         ' A value entered for AOUT 2 with Enter, then raised in the command.
                                         AnaOut.Text1(5).Text = "50"
                                         ' OnKeyDown is protected, so the Enter key reaches
                                         ' Text1(5) by reflection.
                                         GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(AnaOut.Text1(5), {New KeyEventArgs(Keys.Enter)})
                                         ' The command raises AOUT 2 to 40000. Once Command2 runs
                                         ' it, PinAA(1), the zero-based entry for AOUT 2, is
                                         ' expected set. The form must also be enabled again,
                                         ' ObrivoBusy cleared, and no message shown.
                                         AnaOut.Text2.Text = "AOUT 2 , 40000"
                                         AnaOut.Command2.PerformClick()
                                         Dim Nach As Object() = {PinAA(1), AnaOut.Enabled, ObrivoBusy}
                                         AnaOut.Command4.PerformClick()
                                         AnaOut.Close()
                                         Return Nach
                                     End Function)
        Assert.Equal({True, True, False}, Zustand)
        Assert.Empty(Meldungen)
    End Sub

End Class

''' <summary>
''' Tests of the conversion tables for the analog inputs: import, removal, and the table choice per
''' input. They share AInLoadedTables, AInUseUmrechnung and the frmUmrechnung instance, all of which
''' Dispose resets.
''' </summary>
Public Class UmrechnungsTabellenTests
    Inherits Programmtest
    Implements IDisposable

    ''' <summary>
    ''' Each test leaves no table loaded or in use, and the next gets the table dialog as after a new start.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit disposes each test class instance after its test, so this reset runs after every
        ' test in the class.
        Ui(Sub()
               ' Erase leaves AInLoadedTables as Nothing, the state with no table loaded.
               ' Array.Clear then turns conversion off for inputs 0 to 3.
               Erase AInLoadedTables
               Array.Clear(AInUseUmrechnung, 0, 4)
               Formular(Of frmUmrechnung)().Dispose()
           End Sub)
    End Sub

    ''' <summary>
    ''' Writes a file of the test's own into the settings folder.
    ''' </summary>
    Private Shared Function Datei(ByVal Name As String, ByVal Inhalt As String) As String
        ' Assigning to the function's own name sets the path it returns.
        Datei = Path.Combine(EinstellungsOrdner, Name)
        ' Each LF becomes CRLF, so the files are written with Windows line ends whatever the test
        ' string holds.
        File.WriteAllText(Datei, Inhalt.Replace(vbLf, vbCrLf))
    End Function

    Private Shared Function Tabellendatei(ByVal Name As String) As String
        Return Datei(Name & ".ctb", "<OBRIVO-Tabelle, ZenveRix>" & vbLf & Name & vbLf & "V" & vbLf & "0" & vbLf & "0;0" & vbLf & "255;10" & vbLf)
    End Function

    ''' <summary>
    ''' Answers frmUmrechnung's Durchsuchen with the file, typed into Mono's open dialog (its name box and Open button).
    ''' </summary>
    Private Shared Sub Durchsuchen(ByVal Pfad As String)
        ' Queued answers are used in the order the windows appear. The import dialog gets a
        ' Command2 click, and its file dialog then receives the path. Callers queue their browses
        ' and a closing Abbrechen before a single Importieren call, because the import dialog
        ' shows again after each file.
        Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command2.PerformClick())
        Antwort("DialogForm", Sub(Dialog)
                                  Dim Oeffnen As OpenFileDialog = Formular(Of frmUmrechnung)().CommonDialog1Open
                                  Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
                                  ' Mono's FileDialog keeps its name box and Open button in
                                  ' private fields, which are reached by reflection. Typing the
                                  ' path and clicking Open stands in for the user's choice.
                                  CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(Oeffnen), ComboBox).Text = Pfad
                                  CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(Oeffnen), Button).PerformClick()
                              End Sub)
    End Sub

    <Fact>
    Public Sub EntfernenNachImportEntferntDieGewaehlteTabelle()
        Dim Namen As String() = Ui(Function()
                                       ' Erste and Zweite are imported in that order, then the
                                       ' import dialog is closed with Abbrechen.
                                       Durchsuchen(Tabellendatei("Erste"))
                                       Durchsuchen(Tabellendatei("Zweite"))
                                       Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command3.PerformClick())
                                       Haupt.mnuTabelleImportieren_Click(Nothing, EventArgs.Empty)
                                       Antwort("frmUmrechnung", Sub(Fenster)
                                                                    Dim Umrechnung As frmUmrechnung = CType(Fenster, frmUmrechnung)
                                                                    ' Index 0 in the removal dialog is Erste, the first
                                                                    ' table imported. Command1 removes it, leaving only
                                                                    ' Zweite.
                                                                    Umrechnung.Combo1.SelectedIndex = 0
                                                                    Umrechnung.Command1.PerformClick()
                                                                    ' Closes it where no Entfernen button did.
                                                                    Umrechnung.Close()
                                                                End Sub)
                                       Haupt.mnuTabelleEntfernen_Click(Nothing, EventArgs.Empty)
                                       Return AInLoadedTables.Select(Function(Tabelle) Tabelle.TabellenName).ToArray()
                                   End Function)
        Assert.Equal({"Zweite"}, Namen)
    End Sub

    <Fact>
    Public Sub NachEntfernenOhneTabelleWirdNeuAngeboten()
        Dim Neu As Boolean = Ui(Function()
                                    ' As after a new start: the dialog is not loaded yet.
                                    Formular(Of frmUmrechnung)().Dispose()
                                    Haupt.mnuTabelleEntfernen_Click(Nothing, EventArgs.Empty)
                                    Dim Angeboten As Boolean
                                    ' With no table loaded, the removal menu only shows its
                                    ' message. The import dialog opened afterwards is expected to
                                    ' show Command4 for a new table.
                                    Antwort("frmUmrechnung", Sub(Fenster)
                                                                 Angeboten = CType(Fenster, frmUmrechnung).Command4.Visible
                                                                 CType(Fenster, frmUmrechnung).Command3.PerformClick()
                                                             End Sub)
                                    Haupt.mnuTabelleImportieren_Click(Nothing, EventArgs.Empty)
                                    Return Angeboten
                                End Function)
        Assert.True(Neu)
        Assert.Equal({"Es wurde noch keine Tabelle angelegt/importiert!"}, Meldungen)
    End Sub

    <Fact>
    Public Sub TextImportLiestEintraegeUndMeldetDateiOhneEintraege()
        Dim Tabelle As AInTabellenTyp = Ui(Function()
                                               ' The file has the header "AIn;Grad" followed by two
                                               ' rows. The value "2,5" uses a comma and "-7.25"
                                               ' uses a point, and both must be read as decimals.
                                               Durchsuchen(Datei("werte.txt", "AIn;Grad" & vbLf & "10;2,5" & vbLf & "200;-7.25" & vbLf))
                                               ' The table form is given the name "Text", and
                                               ' Command5 accepts it.
                                               Antwort("frmUmrechnungsTabelle", Sub(Fenster)
                                                                                    CType(Fenster, frmUmrechnungsTabelle).Text1.Text = "Text"
                                                                                    CType(Fenster, frmUmrechnungsTabelle).Command5.PerformClick()
                                                                                End Sub)
                                               ' leer.csv has its headers swapped and no numeric
                                               ' row, so no table is made and one hint is shown.
                                               Durchsuchen(Datei("leer.csv", "Grad;AIn" & vbLf & "kein Wert" & vbLf))
                                               Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command3.PerformClick())
                                               Haupt.mnuTabelleImportieren_Click(Nothing, EventArgs.Empty)
                                               Return Assert.Single(AInLoadedTables)
                                           End Function)
        ' The expected sequence is the table name followed by every index from 0 to 255 whose
        ' RichtwertDirty is set, which should be only 10 and 200.
        Assert.Equal({"Text", "10", "200"}, {Tabelle.TabellenName}.Concat(Enumerable.Range(0, 256).Where(Function(i) Tabelle.RichtwertDirty(i)).Select(Function(i) CStr(i))))
        Assert.Equal({2.5, -7.25}, {Tabelle.Richtwerte(10), Tabelle.Richtwerte(200)})
        Assert.Equal({"Hinweis: es wurden keine sinnvollen Tabelleneinträge gefunden (keine Textdatei?), Tabelle konnte nicht angelegt werden!"}, Meldungen)
    End Sub

    ''' <summary>
    ''' Closes the import dialog with Abbrechen, then ticks the input in Analoge Eingänge; Wahl answers its table choice.
    ''' </summary>
    Private Shared Sub NachImportAnkreuzen(ByVal Eingang As Integer, ByVal Wahl As Action(Of Form))
        Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command3.PerformClick())
        Haupt.mnuTabelleImportieren_Click(Nothing, EventArgs.Empty)
        Klick(Haupt.picInterface, 20, 350)
        Dim AnaIn As frmAnaIn = Formular(Of frmAnaIn)()
        ' Wahl is queued before the tick, because ticking the input is what shows the table
        ' choice.
        Antwort("frmUmrechnung", Wahl)
        Klick(AnaIn.CheckBox(Eingang))
        AnaIn.Close()
    End Sub

    <Fact>
    Public Sub NachFehlgeschlagenemErstenImportBietetEinEingangNeuAn()
        Dim Neu As Boolean = Ui(Function()
                                    ' leer.txt has no entry, so the first import makes no table.
                                    ' Ticking input 0 must still offer a new table through
                                    ' Command4.
                                    Durchsuchen(Datei("leer.txt", "Grad;AIn" & vbLf & "kein Wert" & vbLf))
                                    Dim Angeboten As Boolean
                                    NachImportAnkreuzen(0, Sub(Fenster)
                                                               Angeboten = CType(Fenster, frmUmrechnung).Command4.Visible
                                                               CType(Fenster, frmUmrechnung).Command3.PerformClick()
                                                           End Sub)
                                    Return Angeboten
                                End Function)
        Assert.True(Neu)
    End Sub

    <Fact>
    Public Sub AbwaehlenSchaltetNurDieUmrechnungDiesesEingangsAb()
        Dim Ein As Boolean() = Ui(Function()
                                      Dim Fehler As Short
                                      OBRIVOBefehlAInLoadTable(Tabellendatei("Erste"), Fehler)
                                      OBRIVOBefehlAInLoadTable(Tabellendatei("Zweite"), Fehler)
                                      Klick(Haupt.picInterface, 20, 350)
                                      Dim AnaIn As frmAnaIn = Formular(Of frmAnaIn)()
                                      ' Each tick is met by the table choice, accepted with
                                      ' Command1, so input 0 and then input 1 each get a table.
                                      Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command1.PerformClick())
                                      Klick(AnaIn.CheckBox(0))
                                      Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command1.PerformClick())
                                      Klick(AnaIn.CheckBox(1))
                                      ' The second click on CheckBox(0) unticks it. Only
                                      ' AInUseUmrechnung(0) is expected to turn off; input 1 keeps
                                      ' its conversion.
                                      Klick(AnaIn.CheckBox(0))
                                      AnaIn.Close()
                                      Return {AInUseUmrechnung(0), AInUseUmrechnung(1)}
                                  End Function)
        Assert.Equal({False, True}, Ein)
    End Sub

    <Fact>
    Public Sub NachImportBietetDieTabellenwahlEinesEingangsOK()
        Dim Ergebnis As Object() = Ui(Function()
                                          Dim Fehler As Short
                                          OBRIVOBefehlAInLoadTable(Tabellendatei("Erste"), Fehler)
                                          Dim Angeboten As Boolean
                                          ' Input 2 is ticked after an import closed with
                                          ' Abbrechen. When Command1 is shown it confirms the
                                          ' choice; otherwise the window is only closed, and the
                                          ' result then reports False.
                                          NachImportAnkreuzen(2, Sub(Fenster)
                                                                     Angeboten = CType(Fenster, frmUmrechnung).Command1.Visible
                                                                     If Angeboten Then CType(Fenster, frmUmrechnung).Command1.PerformClick() Else Fenster.Close()
                                                                 End Sub)
                                          Return {Angeboten, AInUseUmrechnung(2), AInUmrechnungsTabelle(2).TabellenName}
                                      End Function)
        Assert.Equal({True, True, "Erste"}, Ergebnis)
    End Sub

    <Fact>
    Public Sub NeueTabelleFuerAin1RechnetUm()
        Try
            Dim Ergebnis As Object() = Ui(Function()
                                              Klick(Haupt.picInterface, 20, 350)
                                              Dim AnaIn As frmAnaIn = Formular(Of frmAnaIn)()
                                              ' Command4 opens a new table. Rows 10 and 20 get the
                                              ' values 1.0 and 3.0 in column 2 and a tick in
                                              ' column 3, and Command2 stores the table.
                                              Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command4.PerformClick())
                                              Antwort("frmUmrechnungsTabelle", Sub(Fenster)
                                                                                   Dim Tabelle As frmUmrechnungsTabelle = CType(Fenster, frmUmrechnungsTabelle)
                                                                                   Tabelle.Text1.Text = "Testtabelle"
                                                                                   Tabelle.DataGridView1.Rows(10).Cells(2).Value = CStr(1.0)
                                                                                   Tabelle.DataGridView1.Rows(10).Cells(3).Value = True
                                                                                   Tabelle.DataGridView1.Rows(20).Cells(2).Value = CStr(3.0)
                                                                                   Tabelle.DataGridView1.Rows(20).Cells(3).Value = True
                                                                                   Tabelle.Command2.PerformClick()
                                                                               End Sub)
                                              Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command1.PerformClick())
                                              Klick(AnaIn.CheckBox(0))
                                              ' Input 15 lies halfway between entries 10 and 20,
                                              ' and the expected 2.0 lies halfway between their
                                              ' values 1 and 3.
                                              Dim Umgerechnet As Double = CalcNewAIn(15, AInUmrechnungsTabelle(0))
                                              AnaIn.Close()
                                              Return {AInUmrechnungsTabelle(0).TabellenName, AInUseUmrechnung(0), Umgerechnet}
                                          End Function)
            Assert.Equal({"Testtabelle", True, 2.0}, Ergebnis)
            Assert.Empty(Meldungen)
        Finally
            Ui(Sub()
                   Erase AInLoadedTables
                   AInUseUmrechnung(0) = False
               End Sub)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new table with "neu" in the import dialog; Schritt works in the table form, which then
    ''' closes with Command10, and the import dialog with Abbrechen.
    ''' </summary>
    Private Shared Sub NeueTabelleImImport(ByVal Schritt As Action(Of frmUmrechnungsTabelle))
        ' The Abbrechen for the import dialog is queued only once the table form has been handled,
        ' so it meets the import dialog that shows again after Command10.
        Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command4.PerformClick())
        Antwort("frmUmrechnungsTabelle", Sub(Fenster)
                                             Schritt(CType(Fenster, frmUmrechnungsTabelle))
                                             CType(Fenster, frmUmrechnungsTabelle).Command10.PerformClick()
                                             Antwort("frmUmrechnung", Sub(Umrechnung) CType(Umrechnung, frmUmrechnung).Command3.PerformClick())
                                         End Sub)
        Haupt.mnuTabelleImportieren_Click(Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub TabelleOhneEintragWirdNichtAngelegt()
        Dim Geladen As Boolean = Ui(Function()
                                        NeueTabelleImImport(Sub(Tabelle)
                                                                ' A named table with no entry is expected to be
                                                                ' refused by Command8 with a message, leaving
                                                                ' AInLoadedTables as Nothing.
                                                                Tabelle.Text1.Text = "Leer"
                                                                Tabelle.Command8.PerformClick()
                                                            End Sub)
                                        Return AInLoadedTables IsNot Nothing
                                    End Function)
        Assert.False(Geladen)
        Assert.Equal({"Die Tabelle hat keinen Eintrag, bitte mindestens einen Wert eingeben!"}, Meldungen)
    End Sub

    <Fact>
    Public Sub EintragAktivierenZeigtIhnVierZeilenUnterDerErsten()
        Dim Erste As Integer = Ui(Function()
                                      Dim Zeile As Integer = -1
                                      NeueTabelleImImport(Sub(Tabelle)
                                                              ' Activating entry 100 and then calling TableDown is
                                                              ' expected to put row 97 first on screen, so row 100
                                                              ' is the fourth row shown.
                                                              AInActivateTableEntry(100)
                                                              TableDown()
                                                              Zeile = Tabelle.DataGridView1.FirstDisplayedScrollingRowIndex
                                                          End Sub)
                                      Return Zeile
                                  End Function)
        Assert.Equal(97, Erste)
    End Sub

    <Fact>
    Public Sub UeberschreibenSetztDieDateiDerUeberschriebenenTabelle()
        Dim Dateien As String() = Ui(Function()
                                         Durchsuchen(Tabellendatei("Erste"))
                                         Durchsuchen(Tabellendatei("Zweite"))
                                         Dim Neu As String = Path.Combine(EinstellungsOrdner, "neu.ctb")
                                         ' neu.ctb is a copy of a freshly written Erste.ctb, so it
                                         ' holds a table that is also named Erste.
                                         File.Copy(Tabellendatei("Erste"), Neu, True)
                                         Durchsuchen(Neu)
                                         ' Importing it asks whether to overwrite Erste. Answering
                                         ' Yes is expected to keep the table's place in the list
                                         ' and to set neu.ctb as its file.
                                         Antwort("MessageBoxForm", Sub(Frage) Frage.DialogResult = DialogResult.Yes)
                                         Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command3.PerformClick())
                                         Haupt.mnuTabelleImportieren_Click(Nothing, EventArgs.Empty)
                                         Return AInLoadedTables.Select(Function(Tabelle) Path.GetFileName(Tabelle.TabellenDatei)).ToArray()
                                     End Function)
        Assert.Equal({"neu.ctb", "Zweite.ctb"}, Dateien)
    End Sub

    <Fact>
    Public Sub OKOhneGewaehlteTabelleVerlangtEineWahl()
        Dim Offen As Boolean = Ui(Function()
                                          Dim Fehler As Short
                                          OBRIVOBefehlAInLoadTable(Tabellendatei("Erste"), Fehler)
                                          OBRIVOBefehlAInLoadTable(Tabellendatei("Zweite"), Fehler)
                                          Klick(Haupt.picInterface, 20, 350)
                                          Dim AnaIn As frmAnaIn = Formular(Of frmAnaIn)()
                                          ' Input 0 is ticked and gets Erste through the choice's
                                          ' Command1.
                                          Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command1.PerformClick())
                                          Klick(AnaIn.CheckBox(0))
                                          ' "Erste", the table of AIn 1, is removed, so its table button opens the choice with none chosen.
                                          Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command1.PerformClick())
                                          Haupt.mnuTabelleEntfernen_Click(Nothing, EventArgs.Empty)
                                          Dim Geblieben As Boolean
                                          Antwort("frmUmrechnung", Sub(Fenster)
                                                                       Dim Umrechnung As frmUmrechnung = CType(Fenster, frmUmrechnung)
                                                                       ' Clicking Command1 with no table chosen is expected
                                                                       ' to show the request and keep the choice open;
                                                                       ' Command3 then cancels it.
                                                                       Umrechnung.Command1.PerformClick()
                                                                       Geblieben = Umrechnung.Visible
                                                                       Umrechnung.Command3.PerformClick()
                                                                   End Sub)
                                          ' The table button of input 0 opens the choice again,
                                          ' since its table has been removed.
                                          Klick(AnaIn.Buttons(0))
                                          AnaIn.Close()
                                          Return Geblieben
                                      End Function)
        Assert.True(Offen)
        Assert.Equal({"Bitte wählen Sie eine Tabelle aus oder klicken Sie auf 'Abbrechen!"}, Meldungen)
    End Sub

    <Fact>
    Public Sub WiederOeffnenMitTabelleFragtNichtNachDerTabelle()
        Dim Gefragt As String = Ui(Function()
                                       Dim Fehler As Short
                                       OBRIVOBefehlAInLoadTable(Tabellendatei("Erste"), Fehler)
                                       Klick(Haupt.picInterface, 20, 350)
                                       Dim AnaIn As frmAnaIn = Formular(Of frmAnaIn)()
                                       Antwort("frmUmrechnung", Sub(Fenster) CType(Fenster, frmUmrechnung).Command1.PerformClick())
                                       Klick(AnaIn.CheckBox(0))
                                       ' Command3 closes the dialog while input 0 uses Erste.
                                       AnaIn.Command3.PerformClick()
                                       ' The table choice is answered once: while opening, or else after its button.
                                       Dim Schritt As String = "Öffnen"
                                       Dim Bei As String = Nothing
                                       ' Bei records when the choice appeared: while the pin click
                                       ' reopened the dialog ("Öffnen") or after its button
                                       ' ("Knopf").
                                       Antwort("frmUmrechnung", Sub(Fenster)
                                                                    Bei = Schritt
                                                                    CType(Fenster, frmUmrechnung).Command3.PerformClick()
                                                                End Sub)
                                       Klick(Haupt.picInterface, 20, 350)
                                       AnaIn = Formular(Of frmAnaIn)()
                                       Schritt = "Knopf"
                                       ' The button is clicked only if reopening did not already
                                       ' ask. The expected result is "Knopf".
                                       If Bei Is Nothing Then Klick(AnaIn.Buttons(0))
                                       AnaIn.Close()
                                       Return Bei
                                   End Function)
        Assert.Equal("Knopf", Gefragt)
    End Sub

End Class
