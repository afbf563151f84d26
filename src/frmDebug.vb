Option Strict Off
Option Explicit On
Friend Class frmDebug
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Script PRINT: appends msg as one line. A hidden window is shown first, so output is never
	''' written to an invisible window (frmAnaIn prints without SHOW).
	''' </summary>
	Public Sub DebugPrint(ByVal msg As String)
		DebugShow()
		Text1.AppendText(msg & vbCrLf)
	End Sub
	
	''' <summary>
	''' Script CLEAR: empties the output.
	''' </summary>
	Public Sub DebugClear()
		Text1.Clear()
	End Sub
	
	''' <summary>
	''' Script SHOW. Owned by the main window, not an MDI child. Show throws on a visible form, hence
	''' the test.
	''' </summary>
	Public Sub DebugShow()
		If Not Me.Visible Then
			Me.Show(mdiObrivoMain)
		End If
	End Sub
	
	''' <summary>
	''' Script HIDE: the window keeps its text and comes back with SHOW or the next PRINT.
	''' </summary>
	Public Sub DebugHide()
		Me.Hide()
	End Sub
	
	''' <summary>
	''' Code never raises DebugTest, so there is nothing to do.
	''' </summary>
	Public Sub DebugTest()
	End Sub
	
	Private Sub frmDebug_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Bit &H400 marks this window as open; SetRunMode closes it when a program starts.
		OpenWindows = OpenWindows Or &H400
	End Sub
	
	Private Sub frmDebug_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		OpenWindows = OpenWindows And Not &H400
	End Sub
	
	Private Sub frmDebug_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		' PRINT brings this window to the front while a program runs, so ESC (stop) has to be
		' passed on from here as the editor does. KeyPreview is set in the designer.
		mdiObrivoMain.TastaturKommando(KeyCode, Shift)
	End Sub
End Class
