' Lays out a text box filling the window above a font button, and copies the code of each key
' pressed on the form or the text box into the shared KeyPressedOnFrm.
Option Strict Off
Option Explicit On
Friend Class frmWindow
	Inherits System.Windows.Forms.Form
	
	Private Sub FontButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FontButton.Click
		
		On Error Resume Next
		
		' The dialog starts from the current font; ShowDialog's result is not checked, so
		' cancelling reassigns the same font.
		CommonDialog1Font.Font = Text1.Font
		CommonDialog1Font.ShowDialog()
		Text1.Font = CommonDialog1Font.Font
		
	End Sub
	
	Private Sub frmWindow_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		
		KeyPressedOnFrm = KeyCode
		
	End Sub
	
	Private Sub frmWindow_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		
		Text1.Left = 0
		Text1.Top = 0
		Text1.Width = Me.ClientRectangle.Width
		' The bottom 30 pixels are left for FontButton.
		Text1.Height = Me.ClientRectangle.Height - 30
		FontButton.Left = 0
		FontButton.Top = Me.ClientRectangle.Height - 30
		
	End Sub
	
	Private Sub Text1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		
		KeyPressedOnFrm = KeyCode
		
	End Sub
	
End Class
