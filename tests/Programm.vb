Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading
Imports Obrivo

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own main window on one UI thread, as My.Application does, with its settings
''' folder in a temporary folder. Message boxes that the program shows are closed and recorded.
''' </summary>
Friend Module Programm

    Private ReadOnly Auftraege As New BlockingCollection(Of Action)
    Private WithEvents Waechter As System.Windows.Forms.Timer
    Public ReadOnly Meldungen As New List(Of String)
    ''' <summary>
    ''' Steps a user takes in the program's modal windows, in order: each runs once a window of its
    ''' type name is shown ("DialogForm" for the common dialogs).
    ''' </summary>
    Private ReadOnly Antworten As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Public ReadOnly EinstellungsOrdner As String = Path.Combine(Path.GetTempPath(), "obrivo-test-" & Process.GetCurrentProcess().Id)
    Private Gestartet As Boolean

    Sub New()
        Directory.CreateDirectory(EinstellungsOrdner)
        Dim Faden As New Thread(Sub()
                                    For Each Auftrag As Action In Auftraege.GetConsumingEnumerable()
                                        Auftrag()
                                    Next
                                End Sub)
        Faden.SetApartmentState(ApartmentState.STA)
        Faden.IsBackground = True
        Faden.Start()
    End Sub

    ''' <summary>
    ''' Runs a step on the UI thread and waits for it. The first call starts the main window.
    ''' </summary>
    Public Sub Ui(ByVal Schritt As Action)
        Dim Fehler As Exception = Nothing
        Using Fertig As New ManualResetEventSlim
            Auftraege.Add(Sub()
                              Try
                                  If Not Gestartet Then Starten()
                                  Schritt()
                                  Application.DoEvents()
                              Catch ex As Exception
                                  Fehler = ex
                              End Try
                              Fertig.Set()
                          End Sub)
            Fertig.Wait()
        End Using
        If Fehler IsNot Nothing Then Throw New Exception(Fehler.Message, Fehler)
    End Sub

    Public Function Ui(Of T)(ByVal Schritt As Func(Of T)) As T
        Dim Ergebnis As T
        Ui(Sub() Ergebnis = Schritt())
        Return Ergebnis
    End Function

    Public ReadOnly Property Haupt As mdiObrivoMain
        Get
            Return Global.Obrivo.My.MyProject.Forms.mdiObrivoMain
        End Get
    End Property

    Public ReadOnly Property Debug As frmDebug
        Get
            Return Global.Obrivo.My.MyProject.Forms.frmDebug
        End Get
    End Property

    ''' <summary>
    ''' The default instance of a form. My.Forms is kept per thread, so call this on the UI thread.
    ''' </summary>
    Public Function Formular(Of T As Form)() As T
        Return CType(GetType(Global.Obrivo.My.MyProject.MyForms).GetProperty(GetType(T).Name).GetValue(Global.Obrivo.My.MyProject.Forms), T)
    End Function

    Public ReadOnly Property IniDatei As String
        Get
            Return Path.Combine(EinstellungsOrdner, "obrivo", "Obrivo.ini")
        End Get
    End Property

    Private Sub Starten()
        Gestartet = True
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", EinstellungsOrdner)
        Waechter = New System.Windows.Forms.Timer With {.Interval = 100}
        Waechter.Start()
        ' The program looks for Obrivo.err beside the entry program, which here is the test host.
        Dim Programmordner As String = Global.Obrivo.My.MyProject.Application.Info.DirectoryPath
        If Not File.Exists(Path.Combine(Programmordner, "Obrivo.err")) Then File.Copy(Path.Combine(AppContext.BaseDirectory, "Obrivo.err"), Path.Combine(Programmordner, "Obrivo.err"))
        ' Started without file arguments, not with the test host's.
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Global.Obrivo.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
        Haupt.Show()
    End Sub

    ''' <summary>
    ''' Closes every message box the program shows and keeps its text in Meldungen, unless an
    ''' Antwort for "MessageBoxForm" is waiting.
    ''' </summary>
    Private Sub Waechter_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Waechter.Tick
        For Each Fenster As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Antworten.Count > 0 AndAlso Fenster.Visible AndAlso Fenster.GetType().Name = Antworten.Peek().Key Then
                ' Run after this tick, so a window the step opens does not hold up the next tick.
                Fenster.BeginInvoke(Antworten.Dequeue().Value, Fenster)
            ElseIf Fenster.GetType().Name = "MessageBoxForm" Then
                Dim Feld As FieldInfo = Fenster.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Meldungen.Add(If(Feld Is Nothing, Fenster.Text, CStr(Feld.GetValue(Fenster))))
                Fenster.Close()
            End If
        Next
    End Sub

    Public Sub Antwort(ByVal Fenstertyp As String, ByVal Schritt As Action(Of Form))
        Antworten.Enqueue(New KeyValuePair(Of String, Action(Of Form))(Fenstertyp, Schritt))
    End Sub

    ''' <summary>
    ''' A mouse click as the user makes it: the control's own OnMouseDown and OnClick.
    ''' </summary>
    Public Sub Klick(ByVal Element As Control, Optional ByVal X As Integer = 1, Optional ByVal Y As Integer = 1)
        Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        GetType(Control).GetMethod("OnMouseDown", Flags).Invoke(Element, {New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)})
        Element.GetType().GetMethod("OnClick", Flags, Nothing, {GetType(EventArgs)}, Nothing).Invoke(Element, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Opens a new editor through Datei/Neu and puts the script into it.
    ''' </summary>
    Public Function NeuesSkript(ByVal Skript As String) As frmEdit
        Haupt.mnuFileNew.PerformClick()
        Dim Editor As frmEdit = CType(Haupt.ActiveMdiChild, frmEdit)
        Editor.rtbEdit.Text = Skript
        Return Editor
    End Function

End Module

''' <summary>
''' Each test starts with no recorded message boxes.
''' </summary>
Public MustInherit Class Programmtest
    Protected Sub New()
        Meldungen.Clear()
    End Sub
End Class
