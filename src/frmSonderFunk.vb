Option Strict Off
Option Explicit On
''' <summary>
''' Sonderfunktionen (TOR, RESET, PULSA, PULSE on the pin panel). Nothing opens it yet; SetRunMode
''' closes it when its OpenWindows bit is set.
''' </summary>
Friend Class frmSonderFunk
	Inherits System.Windows.Forms.Form
	
	Private Sub frmSonderFunk_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Bit &H100 marks this form as open; FormClosed clears it.
		OpenWindows = OpenWindows Or &H100
	End Sub
	
	Private Sub frmSonderFunk_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		OpenWindows = OpenWindows And Not &H100
	End Sub
End Class
