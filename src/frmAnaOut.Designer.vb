<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnaOut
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
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _Text1_7 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_6 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_5 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_4 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_3 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_2 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_1 As System.Windows.Forms.TextBox
	Public WithEvents _Text1_0 As System.Windows.Forms.TextBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Command4 As System.Windows.Forms.Button
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Command3 = New System.Windows.Forms.Button
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me._Text1_7 = New System.Windows.Forms.TextBox
		Me._Text1_6 = New System.Windows.Forms.TextBox
		Me._Text1_5 = New System.Windows.Forms.TextBox
		Me._Text1_4 = New System.Windows.Forms.TextBox
		Me._Text1_3 = New System.Windows.Forms.TextBox
		Me._Text1_2 = New System.Windows.Forms.TextBox
		Me._Text1_1 = New System.Windows.Forms.TextBox
		Me._Text1_0 = New System.Windows.Forms.TextBox
		Me.Command4 = New System.Windows.Forms.Button
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Slider4 = New System.Windows.Forms.TrackBar
		Me.Slider3 = New System.Windows.Forms.TrackBar
		Me.Slider2 = New System.Windows.Forms.TrackBar
		Me.Slider1 = New System.Windows.Forms.TrackBar
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Frame2.SuspendLayout()
		CType(Me.Slider4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Slider3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Slider2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Slider1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.SuspendLayout()
		Me.Command3.BackColor = System.Drawing.SystemColors.Control
		Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command3.Location = New System.Drawing.Point(128, 200)
		Me.Command3.Name = "Command3"
		Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command3.Size = New System.Drawing.Size(105, 25)
		Me.Command3.TabIndex = 2
		Me.Command3.Text = "Abbrechen"
		Me.ToolTip1.SetToolTip(Me.Command3, "Fenster schließen")
		Me.Command3.UseVisualStyleBackColor = False
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(8, 40)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(105, 25)
		Me.Command2.TabIndex = 11
		Me.Command2.Text = "Ausführen"
		Me.ToolTip1.SetToolTip(Me.Command2, "Befehl von OBRIVO ausführen")
		Me.Command2.UseVisualStyleBackColor = False
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(128, 40)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(105, 25)
		Me.Command1.TabIndex = 12
		Me.Command1.Text = "Einfügen"
		Me.ToolTip1.SetToolTip(Me.Command1, "Befehl im Editor einfügen")
		Me.Command1.UseVisualStyleBackColor = False
		Me._Text1_7.AcceptsReturn = True
		Me._Text1_7.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text1_7.Location = New System.Drawing.Point(196, 84)
		Me._Text1_7.MaxLength = 3
		Me._Text1_7.Name = "_Text1_7"
		Me._Text1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_7.Size = New System.Drawing.Size(41, 20)
		Me._Text1_7.TabIndex = 10
		Me.ToolTip1.SetToolTip(Me._Text1_7, "Analogausgang4")
		Me._Text1_6.AcceptsReturn = True
		Me._Text1_6.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text1_6.Location = New System.Drawing.Point(76, 84)
		Me._Text1_6.MaxLength = 3
		Me._Text1_6.Name = "_Text1_6"
		Me._Text1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_6.Size = New System.Drawing.Size(41, 20)
		Me._Text1_6.TabIndex = 9
		Me.ToolTip1.SetToolTip(Me._Text1_6, "Analogausgang3")
		Me._Text1_5.AcceptsReturn = True
		Me._Text1_5.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text1_5.Location = New System.Drawing.Point(196, 36)
		Me._Text1_5.MaxLength = 3
		Me._Text1_5.Name = "_Text1_5"
		Me._Text1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_5.Size = New System.Drawing.Size(41, 20)
		Me._Text1_5.TabIndex = 8
		Me.ToolTip1.SetToolTip(Me._Text1_5, "Analogausgang2")
		Me._Text1_4.AcceptsReturn = True
		Me._Text1_4.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Text1_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text1_4.Location = New System.Drawing.Point(76, 36)
		Me._Text1_4.MaxLength = 3
		Me._Text1_4.Name = "_Text1_4"
		Me._Text1_4.Size = New System.Drawing.Size(41, 20)
		Me._Text1_4.TabIndex = 7
		Me.ToolTip1.SetToolTip(Me._Text1_4, "Analogausgang1")
		Me._Text1_3.AcceptsReturn = True
		Me._Text1_3.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_3.Cursor = System.Windows.Forms.Cursors.Arrow
		Me._Text1_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text1_3.Location = New System.Drawing.Point(124, 84)
		Me._Text1_3.MaxLength = 0
		Me._Text1_3.Name = "_Text1_3"
		Me._Text1_3.ReadOnly = True
		Me._Text1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_3.Size = New System.Drawing.Size(65, 20)
		Me._Text1_3.TabIndex = 6
		Me._Text1_3.Text = "Text1"
		Me.ToolTip1.SetToolTip(Me._Text1_3, "Text für Ausgang4")
		Me._Text1_2.AcceptsReturn = True
		Me._Text1_2.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_2.Cursor = System.Windows.Forms.Cursors.Arrow
		Me._Text1_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text1_2.Location = New System.Drawing.Point(4, 84)
		Me._Text1_2.MaxLength = 0
		Me._Text1_2.Name = "_Text1_2"
		Me._Text1_2.ReadOnly = True
		Me._Text1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_2.Size = New System.Drawing.Size(65, 20)
		Me._Text1_2.TabIndex = 5
		Me._Text1_2.Text = "Text1"
		Me.ToolTip1.SetToolTip(Me._Text1_2, "Text für Ausgang3")
		Me._Text1_1.AcceptsReturn = True
		Me._Text1_1.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_1.Cursor = System.Windows.Forms.Cursors.Arrow
		Me._Text1_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text1_1.Location = New System.Drawing.Point(124, 36)
		Me._Text1_1.MaxLength = 0
		Me._Text1_1.Name = "_Text1_1"
		Me._Text1_1.ReadOnly = True
		Me._Text1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_1.Size = New System.Drawing.Size(65, 20)
		Me._Text1_1.TabIndex = 4
		Me._Text1_1.Text = "Text1"
		Me.ToolTip1.SetToolTip(Me._Text1_1, "Text für Ausgang2")
		Me._Text1_0.AcceptsReturn = True
		Me._Text1_0.BackColor = System.Drawing.SystemColors.Window
		Me._Text1_0.Cursor = System.Windows.Forms.Cursors.Arrow
		Me._Text1_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Text1_0.Location = New System.Drawing.Point(4, 36)
		Me._Text1_0.MaxLength = 0
		Me._Text1_0.Name = "_Text1_0"
		Me._Text1_0.ReadOnly = True
		Me._Text1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text1_0.Size = New System.Drawing.Size(65, 20)
		Me._Text1_0.TabIndex = 3
		Me._Text1_0.Text = "Text1"
		Me.ToolTip1.SetToolTip(Me._Text1_0, "Text für Ausgang1")
		Me.Command4.BackColor = System.Drawing.SystemColors.Control
		Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command4.Location = New System.Drawing.Point(8, 16)
		Me.Command4.Name = "Command4"
		Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command4.Size = New System.Drawing.Size(105, 25)
		Me.Command4.TabIndex = 19
		Me.Command4.Text = "Rücksetzen (ESC)"
		Me.ToolTip1.SetToolTip(Me.Command4, "Alle Ausgänge auf 0 setzen")
		Me.Command4.UseVisualStyleBackColor = False

		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.Text2)
		Me.Frame2.Controls.Add(Me.Command2)
		Me.Frame2.Controls.Add(Me.Command1)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(0, 112)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(241, 73)
		Me.Frame2.TabIndex = 13
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Befehl für Spannungsausgabe:"
		Me.Text2.AcceptsReturn = True
		Me.Text2.BackColor = System.Drawing.SystemColors.Highlight
		Me.Text2.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.Text2.ForeColor = System.Drawing.SystemColors.Window
		Me.Text2.Location = New System.Drawing.Point(8, 16)
		Me.Text2.MaxLength = 0
		Me.Text2.Name = "Text2"
		Me.Text2.ReadOnly = True
		Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text2.Size = New System.Drawing.Size(225, 20)
		Me.Text2.TabIndex = 0
		Me.Text2.TabStop = False

		Me.Slider4.AutoSize = False
		Me.Slider4.Location = New System.Drawing.Point(124, 64)
		Me.Slider4.Name = "Slider4"
		Me.Slider4.Size = New System.Drawing.Size(113, 17)
		Me.Slider4.TabIndex = 18

		Me.Slider3.AutoSize = False
		Me.Slider3.Location = New System.Drawing.Point(4, 64)
		Me.Slider3.Name = "Slider3"
		Me.Slider3.Size = New System.Drawing.Size(113, 17)
		Me.Slider3.TabIndex = 17

		Me.Slider2.AutoSize = False
		Me.Slider2.Location = New System.Drawing.Point(124, 16)
		Me.Slider2.Name = "Slider2"
		Me.Slider2.Size = New System.Drawing.Size(113, 17)
		Me.Slider2.TabIndex = 16

		Me.Slider1.AutoSize = False
		Me.Slider1.Location = New System.Drawing.Point(4, 16)
		Me.Slider1.Name = "Slider1"
		Me.Slider1.Size = New System.Drawing.Size(113, 17)
		Me.Slider1.TabIndex = 15

		Me.Frame1.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.Frame1.Controls.Add(Me.Slider4)
		Me.Frame1.Controls.Add(Me.Slider3)
		Me.Frame1.Controls.Add(Me.Slider2)
		Me.Frame1.Controls.Add(Me.Slider1)
		Me.Frame1.Controls.Add(Me._Text1_7)
		Me.Frame1.Controls.Add(Me._Text1_6)
		Me.Frame1.Controls.Add(Me._Text1_5)
		Me.Frame1.Controls.Add(Me._Text1_4)
		Me.Frame1.Controls.Add(Me._Text1_3)
		Me.Frame1.Controls.Add(Me._Text1_2)
		Me.Frame1.Controls.Add(Me._Text1_1)
		Me.Frame1.Controls.Add(Me._Text1_0)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(0, 0)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(241, 113)
		Me.Frame1.TabIndex = 14
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Ausgänge einstellen:"
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.Command4)
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(0, 184)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(241, 49)
		Me.Frame3.TabIndex = 1
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Allgemein:"

		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(243, 233)
		Me.Controls.Add(Me.Command3)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame3)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(442, 61)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAnaOut"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Analoge Ausgänge"
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		CType(Me.Slider4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Slider3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Slider2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Slider1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Frame3.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Slider1 As System.Windows.Forms.TrackBar
	Friend WithEvents Slider2 As System.Windows.Forms.TrackBar
	Friend WithEvents Slider3 As System.Windows.Forms.TrackBar
	Friend WithEvents Slider4 As System.Windows.Forms.TrackBar
#End Region
End Class
