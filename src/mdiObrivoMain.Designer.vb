<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiObrivoMain
#Region "Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
		AddHandler picInterface.MouseMove, AddressOf picInterface_MouseMove
	End Sub
	'Die Form überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Wird vom Windows-Formular-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip

    Public WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDelim0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDelim1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileEnd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditUndo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDelim0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDelim1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditMarkAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRunSyntaxCheck As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRunDelim0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRunExecute As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRunDelim1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRunStop As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRun As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptionPort As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptionEditor As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptionColor As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptionOnlineMode As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTabelleImportieren As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTabelleEditieren As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTabelleEntfernen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUmrechnungstabelle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOption As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWinTileVer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWinTileHor As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWinCascade As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFensterDelim0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuWinProgHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWindows As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInfoHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInfoDelim0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuInfoVersion As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public CommonDialog1Print As System.Windows.Forms.PrintDialog
    Public WithEvents docToPrint As System.Drawing.Printing.PrintDocument
    Public StatusPanels(2) As System.Windows.Forms.StatusBarPanel

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiObrivoMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDelim0 = New System.Windows.Forms.ToolStripSeparator()
        Me.SeiteEinrichtenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDelim1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRecFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDelim0 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDelim1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditMarkAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunSyntaxCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunDelim0 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRunExecute = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunDelim1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRunStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionPort = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionOnlineMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUmrechnungstabelle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabelleImportieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabelleEditieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabelleEntfernen = New System.Windows.Forms.ToolStripMenuItem()
        Me.IniOrdnerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWinTileVer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWinTileHor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWinCascade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFensterDelim0 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWinProgHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfoHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfoDelim0 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInfoVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.CommonDialog1Print = New System.Windows.Forms.PrintDialog()
        Me.docToPrint = New System.Drawing.Printing.PrintDocument()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LineLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ColumnLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.picInterface = New System.Windows.Forms.Panel()
        Me.KurzeinleitungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuRun, Me.mnuOption, Me.mnuWindows, Me.mnuInfo})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.MdiWindowListItem = Me.mnuWindows
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(725, 24)
        Me.MainMenu1.TabIndex = 3
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileDelim0, Me.SeiteEinrichtenToolStripMenuItem, Me.mnuFilePrint, Me.mnuFileDelim1, Me.mnuRecFiles, Me.ToolStripSeparator1, Me.mnuFileEnd})
        Me.mnuFile.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(46, 20)
        Me.mnuFile.Text = "&Datei"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.Size = New System.Drawing.Size(166, 22)
        Me.mnuFileNew.Text = "&Neu"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Size = New System.Drawing.Size(166, 22)
        Me.mnuFileOpen.Text = "Ö&ffnen..."
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Enabled = False
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.Size = New System.Drawing.Size(166, 22)
        Me.mnuFileSave.Text = "&Speichern"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Enabled = False
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(166, 22)
        Me.mnuFileSaveAs.Text = "Speichern &unter..."
        '
        'mnuFileDelim0
        '
        Me.mnuFileDelim0.Name = "mnuFileDelim0"
        Me.mnuFileDelim0.Size = New System.Drawing.Size(163, 6)
        '
        'SeiteEinrichtenToolStripMenuItem
        '
        Me.SeiteEinrichtenToolStripMenuItem.Name = "SeiteEinrichtenToolStripMenuItem"
        Me.SeiteEinrichtenToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SeiteEinrichtenToolStripMenuItem.Text = "Seite einrichten"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Enabled = False
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(166, 22)
        Me.mnuFilePrint.Text = "&Drucken"
        '
        'mnuFileDelim1
        '
        Me.mnuFileDelim1.Name = "mnuFileDelim1"
        Me.mnuFileDelim1.Size = New System.Drawing.Size(163, 6)
        '
        'mnuRecFiles
        '
        Me.mnuRecFiles.Name = "mnuRecFiles"
        Me.mnuRecFiles.Size = New System.Drawing.Size(166, 22)
        Me.mnuRecFiles.Text = "Letzte Datei(en)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(163, 6)
        '
        'mnuFileEnd
        '
        Me.mnuFileEnd.Name = "mnuFileEnd"
        Me.mnuFileEnd.Size = New System.Drawing.Size(166, 22)
        Me.mnuFileEnd.Text = "&Beenden"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.mnuEditDelim0, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditDelete, Me.mnuEditDelim1, Me.mnuEditMarkAll})
        Me.mnuEdit.Enabled = False
        Me.mnuEdit.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(75, 20)
        Me.mnuEdit.Text = "&Bearbeiten"
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Name = "mnuEditUndo"
        Me.mnuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuEditUndo.Size = New System.Drawing.Size(199, 22)
        Me.mnuEditUndo.Text = "&Rückgängig"
        '
        'mnuEditDelim0
        '
        Me.mnuEditDelim0.Name = "mnuEditDelim0"
        Me.mnuEditDelim0.Size = New System.Drawing.Size(196, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEditCut.Size = New System.Drawing.Size(199, 22)
        Me.mnuEditCut.Text = "&Ausschneiden"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(199, 22)
        Me.mnuEditCopy.Text = "&Kopieren"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(199, 22)
        Me.mnuEditPaste.Text = "&Einfügen"
        '
        'mnuEditDelete
        '
        Me.mnuEditDelete.Name = "mnuEditDelete"
        Me.mnuEditDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuEditDelete.Size = New System.Drawing.Size(199, 22)
        Me.mnuEditDelete.Text = "&Löschen"
        '
        'mnuEditDelim1
        '
        Me.mnuEditDelim1.Name = "mnuEditDelim1"
        Me.mnuEditDelim1.Size = New System.Drawing.Size(196, 6)
        '
        'mnuEditMarkAll
        '
        Me.mnuEditMarkAll.Name = "mnuEditMarkAll"
        Me.mnuEditMarkAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditMarkAll.Size = New System.Drawing.Size(199, 22)
        Me.mnuEditMarkAll.Text = "Alles &markieren"
        '
        'mnuRun
        '
        Me.mnuRun.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRunSyntaxCheck, Me.mnuRunDelim0, Me.mnuRunExecute, Me.mnuRunDelim1, Me.mnuRunStop})
        Me.mnuRun.Enabled = False
        Me.mnuRun.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuRun.Name = "mnuRun"
        Me.mnuRun.Size = New System.Drawing.Size(74, 20)
        Me.mnuRun.Text = "&Ausführen"
        '
        'mnuRunSyntaxCheck
        '
        Me.mnuRunSyntaxCheck.Name = "mnuRunSyntaxCheck"
        Me.mnuRunSyntaxCheck.Size = New System.Drawing.Size(169, 22)
        Me.mnuRunSyntaxCheck.Text = "&Programm prüfen"
        '
        'mnuRunDelim0
        '
        Me.mnuRunDelim0.Name = "mnuRunDelim0"
        Me.mnuRunDelim0.Size = New System.Drawing.Size(166, 6)
        '
        'mnuRunExecute
        '
        Me.mnuRunExecute.Name = "mnuRunExecute"
        Me.mnuRunExecute.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuRunExecute.Size = New System.Drawing.Size(169, 22)
        Me.mnuRunExecute.Text = "&Start"
        '
        'mnuRunDelim1
        '
        Me.mnuRunDelim1.Name = "mnuRunDelim1"
        Me.mnuRunDelim1.Size = New System.Drawing.Size(166, 6)
        '
        'mnuRunStop
        '
        Me.mnuRunStop.Enabled = False
        Me.mnuRunStop.Name = "mnuRunStop"
        Me.mnuRunStop.Size = New System.Drawing.Size(169, 22)
        Me.mnuRunStop.Text = "S&top   ESC"
        '
        'mnuOption
        '
        Me.mnuOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionPort, Me.mnuOptionEditor, Me.mnuOptionColor, Me.mnuOptionOnlineMode, Me.mnuUmrechnungstabelle, Me.IniOrdnerToolStripMenuItem})
        Me.mnuOption.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuOption.Name = "mnuOption"
        Me.mnuOption.Size = New System.Drawing.Size(73, 20)
        Me.mnuOption.Text = "&Parameter"
        '
        'mnuOptionPort
        '
        Me.mnuOptionPort.Name = "mnuOptionPort"
        Me.mnuOptionPort.Size = New System.Drawing.Size(225, 22)
        Me.mnuOptionPort.Text = "&Schnittstelle..."
        '
        'mnuOptionEditor
        '
        Me.mnuOptionEditor.Name = "mnuOptionEditor"
        Me.mnuOptionEditor.Size = New System.Drawing.Size(225, 22)
        Me.mnuOptionEditor.Text = "&Editor..."
        '
        'mnuOptionColor
        '
        Me.mnuOptionColor.Name = "mnuOptionColor"
        Me.mnuOptionColor.Size = New System.Drawing.Size(225, 22)
        Me.mnuOptionColor.Text = "&Farben..."
        '
        'mnuOptionOnlineMode
        '
        Me.mnuOptionOnlineMode.Name = "mnuOptionOnlineMode"
        Me.mnuOptionOnlineMode.Size = New System.Drawing.Size(225, 22)
        Me.mnuOptionOnlineMode.Text = "&Test..."
        '
        'mnuUmrechnungstabelle
        '
        Me.mnuUmrechnungstabelle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTabelleImportieren, Me.mnuTabelleEditieren, Me.mnuTabelleEntfernen})
        Me.mnuUmrechnungstabelle.Name = "mnuUmrechnungstabelle"
        Me.mnuUmrechnungstabelle.Size = New System.Drawing.Size(225, 22)
        Me.mnuUmrechnungstabelle.Text = "Umrechnungstabelle für AIN"
        '
        'mnuTabelleImportieren
        '
        Me.mnuTabelleImportieren.Name = "mnuTabelleImportieren"
        Me.mnuTabelleImportieren.Size = New System.Drawing.Size(231, 22)
        Me.mnuTabelleImportieren.Text = "Anlegen/Importieren/Laden..."
        '
        'mnuTabelleEditieren
        '
        Me.mnuTabelleEditieren.Name = "mnuTabelleEditieren"
        Me.mnuTabelleEditieren.Size = New System.Drawing.Size(231, 22)
        Me.mnuTabelleEditieren.Text = "Bearbeiten..."
        '
        'mnuTabelleEntfernen
        '
        Me.mnuTabelleEntfernen.Name = "mnuTabelleEntfernen"
        Me.mnuTabelleEntfernen.Size = New System.Drawing.Size(231, 22)
        Me.mnuTabelleEntfernen.Text = "Entfernen..."
        '
        'IniOrdnerToolStripMenuItem
        '
        Me.IniOrdnerToolStripMenuItem.Name = "IniOrdnerToolStripMenuItem"
        Me.IniOrdnerToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.IniOrdnerToolStripMenuItem.Text = "Ordner für Einstellungen"
        '
        'mnuWindows
        '
        Me.mnuWindows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWinTileVer, Me.mnuWinTileHor, Me.mnuWinCascade, Me.mnuFensterDelim0, Me.mnuWinProgHelp})
        Me.mnuWindows.Enabled = False
        Me.mnuWindows.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuWindows.Name = "mnuWindows"
        Me.mnuWindows.Size = New System.Drawing.Size(57, 20)
        Me.mnuWindows.Text = "&Fenster"
        '
        'mnuWinTileVer
        '
        Me.mnuWinTileVer.Enabled = False
        Me.mnuWinTileVer.Name = "mnuWinTileVer"
        Me.mnuWinTileVer.Size = New System.Drawing.Size(167, 22)
        Me.mnuWinTileVer.Text = "&Nebeneinander"
        '
        'mnuWinTileHor
        '
        Me.mnuWinTileHor.Enabled = False
        Me.mnuWinTileHor.Name = "mnuWinTileHor"
        Me.mnuWinTileHor.Size = New System.Drawing.Size(167, 22)
        Me.mnuWinTileHor.Text = "&Untereinander"
        '
        'mnuWinCascade
        '
        Me.mnuWinCascade.Enabled = False
        Me.mnuWinCascade.Name = "mnuWinCascade"
        Me.mnuWinCascade.Size = New System.Drawing.Size(167, 22)
        Me.mnuWinCascade.Text = "Ü&berlappend"
        '
        'mnuFensterDelim0
        '
        Me.mnuFensterDelim0.Name = "mnuFensterDelim0"
        Me.mnuFensterDelim0.Size = New System.Drawing.Size(164, 6)
        '
        'mnuWinProgHelp
        '
        Me.mnuWinProgHelp.Checked = True
        Me.mnuWinProgHelp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuWinProgHelp.Name = "mnuWinProgHelp"
        Me.mnuWinProgHelp.Size = New System.Drawing.Size(167, 22)
        Me.mnuWinProgHelp.Text = "&Programmierhilfe"
        '
        'mnuInfo
        '
        Me.mnuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInfoHelp, Me.mnuInfoDelim0, Me.mnuInfoVersion, Me.mnuWebsite, Me.KurzeinleitungToolStripMenuItem})
        Me.mnuInfo.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(44, 20)
        Me.mnuInfo.Text = "&Hilfe"
        '
        'mnuInfoHelp
        '
        Me.mnuInfoHelp.Name = "mnuInfoHelp"
        Me.mnuInfoHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuInfoHelp.Size = New System.Drawing.Size(152, 22)
        Me.mnuInfoHelp.Text = "&Hilfe"
        '
        'mnuInfoDelim0
        '
        Me.mnuInfoDelim0.Name = "mnuInfoDelim0"
        Me.mnuInfoDelim0.Size = New System.Drawing.Size(149, 6)
        '
        'mnuInfoVersion
        '
        Me.mnuInfoVersion.Name = "mnuInfoVersion"
        Me.mnuInfoVersion.Size = New System.Drawing.Size(152, 22)
        Me.mnuInfoVersion.Text = "&Version"
        '
        'mnuWebsite
        '
        Me.mnuWebsite.Name = "mnuWebsite"
        Me.mnuWebsite.Size = New System.Drawing.Size(152, 22)
        Me.mnuWebsite.Text = "&Website"
        '
        'StatusBar
        '
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.LineLabel, Me.ColumnLabel})
        Me.StatusBar.Location = New System.Drawing.Point(0, 502)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(725, 24)
        Me.StatusBar.TabIndex = 5
        Me.StatusBar.Text = "StatusBar"
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.SystemColors.Window
        Me.StatusLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.StatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(570, 19)
        Me.StatusLabel.Spring = True
        Me.StatusLabel.Text = "StatusLabel"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LineLabel
        '
        Me.LineLabel.AutoSize = False
        Me.LineLabel.BackColor = System.Drawing.SystemColors.Window
        Me.LineLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LineLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.LineLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LineLabel.Name = "LineLabel"
        Me.LineLabel.Size = New System.Drawing.Size(70, 19)
        '
        'ColumnLabel
        '
        Me.ColumnLabel.AutoSize = False
        Me.ColumnLabel.BackColor = System.Drawing.SystemColors.Window
        Me.ColumnLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ColumnLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.ColumnLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ColumnLabel.Name = "ColumnLabel"
        Me.ColumnLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ColumnLabel.Size = New System.Drawing.Size(70, 19)
        '
        'picInterface
        '
        Me.picInterface.BackColor = System.Drawing.Color.Transparent
        Me.picInterface.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picInterface.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picInterface.Dock = System.Windows.Forms.DockStyle.Left
        Me.picInterface.Location = New System.Drawing.Point(0, 24)
        Me.picInterface.Name = "picInterface"
        Me.picInterface.Size = New System.Drawing.Size(145, 478)
        Me.picInterface.TabIndex = 7
        '
        'KurzeinleitungToolStripMenuItem
        '
        Me.KurzeinleitungToolStripMenuItem.Name = "KurzeinleitungToolStripMenuItem"
        Me.KurzeinleitungToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.KurzeinleitungToolStripMenuItem.Text = "Kurzanleitung"
        '
        'mdiObrivoMain
        '
        Me.AllowDrop = True
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(725, 526)
        Me.Controls.Add(Me.picInterface)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "mdiObrivoMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Obrivo"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LineLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColumnLabel As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents picInterface As System.Windows.Forms.Panel
    Friend WithEvents mnuRecFiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IniOrdnerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeiteEinrichtenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KurzeinleitungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
