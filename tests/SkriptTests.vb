Imports System.Drawing
Imports Obrivo

''' <summary>
''' Drives the script editor and interpreter end to end on the UI thread through Ui. Each test
''' writes a script to test.cbp in the settings folder and loads it into a new editor. It then
''' invokes the same menu handlers a user would click: run, syntax check, stop and editor options.
''' Tests read the outcome from the shared Meldungen list, the debug window's lines, the editor's
''' selection, or the files and windows the script creates. SkriptOeffnen must come before Starten
''' or a syntax check, because both act on the active MDI editor. Tests that change shared state
''' (thread culture, keyword color, files, windows) undo it in Finally blocks.
''' </summary>
Public Class SkriptTests
    Inherits Programmtest

    ''' <summary>
    ''' Opens the script as a .cbp file in a new editor, as Datei/Öffnen does.
    ''' </summary>
    Friend Shared Sub SkriptOeffnen(ByVal Skript As String)
        ' The file sits in the settings folder and is overwritten on each call, so every test
        ' loads its own script under the same name.
        Dim Datei As String = Path.Combine(EinstellungsOrdner, "test.cbp")
        ' Line breaks in the test strings are turned into CR LF before writing.
        File.WriteAllText(Datei, Skript.Replace(vbLf, vbCrLf))
        Dim Fehler As Short
        ' The error code returned in Fehler is not inspected here.
        LoadFile(Datei, "test.cbp", Fehler)
    End Sub

    ''' <summary>
    ''' Runs the active editor's script with Ausführen/Start and returns the debug window's lines.
    ''' </summary>
    Friend Shared Function Starten() As String()
        ' Both Meldungen and the debug window are cleared first, so the assertions see only what
        ' this run produced.
        Meldungen.Clear()
        Debug.DebugClear()
        Haupt.mnuRunExecute_Click(Nothing, EventArgs.Empty)
        ' Blank lines are dropped, so the result holds one entry per printed line; three PRINT
        ' statements give three entries.
        Return Debug.Text1.Lines.Where(Function(z) z <> "").ToArray()
    End Function

    <Fact>
    Public Sub SkriptLaeuftUndSchreibtInsDebugFenster()
        Dim Zeilen As String() = Ui(Function()
                                        SkriptOeffnen(
"CONST Gruss = ""Hallo""
DIM i, s, n
FUNCTION Fak(k)
  IF k <= 1 THEN
    Fak = 1
  ELSE
    Fak = k * Fak(k - 1)
  ENDIF
ENDFUNCTION
s = """"
FOR i = 3 TO 1 STEP -1
  s = s & i
NEXT
FOR i = 1 TO 2
  s = s & ""-"" & i
NEXT
PRINT Gruss & "" "" & s
n = 0
DO
  n = n + 1
LOOP UNTIL n >= 4
IF n = 3 THEN
  PRINT ""drei""
ELSEIF n = 4 THEN
  PRINT ""vier""
ELSE
  PRINT ""anders""
ENDIF
PRINT Fak(5)
")
                                        Return Starten()
                                    End Function)
        Assert.Empty(Meldungen)
        ' The STEP -1 loop appends 3, 2 and 1 to give "321", and the second loop adds "-1-2". The
        ' DO loop stops once n reaches 4, so the ELSEIF branch prints "vier". Fak(5) recurses down
        ' to 5*4*3*2*1 = 120.
        Assert.Equal({"Hallo 321-1-2", "vier", "120"}, Zeilen)
    End Sub

    <Fact>
    Public Sub OffeneKlammerMeldetZeileUndSpalte()
        Ui(Sub()
               SkriptOeffnen("DIM a" & vbLf & "a = (1 + 2" & vbLf)
               ' Cleared after loading so that only the syntax check's messages are counted.
               Meldungen.Clear()
               Haupt.mnuRunSyntaxCheck_Click(Nothing, EventArgs.Empty)
           End Sub)
        Dim Meldung As String = Assert.Single(Meldungen)
        Assert.Contains("Zeile 2", Meldung)
        Assert.Contains(")", Meldung)
    End Sub

    <Fact>
    Public Sub StopBrichtAbUndDerNaechsteLaufGeht()
        Dim Zeilen As String() = Ui(Function()
                                        ' LOOP WHILE TRUE never ends on its own, so only the stop
                                        ' handler can end this run.
                                        SkriptOeffnen("DIM n" & vbLf & "n = 0" & vbLf & "DO" & vbLf & "n = n + 1" & vbLf & "LOOP WHILE TRUE" & vbLf)
                                        ' A Windows Forms timer ticks on the UI thread, so it can
                                        ' only fire while the running script lets window messages
                                        ' through; 300 ms gives the loop time to start.
                                        Dim Stopp As New System.Windows.Forms.Timer With {.Interval = 300}
                                        AddHandler Stopp.Tick, Sub()
                                                                   ' The timer is stopped first so the stop menu is
                                                                   ' clicked only once.
                                                                   Stopp.Stop()
                                                                   Haupt.mnuRunStop_Click(Nothing, EventArgs.Empty)
                                                               End Sub
                                        Stopp.Start()
                                        Starten()
                                        ' Aborting must leave exactly this one message.
                                        Assert.Equal({"Programm wurde abgebrochen !"}, Meldungen)
                                        Dim Editor As frmEdit = CType(Haupt.ActiveMdiChild, frmEdit)
                                        ' Changing the editor text after the abort checks that a
                                        ' second run starts cleanly and uses the new text,
                                        ' printing 42.
                                        Editor.rtbEdit.Text = "PRINT 6 * 7" & vbLf
                                        Return Starten()
                                    End Function)
        Assert.Empty(Meldungen)
        Assert.Equal({"42"}, Zeilen)
    End Sub

End Class

Public Class SprachregelTests
    Inherits Programmtest

    <Fact>
    Public Sub OperatorenZuweisungenUndGeltungsbereiche()
        Dim Zeilen As String() = Ui(Function()
                                        Dim Kultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                                        ' Under de-DE the comma is the decimal separator, yet the
                                        ' script's 3.5 must still be read as three and a half for
                                        ' b * 2 to print 7.
                                        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                                        Try
                                            SkriptTests.SkriptOeffnen(
"dim a, b, i, t ' Kommentar
SUB Teil(a)
  FOR i = 1 TO 10
    IF i = a THEN EXIT SUB
  NEXT
ENDSUB
a = 7 : b = 3.5
a += 3 : a -= 1 : a *= 2 : a /= 3
Print a & "" "" & b * 2 & "" "" & 7 DIV 2 & "" "" & (7 MOD 3) & "" "" & 2 ^ 3 & "" "" & 4!
t = ""x"" : t &= ""y""
FOR i = 1 TO 3 : GETSECOND : NEXT : PRINT i
Teil(2)
PRINT t & i & IIF(a > 5, ""gross"", ""klein"")
PRINT NOT TRUE = FALSE AND 1 < 2
")
                                            Return SkriptTests.Starten()
                                        Finally
                                            ' Restored even when the script throws, so later tests
                                            ' run under the previous culture.
                                            Threading.Thread.CurrentThread.CurrentCulture = Kultur
                                        End Try
                                    End Function)
        Assert.Empty(Meldungen)
        ' a goes 7, 10, 9, 18, 6; 7 DIV 2 = 3, 7 MOD 3 = 1, 2 ^ 3 = 8, 4! = 24. After the
        ' colon-separated FOR, i is 4. Teil has only a as a parameter, so its loop writes the
        ' outer i and exits at 2, giving "xy2", then "gross" because 6 > 5.
        Assert.Equal({"6 7 3 1 8 24", "4", "xy2gross", "True"}, Zeilen)
    End Sub

    <Fact>
    Public Sub FehlerImLaufUndUnbekanntesZeichen()
        Ui(Sub()
               ' b is declared but never assigned, and the run is expected to fail with a single
               ' message starting "Fehler (".
               SkriptTests.SkriptOeffnen("DIM a, b" & vbLf & "a = b + 1" & vbLf)
               SkriptTests.Starten()
           End Sub)
        Assert.Single(Meldungen)
        Assert.StartsWith("Fehler (", Meldungen(0))
        Dim Markiert As String = Ui(Function()
                                         SkriptTests.SkriptOeffnen("DIM a" & vbLf & "a = 1 # 2" & vbLf)
                                         Meldungen.Clear()
                                         Haupt.mnuRunSyntaxCheck_Click(Nothing, EventArgs.Empty)
                                         Dim Box As RichTextBox = CType(Haupt.ActiveMdiChild, frmEdit).rtbEdit
                                         Return Box.SelectedText
                                     End Function)
        Assert.Contains("Zeile 2/ Zeichen 7", Assert.Single(Meldungen))
        Assert.Equal("#", Markiert)
    End Sub

    <Fact>
    Public Sub FunktionOhneParameterInAusdruckBedingungUndVorElse()
        Dim Zeilen As String() = Ui(Function()
                                        SkriptTests.SkriptOeffnen(
"DIM x
FUNCTION Eins()
  Eins = 1
ENDFUNCTION
SUB Leer
  PRINT ""leer""
ENDSUB
x = Eins + 1
PRINT x
IF Eins = 1 THEN PRINT ""ja""
Leer()
PRINT Eins() * 3
IF x = 2 THEN Leer ELSE PRINT ""nein""
")
                                        Return SkriptTests.Starten()
                                    End Function)
        Assert.Empty(Meldungen)
        ' x = Eins + 1 is 2, and Eins works without parentheses both in an expression and in the
        ' IF condition. Leer without parentheses before ELSE still runs the sub, so "leer" appears
        ' twice.
        Assert.Equal({"2", "ja", "leer", "3", "leer"}, Zeilen)
    End Sub

    <Fact>
    Public Sub EinzeiligesDoWhileOhneLoop()
        Dim Zeilen As String() = Ui(Function()
                                        ' The DO WHILE line carries its body after the colon and
                                        ' has no LOOP; it repeats until n is 3 and then falls
                                        ' through to PRINT.
                                        SkriptTests.SkriptOeffnen("DIM n" & vbLf & "n = 0" & vbLf & "DO WHILE n < 3 : n = n + 1" & vbLf & "PRINT n" & vbLf)
                                        Return SkriptTests.Starten()
                                    End Function)
        Assert.Empty(Meldungen)
        Assert.Equal({"3"}, Zeilen)
    End Sub

    <Fact>
    Public Sub RandomIntegerTrifftBeideEndenGleichOft()
        Dim Zeilen As String() = Ui(Function()
                                        SkriptTests.SkriptOeffnen(
"DIM i, n
n = 0
FOR i = 1 TO 400
  IF RANDOMINTEGER(1, 2) = 1 THEN n = n + 1
NEXT
PRINT n
")
                                        Return SkriptTests.Starten()
                                    End Function)
        Assert.Empty(Meldungen)
        ' With 400 draws of 1 or 2 the expected count is 200 with a standard deviation of 10. The
        ' range 150 to 250 allows five deviations either way, and fails if one end is rarely or
        ' never produced.
        Assert.InRange(CInt(Assert.Single(Zeilen)), 150, 250)
    End Sub

End Class

Public Class DateiUndFensterBefehlTests
    Inherits Programmtest

    <Fact>
    Public Sub DateiBefehleSchreibenLeerenUndLoeschen()
        ' Created under the settings folder and removed with its contents in Finally.
        Dim Ordner As String = Path.Combine(EinstellungsOrdner, "dateien")
        Directory.CreateDirectory(Ordner)
        Try
            File.WriteAllText(Path.Combine(Ordner, "leer.txt"), "alt")
            File.WriteAllText(Path.Combine(Ordner, "weg.txt"), "alt")
            Dim Zeilen As String() = Ui(Function()
                                            ' The folder path is spliced into the script literal
                                            ' with a trailing slash, so each file name is appended
                                            ' to d.
                                            SkriptTests.SkriptOeffnen(
"DIM d
d = """ & Ordner & "/""
APPENDLINETOFILE d & ""neu.txt"", ""Zeile 1""
APPENDLINETOFILE d & ""neu.txt"", 42
CLEARFILE d & ""leer.txt""
PRINT EXISTFILE(d & ""weg.txt"")
DELETEFILE d & ""weg.txt""
PRINT EXISTFILE(d & ""weg.txt"")
")
                                            Return SkriptTests.Starten()
                                        End Function)
            Assert.Empty(Meldungen)
            Assert.Equal({"True", "False"}, Zeilen)
            ' The number 42 ends up written with a space on each side, unlike the string line.
            Assert.Equal({"Zeile 1", " 42 "}, File.ReadAllLines(Path.Combine(Ordner, "neu.txt")))
            Assert.Equal("", File.ReadAllText(Path.Combine(Ordner, "leer.txt")))
            Assert.False(File.Exists(Path.Combine(Ordner, "weg.txt")))
        Finally
            Directory.Delete(Ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub CreateWindowUndChangeWindow()
        Try
            Dim Fenster As String() = Ui(Function()
                                             ' The -1 arguments are passed for the position, size
                                             ' and font values. Only window B's title and text are
                                             ' checked, and window A must stay as created.
                                             SkriptTests.SkriptOeffnen(
"DIM a, b
a = CREATEWINDOW(10, 20, 300, 200, ""Fenster A"", 12, ""Text A"")
b = CREATEWINDOW(30, 40, 300, 200, ""Fenster B"", 12, ""Text B"")
CHANGEWINDOW b, -1, -1, -1, -1, -1, ""Fenster C"", -1, ""Text C""
")
                                             SkriptTests.Starten()
                                             ' Only frmWindow forms are collected, in the order
                                             ' Application.OpenForms lists them.
                                             Return Application.OpenForms.OfType(Of frmWindow)().Select(Function(f) f.Text & ": " & f.Text1.Text).ToArray()
                                         End Function)
            Assert.Empty(Meldungen)
            Assert.Equal({"Fenster A: Text A", "Fenster C: Text C"}, Fenster)
        Finally
            Ui(Sub()
                   ' ToList takes a copy first because closing a form removes it from
                   ' Application.OpenForms during the loop.
                   For Each f As frmWindow In Application.OpenForms.OfType(Of frmWindow)().ToList()
                       f.Close()
                   Next
               End Sub)
        End Try
    End Sub

End Class

Public Class SkriptMeldungTests
    Inherits Programmtest

    <Fact>
    Public Sub LaufzeitfehlerNenntDieUrsache()
        ' Division by zero, and the factorial of a negative number, which never reaches zero.
        Dim Gemeldet As String() = {"a = 7 \ 0", "a = (0 - 3)!"}.Select(Function(Zeile) Ui(Function()
                                                                                                   SkriptTests.SkriptOeffnen("DIM a" & vbLf & Zeile & vbLf)
                                                                                                   SkriptTests.Starten()
                                                                                                   Return Assert.Single(Meldungen)
                                                                                               End Function)).ToArray()
        ' Runtime errors are reported with a number and the .NET exception message in parentheses:
        ' 11 for the division by zero, 5 for the negative factorial.
        Assert.EndsWith(": 11 (Attempted to divide by zero.)", Gemeldet(0))
        Assert.EndsWith(": 5 (Procedure call or argument is not valid.)", Gemeldet(1))
    End Sub

    <Fact>
    Public Sub UnbekannteSubWirdAmNamenGemeldet()
        Dim Markiert As String = Ui(Function()
                                         SkriptTests.SkriptOeffnen("DIM a" & vbLf & "a = 1" & vbLf & "machwas a + 1" & vbLf)
                                         Meldungen.Clear()
                                         Haupt.mnuRunSyntaxCheck_Click(Nothing, EventArgs.Empty)
                                         Return CType(Haupt.ActiveMdiChild, frmEdit).rtbEdit.SelectedText
                                     End Function)
        Assert.Contains("Zeile 3/ Zeichen 1:", Assert.Single(Meldungen))
        Assert.Equal("machwas", Markiert)
    End Sub

    <Fact>
    Public Sub GewaehlteFarbenZeigenSichNachDemPruefen()
        Dim Farbe As Color = Color.FromArgb(255, 200, 30, 90)
        ' The current keyword color is saved and put back in Finally, since every editor shares
        ' it.
        Dim Alt As Color = Ui(Function() KeyWordColor)
        Try
            Dim Farben As Color() = Ui(Function()
                                           Dim Param As frmEditParam = Formular(Of frmEditParam)()
                                           Haupt.mnuOptionEditor_Click(Nothing, EventArgs.Empty)
                                           ' The answer for the dialog is registered before the
                                           ' button that shows it is clicked; it sets the chosen
                                           ' color and closes with OK.
                                           Antwort("DialogForm", Sub(Dialog)
                                                                     Param.CommonDialog1Color.Color = Farbe
                                                                     Dialog.DialogResult = DialogResult.OK
                                                                 End Sub)
                                           Param.Command2.PerformClick()
                                           Param.Command1_0.PerformClick()
                                           SkriptTests.SkriptOeffnen("DIM a ' Notiz" & vbLf & "a = 1" & vbLf)
                                           Haupt.mnuRunSyntaxCheck_Click(Nothing, EventArgs.Empty)
                                           Dim Box As RichTextBox = CType(Haupt.ActiveMdiChild, frmEdit).rtbEdit
                                           Return {0, 6, 14}.Select(Function(Stelle)
                                                                        Box.Select(Stelle, 1)
                                                                        Return Box.SelectionColor
                                                                    End Function).ToArray()
                                       End Function)
            Assert.Empty(Meldungen)
            Assert.Equal({Farbe.ToArgb(), CommentColor.ToArgb()}, Farben.Take(2).Select(Function(F) F.ToArgb()))
            Assert.NotEqual(Farbe.ToArgb(), Farben(2).ToArgb())
        Finally
            Ui(Sub() KeyWordColor = Alt)
        End Try
    End Sub

End Class
