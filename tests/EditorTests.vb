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
