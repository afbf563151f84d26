<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDigiIn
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
    Public WithEvents _Text1_21 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_31 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_30 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_29 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_28 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_27 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_26 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_25 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_24 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_23 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_22 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_20 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_19 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_18 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_17 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_16 As System.Windows.Forms.TextBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents _Text1_0 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_1 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_2 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_3 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_4 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_5 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_6 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_7 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_8 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_9 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_10 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_11 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_12 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_13 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_14 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_15 As System.Windows.Forms.TextBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public Text1(31) As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Command2 = New System.Windows.Forms.Button()
        Me.Command1 = New System.Windows.Forms.Button()
        Me._Text1_21 = New System.Windows.Forms.TextBox()
        Me._Text1_31 = New System.Windows.Forms.TextBox()
        Me._Text1_30 = New System.Windows.Forms.TextBox()
        Me._Text1_29 = New System.Windows.Forms.TextBox()
        Me._Text1_28 = New System.Windows.Forms.TextBox()
        Me._Text1_27 = New System.Windows.Forms.TextBox()
        Me._Text1_26 = New System.Windows.Forms.TextBox()
        Me._Text1_25 = New System.Windows.Forms.TextBox()
        Me._Text1_24 = New System.Windows.Forms.TextBox()
        Me._Text1_23 = New System.Windows.Forms.TextBox()
        Me._Text1_22 = New System.Windows.Forms.TextBox()
        Me._Text1_20 = New System.Windows.Forms.TextBox()
        Me._Text1_19 = New System.Windows.Forms.TextBox()
        Me._Text1_18 = New System.Windows.Forms.TextBox()
        Me._Text1_17 = New System.Windows.Forms.TextBox()
        Me._Text1_16 = New System.Windows.Forms.TextBox()
        Me._Text1_0 = New System.Windows.Forms.TextBox()
        Me._Text1_1 = New System.Windows.Forms.TextBox()
        Me._Text1_2 = New System.Windows.Forms.TextBox()
        Me._Text1_3 = New System.Windows.Forms.TextBox()
        Me._Text1_4 = New System.Windows.Forms.TextBox()
        Me._Text1_5 = New System.Windows.Forms.TextBox()
        Me._Text1_6 = New System.Windows.Forms.TextBox()
        Me._Text1_7 = New System.Windows.Forms.TextBox()
        Me._Text1_8 = New System.Windows.Forms.TextBox()
        Me._Text1_9 = New System.Windows.Forms.TextBox()
        Me._Text1_10 = New System.Windows.Forms.TextBox()
        Me._Text1_11 = New System.Windows.Forms.TextBox()
        Me._Text1_12 = New System.Windows.Forms.TextBox()
        Me._Text1_13 = New System.Windows.Forms.TextBox()
        Me._Text1_14 = New System.Windows.Forms.TextBox()
        Me._Text1_15 = New System.Windows.Forms.TextBox()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(92, 232)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(77, 25)
        Me.Command2.TabIndex = 0
        Me.Command2.Text = "Abbrechen"
        Me.ToolTip1.SetToolTip(Me.Command2, "Fenster schließen")
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(12, 16)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(77, 25)
        Me.Command1.TabIndex = 19
        Me.Command1.Text = "Aktualisieren"
        Me.ToolTip1.SetToolTip(Me.Command1, "Status von OBRIVO abfragen")
        Me.Command1.UseVisualStyleBackColor = False
        '
        '_Text1_21
        '
        Me._Text1_21.AcceptsReturn = True
        Me._Text1_21.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_21.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_21.Location = New System.Drawing.Point(148, 64)
        Me._Text1_21.MaxLength = 0
        Me._Text1_21.Name = "_Text1_21"
        Me._Text1_21.ReadOnly = True
        Me._Text1_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_21.Size = New System.Drawing.Size(17, 20)
        Me._Text1_21.TabIndex = 35
        '
        '_Text1_31
        '
        Me._Text1_31.AcceptsReturn = True
        Me._Text1_31.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_31.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_31.Location = New System.Drawing.Point(148, 184)
        Me._Text1_31.MaxLength = 0
        Me._Text1_31.Name = "_Text1_31"
        Me._Text1_31.ReadOnly = True
        Me._Text1_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_31.Size = New System.Drawing.Size(17, 20)
        Me._Text1_31.TabIndex = 34
        '
        '_Text1_30
        '
        Me._Text1_30.AcceptsReturn = True
        Me._Text1_30.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_30.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_30.Location = New System.Drawing.Point(64, 184)
        Me._Text1_30.MaxLength = 0
        Me._Text1_30.Name = "_Text1_30"
        Me._Text1_30.ReadOnly = True
        Me._Text1_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_30.Size = New System.Drawing.Size(17, 20)
        Me._Text1_30.TabIndex = 33
        '
        '_Text1_29
        '
        Me._Text1_29.AcceptsReturn = True
        Me._Text1_29.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_29.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_29.Location = New System.Drawing.Point(148, 160)
        Me._Text1_29.MaxLength = 0
        Me._Text1_29.Name = "_Text1_29"
        Me._Text1_29.ReadOnly = True
        Me._Text1_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_29.Size = New System.Drawing.Size(17, 20)
        Me._Text1_29.TabIndex = 32
        '
        '_Text1_28
        '
        Me._Text1_28.AcceptsReturn = True
        Me._Text1_28.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_28.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_28.Location = New System.Drawing.Point(64, 160)
        Me._Text1_28.MaxLength = 0
        Me._Text1_28.Name = "_Text1_28"
        Me._Text1_28.ReadOnly = True
        Me._Text1_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_28.Size = New System.Drawing.Size(17, 20)
        Me._Text1_28.TabIndex = 31
        '
        '_Text1_27
        '
        Me._Text1_27.AcceptsReturn = True
        Me._Text1_27.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_27.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_27.Location = New System.Drawing.Point(148, 136)
        Me._Text1_27.MaxLength = 0
        Me._Text1_27.Name = "_Text1_27"
        Me._Text1_27.ReadOnly = True
        Me._Text1_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_27.Size = New System.Drawing.Size(17, 20)
        Me._Text1_27.TabIndex = 30
        '
        '_Text1_26
        '
        Me._Text1_26.AcceptsReturn = True
        Me._Text1_26.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_26.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_26.Location = New System.Drawing.Point(64, 136)
        Me._Text1_26.MaxLength = 0
        Me._Text1_26.Name = "_Text1_26"
        Me._Text1_26.ReadOnly = True
        Me._Text1_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_26.Size = New System.Drawing.Size(17, 20)
        Me._Text1_26.TabIndex = 29
        '
        '_Text1_25
        '
        Me._Text1_25.AcceptsReturn = True
        Me._Text1_25.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_25.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_25.Location = New System.Drawing.Point(148, 112)
        Me._Text1_25.MaxLength = 0
        Me._Text1_25.Name = "_Text1_25"
        Me._Text1_25.ReadOnly = True
        Me._Text1_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_25.Size = New System.Drawing.Size(17, 20)
        Me._Text1_25.TabIndex = 28
        '
        '_Text1_24
        '
        Me._Text1_24.AcceptsReturn = True
        Me._Text1_24.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_24.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_24.Location = New System.Drawing.Point(64, 112)
        Me._Text1_24.MaxLength = 0
        Me._Text1_24.Name = "_Text1_24"
        Me._Text1_24.ReadOnly = True
        Me._Text1_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_24.Size = New System.Drawing.Size(17, 20)
        Me._Text1_24.TabIndex = 27
        '
        '_Text1_23
        '
        Me._Text1_23.AcceptsReturn = True
        Me._Text1_23.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_23.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_23.Location = New System.Drawing.Point(148, 88)
        Me._Text1_23.MaxLength = 0
        Me._Text1_23.Name = "_Text1_23"
        Me._Text1_23.ReadOnly = True
        Me._Text1_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_23.Size = New System.Drawing.Size(17, 20)
        Me._Text1_23.TabIndex = 26
        '
        '_Text1_22
        '
        Me._Text1_22.AcceptsReturn = True
        Me._Text1_22.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_22.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_22.Location = New System.Drawing.Point(64, 88)
        Me._Text1_22.MaxLength = 0
        Me._Text1_22.Name = "_Text1_22"
        Me._Text1_22.ReadOnly = True
        Me._Text1_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_22.Size = New System.Drawing.Size(17, 20)
        Me._Text1_22.TabIndex = 25
        '
        '_Text1_20
        '
        Me._Text1_20.AcceptsReturn = True
        Me._Text1_20.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_20.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_20.Location = New System.Drawing.Point(64, 64)
        Me._Text1_20.MaxLength = 0
        Me._Text1_20.Name = "_Text1_20"
        Me._Text1_20.ReadOnly = True
        Me._Text1_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_20.Size = New System.Drawing.Size(17, 20)
        Me._Text1_20.TabIndex = 24
        '
        '_Text1_19
        '
        Me._Text1_19.AcceptsReturn = True
        Me._Text1_19.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_19.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_19.Location = New System.Drawing.Point(148, 40)
        Me._Text1_19.MaxLength = 0
        Me._Text1_19.Name = "_Text1_19"
        Me._Text1_19.ReadOnly = True
        Me._Text1_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_19.Size = New System.Drawing.Size(17, 20)
        Me._Text1_19.TabIndex = 23
        '
        '_Text1_18
        '
        Me._Text1_18.AcceptsReturn = True
        Me._Text1_18.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_18.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_18.Location = New System.Drawing.Point(64, 40)
        Me._Text1_18.MaxLength = 0
        Me._Text1_18.Name = "_Text1_18"
        Me._Text1_18.ReadOnly = True
        Me._Text1_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_18.Size = New System.Drawing.Size(17, 20)
        Me._Text1_18.TabIndex = 22
        '
        '_Text1_17
        '
        Me._Text1_17.AcceptsReturn = True
        Me._Text1_17.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_17.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_17.Location = New System.Drawing.Point(148, 16)
        Me._Text1_17.MaxLength = 0
        Me._Text1_17.Name = "_Text1_17"
        Me._Text1_17.ReadOnly = True
        Me._Text1_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_17.Size = New System.Drawing.Size(17, 20)
        Me._Text1_17.TabIndex = 21
        '
        '_Text1_16
        '
        Me._Text1_16.AcceptsReturn = True
        Me._Text1_16.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_16.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_16.Location = New System.Drawing.Point(64, 16)
        Me._Text1_16.MaxLength = 0
        Me._Text1_16.Name = "_Text1_16"
        Me._Text1_16.ReadOnly = True
        Me._Text1_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_16.Size = New System.Drawing.Size(17, 20)
        Me._Text1_16.TabIndex = 20
        '
        '_Text1_0
        '
        Me._Text1_0.AcceptsReturn = True
        Me._Text1_0.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_0.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_0.Location = New System.Drawing.Point(4, 16)
        Me._Text1_0.MaxLength = 0
        Me._Text1_0.Name = "_Text1_0"
        Me._Text1_0.ReadOnly = True
        Me._Text1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_0.Size = New System.Drawing.Size(49, 20)
        Me._Text1_0.TabIndex = 1
        Me._Text1_0.Text = "Text1"
        '
        '_Text1_1
        '
        Me._Text1_1.AcceptsReturn = True
        Me._Text1_1.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_1.Location = New System.Drawing.Point(92, 16)
        Me._Text1_1.MaxLength = 0
        Me._Text1_1.Name = "_Text1_1"
        Me._Text1_1.ReadOnly = True
        Me._Text1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_1.Size = New System.Drawing.Size(49, 20)
        Me._Text1_1.TabIndex = 2
        Me._Text1_1.Text = "Text1"
        '
        '_Text1_2
        '
        Me._Text1_2.AcceptsReturn = True
        Me._Text1_2.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_2.Location = New System.Drawing.Point(4, 40)
        Me._Text1_2.MaxLength = 0
        Me._Text1_2.Name = "_Text1_2"
        Me._Text1_2.ReadOnly = True
        Me._Text1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_2.Size = New System.Drawing.Size(49, 20)
        Me._Text1_2.TabIndex = 3
        Me._Text1_2.Text = "Text1"
        '
        '_Text1_3
        '
        Me._Text1_3.AcceptsReturn = True
        Me._Text1_3.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_3.Location = New System.Drawing.Point(92, 40)
        Me._Text1_3.MaxLength = 0
        Me._Text1_3.Name = "_Text1_3"
        Me._Text1_3.ReadOnly = True
        Me._Text1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_3.Size = New System.Drawing.Size(49, 20)
        Me._Text1_3.TabIndex = 4
        Me._Text1_3.Text = "Text1"
        '
        '_Text1_4
        '
        Me._Text1_4.AcceptsReturn = True
        Me._Text1_4.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_4.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_4.Location = New System.Drawing.Point(4, 64)
        Me._Text1_4.MaxLength = 0
        Me._Text1_4.Name = "_Text1_4"
        Me._Text1_4.ReadOnly = True
        Me._Text1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_4.Size = New System.Drawing.Size(49, 20)
        Me._Text1_4.TabIndex = 5
        Me._Text1_4.Text = "Text1"
        '
        '_Text1_5
        '
        Me._Text1_5.AcceptsReturn = True
        Me._Text1_5.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_5.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_5.Location = New System.Drawing.Point(92, 64)
        Me._Text1_5.MaxLength = 0
        Me._Text1_5.Name = "_Text1_5"
        Me._Text1_5.ReadOnly = True
        Me._Text1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_5.Size = New System.Drawing.Size(49, 20)
        Me._Text1_5.TabIndex = 6
        Me._Text1_5.Text = "Text 1"
        '
        '_Text1_6
        '
        Me._Text1_6.AcceptsReturn = True
        Me._Text1_6.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_6.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_6.Location = New System.Drawing.Point(4, 88)
        Me._Text1_6.MaxLength = 0
        Me._Text1_6.Name = "_Text1_6"
        Me._Text1_6.ReadOnly = True
        Me._Text1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_6.Size = New System.Drawing.Size(49, 20)
        Me._Text1_6.TabIndex = 7
        Me._Text1_6.Text = "Text1"
        '
        '_Text1_7
        '
        Me._Text1_7.AcceptsReturn = True
        Me._Text1_7.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_7.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_7.Location = New System.Drawing.Point(92, 88)
        Me._Text1_7.MaxLength = 0
        Me._Text1_7.Name = "_Text1_7"
        Me._Text1_7.ReadOnly = True
        Me._Text1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_7.Size = New System.Drawing.Size(49, 20)
        Me._Text1_7.TabIndex = 8
        Me._Text1_7.Text = "Text1"
        '
        '_Text1_8
        '
        Me._Text1_8.AcceptsReturn = True
        Me._Text1_8.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_8.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_8.Location = New System.Drawing.Point(4, 112)
        Me._Text1_8.MaxLength = 0
        Me._Text1_8.Name = "_Text1_8"
        Me._Text1_8.ReadOnly = True
        Me._Text1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_8.Size = New System.Drawing.Size(49, 20)
        Me._Text1_8.TabIndex = 9
        Me._Text1_8.Text = "Text1"
        '
        '_Text1_9
        '
        Me._Text1_9.AcceptsReturn = True
        Me._Text1_9.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_9.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_9.Location = New System.Drawing.Point(92, 112)
        Me._Text1_9.MaxLength = 0
        Me._Text1_9.Name = "_Text1_9"
        Me._Text1_9.ReadOnly = True
        Me._Text1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_9.Size = New System.Drawing.Size(49, 20)
        Me._Text1_9.TabIndex = 10
        Me._Text1_9.Text = "Text1"
        '
        '_Text1_10
        '
        Me._Text1_10.AcceptsReturn = True
        Me._Text1_10.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_10.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_10.Location = New System.Drawing.Point(4, 136)
        Me._Text1_10.MaxLength = 0
        Me._Text1_10.Name = "_Text1_10"
        Me._Text1_10.ReadOnly = True
        Me._Text1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_10.Size = New System.Drawing.Size(49, 20)
        Me._Text1_10.TabIndex = 11
        Me._Text1_10.Text = "Text1"
        '
        '_Text1_11
        '
        Me._Text1_11.AcceptsReturn = True
        Me._Text1_11.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_11.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_11.Location = New System.Drawing.Point(92, 136)
        Me._Text1_11.MaxLength = 0
        Me._Text1_11.Name = "_Text1_11"
        Me._Text1_11.ReadOnly = True
        Me._Text1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_11.Size = New System.Drawing.Size(49, 20)
        Me._Text1_11.TabIndex = 12
        Me._Text1_11.Text = "Text1"
        '
        '_Text1_12
        '
        Me._Text1_12.AcceptsReturn = True
        Me._Text1_12.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_12.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_12.Location = New System.Drawing.Point(4, 160)
        Me._Text1_12.MaxLength = 0
        Me._Text1_12.Name = "_Text1_12"
        Me._Text1_12.ReadOnly = True
        Me._Text1_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_12.Size = New System.Drawing.Size(49, 20)
        Me._Text1_12.TabIndex = 13
        Me._Text1_12.Text = "Text1"
        '
        '_Text1_13
        '
        Me._Text1_13.AcceptsReturn = True
        Me._Text1_13.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_13.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_13.Location = New System.Drawing.Point(92, 160)
        Me._Text1_13.MaxLength = 0
        Me._Text1_13.Name = "_Text1_13"
        Me._Text1_13.ReadOnly = True
        Me._Text1_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_13.Size = New System.Drawing.Size(49, 20)
        Me._Text1_13.TabIndex = 14
        Me._Text1_13.Text = "Text1"
        '
        '_Text1_14
        '
        Me._Text1_14.AcceptsReturn = True
        Me._Text1_14.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_14.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_14.Location = New System.Drawing.Point(4, 184)
        Me._Text1_14.MaxLength = 0
        Me._Text1_14.Name = "_Text1_14"
        Me._Text1_14.ReadOnly = True
        Me._Text1_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_14.Size = New System.Drawing.Size(49, 20)
        Me._Text1_14.TabIndex = 15
        Me._Text1_14.Text = "Text1"
        '
        '_Text1_15
        '
        Me._Text1_15.AcceptsReturn = True
        Me._Text1_15.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_15.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._Text1_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Text1_15.Location = New System.Drawing.Point(92, 184)
        Me._Text1_15.MaxLength = 0
        Me._Text1_15.Name = "_Text1_15"
        Me._Text1_15.ReadOnly = True
        Me._Text1_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_15.Size = New System.Drawing.Size(49, 20)
        Me._Text1_15.TabIndex = 16
        Me._Text1_15.Text = "Text1"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Command1)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(0, 216)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(177, 49)
        Me.Frame2.TabIndex = 18
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Allgemein:"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(177, 213)
        Me.Frame1.TabIndex = 17
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Anzeige:"
        '
        'frmDigiIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(181, 269)
        Me.Controls.Add(Me._Text1_21)
        Me.Controls.Add(Me._Text1_31)
        Me.Controls.Add(Me._Text1_30)
        Me.Controls.Add(Me._Text1_29)
        Me.Controls.Add(Me._Text1_28)
        Me.Controls.Add(Me._Text1_27)
        Me.Controls.Add(Me._Text1_26)
        Me.Controls.Add(Me._Text1_25)
        Me.Controls.Add(Me._Text1_24)
        Me.Controls.Add(Me._Text1_23)
        Me.Controls.Add(Me._Text1_22)
        Me.Controls.Add(Me._Text1_20)
        Me.Controls.Add(Me._Text1_19)
        Me.Controls.Add(Me._Text1_18)
        Me.Controls.Add(Me._Text1_17)
        Me.Controls.Add(Me._Text1_16)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me._Text1_0)
        Me.Controls.Add(Me._Text1_1)
        Me.Controls.Add(Me._Text1_2)
        Me.Controls.Add(Me._Text1_3)
        Me.Controls.Add(Me._Text1_4)
        Me.Controls.Add(Me._Text1_5)
        Me.Controls.Add(Me._Text1_6)
        Me.Controls.Add(Me._Text1_7)
        Me.Controls.Add(Me._Text1_8)
        Me.Controls.Add(Me._Text1_9)
        Me.Controls.Add(Me._Text1_10)
        Me.Controls.Add(Me._Text1_11)
        Me.Controls.Add(Me._Text1_12)
        Me.Controls.Add(Me._Text1_13)
        Me.Controls.Add(Me._Text1_14)
        Me.Controls.Add(Me._Text1_15)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(500, 294)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDigiIn"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Digitale Eingänge"
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
