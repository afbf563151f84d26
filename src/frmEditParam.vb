' Dialog for editing the editor's keyword and comment colours, tab width, auto-indent and
' identifier case. Load copies the shared settings into the controls and into two staging colours,
' and the colour buttons change only the staging fields and their swatches. Command1_0 applies the
' staged values and closes, Command1_1 also copies them into the Init values and calls
' SaveIniFile, and Command1_2 closes without applying. Unlike the other settings, IdentifierCase
' is written as soon as Check2 changes.
Option Strict Off
Option Explicit On
Friend Class frmEditParam
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Staged colours, copied to KeyWordColor and CommentColor only by Command1_0 or Command1_1.
	''' </summary>
	Dim SKeyWord As System.Drawing.Color
	Dim SComment As System.Drawing.Color
	
	Private Sub Check2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check2.CheckStateChanged
		If Check2.CheckState = CheckState.Checked Then
			' Checked maps to 0 and unchecked to 1, the same mapping Load uses in reverse.
			IdentifierCase = 0
		Else
			IdentifierCase = 1
		End If
	End Sub
	
	Private Sub Command1_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1_1.Click
		KeyWordColor = SKeyWord
		CommentColor = SComment
		Dim TabInput As Integer
		TabInput = Val(txtTabWidth.Text)
		' Clamps the width to 1..32, so an empty box gives Val 0 and becomes 1, and "40" becomes
		' 32.
		TabStepWidth = MaxLong(1, MinLong(32, TabInput))
		If Check1.CheckState = CheckState.Checked Then
			UseAutoIndent = True
		Else
			UseAutoIndent = False
		End If
		InitKeyWordColor = KeyWordColor
		InitCommentColor = CommentColor
		InitTabStepWidth = TabStepWidth
		InitUseAutoIndent = UseAutoIndent
		InitIdentifierCase = IdentifierCase
		SaveIniFile()
		Me.Close()
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		On Error Resume Next
		CommonDialog1Color.AllowFullOpen = False
		If CommonDialog1Color.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			Picture1.BackColor = CommonDialog1Color.Color
			SKeyWord = CommonDialog1Color.Color
		End If
	End Sub
	
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		On Error Resume Next
		CommonDialog1Color.AllowFullOpen = False
		If CommonDialog1Color.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			Picture2.BackColor = CommonDialog1Color.Color
			SComment = CommonDialog1Color.Color
		End If
	End Sub
	
	Private Sub frmEditParam_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Sets bit 16 of OpenWindows while this form is open, and FormClosed clears it again.
		OpenWindows = OpenWindows Or 16
		txtTabWidth.Text = Trim(Str(TabStepWidth))
		' Selects all the text so that typing replaces the current width.
		txtTabWidth.SelectionStart = 0
		txtTabWidth.SelectionLength = Len(txtTabWidth.Text)
		If UseAutoIndent = True Then
			Check1.CheckState = CheckState.Checked
		Else
			Check1.CheckState = CheckState.Unchecked
		End If
		If IdentifierCase = 0 Then
			Check2.CheckState = CheckState.Checked
		Else
			Check2.CheckState = CheckState.Unchecked
		End If
		Picture1.BackColor = KeyWordColor
		Picture2.BackColor = CommentColor
		SKeyWord = KeyWordColor
		SComment = CommentColor
	End Sub
	
	
	Private Sub frmEditParam_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		OpenWindows = OpenWindows And Not 16
	End Sub
	
	Private Sub txtTabWidth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTabWidth.Enter
		txtTabWidth.SelectionStart = 0
		txtTabWidth.SelectionLength = Len(txtTabWidth.Text)
	End Sub
	
	Private Sub txtTabWidth_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTabWidth.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Lets through control characters and space (codes up to 32) and the digits 0-9. Any other
		' key is turned into code 0 and marked Handled, so it never reaches the box.
		Select Case KeyAscii
			Case Is <= 32
			Case 48 To 57 '0 - 9
			Case Else
				KeyAscii = 0
		End Select
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub Command1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1_2.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Applies the staged values without updating the Init values or calling SaveIniFile.
	''' </summary>
	Private Sub Command1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1_0.Click
		KeyWordColor = SKeyWord
		CommentColor = SComment
		Dim TabInput As Integer
		TabInput = Val(txtTabWidth.Text)
		TabStepWidth = MaxLong(1, MinLong(32, TabInput))
		If Check1.CheckState = CheckState.Checked Then
			UseAutoIndent = True
		Else
			UseAutoIndent = False
		End If
		Me.Close()
	End Sub
End Class
