Imports Obrivo

Public Class StartTests
    Inherits Programmtest

    <Fact>
    Public Sub HauptfensterStartetMitMenuesUndSchreibtEinstellungen()
        Dim Menue As String = Ui(Function() Haupt.mnuFile.Text)
        Assert.Equal("&Datei", Menue)
        Assert.Equal("&Ausführen", Ui(Function() Haupt.mnuRun.Text))
        Assert.Equal(0, Ui(Function() CInt(OnlineModus)))
        Dim Ini As String = File.ReadAllText(IniDatei)
        Assert.Contains("[SerialPort]", Ini)
        Assert.Contains("COM=COM1", Ini)
        Assert.Contains("TabWidth= 2", Ini)
        Assert.Contains("RecentFile8=Kein Eintrag", Ini)
        Assert.Contains("Author=Unbekannt", Ini)
    End Sub

    <Fact>
    Public Sub LoadIniFileUebernimmtGeaenderteEinstellung()
        Ui(Sub() SaveIniFile())
        File.WriteAllText(IniDatei, File.ReadAllText(IniDatei).Replace("TabWidth= 2", "TabWidth=5").Replace("Author=Unbekannt", "Author=Test"))
        Try
            Ui(Sub() LoadIniFile())
            Assert.Equal(5, Ui(Function() CInt(TabStepWidth)))
            Assert.Equal("Test", Ui(Function() Author))
        Finally
            Ui(Sub()
                   InitTabStepWidth = 2
                   InitAuthor = "Unbekannt"
                   SaveIniFile()
                   LoadIniFile()
               End Sub)
        End Try
    End Sub

End Class
