<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVollBildAIn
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
	Public WithEvents _FontButton_2 As System.Windows.Forms.Button
	Public WithEvents _FontButton_1 As System.Windows.Forms.Button
	Public WithEvents _FontButton_0 As System.Windows.Forms.Button
	Public WithEvents _Combo2_3 As System.Windows.Forms.ComboBox
	Public WithEvents _Combo2_2 As System.Windows.Forms.ComboBox
	Public WithEvents _Combo2_1 As System.Windows.Forms.ComboBox
	Public WithEvents _Combo2_0 As System.Windows.Forms.ComboBox
	Public WithEvents _Text3_3 As System.Windows.Forms.TextBox
	Public WithEvents _Text3_2 As System.Windows.Forms.TextBox
	Public WithEvents _Text3_1 As System.Windows.Forms.TextBox
	Public WithEvents _Text3_0 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_3 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_2 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_1 As System.Windows.Forms.TextBox
	Public WithEvents _Text2_0 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_3 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_2 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_1 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_0 As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public CommonDialog1Font As System.Windows.Forms.FontDialog
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._Combo2_3 = New System.Windows.Forms.ComboBox
        Me._Combo2_2 = New System.Windows.Forms.ComboBox
        Me._Combo2_1 = New System.Windows.Forms.ComboBox
        Me._Combo2_0 = New System.Windows.Forms.ComboBox
        Me._Text3_3 = New System.Windows.Forms.TextBox
        Me._Text3_2 = New System.Windows.Forms.TextBox
        Me._Text3_1 = New System.Windows.Forms.TextBox
        Me._Text3_0 = New System.Windows.Forms.TextBox
        Me._Text2_3 = New System.Windows.Forms.TextBox
        Me._Text2_2 = New System.Windows.Forms.TextBox
        Me._Text2_1 = New System.Windows.Forms.TextBox
        Me._Text2_0 = New System.Windows.Forms.TextBox
        Me._Text1_3 = New System.Windows.Forms.TextBox
        Me._Text1_2 = New System.Windows.Forms.TextBox
        Me._Text1_1 = New System.Windows.Forms.TextBox
        Me._Text1_0 = New System.Windows.Forms.TextBox
        Me.CommonDialog1Font = New System.Windows.Forms.FontDialog
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._FontButton_2 = New System.Windows.Forms.Button
        Me._FontButton_1 = New System.Windows.Forms.Button
        Me._FontButton_0 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Combo2_3
        '
        Me._Combo2_3.BackColor = System.Drawing.SystemColors.Window
        Me._Combo2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._Combo2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Combo2_3.Items.AddRange(New Object() {"direkter Wert", "umgerechnet"})
        Me._Combo2_3.Location = New System.Drawing.Point(472, 464)
        Me._Combo2_3.Name = "_Combo2_3"
        Me._Combo2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_3.Size = New System.Drawing.Size(87, 21)
        Me._Combo2_3.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me._Combo2_3, "Auswahl der Anzeige (direkt/umgerechnet)")
        '
        '_Combo2_2
        '
        Me._Combo2_2.BackColor = System.Drawing.SystemColors.Window
        Me._Combo2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._Combo2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Combo2_2.Location = New System.Drawing.Point(472, 352)
        Me._Combo2_2.Name = "_Combo2_2"
        Me._Combo2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_2.Size = New System.Drawing.Size(87, 21)
        Me._Combo2_2.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me._Combo2_2, "Auswahl der Anzeige (direkt/umgerechnet)")
        '
        '_Combo2_1
        '
        Me._Combo2_1.BackColor = System.Drawing.SystemColors.Window
        Me._Combo2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._Combo2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Combo2_1.Location = New System.Drawing.Point(472, 240)
        Me._Combo2_1.Name = "_Combo2_1"
        Me._Combo2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_1.Size = New System.Drawing.Size(87, 21)
        Me._Combo2_1.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me._Combo2_1, "Auswahl der Anzeige (direkt/umgerechnet)")
        '
        '_Combo2_0
        '
        Me._Combo2_0.BackColor = System.Drawing.SystemColors.Window
        Me._Combo2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Combo2_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._Combo2_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Combo2_0.Location = New System.Drawing.Point(472, 128)
        Me._Combo2_0.Name = "_Combo2_0"
        Me._Combo2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Combo2_0.Size = New System.Drawing.Size(87, 21)
        Me._Combo2_0.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me._Combo2_0, "Auswahl der Anzeige (direkt/umgerechnet)")
        '
        '_Text3_3
        '
        Me._Text3_3.AcceptsReturn = True
        Me._Text3_3.BackColor = System.Drawing.SystemColors.Window
        Me._Text3_3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text3_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text3_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text3_3.Location = New System.Drawing.Point(344, 416)
        Me._Text3_3.MaxLength = 0
        Me._Text3_3.Multiline = True
        Me._Text3_3.Name = "_Text3_3"
        Me._Text3_3.ReadOnly = True
        Me._Text3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text3_3.Size = New System.Drawing.Size(121, 107)
        Me._Text3_3.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me._Text3_3, "Wert am analogen Eingang oder umgerechneter Wert (falls gewählt)")
        '
        '_Text3_2
        '
        Me._Text3_2.AcceptsReturn = True
        Me._Text3_2.BackColor = System.Drawing.SystemColors.Window
        Me._Text3_2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text3_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text3_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text3_2.Location = New System.Drawing.Point(344, 304)
        Me._Text3_2.MaxLength = 0
        Me._Text3_2.Multiline = True
        Me._Text3_2.Name = "_Text3_2"
        Me._Text3_2.ReadOnly = True
        Me._Text3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text3_2.Size = New System.Drawing.Size(121, 107)
        Me._Text3_2.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me._Text3_2, "Wert am analogen Eingang oder umgerechneter Wert (falls gewählt)")
        '
        '_Text3_1
        '
        Me._Text3_1.AcceptsReturn = True
        Me._Text3_1.BackColor = System.Drawing.SystemColors.Window
        Me._Text3_1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text3_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text3_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text3_1.Location = New System.Drawing.Point(344, 192)
        Me._Text3_1.MaxLength = 0
        Me._Text3_1.Multiline = True
        Me._Text3_1.Name = "_Text3_1"
        Me._Text3_1.ReadOnly = True
        Me._Text3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text3_1.Size = New System.Drawing.Size(121, 107)
        Me._Text3_1.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me._Text3_1, "Wert am analogen Eingang oder umgerechneter Wert (falls gewählt)")
        '
        '_Text3_0
        '
        Me._Text3_0.AcceptsReturn = True
        Me._Text3_0.BackColor = System.Drawing.SystemColors.Window
        Me._Text3_0.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text3_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text3_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text3_0.Location = New System.Drawing.Point(344, 80)
        Me._Text3_0.MaxLength = 0
        Me._Text3_0.Multiline = True
        Me._Text3_0.Name = "_Text3_0"
        Me._Text3_0.ReadOnly = True
        Me._Text3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text3_0.Size = New System.Drawing.Size(121, 107)
        Me._Text3_0.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me._Text3_0, "Wert am analogen Eingang oder umgerechneter Wert (falls gewählt)")
        '
        '_Text2_3
        '
        Me._Text2_3.AcceptsReturn = True
        Me._Text2_3.BackColor = System.Drawing.SystemColors.Window
        Me._Text2_3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text2_3.Location = New System.Drawing.Point(192, 416)
        Me._Text2_3.MaxLength = 0
        Me._Text2_3.Multiline = True
        Me._Text2_3.Name = "_Text2_3"
        Me._Text2_3.ReadOnly = True
        Me._Text2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_3.Size = New System.Drawing.Size(121, 107)
        Me._Text2_3.TabIndex = 8
        Me._Text2_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._Text2_3, "Name der Umrechnungstabelle (falls gewählt)")
        '
        '_Text2_2
        '
        Me._Text2_2.AcceptsReturn = True
        Me._Text2_2.BackColor = System.Drawing.SystemColors.Window
        Me._Text2_2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text2_2.Location = New System.Drawing.Point(192, 304)
        Me._Text2_2.MaxLength = 0
        Me._Text2_2.Multiline = True
        Me._Text2_2.Name = "_Text2_2"
        Me._Text2_2.ReadOnly = True
        Me._Text2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_2.Size = New System.Drawing.Size(121, 107)
        Me._Text2_2.TabIndex = 7
        Me._Text2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._Text2_2, "Name der Umrechnungstabelle (falls gewählt)")
        '
        '_Text2_1
        '
        Me._Text2_1.AcceptsReturn = True
        Me._Text2_1.BackColor = System.Drawing.SystemColors.Window
        Me._Text2_1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text2_1.Location = New System.Drawing.Point(192, 192)
        Me._Text2_1.MaxLength = 0
        Me._Text2_1.Multiline = True
        Me._Text2_1.Name = "_Text2_1"
        Me._Text2_1.ReadOnly = True
        Me._Text2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_1.Size = New System.Drawing.Size(121, 107)
        Me._Text2_1.TabIndex = 6
        Me._Text2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._Text2_1, "Name der Umrechnungstabelle (falls gewählt)")
        '
        '_Text2_0
        '
        Me._Text2_0.AcceptsReturn = True
        Me._Text2_0.BackColor = System.Drawing.SystemColors.Window
        Me._Text2_0.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text2_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text2_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text2_0.Location = New System.Drawing.Point(192, 80)
        Me._Text2_0.MaxLength = 0
        Me._Text2_0.Multiline = True
        Me._Text2_0.Name = "_Text2_0"
        Me._Text2_0.ReadOnly = True
        Me._Text2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text2_0.Size = New System.Drawing.Size(121, 107)
        Me._Text2_0.TabIndex = 5
        Me._Text2_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._Text2_0, "Name der Umrechnungstabelle (falls gewählt)")
        '
        '_Text1_3
        '
        Me._Text1_3.AcceptsReturn = True
        Me._Text1_3.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_3.Location = New System.Drawing.Point(48, 416)
        Me._Text1_3.MaxLength = 0
        Me._Text1_3.Multiline = True
        Me._Text1_3.Name = "_Text1_3"
        Me._Text1_3.ReadOnly = True
        Me._Text1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_3.Size = New System.Drawing.Size(121, 107)
        Me._Text1_3.TabIndex = 4
        Me._Text1_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._Text1_3, "Name des analogen Eingangs")
        '
        '_Text1_2
        '
        Me._Text1_2.AcceptsReturn = True
        Me._Text1_2.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_2.Location = New System.Drawing.Point(48, 304)
        Me._Text1_2.MaxLength = 0
        Me._Text1_2.Multiline = True
        Me._Text1_2.Name = "_Text1_2"
        Me._Text1_2.ReadOnly = True
        Me._Text1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_2.Size = New System.Drawing.Size(121, 107)
        Me._Text1_2.TabIndex = 3
        Me._Text1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._Text1_2, "Name des analogen Eingangs")
        '
        '_Text1_1
        '
        Me._Text1_1.AcceptsReturn = True
        Me._Text1_1.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_1.Location = New System.Drawing.Point(48, 192)
        Me._Text1_1.MaxLength = 0
        Me._Text1_1.Multiline = True
        Me._Text1_1.Name = "_Text1_1"
        Me._Text1_1.ReadOnly = True
        Me._Text1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_1.Size = New System.Drawing.Size(121, 107)
        Me._Text1_1.TabIndex = 2
        Me._Text1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._Text1_1, "Name des analogen Eingangs")
        '
        '_Text1_0
        '
        Me._Text1_0.AcceptsReturn = True
        Me._Text1_0.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_0.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._Text1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_0.Location = New System.Drawing.Point(48, 80)
        Me._Text1_0.MaxLength = 0
        Me._Text1_0.Multiline = True
        Me._Text1_0.Name = "_Text1_0"
        Me._Text1_0.ReadOnly = True
        Me._Text1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_0.Size = New System.Drawing.Size(121, 107)
        Me._Text1_0.TabIndex = 1
        Me._Text1_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._Text1_0, "Name des analogen Eingangs")
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._FontButton_2)
        Me.Frame1.Controls.Add(Me._FontButton_1)
        Me.Frame1.Controls.Add(Me._FontButton_0)
        Me.Frame1.Controls.Add(Me._Combo2_3)
        Me.Frame1.Controls.Add(Me._Combo2_2)
        Me.Frame1.Controls.Add(Me._Combo2_1)
        Me.Frame1.Controls.Add(Me._Combo2_0)
        Me.Frame1.Controls.Add(Me._Text3_3)
        Me.Frame1.Controls.Add(Me._Text3_2)
        Me.Frame1.Controls.Add(Me._Text3_1)
        Me.Frame1.Controls.Add(Me._Text3_0)
        Me.Frame1.Controls.Add(Me._Text2_3)
        Me.Frame1.Controls.Add(Me._Text2_2)
        Me.Frame1.Controls.Add(Me._Text2_1)
        Me.Frame1.Controls.Add(Me._Text2_0)
        Me.Frame1.Controls.Add(Me._Text1_3)
        Me.Frame1.Controls.Add(Me._Text1_2)
        Me.Frame1.Controls.Add(Me._Text1_1)
        Me.Frame1.Controls.Add(Me._Text1_0)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(601, 593)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Analoge Eingänge :"
        '
        '_FontButton_2
        '
        Me._FontButton_2.BackColor = System.Drawing.SystemColors.Control
        Me._FontButton_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FontButton_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FontButton_2.Location = New System.Drawing.Point(344, 528)
        Me._FontButton_2.Name = "_FontButton_2"
        Me._FontButton_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FontButton_2.Size = New System.Drawing.Size(81, 20)
        Me._FontButton_2.TabIndex = 22
        Me._FontButton_2.Text = "Schriftart..."
        Me._FontButton_2.UseVisualStyleBackColor = False
        '
        '_FontButton_1
        '
        Me._FontButton_1.BackColor = System.Drawing.SystemColors.Control
        Me._FontButton_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FontButton_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FontButton_1.Location = New System.Drawing.Point(192, 528)
        Me._FontButton_1.Name = "_FontButton_1"
        Me._FontButton_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FontButton_1.Size = New System.Drawing.Size(81, 20)
        Me._FontButton_1.TabIndex = 21
        Me._FontButton_1.Text = "Schriftart..."
        Me._FontButton_1.UseVisualStyleBackColor = False
        '
        '_FontButton_0
        '
        Me._FontButton_0.BackColor = System.Drawing.SystemColors.Control
        Me._FontButton_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FontButton_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FontButton_0.Location = New System.Drawing.Point(48, 528)
        Me._FontButton_0.Name = "_FontButton_0"
        Me._FontButton_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FontButton_0.Size = New System.Drawing.Size(81, 20)
        Me._FontButton_0.TabIndex = 20
        Me._FontButton_0.Text = "Schriftart..."
        Me._FontButton_0.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(344, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(121, 30)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Wert am Eingang oder umgerechneter Wert:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(200, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(113, 17)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Tabellenname:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(48, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Eingang:"
        '
        'frmVollBildAIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(618, 656)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 21)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVollBildAIn"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Analoge Eingänge Vollbild"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
