Option Strict Off
Option Explicit On
Friend Class frmPageSettings
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Header, Footer and Author are read by document_PrintPage when the next page is printed.
	''' </summary>
	Private Sub WerteUebernehmen()
		Header = (Check1.CheckState = CheckState.Checked)
		Footer = (Check2.CheckState = CheckState.Checked)
		Author = Text1.Text
	End Sub
	
	Private Sub Command1_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1_0.Click
		' OK: for this session only.
		WerteUebernehmen()
		Me.Close()
	End Sub
	
	Private Sub Command1_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1_1.Click
		WerteUebernehmen()
		' SaveIniFile writes only the Init values ([PageSettings]).
		InitHeader = Header
		InitFooter = Footer
		InitAuthor = Author
		SaveIniFile()
		Me.Close()
	End Sub
	
	Private Sub Command1_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1_2.Click
		Me.Close()
	End Sub
	
	Private Sub frmPageSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' No OpenWindows bit: SetRunMode does not close this form.
		If Header Then
			Check1.CheckState = CheckState.Checked
		Else
			Check1.CheckState = CheckState.Unchecked
		End If
		If Footer Then
			Check2.CheckState = CheckState.Checked
		Else
			Check2.CheckState = CheckState.Unchecked
		End If
		Text1.Text = Author
	End Sub
End Class
