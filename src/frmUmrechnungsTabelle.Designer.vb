<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUmrechnungsTabelle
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
	Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Option1 As System.Windows.Forms.RadioButton
	Public WithEvents Option2 As System.Windows.Forms.RadioButton
	Public WithEvents Option3 As System.Windows.Forms.RadioButton
	Public WithEvents Option4 As System.Windows.Forms.RadioButton
	Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView
	Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column4 As System.Windows.Forms.DataGridViewCheckBoxColumn
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Command4 As System.Windows.Forms.Button
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents Command5 As System.Windows.Forms.Button
	Public WithEvents Command6 As System.Windows.Forms.Button
	Public WithEvents Command7 As System.Windows.Forms.Button
	Public WithEvents Frame7 As System.Windows.Forms.GroupBox
	Public WithEvents Command8 As System.Windows.Forms.Button
	Public WithEvents Command9 As System.Windows.Forms.Button
	Public WithEvents Command10 As System.Windows.Forms.Button
	Public WithEvents Frame8 As System.Windows.Forms.GroupBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents Frame6 As System.Windows.Forms.GroupBox
	Public WithEvents Frame9 As System.Windows.Forms.GroupBox
	Public WithEvents Frame10 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
		Me.Label1 = New System.Windows.Forms.Label
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Text3 = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Option1 = New System.Windows.Forms.RadioButton
		Me.Option2 = New System.Windows.Forms.RadioButton
		Me.Option3 = New System.Windows.Forms.RadioButton
		Me.Option4 = New System.Windows.Forms.RadioButton
		Me.DataGridView1 = New System.Windows.Forms.DataGridView
		Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column4 = New System.Windows.Forms.DataGridViewCheckBoxColumn
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Command1 = New System.Windows.Forms.Button
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command3 = New System.Windows.Forms.Button
		Me.Command4 = New System.Windows.Forms.Button
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.Command5 = New System.Windows.Forms.Button
		Me.Command6 = New System.Windows.Forms.Button
		Me.Command7 = New System.Windows.Forms.Button
		Me.Frame7 = New System.Windows.Forms.GroupBox
		Me.Command8 = New System.Windows.Forms.Button
		Me.Command9 = New System.Windows.Forms.Button
		Me.Command10 = New System.Windows.Forms.Button
		Me.Frame8 = New System.Windows.Forms.GroupBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Frame5 = New System.Windows.Forms.GroupBox
		Me.Frame6 = New System.Windows.Forms.GroupBox
		Me.Frame9 = New System.Windows.Forms.GroupBox
		Me.Frame10 = New System.Windows.Forms.GroupBox
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame3.SuspendLayout()
		Me.Frame4.SuspendLayout()
		Me.Frame7.SuspendLayout()
		Me.Frame8.SuspendLayout()
		Me.SuspendLayout()
		'
		'CommonDialog1Save
		'
		Me.CommonDialog1Save.DefaultExt = "ctb"
		Me.CommonDialog1Save.Filter = "OBRIVO-Umrechnungstabelle (*.ctb)|*.ctb|Text (*.txt)|*.txt"
		Me.CommonDialog1Save.Title = "Umrechnungstabelle sichern"
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(12, 22)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(64, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Name :"
		'
		'Text1
		'
		Me.Text1.Location = New System.Drawing.Point(80, 19)
		Me.Text1.Name = "Text1"
		Me.Text1.Size = New System.Drawing.Size(308, 20)
		Me.Text1.TabIndex = 1
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(12, 48)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(64, 17)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Einheit :"
		'
		'Text3
		'
		Me.Text3.Location = New System.Drawing.Point(80, 45)
		Me.Text3.Name = "Text3"
		Me.Text3.Size = New System.Drawing.Size(120, 20)
		Me.Text3.TabIndex = 3
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(12, 74)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(376, 17)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Werte zwischen den Einträgen :"
		'
		'Option1
		'
		Me.Option1.Checked = True
		Me.Option1.Location = New System.Drawing.Point(12, 92)
		Me.Option1.Name = "Option1"
		Me.Option1.Size = New System.Drawing.Size(376, 18)
		Me.Option1.TabIndex = 5
		Me.Option1.TabStop = True
		Me.Option1.Text = "linear zwischen den beiden nächsten Einträgen"
		'
		'Option2
		'
		Me.Option2.Location = New System.Drawing.Point(12, 111)
		Me.Option2.Name = "Option2"
		Me.Option2.Size = New System.Drawing.Size(376, 18)
		Me.Option2.TabIndex = 6
		Me.Option2.Text = "Wert des nächstliegenden Eintrags"
		'
		'Option3
		'
		Me.Option3.Location = New System.Drawing.Point(12, 130)
		Me.Option3.Name = "Option3"
		Me.Option3.Size = New System.Drawing.Size(376, 18)
		Me.Option3.TabIndex = 7
		Me.Option3.Text = "Wert des nächsten Eintrags darunter"
		'
		'Option4
		'
		Me.Option4.Location = New System.Drawing.Point(12, 149)
		Me.Option4.Name = "Option4"
		Me.Option4.Size = New System.Drawing.Size(376, 18)
		Me.Option4.TabIndex = 8
		Me.Option4.Text = "Wert des nächsten Eintrags darüber"
		'
		'Column1
		'
		Me.Column1.HeaderText = "AIn-Wert"
		Me.Column1.Name = "Column1"
		Me.Column1.ReadOnly = True
		Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.Column1.Width = 70
		'
		'Column2
		'
		Me.Column2.HeaderText = ""
		Me.Column2.Name = "Column2"
		Me.Column2.ReadOnly = True
		Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.Column2.Width = 75
		'
		'Column3
		'
		Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
		Me.Column3.HeaderText = "Wert"
		Me.Column3.Name = "Column3"
		Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.Column3.Width = 150
		'
		'Column4
		'
		Me.Column4.HeaderText = "gesetzt"
		Me.Column4.Name = "Column4"
		Me.Column4.Width = 60
		'
		'DataGridView1
		'
		Me.DataGridView1.AllowUserToAddRows = False
		Me.DataGridView1.AllowUserToDeleteRows = False
		Me.DataGridView1.AllowUserToResizeRows = False
		Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
		Me.DataGridView1.Location = New System.Drawing.Point(12, 174)
		Me.DataGridView1.Name = "DataGridView1"
		Me.DataGridView1.RowHeadersVisible = False
		Me.DataGridView1.Size = New System.Drawing.Size(376, 234)
		Me.DataGridView1.TabIndex = 9
		'
		'Frame3
		'
		Me.Frame3.Controls.Add(Me.Label1)
		Me.Frame3.Controls.Add(Me.Text1)
		Me.Frame3.Controls.Add(Me.Label2)
		Me.Frame3.Controls.Add(Me.Text3)
		Me.Frame3.Controls.Add(Me.Label3)
		Me.Frame3.Controls.Add(Me.Option1)
		Me.Frame3.Controls.Add(Me.Option2)
		Me.Frame3.Controls.Add(Me.Option3)
		Me.Frame3.Controls.Add(Me.Option4)
		Me.Frame3.Controls.Add(Me.DataGridView1)
		Me.Frame3.Location = New System.Drawing.Point(0, 0)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Size = New System.Drawing.Size(400, 418)
		Me.Frame3.TabIndex = 0
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Neue Tabelle :"
		'
		'Command1
		'
		Me.Command1.Location = New System.Drawing.Point(12, 18)
		Me.Command1.Name = "Command1"
		Me.Command1.Size = New System.Drawing.Size(85, 25)
		Me.Command1.TabIndex = 0
		Me.Command1.Text = "AIn lesen"
		'
		'Command2
		'
		Me.Command2.Location = New System.Drawing.Point(115, 18)
		Me.Command2.Name = "Command2"
		Me.Command2.Size = New System.Drawing.Size(85, 25)
		Me.Command2.TabIndex = 1
		Me.Command2.Text = "OK"
		'
		'Command3
		'
		Me.Command3.Location = New System.Drawing.Point(210, 18)
		Me.Command3.Name = "Command3"
		Me.Command3.Size = New System.Drawing.Size(85, 25)
		Me.Command3.TabIndex = 2
		Me.Command3.Text = "Sichern..."
		'
		'Command4
		'
		Me.Command4.Location = New System.Drawing.Point(305, 18)
		Me.Command4.Name = "Command4"
		Me.Command4.Size = New System.Drawing.Size(85, 25)
		Me.Command4.TabIndex = 3
		Me.Command4.Text = "Abbrechen"
		'
		'Frame4
		'
		Me.Frame4.Controls.Add(Me.Command1)
		Me.Frame4.Controls.Add(Me.Command2)
		Me.Frame4.Controls.Add(Me.Command3)
		Me.Frame4.Controls.Add(Me.Command4)
		Me.Frame4.Location = New System.Drawing.Point(0, 418)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.Size = New System.Drawing.Size(400, 53)
		Me.Frame4.TabIndex = 1
		Me.Frame4.TabStop = False
		Me.Frame4.Text = "Allgemein :"
		'
		'Command5
		'
		Me.Command5.Location = New System.Drawing.Point(115, 18)
		Me.Command5.Name = "Command5"
		Me.Command5.Size = New System.Drawing.Size(85, 25)
		Me.Command5.TabIndex = 0
		Me.Command5.Text = "OK"
		'
		'Command6
		'
		Me.Command6.Location = New System.Drawing.Point(210, 18)
		Me.Command6.Name = "Command6"
		Me.Command6.Size = New System.Drawing.Size(85, 25)
		Me.Command6.TabIndex = 1
		Me.Command6.Text = "Sichern..."
		'
		'Command7
		'
		Me.Command7.Location = New System.Drawing.Point(305, 18)
		Me.Command7.Name = "Command7"
		Me.Command7.Size = New System.Drawing.Size(85, 25)
		Me.Command7.TabIndex = 2
		Me.Command7.Text = "Abbrechen"
		'
		'Frame7
		'
		Me.Frame7.Controls.Add(Me.Command5)
		Me.Frame7.Controls.Add(Me.Command6)
		Me.Frame7.Controls.Add(Me.Command7)
		Me.Frame7.Location = New System.Drawing.Point(0, 418)
		Me.Frame7.Name = "Frame7"
		Me.Frame7.Size = New System.Drawing.Size(400, 53)
		Me.Frame7.TabIndex = 2
		Me.Frame7.TabStop = False
		Me.Frame7.Text = "Allgemein :"
		Me.Frame7.Visible = False
		'
		'Command8
		'
		Me.Command8.Location = New System.Drawing.Point(115, 18)
		Me.Command8.Name = "Command8"
		Me.Command8.Size = New System.Drawing.Size(85, 25)
		Me.Command8.TabIndex = 0
		Me.Command8.Text = "OK"
		'
		'Command9
		'
		Me.Command9.Location = New System.Drawing.Point(210, 18)
		Me.Command9.Name = "Command9"
		Me.Command9.Size = New System.Drawing.Size(85, 25)
		Me.Command9.TabIndex = 1
		Me.Command9.Text = "Sichern..."
		'
		'Command10
		'
		Me.Command10.Location = New System.Drawing.Point(305, 18)
		Me.Command10.Name = "Command10"
		Me.Command10.Size = New System.Drawing.Size(85, 25)
		Me.Command10.TabIndex = 2
		Me.Command10.Text = "Abbrechen"
		'
		'Frame8
		'
		Me.Frame8.Controls.Add(Me.Command8)
		Me.Frame8.Controls.Add(Me.Command9)
		Me.Frame8.Controls.Add(Me.Command10)
		Me.Frame8.Location = New System.Drawing.Point(0, 418)
		Me.Frame8.Name = "Frame8"
		Me.Frame8.Size = New System.Drawing.Size(400, 53)
		Me.Frame8.TabIndex = 3
		Me.Frame8.TabStop = False
		Me.Frame8.Text = "Allgemein :"
		Me.Frame8.Visible = False
		'
		'Frame1, Frame2, Frame5, Frame6, Frame9, Frame10 (only hidden by HideAllTableFrames)
		'
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Size = New System.Drawing.Size(10, 10)
		Me.Frame1.Visible = False
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Size = New System.Drawing.Size(10, 10)
		Me.Frame2.Visible = False
		Me.Frame5.Name = "Frame5"
		Me.Frame5.Size = New System.Drawing.Size(10, 10)
		Me.Frame5.Visible = False
		Me.Frame6.Name = "Frame6"
		Me.Frame6.Size = New System.Drawing.Size(10, 10)
		Me.Frame6.Visible = False
		Me.Frame9.Name = "Frame9"
		Me.Frame9.Size = New System.Drawing.Size(10, 10)
		Me.Frame9.Visible = False
		Me.Frame10.Name = "Frame10"
		Me.Frame10.Size = New System.Drawing.Size(10, 10)
		Me.Frame10.Visible = False
		'
		'frmUmrechnungsTabelle
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(400, 471)
		Me.ControlBox = False
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame4)
		Me.Controls.Add(Me.Frame7)
		Me.Controls.Add(Me.Frame8)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame5)
		Me.Controls.Add(Me.Frame6)
		Me.Controls.Add(Me.Frame9)
		Me.Controls.Add(Me.Frame10)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmUmrechnungsTabelle"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Umrechnungs-Tabelle"
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Frame4.ResumeLayout(False)
		Me.Frame7.ResumeLayout(False)
		Me.Frame8.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
