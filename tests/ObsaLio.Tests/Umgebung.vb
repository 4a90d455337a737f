Imports System.Globalization
Imports System.IO.Compression
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Prepares the program's state as Sub Main does before the main window (data folder, tax rates,
''' print forms, both databases, demo articles, history), in a fresh data folder per test, and
''' answers the dialogs that the code opens: message boxes are recorded and answered with Antwort,
''' other modal forms go to the handler registered for their type name, or are closed.
''' </summary>
Public Module Umgebung

    Public ReadOnly Meldungen As New List(Of String)
    Public Antwort As DialogResult
    Public ReadOnly Bearbeiter As New Dictionary(Of String, Action(Of Form))
    Private WithEvents Wache As System.Windows.Forms.Timer

    Public ReadOnly Property Einstellungen As Global.ObsaLio.My.MySettings
        Get
            Return Global.ObsaLio.My.MySettings.Default
        End Get
    End Property

    Friend ReadOnly Property Formulare As Global.ObsaLio.My.MyProject.MyForms
        Get
            Return Global.ObsaLio.My.MyProject.Forms
        End Get
    End Property

    Public Sub Starte()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        Meldungen.Clear()
        Bearbeiter.Clear()
        Antwort = DialogResult.Yes
        Environment.SetEnvironmentVariable("BROWSER", "true") ' xdg-open hands what the program opens to nothing
        Einstellungen.Reset()
        Einstellungen.Rechnungsdrucker = "PDF"
        Einstellungen.Programmseriennummer = "11111-11111111-11"

        If ObsaLio_Datenverzeichnis.Contains("ObsaLioTest_") AndAlso Directory.Exists(ObsaLio_Datenverzeichnis) Then Directory.Delete(ObsaLio_Datenverzeichnis, True)
        Dim Ordner = Path.Combine(Path.GetTempPath(), "ObsaLioTest_" & Guid.NewGuid().ToString("N"))
        For Each Unterordner In {"Produktbilder", "Temp", "PDF"}
            Directory.CreateDirectory(Path.Combine(Ordner, Unterordner))
        Next
        ObsaLio_Datenverzeichnis = Ordner & Path.DirectorySeparatorChar
        Einstellungen.ObsaLio_Datenverzeichnis = ObsaLio_Datenverzeichnis
        DemoModus = True
        AblaufDatum = Date.Parse("31.12.2030")
        ReDim TischArtikelListe(MaxArtikelAufTischEver)
        ReDim ArtikelHistory(30)

        Steuersatz(0) = 99 : Steuersatz(1) = 10 : Steuersatz(2) = 20 : Steuersatz(3) = 0 : Steuersatz(4) = 13
        SteuerFlag(0) = "X" : SteuerFlag(1) = "B" : SteuerFlag(2) = "A" : SteuerFlag(3) = "D" : SteuerFlag(4) = "C"
        LadeRTFTexteFuerRechnungen()
        LadeDruckFormulare()

        ErstelleDatenbank(Path.Combine(Ordner, "Protokoll.mdb"), DatenbankPasswort, AenderungsProtokoll, "Protokoll")
        Dim Umsatz = Path.Combine(Ordner, "Umsaetze.mdb")
        ErstelleDatenbank(Umsatz, DatenbankPasswort, Umsaetze, "Umsaetze")
        ErstelleDatenbankTabelle(Umsatz, DatenbankPasswort, UmsaetzeRechnungen, "Umsaetze", "Rechnungen")
        ErstelleDatenbankTabelle(Umsatz, DatenbankPasswort, UmsaetzeRechnungsnummer, "Umsaetze", "Rechnungsnummer")
        ErstelleDatenbankTabelle(Umsatz, DatenbankPasswort, UmsaetzeTagesAbschluesse, "Umsaetze", "Tagesabschluesse")
        ErstelleDatenbankTabelle(Umsatz, DatenbankPasswort, UmsaetzeMonatsAbschluesse, "Umsaetze", "Monatsabschluesse")
        Sql("INSERT INTO Rechnungsnummer (Rechnungsnummer, AnzahlPersonen) values (0, 0);")

        File.WriteAllBytes(Path.Combine(Ordner, "DemoSchuhe.zip"), Global.ObsaLio.My.Resources.DemoSchuhe)
        ZipFile.ExtractToDirectory(Path.Combine(Ordner, "DemoSchuhe.zip"), Ordner)
        LadeArtikel()
        LadeHistory()

        If Wache Is Nothing Then
            Wache = New System.Windows.Forms.Timer With {.Interval = 50}
            Wache.Start()
        End If
    End Sub

    ''' <summary>The register window, shown.</summary>
    Public Function Kassenfenster() As Frm_Hauptfenster
        Dim Fenster = Formulare.Frm_Hauptfenster
        Fenster.Show()
        Pause()
        Return Fenster
    End Function

    ''' <summary>The back office, shown.</summary>
    Public Function Backofficefenster() As frm_backoffice
        Dim Fenster = Formulare.frm_backoffice
        Fenster.Show()
        Pause()
        Return Fenster
    End Function

    ''' <summary>Books one line in the register window as the user types it.</summary>
    Public Sub Buche(Fenster As Frm_Hauptfenster, Name As String, Preis As String, Steuer As String, Optional Menge As String = "1")
        Fenster.TextBox_Artikelbezeichnung.Text = Name
        Fenster.TextBox_Preis.Text = Preis
        Fenster.TextBox_Menge.Text = Menge
        Fenster.ComboBox_Steuersatz.Text = Steuer
        Fenster.btn_buchen.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs a statement or query on a database of the data folder through the program's OleDb
    ''' (late bound: the test project also sees System.Data's OleDb types under the same names).
    ''' </summary>
    Public Function Sql(Befehl As String, Optional Datenbank As String = "Umsaetze.mdb") As Object
        Dim Programm = GetType(mdl_Datenbank).Assembly
        Dim Verbindung As Object = Activator.CreateInstance(Programm.GetType("System.Data.OleDb.OleDbConnection"), "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & Datenbank & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Verbindung.Open()
        Try
            Return Activator.CreateInstance(Programm.GetType("System.Data.OleDb.OleDbCommand"), Befehl, Verbindung).ExecuteScalar()
        Finally
            Verbindung.Close()
        End Try
    End Function

    ''' <summary>The last change-log entry that meets the condition.</summary>
    Public Function Protokoll(Optional Bedingung As String = "ID > 0") As String
        Return CStr(Sql("SELECT Logeintrag FROM Protokoll WHERE " & Bedingung & " ORDER BY ID DESC", "Protokoll.mdb"))
    End Function

    ''' <summary>Calls a private event handler of a form, as the control's event would.</summary>
    Public Sub Rufe(Fenster As Form, Handler As String, Optional e As EventArgs = Nothing)
        Fenster.GetType().GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Fenster, {Fenster, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>The text of the document that the form's report control holds (WriteDoc dump).</summary>
    Public Function Beleg(Formular As Form) As String
        Dim Report = CType(Formular.GetType().GetField("Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Formular), IDEALSoftware.VpeEnhanced.VpeControl)
        Dim Datei = Path.Combine(ObsaLio_Datenverzeichnis, "beleg.txt")
        Report.WriteDoc(Datei)
        Return File.ReadAllText(Datei)
    End Function

    ''' <summary>The CommonDialog (file, folder, colour) that Mono shows in this form.</summary>
    Public Function Dialog(Of T)(Fenster As Form) As T
        Return CType(Fenster.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Fenster), T)
    End Function

    ''' <summary>Types into the next InputBox (a plain Form) and presses OK.</summary>
    Public Sub Eingabe(Text As String)
        Bearbeiter("Form") = Sub(f)
                                 Dim Felder = f.Controls.Cast(Of Control)()
                                 Felder.OfType(Of TextBox)().First().Text = Text
                                 Felder.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                             End Sub
    End Sub

    ''' <summary>
    ''' Runs Oeffnen, which shows the dialog Formular modally; Ablauf works the dialog from within
    ''' its own message loop (so that the message boxes it raises get answered), then it is closed.
    ''' Until then the handler stays registered, else the dialog would be closed unworked.
    ''' frm_Monatsabschluss draws its first preview a second after it is activated, so it is given
    ''' that time first.
    ''' </summary>
    Public Sub ImDialog(Oeffnen As Action, Formular As String, Ablauf As Action(Of Form))
        Dim Fehler As Exception = Nothing, Bereit = Date.MaxValue, Gestartet = False
        Dim Handler As Action(Of Form) = Nothing
        Handler = Sub(f)
                      Bearbeiter(Formular) = Handler
                      If Bereit = Date.MaxValue Then Bereit = Date.Now.AddMilliseconds(If(Formular = "frm_Monatsabschluss", 1500, 0))
                      If Gestartet OrElse Date.Now < Bereit Then Exit Sub
                      Gestartet = True
                      f.BeginInvoke(New MethodInvoker(Sub()
                                                          Try
                                                              Ablauf(f)
                                                          Catch ex As Exception
                                                              Fehler = ex
                                                          End Try
                                                          f.Close()
                                                      End Sub))
                  End Sub
        Bearbeiter(Formular) = Handler
        Oeffnen()
        Bearbeiter.Remove(Formular)
        If Fehler IsNot Nothing Then ExceptionDispatchInfo.Capture(Fehler).Throw()
    End Sub

    ''' <summary>Lets the forms process their messages (and the dialog handler answer) for a while.</summary>
    Public Sub Pause(Optional Millisekunden As Integer = 200)
        Dim Ende = Date.Now.AddMilliseconds(Millisekunden)
        Do While Date.Now < Ende
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Private Sub Wache_Tick(sender As Object, e As EventArgs) Handles Wache.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Modal OrElse f.IsDisposed Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim Feld = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Meldungen.Add(f.Text & ": " & CStr(Feld.GetValue(f)))
                f.DialogResult = Antwort
            ElseIf Bearbeiter.ContainsKey(f.GetType().Name) Then
                Dim Aktion = Bearbeiter(f.GetType().Name)
                Bearbeiter.Remove(f.GetType().Name)
                Aktion(f)
            ElseIf f.Visible Then
                f.Close()
            End If
        Next
    End Sub

End Module
