Imports System.Threading
Imports Obrivo

''' <summary>
''' Starts the stand-in controller with stubs/start-device.sh and puts the program online on "HID"
''' through Parameter/Schnittstelle and Parameter/Test, as a user does.
''' </summary>
Public Class Geraet
    Implements IDisposable

    ''' <summary>
    ''' File that the controller script's standard output is redirected into. It lives in the
    ''' per-process settings folder, and the tests read its lines (DOUT=, AOUT=, KREIS=, X=) to see
    ''' what the program sent.
    ''' </summary>
    Public ReadOnly Ausgabe As String = Path.Combine(EinstellungsOrdner, "geraet.txt")
    ''' <summary>
    ''' The bash process that was started. Dispose sends TERM to its Id.
    ''' </summary>
    Private ReadOnly Skript As Process

    Public Sub New()
        ' Walks up from the test output folder until it finds a folder holding
        ' stubs/start-device.sh. If no ancestor has it, GetDirectoryName reaches the root and
        ' returns Nothing, and Path.Combine then throws.
        Dim Wurzel As String = AppContext.BaseDirectory
        Do Until File.Exists(Path.Combine(Wurzel, "stubs", "start-device.sh"))
            Wurzel = Path.GetDirectoryName(Wurzel.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Dim HidOrdner As String = Path.Combine(EinstellungsOrdner, "hid")
        Dim Eingaben As String = Path.Combine(EinstellungsOrdner, "eingaben.txt")
        ' Input the controller answers from. With channels counted 1-based from the right, DIN
        ' reads 1,0,1 for channels 1 to 3, and AIN channels 1 to 4 read 0, 128, 255 and 17.
        ' DinUndAinLesenDieEingabedatei depends on exactly these values.
        File.WriteAllText(Eingaben, "DIN=0000 0000 0000 0101" & vbLf & "AIN=0 128 255 17" & vbLf)
        ' Set in this process as well, because the program runs in this process and must use the
        ' same HID folder as the script.
        Environment.SetEnvironmentVariable("OBRIVO_HID_DIR", HidOrdner)
        ' Inside bash -c, $0, $1 and $2 are the script, the input file and the output file. exec
        ' makes the script take over the shell's process, so Skript.Id is the script's own pid,
        ' and its stdout goes into Ausgabe.
        Dim Start As New ProcessStartInfo("bash", "-c 'exec ""$0"" ""$1"" > ""$2""' " & Path.Combine(Wurzel, "stubs", "start-device.sh") & " " & Eingaben & " " & Ausgabe) With {.UseShellExecute = False}
        Start.EnvironmentVariables("OBRIVO_HID_DIR") = HidOrdner
        Skript = Process.Start(Start)
        ' The script writes an X= line once it is ready. The wait gives up after 120 seconds, or
        ' at once if the script exits first.
        Dim Frist As DateTime = DateTime.Now.AddSeconds(120)
        Do Until File.Exists(Ausgabe) AndAlso File.ReadAllText(Ausgabe).Contains("X=")
            If DateTime.Now > Frist OrElse Skript.HasExited Then Throw New Exception("Stand-in controller did not start")
            Thread.Sleep(100)
        Loop
        ' Sets the interface to HID and confirms it before switching online. Ausfuehren later
        ' asserts that OnlineModus is -1.
        Ui(Sub()
               Haupt.mnuOptionPort_Click(Nothing, EventArgs.Empty)
               Dim Schnittstelle As frmParameter = Formular(Of frmParameter)()
               Schnittstelle.Combo1.SelectedItem = "HID"
               Schnittstelle.Command0.PerformClick()
               Haupt.mnuOptionOnlineMode_Click(Nothing, EventArgs.Empty)
               Dim Test As frmTest = Formular(Of frmTest)()
               Test.Option1_0.Checked = True
               Test.Command0.PerformClick()
           End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Goes offline through the Test dialog's second option while the script is still running
        ' to answer. Only after that is the script stopped.
        Ui(Sub()
               Haupt.mnuOptionOnlineMode_Click(Nothing, EventArgs.Empty)
               Dim Test As frmTest = Formular(Of frmTest)()
               Test.Option1_1.Checked = True
               Test.Command0.PerformClick()
           End Sub)
        ' The external kill sends TERM, and the code then waits up to 10 seconds for the script to
        ' end.
        Process.Start("kill", "-TERM " & Skript.Id).WaitForExit()
        Skript.WaitForExit(10000)
    End Sub
End Class

Public Class GeraetTests
    Inherits Programmtest
    Implements IClassFixture(Of Geraet)

    ''' <summary>
    ''' The class fixture is created once for all facts in this class, so every fact shares one
    ''' controller and one output file.
    ''' </summary>
    Private ReadOnly Geraet As Geraet

    Public Sub New(ByVal Geraet As Geraet)
        Me.Geraet = Geraet
    End Sub

    ''' <summary>
    ''' Checks that the program is online, runs the script text on the UI thread and returns the
    ''' lines it printed. It then asserts that the window timer recorded no message box.
    ''' </summary>
    Private Function Ausfuehren(ByVal Skript As String) As String()
        Dim Zeilen As String() = Ui(Function()
                                        Assert.Equal(CShort(-1), OnlineModus)
                                        SkriptTests.SkriptOeffnen(Skript)
                                        Return SkriptTests.Starten()
                                    End Function)
        Assert.Empty(Meldungen)
        Return Zeilen
    End Function

    <Fact>
    Public Sub DoutSchaltetDenAusgangDesGeraets()
        Ausfuehren("DOUT 3, 1" & vbLf)
        ' DOUT 3, 1 sets bit 3 counted from the right, which gives 0000000000000100.
        Assert.Contains("DOUT=0000000000000100", File.ReadAllLines(Geraet.Ausgabe))
    End Sub

    <Fact>
    Public Sub DinUndAinLesenDieEingabedatei()
        ' With the input 0101, channel 3 reads 1 and channel 2 reads 0. AIN(2) is the second
        ' value, 128, and DINS() returns all 16 bits without spaces.
        Assert.Equal({"1", "0", "128", "0000000000000101"}, Ausfuehren("PRINT DIN(3)" & vbLf & "PRINT DIN(2)" & vbLf & "PRINT AIN(2)" & vbLf & "PRINT DINS()" & vbLf))
    End Sub

    <Fact>
    Public Sub AinAusserhalbDerKanaeleLiefertMinusEins()
        ' Only channels 1 to 4 exist, so 0 and 5 both give -1.
        Assert.Equal({"-1", "-1"}, Ausfuehren("PRINT AIN(0)" & vbLf & "PRINT AIN(5)" & vbLf))
    End Sub

    <Fact>
    Public Sub SmotcircleSendetDenDrehsinn()
        ' Drehsinn 0 turns left (CodeID 27, DriveID 2), any other value right (18, 3).
        Ausfuehren("SMOTCIRCLE 100, 0, 0, 90, 100" & vbLf & "SMOTCIRCLE 100, 0, 1, 90, 100" & vbLf)
        ' The output file grows across all facts in the class, so only the last two KREIS lines
        ' belong to this fact.
        Dim Kreise As String() = File.ReadAllLines(Geraet.Ausgabe).Where(Function(z) z.StartsWith("KREIS=")).ToArray()
        Assert.Equal({"KREIS=27 2", "KREIS=18 3"}, Kreise.Skip(Kreise.Length - 2))
    End Sub

    <Fact>
    Public Sub FehlgeschlagenesLesenUeberschreibtKeinenUmgerechnetenWert()
        Dim Eingaben As String = Path.Combine(EinstellungsOrdner, "eingaben.txt")
        Dim Vorher As String = File.ReadAllText(Eingaben)
        Dim Tabelle As String = Path.Combine(EinstellungsOrdner, "geraet.ctb")
        ' Writes a table named Geraet with unit V that maps raw 0 to 0 and raw 255 to 10.
        File.WriteAllText(Tabelle, "<OBRIVO-Tabelle, ZenveRix>" & vbCrLf & "Geraet" & vbCrLf & "V" & vbCrLf & "0" & vbCrLf & "0;0" & vbCrLf & "255;10" & vbCrLf)
        Try
            Dim Gezeigt As String() = Ui(Function()
                                             Dim Fehler As Short
                                             OBRIVOBefehlAInLoadTable(Tabelle, Fehler)
                                             ' Clicking at (20,350) opens the analog-input window.
                                             ' The conversion window then opens modally from
                                             ' CheckBox(1), and its own message loop lets the
                                             ' timer apply the queued Antwort, which selects
                                             ' Geraet and confirms.
                                             Klick(Haupt.picInterface, 20, 350)
                                             Dim AnaIn As frmAnaIn = Formular(Of frmAnaIn)()
                                             Antwort("frmUmrechnung", Sub(Fenster)
                                                                          CType(Fenster, frmUmrechnung).Combo1.SelectedItem = "Geraet"
                                                                          CType(Fenster, frmUmrechnung).Command1.PerformClick()
                                                                      End Sub)
                                             Klick(AnaIn.CheckBox(1))
                                             ' The converted value shown before any read fails.
                                             Dim Umgerechnet As String = AnaIn.Textboxes2(1).Text
                                             ' From here the controller answers a read of AIN 1 wrongly.
                                             File.WriteAllText(Eingaben, "AIN=0 128 255 17" & vbLf & "AINFEHLER=1" & vbLf)
                                             AnaIn.Command1.PerformClick()
                                             AnaIn.Close()
                                             Return {Umgerechnet, AnaIn.Textboxes2(1).Text}
                                         End Function)
            ' The failed read must leave the converted value untouched, so both entries are equal.
            ' Exactly one message box must report the bad answer.
            Assert.Equal({Gezeigt(0), Gezeigt(0)}, Gezeigt)
            Assert.NotEqual("0", Gezeigt(0))
            Assert.Equal({"Unerwartete Antwort von obrivo."}, Meldungen)
        Finally
            ' Restores the input file, unloads the tables and turns conversion off, so later facts
            ' see raw values again.
            File.WriteAllText(Eingaben, Vorher)
            Ui(Sub()
                   Erase AInLoadedTables
                   AInUseUmrechnung(1) = False
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub SmotBewegtDiePositionDieSmotposLiefert()
        ' Expected position is the previous step count plus 300, for example 1000 + 300 = 1300.
        ' The controller must report it as "X=1300 …".
        Dim Vorher As String = Ui(Function() CStr(KommunikationsParameter.IstSchritteX))
        Dim Zeilen As String() = Ausfuehren("SMOT 1, RELATIV, 300, 100" & vbLf & "PRINT SMOTPOS(1)" & vbLf)
        Dim Erwartet As Integer = CInt(Vorher) + 300
        Assert.Equal({CStr(Erwartet)}, Zeilen)
        Assert.Contains(File.ReadAllLines(Geraet.Ausgabe), Function(z) z.StartsWith("X=" & Erwartet & " "))
        Ui(Sub()
               ' Runs the script directly rather than through Ausfuehren, because Ausfuehren
               ' asserts that no message box appeared. An absolute target of 40000 must produce
               ' exactly one range message.
               SkriptTests.SkriptOeffnen("SMOT 1, ABSOLUT, 40000, 100" & vbLf)
               SkriptTests.Starten()
           End Sub)
        Assert.Contains("Zielposition von SMOT 1 (X) liegt außerhalb des Verfahrbereichs.", Assert.Single(Meldungen))
    End Sub

    <Fact>
    Public Sub PinKlickSchaltetDenAusgangUm()
        Dim Pin As Boolean() = Ui(Function()
                                      ' While the programming help is shown, a pin click does nothing.
                                      ProgrammierFenster(2)
                                      Klick(Haupt.picInterface, StartX + 16, 18)
                                      Dim Gesperrt As Boolean = PinDA(1)
                                      ProgrammierFenster(3)
                                      Klick(Haupt.picInterface, StartX + 16, 18)
                                      Dim An As Boolean = PinDA(1)
                                      Klick(Haupt.picInterface, StartX + 16, 18)
                                      Return {Gesperrt, An, PinDA(1)}
                                  End Function)
        Assert.Equal({False, True, False}, Pin)
        Assert.Contains("DOUT=0000000000000010", File.ReadAllLines(Geraet.Ausgabe))
        Assert.Empty(Meldungen)
    End Sub

    <Fact>
    Public Sub AnalogeAusgaengeSetzenUndZuruecksetzen()
        Ui(Sub()
               ' Clicking at (20,160) opens the analog-output window.
               Klick(Haupt.picInterface, 20, 160)
               Dim AnaOut As frmAnaOut = Formular(Of frmAnaOut)()
               ' A value typed into the box of AOUT 2, then of AOUT 4, each with Enter and Ausführen.
               For Each Feld As Integer In {5, 7}
                   ' Field 5 gets 100 and field 7 gets 140. The expected AOUT lines show these as
                   ' the second and fourth channel.
                   AnaOut.Text1(Feld).Text = CStr(Feld * 20)
                   ' OnKeyDown is protected, so it is reached through reflection to simulate
                   ' pressing Enter.
                   GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(AnaOut.Text1(Feld), {New KeyEventArgs(Keys.Enter)})
                   AnaOut.Command2.PerformClick()
               Next
               ' The reset clears the channels one at a time, so one AOUT line is written per
               ' channel: 0 0 0 140, then 0 0 0 0.
               AnaOut.Command4.PerformClick()
               AnaOut.Close()
           End Sub)
        Assert.Empty(Meldungen)
        Dim Aout As String() = File.ReadAllLines(Geraet.Ausgabe).Where(Function(z) z.StartsWith("AOUT=")).ToArray()
        Assert.Equal({"AOUT=0 100 0 0", "AOUT=0 100 0 140", "AOUT=0 0 0 140", "AOUT=0 0 0 0"}, Aout.Skip(Aout.Length - 4))
    End Sub

    <Fact>
    Public Sub DigitaleEingaengeZeigenDasMusterDesGeraets()
        Dim Eingaben As String = Path.Combine(EinstellungsOrdner, "eingaben.txt")
        Dim Vorher As String = File.ReadAllText(Eingaben)
        File.WriteAllText(Eingaben, "DIN=1000 0000 0001 0010" & vbLf)
        Try
            Dim Muster As String = Ui(Function()
                                          Klick(Haupt.picInterface, 20, 250)
                                          Dim DigiIn As frmDigiIn = Formular(Of frmDigiIn)()
                                          DigiIn.Command1.PerformClick()
                                          DigiIn.Close()
                                          ' Text1 indices 31 down to 16 give the bits in the same
                                          ' left-to-right order as the input file. A colour that
                                          ' is neither the pin colour nor the background becomes
                                          ' "?", so it fails the comparison.
                                          Return String.Concat(Enumerable.Range(16, 16).Reverse().Select(Function(i) If(DigiIn.Text1(i).BackColor = PinFarbe, "1", If(DigiIn.Text1(i).BackColor = HintergrundFarbe, "0", "?"))))
                                      End Function)
            Assert.Empty(Meldungen)
            Assert.Equal("1000000000010010", Muster)
        Finally
            File.WriteAllText(Eingaben, Vorher)
        End Try
    End Sub

End Class
