<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDigiOut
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
	Public WithEvents _Check1_0 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_1 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_2 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_3 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_4 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_5 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_6 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_7 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_8 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_9 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_10 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_11 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_12 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_13 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_14 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_15 As System.Windows.Forms.CheckBox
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
		Me._Check1_0 = New System.Windows.Forms.CheckBox
		Me._Check1_1 = New System.Windows.Forms.CheckBox
		Me._Check1_2 = New System.Windows.Forms.CheckBox
		Me._Check1_3 = New System.Windows.Forms.CheckBox
		Me._Check1_4 = New System.Windows.Forms.CheckBox
		Me._Check1_5 = New System.Windows.Forms.CheckBox
		Me._Check1_6 = New System.Windows.Forms.CheckBox
		Me._Check1_7 = New System.Windows.Forms.CheckBox
		Me._Check1_8 = New System.Windows.Forms.CheckBox
		Me._Check1_9 = New System.Windows.Forms.CheckBox
		Me._Check1_10 = New System.Windows.Forms.CheckBox
		Me._Check1_11 = New System.Windows.Forms.CheckBox
		Me._Check1_12 = New System.Windows.Forms.CheckBox
		Me._Check1_13 = New System.Windows.Forms.CheckBox
		Me._Check1_14 = New System.Windows.Forms.CheckBox
		Me._Check1_15 = New System.Windows.Forms.CheckBox
		Me.Command4 = New System.Windows.Forms.Button
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.SuspendLayout()
		Me.Command3.BackColor = System.Drawing.SystemColors.Control
		Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command3.Location = New System.Drawing.Point(128, 300)
		Me.Command3.Name = "Command3"
		Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command3.Size = New System.Drawing.Size(105, 25)
		Me.Command3.TabIndex = 19
		Me.Command3.Text = "Abbrechen"
		Me.Command3.UseVisualStyleBackColor = False
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(8, 40)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(105, 25)
		Me.Command2.TabIndex = 16
		Me.Command2.Text = "Ausführen"
		Me.Command2.UseVisualStyleBackColor = False
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(128, 40)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(105, 25)
		Me.Command1.TabIndex = 17
		Me.Command1.Text = "Einfügen"
		Me.Command1.UseVisualStyleBackColor = False
		Me._Check1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_0.Location = New System.Drawing.Point(16, 20)
		Me._Check1_0.Name = "_Check1_0"
		Me._Check1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_0.Size = New System.Drawing.Size(97, 17)
		Me._Check1_0.TabIndex = 0
		Me._Check1_0.Text = "DOUT  1"
		Me._Check1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_1.Location = New System.Drawing.Point(128, 20)
		Me._Check1_1.Name = "_Check1_1"
		Me._Check1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_1.Size = New System.Drawing.Size(97, 17)
		Me._Check1_1.TabIndex = 1
		Me._Check1_1.Text = "DOUT  2"
		Me._Check1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_2.Location = New System.Drawing.Point(16, 44)
		Me._Check1_2.Name = "_Check1_2"
		Me._Check1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_2.Size = New System.Drawing.Size(97, 17)
		Me._Check1_2.TabIndex = 2
		Me._Check1_2.Text = "DOUT  3"
		Me._Check1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_3.Location = New System.Drawing.Point(128, 44)
		Me._Check1_3.Name = "_Check1_3"
		Me._Check1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_3.Size = New System.Drawing.Size(97, 17)
		Me._Check1_3.TabIndex = 3
		Me._Check1_3.Text = "DOUT  4"
		Me._Check1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_4.Location = New System.Drawing.Point(16, 68)
		Me._Check1_4.Name = "_Check1_4"
		Me._Check1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_4.Size = New System.Drawing.Size(97, 17)
		Me._Check1_4.TabIndex = 4
		Me._Check1_4.Text = "DOUT  5"
		Me._Check1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_5.Location = New System.Drawing.Point(128, 68)
		Me._Check1_5.Name = "_Check1_5"
		Me._Check1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_5.Size = New System.Drawing.Size(97, 17)
		Me._Check1_5.TabIndex = 5
		Me._Check1_5.Text = "DOUT  6"
		Me._Check1_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_6.Location = New System.Drawing.Point(16, 92)
		Me._Check1_6.Name = "_Check1_6"
		Me._Check1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_6.Size = New System.Drawing.Size(97, 17)
		Me._Check1_6.TabIndex = 6
		Me._Check1_6.Text = "DOUT  7"
		Me._Check1_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_7.Location = New System.Drawing.Point(128, 92)
		Me._Check1_7.Name = "_Check1_7"
		Me._Check1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_7.Size = New System.Drawing.Size(97, 17)
		Me._Check1_7.TabIndex = 7
		Me._Check1_7.Text = "DOUT  8"
		Me._Check1_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_8.Location = New System.Drawing.Point(16, 116)
		Me._Check1_8.Name = "_Check1_8"
		Me._Check1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_8.Size = New System.Drawing.Size(97, 17)
		Me._Check1_8.TabIndex = 8
		Me._Check1_8.Text = "DOUT  9"
		Me._Check1_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_9.Location = New System.Drawing.Point(128, 116)
		Me._Check1_9.Name = "_Check1_9"
		Me._Check1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_9.Size = New System.Drawing.Size(97, 17)
		Me._Check1_9.TabIndex = 9
		Me._Check1_9.Text = "DOUT 10"
		Me._Check1_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_10.Location = New System.Drawing.Point(16, 140)
		Me._Check1_10.Name = "_Check1_10"
		Me._Check1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_10.Size = New System.Drawing.Size(97, 17)
		Me._Check1_10.TabIndex = 10
		Me._Check1_10.Text = "DOUT 11"
		Me._Check1_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_11.Location = New System.Drawing.Point(128, 140)
		Me._Check1_11.Name = "_Check1_11"
		Me._Check1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_11.Size = New System.Drawing.Size(97, 17)
		Me._Check1_11.TabIndex = 11
		Me._Check1_11.Text = "DOUT 12"
		Me._Check1_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_12.Location = New System.Drawing.Point(16, 164)
		Me._Check1_12.Name = "_Check1_12"
		Me._Check1_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_12.Size = New System.Drawing.Size(97, 17)
		Me._Check1_12.TabIndex = 12
		Me._Check1_12.Text = "DOUT 13"
		Me._Check1_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_13.Location = New System.Drawing.Point(128, 164)
		Me._Check1_13.Name = "_Check1_13"
		Me._Check1_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_13.Size = New System.Drawing.Size(97, 17)
		Me._Check1_13.TabIndex = 13
		Me._Check1_13.Text = "DOUT 14"
		Me._Check1_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_14.Location = New System.Drawing.Point(16, 188)
		Me._Check1_14.Name = "_Check1_14"
		Me._Check1_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_14.Size = New System.Drawing.Size(97, 17)
		Me._Check1_14.TabIndex = 14
		Me._Check1_14.Text = "DOUT 15"
		Me._Check1_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_15.Location = New System.Drawing.Point(128, 188)
		Me._Check1_15.Name = "_Check1_15"
		Me._Check1_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_15.Size = New System.Drawing.Size(97, 17)
		Me._Check1_15.TabIndex = 15
		Me._Check1_15.Text = "DOUT 16"
		Me.Command4.BackColor = System.Drawing.SystemColors.Control
		Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command4.Location = New System.Drawing.Point(8, 16)
		Me.Command4.Name = "Command4"
		Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command4.Size = New System.Drawing.Size(105, 25)
		Me.Command4.TabIndex = 18
		Me.Command4.Text = "Rücksetzen (ESC)"
		Me.Command4.UseVisualStyleBackColor = False
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.Text2)
		Me.Frame2.Controls.Add(Me.Command2)
		Me.Frame2.Controls.Add(Me.Command1)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(0, 212)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(241, 73)
		Me.Frame2.TabIndex = 21
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Befehl für Digitalausgabe :"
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
		Me.Frame1.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.Frame1.Controls.Add(Me._Check1_0)
		Me.Frame1.Controls.Add(Me._Check1_1)
		Me.Frame1.Controls.Add(Me._Check1_2)
		Me.Frame1.Controls.Add(Me._Check1_3)
		Me.Frame1.Controls.Add(Me._Check1_4)
		Me.Frame1.Controls.Add(Me._Check1_5)
		Me.Frame1.Controls.Add(Me._Check1_6)
		Me.Frame1.Controls.Add(Me._Check1_7)
		Me.Frame1.Controls.Add(Me._Check1_8)
		Me.Frame1.Controls.Add(Me._Check1_9)
		Me.Frame1.Controls.Add(Me._Check1_10)
		Me.Frame1.Controls.Add(Me._Check1_11)
		Me.Frame1.Controls.Add(Me._Check1_12)
		Me.Frame1.Controls.Add(Me._Check1_13)
		Me.Frame1.Controls.Add(Me._Check1_14)
		Me.Frame1.Controls.Add(Me._Check1_15)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(0, 0)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(241, 213)
		Me.Frame1.TabIndex = 20
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Ausgänge einstellen :"
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.Command4)
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(0, 284)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(241, 49)
		Me.Frame3.TabIndex = 22
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Allgemein :"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(243, 333)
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
		Me.Name = "frmDigiOut"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Digitale Ausgänge"
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
