<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBefehlTool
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
	Public WithEvents Combo1 As System.Windows.Forms.ComboBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Combo2 As System.Windows.Forms.ComboBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBefehlTool))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.Combo1 = New System.Windows.Forms.ComboBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Combo2 = New System.Windows.Forms.ComboBox
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmBefehlTool
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = "OBRIVO Programmierhilfe"
        Me.ClientSize = New System.Drawing.Size(253, 123)
        Me.Location = New System.Drawing.Point(3, 21)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmBefehlTool"
        '
        'Frame2
        '
        Me.Frame2.Text = "Befehl/Funktion wählen :"
        Me.Frame2.Size = New System.Drawing.Size(249, 49)
        Me.Frame2.Location = New System.Drawing.Point(0, 56)
        Me.Frame2.TabIndex = 2
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Enabled = True
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Visible = True
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.Name = "Frame2"
        '
        'Command2
        '
        Me.Command2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Command2.Text = "?"
        Me.Command2.Size = New System.Drawing.Size(22, 21)
        Me.Command2.Location = New System.Drawing.Point(219, 16)
        Me.Command2.TabIndex = 5
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.CausesValidation = True
        Me.Command2.Enabled = True
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.TabStop = True
        Me.Command2.Name = "Command2"
        '
        'Command1
        '
        Me.Command1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Command1.Text = "Einfügen"
        Me.Command1.Size = New System.Drawing.Size(57, 21)
        Me.Command1.Location = New System.Drawing.Point(156, 16)
        Me.Command1.TabIndex = 4
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.CausesValidation = True
        Me.Command1.Enabled = True
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.TabStop = True
        Me.Command1.Name = "Command1"
        '
        'Combo1
        '
        Me.Combo1.Size = New System.Drawing.Size(141, 21)
        Me.Combo1.Location = New System.Drawing.Point(8, 16)
        Me.Combo1.Sorted = True
        Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Combo1, "Verfügbare Befehle")
        Me.Combo1.BackColor = System.Drawing.SystemColors.Window
        Me.Combo1.CausesValidation = True
        Me.Combo1.Enabled = True
        Me.Combo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo1.IntegralHeight = True
        Me.Combo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Combo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo1.TabStop = True
        Me.Combo1.Visible = True
        Me.Combo1.Name = "Combo1"
        '
        'Frame1
        '
        Me.Frame1.Text = "Vorauswahl :"
        Me.Frame1.Size = New System.Drawing.Size(249, 49)
        Me.Frame1.Location = New System.Drawing.Point(0, 0)
        Me.Frame1.TabIndex = 0
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Enabled = True
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Visible = True
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Name = "Frame1"
        '
        'Combo2
        '
        Me.Combo2.Size = New System.Drawing.Size(233, 21)
        Me.Combo2.Location = New System.Drawing.Point(8, 16)
        Me.Combo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo2.TabIndex = 1
        Me.Combo2.BackColor = System.Drawing.SystemColors.Window
        Me.Combo2.CausesValidation = True
        Me.Combo2.Enabled = True
        Me.Combo2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo2.IntegralHeight = True
        Me.Combo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Combo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo2.Sorted = False
        Me.Combo2.TabStop = True
        Me.Combo2.Visible = True
        Me.Combo2.Name = "Combo2"
        '
        'frmBefehlTool
        '
        Me.Controls.Add(Frame2)
        Me.Controls.Add(Frame1)
        Me.Frame2.Controls.Add(Command2)
        Me.Frame2.Controls.Add(Command1)
        Me.Frame2.Controls.Add(Combo1)
        Me.Frame1.Controls.Add(Combo2)
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
