<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IniOrdner
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.PfadIni = New System.Windows.Forms.GroupBox
        Me.Aendern = New System.Windows.Forms.Button
        Me.IniPathDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.Ok = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.PfadIni.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(17, 46)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(343, 20)
        Me.TextBox1.TabIndex = 0
        '
        'PfadIni
        '
        Me.PfadIni.Controls.Add(Me.Aendern)
        Me.PfadIni.Controls.Add(Me.TextBox1)
        Me.PfadIni.Location = New System.Drawing.Point(12, 12)
        Me.PfadIni.Name = "PfadIni"
        Me.PfadIni.Size = New System.Drawing.Size(523, 120)
        Me.PfadIni.TabIndex = 1
        Me.PfadIni.TabStop = False
        Me.PfadIni.Text = "Order-Pfad zu Ini-Datei"
        '
        'Aendern
        '
        Me.Aendern.Location = New System.Drawing.Point(409, 42)
        Me.Aendern.Name = "Aendern"
        Me.Aendern.Size = New System.Drawing.Size(75, 23)
        Me.Aendern.TabIndex = 1
        Me.Aendern.Text = "Ändern"
        Me.Aendern.UseVisualStyleBackColor = True
        '
        'Ok
        '
        Me.Ok.Location = New System.Drawing.Point(166, 157)
        Me.Ok.Name = "Ok"
        Me.Ok.Size = New System.Drawing.Size(75, 23)
        Me.Ok.TabIndex = 2
        Me.Ok.Text = "Ok"
        Me.Ok.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(297, 157)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 3
        Me.Cancel.Text = "Abbrechen"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'IniOrdner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(558, 198)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Ok)
        Me.Controls.Add(Me.PfadIni)
        Me.Name = "IniOrdner"
        Me.Text = "Ordner für Ini-Datei"
        Me.PfadIni.ResumeLayout(False)
        Me.PfadIni.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PfadIni As System.Windows.Forms.GroupBox
    Friend WithEvents Aendern As System.Windows.Forms.Button
    Friend WithEvents IniPathDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Ok As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
End Class
