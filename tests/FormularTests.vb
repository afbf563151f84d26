Imports System.Drawing
Imports Obrivo

Public Class FormularTests

    <Fact>
    Public Sub FarbeSpeichernSchreibtFarbenInsIni()
        Try
            Ui(Sub()
                   Dim Farbe As frmFarbe = Formular(Of frmFarbe)()
                   Haupt.mnuOptionColor_Click(Nothing, EventArgs.Empty)
                   Dialogantwort = Sub(Dialog)
                                       Farbe.CommonDialog1Color.Color = Color.Blue
                                       Dialog.DialogResult = DialogResult.OK
                                   End Sub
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
