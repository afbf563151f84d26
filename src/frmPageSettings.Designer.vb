<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPageSettings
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
	Public WithEvents Command1_2 As System.Windows.Forms.Button
	Public WithEvents Command1_1 As System.Windows.Forms.Button
	Public WithEvents Command1_0 As System.Windows.Forms.Button
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents Check2 As System.Windows.Forms.CheckBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Command1_2 = New System.Windows.Forms.Button
		Me.Command1_1 = New System.Windows.Forms.Button
		Me.Command1_0 = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Check1 = New System.Windows.Forms.CheckBox
		Me.Check2 = New System.Windows.Forms.CheckBox
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.Command1_2)
		Me.Frame2.Controls.Add(Me.Command1_1)
		Me.Frame2.Controls.Add(Me.Command1_0)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(0, 112)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(257, 65)
		Me.Frame2.TabIndex = 1
		Me.Frame2.TabStop = False
		Me.Command1_2.BackColor = System.Drawing.SystemColors.Control
		Me.Command1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1_2.Location = New System.Drawing.Point(176, 24)
		Me.Command1_2.Name = "Command1_2"
		Me.Command1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1_2.Size = New System.Drawing.Size(68, 25)
		Me.Command1_2.TabIndex = 2
		Me.Command1_2.Text = "Abbrechen"
		Me.Command1_2.UseVisualStyleBackColor = False
		Me.Command1_1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1_1.Location = New System.Drawing.Point(96, 24)
		Me.Command1_1.Name = "Command1_1"
		Me.Command1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1_1.Size = New System.Drawing.Size(65, 25)
		Me.Command1_1.TabIndex = 1
		Me.Command1_1.Text = "Speichern"
		Me.Command1_1.UseVisualStyleBackColor = False
		Me.Command1_0.BackColor = System.Drawing.SystemColors.Control
		Me.Command1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1_0.Location = New System.Drawing.Point(16, 24)
		Me.Command1_0.Name = "Command1_0"
		Me.Command1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1_0.Size = New System.Drawing.Size(65, 25)
		Me.Command1_0.TabIndex = 0
		Me.Command1_0.Text = "OK"
		Me.Command1_0.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Check1)
		Me.Frame1.Controls.Add(Me.Check2)
		Me.Frame1.Controls.Add(Me.Text1)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(0, 0)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(257, 105)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Drucken :"
		Me.Check1.BackColor = System.Drawing.SystemColors.Control
		Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check1.Location = New System.Drawing.Point(8, 20)
		Me.Check1.Name = "Check1"
		Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check1.Size = New System.Drawing.Size(241, 17)
		Me.Check1.TabIndex = 0
		Me.Check1.Text = "Kopfzeile (Datum, Dateiname)"
		Me.Check1.UseVisualStyleBackColor = False
		Me.Check2.BackColor = System.Drawing.SystemColors.Control
		Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check2.Location = New System.Drawing.Point(8, 44)
		Me.Check2.Name = "Check2"
		Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check2.Size = New System.Drawing.Size(241, 17)
		Me.Check2.TabIndex = 1
		Me.Check2.Text = "Fußzeile (Autor, Seitenzahl)"
		Me.Check2.UseVisualStyleBackColor = False
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 75)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(49, 17)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Autor :"
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(64, 72)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(185, 20)
		Me.Text1.TabIndex = 2
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(256, 177)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPageSettings"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Seite einrichten"
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
