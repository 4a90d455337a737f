Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text

''' <summary>
''' Allgemeine Hilfsfunktionen: Warten, Logfile, Serialisierung der .dat Dateien, Befüllen der
''' Auswahllisten, Kundenanzeige und Start externer Programme.
''' </summary>
Public Module mdl_AllgemeineFunktionen

#Region "Zeit, Logfile, Serialisierung, Bytes"

    ''' <summary>
    ''' Wartet die angegebene Zeit in Sekunden, ohne die Oberfläche anzuhalten.
    ''' </summary>
    Public Sub Warte(Sekunden As Double)
        Dim Ende As Date = Now.AddSeconds(Sekunden)
        Do While Now < Ende
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Hängt eine Zeile mit Zeitstempel an das Logfile des Monats im Datenverzeichnis an
    ''' (Logfile_yyyy-MM.txt, wird von frm_Logfiles angezeigt). Wirft nie eine Ausnahme.
    ''' </summary>
    Public Sub ErrorLog(Text As String)
        Try
            File.AppendAllText(Path.Combine(ObsaLio_Datenverzeichnis, "Logfile_" & Now.ToString("yyyy-MM") & ".txt"), Now.ToString("dd.MM.yyyy HH:mm:ss") & " " & Text & vbNewLine)
        Catch
        End Try
    End Sub

    Public Sub Serialize(Of T)(Stream As IO.Stream, Daten As T)
        Dim Formatierer As New BinaryFormatter()
        Formatierer.Serialize(Stream, Daten)
    End Sub

    Public Function Deserialize(Of T)(Stream As IO.Stream) As T
        Dim Formatierer As New BinaryFormatter()
        Return CType(Formatierer.Deserialize(Stream), T)
    End Function

    ''' <summary>
    ''' Ein ganzer Block des USB Lizenzmoduls (512 Byte), mit Nullen aufgefüllt.
    ''' </summary>
    Public Function TextStringToByteArray(Text As String) As Byte()
        Dim Block(511) As Byte
        Dim Bytes As Byte() = Encoding.Default.GetBytes(Text)
        Array.Copy(Bytes, Block, Math.Min(Bytes.Length, Block.Length))
        Return Block
    End Function

    Public Function ByteArrayToTextString(Bytes As Byte()) As String
        Dim Text As String = Encoding.Default.GetString(Bytes)
        If Text.IndexOf(Chr(0)) >= 0 Then Text = Text.Substring(0, Text.IndexOf(Chr(0)))
        Return Text
    End Function

    ''' <summary>
    ''' UTF-8 ohne BOM, für die EFSTA Anfragen.
    ''' </summary>
    Public Function StrToByteArray(Text As String) As Byte()
        Return New UTF8Encoding(False).GetBytes(Text)
    End Function

#End Region

#Region "Auswahllisten befüllen"

    Public Sub BefuelleComboMitDruckern(Combo As ComboBox)
        Combo.Items.Clear()
        For Each Drucker As String In PrinterSettings.InstalledPrinters
            Combo.Items.Add(Drucker)
        Next
    End Sub

    ''' <summary>
    ''' Reihenfolge wie die Steuertasten: Steuersatz(2), (1), (4), (3).
    ''' </summary>
    Public Sub BefuelleComboMitSteuersatz(Combo As ComboBox)
        Combo.Items.Clear()
        For Each i In {2, 1, 4, 3}
            Combo.Items.Add(Steuersatz(i).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Ein Eintrag je Formular einschließlich des leeren Platzes 0, damit der Index dem Formular
    ''' entspricht. Die Liste wird aus SelectedIndexChanged heraus erneut befüllt, daher bleibt eine
    ''' vollständige Liste mit ihrer Auswahl stehen.
    ''' </summary>
    Public Sub BefuelleComboMitFormularen(Combo As ComboBox)
        If Combo.Items.Count = DruckFormular.Length Then Exit Sub
        Combo.Items.Clear()
        For i = 0 To UBound(DruckFormular)
            Combo.Items.Add(DruckFormular(i).Bezeichnung & " " & DruckFormular(i).IndividuelleBezeichnung)
        Next
    End Sub

    Public Sub BefuelleComboMitUmsatzDatenbanken(Combo As ComboBox)
        BefuelleComboMitDatenbanken(Combo, "Umsaetze")
    End Sub

    Public Sub BefuelleComboMitProtokollDatenbanken(Combo As ComboBox)
        BefuelleComboMitDatenbanken(Combo, "Protokoll")
    End Sub

    ''' <summary>
    ''' Listet die aktuelle Datenbank und ihre Archive (z.B. Umsaetze_Archiv_2014.mdb) im
    ''' Datenverzeichnis; die aktuelle bleibt ausgewählt.
    ''' </summary>
    Private Sub BefuelleComboMitDatenbanken(Combo As ComboBox, Name As String)
        Combo.Items.Clear()
        For Each Datei In Directory.GetFiles(ObsaLio_Datenverzeichnis, Name & "*.mdb").OrderBy(Function(d) d)
            Combo.Items.Add(Path.GetFileName(Datei))
        Next
        Combo.Text = Name & ".mdb"
    End Sub

    ''' <summary>
    ''' Einträge "TagabNr | Zeitraum", aufsteigend. NurOhneMonatsabschluss listet nur Tagesabschlüsse,
    ''' die noch keinem periodischen Abschluss angehören.
    ''' </summary>
    Public Sub BefuelleComboMitTagesabschluessen(Combo As ComboBox, Datenbank As String, NurOhneMonatsabschluss As Boolean, Flag4 As Boolean)
        Combo.Items.Clear()
        Combo.Text = ""
        Dim Verb As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path.Combine(ObsaLio_Datenverzeichnis, Datenbank) & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Verb.Open()
        Dim Befehl As New OleDbCommand("SELECT TagabNr, StartDatum, EndDatum FROM Tagesabschluesse" & If(NurOhneMonatsabschluss, " WHERE MonatAbNr = 0", "") & " ORDER BY TagabNr", Verb)
        Dim Leser As OleDbDataReader = Befehl.ExecuteReader()
        While Leser.Read()
            Combo.Items.Add(Leser("TagabNr").ToString & " | " & Leser("StartDatum").ToString & " - " & Leser("EndDatum").ToString)
        End While
        Leser.Close()
        Befehl.Dispose()
        Verb.Close()
    End Sub

    Public Sub BefuelleComboMitMonatsabschluessen(Combo As ComboBox, Datenbank As String)
        Combo.Items.Clear()
        Dim Verb As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path.Combine(ObsaLio_Datenverzeichnis, Datenbank) & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Verb.Open()
        Dim Befehl As New OleDbCommand("SELECT MonatAbNr, DatumDurchfuehrung, ErsteTagAbNr, LetzteTagAbNr FROM Monatsabschluesse ORDER BY MonatAbNr", Verb)
        Dim Leser As OleDbDataReader = Befehl.ExecuteReader()
        While Leser.Read()
            Combo.Items.Add(Leser("MonatAbNr").ToString & " | " & Leser("DatumDurchfuehrung").ToString & " (Tagesabschluss " & Leser("ErsteTagAbNr").ToString & " - " & Leser("LetzteTagAbNr").ToString & ")")
        End While
        Leser.Close()
        Befehl.Dispose()
        Verb.Close()
    End Sub

    Public Sub FuelleComboBoxMitComSchnittstellen(Combo As ComboBox)
        Combo.Items.Clear()
        Dim Schnittstellen As String() = IO.Ports.SerialPort.GetPortNames()
        Array.Sort(Schnittstellen)
        Combo.Items.AddRange(Schnittstellen)
    End Sub

#End Region

#Region "Texte und Steuer"

    ''' <summary>
    ''' Entfernt Zeichen, die CSV (;), die EFSTA XML Anfrage, SQL Texte und die Belege stören.
    ''' Streng entfernt zusätzlich &amp; und \ (Artikeltexte); das Kundenfeld behält sie.
    ''' </summary>
    Public Function EntferneSonderzeichen(Text As String, Streng As Boolean) As String
        Dim Zeichen As String = ";'""<>|" & vbTab & vbCr & vbLf
        If Streng Then Zeichen &= "&\"
        Dim Ergebnis As New StringBuilder
        For Each c As Char In Text
            If Zeichen.IndexOf(c) < 0 Then Ergebnis.Append(c)
        Next
        Return Ergebnis.ToString
    End Function

    Public Sub EntferneSonderzeichenAusGroupBox(Gruppe As GroupBox)
        For Each Element As Control In Gruppe.Controls
            If TypeOf Element Is TextBox Then Element.Text = EntferneSonderzeichen(Element.Text, True)
        Next
    End Sub

    ''' <summary>
    ''' Platz 1 bis 4 des Steuersatzes, 0 wenn er keinem entspricht.
    ''' </summary>
    Public Function GetSteuerIndex(Steuer As Double) As Integer
        For i = 1 To 4
            If Steuersatz(i) = Steuer Then Return i
        Next
        Return 0
    End Function

#End Region

#Region "Anzeige und externe Programme"

    ''' <summary>
    ''' Zeigt die vom Aufrufer mit WriteDoc geschriebene Datei im Standardprogramm; ohne ein solches
    ''' die Vorschau des Berichts. Das Dokument bleibt offen.
    ''' </summary>
    Public Sub ZeigePDF(Datei As String, Report As IDEALSoftware.VpeEnhanced.VpeControl)
        Try
            OeffneMitStandardprogramm(Datei)
        Catch
            Report.Preview()
        End Try
    End Sub

    ''' <summary>
    ''' Öffnet eine Webseite, einen Ordner oder eine Datei mit dem zugeordneten Programm. Wo das
    ''' unter Unix scheitert (Mono), übernimmt xdg-open, ohne dass auf es gewartet wird.
    ''' </summary>
    Public Sub OeffneMitStandardprogramm(Ziel As String)
        Try
            Process.Start(Ziel)
        Catch When Environment.OSVersion.Platform = PlatformID.Unix
            If File.Exists(Ziel) OrElse Directory.Exists(Ziel) Then Ziel = Path.GetFullPath(Ziel) ' xdg-open reads "C:/..." as a web address
            Process.Start(New ProcessStartInfo("xdg-open", Chr(34) & Ziel & Chr(34)) With {.UseShellExecute = False})
        End Try
    End Sub

    Public Sub ZeigeOnScreenTastatur()
        If My.Settings.KeineTastatur Then Exit Sub
        Try
            If My.Settings.MSKeyboard Then
                Process.Start("osk.exe")
            Else
                Process.Start(Path.Combine(My.Application.Info.DirectoryPath, "Tastatur.exe"))
            End If
        Catch ex As Exception
            MessageBox.Show("Die Bildschirmtastatur konnte nicht gestartet werden: " & ex.Message, "Bildschirmtastatur", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Public Sub StarteFernwartung()
        Dim Datei As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "AnyDesk Fernwartung.exe")
        Try
            If Not File.Exists(Datei) Then File.WriteAllBytes(Datei, My.Resources.fernwartung1)
            Process.Start(Datei)
        Catch ex As Exception
            MessageBox.Show("Die Fernwartung konnte nicht gestartet werden: " & ex.Message, "Fernwartung", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Legt den Ordner an und schreibt eine Markierungsdatei hinein (Temp und PDF werden nicht
    ''' gesichert).
    ''' </summary>
    Public Sub SchreibeOrdnerMarkierungsDatei(Ordner As String)
        If Not Directory.Exists(Ordner) Then Directory.CreateDirectory(Ordner)
        File.WriteAllText(Path.Combine(Ordner, "ObsaLio_Ordner.info"), "Ordner von ObsaLio, wird bei der Datensicherung nicht gesichert.")
    End Sub

    ''' <summary>
    ''' Verkleinert ein Bild auf die Größe der Artikeltasten (152x114, Seitenverhältnis bleibt) und
    ''' speichert es als PNG. Die Quelldatei wird nicht gesperrt.
    ''' </summary>
    Public Sub BOImageThumbnail(Quelldatei As String, Zieldatei As String)
        Using Quelle As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(Quelldatei)))
            Dim Faktor As Double = Math.Min(152 / Quelle.Width, 114 / Quelle.Height)
            Using Bild As New Bitmap(Math.Max(1, CInt(Quelle.Width * Faktor)), Math.Max(1, CInt(Quelle.Height * Faktor)))
                Using g As Graphics = Graphics.FromImage(Bild)
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    g.DrawImage(Quelle, 0, 0, Bild.Width, Bild.Height)
                End Using
                Bild.Save(Zieldatei, Imaging.ImageFormat.Png)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Gibt zwei Zeilen zu je 20 Zeichen auf der Kundenanzeige an der seriellen Schnittstelle aus,
    ''' nur wenn sie aktiv ist und sich der Text geändert hat.
    ''' </summary>
    Public Sub KundenAnzeigeAusgabe(Zeile1 As String, Zeile2 As String)
        If Not My.Settings.KundenDisplayAktiv Then Exit Sub
        If Zeile1 = KundenAnzeigeZeile1Old And Zeile2 = KundenAnzeigeZeile2Old Then Exit Sub
        KundenAnzeigeZeile1Old = Zeile1
        KundenAnzeigeZeile2Old = Zeile2
        Dim Text As String = Strings.Left(Zeile1 & Space(20), 20) & Strings.Left(Zeile2 & Space(20), 20)
        Try
            Using Anschluss As New IO.Ports.SerialPort(My.Settings.KundenDisplayComPort, 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                Anschluss.Encoding = Encoding.GetEncoding(437)
                Anschluss.Open()
                Select Case My.Settings.KundenDisplayArt
                    Case 0 ' EPSON mode 1: initialisieren, löschen, Text
                        Anschluss.Write(ChrW(27) & "@" & ChrW(12) & Text)
                    Case 1 ' EPSON mode 2: löschen, Cursor an den Anfang, Text
                        Anschluss.Write(ChrW(12) & ChrW(11) & Text)
                    Case Else ' Spezial: nur der Text
                        Anschluss.Write(Text)
                End Select
            End Using
        Catch
        End Try
    End Sub

#End Region

#Region "Programmstart, Lizenz, System"

    ''' <summary>
    ''' Akkustand in Prozent, 100 ohne Akku oder wenn unbekannt.
    ''' </summary>
    Public Function PruefeBatteriestand() As Integer
        Try
            Dim Stand As Single = SystemInformation.PowerStatus.BatteryLifePercent
            If Stand < 0 Or Stand > 1 Or SystemInformation.PowerStatus.BatteryChargeStatus = BatteryChargeStatus.NoSystemBattery Then Return 100
            Return CInt(Stand * 100)
        Catch
            Return 100
        End Try
    End Function

    ''' <summary>
    ''' Der Windows Schnellstart (Hiberboot) stört den EFSTA Dienst und die Signaturkarte: ist er
    ''' eingeschaltet, wird das Ausschalten angeboten.
    ''' </summary>
    Public Sub PruefeHyberboot()
        Dim Wert As Object = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Session Manager\Power", "HiberbootEnabled", 0)
        If Wert Is Nothing OrElse CInt(Wert) <> 1 Then Exit Sub
        If MessageBox.Show("Der Windows Schnellstart ist eingeschaltet. Er kann den EFSTA Dienst und die Signaturkarte stören." & vbNewLine & vbNewLine & "Schnellstart jetzt ausschalten?", "Schnellstart", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            Try
                Process.Start(New ProcessStartInfo("powercfg", "/h off") With {.Verb = "runas", .UseShellExecute = True})
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Schnellstart", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Schreibt die Bibliotheken des Druckmoduls und des USB Lizenzmoduls ins Programmverzeichnis,
    ''' wenn sie fehlen.
    ''' </summary>
    Public Sub InstalliereVPEdll()
        If Not File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "vpex3261.dll")) Then File.WriteAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "vpex3261.dll"), My.Resources.vpex3261)
        If Not File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lc.dll")) Then File.WriteAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lc.dll"), My.Resources.lc)
    End Sub

    ''' <summary>
    ''' Meldet Seriennummer, Version, Resttage und USB Geräte unsichtbar an den Lizenzserver.
    ''' Nicht in der Demoversion und nicht ohne Netzwerk.
    ''' </summary>
    Public Sub UebermittleLizenzdaten()
        If DemoModus Or Not Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then Exit Sub
        GlobalHDDSN = Programmseriennummer.DongleSeriennummerAusHardware.ToString
        GlobalRegistUrl = "https://lizenz.example/FlexXOnlineLizenzPruefung.asp?sn=" & Programmseriennummer.Prefix5Stellig.ToString & "&hw=" & GlobalHDDSN & "&v=" & Uri.EscapeDataString(VariableProduktVersion) & "&tage=" & Programmseriennummer.AnzahlVerbleibenderTage.ToString & "&usb=" & Uri.EscapeDataString(Device_Menge)
        Frm_WebbrowserFormular.ShowDialog()
    End Sub

    ''' <summary>
    ''' Kurzbeschreibung von Betriebssystem, Prozessoren und Speicher, ohne Anführungszeichen.
    ''' </summary>
    Public Function ComputerInfostring() As String
        Return (My.Computer.Info.OSFullName & " " & Environment.ProcessorCount.ToString & " CPU " & (My.Computer.Info.TotalPhysicalMemory \ 1048576UL).ToString & " MB").Replace("'", "").Replace("""", "")
    End Function

#End Region

End Module
