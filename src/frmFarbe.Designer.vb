<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFarbe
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
	Public WithEvents Command1_0 As System.Windows.Forms.Button
	Public WithEvents Command1_1 As System.Windows.Forms.Button
	Public WithEvents Command1_2 As System.Windows.Forms.Button
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents Label2_0 As System.Windows.Forms.Label
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Picture2 As System.Windows.Forms.PictureBox
	Public WithEvents Label2_1 As System.Windows.Forms.Label
	Public WithEvents Command4 As System.Windows.Forms.Button
	Public WithEvents Picture3 As System.Windows.Forms.PictureBox
	Public WithEvents Label2_2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public CommonDialog1Color As System.Windows.Forms.ColorDialog
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Command1_0 = New System.Windows.Forms.Button
		Me.Command1_1 = New System.Windows.Forms.Button
		Me.Command1_2 = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Command2 = New System.Windows.Forms.Button
		Me.Picture1 = New System.Windows.Forms.PictureBox
		Me.Label2_0 = New System.Windows.Forms.Label
		Me.Command3 = New System.Windows.Forms.Button
		Me.Picture2 = New System.Windows.Forms.PictureBox
		Me.Label2_1 = New System.Windows.Forms.Label
		Me.Command4 = New System.Windows.Forms.Button
		Me.Picture3 = New System.Windows.Forms.PictureBox
		Me.Label2_2 = New System.Windows.Forms.Label
		Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.Command1_0)
		Me.Frame2.Controls.Add(Me.Command1_1)
		Me.Frame2.Controls.Add(Me.Command1_2)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(0, 120)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(257, 65)
		Me.Frame2.TabIndex = 1
		Me.Frame2.TabStop = False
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
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Command2)
		Me.Frame1.Controls.Add(Me.Picture1)
		Me.Frame1.Controls.Add(Me.Label2_0)
		Me.Frame1.Controls.Add(Me.Command3)
		Me.Frame1.Controls.Add(Me.Picture2)
		Me.Frame1.Controls.Add(Me.Label2_1)
		Me.Frame1.Controls.Add(Me.Command4)
		Me.Frame1.Controls.Add(Me.Picture3)
		Me.Frame1.Controls.Add(Me.Label2_2)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(0, 0)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(257, 113)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Farben :"
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(184, 16)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(65, 25)
		Me.Command2.TabIndex = 0
		Me.Command2.Text = "Ändern"
		Me.Command2.UseVisualStyleBackColor = False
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
		Me.Label2_0.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_0.Location = New System.Drawing.Point(8, 20)
		Me.Label2_0.Name = "Label2_0"
		Me.Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_0.Size = New System.Drawing.Size(97, 25)
		Me.Label2_0.TabIndex = 13
		Me.Label2_0.Text = "Hintergrund :"
		Me.Command3.BackColor = System.Drawing.SystemColors.Control
		Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command3.Location = New System.Drawing.Point(184, 48)
		Me.Command3.Name = "Command3"
		Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command3.Size = New System.Drawing.Size(65, 25)
		Me.Command3.TabIndex = 1
		Me.Command3.Text = "Ändern"
		Me.Command3.UseVisualStyleBackColor = False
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
		Me.Label2_1.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_1.Location = New System.Drawing.Point(8, 52)
		Me.Label2_1.Name = "Label2_1"
		Me.Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_1.Size = New System.Drawing.Size(97, 25)
		Me.Label2_1.TabIndex = 14
		Me.Label2_1.Text = "Pins :"
		Me.Command4.BackColor = System.Drawing.SystemColors.Control
		Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command4.Location = New System.Drawing.Point(184, 80)
		Me.Command4.Name = "Command4"
		Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command4.Size = New System.Drawing.Size(65, 25)
		Me.Command4.TabIndex = 2
		Me.Command4.Text = "Ändern"
		Me.Command4.UseVisualStyleBackColor = False
		Me.Picture3.BackColor = System.Drawing.SystemColors.Control
		Me.Picture3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Picture3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture3.Location = New System.Drawing.Point(112, 80)
		Me.Picture3.Name = "Picture3"
		Me.Picture3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture3.Size = New System.Drawing.Size(65, 25)
		Me.Picture3.TabIndex = 12
		Me.Picture3.TabStop = False
		Me.Label2_2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_2.Location = New System.Drawing.Point(8, 84)
		Me.Label2_2.Name = "Label2_2"
		Me.Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_2.Size = New System.Drawing.Size(97, 25)
		Me.Label2_2.TabIndex = 15
		Me.Label2_2.Text = "Beschriftung :"
		Me.CommonDialog1Color.AllowFullOpen = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(256, 185)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmFarbe"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Farben"
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
