Imports System.Drawing
Imports System.Drawing.Printing
Imports Obrivo

''' <summary>
''' Checks startup and settings persistence on the UI thread: the main window's menu captions, the
''' startup value of OnlineModus, and the ini file written at startup. Further tests round-trip
''' settings through SaveIniFile and LoadIniFile and switch to another settings folder through the
''' menu dialog. DruckTests renders a long script onto a bitmap to count printed pages. Tests that
''' edit settings restore them in Finally so later tests see the defaults.
''' </summary>
Public Class StartTests
    Inherits Programmtest

    <Fact>
    Public Sub HauptfensterStartetMitMenuesUndSchreibtEinstellungen()
        Dim Menue As String = Ui(Function() Haupt.mnuFile.Text)
        Assert.Equal("&Datei", Menue)
        Assert.Equal("&Ausführen", Ui(Function() Haupt.mnuRun.Text))
        ' OnlineModus must be 0 straight after startup.
        Assert.Equal(0, Ui(Function() CInt(OnlineModus)))
        ' The ini file already exists after startup, holding defaults such as the COM1 port and a
        ' tab width written as "TabWidth= 2".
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
        ' The saved file has a space after "=" for the tab width while the edited value has none,
        ' so loading must accept both forms.
        File.WriteAllText(IniDatei, File.ReadAllText(IniDatei).Replace("TabWidth= 2", "TabWidth=5").Replace("Author=Unbekannt", "Author=Test"))
        Try
            Ui(Sub() LoadIniFile())
            Assert.Equal(5, Ui(Function() CInt(TabStepWidth)))
            Assert.Equal("Test", Ui(Function() Author))
        Finally
            Ui(Sub()
                   ' Resetting the initial values and saving again returns the ini file and the
                   ' loaded settings to the defaults.
                   InitTabStepWidth = 2
                   InitAuthor = "Unbekannt"
                   SaveIniFile()
                   LoadIniFile()
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub AndererIniOrdnerGibtDessenEinstellungen()
        Dim Ordner As String = Path.Combine(EinstellungsOrdner, "anderer")
        Directory.CreateDirectory(Ordner)
        Ui(Sub() SaveIniFile())
        Dim Alt As String = File.ReadAllText(IniDatei)
        ' The copy in the other folder differs only in a tab width of 7 and in every BackColor
        ' entry being replaced by teal's ARGB value.
        File.WriteAllText(Path.Combine(Ordner, "Obrivo.ini"), System.Text.RegularExpressions.Regex.Replace(Alt.Replace("TabWidth= 2", "TabWidth=7"), "BackColor=[-0-9]*", "BackColor=" & Color.Teal.ToArgb()))
        Dim Vorher As String = Ui(Function() Haupt.IniPath)
        ' Parameter / Ordner für Einstellungen, answered with the folder.
        Dim OrdnerWaehlen As Action(Of String) = Sub(Pfad) Ui(Sub()
                                                                  ' Antwort fills in the path and presses Ok when the
                                                                  ' IniOrdner dialog appears, so it is registered
                                                                  ' before the menu item is clicked.
                                                                  Antwort("IniOrdner", Sub(Fenster)
                                                                                           CType(Fenster, IniOrdner).TextBox1.Text = Pfad
                                                                                           CType(Fenster, IniOrdner).Ok.PerformClick()
                                                                                       End Sub)
                                                                  Haupt.IniOrdnerToolStripMenuItem.PerformClick()
                                                              End Sub)
        Try
            OrdnerWaehlen(Ordner)
            Assert.Equal(7, Ui(Function() CInt(TabStepWidth)))
            Assert.Equal(Color.Teal.ToArgb(), Ui(Function() Haupt.picInterface.BackColor.ToArgb()))
            ' Switching folders reads the new file but leaves the old one unchanged.
            Assert.Equal(Alt, File.ReadAllText(IniDatei))
        Finally
            ' Switching back to the remembered path reloads the original settings.
            OrdnerWaehlen(Vorher)
        End Try
    End Sub

End Class

Public Class DruckTests
    Inherits Programmtest

    ''' <summary>
    ''' Prints the editor's script as docToPrint.Print does, page by page, on a bitmap of a Letter
    ''' page: PrintDocument.Print and PreviewPrintController need an installed printer.
    ''' </summary>
    <Fact>
    Public Sub LangesSkriptGibtZweiSeiten()
        Dim Seiten As Integer = Ui(Function()
                                       Dim Editor As frmEdit = NeuesSkript(String.Join(vbLf, Enumerable.Range(1, 100).Select(Function(i) "PRINT " & i)))
                                       Haupt.strToPrint = Editor.rtbEdit.Text
                                       Dim Seite As PrintPageEventArgs
                                       Dim Anzahl As Integer = 0
                                       Using Bild As New Bitmap(850, 1100)
                                           ' At 100 dpi the 850 by 1100 bitmap is an 8.5 by 11
                                           ' inch Letter page, and margins of 100 leave a 650 by
                                           ' 900 print area.
                                           Bild.SetResolution(100, 100)
                                           Using Grafik As Graphics = Graphics.FromImage(Bild)
                                               Do
                                                   Seite = New PrintPageEventArgs(Grafik, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                                                   ' OnPrintPage is protected, so reflection is used to
                                                   ' call it; it raises docToPrint's PrintPage
                                                   ' handlers, which draw strToPrint and set
                                                   ' HasMorePages.
                                                   GetType(PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Haupt.docToPrint, {Seite})
                                                   Anzahl += 1
                                               Loop While Seite.HasMorePages And Anzahl < 5
                                           End Using
                                       End Using
                                       Editor.Close()
                                       Return Anzahl
                                   End Function)
        ' The 100 one-line statements need a second page in this area.
        Assert.Equal(2, Seiten)
    End Sub

End Class
