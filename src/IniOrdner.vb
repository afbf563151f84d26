''' <summary>
''' Edits the folder path kept in mdiObrivoMain.IniPath. Loading the form shows the current value in
''' TextBox1, and the Aendern folder dialog replaces it only when not cancelled. The path is written
''' back to IniPath only by Ok, so Cancel closes the form and discards any change.
''' </summary>
Public Class IniOrdner

    Private Sub IniOrdner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = mdiObrivoMain.IniPath
    End Sub

    Private Sub Aendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Aendern.Click
        IniPathDialog.ShowNewFolderButton = True
        Dim Rc As DialogResult = IniPathDialog.ShowDialog()
        If Rc <> DialogResult.Cancel Then
            TextBox1.Text = IniPathDialog.SelectedPath
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ok.Click
        mdiObrivoMain.IniPath = TextBox1.Text
        Me.Close()
    End Sub
End Class
