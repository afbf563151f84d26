Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Obrivo.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Umrechnungs-Tabelle ähnelt.
        '''</summary>
        Friend ReadOnly Property frmUmrechnungsTabelle() As String
            Get
                Return ResourceManager.GetString("frmUmrechnungsTabelle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Datei ähnelt.
        '''</summary>
        Friend ReadOnly Property str1() As String
            Get
                Return ResourceManager.GetString("str1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Hilfe ähnelt.
        '''</summary>
        Friend ReadOnly Property str100() As String
            Get
                Return ResourceManager.GetString("str100", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Hilfe ähnelt.
        '''</summary>
        Friend ReadOnly Property str101() As String
            Get
                Return ResourceManager.GetString("str101", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Version ähnelt.
        '''</summary>
        Friend ReadOnly Property str102() As String
            Get
                Return ResourceManager.GetString("str102", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Neu ähnelt.
        '''</summary>
        Friend ReadOnly Property str2() As String
            Get
                Return ResourceManager.GetString("str2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Bearbeiten ähnelt.
        '''</summary>
        Friend ReadOnly Property str20() As String
            Get
                Return ResourceManager.GetString("str20", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Rückgängig ähnelt.
        '''</summary>
        Friend ReadOnly Property str21() As String
            Get
                Return ResourceManager.GetString("str21", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Ausschneiden ähnelt.
        '''</summary>
        Friend ReadOnly Property str22() As String
            Get
                Return ResourceManager.GetString("str22", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Kopieren ähnelt.
        '''</summary>
        Friend ReadOnly Property str23() As String
            Get
                Return ResourceManager.GetString("str23", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Einfügen ähnelt.
        '''</summary>
        Friend ReadOnly Property str24() As String
            Get
                Return ResourceManager.GetString("str24", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Löschen ähnelt.
        '''</summary>
        Friend ReadOnly Property str25() As String
            Get
                Return ResourceManager.GetString("str25", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Alles &amp;markieren ähnelt.
        '''</summary>
        Friend ReadOnly Property str26() As String
            Get
                Return ResourceManager.GetString("str26", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Ö&amp;ffnen... ähnelt.
        '''</summary>
        Friend ReadOnly Property str3() As String
            Get
                Return ResourceManager.GetString("str3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Analoge Eingänge ähnelt.
        '''</summary>
        Friend ReadOnly Property str300() As String
            Get
                Return ResourceManager.GetString("str300", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Werte eintragen... ähnelt.
        '''</summary>
        Friend ReadOnly Property str301() As String
            Get
                Return ResourceManager.GetString("str301", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Zurück zu Errechnete Werte Auswahl ähnelt.
        '''</summary>
        Friend ReadOnly Property str302() As String
            Get
                Return ResourceManager.GetString("str302", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Messwiederholungen ähnelt.
        '''</summary>
        Friend ReadOnly Property str350() As String
            Get
                Return ResourceManager.GetString("str350", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Keine Messwiederholungen! ähnelt.
        '''</summary>
        Friend ReadOnly Property str351() As String
            Get
                Return ResourceManager.GetString("str351", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Pointer can&apos;t move to record 0. Messwertliste leer? ähnelt.
        '''</summary>
        Friend ReadOnly Property str352() As String
            Get
                Return ResourceManager.GetString("str352", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Speichern ähnelt.
        '''</summary>
        Friend ReadOnly Property str4() As String
            Get
                Return ResourceManager.GetString("str4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Ausführen ähnelt.
        '''</summary>
        Friend ReadOnly Property str40() As String
            Get
                Return ResourceManager.GetString("str40", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Programm prüfen ähnelt.
        '''</summary>
        Friend ReadOnly Property str41() As String
            Get
                Return ResourceManager.GetString("str41", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Start ähnelt.
        '''</summary>
        Friend ReadOnly Property str42() As String
            Get
                Return ResourceManager.GetString("str42", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die S&amp;top   ESC ähnelt.
        '''</summary>
        Friend ReadOnly Property str43() As String
            Get
                Return ResourceManager.GetString("str43", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Speichern &amp;unter... ähnelt.
        '''</summary>
        Friend ReadOnly Property str5() As String
            Get
                Return ResourceManager.GetString("str5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Drucken ähnelt.
        '''</summary>
        Friend ReadOnly Property str6() As String
            Get
                Return ResourceManager.GetString("str6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Parameter ähnelt.
        '''</summary>
        Friend ReadOnly Property str60() As String
            Get
                Return ResourceManager.GetString("str60", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Schnittstelle... ähnelt.
        '''</summary>
        Friend ReadOnly Property str61() As String
            Get
                Return ResourceManager.GetString("str61", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Editor... ähnelt.
        '''</summary>
        Friend ReadOnly Property str62() As String
            Get
                Return ResourceManager.GetString("str62", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Farben... ähnelt.
        '''</summary>
        Friend ReadOnly Property str63() As String
            Get
                Return ResourceManager.GetString("str63", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Test... ähnelt.
        '''</summary>
        Friend ReadOnly Property str64() As String
            Get
                Return ResourceManager.GetString("str64", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Beenden ähnelt.
        '''</summary>
        Friend ReadOnly Property str7() As String
            Get
                Return ResourceManager.GetString("str7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Fenster ähnelt.
        '''</summary>
        Friend ReadOnly Property str80() As String
            Get
                Return ResourceManager.GetString("str80", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Nebeneinander ähnelt.
        '''</summary>
        Friend ReadOnly Property str81() As String
            Get
                Return ResourceManager.GetString("str81", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &amp;Untereinander ähnelt.
        '''</summary>
        Friend ReadOnly Property str82() As String
            Get
                Return ResourceManager.GetString("str82", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Ü&amp;berlappend ähnelt.
        '''</summary>
        Friend ReadOnly Property str83() As String
            Get
                Return ResourceManager.GetString("str83", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Daten speichern ähnelt.
        '''</summary>
        Friend ReadOnly Property str900() As String
            Get
                Return ResourceManager.GetString("str900", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Daten auf dem Speicherstick abgespeichert ähnelt.
        '''</summary>
        Friend ReadOnly Property str901() As String
            Get
                Return ResourceManager.GetString("str901", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Schnellumrechnungsliste ähnelt.
        '''</summary>
        Friend ReadOnly Property str950() As String
            Get
                Return ResourceManager.GetString("str950", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Rotlichttemperatur ähnelt.
        '''</summary>
        Friend ReadOnly Property str951() As String
            Get
                Return ResourceManager.GetString("str951", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Handsichttemperatur ähnelt.
        '''</summary>
        Friend ReadOnly Property str952() As String
            Get
                Return ResourceManager.GetString("str952", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Farbtemperatur ähnelt.
        '''</summary>
        Friend ReadOnly Property str953() As String
            Get
                Return ResourceManager.GetString("str953", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Emissionsberechnung letzter Online Wert ähnelt.
        '''</summary>
        Friend ReadOnly Property str954() As String
            Get
                Return ResourceManager.GetString("str954", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Emissionsberechnung momentaner Wert ähnelt.
        '''</summary>
        Friend ReadOnly Property str955() As String
            Get
                Return ResourceManager.GetString("str955", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Emissionsberechnung gehaltener Wert ähnelt.
        '''</summary>
        Friend ReadOnly Property str956() As String
            Get
                Return ResourceManager.GetString("str956", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Emissionsberechnung Kalibrierwert ähnelt.
        '''</summary>
        Friend ReadOnly Property str957() As String
            Get
                Return ResourceManager.GetString("str957", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Parallelmessung berechneter Wert ähnelt.
        '''</summary>
        Friend ReadOnly Property str958() As String
            Get
                Return ResourceManager.GetString("str958", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Parallelmessung anzeigebarer Wert ähnelt.
        '''</summary>
        Friend ReadOnly Property str959() As String
            Get
                Return ResourceManager.GetString("str959", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
