Option Strict Off
Option Explicit On
''' <summary>
''' Sonderfunktionen (TOR, RESET, PULSA, PULSE on the pin panel). Nothing opens it; SetRunMode
''' names it for its OpenWindows bit &H100.
''' </summary>
Friend Class frmSonderFunk
	Inherits System.Windows.Forms.Form
End Class
