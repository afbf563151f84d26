<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTemp
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim rtbWidth As Integer = Me.CreateGraphics.MeasureString("W", New Font("Courier New", 12)).Width * 256
        rtbComment.RightMargin = rtbWidth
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
    Public WithEvents rtbPrint As System.Windows.Forms.RichTextBox
    Public WithEvents rtbComment As System.Windows.Forms.RichTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.rtbPrint = New System.Windows.Forms.RichTextBox
        Me.rtbComment = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'rtbPrint
        '
        Me.rtbPrint.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbPrint.Location = New System.Drawing.Point(171, 1)
        Me.rtbPrint.Name = "rtbPrint"
        Me.rtbPrint.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbPrint.Size = New System.Drawing.Size(129, 200)
        Me.rtbPrint.TabIndex = 1
        Me.rtbPrint.Text = "RichText"
        '
        'rtbComment
        '
        Me.rtbComment.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbComment.Location = New System.Drawing.Point(0, 0)
        Me.rtbComment.Name = "rtbComment"
        Me.rtbComment.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbComment.Size = New System.Drawing.Size(165, 201)
        Me.rtbComment.TabIndex = 0
        Me.rtbComment.Text = "RichText"
        '
        'frmTemp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 213)
        Me.ControlBox = False
        Me.Controls.Add(Me.rtbPrint)
        Me.Controls.Add(Me.rtbComment)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = False
        Me.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTemp"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
