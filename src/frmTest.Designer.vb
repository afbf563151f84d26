<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTest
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
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Command0 As System.Windows.Forms.Button
	Public WithEvents Frame1 As GroupBox
	Public WithEvents Option1_1 As System.Windows.Forms.RadioButton
	Public WithEvents Option1_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame0 As GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.Command0 = New System.Windows.Forms.Button
		Me.Frame0 = New System.Windows.Forms.GroupBox
		Me.Option1_1 = New System.Windows.Forms.RadioButton
		Me.Option1_0 = New System.Windows.Forms.RadioButton
		Me.Frame1.SuspendLayout()
		Me.Frame0.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Command2)
		Me.Frame1.Controls.Add(Command1)
		Me.Frame1.Controls.Add(Command0)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(0, 72)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(289, 49)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		'
		'Command2
		'
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(200, 16)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(81, 25)
		Me.Command2.TabIndex = 6
		Me.Command2.Text = "Abbrechen"
		Me.Command2.UseVisualStyleBackColor = False
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(104, 16)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(81, 25)
		Me.Command1.TabIndex = 5
		Me.Command1.Text = "Speichern"
		Me.Command1.UseVisualStyleBackColor = False
		'
		'Command0
		'
		Me.Command0.BackColor = System.Drawing.SystemColors.Control
		Me.Command0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command0.Location = New System.Drawing.Point(8, 16)
		Me.Command0.Name = "Command0"
		Me.Command0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command0.Size = New System.Drawing.Size(81, 25)
		Me.Command0.TabIndex = 4
		Me.Command0.Text = "OK"
		Me.Command0.UseVisualStyleBackColor = False
		'
		'Frame0
		'
		Me.Frame0.BackColor = System.Drawing.SystemColors.Control
		Me.Frame0.Controls.Add(Option1_1)
		Me.Frame0.Controls.Add(Option1_0)
		Me.Frame0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame0.Location = New System.Drawing.Point(0, 0)
		Me.Frame0.Name = "Frame0"
		Me.Frame0.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame0.Size = New System.Drawing.Size(289, 73)
		Me.Frame0.TabIndex = 0
		Me.Frame0.TabStop = False
		Me.Frame0.Text = "Betrieb"
		'
		'Option1_1
		'
		Me.Option1_1.BackColor = System.Drawing.SystemColors.Control
		Me.Option1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1_1.Location = New System.Drawing.Point(8, 48)
		Me.Option1_1.Name = "Option1_1"
		Me.Option1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option1_1.Size = New System.Drawing.Size(169, 17)
		Me.Option1_1.TabIndex = 3
		Me.Option1_1.TabStop = True
		Me.Option1_1.Text = "Offline-Betrieb"
		Me.Option1_1.UseVisualStyleBackColor = False
		'
		'Option1_0
		'
		Me.Option1_0.BackColor = System.Drawing.SystemColors.Control
		Me.Option1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1_0.Location = New System.Drawing.Point(8, 24)
		Me.Option1_0.Name = "Option1_0"
		Me.Option1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option1_0.Size = New System.Drawing.Size(169, 17)
		Me.Option1_0.TabIndex = 2
		Me.Option1_0.TabStop = True
		Me.Option1_0.Text = "Online-Betrieb"
		Me.Option1_0.UseVisualStyleBackColor = False
		'
		'frmTest
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(288, 120)
		Me.Controls.Add(Frame1)
		Me.Controls.Add(Frame0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTest"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Parameter - Test"
		Me.Frame1.ResumeLayout(False)
		Me.Frame0.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
