<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnaIn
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Combo1 As System.Windows.Forms.ComboBox
	Public WithEvents _Text2_5 As System.Windows.Forms.TextBox
	Public WithEvents Command8 As System.Windows.Forms.Button
	Public WithEvents Command7 As System.Windows.Forms.Button
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents Command6 As System.Windows.Forms.Button
	Public WithEvents _Text2_4 As System.Windows.Forms.TextBox
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents _Command2_3 As System.Windows.Forms.Button
	Public WithEvents _Command2_2 As System.Windows.Forms.Button
	Public WithEvents _Command2_1 As System.Windows.Forms.Button
	Public WithEvents _Command2_0 As System.Windows.Forms.Button
	Public WithEvents _Text2_3 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_2 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_1 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_0 As System.Windows.Forms.TextBox
	Public WithEvents _Check_3 As System.Windows.Forms.CheckBox
	Public WithEvents _Check_2 As System.Windows.Forms.CheckBox
	Public WithEvents _Check_1 As System.Windows.Forms.CheckBox
	Public WithEvents _Check_0 As System.Windows.Forms.CheckBox
	Public WithEvents _Text1_0 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_2 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_1 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_3 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_4 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_6 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_5 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_7 As System.Windows.Forms.TextBox
	Public WithEvents Line8 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents Line7 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents Line6 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents Line5 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents Line4 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents Line3 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents Line2 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents Line1 As Microsoft.VisualBasic.PowerPacks.LineShape
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Command4 As System.Windows.Forms.Button
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Combo1 = New System.Windows.Forms.ComboBox
        Me._Text2_5 = New System.Windows.Forms.TextBox
        Me.Command8 = New System.Windows.Forms.Button
        Me.Command7 = New System.Windows.Forms.Button
        Me.Command6 = New System.Windows.Forms.Button
        Me._Text2_4 = New System.Windows.Forms.TextBox
        Me._Command2_3 = New System.Windows.Forms.Button
        Me._Command2_2 = New System.Windows.Forms.Button
        Me._Command2_1 = New System.Windows.Forms.Button
        Me._Command2_0 = New System.Windows.Forms.Button
        Me._Text2_3 = New System.Windows.Forms.TextBox
        Me._Text2_2 = New System.Windows.Forms.TextBox
        Me._Text2_1 = New System.Windows.Forms.TextBox
        Me._Text2_0 = New System.Windows.Forms.TextBox
        Me._Check_3 = New System.Windows.Forms.CheckBox
        Me._Check_2 = New System.Windows.Forms.CheckBox
        Me._Check_1 = New System.Windows.Forms.CheckBox
        Me._Check_0 = New System.Windows.Forms.CheckBox
        Me._Text1_0 = New System.Windows.Forms.TextBox
        Me._Text1_2 = New System.Windows.Forms.TextBox
        Me._Text1_1 = New System.Windows.Forms.TextBox
        Me._Text1_3 = New System.Windows.Forms.TextBox
        Me._Text1_4 = New System.Windows.Forms.TextBox
        Me._Text1_6 = New System.Windows.Forms.TextBox
        Me._Text1_5 = New System.Windows.Forms.TextBox
        Me._Text1_7 = New System.Windows.Forms.TextBox
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.Command4 = New System.Windows.Forms.Button
        Me.Command3 = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.Line8 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line7 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line6 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line5 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line4 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line3 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Combo1
        '
        Me.Combo1.BackColor = System.Drawing.SystemColors.Window
        Me.Combo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.Items.AddRange(New Object() {"Variable =", "MSGBOX(...)", "PRINT"})
        Me.Combo1.Location = New System.Drawing.Point(12, 20)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo1.Size = New System.Drawing.Size(89, 21)
        Me.Combo1.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Combo1, "Angabe wie der Rückgabewert des Befehls verwendet werden soll")
        '
        '_Text2_5
        '
        Me._Text2_5.AcceptsReturn = True
        Me._Text2_5.BackColor = System.Drawing.SystemColors.Highlight
        Me._Text2_5.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text2_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me._Text2_5.Location = New System.Drawing.Point(108, 20)
        Me._Text2_5.MaxLength = 0
        Me._Text2_5.Name = "_Text2_5"
        Me._Text2_5.ReadOnly = True
        Me._Text2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_5.Size = New System.Drawing.Size(315, 21)
        Me._Text2_5.TabIndex = 40
        Me._Text2_5.TabStop = False
        Me.ToolTip1.SetToolTip(Me._Text2_5, "Befehl wie er im OBRIVO-Basic zum Eingangswert umrechnen benutzt wird")
        '
        'Command8
        '
        Me.Command8.BackColor = System.Drawing.SystemColors.Control
        Me.Command8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command8.Location = New System.Drawing.Point(12, 50)
        Me.Command8.Name = "Command8"
        Me.Command8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command8.Size = New System.Drawing.Size(77, 25)
        Me.Command8.TabIndex = 7
        Me.Command8.Text = "Ausführen"
        Me.ToolTip1.SetToolTip(Me.Command8, "den Befehl probeweise ausführen")
        Me.Command8.UseVisualStyleBackColor = False
        '
        'Command7
        '
        Me.Command7.BackColor = System.Drawing.SystemColors.Control
        Me.Command7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command7.Location = New System.Drawing.Point(346, 50)
        Me.Command7.Name = "Command7"
        Me.Command7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command7.Size = New System.Drawing.Size(77, 25)
        Me.Command7.TabIndex = 8
        Me.Command7.Text = "Einfügen"
        Me.ToolTip1.SetToolTip(Me.Command7, "den Befehl ins Editorfenster einfügen")
        Me.Command7.UseVisualStyleBackColor = False
        '
        'Command6
        '
        Me.Command6.BackColor = System.Drawing.SystemColors.Control
        Me.Command6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command6.Location = New System.Drawing.Point(346, 50)
        Me.Command6.Name = "Command6"
        Me.Command6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command6.Size = New System.Drawing.Size(77, 25)
        Me.Command6.TabIndex = 5
        Me.Command6.Text = "Einfügen"
        Me.ToolTip1.SetToolTip(Me.Command6, "den Befehl ins Editorfenster einfügen")
        Me.Command6.UseVisualStyleBackColor = False
        '
        '_Text2_4
        '
        Me._Text2_4.AcceptsReturn = True
        Me._Text2_4.BackColor = System.Drawing.SystemColors.Highlight
        Me._Text2_4.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text2_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me._Text2_4.Location = New System.Drawing.Point(12, 20)
        Me._Text2_4.MaxLength = 0
        Me._Text2_4.Name = "_Text2_4"
        Me._Text2_4.ReadOnly = True
        Me._Text2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_4.Size = New System.Drawing.Size(411, 21)
        Me._Text2_4.TabIndex = 38
        Me._Text2_4.TabStop = False
        Me.ToolTip1.SetToolTip(Me._Text2_4, "Befehl wie er im OBRIVO-Basic zum Tabelle laden verwendet wird")
        '
        '_Command2_3
        '
        Me._Command2_3.BackColor = System.Drawing.SystemColors.Control
        Me._Command2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command2_3.Enabled = False
        Me._Command2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Command2_3.Location = New System.Drawing.Point(288, 187)
        Me._Command2_3.Name = "_Command2_3"
        Me._Command2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command2_3.Size = New System.Drawing.Size(44, 21)
        Me._Command2_3.TabIndex = 15
        Me._Command2_3.Text = "ändern"
        Me.ToolTip1.SetToolTip(Me._Command2_3, "andere Tabelle wählen")
        Me._Command2_3.UseVisualStyleBackColor = False
        '
        '_Command2_2
        '
        Me._Command2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Command2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command2_2.Enabled = False
        Me._Command2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Command2_2.Location = New System.Drawing.Point(287, 144)
        Me._Command2_2.Name = "_Command2_2"
        Me._Command2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command2_2.Size = New System.Drawing.Size(44, 21)
        Me._Command2_2.TabIndex = 14
        Me._Command2_2.Text = "ändern"
        Me.ToolTip1.SetToolTip(Me._Command2_2, "andere Tabelle wählen")
        Me._Command2_2.UseVisualStyleBackColor = False
        '
        '_Command2_1
        '
        Me._Command2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Command2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command2_1.Enabled = False
        Me._Command2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Command2_1.Location = New System.Drawing.Point(287, 102)
        Me._Command2_1.Name = "_Command2_1"
        Me._Command2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command2_1.Size = New System.Drawing.Size(44, 21)
        Me._Command2_1.TabIndex = 13
        Me._Command2_1.Text = "ändern"
        Me.ToolTip1.SetToolTip(Me._Command2_1, "andere Tabelle wählen")
        Me._Command2_1.UseVisualStyleBackColor = False
        '
        '_Command2_0
        '
        Me._Command2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Command2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command2_0.Enabled = False
        Me._Command2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Command2_0.Location = New System.Drawing.Point(287, 60)
        Me._Command2_0.Name = "_Command2_0"
        Me._Command2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command2_0.Size = New System.Drawing.Size(44, 21)
        Me._Command2_0.TabIndex = 12
        Me._Command2_0.Text = "ändern"
        Me.ToolTip1.SetToolTip(Me._Command2_0, "andere Tabelle wählen")
        Me._Command2_0.UseVisualStyleBackColor = False
        '
        '_Text2_3
        '
        Me._Text2_3.AcceptsReturn = True
        Me._Text2_3.BackColor = System.Drawing.SystemColors.Control
        Me._Text2_3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_3.Enabled = False
        Me._Text2_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text2_3.Location = New System.Drawing.Point(344, 187)
        Me._Text2_3.MaxLength = 0
        Me._Text2_3.Multiline = True
        Me._Text2_3.Name = "_Text2_3"
        Me._Text2_3.ReadOnly = True
        Me._Text2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_3.Size = New System.Drawing.Size(47, 21)
        Me._Text2_3.TabIndex = 32
        Me._Text2_3.TabStop = False
        Me._Text2_3.Text = "0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me._Text2_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me._Text2_3, "umgerechneter Eingangswert")
        '
        '_Text2_2
        '
        Me._Text2_2.AcceptsReturn = True
        Me._Text2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Text2_2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_2.Enabled = False
        Me._Text2_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text2_2.Location = New System.Drawing.Point(344, 144)
        Me._Text2_2.MaxLength = 0
        Me._Text2_2.Multiline = True
        Me._Text2_2.Name = "_Text2_2"
        Me._Text2_2.ReadOnly = True
        Me._Text2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_2.Size = New System.Drawing.Size(47, 21)
        Me._Text2_2.TabIndex = 31
        Me._Text2_2.TabStop = False
        Me._Text2_2.Text = "0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me._Text2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me._Text2_2, "umgerechneter Eingangswert")
        '
        '_Text2_1
        '
        Me._Text2_1.AcceptsReturn = True
        Me._Text2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Text2_1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_1.Enabled = False
        Me._Text2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text2_1.Location = New System.Drawing.Point(344, 102)
        Me._Text2_1.MaxLength = 0
        Me._Text2_1.Multiline = True
        Me._Text2_1.Name = "_Text2_1"
        Me._Text2_1.ReadOnly = True
        Me._Text2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_1.Size = New System.Drawing.Size(47, 21)
        Me._Text2_1.TabIndex = 30
        Me._Text2_1.TabStop = False
        Me._Text2_1.Text = "0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me._Text2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me._Text2_1, "umgerechneter Eingangswert")
        '
        '_Text2_0
        '
        Me._Text2_0.AcceptsReturn = True
        Me._Text2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Text2_0.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_0.Enabled = False
        Me._Text2_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text2_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text2_0.Location = New System.Drawing.Point(344, 60)
        Me._Text2_0.MaxLength = 0
        Me._Text2_0.Multiline = True
        Me._Text2_0.Name = "_Text2_0"
        Me._Text2_0.ReadOnly = True
        Me._Text2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_0.Size = New System.Drawing.Size(47, 21)
        Me._Text2_0.TabIndex = 29
        Me._Text2_0.TabStop = False
        Me._Text2_0.Text = "0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me._Text2_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me._Text2_0, "umgerechneter Eingangswert")
        '
        '_Check_3
        '
        Me._Check_3.BackColor = System.Drawing.SystemColors.Control
        Me._Check_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check_3.Location = New System.Drawing.Point(127, 184)
        Me._Check_3.Name = "_Check_3"
        Me._Check_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check_3.Size = New System.Drawing.Size(154, 25)
        Me._Check_3.TabIndex = 4
        Me._Check_3.Text = "Tabelle: keine gewählt"
        Me.ToolTip1.SetToolTip(Me._Check_3, "Umrechnung aktivieren/ausschalten")
        Me._Check_3.UseVisualStyleBackColor = False
        '
        '_Check_2
        '
        Me._Check_2.BackColor = System.Drawing.SystemColors.Control
        Me._Check_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check_2.Location = New System.Drawing.Point(128, 142)
        Me._Check_2.Name = "_Check_2"
        Me._Check_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check_2.Size = New System.Drawing.Size(154, 25)
        Me._Check_2.TabIndex = 3
        Me._Check_2.Text = "Tabelle: keine gewählt"
        Me.ToolTip1.SetToolTip(Me._Check_2, "Umrechnung aktivieren/ausschalten")
        Me._Check_2.UseVisualStyleBackColor = False
        '
        '_Check_1
        '
        Me._Check_1.BackColor = System.Drawing.SystemColors.Control
        Me._Check_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check_1.Location = New System.Drawing.Point(127, 100)
        Me._Check_1.Name = "_Check_1"
        Me._Check_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check_1.Size = New System.Drawing.Size(154, 25)
        Me._Check_1.TabIndex = 2
        Me._Check_1.Text = "Tabelle: keine gewählt"
        Me.ToolTip1.SetToolTip(Me._Check_1, "Umrechnung aktivieren/ausschalten")
        Me._Check_1.UseVisualStyleBackColor = False
        '
        '_Check_0
        '
        Me._Check_0.BackColor = System.Drawing.SystemColors.Control
        Me._Check_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Check_0.Location = New System.Drawing.Point(127, 58)
        Me._Check_0.Name = "_Check_0"
        Me._Check_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check_0.Size = New System.Drawing.Size(154, 25)
        Me._Check_0.TabIndex = 1
        Me._Check_0.Text = "Tabelle: keine gewählt"
        Me.ToolTip1.SetToolTip(Me._Check_0, "Umrechnung aktivieren/ausschalten")
        Me._Check_0.UseVisualStyleBackColor = False
        '
        '_Text1_0
        '
        Me._Text1_0.AcceptsReturn = True
        Me._Text1_0.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_0.Location = New System.Drawing.Point(12, 60)
        Me._Text1_0.MaxLength = 0
        Me._Text1_0.Name = "_Text1_0"
        Me._Text1_0.ReadOnly = True
        Me._Text1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_0.Size = New System.Drawing.Size(49, 21)
        Me._Text1_0.TabIndex = 17
        Me._Text1_0.TabStop = False
        Me.ToolTip1.SetToolTip(Me._Text1_0, "Name des analogen Eingangs")
        '
        '_Text1_2
        '
        Me._Text1_2.AcceptsReturn = True
        Me._Text1_2.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_2.Location = New System.Drawing.Point(12, 144)
        Me._Text1_2.MaxLength = 0
        Me._Text1_2.Name = "_Text1_2"
        Me._Text1_2.ReadOnly = True
        Me._Text1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_2.Size = New System.Drawing.Size(49, 21)
        Me._Text1_2.TabIndex = 18
        Me._Text1_2.TabStop = False
        Me.ToolTip1.SetToolTip(Me._Text1_2, "Name des analogen Eingangs")
        '
        '_Text1_1
        '
        Me._Text1_1.AcceptsReturn = True
        Me._Text1_1.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_1.Location = New System.Drawing.Point(12, 102)
        Me._Text1_1.MaxLength = 0
        Me._Text1_1.Name = "_Text1_1"
        Me._Text1_1.ReadOnly = True
        Me._Text1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_1.Size = New System.Drawing.Size(49, 21)
        Me._Text1_1.TabIndex = 19
        Me._Text1_1.TabStop = False
        Me.ToolTip1.SetToolTip(Me._Text1_1, "Name des analogen Eingangs")
        '
        '_Text1_3
        '
        Me._Text1_3.AcceptsReturn = True
        Me._Text1_3.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_3.Location = New System.Drawing.Point(12, 187)
        Me._Text1_3.MaxLength = 0
        Me._Text1_3.Name = "_Text1_3"
        Me._Text1_3.ReadOnly = True
        Me._Text1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_3.Size = New System.Drawing.Size(49, 21)
        Me._Text1_3.TabIndex = 20
        Me._Text1_3.TabStop = False
        Me.ToolTip1.SetToolTip(Me._Text1_3, "Name des analogen Eingangs")
        '
        '_Text1_4
        '
        Me._Text1_4.AcceptsReturn = True
        Me._Text1_4.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_4.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_4.Location = New System.Drawing.Point(67, 60)
        Me._Text1_4.MaxLength = 0
        Me._Text1_4.Multiline = True
        Me._Text1_4.Name = "_Text1_4"
        Me._Text1_4.ReadOnly = True
        Me._Text1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_4.Size = New System.Drawing.Size(33, 21)
        Me._Text1_4.TabIndex = 24
        Me._Text1_4.TabStop = False
        Me._Text1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me._Text1_4, "Wert von 0..255 der am Eingang anliegt")
        '
        '_Text1_6
        '
        Me._Text1_6.AcceptsReturn = True
        Me._Text1_6.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_6.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text1_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_6.Location = New System.Drawing.Point(67, 144)
        Me._Text1_6.MaxLength = 0
        Me._Text1_6.Multiline = True
        Me._Text1_6.Name = "_Text1_6"
        Me._Text1_6.ReadOnly = True
        Me._Text1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_6.Size = New System.Drawing.Size(33, 21)
        Me._Text1_6.TabIndex = 23
        Me._Text1_6.TabStop = False
        Me._Text1_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me._Text1_6, "Wert von 0..255 der am Eingang anliegt")
        '
        '_Text1_5
        '
        Me._Text1_5.AcceptsReturn = True
        Me._Text1_5.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_5.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text1_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_5.Location = New System.Drawing.Point(67, 102)
        Me._Text1_5.MaxLength = 0
        Me._Text1_5.Multiline = True
        Me._Text1_5.Name = "_Text1_5"
        Me._Text1_5.ReadOnly = True
        Me._Text1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_5.Size = New System.Drawing.Size(33, 21)
        Me._Text1_5.TabIndex = 22
        Me._Text1_5.TabStop = False
        Me._Text1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me._Text1_5, "Wert von 0..255 der am Eingang anliegt")
        '
        '_Text1_7
        '
        Me._Text1_7.AcceptsReturn = True
        Me._Text1_7.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_7.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text1_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_7.Location = New System.Drawing.Point(67, 187)
        Me._Text1_7.MaxLength = 0
        Me._Text1_7.Multiline = True
        Me._Text1_7.Name = "_Text1_7"
        Me._Text1_7.ReadOnly = True
        Me._Text1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_7.Size = New System.Drawing.Size(33, 21)
        Me._Text1_7.TabIndex = 21
        Me._Text1_7.TabStop = False
        Me._Text1_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me._Text1_7, "Wert von 0..255 der am Eingang anliegt")
        '
        '_Label1_3
        '
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Enabled = False
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_3.Location = New System.Drawing.Point(396, 191)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(38, 17)
        Me._Label1_3.TabIndex = 28
        Me._Label1_3.Text = "mm"
        Me.ToolTip1.SetToolTip(Me._Label1_3, "Maßeinheit")
        '
        '_Label1_2
        '
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.Enabled = False
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_2.Location = New System.Drawing.Point(396, 149)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(38, 17)
        Me._Label1_2.TabIndex = 27
        Me._Label1_2.Text = "mm"
        Me.ToolTip1.SetToolTip(Me._Label1_2, "Maßeinheit")
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Enabled = False
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Location = New System.Drawing.Point(396, 107)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(38, 17)
        Me._Label1_1.TabIndex = 26
        Me._Label1_1.Text = "mm"
        Me.ToolTip1.SetToolTip(Me._Label1_1, "Maßeinheit")
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Enabled = False
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Location = New System.Drawing.Point(396, 66)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(38, 16)
        Me._Label1_0.TabIndex = 25
        Me._Label1_0.Text = "mm"
        Me.ToolTip1.SetToolTip(Me._Label1_0, "Maßeinheit")
        '
        'Command4
        '
        Me.Command4.BackColor = System.Drawing.SystemColors.Control
        Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command4.Location = New System.Drawing.Point(174, 16)
        Me.Command4.Name = "Command4"
        Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command4.Size = New System.Drawing.Size(84, 25)
        Me.Command4.TabIndex = 10
        Me.Command4.Text = "Vollbildanzeige"
        Me.ToolTip1.SetToolTip(Me.Command4, "Vollbildanzeige einschalten")
        Me.Command4.UseVisualStyleBackColor = False
        '
        'Command3
        '
        Me.Command3.BackColor = System.Drawing.SystemColors.Control
        Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command3.Location = New System.Drawing.Point(346, 16)
        Me.Command3.Name = "Command3"
        Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command3.Size = New System.Drawing.Size(77, 25)
        Me.Command3.TabIndex = 11
        Me.Command3.Text = "Beenden"
        Me.ToolTip1.SetToolTip(Me.Command3, "Fenster schließen")
        Me.Command3.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(12, 16)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(77, 25)
        Me.Command1.TabIndex = 9
        Me.Command1.Text = "Aktualisieren"
        Me.ToolTip1.SetToolTip(Me.Command1, "Eingangswerte aktualisieren")
        Me.Command1.UseVisualStyleBackColor = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 13)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line8, Me.Line7, Me.Line6, Me.Line5, Me.Line4, Me.Line3, Me.Line2, Me.Line1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(439, 212)
        Me.ShapeContainer1.TabIndex = 37
        Me.ShapeContainer1.TabStop = False
        '
        'Line8
        '
        Me.Line8.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line8.Name = "Line8"
        Me.Line8.X1 = 335
        Me.Line8.X2 = 339
        Me.Line8.Y1 = 20
        Me.Line8.Y2 = 16
        '
        'Line7
        '
        Me.Line7.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line7.Name = "Line7"
        Me.Line7.X1 = 335
        Me.Line7.X2 = 339
        Me.Line7.Y1 = 12
        Me.Line7.Y2 = 16
        '
        'Line6
        '
        Me.Line6.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line6.Name = "Line6"
        Me.Line6.X1 = 272
        Me.Line6.X2 = 340
        Me.Line6.Y1 = 16
        Me.Line6.Y2 = 16
        '
        'Line5
        '
        Me.Line5.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 134
        Me.Line5.X2 = 134
        Me.Line5.Y1 = 179
        Me.Line5.Y2 = 147
        '
        'Line4
        '
        Me.Line4.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 134
        Me.Line4.X2 = 134
        Me.Line4.Y1 = 107
        Me.Line4.Y2 = 131
        '
        'Line3
        '
        Me.Line3.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 134
        Me.Line3.X2 = 134
        Me.Line3.Y1 = 67
        Me.Line3.Y2 = 94
        '
        'Line2
        '
        Me.Line2.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 134
        Me.Line2.X2 = 144
        Me.Line2.Y1 = 16
        Me.Line2.Y2 = 16
        '
        'Line1
        '
        Me.Line1.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 134
        Me.Line1.X2 = 134
        Me.Line1.Y1 = 16
        Me.Line1.Y2 = 46
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.Combo1)
        Me.Frame4.Controls.Add(Me._Text2_5)
        Me.Frame4.Controls.Add(Me.Command8)
        Me.Frame4.Controls.Add(Me.Command7)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(0, 336)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(439, 86)
        Me.Frame4.TabIndex = 39
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Befehl für Tabelle benutzen :"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Command6)
        Me.Frame3.Controls.Add(Me._Text2_4)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(0, 240)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(439, 86)
        Me.Frame3.TabIndex = 37
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Befehl für Tabelle laden/importieren :"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._Command2_3)
        Me.Frame1.Controls.Add(Me._Command2_2)
        Me.Frame1.Controls.Add(Me._Command2_1)
        Me.Frame1.Controls.Add(Me._Command2_0)
        Me.Frame1.Controls.Add(Me._Text2_3)
        Me.Frame1.Controls.Add(Me._Text2_2)
        Me.Frame1.Controls.Add(Me._Text2_1)
        Me.Frame1.Controls.Add(Me._Text2_0)
        Me.Frame1.Controls.Add(Me._Check_3)
        Me.Frame1.Controls.Add(Me._Check_2)
        Me.Frame1.Controls.Add(Me._Check_1)
        Me.Frame1.Controls.Add(Me._Check_0)
        Me.Frame1.Controls.Add(Me._Text1_0)
        Me.Frame1.Controls.Add(Me._Text1_2)
        Me.Frame1.Controls.Add(Me._Text1_1)
        Me.Frame1.Controls.Add(Me._Text1_3)
        Me.Frame1.Controls.Add(Me._Text1_4)
        Me.Frame1.Controls.Add(Me._Text1_6)
        Me.Frame1.Controls.Add(Me._Text1_5)
        Me.Frame1.Controls.Add(Me._Text1_7)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me._Label1_3)
        Me.Frame1.Controls.Add(Me._Label1_2)
        Me.Frame1.Controls.Add(Me._Label1_1)
        Me.Frame1.Controls.Add(Me._Label1_0)
        Me.Frame1.Controls.Add(Me.ShapeContainer1)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(439, 225)
        Me.Frame1.TabIndex = 16
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Anzeige :"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(344, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(52, 19)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Ergebnis"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(147, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(124, 23)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Eingangswert umrechnen"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(67, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(52, 31)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Eingangs- wert"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(12, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(49, 17)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Eingang"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Command4)
        Me.Frame2.Controls.Add(Me.Command3)
        Me.Frame2.Controls.Add(Me.Command1)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(0, 432)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(439, 49)
        Me.Frame2.TabIndex = 0
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Allgemein :"
        '
        'frmAnaIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(483, 506)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(471, 119)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnaIn"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Analoge Eingänge"
        Me.Frame4.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
