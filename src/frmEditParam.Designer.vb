<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmEditParam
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
	Public WithEvents Check2 As System.Windows.Forms.CheckBox
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents Command1_2 As System.Windows.Forms.Button
	Public WithEvents Command1_1 As System.Windows.Forms.Button
	Public WithEvents Command1_0 As System.Windows.Forms.Button
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Picture2 As System.Windows.Forms.PictureBox
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents Label2_1 As System.Windows.Forms.Label
	Public WithEvents Label2_0 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public CommonDialog1Color As System.Windows.Forms.ColorDialog
	Public WithEvents txtTabWidth As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame0 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Check2 = New System.Windows.Forms.CheckBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Command1_2 = New System.Windows.Forms.Button
		Me.Command1_1 = New System.Windows.Forms.Button
		Me.Command1_0 = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Command3 = New System.Windows.Forms.Button
		Me.Command2 = New System.Windows.Forms.Button
		Me.Picture2 = New System.Windows.Forms.PictureBox
		Me.Picture1 = New System.Windows.Forms.PictureBox
		Me.Label2_1 = New System.Windows.Forms.Label
		Me.Label2_0 = New System.Windows.Forms.Label
		Me.Frame0 = New System.Windows.Forms.GroupBox
		Me.Check1 = New System.Windows.Forms.CheckBox
		Me.txtTabWidth = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame0.SuspendLayout()
		Me.SuspendLayout()
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.Check2)
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(0, 184)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(257, 49)
		Me.Frame3.TabIndex = 15
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Befehle"
		Me.Check2.BackColor = System.Drawing.SystemColors.Control
		Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check2.Location = New System.Drawing.Point(8, 20)
		Me.Check2.Name = "Check2"
		Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check2.Size = New System.Drawing.Size(241, 17)
		Me.Check2.TabIndex = 16
		Me.Check2.Text = "Befehle in Großschreibweise anzeigen"
		Me.Check2.UseVisualStyleBackColor = False
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.Command1_2)
		Me.Frame2.Controls.Add(Me.Command1_1)
		Me.Frame2.Controls.Add(Me.Command1_0)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(0, 240)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(257, 65)
		Me.Frame2.TabIndex = 8
		Me.Frame2.TabStop = False
		Me.Command1_2.BackColor = System.Drawing.SystemColors.Control
		Me.Command1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1_2.Location = New System.Drawing.Point(176, 24)
		Me.Command1_2.Name = "Command1_2"
		Me.Command1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1_2.Size = New System.Drawing.Size(68, 25)
		Me.Command1_2.TabIndex = 5
		Me.Command1_2.Text = "Abbrechen"
		Me.Command1_2.UseVisualStyleBackColor = False
		Me.Command1_1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1_1.Location = New System.Drawing.Point(96, 24)
		Me.Command1_1.Name = "Command1_1"
		Me.Command1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1_1.Size = New System.Drawing.Size(65, 25)
		Me.Command1_1.TabIndex = 4
		Me.Command1_1.Text = "Speichern"
		Me.Command1_1.UseVisualStyleBackColor = False
		Me.Command1_0.BackColor = System.Drawing.SystemColors.Control
		Me.Command1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1_0.Location = New System.Drawing.Point(16, 24)
		Me.Command1_0.Name = "Command1_0"
		Me.Command1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1_0.Size = New System.Drawing.Size(65, 25)
		Me.Command1_0.TabIndex = 3
		Me.Command1_0.Text = "OK"
		Me.Command1_0.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Command3)
		Me.Frame1.Controls.Add(Me.Command2)
		Me.Frame1.Controls.Add(Me.Picture2)
		Me.Frame1.Controls.Add(Me.Picture1)
		Me.Frame1.Controls.Add(Me.Label2_1)
		Me.Frame1.Controls.Add(Me.Label2_0)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(0, 96)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(257, 81)
		Me.Frame1.TabIndex = 7
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Farben"
		Me.Command3.BackColor = System.Drawing.SystemColors.Control
		Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command3.Location = New System.Drawing.Point(184, 48)
		Me.Command3.Name = "Command3"
		Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command3.Size = New System.Drawing.Size(65, 25)
		Me.Command3.TabIndex = 2
		Me.Command3.Text = "Ändern"
		Me.Command3.UseVisualStyleBackColor = False
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(184, 16)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(65, 25)
		Me.Command2.TabIndex = 1
		Me.Command2.Text = "Ändern"
		Me.Command2.UseVisualStyleBackColor = False
		Me.Picture2.BackColor = System.Drawing.SystemColors.Control
		Me.Picture2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture2.Location = New System.Drawing.Point(112, 48)
		Me.Picture2.Name = "Picture2"
		Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture2.Size = New System.Drawing.Size(65, 25)
		Me.Picture2.TabIndex = 11
		Me.Picture2.TabStop = False
		Me.Picture1.BackColor = System.Drawing.SystemColors.Control
		Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Location = New System.Drawing.Point(112, 16)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(65, 25)
		Me.Picture1.TabIndex = 10
		Me.Picture1.TabStop = False
		Me.Label2_1.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_1.Location = New System.Drawing.Point(8, 52)
		Me.Label2_1.Name = "Label2_1"
		Me.Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_1.Size = New System.Drawing.Size(97, 25)
		Me.Label2_1.TabIndex = 13
		Me.Label2_1.Text = "Kommentare:"
		Me.Label2_0.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_0.Location = New System.Drawing.Point(8, 20)
		Me.Label2_0.Name = "Label2_0"
		Me.Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_0.Size = New System.Drawing.Size(97, 25)
		Me.Label2_0.TabIndex = 12
		Me.Label2_0.Text = "Schlüsselworte:"
		Me.Frame0.BackColor = System.Drawing.SystemColors.Control
		Me.Frame0.Controls.Add(Me.Check1)
		Me.Frame0.Controls.Add(Me.txtTabWidth)
		Me.Frame0.Controls.Add(Me.Label1)
		Me.Frame0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame0.Location = New System.Drawing.Point(0, 0)
		Me.Frame0.Name = "Frame0"
		Me.Frame0.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame0.Size = New System.Drawing.Size(257, 89)
		Me.Frame0.TabIndex = 6
		Me.Frame0.TabStop = False
		Me.Check1.BackColor = System.Drawing.SystemColors.Control
		Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check1.Location = New System.Drawing.Point(8, 56)
		Me.Check1.Name = "Check1"
		Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check1.Size = New System.Drawing.Size(241, 17)
		Me.Check1.TabIndex = 14
		Me.Check1.Text = "Automatisch Einzug vergrössern"
		Me.Check1.UseVisualStyleBackColor = False
		Me.txtTabWidth.AcceptsReturn = True
		Me.txtTabWidth.BackColor = System.Drawing.SystemColors.Window
		Me.txtTabWidth.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabWidth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabWidth.HideSelection = False
		Me.txtTabWidth.Location = New System.Drawing.Point(136, 21)
		Me.txtTabWidth.MaxLength = 2
		Me.txtTabWidth.Name = "txtTabWidth"
		Me.txtTabWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabWidth.Size = New System.Drawing.Size(41, 20)
		Me.txtTabWidth.TabIndex = 0
		Me.txtTabWidth.Text = "0"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(121, 17)
		Me.Label1.TabIndex = 9
		Me.Label1.Text = "Tab-Schrittweite :"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(256, 305)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmEditParam"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Einstellungen Editor"
		Me.Frame3.ResumeLayout(False)
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame0.ResumeLayout(False)
		Me.Frame0.PerformLayout()
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
