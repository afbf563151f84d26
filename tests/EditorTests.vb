Imports Obrivo

''' <summary>
''' Tests of the MDI editor windows and their menus. Each test runs its form steps inside a Ui
''' callback, returns plain values from it, and asserts on those values afterwards.
''' </summary>
Public Class EditorTests
    Inherits Programmtest

    <Fact>
    Public Sub BearbeitenKopierenEinfuegenUndZeileSpalte()
        Dim Ergebnis As String() = Ui(Function()
                                          Dim Editor As frmEdit = NeuesSkript("DIM a" & vbLf & "DIM bc")
                                          Editor.rtbEdit.Select(4, 1)
                                          Haupt.mnuEditCopy_Click(Nothing, EventArgs.Empty)
                                          Editor.rtbEdit.Select(Editor.rtbEdit.TextLength, 0)
                                          Haupt.mnuEditPaste_Click(Nothing, EventArgs.Empty)
                                          Dim Stelle As Drawing.Point = Editor.rtbEdit.GetPositionFromCharIndex(9)
                                          Klick(Editor.rtbEdit, Stelle.X + 1, Stelle.Y + 2)
                                          ' TrimEnd keeps any trailing whitespace of the box out
                                          ' of the comparison.
                                          Return {Editor.rtbEdit.Text.TrimEnd(), Haupt.LineLabel.Text, Haupt.ColumnLabel.Text}
                                      End Function)
        Assert.Equal({"DIM a" & vbLf & "DIM bca", "Zeile : 2", "Spalte : 4"}, Ergebnis)
    End Sub

    <Fact>
    Public Sub OnlineOhneGeraetMeldetFehler21UndBleibtOffline()
        Dim Online As Short = Ui(Function()
                                     ' Meldungen is cleared first, so the assertion below sees
                                     ' only the messages of this online attempt.
                                     Meldungen.Clear()
                                     Haupt.mnuOptionOnlineMode_Click(Nothing, EventArgs.Empty)
                                     Dim Test As frmTest = Formular(Of frmTest)()
                                     ' Option1_0 is chosen, and Command0 then Command2 are clicked
                                     ' in frmTest. With no device on the port, OnlineModus is
                                     ' expected back at 0, with exactly one message about the
                                     ' interface.
                                     Test.Option1_0.Checked = True
                                     Test.Command0.PerformClick()
                                     Test.Command2.PerformClick()
                                     Return OnlineModus
                                 End Function)
        Assert.Equal(CShort(0), Online)
        Assert.Equal({"Die Schnittstelle ist nicht verfügbar." & vbLf & "Bitte Schnittstellenparameter prüfen."}, Meldungen)
    End Sub

    <Fact>
    Public Sub KlickInEinenEditorMachtIhnAktiv()
        ' Both scripts are written into the settings folder. LoadFile leaves each new editor as
        ' the active MDI child, which is how the loop collects them.
        Dim Dateien As String() = {Path.Combine(EinstellungsOrdner, "eins.cbp"), Path.Combine(EinstellungsOrdner, "zwei.cbp")}
        Ui(Sub()
               Dim Fehler As Short
               Dim Editoren As New List(Of frmEdit)
               For Each Datei As String In Dateien
                   File.WriteAllText(Datei, "DIM a")
                   LoadFile(Datei, Path.GetFileName(Datei), Fehler)
                   Editoren.Add(CType(Haupt.ActiveMdiChild, frmEdit))
               Next
               Try
                   ' A click into the first editor: its text box takes the focus and its window comes forward.
                   Editoren(0).rtbEdit.Focus()
                   Editoren(0).Activate()
                   ' With the first editor active, "REM " goes in at its caret, at the start of
                   ' the freshly loaded text. The save menu must then write this editor and not
                   ' the one loaded last, giving "REM DIM a" and an untouched "DIM a".
                   Editoren(0).rtbEdit.SelectedText = "REM "
                   Haupt.mnuFileSave_Click(Nothing, EventArgs.Empty)
               Finally
                   ' Finally resets each editor's save flag before Close, so the windows are
                   ' closed even when a step above failed.
                   For Each Editor As frmEdit In Editoren
                       SetFileSaveFlag(Editor.WindowNumber, False)
                       Editor.Close()
                   Next
               End Try
           End Sub)
        Assert.Equal({"REM DIM a", "DIM a"}, Dateien.Select(AddressOf File.ReadAllText))
    End Sub

    <Fact>
    Public Sub BeendenSpeichertJedenEditorUndAbbrechenHaeltOffen()
        Dim Dateien As String() = {Path.Combine(EinstellungsOrdner, "drei.cbp"), Path.Combine(EinstellungsOrdner, "vier.cbp")}
        Dim Offen As Boolean = Ui(Function()
                                      Dim Fehler As Short
                                      ' Rest is a new, unsaved script. Each loaded file gets its
                                      ' base name inserted at the caret, so a saved file reads
                                      ' "drei DIM a" or "vier DIM a".
                                      Dim Rest As frmEdit = NeuesSkript("DIM c")
                                      Try
                                          For Each Datei As String In Dateien
                                              File.WriteAllText(Datei, "DIM a")
                                              LoadFile(Datei, Path.GetFileName(Datei), Fehler)
                                              CType(Haupt.ActiveMdiChild, frmEdit).rtbEdit.SelectedText = Path.GetFileNameWithoutExtension(Datei) & " "
                                          Next
                                          Rest.Activate()
                                          ' The three message boxes are answered in the order they
                                          ' appear. The assertions require the two Yes answers to
                                          ' save the edited files and Cancel to stop the program
                                          ' from ending, so Rest must not be disposed.
                                          Antwort("MessageBoxForm", Sub(Box) Box.DialogResult = DialogResult.Yes)
                                          Antwort("MessageBoxForm", Sub(Box) Box.DialogResult = DialogResult.Yes)
                                          Antwort("MessageBoxForm", Sub(Box) Box.DialogResult = DialogResult.Cancel)
                                          Haupt.mnuFileEnd_Click(Nothing, EventArgs.Empty)
                                          Return Not Rest.IsDisposed
                                      Finally
                                          SetFileSaveFlag(Rest.WindowNumber, False)
                                          Rest.Close()
                                      End Try
                                  End Function)
        Assert.True(Offen)
        Assert.Equal({"drei DIM a", "vier DIM a"}, Dateien.Select(AddressOf File.ReadAllText))
    End Sub

    <Fact>
    Public Sub FensterMenueOrdnetAlleEditoren()
        Dim Lagen As New List(Of String)
        Ui(Sub()
               ' Three empty editors give the window menu three windows to arrange.
               Dim Editoren As frmEdit() = {NeuesSkript(""), NeuesSkript(""), NeuesSkript("")}
               Try
                   For Each Menue As ToolStripMenuItem In {Haupt.mnuWinTileVer, Haupt.mnuWinTileHor, Haupt.mnuWinCascade}
                       Menue.PerformClick()
                       ' Each arrangement is summarised as the count of distinct Top values, the
                       ' count of distinct Left values, and whether every window is normal with a
                       ' visible client area. Three windows side by side share one Top and have
                       ' three Lefts, giving "1 3 True".
                       Lagen.Add($"{Editoren.Select(Function(E) E.Top).Distinct().Count()} {Editoren.Select(Function(E) E.Left).Distinct().Count()} " &
                                 $"{Editoren.All(Function(E) E.WindowState = FormWindowState.Normal AndAlso E.ClientSize.Height > 0)}")
                   Next
               Finally
                   For Each Editor As frmEdit In Editoren
                       Editor.Close()
                   Next
               End Try
           End Sub)
        ' Nebeneinander: one row; Untereinander: one column; Überlappend: steps down and right.
        Assert.Equal({"1 3 True", "3 1 True", "3 3 True"}, Lagen)
    End Sub

    <Fact>
    Public Sub SpeichernDasNichtGehtBehaeltDieAenderungsmarke()
        ' The folder "weg" holds the loaded script. Later it is replaced by a plain file of the
        ' same name, so the save path no longer leads through a folder.
        Dim Ordner As String = Path.Combine(EinstellungsOrdner, "weg")
        Directory.CreateDirectory(Ordner)
        File.WriteAllText(Path.Combine(Ordner, "fuenf.cbp"), "DIM a")
        Dim Titel As String = Ui(Function()
                                     Dim Fehler As Short
                                     LoadFile(Path.Combine(Ordner, "fuenf.cbp"), "fuenf.cbp", Fehler)
                                     Dim Editor As frmEdit = CType(Haupt.ActiveMdiChild, frmEdit)
                                     Try
                                         Editor.rtbEdit.SelectedText = "REM "
                                         ' The file's folder is gone, a file stands in its place.
                                         Directory.Delete(Ordner, True)
                                         File.WriteAllText(Ordner, "")
                                         Haupt.mnuFileSave_Click(Nothing, EventArgs.Empty)
                                         ' The first two characters of the title are expected to
                                         ' be "[!", the change mark kept after the failed save,
                                         ' with one message about write access.
                                         Return Editor.Text.Substring(0, 2)
                                     Finally
                                         SetFileSaveFlag(Editor.WindowNumber, False)
                                         Editor.Close()
                                     End Try
                                 End Function)
        Assert.Equal({"Kein Schreibzugriff auf diese Datei"}, Meldungen)
        Assert.Equal("[!", Titel)
    End Sub

    <Fact>
    Public Sub LangerTextMarkiertFehlerUndNimmtAbgelegtenTextAn()
        Dim Ergebnis As String() = Ui(Function()
                                          Dim Editor As frmEdit = NeuesSkript("DIM a" & vbLf & String.Concat(Enumerable.Repeat(Space(11) & vbLf, 2800)) & "a = (1 + 2" & vbLf)
                                          Haupt.mnuRunSyntaxCheck_Click(Nothing, EventArgs.Empty)
                                          Dim Markiert As Integer = Editor.rtbEdit.SelectionStart
                                          Editor.rtbEdit.Select(Editor.rtbEdit.TextLength, 0)
                                          ' OnDragDrop is protected, so a text drop of "PRINT a"
                                          ' is delivered by reflection at the end of the text.
                                          ' Because the script ends with a break, the dropped text
                                          ' becomes the last line.
                                          GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Editor.rtbEdit, {New DragEventArgs(New DataObject(DataFormats.Text, "PRINT a"), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
                                          Return {CStr(Markiert), Editor.rtbEdit.Lines.Last()}
                                      End Function)
        Assert.Contains("Zeile 2802/ Zeichen 11", Assert.Single(Meldungen))
        Assert.Equal({CStr(6 + 2800 * 12 + 10), "PRINT a"}, Ergebnis)
    End Sub

End Class

''' <summary>
''' Tests of typing, indenting and pasting in the editor's text box, with keys delivered as window
''' messages.
''' </summary>
Public Class EditorTextTests
    Inherits Programmtest

    ''' <summary>
    ''' A key as the editor's text box gets it from the window system: WM_KEYDOWN, then WM_CHAR with
    ''' the character, if any, through its own WndProc.
    ''' </summary>
    Private Shared Sub Taste(ByVal Box As Control, ByVal Code As Keys, Optional ByVal Zeichen As Integer = 0)
        ' WndProc is protected on Control, so it is reached by reflection. Reading Box.Handle
        ' creates the window handle if it does not exist yet.
        Dim WndProc As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' &H100 is WM_KEYDOWN, which carries the virtual key code in wParam.
        WndProc.Invoke(Box, {Message.Create(Box.Handle, &H100, New IntPtr(Code), IntPtr.Zero)})
        ' &H102 is WM_CHAR. Tab passes 9 and Enter passes 13, while cursor keys send no character.
        If Zeichen <> 0 Then WndProc.Invoke(Box, {Message.Create(Box.Handle, &H102, New IntPtr(Zeichen), IntPtr.Zero)})
    End Sub

    <Fact>
    Public Sub PosEinsSpringtAufsErsteZeichenDerEingeruecktenZeile()
        Dim Stelle As Integer = Ui(Function()
                                       Dim Editor As frmEdit = NeuesSkript("DIM a" & vbLf & "   DIM b")
                                       Editor.rtbEdit.Select(6, 0)
                                       Taste(Editor.rtbEdit, Keys.Home)
                                       Return Editor.rtbEdit.SelectionStart
                                   End Function)
        Assert.Equal(9, Stelle)
    End Sub

    <Fact>
    Public Sub TabRuecktMitLeerzeichenEinUndShiftTabNimmtEsZurueck()
        Dim Texte As String() = Ui(Function()
                                       Dim Editor As frmEdit = NeuesSkript("DIM a")
                                       Editor.rtbEdit.Select(0, 0)
                                       ' Tab at the start of "DIM a" sends both the key and
                                       ' character 9. The text is expected to gain TabStepWidth
                                       ' blanks, not a tab character.
                                       Taste(Editor.rtbEdit, Keys.Tab, 9)
                                       Dim Eingerueckt As String = Editor.rtbEdit.Text
                                       ' Shift cannot ride on a window message here; the form's key preview gets it.
                                       GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Editor, {New KeyEventArgs(Keys.Tab Or Keys.Shift)})
                                       Return {Eingerueckt, Editor.rtbEdit.Text}
                                   End Function)
        Assert.Equal({Space(TabStepWidth) & "DIM a", "DIM a"}, Texte)
    End Sub

    <Fact>
    Public Sub EinfuegenVonTextAusEinemAnderenProgramm()
        Dim Text As String = Ui(Function()
                                    Dim Editor As frmEdit = NeuesSkript("DIM a")
                                    ' The whole script is copied first, so the paste below follows
                                    ' a copy made by the program itself, after which another
                                    ' program takes over the clipboard.
                                    Editor.rtbEdit.SelectAll()
                                    Haupt.mnuEditCopy_Click(Nothing, EventArgs.Empty)
                                    ' DoEvents runs the pending window messages before xclip
                                    ' starts.
                                    Application.DoEvents()
                                    ' xclip reads "PRINT 7" from its standard input and serves it
                                    ' as the clipboard content. The -verbose option makes it
                                    ' report its state on standard error.
                                    Using Xclip As Process = Process.Start(New ProcessStartInfo("xclip", "-verbose -selection clipboard") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardError = True})
                                        Xclip.StandardInput.Write("PRINT 7")
                                        Xclip.StandardInput.Close()
                                        ' xclip holds the clipboard once it waits for the first request.
                                        Do Until Xclip.StandardError.ReadLine().EndsWith("number 1")
                                        Loop
                                        Editor.rtbEdit.Select(Editor.rtbEdit.TextLength, 0)
                                        Haupt.mnuEditPaste_Click(Nothing, EventArgs.Empty)
                                        ' xclip keeps serving until it is killed, so it is stopped
                                        ' after the one paste.
                                        Xclip.Kill()
                                    End Using
                                    Return Editor.rtbEdit.Text
                                End Function)
        Assert.Equal("DIM aPRINT 7", Text)
    End Sub

    <Fact>
    Public Sub VorlageDerProgrammierhilfeBeginntEineEigeneZeile()
        Dim Zeilen As String() = Ui(Function()
                                        SkriptTests.SkriptOeffnen("REM a" & vbLf & "REM b809" & vbLf)
                                        Dim Editor As frmEdit = CType(Haupt.ActiveMdiChild, frmEdit)
                                        Editor.rtbEdit.Select(Editor.rtbEdit.GetFirstCharIndexFromLine(1) + 8, 0)
                                        ProgrammierFenster(2)
                                        Dim Hilfe As frmBefehlTool = Formular(Of frmBefehlTool)()
                                        Hilfe.Combo1.SelectedItem = "Sub"
                                        Hilfe.Command1.PerformClick()
                                        Return Editor.rtbEdit.Lines
                                    End Function)
        Assert.Equal("REM b809", Zeilen(1))
    End Sub

    <Fact>
    Public Sub ProgrammPruefenLaesstDasSkriptWieEsIst()
        Dim Text As String = Ui(Function()
                                    Dim Editor As frmEdit = NeuesSkript("DIM a" & vbLf)
                                    ' A script without errors is expected to produce no message
                                    ' and to stay exactly as it was, trailing break included.
                                    Haupt.mnuRunSyntaxCheck_Click(Nothing, EventArgs.Empty)
                                    Return Editor.rtbEdit.Text
                                End Function)
        Assert.Empty(Meldungen)
        Assert.Equal("DIM a" & vbLf, Text)
    End Sub

    <Fact>
    Public Sub EnterNachProgrammPruefenBehaeltDieNaechsteZeile()
        Dim Zeilen As String() = Ui(Function()
                                        Dim Editor As frmEdit = NeuesSkript("DIM a" & vbLf & "IF a = 1 THEN" & vbLf & "    a = 2" & vbLf & "ENDIF")
                                        Haupt.mnuRunSyntaxCheck_Click(Nothing, EventArgs.Empty)
                                        ' The caret goes to the end of "    a = 2" by keys, as the user moves it.
                                        Taste(Editor.rtbEdit, Keys.Up)
                                        Taste(Editor.rtbEdit, Keys.End)
                                        ' Enter sends key and character 13. The new line is
                                        ' expected to take the four-blank indent of the line
                                        ' above, while ENDIF stays unchanged as the next line.
                                        Taste(Editor.rtbEdit, Keys.Enter, 13)
                                        Return Editor.rtbEdit.Lines
                                    End Function)
        Assert.Equal({"DIM a", "IF a = 1 THEN", "    a = 2", "    ", "ENDIF"}, Zeilen)
    End Sub

End Class
