''' <summary>
''' Shows a wait message on load saying the interface is being checked and that the check may take a
''' long time.
''' </summary>
Public Class WaitingForm
    Inherits System.Windows.Forms.Form

    Private Sub Waiting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WarteText.Text = "Bitte warten" & System.Environment.NewLine & "Die Schnittstelle wird überprüft." & System.Environment.NewLine & "Die Prüfung kann längere Zeit in Anspruch nehmen!"
    End Sub
End Class
