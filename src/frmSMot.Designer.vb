<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSMot
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents Label2_0 As System.Windows.Forms.Label
	Public WithEvents Label2_1 As System.Windows.Forms.Label
	Public WithEvents Label1_0 As System.Windows.Forms.Label
	Public WithEvents txtHomeWertX As System.Windows.Forms.TextBox
	Public WithEvents txtHomeWertY As System.Windows.Forms.TextBox
	Public WithEvents Label1_1 As System.Windows.Forms.Label
	Public WithEvents txtIstSchritteX As System.Windows.Forms.TextBox
	Public WithEvents txtIstSchritteY As System.Windows.Forms.TextBox
	Public WithEvents Label1_2 As System.Windows.Forms.Label
	Public WithEvents txtNullPunktX As System.Windows.Forms.TextBox
	Public WithEvents txtNullPunktY As System.Windows.Forms.TextBox
	Public WithEvents Label1_3 As System.Windows.Forms.Label
	Public WithEvents txtAchsFaktorX As System.Windows.Forms.TextBox
	Public WithEvents txtAchsFaktorY As System.Windows.Forms.TextBox
	Public WithEvents Label3_0 As System.Windows.Forms.Label
	Public WithEvents txtRampeStart As System.Windows.Forms.TextBox
	Public WithEvents Label3_1 As System.Windows.Forms.Label
	Public WithEvents txtDrehRampeStart As System.Windows.Forms.TextBox
	Public WithEvents Label3_2 As System.Windows.Forms.Label
	Public WithEvents txtFGMax1Achs As System.Windows.Forms.TextBox
	Public WithEvents Label3_3 As System.Windows.Forms.Label
	Public WithEvents txtFGMax2Achs As System.Windows.Forms.TextBox
	Public WithEvents Label3_4 As System.Windows.Forms.Label
	Public WithEvents txtFKMax As System.Windows.Forms.TextBox
	Public WithEvents Label3_5 As System.Windows.Forms.Label
	Public WithEvents txtRampeNr As System.Windows.Forms.TextBox
	Public WithEvents Label3_6 As System.Windows.Forms.Label
	Public WithEvents txtDrehRampeNr As System.Windows.Forms.TextBox
	Public WithEvents Command1_0 As System.Windows.Forms.Button
	Public WithEvents Command1_1 As System.Windows.Forms.Button
	Public WithEvents Command1_2 As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label2_0 = New System.Windows.Forms.Label
		Me.Label2_1 = New System.Windows.Forms.Label
		Me.Label1_0 = New System.Windows.Forms.Label
		Me.txtHomeWertX = New System.Windows.Forms.TextBox
		Me.txtHomeWertY = New System.Windows.Forms.TextBox
		Me.Label1_1 = New System.Windows.Forms.Label
		Me.txtIstSchritteX = New System.Windows.Forms.TextBox
		Me.txtIstSchritteY = New System.Windows.Forms.TextBox
		Me.Label1_2 = New System.Windows.Forms.Label
		Me.txtNullPunktX = New System.Windows.Forms.TextBox
		Me.txtNullPunktY = New System.Windows.Forms.TextBox
		Me.Label1_3 = New System.Windows.Forms.Label
		Me.txtAchsFaktorX = New System.Windows.Forms.TextBox
		Me.txtAchsFaktorY = New System.Windows.Forms.TextBox
		Me.Label3_0 = New System.Windows.Forms.Label
		Me.txtRampeStart = New System.Windows.Forms.TextBox
		Me.Label3_1 = New System.Windows.Forms.Label
		Me.txtDrehRampeStart = New System.Windows.Forms.TextBox
		Me.Label3_2 = New System.Windows.Forms.Label
		Me.txtFGMax1Achs = New System.Windows.Forms.TextBox
		Me.Label3_3 = New System.Windows.Forms.Label
		Me.txtFGMax2Achs = New System.Windows.Forms.TextBox
		Me.Label3_4 = New System.Windows.Forms.Label
		Me.txtFKMax = New System.Windows.Forms.TextBox
		Me.Label3_5 = New System.Windows.Forms.Label
		Me.txtRampeNr = New System.Windows.Forms.TextBox
		Me.Label3_6 = New System.Windows.Forms.Label
		Me.txtDrehRampeNr = New System.Windows.Forms.TextBox
		Me.Command1_0 = New System.Windows.Forms.Button
		Me.Command1_1 = New System.Windows.Forms.Button
		Me.Command1_2 = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Frame1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.SuspendLayout()
		Me.Label2_0.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_0.Location = New System.Drawing.Point(168, 16)
		Me.Label2_0.Name = "Label2_0"
		Me.Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_0.Size = New System.Drawing.Size(57, 17)
		Me.Label2_0.TabIndex = 18
		Me.Label2_0.Text = "SMOT 1"
		Me.Label2_1.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_1.Location = New System.Drawing.Point(232, 16)
		Me.Label2_1.Name = "Label2_1"
		Me.Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_1.Size = New System.Drawing.Size(57, 17)
		Me.Label2_1.TabIndex = 19
		Me.Label2_1.Text = "SMOT 2"
		Me.Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_0.Location = New System.Drawing.Point(8, 39)
		Me.Label1_0.Name = "Label1_0"
		Me.Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_0.Size = New System.Drawing.Size(153, 17)
		Me.Label1_0.TabIndex = 20
		Me.Label1_0.Text = "Max. Position (Schritte) :"
		Me.txtHomeWertX.AcceptsReturn = True
		Me.txtHomeWertX.BackColor = System.Drawing.SystemColors.Window
		Me.txtHomeWertX.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHomeWertX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHomeWertX.Location = New System.Drawing.Point(168, 36)
		Me.txtHomeWertX.MaxLength = 10
		Me.txtHomeWertX.Name = "txtHomeWertX"
		Me.txtHomeWertX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHomeWertX.Size = New System.Drawing.Size(57, 20)
		Me.txtHomeWertX.TabIndex = 0
		Me.txtHomeWertY.AcceptsReturn = True
		Me.txtHomeWertY.BackColor = System.Drawing.SystemColors.Window
		Me.txtHomeWertY.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHomeWertY.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHomeWertY.Location = New System.Drawing.Point(232, 36)
		Me.txtHomeWertY.MaxLength = 10
		Me.txtHomeWertY.Name = "txtHomeWertY"
		Me.txtHomeWertY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHomeWertY.Size = New System.Drawing.Size(57, 20)
		Me.txtHomeWertY.TabIndex = 1
		Me.Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_1.Location = New System.Drawing.Point(8, 63)
		Me.Label1_1.Name = "Label1_1"
		Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_1.Size = New System.Drawing.Size(153, 17)
		Me.Label1_1.TabIndex = 21
		Me.Label1_1.Text = "Istposition (Schritte) :"
		Me.txtIstSchritteX.AcceptsReturn = True
		Me.txtIstSchritteX.BackColor = System.Drawing.SystemColors.Window
		Me.txtIstSchritteX.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIstSchritteX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIstSchritteX.Location = New System.Drawing.Point(168, 60)
		Me.txtIstSchritteX.MaxLength = 10
		Me.txtIstSchritteX.Name = "txtIstSchritteX"
		Me.txtIstSchritteX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIstSchritteX.Size = New System.Drawing.Size(57, 20)
		Me.txtIstSchritteX.TabIndex = 2
		Me.txtIstSchritteY.AcceptsReturn = True
		Me.txtIstSchritteY.BackColor = System.Drawing.SystemColors.Window
		Me.txtIstSchritteY.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIstSchritteY.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIstSchritteY.Location = New System.Drawing.Point(232, 60)
		Me.txtIstSchritteY.MaxLength = 10
		Me.txtIstSchritteY.Name = "txtIstSchritteY"
		Me.txtIstSchritteY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIstSchritteY.Size = New System.Drawing.Size(57, 20)
		Me.txtIstSchritteY.TabIndex = 3
		Me.Label1_2.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_2.Location = New System.Drawing.Point(8, 87)
		Me.Label1_2.Name = "Label1_2"
		Me.Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_2.Size = New System.Drawing.Size(153, 17)
		Me.Label1_2.TabIndex = 22
		Me.Label1_2.Text = "Nullpunkt (Schritte) :"
		Me.txtNullPunktX.AcceptsReturn = True
		Me.txtNullPunktX.BackColor = System.Drawing.SystemColors.Window
		Me.txtNullPunktX.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNullPunktX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNullPunktX.Location = New System.Drawing.Point(168, 84)
		Me.txtNullPunktX.MaxLength = 10
		Me.txtNullPunktX.Name = "txtNullPunktX"
		Me.txtNullPunktX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNullPunktX.Size = New System.Drawing.Size(57, 20)
		Me.txtNullPunktX.TabIndex = 4
		Me.txtNullPunktY.AcceptsReturn = True
		Me.txtNullPunktY.BackColor = System.Drawing.SystemColors.Window
		Me.txtNullPunktY.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNullPunktY.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNullPunktY.Location = New System.Drawing.Point(232, 84)
		Me.txtNullPunktY.MaxLength = 10
		Me.txtNullPunktY.Name = "txtNullPunktY"
		Me.txtNullPunktY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNullPunktY.Size = New System.Drawing.Size(57, 20)
		Me.txtNullPunktY.TabIndex = 5
		Me.Label1_3.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_3.Location = New System.Drawing.Point(8, 111)
		Me.Label1_3.Name = "Label1_3"
		Me.Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_3.Size = New System.Drawing.Size(153, 17)
		Me.Label1_3.TabIndex = 23
		Me.Label1_3.Text = "Achsfaktor :"
		Me.txtAchsFaktorX.AcceptsReturn = True
		Me.txtAchsFaktorX.BackColor = System.Drawing.SystemColors.Window
		Me.txtAchsFaktorX.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAchsFaktorX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAchsFaktorX.Location = New System.Drawing.Point(168, 108)
		Me.txtAchsFaktorX.MaxLength = 10
		Me.txtAchsFaktorX.Name = "txtAchsFaktorX"
		Me.txtAchsFaktorX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAchsFaktorX.Size = New System.Drawing.Size(57, 20)
		Me.txtAchsFaktorX.TabIndex = 6
		Me.txtAchsFaktorY.AcceptsReturn = True
		Me.txtAchsFaktorY.BackColor = System.Drawing.SystemColors.Window
		Me.txtAchsFaktorY.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAchsFaktorY.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAchsFaktorY.Location = New System.Drawing.Point(232, 108)
		Me.txtAchsFaktorY.MaxLength = 10
		Me.txtAchsFaktorY.Name = "txtAchsFaktorY"
		Me.txtAchsFaktorY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAchsFaktorY.Size = New System.Drawing.Size(57, 20)
		Me.txtAchsFaktorY.TabIndex = 7
		Me.Label3_0.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_0.Location = New System.Drawing.Point(8, 23)
		Me.Label3_0.Name = "Label3_0"
		Me.Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_0.Size = New System.Drawing.Size(217, 17)
		Me.Label3_0.TabIndex = 24
		Me.Label3_0.Text = "Startgeschwindigkeit (FMin) :"
		Me.txtRampeStart.AcceptsReturn = True
		Me.txtRampeStart.BackColor = System.Drawing.SystemColors.Window
		Me.txtRampeStart.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRampeStart.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRampeStart.Location = New System.Drawing.Point(232, 20)
		Me.txtRampeStart.MaxLength = 10
		Me.txtRampeStart.Name = "txtRampeStart"
		Me.txtRampeStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRampeStart.Size = New System.Drawing.Size(57, 20)
		Me.txtRampeStart.TabIndex = 8
		Me.Label3_1.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_1.Location = New System.Drawing.Point(8, 47)
		Me.Label3_1.Name = "Label3_1"
		Me.Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_1.Size = New System.Drawing.Size(217, 17)
		Me.Label3_1.TabIndex = 25
		Me.Label3_1.Text = "Startgeschw. Drehung (FDMin) :"
		Me.txtDrehRampeStart.AcceptsReturn = True
		Me.txtDrehRampeStart.BackColor = System.Drawing.SystemColors.Window
		Me.txtDrehRampeStart.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDrehRampeStart.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDrehRampeStart.Location = New System.Drawing.Point(232, 44)
		Me.txtDrehRampeStart.MaxLength = 10
		Me.txtDrehRampeStart.Name = "txtDrehRampeStart"
		Me.txtDrehRampeStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDrehRampeStart.Size = New System.Drawing.Size(57, 20)
		Me.txtDrehRampeStart.TabIndex = 9
		Me.Label3_2.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_2.Location = New System.Drawing.Point(8, 71)
		Me.Label3_2.Name = "Label3_2"
		Me.Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_2.Size = New System.Drawing.Size(217, 17)
		Me.Label3_2.TabIndex = 26
		Me.Label3_2.Text = "Max. Geschw. 1 Achse (FGMax1) :"
		Me.txtFGMax1Achs.AcceptsReturn = True
		Me.txtFGMax1Achs.BackColor = System.Drawing.SystemColors.Window
		Me.txtFGMax1Achs.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFGMax1Achs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFGMax1Achs.Location = New System.Drawing.Point(232, 68)
		Me.txtFGMax1Achs.MaxLength = 10
		Me.txtFGMax1Achs.Name = "txtFGMax1Achs"
		Me.txtFGMax1Achs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFGMax1Achs.Size = New System.Drawing.Size(57, 20)
		Me.txtFGMax1Achs.TabIndex = 10
		Me.Label3_3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_3.Location = New System.Drawing.Point(8, 95)
		Me.Label3_3.Name = "Label3_3"
		Me.Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_3.Size = New System.Drawing.Size(217, 17)
		Me.Label3_3.TabIndex = 27
		Me.Label3_3.Text = "Max. Geschw. 2 Achsen (FGMax2) :"
		Me.txtFGMax2Achs.AcceptsReturn = True
		Me.txtFGMax2Achs.BackColor = System.Drawing.SystemColors.Window
		Me.txtFGMax2Achs.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFGMax2Achs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFGMax2Achs.Location = New System.Drawing.Point(232, 92)
		Me.txtFGMax2Achs.MaxLength = 10
		Me.txtFGMax2Achs.Name = "txtFGMax2Achs"
		Me.txtFGMax2Achs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFGMax2Achs.Size = New System.Drawing.Size(57, 20)
		Me.txtFGMax2Achs.TabIndex = 11
		Me.Label3_4.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_4.Location = New System.Drawing.Point(8, 119)
		Me.Label3_4.Name = "Label3_4"
		Me.Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_4.Size = New System.Drawing.Size(217, 17)
		Me.Label3_4.TabIndex = 28
		Me.Label3_4.Text = "Max. Geschw. Kreis (FKMax) :"
		Me.txtFKMax.AcceptsReturn = True
		Me.txtFKMax.BackColor = System.Drawing.SystemColors.Window
		Me.txtFKMax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFKMax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFKMax.Location = New System.Drawing.Point(232, 116)
		Me.txtFKMax.MaxLength = 10
		Me.txtFKMax.Name = "txtFKMax"
		Me.txtFKMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFKMax.Size = New System.Drawing.Size(57, 20)
		Me.txtFKMax.TabIndex = 12
		Me.Label3_5.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_5.Location = New System.Drawing.Point(8, 143)
		Me.Label3_5.Name = "Label3_5"
		Me.Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_5.Size = New System.Drawing.Size(217, 17)
		Me.Label3_5.TabIndex = 29
		Me.Label3_5.Text = "Rampe (Rampe1) :"
		Me.txtRampeNr.AcceptsReturn = True
		Me.txtRampeNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtRampeNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRampeNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRampeNr.Location = New System.Drawing.Point(232, 140)
		Me.txtRampeNr.MaxLength = 10
		Me.txtRampeNr.Name = "txtRampeNr"
		Me.txtRampeNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRampeNr.Size = New System.Drawing.Size(57, 20)
		Me.txtRampeNr.TabIndex = 13
		Me.Label3_6.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_6.Location = New System.Drawing.Point(8, 167)
		Me.Label3_6.Name = "Label3_6"
		Me.Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_6.Size = New System.Drawing.Size(217, 17)
		Me.Label3_6.TabIndex = 30
		Me.Label3_6.Text = "Drehrampe (Rampe2) :"
		Me.txtDrehRampeNr.AcceptsReturn = True
		Me.txtDrehRampeNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtDrehRampeNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDrehRampeNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDrehRampeNr.Location = New System.Drawing.Point(232, 164)
		Me.txtDrehRampeNr.MaxLength = 10
		Me.txtDrehRampeNr.Name = "txtDrehRampeNr"
		Me.txtDrehRampeNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDrehRampeNr.Size = New System.Drawing.Size(57, 20)
		Me.txtDrehRampeNr.TabIndex = 14
		Me.Command1_0.BackColor = System.Drawing.SystemColors.Control
		Me.Command1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1_0.Location = New System.Drawing.Point(16, 20)
		Me.Command1_0.Name = "Command1_0"
		Me.Command1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1_0.Size = New System.Drawing.Size(80, 25)
		Me.Command1_0.TabIndex = 15
		Me.Command1_0.Text = "OK"
		Me.Command1_0.UseVisualStyleBackColor = False
		Me.Command1_1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1_1.Location = New System.Drawing.Point(108, 20)
		Me.Command1_1.Name = "Command1_1"
		Me.Command1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1_1.Size = New System.Drawing.Size(80, 25)
		Me.Command1_1.TabIndex = 16
		Me.Command1_1.Text = "Speichern"
		Me.Command1_1.UseVisualStyleBackColor = False
		Me.Command1_2.BackColor = System.Drawing.SystemColors.Control
		Me.Command1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1_2.Location = New System.Drawing.Point(200, 20)
		Me.Command1_2.Name = "Command1_2"
		Me.Command1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1_2.Size = New System.Drawing.Size(80, 25)
		Me.Command1_2.TabIndex = 17
		Me.Command1_2.Text = "Abbrechen"
		Me.Command1_2.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Label2_0)
		Me.Frame1.Controls.Add(Me.Label2_1)
		Me.Frame1.Controls.Add(Me.Label1_0)
		Me.Frame1.Controls.Add(Me.txtHomeWertX)
		Me.Frame1.Controls.Add(Me.txtHomeWertY)
		Me.Frame1.Controls.Add(Me.Label1_1)
		Me.Frame1.Controls.Add(Me.txtIstSchritteX)
		Me.Frame1.Controls.Add(Me.txtIstSchritteY)
		Me.Frame1.Controls.Add(Me.Label1_2)
		Me.Frame1.Controls.Add(Me.txtNullPunktX)
		Me.Frame1.Controls.Add(Me.txtNullPunktY)
		Me.Frame1.Controls.Add(Me.Label1_3)
		Me.Frame1.Controls.Add(Me.txtAchsFaktorX)
		Me.Frame1.Controls.Add(Me.txtAchsFaktorY)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(0, 0)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(297, 137)
		Me.Frame1.TabIndex = 31
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Schrittmotoren :"
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.Label3_0)
		Me.Frame2.Controls.Add(Me.txtRampeStart)
		Me.Frame2.Controls.Add(Me.Label3_1)
		Me.Frame2.Controls.Add(Me.txtDrehRampeStart)
		Me.Frame2.Controls.Add(Me.Label3_2)
		Me.Frame2.Controls.Add(Me.txtFGMax1Achs)
		Me.Frame2.Controls.Add(Me.Label3_3)
		Me.Frame2.Controls.Add(Me.txtFGMax2Achs)
		Me.Frame2.Controls.Add(Me.Label3_4)
		Me.Frame2.Controls.Add(Me.txtFKMax)
		Me.Frame2.Controls.Add(Me.Label3_5)
		Me.Frame2.Controls.Add(Me.txtRampeNr)
		Me.Frame2.Controls.Add(Me.Label3_6)
		Me.Frame2.Controls.Add(Me.txtDrehRampeNr)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(0, 136)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(297, 193)
		Me.Frame2.TabIndex = 32
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Bewegungsablauf :"
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.Command1_0)
		Me.Frame3.Controls.Add(Me.Command1_1)
		Me.Frame3.Controls.Add(Me.Command1_2)
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(0, 328)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(297, 57)
		Me.Frame3.TabIndex = 33
		Me.Frame3.TabStop = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(297, 385)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSMot"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Schrittmotoren"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame3.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
