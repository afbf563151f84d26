' Main MDI window of an editor and runtime for controller programs. It opens and saves program
' files in child editor windows, compiles and runs the active editor's text through a Code
' instance, and draws a clickable panel of digital and analog pins, special functions and stepper
' motors. The run and check commands mark every editor for recompilation, clear old error
' colouring, call Run, and then restore the menus and the save flag. Load and the ini-folder
' command both read the ini file, build the communication object, open the port in online mode and
' fall back to offline mode when the controller does not initialise. Files from the open dialog,
' the recent-files menu, the command line, a further application start or a drop all pass through
' LoadFile and then ChangeRecentFiles. State is shared through module variables such as
' ChildEditInfo, ActiveChildWindow, ObrivoCommunication and the pin arrays.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing

Partial Friend Class mdiObrivoMain
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Folder of the ini file. Load sets it to an obrivo subfolder of the user's application data,
    ''' and the ini-folder command compares it before and after its dialog to decide whether to
    ''' reload everything.
    ''' </summary>
    Public IniPath As String
    ''' <summary>
    ''' Declared WithEvents so the Debug and Timeout handlers below follow whichever instance is
    ''' assigned. Run replaces it on every compile, and a run without compiling uses the instance
    ''' from the last compile.
    ''' </summary>
    Private WithEvents m_code As Code
    Public Const MaxRec As Short = 9
    ''' <summary>
    ''' Text of a recent-files entry that holds no file; OpenRecentFile ignores clicks on an item
    ''' with this text.
    ''' </summary>
    Public Const NoRecFiles As String = "Kein Eintrag"
    Private RecFileCount As Short
    ''' <summary>
    ''' Text still to be printed. document_PrintPage cuts off the front part that fitted on each
    ''' page and asks for more pages until nothing is left.
    ''' </summary>
    Public strToPrint As String

	''' <summary>
	''' The key code is always stored in KeyPressedOnFrm. ESC cancels only while a program runs and
	''' both the Run menu and its Stop item are enabled, the same test that mdiObrivoMain_KeyDown
	''' makes.
	''' </summary>
	Public Sub TastaturKommando(ByRef KeyAscii As Short, ByRef Shift As Short)
		'bei Drdckknopf ESC können alle Berechnungen abgebrochen werden

        KeyPressedOnFrm = KeyAscii
        If KeyAscii = ESC Then 'Damit man den Q-Compiler abbrechen kann
            If ProgramIsRunning Then
                If mnuRun.Enabled Then
                    If mnuRunStop.Enabled Then
                        ' Only flags are set here, Cancel on the Code instance and ObrivoStop,
                        ' while the status line changes at once.
                        m_code.Cancel = True
                        PrintStatus("Programmlauf unterbrochen ")
                        ObrivoStop = True
                    End If
                End If
            End If
        End If

	End Sub

    ''' <param name="SyntaxCheckOnly">If true, only compile; if false, run as well.</param>
    Private Sub Run(ByVal SyntaxCheckOnly As Boolean, ByRef CompileFlag As Short)
        ' Compiles the active editor's text when a syntax check is asked for or CompileFlag is
        ' nonzero, and returns right after compiling for a check; otherwise it executes the Code
        ' instance. On Error routes failures to compileError while compiling and to
        ' InterpreterError while executing. CompileFlag is written back as 0 after a clean compile
        ' and as -1 after a compile error or a runtime error other than the abort number, so a
        ' nonzero flag makes the next call compile again.
        Dim i As Short
        Dim ErrLineStart As Integer
        Dim AuszugCharacter As String
        Dim AusgabeString As String
        Dim ErrStr As String
        ' Pending window messages are handled first. Then the last key, the output counter and the
        ' form index are cleared so values from an earlier run do not carry over.
        Application.DoEvents()
        KeyPressedOnFrm = 0
        AlreadyOutputted = 0
        FormIndex = 0
        If SyntaxCheckOnly Or CompileFlag Then
            ' A fresh Code instance for each compile means no compiler state or error details from
            ' earlier runs are reused, and the WithEvents handlers move to the new instance.
            m_code = New Code
            Err.Clear()
            ' From here, an error raised by Compile jumps to compileError, which reads the
            ' position and text of the error from m_code.
            On Error GoTo compileError
            If SyntaxCheckOnly Then
               PrintStatus("Programm wird gepüft")
            Else
                PrintStatus("Programm wird gepüft und übersetzt")
            End If
            ' The editor text is replaced by the RTF the compiler returns, which marks the error
            ' position at its end; not when that is the editor's own RTF, as Mono's RichTextBox adds a
            ' line feed on each assignment.
            AusgabeString = m_code.Compile(CType(ActiveMdiChild.ActiveControl, RichTextBox).Text, True, True)
            If AusgabeString <> CType(ActiveMdiChild.ActiveControl, RichTextBox).Rtf Then CType(ActiveMdiChild.ActiveControl, RichTextBox).Rtf = AusgabeString
            CType(ActiveMdiChild.ActiveControl, RichTextBox).SelectionStart = CType(ActiveMdiChild.ActiveControl, RichTextBox).TextLength ' will auf Ende des Geschriebenen springen, dort wo Fehler angezeigt wird
            Err.Clear()
            ' A clean compile clears the flag, so a later call with SyntaxCheckOnly False and
            ' CompileFlag 0 executes this compiled instance without compiling again.
            CompileFlag = 0
            ' A syntax check ends here, before the run error handler is installed and before
            ' anything executes.
            If SyntaxCheckOnly Then Exit Sub
        Else
            ' Without compiling, m_code is the instance from the last compile in this form.
            Err.Clear()
        End If

        ' From here, errors raised while the program executes go to InterpreterError instead of
        ' compileError.
        On Error GoTo InterpreterError
        'Run the compiled code
        PrintStatus("Programm wird ausgeführt, abbrechen mit [ESC]")
        m_code.AllowUI = True
        m_code.Run()
        ' Leaving here keeps a normal end of the program from falling into the error labels below.
        Exit Sub

' Reached only through the compile-phase handler. It marks the error in the editor, reports it in
' the status bar and in a message box, and leaves CompileFlag at -1.
compileError:
        With m_code.Error_Renamed
            ' Set colors
            CompileFlag = -1
            'set cursor in text at position of error
            If .Col>0 Then
                 ErrLineStart = CType(ActiveMdiChild.ActiveControl, RichTextBox).GetFirstCharIndexFromLine(.Line - 1)
                 CType(ActiveMdiChild.ActiveControl, RichTextBox).Select(ErrLineStart + .Col - 1, IIf(.ErrSource<>"", Len(.ErrSource), 1))
            End If
            PrintStatus("Fehler : " & .Description)
            ' The message box adds source, line and column to the description, which the status
            ' bar shows alone.
            MsgBox("Fehler in " & .source & " bei Zeile " & CStr(.Line) & "/ Zeichen " & CStr(.Col) & ":" & vbCrLf & .Description, MsgBoxStyle.Critical)
        End With
        Exit Sub
' Reached only for errors during execution. Outputs are reset first, as on closing, so nothing
' stays switched after a failure.
InterpreterError:
        With m_code.Error_Renamed
            ObrivoRuecksetzen()

            ' The code treats this one error number as a cancelled run and reports it without
            ' marking the window for recompilation; every other number counts as a program error.
            If .Number <> &H8004003F Then

                CompileFlag = -1
                ' The description is copied with each line feed replaced by a space so it fits the
                ' one-line status text. For example "Line A" & Chr(10) & "Line B" becomes "Line A
                ' Line B"; carriage returns are copied unchanged.
                AuszugCharacter = ""
                For i = 1 To Len(.Description)
                    ErrStr = Mid(.Description, i, 1)
                    If ErrStr = Chr(10) Then
                        AuszugCharacter += " "
                    Else
                        AuszugCharacter += ErrStr
                    End If
                Next

                PrintStatus("Fehler : " & AuszugCharacter)
                ' The message box keeps the original description with its line breaks.
                MsgBox("Fehler (" & .source & "): " & vbLf & .Description, MsgBoxStyle.Exclamation)
            Else
                PrintStatus("Programm wurde abgebrochen !")
                MsgBox("Programm wurde abgebrochen !", MsgBoxStyle.Exclamation)
            End If

            ' The error details are cleared after either kind of report has been shown.
            m_code.Error_Renamed.Clear()
        End With
    End Sub

    ''' <summary>
    ''' The five Debug handlers pass the Code instance's debug events straight on to frmDebug
    ''' without logic of their own.
    ''' </summary>
    Private Sub m_code_DebugClear() Handles m_code.DebugClear
      frmDebug.DebugClear()
    End Sub

    Private Sub m_code_DebugHide() Handles m_code.DebugHide
      frmDebug.DebugHide()
    End Sub

    Private Sub m_code_DebugPrint(ByVal msg As String) Handles m_code.DebugPrint
      frmDebug.DebugPrint(msg)
    End Sub

    Private Sub m_code_DebugShow() Handles m_code.DebugShow
      frmDebug.DebugShow()
    End Sub

    Private Sub m_code_DebugTest() Handles m_code.DebugTest
      frmDebug.DebugTest()
    End Sub

  ''' <summary>
  ''' Answering No to the question whether to stop the script sets continue_Renamed to True; Yes
  ''' leaves it False.
  ''' </summary>
  Private Sub m_code_Timeout(ByRef continue_Renamed As Boolean) Handles m_code.Timeout
    continue_Renamed = MsgBox("Der Timeout für die Scriptausführung wurde überschritten. Script anhalten?", _
      MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.No
  End Sub

    Private Sub mdiObrivoMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
    End Sub

    Private Sub MDIForm_LinkClose()
        'Muss ausgewertet werden, wenn alle Formulare im MDI-Projekt entladen werden

        Me.Close()
    End Sub

    ''' <summary>
    ''' Prepares everything before a program can run: menu captions from resources, the per-window
    ''' edit records, the ini file, the pin label and state arrays, the communication object and the
    ''' recent-files menu. At the end it opens any files given on the command line.
    ''' </summary>
    Private Sub mdiObrivoMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strLoadFile As String
        Dim i As Integer
        Dim RecentFilePath As String
        Dim RecentFileName As String
        Dim Cancel As Short

        ' Menu captions come from the resources str1 to str102; the German comments beside them
        ' give the texts.
        mnuFile.Text = My.Resources.str1
        mnuFileNew.Text = My.Resources.str2
        mnuFileOpen.Text = My.Resources.str3
        mnuFileSave.Text = My.Resources.str4
        mnuFileSaveAs.Text = My.Resources.str5
        mnuFilePrint.Text = My.Resources.str6
        mnuFileEnd.Text = My.Resources.str7

        mnuEdit.Text = My.Resources.str20 ' Bearbeiten
        mnuEditUndo.Text = My.Resources.str21 ' Rückgängig
        mnuEditCut.Text = My.Resources.str22 ' Ausschneiden
        mnuEditCopy.Text = My.Resources.str23 ' Kopieren
        mnuEditPaste.Text = My.Resources.str24 ' Einfügen
        mnuEditDelete.Text = My.Resources.str25 ' Löschen
        mnuEditMarkAll.Text = My.Resources.str26 ' Alles markieren


        mnuRun.Text = My.Resources.str40 ' Ausführen
        mnuRunSyntaxCheck.Text = My.Resources.str41 ' Programm prüfen
        mnuRunExecute.Text = My.Resources.str42 ' Start
        mnuRunStop.Text = My.Resources.str43 ' Stop

        mnuOption.Text = My.Resources.str60 ' Parameter

        mnuOptionPort.Text = My.Resources.str61 ' Schnittstelle
        mnuOptionEditor.Text = My.Resources.str62 ' Editor
        mnuOptionColor.Text = My.Resources.str63 ' Farben
        mnuOptionOnlineMode.Text = My.Resources.str64 ' Test

        mnuWindows.Text = My.Resources.str80 ' Fenster
        mnuWinTileVer.Text = My.Resources.str81 ' Nebeneinander
        mnuWinTileHor.Text = My.Resources.str82 ' Untereinander
        mnuWinCascade.Text = My.Resources.str83 ' Überlappend

        mnuInfo.Text = My.Resources.str100 ' Hilfe
        mnuInfoHelp.Text = My.Resources.str101 ' Hilfe
        mnuInfoVersion.Text = My.Resources.str102 ' Version

        'Die Felder für die Editfenster werden initialisiert

        ReDim ChildEditInfo(MaxEditChildWindow)
        Dim j As Short
        ' Slots run from 0 to MaxEditChildWindow inclusive, while mnuFileNew hands out window
        ' numbers from 1. Every slot starts with CompileFlag True, so the first run of any window
        ' compiles.
        For j = 0 To MaxEditChildWindow
            ChildEditInfo(j).Column = 1
            ChildEditInfo(j).Line = 1
            ChildEditInfo(j).SelStart = 0
            ChildEditInfo(j).SelLength = 0
            ChildEditInfo(j).SaveFlag = 0
            ChildEditInfo(j).CompileFlag = True

        Next j

        IdentifierCase = 0 'Großgeschriebene Variablen sind zunaechst kein Problem (?)
        CrLf = vbCrLf
        'System-Ini-Datei einlesen
        'Pfad für die, eine Konfiguration bzw. Einstellungen speichernde, Ini-Datei ermitteln und eine neue anlegen, falls noch kein gespeicherter Pfad gefunden wurde
        IniPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' The ini folder is obrivo under the user's application data, ending in a backslash. It is
        ' created when missing, so the ini file has a folder to live in from the first start on.
        IniPath &= "\obrivo\"

        If Not System.IO.Directory.Exists(IniPath) Then
            System.IO.Directory.CreateDirectory(IniPath)
        End If

        ' The ini file is read before the panel colours, the port and the online mode below are
        ' applied.
        LoadIniFile()

        ' StartX is the x position of the high-pole output pins that picInterface_MouseDown tests
        ' clicks against, 30 units in from the panel's right edge; RandX is the right edge itself.
        StartX = picInterface.ClientRectangle.Width - 30
        RandX = picInterface.ClientRectangle.Width

        'einstellen der Hintergrundfarbe der Ausgabebox
        picInterface.BackColor = HintergrundFarbe
        picInterface.ForeColor = ZeichenFarbe

        'initialisieren der neuen digitalen Ausgaenge
        Dim k As Short
        Dim IndexString As String
        ' Labels pad one-digit numbers with a space so all have the same width: k = 3 gives "DOUT
        ' 3" and k = 12 gives "DOUT 12". The arrays are zero-based, so label k goes to index k -
        ' 1, and all 16 PinDA entries start False.
        For k = 1 To 16
            IndexString = CStr(k)
            If Len(IndexString) = 1 Then
                IndexString = " " & IndexString
            End If
            DigitalAus(k - 1) = "DOUT " & IndexString
            PinDA(k - 1) = False
        Next k

        ' The same padding is used for the 4 analog outputs, the 16 digital inputs and the 4
        ' analog inputs; the input values start at 0.
        For k = 1 To 4
            IndexString = CStr(k)
            If Len(IndexString) = 1 Then
                IndexString = " " & IndexString
            End If
            AnalogAus(k - 1) = "AOUT " & IndexString
            PinAA(k - 1) = False
        Next k

        '*************** neue Befehle (Echtzeit) *********************************
        'initialisieren der digitalen Eingaenge
        For k = 1 To 16
            IndexString = CStr(k)
            If Len(IndexString) = 1 Then
                IndexString = " " & IndexString
            End If
            DigitalEin(k - 1) = "DIN " & IndexString
            PinDE(k - 1) = 0
        Next k

        'initialisieren der neuen analogen Eingaenge
        For k = 1 To 4
            IndexString = CStr(k)
            If Len(IndexString) = 1 Then
                IndexString = " " & IndexString
            End If
            AnalogEin(k - 1) = "AIN " & IndexString
            PinAE(k - 1) = 0
        Next k

        ' Six special-function names fill SonderFunk 0 to 5, while the loop below clears the PinSO
        ' flags 0 to 4.
        SonderFunk(0) = "TOR"
        SonderFunk(1) = "RESET"
        SonderFunk(2) = "PULSA"
        SonderFunk(3) = "PULSE"
        SonderFunk(4) = "SMOT 1"
        SonderFunk(5) = "SMOT 2"

        For k = 0 To 4
            PinSO(k) = False
        Next k

        'Kommunikationsinstanz erzeugen
        ObrivoCommunication = KommunikationsFactory.GenerateComClass(InitObrivoComPort)
        ObrivoCommunication.InitBefNames()
        'Variablen der Ablaufkontrolle ruecksetzen
        ActionAllowed = False
        ObrivoBusy = False
        ' ObrivoAus is the idle status text that the run and check commands also show when they
        ' finish.
        PrintStatus(ObrivoAus)

        Buchstaben = 0

        ChangeFlag = False
        ' The form is shown before the port is opened, so the ShowError message below appears with
        ' the main window already on screen.
        Me.Show()

        'initialize com Port

        If OnlineModus = ModeType.ONLINEMODUS Then
            ' Only online mode opens the port. Offline mode just sets ComPortOK, and both paths
            ' clear DOUTLow and DOUTHigh.
            ObrivoCommunication.OpenObrivoCom()
            DOUTLow = 0
            DOUTHigh = 0
        Else
            ComPortOK = True
            DOUTLow = 0
            DOUTHigh = 0
        End If
        ' The ramp steps are computed in both modes, before the controller is initialised.
        ObrivoCommunication.CalcKosyRampSteps()

        ' When InitObrivo2 fails, ShowError(15) reports it and the program switches to offline
        ' mode with ComPortOK True.
        If Not ObrivoCommunication.InitObrivo2() Then
            ObrivoCommunication.ShowError(15)
            OnlineModus = ModeType.OFFLINEMODUS
            ComPortOK = True
        End If
        ' Outputs are reset once the mode is settled, and the digital and analog output windows
        ' are closed again.
        ObrivoRuecksetzen()

        frmDigiOut.Close()
        frmAnaOut.Close()
       
        ' One menu item is added for each RecentFiles entry, all sharing OpenRecentFile, which
        ' reads the file path from the item's text. FillRecentFiles later relabels these same
        ' items by index.
        For i = 0 To RecentFiles.Length - 1
            mnuRecFiles.DropDownItems.Add(RecentFiles(i))
            AddHandler mnuRecFiles.DropDownItems(i).Click, New EventHandler(AddressOf OpenRecentFile)
        Next

        ' Check for files through command line (when program was associated with file type)
        For Each strloadfile In My.Application.CommandLineArgs
            RecentFilePath = strLoadFile
            RecentFileName = System.IO.Path.GetFileName(RecentFilePath)
            LoadFile(RecentFilePath, RecentFileName, Cancel)
            If mnuWinProgHelp.Checked Then Call ProgrammierFenster(2)
            ChangeRecentFiles(RecentFilePath)
        Next

    End Sub

    ''' <summary>
    ''' Receives the command line of a further start of the application as
    ''' StartupNextInstanceEventArgs and opens each file in it in this window, the same way Load
    ''' does.
    ''' </summary>
    Public Sub mdiObrivoMain_StartupNextInstance(ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs)
        Dim strLoadFile As String
        Dim Cancel As Short
        Dim RecentFilePath As String
        Dim RecentFileName As String

        For Each strLoadFile In e.CommandLine
            RecentFilePath = strLoadFile
            RecentFileName = System.IO.Path.GetFileName(RecentFilePath)
            LoadFile(RecentFilePath, RecentFileName, Cancel)
            If mnuWinProgHelp.Checked Then Call ProgrammierFenster(2)
            ChangeRecentFiles(RecentFilePath)
        Next

    End Sub

    ''' <summary>
    ''' The sender is the clicked recent-files item, and its text is the full path, from which
    ''' GetFileName takes the title. The placeholder text of an empty slot returns without loading.
    ''' </summary>
    Private Sub OpenRecentFile(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim mnuSender As ToolStripMenuItem = eventSender
        Dim Cancel As Short
        If mnuSender.Text.Equals(mdiObrivoMain.NoRecFiles) Then
            Return
        End If

        Dim RecentFilePath As String = mnuSender.Text
        Dim RecentFileName As String = System.IO.Path.GetFileName(RecentFilePath)
        LoadFile(RecentFilePath, RecentFileName, Cancel)
        If mnuWinProgHelp.Checked Then Call ProgrammierFenster(2)
        ChangeRecentFiles(RecentFilePath)
    End Sub

    ''' <summary>
    ''' The ini file is saved before the editors are closed, whether or not closing is cancelled
    ''' afterwards. CloseAllFiles can set Cancel, which is copied back to keep the form open.
    ''' </summary>
    Private Sub mdiObrivoMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        SaveIniFile()
        CloseAllFiles(Cancel) 'close all child windows
        eventArgs.Cancel = Cancel
    End Sub
    'Close file and save option if necessary

    Private Sub mdiObrivoMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'damit beim Verlassen auch alle Schaltungen aus sind
        ObrivoRuecksetzen()
        ' The port is closed only in online mode, the only mode that opened it; End then stops the
        ' whole process, other open forms included.
        If OnlineModus = ModeType.ONLINEMODUS Then ObrivoCommunication.CloseObrivoCom()

        'Ende des Programms
        End
    End Sub

    Public Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click
        'Kopiert Text in Zwischenspeicher und überschreibt diesen
        RtfCopy()
    End Sub

    Public Sub mnuEditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCut.Click
        'Schneide ausgewählten Text und kopiere ihn in Puffer
        RtfCut()
    End Sub

    Public Sub mnuEditDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditDelete.Click
        RtfDelete()
    End Sub


    Public Sub mnuEditMarkAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditMarkAll.Click
        ' Acts on the active child's focused control cast to RichTextBox, the same control the run
        ' and check commands use.
        CType(ActiveMdiChild.ActiveControl, RichTextBox).SelectAll()
    End Sub


    Public Sub mnuEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Click
        RtfPaste()
    End Sub

    Public Sub mnuEditUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditUndo.Click
        RtfUndo()
    End Sub

    Public Sub mnuFileEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileEnd.Click
        Me.Close()
    End Sub

    Public Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click
        ' The busy check keeps a new editor from opening while the controller is working; outputs
        ' are reset before the window is created.
        If ObrivoBusy Then Exit Sub 'es ist nicht erlaubt, wärend der obrivo rechnet
        'ein Programm neu aufzumachen
        'zuerst die Ausgänge aktualisieren
        ObrivoRuecksetzen()

        ' Window numbers start at 1 and grow by one with each new editor. Beyond
        ' MaxEditChildWindow there is no ChildEditInfo slot, so no window is made.
        LastActiveChildWindow = LastActiveChildWindow + 1 'Höchsten Fensterpointer um eins erhöhen
        If LastActiveChildWindow > MaxEditChildWindow Then Exit Sub 'vor 99 Programmen bei Selbstprogrammierung Schluss machen

        ' The first editor enables saving, editing and the window menu, with cut, copy, delete and
        ' undo starting disabled; the tile and cascade commands are enabled only from the second
        ' window on.
        If LastActiveChildWindow > 0 Then
            'Aktivieren von Menüpunkten beim öffnen von Fenstern
            mnuFileSave.Enabled = True
            mnuFileSaveAs.Enabled = True 'Menu abspeichern als...
            mnuEdit.Enabled = True ' Bearbeitungsmenu ist aktiv
            mnuEditPaste.Enabled = True ' einfügen
            mnuEditCut.Enabled = False ' ausschneiden abschalten (da noch keine Selektion)
            mnuEditCopy.Enabled = False ' kopieren abschalten  (da noch keine Selektion)
            mnuEditDelete.Enabled = False 'löschen abschalten  (da noch keine Selektion)
            mnuEditUndo.Enabled = False 'rückgängig

            mnuWindows.Enabled = True 'Fenster-Menu aktiviern

            If LastActiveChildWindow > 1 Then
                'Fensteraufteilungsoptionen freigeben
                mnuWinTileVer.Enabled = True
                mnuWinTileHor.Enabled = True
                mnuWinCascade.Enabled = True
            End If
        End If

        ActiveChildWindow = LastActiveChildWindow 'aktuelles Fenster wird freigegeben

        'Quelltextdatei einladen
        ReDim Preserve ChildEditor(LastActiveChildWindow)
        ' ChildEditor grows with Preserve so existing editors keep their entries, and its index
        ' equals the window number. Str puts a leading space before positive numbers, which Trim
        ' removes, so window 3 is titled "[3] KeinName".
        ChildEditor(LastActiveChildWindow) = New frmEdit
        ChildEditor(LastActiveChildWindow).Text = "[" & Trim(Str(LastActiveChildWindow)) & "] KeinName"
        ChildEditor(LastActiveChildWindow).rtbEdit.Text = ""

        ChildEditor(LastActiveChildWindow).WindowNumber = LastActiveChildWindow ' für die zuordnung des ChildEditfensters
        ' KeinName.cbp marks a file that was never saved; mnuFileSave checks the title against it
        ' to choose Save As.
        ChildEditInfo(LastActiveChildWindow).FileName = "KeinName.cbp" ' Pfad zum Programm
        ChildEditInfo(LastActiveChildWindow).FileTitle = "KeinName.cbp" ' Name des Programms
        ChildEditInfo(LastActiveChildWindow).Column = 1 'Cursorposition Spalte
        ChildEditInfo(LastActiveChildWindow).Line = 1  'Cursorposition Zeile
        ChildEditInfo(LastActiveChildWindow).SelStart = 0 'Anfang der Selektion
        ChildEditInfo(LastActiveChildWindow).SelLength = 0 'Länge der Selektion
        ' The save flag starts False, and CompileFlag True makes the first run compile this
        ' window.
        SetFileSaveFlag(LastActiveChildWindow, False) 'kein Speichern wenn im Menu gespeicehrt werden soll
        ChildEditInfo(LastActiveChildWindow).CompileFlag = True 'neu Compilieren nötig
        ChildEditInfo(LastActiveChildWindow).InsertMode = True ' beim Laden von Programm aktivieren
        ActiveChildWindow = LastActiveChildWindow
        ' MdiParent is set before Show so the editor opens inside the main window; it is then
        ' activated, accepts drops and is maximised.
        ChildEditor(LastActiveChildWindow).MdiParent = Me

        ChildEditor(LastActiveChildWindow).Show()
        ChildEditor(ActiveChildWindow).Activate()
        ChildEditor(ActiveChildWindow).AllowDrop = True
        ChildEditor(LastActiveChildWindow).WindowState = System.Windows.Forms.FormWindowState.Maximized

        If mnuWinProgHelp.Checked Then Call ProgrammierFenster(2)

    End Sub


    ''' <summary>
    ''' Errors are collected with On Error Resume Next and checked only after LoadFile. A failure
    ''' shows a message and skips the recent-files update, and a cancelled dialog does nothing.
    ''' </summary>
    Public Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click
        If ObrivoBusy Then Exit Sub 'es ist nicht erlaubt, wärend der obrivo rechnet
        'ein Programm neu aufzumachen
        Dim Cancel As Short

        Dim RecentFilePath As String
        Dim RecentFileName As String

        On Error Resume Next

        CommonDialog1Open.CheckPathExists = True
        CommonDialog1Open.ShowReadOnly = False 'kein read only open
        CommonDialog1Open.CheckFileExists = True 'Check für existierende Datei
        CommonDialog1Open.FileName = "" 'alle Dateien anzeigen
        CommonDialog1Open.DefaultExt = "cbp" 'default Extention
        CommonDialog1Open.Title = "Laden" 'Dialog titel
        CommonDialog1Open.Filter = "obrivo - Programme (*.cbp)|*.cbp" 'Dateifilter
        If (CommonDialog1Open.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel) Then

            RecentFilePath = CommonDialog1Open.FileName
            ' FileName holds the full path and SafeFileName only the name with its extension, the
            ' same pair the other load paths build with Path.GetFileName.
            RecentFileName = CommonDialog1Open.SafeFileName


            LoadFile(RecentFilePath, RecentFileName, Cancel)
            If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Datei-Fehler") : Exit Sub
            If mnuWinProgHelp.Checked Then Call ProgrammierFenster(2)
            ChangeRecentFiles(RecentFilePath)
        End If

    End Sub

    Public Sub mnuFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrint.Click
        Dim SaveFlag As Boolean
        ' Whatever FilePrint does to ChangeFlag, the value from before printing is put back, so
        ' printing leaves the modified state as it was.
        SaveFlag = ChangeFlag
        FilePrint()
        ChangeFlag = SaveFlag
    End Sub

    Public Sub mnuFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Click

        ' Case-insensitive check against the placeholder name: a window with a real file saves to
        ' its path, and one still named KeinName.cbp goes through Save As. The save flag is
        ' cleared only when ChangeFlag is False after saving.
        If UCase(ChildEditInfo(ActiveChildWindow).FileTitle) <> UCase("KeinName.cbp") Then
            FileSave(ChildEditInfo(ActiveChildWindow).FileName)
            If Not ChangeFlag Then SetFileSaveFlag(ActiveChildWindow, False)
        Else
            mnuFileSaveAs_Click(mnuFileSaveAs, New System.EventArgs())
        End If
    End Sub

    Public Sub mnuFileSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAs.Click
        Dim Cancel As Short
        FileSaveAs(Cancel)
    End Sub

    Public Sub mnuInfoHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim HelpFilePath As String
        ' Only when no program is running, the table of contents of OBRIVO3.chm in the program
        ' folder is opened.
        If Not ProgramIsRunning Then

            HelpFilePath = System.IO.Path.Combine(Application.StartupPath, "OBRIVO3.chm")
            Help.ShowHelp(Me.ParentForm, HelpFilePath, HelpNavigator.TableOfContents)

        End If

    End Sub

    Public Sub mnuInfoHelpContent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Not ProgramIsRunning Then
        End If
    End Sub

    Public Sub mnuInfoVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInfoVersion.Click

        Dim VersionString As String = "OBRIVO" & Environment.NewLine & Environment.NewLine
        VersionString = VersionString & "Version 4.01" & Environment.NewLine & Environment.NewLine

        ' The controller version is printed only when it is above 0; zero or below shows it as
        ' unknown.
        If ObrivoVersion > 0 Then
            VersionString = VersionString & "Controller-Version:" & Str(ObrivoVersion) & Environment.NewLine & Environment.NewLine
        Else
            VersionString = VersionString & "Controller-Version: unbekannt" & Environment.NewLine & Environment.NewLine
        End If

        VersionString = VersionString & Chr(169) & " 2016  Beispielfirma GmbH" & Environment.NewLine & Environment.NewLine
        VersionString = VersionString & "Musterstraße 1" & Environment.NewLine
        VersionString = VersionString & "D-00000 Musterstadt" & Environment.NewLine
        VersionString = VersionString & "Germany" & Environment.NewLine & Environment.NewLine
        VersionString = VersionString & "Hardwareentwicklung: Max Mustermann" & Environment.NewLine
        VersionString = VersionString & "Programmierung: Erika Musterfrau" & Environment.NewLine
        VersionString = VersionString & "Konzept und didakt. Beratung: Hans Beispiel"
        MsgBox(VersionString, MsgBoxStyle.Information, "obrivo Version")
    End Sub

    Public Sub mnuOptionColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionColor.Click
        'Farbdialog aufmachen
        If Not frmFarbe.Visible Then
            frmFarbe.Show(Me)
        End If
    End Sub

    Public Sub mnuOptionEditor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionEditor.Click
        'Parameter Editorkonfiguration
        If Not frmEditParam.Visible Then
            frmEditParam.Show(Me)
        End If
    End Sub

    Public Sub mnuOptionOnlineMode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionOnlineMode.Click
        'menu für den Offline-Modus geöffnet
        If Not frmTest.Visible Then
            frmTest.Show(Me)
        End If
    End Sub

    Public Sub mnuOptionPort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptionPort.Click
        'Parameter menu für die Schnittstelle geöffnet
        If Not frmParameter.Visible Then
            frmParameter.Show(Me)
        End If
    End Sub

    Private Sub mnuProgHelp_Click()
        'Programmierhilfe auch öffnen
        Call ProgrammierFenster(2)
    End Sub

    ''' <summary>
    ''' Runs the active editor's program: every editor is marked for recompilation, old error
    ''' colouring is removed, outputs are reset, and Run compiles and executes. Afterwards the
    ''' status, the outputs, the menus and the save flag are put back.
    ''' </summary>
    Public Sub mnuRunExecute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRunExecute.Click
        'Programm laden und speichern
        Dim Index As Short
        Dim tmpSaveFlag As Boolean

        'Sicherheitsabfrage um zu vermeiden, daß mehrfach das Compilieren zu Nachteiligen Ausschlägen führt (durch falschen Fehlercode)
        If ChildEditInfo(ActiveChildWindow).SaveFlag Then
            tmpSaveFlag = True
        Else
            tmpSaveFlag = False
        End If

        ' Setting the flag on every window, the active one included, makes Run compile here
        ' instead of reusing an earlier Code instance.
        For Index = 1 To LastActiveChildWindow

            ChildEditInfo(Index).CompileFlag = True 'flag setzen, damit Programm neu kompiliert wird
        Next Index

        ActiveMdiChild.WindowState = System.Windows.Forms.FormWindowState.Maximized

        ' The first argument is False for a real run and True for a syntax check; the second is
        ' False before the run and True after it.
        SetRunMode(False, False)

        ' Setting the whole text to black Courier New 10 removes error highlighting left by an
        ' earlier compile, and the caret then moves to the end.
        If ChildEditInfo(ActiveChildWindow).CompileFlag = True Then 'compilieren nötig ?
            'Fehlertext auf Bildschirm löschen
            With CType(ActiveMdiChild.ActiveControl, RichTextBox)
                .SelectAll()
                .SelectionFont = New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
                .SelectionColor = Color.Black
                .Select(Len(.Text), 0)
            End With

        End If
        ObrivoRuecksetzen()

        ' CompileFlag is passed ByRef, so Run's result of 0 or -1 is written back to the active
        ' window's flag.
        Run(False, ChildEditInfo(ActiveChildWindow).CompileFlag) ' Neue Anwendungs anfang

        PrintStatus(ObrivoAus)
        ObrivoRuecksetzen()
        SetRunMode(False, True)

        'Menüeinträge auf Startniveau setzen
        ChildEditInfo(ActiveChildWindow).SaveFlag = tmpSaveFlag

        SetFileSaveFlag(ActiveChildWindow, tmpSaveFlag)
    End Sub

    ''' <summary>
    ''' Sets Cancel on the current Code instance, the same flag ESC sets. Stop_Run below does the
    ''' same for other callers and does nothing while no Code instance exists.
    ''' </summary>
    Public Sub mnuRunStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRunStop.Click
        ' einen gerade laufenen Q-Compiler anhalten

        m_code.Cancel = True

    End Sub
    Public Sub Stop_Run()
        If Not IsNothing(m_code) Then
            m_code.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Same preparation as mnuRunExecute, but Run stops after compiling: nothing is executed and
    ''' the outputs are not reset, and the error colouring is cleared with DeselectAll.
    ''' </summary>
    Public Sub mnuRunSyntaxCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRunSyntaxCheck.Click
        'nur Programmsyntax überprüfen
        Dim Index As Short
        Dim tmpSaveFlag As Boolean
        'Sicherheitsabfrage um zu vermeiden, daß mehrfach das Compilieren zu Nachteiligen Ausschlägen führt (durch falschen Fehlercode)

        If ChildEditInfo(ActiveChildWindow).SaveFlag Then
            tmpSaveFlag = True
        Else
            tmpSaveFlag = False
        End If

        For Index = 1 To LastActiveChildWindow
            ChildEditInfo(Index).CompileFlag = True 'flag setzen, damit Programm neu kompiliert wird
        Next Index

        ActiveMdiChild.WindowState = System.Windows.Forms.FormWindowState.Maximized

        SetRunMode(True, False)

        'Fehlertext auf Bildschirm löschen
        With CType(ActiveMdiChild.ActiveControl, RichTextBox)
            .SelectAll()
            .SelectionFont = New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            .SelectionColor = Color.Black
            .DeselectAll()
        End With

        Run(True, ChildEditInfo(ActiveChildWindow).CompileFlag)

        PrintStatus(ObrivoAus)
        SetRunMode(True, True)
        'Menüeinträge auf Startniveau setzen
        ChildEditInfo(ActiveChildWindow).SaveFlag = tmpSaveFlag

        SetFileSaveFlag(ActiveChildWindow, tmpSaveFlag)

    End Sub

    ''' <summary>
    ''' frmUmrechnung serves editing, removing and importing tables. Each handler sets its own mode
    ''' flag and rewrites the dialog's captions, tooltips, button visibility and Command3 position
    ''' before showing it modally.
    ''' </summary>
    Public Sub mnuTabelleEditieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTabelleEditieren.Click
        EditModus = True
        On Error Resume Next
        frmUmrechnung.Combo1.Items.Clear() 'zur sicherheit die Box erst leeren
        frmUmrechnung.Command4.Visible = False ' zur sicherheit vorsichtshalber ausblenden !
        Dim Length As Integer
        ' Under On Error Resume Next, error number 9 from UBound is taken to mean that no table is
        ' loaded yet; the combo box is then filled with an empty name instead of the first
        ' table's.
        Length = UBound(AInLoadedTables)
        If Err.Number <> 9 Then
            'Nachsehen ob überhaupt schon Tabellen geladen wurden
            FillComboBoxWithTableNames(AInLoadedTables(0).TabellenName)
        Else
            FillComboBoxWithTableNames("")

        End If
        frmUmrechnung.Text = "Tabelle bearbeiten"
        frmUmrechnung.Frame1.Text = "Auswahl :"
        frmUmrechnung.ToolTip1.SetToolTip(frmUmrechnung.Combo1, "Auswahlbox für bereits geladene Tabellen")
        frmUmrechnung.Frame1.Text = "Auswahl :"
        frmUmrechnung.Command1.Text = "Bearbeiten"
        frmUmrechnung.Command1.Visible = True
        frmUmrechnung.Command2.Visible = True
        frmUmrechnung.Command3.Text = "Abbrechen"
        frmUmrechnung.Command3.Left = 144
        frmUmrechnung.ToolTip1.SetToolTip(frmUmrechnung.Command1, "ausgewählte Tabelle bearbeiten")
        frmUmrechnung.ToolTip1.SetToolTip(frmUmrechnung.Command3, "Abbruch Tabelle editieren")
        ' über aktuelles Formular anzeigen
        frmUmrechnung.ShowDialog()

    End Sub

    Public Sub mnuTabelleEntfernen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTabelleEntfernen.Click
        EntfernModus = True
        On Error Resume Next
        frmUmrechnung.Combo1.Items.Clear() 'zur sicherheit die Box erst leeren
        Dim Length As Integer
        Length = UBound(AInLoadedTables)
        'Nachsehen ob überhaupt schon Tabellen geladen wurden
        If Err.Number <> 9 Then
            FillComboBoxWithTableNames(AInLoadedTables(0).TabellenName)
        Else
            MsgBox("Es wurde noch keine Tabelle angelegt/importiert!", MsgBoxStyle.Critical, "obrivo - Fehler")
            EntfernModus = False
            Exit Sub
        End If

        frmUmrechnung.Text = "Tabelle entfernen"
        frmUmrechnung.Command1.Text = "Entfernen"
        frmUmrechnung.Command1.Visible = True
        frmUmrechnung.Command3.Text = "Abbrechen"
        frmUmrechnung.Command3.Left = 144
        frmUmrechnung.ToolTip1.SetToolTip(frmUmrechnung.Command1, "gewählte Tabelle entfernen (die zugehörige Datei bleibt bestehen)")
        frmUmrechnung.Command1.Text = "Entfernen"
        frmUmrechnung.ToolTip1.SetToolTip(frmUmrechnung.Command1, "gewählte Tabelle entfernen (die zugehörige Datei bleibt bestehen)")
        frmUmrechnung.ToolTip1.SetToolTip(frmUmrechnung.Command3, "Abbruch Tabelle entfernen")
        frmUmrechnung.Frame1.Text = "Auswahl :"
        frmUmrechnung.Command2.Visible = False ' abschalten der Durchsuche Taste
        frmUmrechnung.Command4.Visible = False

        ' über aktuelles Formular anzeigen
        frmUmrechnung.ShowDialog()

    End Sub


    Public Sub mnuTabelleImportieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTabelleImportieren.Click

        ' The import dialog shows the loaded tables for viewing only: Command1 is hidden, Command2
        ' is shown and Command3 becomes OK at left 83.
        ImportModus = True
        On Error Resume Next
        frmUmrechnung.Combo1.Items.Clear() 'zur sicherheit die Box erst leeren

        Dim Length As Integer
        Length = UBound(AInLoadedTables)
        'Nachsehen ob überhaupt schon Tabellen geladen wurden

        If Err.Number <> 9 Then
            FillComboBoxWithTableNames(AInLoadedTables(0).TabellenName)
        Else
            FillComboBoxWithTableNames("")
        End If
        frmUmrechnung.Text = "Tabelle neu anlegen oder aus Datei laden"
        frmUmrechnung.Command3.Text = "OK"
        frmUmrechnung.ToolTip1.SetToolTip(frmUmrechnung.Command3, "Ende Tabellen laden")
        frmUmrechnung.Command3.Left = (78 + 5)
        frmUmrechnung.Command2.Visible = True ' freigeben des durchsuchen Tasters!
        frmUmrechnung.ToolTip1.SetToolTip(frmUmrechnung.Combo1, "Box zum Anschauen der bereits geladenen Tabellen")
        frmUmrechnung.Frame1.Text = "Geladene Tabellen :"
        frmUmrechnung.Command1.Visible = False ' abschalten der Button für die gerade geladene Tabelle
        ' über aktuelles Formular anzeigen
        frmUmrechnung.ShowDialog()
        ' Die Daten werden bei Klick auf Speichern, Sichern oder Entfernen gespeichert und geladen

    End Sub

    Public Sub mnuWinCascade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWinCascade.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub


    Public Sub mnuWinProgHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWinProgHelp.Click
        ' The checkmark toggles the programming help window: 3 is passed to ProgrammierFenster
        ' when it was checked and 2 when not, and the file loaders pass 2 whenever it is checked.
        If mnuWinProgHelp.Checked Then
            Call ProgrammierFenster(3)
            mnuWinProgHelp.Checked = False
        Else
            Call ProgrammierFenster(2)
            mnuWinProgHelp.Checked = True
        End If
        'Programmierhilfe ab- und anwählen
    End Sub

    Public Sub mnuWinTileHor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWinTileHor.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Public Sub mnuWinTileVer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWinTileVer.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    ''' <summary>
    ''' Hit-tests a click on the interface panel by the bands below YOffsetPic2 to YOffsetPic6:
    ''' digital outputs, analog outputs, digital inputs, analog inputs, a band that does nothing,
    ''' and stepper-motor data below that.
    ''' </summary>
    Private Sub picInterface_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picInterface.MouseDown
        Dim PinRow As Short
        Dim x As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y


        Dim Index As Short
        Dim Xdiff As Single
        Dim Ydiff As Single
        Dim Distance As Integer
        Index = -1
        'überprüfen ob Klick im Ausgangfeld war
        If Y < YOffsetPic2 Then
            ' Eight rows of two pins. A row's high pin is centred at StartX and StartY + row *
            ' AbstY, and its low pin is offset by +DistX and +DistY; a click counts when its
            ' rounded distance to a centre is at most Radius1. Index is row * 2 for high and row *
            ' 2 + 1 for low, so 0 to 15.
            For PinRow = 0 To 7
                Xdiff = StartX - x ' Ausgang High Po
                Ydiff = (StartY + ((PinRow * AbstY))) - Y
                Distance = CInt(System.Math.Sqrt((Xdiff * Xdiff) + (Ydiff * Ydiff)))
                If Distance <= Radius1 Then 'Klick in Ausgang Highpol
                    Index = PinRow * 2
                    Exit For
                Else
                    Xdiff = Xdiff + DistX '+16 da Breite Pin + Breite Lücke
                    Ydiff = Ydiff + DistY ' Für Low Pot
                    Distance = CInt(System.Math.Sqrt((Xdiff * Xdiff) + (Ydiff * Ydiff)))
                    If Distance <= Radius1 Then 'Klick in Ausgang Lowpol
                        Index = 1 + (PinRow * 2)
                        Exit For
                    End If
                End If
            Next PinRow
            ' A click in this band that misses every pin opens the digital output window. A pin
            ' click is ignored while the programming window bit is set in OpenWindows.
            If Index = -1 Then 'Wenn kein Pin angeklickt, dann Fenster Digitalausgang zeigen ...
                If Not frmDigiOut.Visible Then
                    frmDigiOut.Show(Me)
                End If
            ElseIf (OpenWindows And ProParam.ProgrammierFenster) <> 0 Then
                Exit Sub
            Else
                ' The command sent is the TOR command name, the pin number and the new state. Pins
                ' are numbered from 1 and Str adds a leading space, so Index 7 sends " 8", with ",
                ' 1" when PinDA is False and ", 0" when it is True; frmDigiOut is disabled while
                ' the command is sent.
                If Not PinDA(Index) Then
                    'ausgang toggeln
                    frmDigiOut.Enabled = False
                    ObrivoCommunication.DirektInterpreter(Befehle(TOR).name & Str(Index + 1) & ", 1") 'Negation der Pinfarbe (aber erst nach dem Ausführen !)
                    frmDigiOut.Enabled = True
                Else
                    'ausgang toggeln
                    frmDigiOut.Enabled = False
                    ObrivoCommunication.DirektInterpreter(Befehle(TOR).name & Str(Index + 1) & ", 0") 'Negation der Pinfarbe (aber erst nach dem Ausführen !)
                    frmDigiOut.Enabled = True
                End If
            End If
        ElseIf Y < YOffsetPic3 Then
            If Not frmAnaOut.Visible Then
                frmAnaOut.Show(Me)
            End If
            '***************************************************************************************
            '*************** Klick für neue Befehle (Eigabe in Echtzeit) ***************************
        ElseIf Y < YOffsetPic4 Then
            If Not frmDigiIn.Visible Then
                frmDigiIn.Show(Me)
            End If
        ElseIf Y < YOffsetPic5 Then
            If Not frmAnaIn.Visible Then
                frmAnaIn.Show(Me)
            End If
        ElseIf Y < YOffsetPic6 Then
            Exit Sub
        Else
            ' allgemeine Daten des Bewegungsablaufs
            If Not frmSMot.Visible Then
                frmSMot.Show(Me)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Names in ToolTip1 the dialog that a click opens in the panel zone under the mouse, by the
    ''' same zones as picInterface_MouseDown.
    ''' </summary>
    Private Sub picInterface_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim Hinweis As String = ""
        If eventArgs.Y < YOffsetPic2 Then
            Hinweis = "Digitale Ausgänge"
        ElseIf eventArgs.Y < YOffsetPic3 Then
            Hinweis = "Analoge Ausgänge"
        ElseIf eventArgs.Y < YOffsetPic4 Then
            Hinweis = "Digitale Eingänge"
        ElseIf eventArgs.Y < YOffsetPic5 Then
            Hinweis = "Analoge Eingänge"
        ElseIf eventArgs.Y >= YOffsetPic6 Then
            Hinweis = "Schrittmotoren"
        End If
        ' The tooltip is set only when the text changes, not on every mouse move; the band between
        ' YOffsetPic5 and YOffsetPic6 gets an empty hint.
        If ToolTip1.GetToolTip(picInterface) <> Hinweis Then ToolTip1.SetToolTip(picInterface, Hinweis)
    End Sub
    Private Sub document_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles docToPrint.PrintPage
        Dim charsFitted As Integer = 0
        Dim linesFilled As Integer = 0
        Dim myFont As New Font("Courier New", 10, System.Drawing.FontStyle.Regular)
        ' MeasureString uses the same font, margin size and format as the DrawString below and
        ' returns how many characters fit on this page; that count decides where the next page
        ' starts.
        e.Graphics.MeasureString(strToPrint, myFont, e.MarginBounds.Size, StringFormat.GenericTypographic, charsFitted, linesFilled)
        ' PageNumber grows once per printed page and is the number shown in the footer.
        PageNumber = PageNumber + 1

        ' The header holds the date, with day and month not zero-padded, and the active window's
        ' title at a fixed position.
        If (Header) Then e.Graphics.DrawString("Datum: " & Now.Date.Day & "." & Now.Date.Month & "." & Now.Date.Year & " Datei: " + Me.ActiveMdiChild.Text, New Font("Arial", 10), System.Drawing.Brushes.Gray, 95, 70)
        e.Graphics.DrawString(strToPrint, myFont, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)

        ' only if Footer then begin
        If (Footer) Then
            ' The footer rectangle reaches 62 units below the margin area. With far line alignment
            ' the author and the page number sit at its bottom, under the text block.
            Dim marginBoundsToPrintFooter As New Rectangle(e.MarginBounds.X, e.MarginBounds.Y, e.MarginBounds.Width, e.MarginBounds.Height + 62)
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Far
            e.Graphics.DrawString("Author: " & Author, New Font("Arial", 10), System.Drawing.Brushes.Gray, marginBoundsToPrintFooter, sf)
            sf.Alignment = StringAlignment.Center
            e.Graphics.DrawString("Seite: " & CStr(PageNumber), New Font("Arial", 10), System.Drawing.Brushes.Gray, marginBoundsToPrintFooter, sf)
            e.Graphics.DrawRectangle(Pens.White, marginBoundsToPrintFooter)
        End If
        ' The characters that fitted are cut off the front. For 5000 characters with 3200 fitting,
        ' the next page starts with the remaining 1800, and printing stops once nothing remains.
        strToPrint = strToPrint.Substring(charsFitted)
        e.HasMorePages = strToPrint.Length > 0
    End Sub

    Private Sub picInterface_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picInterface.Paint
        ' Each repaint draws in the order clear, labels, circuit, pins, so nothing drawn later is
        ' wiped by the clear.
        PictureLoeschen()
        TextZeichnen()
        Schaltung()
        PinsZeichnen(&HFFFF)
    End Sub

    Private Sub mdiObrivoMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' ESC is handled from the form's own KeyDown under the same conditions as
        ' TastaturKommando, but the key is not stored.
        Dim KeyCode As Short = e.KeyCode
        If KeyCode = ESC Then
            If ProgramIsRunning Then
                If mnuRun.Enabled Then
                    If mnuRunStop.Enabled Then
                        m_code.Cancel = True
                        PrintStatus("Programmlauf unterbrochen ")
                        ObrivoStop = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub mnuInfoHelp_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInfoHelp.Click
        Help.ShowHelp(Me, System.IO.Path.Combine(Application.StartupPath, "OBRIVO.chm"), HelpNavigator.Topic, "OBRIVO_Inhalt.htm")
    End Sub

    Public Sub FillRecentFiles()
        'den inhalt des Arrays RecentFiles (welches im Aufrufmenu des Programms angezeigt wird) wird hier festgelegt

        Dim i As Short
        ' Relabels the recent-files items by index from RecentFiles; each index needs a menu item,
        ' as created in Load.
        For i = 0 To RecentFiles.Length - 1
            mnuRecFiles.DropDownItems(i).Text = RecentFiles(i)
        Next
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Try
            'Comport Changes
            If m.Msg = 537 Then ObrivoCommunication.OnDeviceChange(m)

            MyBase.WndProc(m)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub IniOrdnerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniOrdnerToolStripMenuItem.Click
        ' If the ini-folder dialog changes IniPath, the port is closed in online mode and the
        ' start-up sequence of Load is repeated with the new settings: ini file, colours, a new
        ' communication object, port, controller initialisation with offline fallback and output
        ' reset. Recent files are relabelled rather than added, so the handlers attached in Load
        ' stay in place.
        Dim ExOrdner As String = IniPath
        IniOrdner.ShowDialog()
        If Not IniPath.Equals(ExOrdner) Then
            If OnlineModus = ModeType.ONLINEMODUS Then ObrivoCommunication.CloseObrivoCom()
            LoadIniFile()

            'einstellen der Hintergrundfarbe der Ausgabebox
            picInterface.BackColor = HintergrundFarbe
            picInterface.ForeColor = ZeichenFarbe

            'Kommunikationsinstanz erzeugen
            ObrivoCommunication = KommunikationsFactory.GenerateComClass(InitObrivoComPort)
            ObrivoCommunication.InitBefNames()
            'Variablen der Ablaufkontrolle ruecksetzen
            ActionAllowed = False
            ObrivoBusy = False
            PrintStatus(ObrivoAus)

            Buchstaben = 0

            ChangeFlag = False

            'initialize com Port

            If OnlineModus = ModeType.ONLINEMODUS Then
                ObrivoCommunication.OpenObrivoCom()
                DOUTLow = 0
                DOUTHigh = 0
            Else
                ComPortOK = True
                DOUTLow = 0
                DOUTHigh = 0
            End If
            ObrivoCommunication.CalcKosyRampSteps()

            If Not ObrivoCommunication.InitObrivo2() Then
                ObrivoCommunication.ShowError(15)
                OnlineModus = ModeType.OFFLINEMODUS
                ComPortOK = True
            End If
            ObrivoRuecksetzen()

            frmDigiOut.Close()
            frmAnaOut.Close()
            FillRecentFiles()
        End If
    End Sub

    Private Sub SeiteEinrichtenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeiteEinrichtenToolStripMenuItem.Click
        If Not frmPageSettings.Visible Then
            frmPageSettings.Show(Me)
        End If
    End Sub

    Private Sub mdiObrivoMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        ' Only file drops are accepted, shown with the copy cursor.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub mdiObrivoMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim Cancel As Short
        ' Each dropped file is opened like a file from the command line. DropEvent lets other code
        ' route a drop through this same handler.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim FilePaths() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            Dim strLoadFile As String
            Dim RecentFilePath As String
            Dim RecentFileName As String
            For Each strLoadFile In FilePaths
                RecentFilePath = strLoadFile
                RecentFileName = System.IO.Path.GetFileName(RecentFilePath)
                LoadFile(RecentFilePath, RecentFileName, Cancel)
                If mnuWinProgHelp.Checked Then Call ProgrammierFenster(2)
                ChangeRecentFiles(RecentFilePath)
            Next
        End If
    End Sub

    Public Sub DropEvent(e As DragEventArgs)
        mdiObrivoMain_DragDrop(Me, e)
    End Sub


    Private Sub mnuWebsite_Click(sender As Object, e As EventArgs) Handles mnuWebsite.Click
        ' Opens the product website through the shell in the default browser.
        Process.Start("http://www.product-site.example")
    End Sub

    Private Sub KurzeinleitungToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KurzeinleitungToolStripMenuItem.Click
        Try
            ' The guide is opened by file name through the shell, relative to the current working
            ' directory; a failure shows a message instead of an exception.
            Process.Start("Kurzanleitung_OBRIVO3a.pdf")
        Catch ex As Exception
            MsgBox("Die Kurzanleitung konnte nicht geöffnet werden!", MsgBoxStyle.Exclamation, "Fehler")
        End Try
        
    End Sub
End Class
