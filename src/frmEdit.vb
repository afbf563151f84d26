Friend Class frmEdit
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set in KeyDown, read by the Tab handling in KeyPress.
	''' </summary>
	Private TabShift As Boolean
	''' <summary>
	''' 1-based index into ChildEditInfo, lowered by one whenever a window with a lower number
	''' closes.
	''' </summary>
	Public WindowNumber As Short
	
	Private Sub frmEdit_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		
		'set the Activechildwindow variable and move the editing cursor
		
		ActiveChildWindow = WindowNumber
		PrintLineColumn(ChildEditInfo(ActiveChildWindow).Line, ChildEditInfo(ActiveChildWindow).Column)
        'do menu actions
        mdiObrivoMain.mnuFilePrint.Enabled = False
        mdiObrivoMain.mnuEditUndo.Enabled = False
        mdiObrivoMain.mnuEditCut.Enabled = False
        mdiObrivoMain.mnuEditCopy.Enabled = False
        mdiObrivoMain.mnuEditDelete.Enabled = False
        mdiObrivoMain.mnuEditMarkAll.Enabled = False
		
        ' All items are first disabled, then re-enabled according to the text and selection.
        If Len(rtbEdit.Text) Then
            mdiObrivoMain.mnuFilePrint.Enabled = True
            mdiObrivoMain.mnuEditUndo.Enabled = True
            mdiObrivoMain.mnuEditMarkAll.Enabled = True
            mdiObrivoMain.mnuRun.Enabled = True
        Else
            mdiObrivoMain.mnuRun.Enabled = False
        End If
        If Len(rtbEdit.SelectedText) Then
            mdiObrivoMain.mnuEditCut.Enabled = True
            mdiObrivoMain.mnuEditCopy.Enabled = True
            mdiObrivoMain.mnuEditDelete.Enabled = True
		End If
        rtbEdit.Focus()
    End Sub
	
	Private Sub frmEdit_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		'this code was added to allow window activation without a click
		'on the target line...
		' Stores into this window's own entry: under Mono, Deactivate can come after the next
		' editor has taken the focus and set ActiveChildWindow.
		' EM_LINEFROMCHAR with -1 returns the 0-based line of the caret; Line and Column are kept
		' 1-based.
		Dim line As Integer = SendMessage(rtbEdit.Handle.ToInt32, EM_LINEFROMCHAR, CType(- 1, IntPtr), CType(0, IntPtr))
		ChildEditInfo(WindowNumber).SelStart = rtbEdit.SelectionStart
		ChildEditInfo(WindowNumber).SelLength = rtbEdit.SelectionLength
		ChildEditInfo(WindowNumber).Line = line + 1
		' Column = caret index - index of the line's first character + 1. A caret at index 25 on a
		' line starting at index 20 gives column 6.
		ChildEditInfo(WindowNumber).Column = rtbEdit.SelectionStart - SendMessage(rtbEdit.Handle.ToInt32, EM_LINEINDEX, CType(line, IntPtr), CType(0, IntPtr)) + 1
	End Sub
	
	Private Sub frmEdit_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.GotFocus, rtbEdit.GotFocus
		ActiveChildWindow = WindowNumber
	End Sub
	
	Private Sub frmEdit_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim keycode As Short = CType(eventArgs.KeyCode, Short)
		'if this is a Tab and ForwardTab ...
		TabShift = False
		If keycode = System.Windows.Forms.Keys.Tab And eventArgs.Shift Then
			TabShift = True
		End If
		' Tab and Shift+Tab do only what rtbEdit_KeyPress does; the text box gets neither the key nor
		' its KeyPress (Mono's would insert a tab on KeyDown, and it sends no KeyPress for Shift+Tab).
		If keycode = System.Windows.Forms.Keys.Tab Then
			eventArgs.SuppressKeyPress = True
			rtbEdit_KeyPress(rtbEdit, New KeyPressEventArgs(ControlChars.Tab))
		End If
		mdiObrivoMain.TastaturKommando(keycode, eventArgs.Shift)
		'pass the keycode to the Resize procedure for TooTiny Editing Window message
		KeyPressedOnFrm = keycode
	End Sub
	
	Private Sub frmEdit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim RightMarginPixels As Integer
		'set line wrap RightMargin
		RightMarginPixels = CInt(CreateGraphics.MeasureString("W", New System.Drawing.Font("Courier New", 12)).Width * 256)
		rtbEdit.RightMargin = RightMarginPixels
		rtbEdit.AllowDrop = True
	End Sub
	
	Private Sub frmEdit_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus
		
		'track and display the cursor line and column
		
		Dim line As Integer = SendMessage(rtbEdit.Handle.ToInt32, EM_LINEFROMCHAR, CType(- 1, IntPtr), CType(0, IntPtr))
		' Stores into whichever window is active, not necessarily this one.
		ChildEditInfo(ActiveChildWindow).SelStart = rtbEdit.SelectionStart
		ChildEditInfo(ActiveChildWindow).SelLength = rtbEdit.SelectionLength
		ChildEditInfo(ActiveChildWindow).Line = line + 1
        ChildEditInfo(ActiveChildWindow).Column = rtbEdit.SelectionStart - SendMessage(rtbEdit.Handle.ToInt32, EM_LINEINDEX, CType(line, IntPtr), CType(0, IntPtr)) + 1
		PrintLineColumn(ChildEditInfo(ActiveChildWindow).Line, ChildEditInfo(ActiveChildWindow).Column)
		
	End Sub
	
	Private Sub frmEdit_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		
		' While a program runs, the editor is kept maximized. Setting WindowState raises Resize
		' again, and that pass takes the Else branch and sizes the text box.
		If ProgramIsRunning Then
			If Not Me.WindowState = Windows.Forms.FormWindowState.Maximized Then
				Me.WindowState = Windows.Forms.FormWindowState.Maximized
			Else
				rtbEdit.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
			End If
		Else
			' Minimized windows are skipped so the text box keeps its size.
			If Me.WindowState <> Windows.Forms.FormWindowState.Minimized Then
				rtbEdit.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
			End If
		End If
		
	End Sub
	
	Private Sub frmEdit_QueryUnload(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim UnloadChildNumber, Cancel As Short
        Dim msg As String
        Dim response As Short

		'This window is closing, so check if the file needs to be
		'saved...
		UnloadChildNumber = WindowNumber
        ' -1 marks a changed file; any other value closes without asking. When the main window
        ' closes, CloseAllFiles asks for each editor after this first MdiFormClosing pass.
        If ChildEditInfo(UnloadChildNumber).SaveFlag = -1 And Not ProgramIsRunning And eventArgs.CloseReason <> CloseReason.MdiFormClosing Then
            msg = "Soll die geänderte Datei" + vbCrLf
            msg += "'" + ChildEditInfo(UnloadChildNumber).FileName + "'" + vbCrLf
            msg += "gespeichert werden ?"
            ' FileSave and FileSaveAs act on the active editor.
            Activate()
            rtbEdit.Focus()
            ' Lets the focus change be processed before the modal box opens.
            System.Windows.Forms.Application.DoEvents()
            ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the Yes/No/Cancel button set. That is
            ' why the answer is compared with Yes and Cancel; No falls through and the file closes
            ' unsaved.
            response = CType(MsgBox(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, "obrivo - Beenden"), Short)
            If response = MsgBoxResult.Yes Then

                'yes - save the file
                If UCase(ChildEditInfo(UnloadChildNumber).FileTitle) <> UCase("KeinName.cbp") Then
                    FileSave(ChildEditInfo(UnloadChildNumber).FileName)
                    If ChangeFlag Then CancelUnload = -1 : eventArgs.Cancel = True : Exit Sub
                Else

                    'file has no name yet, so give it one ...
                    FileSaveAs(Cancel)

                    'if user cancels now, restore edit window and get out
                    If Cancel = 3 Then
                        'set flag so frmEdit.QueryUnload knows that the MDIfrm.QueryUnload
                        'has been canceled
                        CancelUnload = -1
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

                End If
            ElseIf response = MsgBoxResult.Cancel Then
                'cancel - leave this file open and go do something else...
                'set flag so frmEdit.QueryUnload knows that the MDIfrm.QueryUnload
                'has been canceled
                CancelUnload = -1
                eventArgs.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

	Private Sub frmEdit_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim UnloadChildNumber As Short = WindowNumber
        Dim Caption As String
        Dim ChildNumber As Short
        Dim chan As Short

        ' Keeps ChildEditInfo(1 to LastActiveChildWindow) filled without gaps. Closing window 2 of
        ' 4 moves entries 3 and 4 down to 2 and 3, and the count then drops to 3.
        If UnloadChildNumber < LastActiveChildWindow Then
            'shift all the edit windows above the one clsoing down one 
            'to get ready for the next file being added 
            'with the aray of windows from 1 to LastActiveChildWindow always full...

            For chan = UnloadChildNumber + 1 To LastActiveChildWindow

                'move each edit window's data down one, overwiting the one being closed
                ChildEditInfo(chan - 1) = ChildEditInfo(chan)
            Next


            'move each editing window's caption and windownumber down one
            For chan = 1 To (My.Application.OpenForms.Count - 1)
                ' Every MDI child is cast to frmEdit, so another MDI child form type would make
                ' the cast fail. The form at index 0 is never looked at.
                If Not My.Application.OpenForms.Item(chan).MdiParent Is Nothing Then
                    Caption = My.Application.OpenForms.Item(chan).Text
                    ChildNumber = CType(My.Application.OpenForms.Item(chan), frmEdit).WindowNumber
                    If ChildNumber > UnloadChildNumber Then
                        ' SetChildNumber writes the new number into Caption, which is then written
                        ' back as the window's caption.
                        Call SetChildNumber(CType(ChildNumber - 1, Short), Caption)
                        My.Application.OpenForms.Item(chan).Text = Caption
                        CType(My.Application.OpenForms.Item(chan), frmEdit).WindowNumber = CType(ChildNumber - 1, Short)

                    End If
                End If
            Next chan
        End If

        ' Runs on every close that gets this far, whether or not windows were renumbered.
        LastActiveChildWindow = CType(LastActiveChildWindow - 1, Short)

        If LastActiveChildWindow < 1 Then

            ' no editing window is open now -- disable lots of file&edit menu items...
            frmBefehlTool.Visible = False
            mdiObrivoMain.mnuFileSave.Enabled = False
            mdiObrivoMain.mnuFileSaveAs.Enabled = False
            mdiObrivoMain.mnuFilePrint.Enabled = False
            mdiObrivoMain.mnuEdit.Enabled = False
            mdiObrivoMain.mnuEditCopy.Enabled = False
            mdiObrivoMain.mnuEditCut.Enabled = False
            mdiObrivoMain.mnuEditDelete.Enabled = False
            mdiObrivoMain.mnuEditMarkAll.Enabled = False
            mdiObrivoMain.mnuEditPaste.Enabled = False
            mdiObrivoMain.mnuEditUndo.Enabled = False
            mdiObrivoMain.mnuWindows.Enabled = False
            mdiObrivoMain.mnuWinCascade.Enabled = False
            mdiObrivoMain.mnuWinTileHor.Enabled = False
            mdiObrivoMain.mnuWinTileVer.Enabled = False
            mdiObrivoMain.mnuRun.Enabled = False
            mdiObrivoMain.LineLabel.Text = ""
            mdiObrivoMain.ColumnLabel.Text = ""
        ElseIf LastActiveChildWindow = 1 Then

            ' only one editing window left - disable tile mnu items
            mdiObrivoMain.mnuWindows.Enabled = True
            mdiObrivoMain.mnuWinTileVer.Enabled = False
            mdiObrivoMain.mnuWinTileHor.Enabled = False
            mdiObrivoMain.mnuWinCascade.Enabled = False
        End If
    End Sub

	Private Sub rtbEdit_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtbEdit.TextChanged
		'if the program isn't running, clear all text to plain vanilla
		Dim OldPos As Integer
		' Resets the whole text to plain Courier New 10, then restores the caret. Any selection
		' length is lost.
		If Not ChildEditInfo(ActiveChildWindow).CompileFlag Then
            OldPos = rtbEdit.SelectionStart
            rtbEdit.SelectionStart = 0
            rtbEdit.SelectionLength = Len(rtbEdit.Text)
            rtbEdit.SelectionFont = New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            rtbEdit.SelectionColor = System.Drawing.ColorTranslator.FromOle(&HFF000000)
            rtbEdit.SelectionStart = Len(rtbEdit.Text)
            rtbEdit.SelectionLength = 0
            rtbEdit.SelectionStart = OldPos
        End If
		' Set after every change, so the reset above runs only once until CompileFlag is cleared
		' again.
		ChildEditInfo(ActiveChildWindow).CompileFlag = True
		
		'if the file has not been modified before then we need to change the
		'flag and marker
		
        If ChildEditInfo(ActiveChildWindow).SaveFlag = 0 Then
            SetFileSaveFlag(ActiveChildWindow, True)
        End If

        ' Len used as a Boolean: any nonzero length is True.
        If Len(rtbEdit.Text) Then
            mdiObrivoMain.mnuFilePrint.Enabled = True
            mdiObrivoMain.mnuEditUndo.Enabled = True
            mdiObrivoMain.mnuEditMarkAll.Enabled = True
            mdiObrivoMain.mnuRun.Enabled = True
        Else
            mdiObrivoMain.mnuFilePrint.Enabled = False
            mdiObrivoMain.mnuEditCut.Enabled = False
            mdiObrivoMain.mnuEditCopy.Enabled = False
            mdiObrivoMain.mnuEditDelete.Enabled = False
            mdiObrivoMain.mnuRun.Enabled = False
        End If
    End Sub
	
	Private Sub rtbEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtbEdit.Click
		
		'track and display the cursor line and column
		Dim line As Integer
		line = SendMessage(rtbEdit.Handle.ToInt32, EM_LINEFROMCHAR, CType(- 1, IntPtr), CType(0, IntPtr))
		ChildEditInfo(ActiveChildWindow).SelStart = rtbEdit.SelectionStart
		ChildEditInfo(ActiveChildWindow).SelLength = rtbEdit.SelectionLength
		ChildEditInfo(ActiveChildWindow).Line = line + 1
        ChildEditInfo(ActiveChildWindow).Column = rtbEdit.SelectionStart - SendMessage(rtbEdit.Handle.ToInt32, EM_LINEINDEX, CType(line, IntPtr), CType(0, IntPtr)) + 1
		PrintLineColumn(ChildEditInfo(ActiveChildWindow).Line, ChildEditInfo(ActiveChildWindow).Column)
		
	End Sub
	
	
	Private Sub rtbEdit_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles rtbEdit.KeyDown
		
		'Handles ForwardTab, Home and OverWrite mode
		
		Dim keycode As Short = CType(eventArgs.KeyCode, Short)
		' The modifier bits of KeyData sit above &HFFFF, so this gives Shift = 1, Control = 2 and
		' Alt = 4, added together for combinations. Shift = 0 means no modifier is held.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		Dim linestart, i, lineend, j As Integer
		
		TabShift = False
		Select Case keycode
			Case System.Windows.Forms.Keys.Tab
				If CBool(Shift And 1) Then TabShift = True
			Case System.Windows.Forms.Keys.Home
				If Shift = 0 Then
					If rtbEdit.SelectionLength = 0 Then
						j = rtbEdit.SelectionStart
						linestart = SendMessage(rtbEdit.Handle.ToInt32, EM_LINEINDEX, CType(- 1, IntPtr), CType(0, IntPtr))
						' Only when the caret already sits at the line start does Home jump to the
						' first character above " ". On a blank line no such character is found
						' and the caret is not moved here.
						If j = linestart Then
							i = SendMessage(rtbEdit.Handle.ToInt32, EM_LINELENGTH, CType(linestart, IntPtr), CType(0, IntPtr))
							lineend = linestart + i
							linestart = linestart + 1
							For i = linestart To lineend
								If Mid(rtbEdit.Text, i, 1) > " " Then
									rtbEdit.Select(i - 1, 0)
									eventArgs.Handled = True
									Exit For
								End If
							Next i
						End If
                    End If
                End If
            Case System.Windows.Forms.Keys.Insert
                If Shift = 0 Then
                    ' Not flips the Short flag between 0 and -1.
                    ChildEditInfo(ActiveChildWindow).InsertMode = Not ChildEditInfo(ActiveChildWindow).InsertMode
                End If
        End Select
    End Sub
	
	Private Sub rtbEdit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles rtbEdit.KeyPress
		
		'Handles backspace tab, and AutoIndent
		
        Dim keyascii As Short = CType(Asc(eventArgs.KeyChar), Short)
		Dim start, lineend, linestart, lasttab, i As Integer
        Dim s As String
		Dim scanchar As String
		
		If keyascii = System.Windows.Forms.Keys.Tab Then
			keyascii = 0
			If rtbEdit.SelectionLength = 0 Then
				If Not TabShift Then
					start = rtbEdit.SelectionStart
					lineend = SendMessage(rtbEdit.Handle.ToInt32, EM_LINEINDEX, CType(- 1, IntPtr), CType(0, IntPtr))
					linestart = start - lineend
					lineend = TabStepWidth - (linestart Mod TabStepWidth)
					rtbEdit.SelectedText = Space(lineend)
				Else
					start = rtbEdit.SelectionStart
					lineend = SendMessage(rtbEdit.Handle.ToInt32, EM_LINEINDEX, CType(- 1, IntPtr), CType(0, IntPtr))
					linestart = start - lineend
					If linestart > 0 Then
						linestart = MinLong(linestart, TabStepWidth)
						lineend = start - linestart + 1
						lasttab = 0
						For i = start To lineend Step - 1
							scanchar = Mid(rtbEdit.Text, i, 1)
							Select Case scanchar
								Case " "
									lasttab = lasttab + 1
								Case vbTab
									If lasttab = 0 Then lasttab = lasttab + 1
									Exit For
								Case Else
									Exit For
							End Select
						Next i

						If lasttab > 0 Then
							lineend = start - lasttab
							rtbEdit.SelectionStart = lineend
							rtbEdit.SelectionLength = lasttab
							rtbEdit.SelectedText = ""
						End If
					End If
				End If
			Else
                TabBlock(Not TabShift)
            End If
        ElseIf keyascii = 13 Then
            'Return.  Check if AutoIndent is on and handle if so
            If rtbEdit.SelectionLength = 0 Then
                If UseAutoIndent = -1 Then
                    start = rtbEdit.SelectionStart
                    lineend = SendMessage(rtbEdit.Handle.ToInt32, EM_LINEINDEX, CType(-1, IntPtr), CType(0, IntPtr))
                    linestart = SendMessage(rtbEdit.Handle.ToInt32, EM_LINELENGTH, CType(lineend, IntPtr), CType(0, IntPtr))
                    linestart = lineend + linestart
                    ' Auto-indent applies only when the caret is at the end of the line. It copies
                    ' the line's leading characters up to " " (spaces and tabs) and inserts them
                    ' after a new CRLF.
                    If start = linestart Then
                        lineend = lineend + 1
                        s = ""
                        For i = lineend To linestart
                            scanchar = Mid(rtbEdit.Text, i, 1)
                            If scanchar <= " " Then
                                s = s + scanchar
                            Else
                                Exit For
                            End If

                        Next
                        ' A line without leading whitespace leaves Enter to the RichTextBox.
                        If Len(s) Then
                            rtbEdit.Select(linestart, 0)
                            rtbEdit.SelectedText = vbCrLf & s
                            keyascii = 0
                        End If
                    End If
                End If
            End If
        End If
        eventArgs.KeyChar = Chr(keyascii)
        ' keyascii 0 marks the key as consumed so the RichTextBox does not insert it.
        If keyascii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
	Private Sub rtbEdit_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles rtbEdit.KeyUp
		
		Dim line As Integer
		
		line = SendMessage(rtbEdit.Handle.ToInt32, EM_LINEFROMCHAR, CType(- 1, IntPtr), CType(0, IntPtr))
		ChildEditInfo(ActiveChildWindow).SelStart = rtbEdit.SelectionStart
		ChildEditInfo(ActiveChildWindow).SelLength = rtbEdit.SelectionLength
		ChildEditInfo(ActiveChildWindow).Line = line + 1
        ChildEditInfo(ActiveChildWindow).Column = rtbEdit.SelectionStart - SendMessage(rtbEdit.Handle.ToInt32, EM_LINEINDEX, CType(line, IntPtr), CType(0, IntPtr)) + 1
		PrintLineColumn(ChildEditInfo(ActiveChildWindow).Line, ChildEditInfo(ActiveChildWindow).Column)
		
    End Sub

    Private Sub rtbEdit_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles rtbEdit.MouseDown
        'this handles popup menus
        Dim lbutton As Integer = CType(eventArgs.Button, Integer)
        Dim lShift As Integer = CType(System.Windows.Forms.Control.ModifierKeys, Integer)


        ' Popup menus appear only while no program runs. ModifierKeys must match exactly, so
        ' Shift+Ctrl and other combinations show nothing.
        If Not ProgramIsRunning Then
            If lbutton = System.Windows.Forms.MouseButtons.Right Then
                Select Case lShift
                    Case 0 'no shift keys pressed, show edit menu
                        mdiObrivoMain.mnuEdit.ShowDropDown()
                    Case System.Windows.Forms.Keys.Shift 'Shift pressed, show windows menu
                        mdiObrivoMain.mnuWindows.ShowDropDown()
                    Case System.Windows.Forms.Keys.Control
                        'Ctrl pressed, nothing to show
                    Case System.Windows.Forms.Keys.Alt
                        'Alt pressed, nothing to show
                End Select
            End If
        End If
    End Sub

    Private Sub rtbEdit_SelectionChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtbEdit.SelectionChanged
        'If text is selected, enable these menu items
        If Len(rtbEdit.SelectedText) Then
            mdiObrivoMain.mnuEditCut.Enabled = True
            mdiObrivoMain.mnuEditCopy.Enabled = True
            mdiObrivoMain.mnuEditDelete.Enabled = True
        Else
            mdiObrivoMain.mnuEditCut.Enabled = False
            mdiObrivoMain.mnuEditCopy.Enabled = False
            mdiObrivoMain.mnuEditDelete.Enabled = False
        End If
    End Sub

    Private Sub frmEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' No editor window can close while a program is running.
        If ProgramIsRunning Then e.Cancel = True
    End Sub

    Private Sub frmEdit_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        'accept dropped files
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub rtbEdit_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles rtbEdit.DragEnter
        'accept dropped files and text
        If e.Data.GetDataPresent(DataFormats.FileDrop) Or e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub frmEdit_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        'Dispatch Drag & Drop events from this form to main form
        mdiObrivoMain.DropEvent(e)
    End Sub

    Private Sub rtbEdit_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles rtbEdit.DragDrop
        'Handle text drop in rtfBody

        'If drop is a file then pass to mdiObrivoMain drop handler
        'otherwise do our own drop logic.
        If e.Data.GetDataPresent(DataFormats.Text) Then
            Dim index As Integer
            Dim tmpStr As String
            ' Inserts at the current caret position, not at the mouse point. Each Text assignment
            ' raises TextChanged.
            index = rtbEdit.SelectionStart
            tmpStr = rtbEdit.Text.Substring(index) 'save portion of body after target
            rtbEdit.Text = rtbEdit.Text.Substring(0, index) ' delete up to, but not including the insertion point
            rtbEdit.Text = rtbEdit.Text + e.Data.GetData(DataFormats.Text).ToString 'insert block at start
            rtbEdit.Text = rtbEdit.Text + tmpStr 'add back rest of data
        Else : mdiObrivoMain.DropEvent(e)
        End If
    End Sub


End Class
