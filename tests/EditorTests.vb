Imports Obrivo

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
                                          Return {Editor.rtbEdit.Text.TrimEnd(), Haupt.LineLabel.Text, Haupt.ColumnLabel.Text}
                                      End Function)
        Assert.Equal({"DIM a" & vbLf & "DIM bca", "Zeile : 2", "Spalte : 4"}, Ergebnis)
    End Sub

    <Fact>
    Public Sub OnlineOhneGeraetMeldetFehler21UndBleibtOffline()
        Dim Online As Short = Ui(Function()
                                     Meldungen.Clear()
                                     Haupt.mnuOptionOnlineMode_Click(Nothing, EventArgs.Empty)
                                     Dim Test As frmTest = Formular(Of frmTest)()
                                     Test.Option1_0.Checked = True
                                     Test.Command0.PerformClick()
                                     Test.Command2.PerformClick()
                                     Return OnlineModus
                                 End Function)
        Assert.Equal(CShort(0), Online)
        Assert.Equal({"Die Schnittstelle ist nicht verfügbar." & vbLf & "Bitte Schnittstellenparameter prüfen."}, Meldungen)
    End Sub

End Class

Public Class EditorTextTests
    Inherits Programmtest

    ''' <summary>
    ''' A key as the editor's text box gets it from the window system: WM_KEYDOWN, then WM_CHAR with
    ''' the character, if any, through its own WndProc.
    ''' </summary>
    Private Shared Sub Taste(ByVal Box As Control, ByVal Code As Keys, Optional ByVal Zeichen As Integer = 0)
        Dim WndProc As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        WndProc.Invoke(Box, {Message.Create(Box.Handle, &H100, New IntPtr(Code), IntPtr.Zero)})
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
                                    Editor.rtbEdit.SelectAll()
                                    Haupt.mnuEditCopy_Click(Nothing, EventArgs.Empty)
                                    Application.DoEvents()
                                    Using Xclip As Process = Process.Start(New ProcessStartInfo("xclip", "-verbose -selection clipboard") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardError = True})
                                        Xclip.StandardInput.Write("PRINT 7")
                                        Xclip.StandardInput.Close()
                                        ' xclip holds the clipboard once it waits for the first request.
                                        Do Until Xclip.StandardError.ReadLine().EndsWith("number 1")
                                        Loop
                                        Editor.rtbEdit.Select(Editor.rtbEdit.TextLength, 0)
                                        Haupt.mnuEditPaste_Click(Nothing, EventArgs.Empty)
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
                                    Haupt.mnuRunSyntaxCheck_Click(Nothing, EventArgs.Empty)
                                    Return Editor.rtbEdit.Text
                                End Function)
        Assert.Empty(Meldungen)
        Assert.Equal("DIM a" & vbLf, Text)
    End Sub

End Class
