''' <summary>
''' Sets rtbComment's right margin on load to 256 widths of a 12-point Courier New "W".
''' </summary>
Friend Class frmTemp

    Private Sub frmTemp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim rtbWidth As Integer = Me.CreateGraphics.MeasureString("W", New Font("Courier New", 12)).Width * 256
        rtbComment.RightMargin = rtbWidth
    End Sub
End Class
