<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmWindow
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
	Public CommonDialog1Font As System.Windows.Forms.FontDialog
	Public WithEvents FontButton As System.Windows.Forms.Button
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWindow))
Me.components = New System.ComponentModel.Container()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.CommonDialog1Font = New System.Windows.Forms.FontDialog
Me.FontButton = New System.Windows.Forms.Button
Me.Text1 = New System.Windows.Forms.TextBox
Me.SuspendLayout()
ToolTip1.Active = True
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "Form1"
Me.ClientSize = New System.Drawing.Size(312, 214)
Me.Location = New System.Drawing.Point(4, 22)
Me.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
Me.ControlBox = True
Me.Enabled = True
Me.KeyPreview = False
Me.MaximizeBox = True
Me.MinimizeBox = True
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = True
Me.HelpButton = False
Me.WindowState = System.Windows.Forms.FormWindowState.Normal
Me.Name = "frmWindow"
FontButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
FontButton.Text = "Schriftart einstellen..."
FontButton.Size = New System.Drawing.Size(161, 20)
FontButton.Location = New System.Drawing.Point(8, 192)
FontButton.TabIndex = 1
FontButton.BackColor = System.Drawing.SystemColors.Control
FontButton.CausesValidation = True
FontButton.Enabled = True
FontButton.ForeColor = System.Drawing.SystemColors.ControlText
FontButton.Cursor = System.Windows.Forms.Cursors.Default
FontButton.RightToLeft = System.Windows.Forms.RightToLeft.No
FontButton.TabStop = True
FontButton.Name = "FontButton"
Text1.AutoSize = False
Text1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Text1.Size = New System.Drawing.Size(281, 177)
Text1.Location = New System.Drawing.Point(0, 8)
Text1.ReadOnly = True
Text1.Multiline = True
Text1.TabIndex = 0
Text1.Text = "Text1"
Text1.AcceptsReturn = True
Text1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Text1.BackColor = System.Drawing.SystemColors.Window
Text1.CausesValidation = True
Text1.Enabled = True
Text1.ForeColor = System.Drawing.SystemColors.WindowText
Text1.HideSelection = True
Text1.MaxLength = 0
Text1.Cursor = System.Windows.Forms.Cursors.IBeam
Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
Text1.ScrollBars = System.Windows.Forms.ScrollBars.None
Text1.TabStop = True
Text1.Visible = True
Text1.BorderStyle = System.Windows.Forms.BorderStyle.None
Text1.Name = "Text1"
Me.Controls.Add(FontButton)
Me.Controls.Add(Text1)
Me.ResumeLayout(False)
Me.PerformLayout()
	End Sub
#End Region 
    End Class 
