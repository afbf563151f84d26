Option Strict Off
Option Explicit On
Friend Class frmSMot
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Writes the boxes into KommunikationsParameter. Numbers are read with Val, as LoadIniFile
	''' reads them ("." as decimal point); whole numbers are clamped to the range of their field so
	''' that a long entry cannot overflow.
	''' </summary>
	Private Sub WerteUebernehmen()
		KommunikationsParameter.HomeWertX = IntWert(txtHomeWertX.Text)
		KommunikationsParameter.HomeWertY = IntWert(txtHomeWertY.Text)
		KommunikationsParameter.IstSchritteX = IntWert(txtIstSchritteX.Text)
		KommunikationsParameter.IstSchritteY = IntWert(txtIstSchritteY.Text)
		KommunikationsParameter.NullPunktX = IntWert(txtNullPunktX.Text)
		KommunikationsParameter.NullPunktY = IntWert(txtNullPunktY.Text)
		KommunikationsParameter.AchsFaktorX = CSng(Val(txtAchsFaktorX.Text))
		KommunikationsParameter.AchsFaktorY = CSng(Val(txtAchsFaktorY.Text))
		KommunikationsParameter.RampeStart = ShortWert(txtRampeStart.Text)
		KommunikationsParameter.DrehRampeStart = ShortWert(txtDrehRampeStart.Text)
		KommunikationsParameter.FGMax1Achs = ShortWert(txtFGMax1Achs.Text)
		KommunikationsParameter.FGMax2Achs = ShortWert(txtFGMax2Achs.Text)
		KommunikationsParameter.FKMax = ShortWert(txtFKMax.Text)
		KommunikationsParameter.RampeNr = ShortWert(txtRampeNr.Text)
		KommunikationsParameter.DrehRampeNr = ShortWert(txtDrehRampeNr.Text)
	End Sub
	
	Private Function IntWert(ByVal Eingabe As String) As Integer
		IntWert = CInt(System.Math.Max(Integer.MinValue, System.Math.Min(Integer.MaxValue, Int(Val(Eingabe)))))
	End Function
	
	Private Function ShortWert(ByVal Eingabe As String) As Short
		ShortWert = CShort(System.Math.Max(Short.MinValue, System.Math.Min(Short.MaxValue, Int(Val(Eingabe)))))
	End Function
	
	Private Sub Command1_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1_0.Click
		' OK: for this session only.
		WerteUebernehmen()
		Me.Close()
	End Sub
	
	Private Sub Command1_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1_1.Click
		' Speichern: SaveIniFile writes the [SMot] values straight from KommunikationsParameter.
		WerteUebernehmen()
		SaveIniFile()
		Me.Close()
	End Sub
	
	Private Sub Command1_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1_2.Click
		Me.Close()
	End Sub
	
	Private Sub frmSMot_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Bit &H80 marks this form as open; FormClosed clears it.
		OpenWindows = OpenWindows Or &H80
		' Str writes "." as decimal point, matching Val in WerteUebernehmen and the ini file.
		txtHomeWertX.Text = Trim(Str(KommunikationsParameter.HomeWertX))
		txtHomeWertY.Text = Trim(Str(KommunikationsParameter.HomeWertY))
		txtIstSchritteX.Text = Trim(Str(KommunikationsParameter.IstSchritteX))
		txtIstSchritteY.Text = Trim(Str(KommunikationsParameter.IstSchritteY))
		txtNullPunktX.Text = Trim(Str(KommunikationsParameter.NullPunktX))
		txtNullPunktY.Text = Trim(Str(KommunikationsParameter.NullPunktY))
		txtAchsFaktorX.Text = Trim(Str(KommunikationsParameter.AchsFaktorX))
		txtAchsFaktorY.Text = Trim(Str(KommunikationsParameter.AchsFaktorY))
		txtRampeStart.Text = Trim(Str(KommunikationsParameter.RampeStart))
		txtDrehRampeStart.Text = Trim(Str(KommunikationsParameter.DrehRampeStart))
		txtFGMax1Achs.Text = Trim(Str(KommunikationsParameter.FGMax1Achs))
		txtFGMax2Achs.Text = Trim(Str(KommunikationsParameter.FGMax2Achs))
		txtFKMax.Text = Trim(Str(KommunikationsParameter.FKMax))
		txtRampeNr.Text = Trim(Str(KommunikationsParameter.RampeNr))
		txtDrehRampeNr.Text = Trim(Str(KommunikationsParameter.DrehRampeNr))
	End Sub
	
	Private Sub frmSMot_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		OpenWindows = OpenWindows And Not &H80
	End Sub
End Class
