Imports System.Drawing
Imports Obrivo

Public Class FormularTests
    Inherits Programmtest

    <Fact>
    Public Sub FarbeSpeichernSchreibtFarbenInsIni()
        Try
            Ui(Sub()
                   Dim Farbe As frmFarbe = Formular(Of frmFarbe)()
                   Haupt.mnuOptionColor_Click(Nothing, EventArgs.Empty)
                   Antwort("DialogForm", Sub(Dialog)
                                             Farbe.CommonDialog1Color.Color = Color.Blue
                                             Dialog.DialogResult = DialogResult.OK
                                         End Sub)
                   Farbe.Command2.PerformClick()
                   Farbe.Command1_1.PerformClick()
               End Sub)
            Assert.Equal(Color.Blue.ToArgb(), Ui(Function() Haupt.picInterface.BackColor.ToArgb()))
            Assert.Contains("BackColor=" & Color.Blue.ToArgb(), File.ReadAllText(IniDatei))
        Finally
            Ui(Sub()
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
                   InitHeader = True
                   Header = True
                   InitAuthor = "Unbekannt"
                   Author = InitAuthor
                   SaveIniFile()
               End Sub)
        End Try
    End Sub

End Class

Public Class PinFeldTests
    Inherits Programmtest

    <Fact>
    Public Sub SchrittmotorDatenAusDemPinFeldSpeichern()
        Try
            Ui(Sub()
                   Klick(Haupt.picInterface, 20, 440)
                   Dim SMot As frmSMot = Formular(Of frmSMot)()
                   Assert.True(SMot.Visible)
                   SMot.txtHomeWertX.Text = "20000"
                   SMot.Command1_1.PerformClick()
               End Sub)
            Assert.Equal(20000, Ui(Function() KommunikationsParameter.HomeWertX))
            Assert.Contains("MaxSMot1= 20000", File.ReadAllText(IniDatei))
        Finally
            Ui(Sub()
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
                                       Klick(DigiOut.Check1(0))
                                       Klick(DigiOut.Check1(15))
                                       Assert.Equal("DOUTS ""1000 0000 0000 0001""", DigiOut.Text2.Text)
                                       DigiOut.Command2.PerformClick()
                                       Dim Geschaltet As Boolean() = CType(PinDA.Clone(), Boolean())
                                       DigiOut.Command4.PerformClick()
                                       Assert.False(DigiOut.Check1(0).Checked)
                                       DigiOut.Command3.PerformClick()
                                       Return Geschaltet
                                   End Function)
        Assert.Equal(Enumerable.Range(0, 16).Select(Function(i) i = 0 OrElse i = 15), Nach.Take(16))
        Assert.Empty(Meldungen)
    End Sub

    <Fact>
    Public Sub ProgrammstartSchliesstOffeneDialoge()
        Dim Offen As Boolean = Ui(Function()
                                      Dim SonderFunk As frmSonderFunk = Formular(Of frmSonderFunk)()
                                      SonderFunk.Show(Haupt)
                                      SkriptTests.SkriptOeffnen("PRINT 1" & vbLf)
                                      SkriptTests.Starten()
                                      Return SonderFunk.Visible OrElse (OpenWindows And &H100) <> 0
                                  End Function)
        Assert.False(Offen)
    End Sub

End Class

Public Class UmrechnungsTabellenTests
    Inherits Programmtest

    <Fact>
    Public Sub NeueTabelleFuerAin1RechnetUm()
        Try
            Dim Ergebnis As Object() = Ui(Function()
                                              Klick(Haupt.picInterface, 20, 350)
                                              Dim AnaIn As frmAnaIn = Formular(Of frmAnaIn)()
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

End Class
