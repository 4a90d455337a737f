Imports System.Net
Imports System.Reflection

''' <summary>
''' EFSTA fiscal register jobs against the register stand-in on
''' 127.0.0.1:5618. Each test signs under a till number of its own, so the register's journal of
''' other runs does not matter.
''' </summary>
Public Class FiskalTests

    ''' <summary>
    ''' A fresh till number is made for every test instance, and the journal export is filtered by
    ''' it, so receipts signed by earlier runs never reach this test's assertions.
    ''' </summary>
    Private ReadOnly Kasse As String = "FT" & Guid.NewGuid().ToString("N").Substring(0, 8)

    Public Sub New()
        Starte()
        Einstellungen.EFSTA_IP = "127.0.0.1"
        Einstellungen.EFSTA_Kassennummer = Kasse
        Einstellungen.TagAbDruckerBon = "PDF"
        ' The status window's text is cleared so that traffic assertions see only requests made by
        ' the current test.
        Formulare.frm_EFSTA_Ausgabefenster.RichTextBox1.Text = ""
    End Sub

    ''' <summary>What activating EFSTA in the configuration stores (refused in demo mode).</summary>
    Private Shared Sub Aktiviere()
        ' Sets the activation flags directly, because the configuration dialog refuses activation
        ' in demo mode, as the first test asserts.
        Einstellungen.EFSTA_active = True
        Einstellungen.FiskalnummerAlsBarcode = True
        Einstellungen.EFSTA_QRCode = True
    End Sub

    ''' <summary>This test's receipts in the register's journal, from the register's export.</summary>
    Private Function Journal() As String
        ' The register's export endpoint takes the till number as RN, so only receipts signed
        ' under this test's number come back.
        Using Client As New WebClient()
            Return Client.DownloadString("http://127.0.0.1:5618/control/export?RN=" & Kasse)
        End Using
    End Function

    ''' <summary>Opens the EFSTA configuration from the back office with the access code.</summary>
    Private Shared Sub InDerFiskalkonfiguration(Ablauf As Action(Of frm_EFSTAKonfig))
        Formulare.frm_backoffice.Show()
        ' The configuration dialog opens only with this exact code; the first test shows that
        ' "1234" leaves it closed.
        Eingabe("**********")
        ImDialog(Sub() Formulare.frm_backoffice.btn_EFSTA.PerformClick(), "frm_EFSTAKonfig", Sub(f) Ablauf(CType(f, frm_EFSTAKonfig)))
    End Sub

    ''' <summary>A click as the user makes it (check boxes toggle, then raise Click).</summary>
    Private Shared Sub Klicke(Element As Control)
        ' CheckBox has no public PerformClick, so the protected Control.OnClick is invoked through
        ' reflection; for a check box this toggles Checked before Click handlers run.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Element, {EventArgs.Empty})
    End Sub

    ''' <summary>Books two articles (20 % and 10 %) and pays them cash in the register window.</summary>
    Private Shared Function Barzahlung() As Frm_Hauptfenster
        ' The receipt totals 125.90: 119 at 20 % gives net 99.17 and tax 19.83, and 6.90 at 10 %
        ' gives net 6.27 and tax 0.63, which the payment test finds in the journal.
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Laufschuh Runner", "119", "20")
        Buche(Fenster, "Schuhcreme schwarz", "6,90", "10")
        Fenster.btn_barzahlung.PerformClick()
        Return Fenster
    End Function

    <Fact>
    Public Sub Fiskalkonfiguration_mit_Zugangscode_prueft_Register_behaelt_Daten_und_verweigert_Aktivierung_in_Demo()
        Dim Geoeffnet = False
        Formulare.frm_backoffice.Show()
        Eingabe("1234")
        ' The handler is registered under the form name, so any opening of the configuration
        ' dialog would set the flag; removing it afterwards keeps it from affecting the later
        ' openings.
        Bearbeiter("frm_EFSTAKonfig") = Sub(f) Geoeffnet = True
        Formulare.frm_backoffice.btn_EFSTA.PerformClick()
        Bearbeiter.Remove("frm_EFSTAKonfig")
        Assert.False(Geoeffnet)

        ' These values differ from what the dialog will be given, so the final assertions prove
        ' that saving stored the dialog's edits and not the values set up in the constructor.
        Einstellungen.EFSTA_IP = ""
        Einstellungen.EFSTA_Kassennummer = "1"
        Dim Aktivierbar = True, Register = "", Vorgabe = ""
        InDerFiskalkonfiguration(Sub(K)
                                     K.TextBox_EFSTA_IP.Text = "127.0.0.300"
                                     K.TextBox_Kassennummer.Text = Kasse
                                     K.btn_statetest.PerformClick()
                                     Vorgabe = K.TextBox_EFSTA_IP.Text
                                     K.btn_statetest.PerformClick()
                                     Aktivierbar = K.CheckBox_EFSTAverwenden.Enabled
                                     Register = K.lbl_node.Text
                                     ' The signature test is refused here because the
                                     ' configuration is not active, and the smartcard check still
                                     ' reports a result.
                                     K.Button_test.PerformClick()
                                     K.Button_KartePruefen.PerformClick()
                                 End Sub)

        Assert.Contains("Ungültige IP: Ungültige IP-Adresse!", Meldungen)
        Assert.DoesNotContain("Test-Ergebnis: EFSTA nicht gefunden!", Meldungen)
        Assert.Equal("127.0.0.1", Vorgabe)
        Assert.Contains(Meldungen, Function(m) m.StartsWith("EFR Register Test-Ergebnis: Die Technische Sicherheitseinrichtung EFSTA ist erreichbar!") AndAlso m.Contains("<State>"))
        Assert.Matches("^Register [0-9A-F]{8}$", Register)
        Assert.False(Aktivierbar)
        Assert.Contains("Nicht möglich: EFSTA Funktion nicht aktiv.", Meldungen)
        Assert.Contains(Meldungen, Function(m) m.StartsWith("Smartcard prüfen: Smartcard: "))
        Assert.Equal("127.0.0.1", Einstellungen.EFSTA_IP)
        Assert.Equal(Kasse, Einstellungen.EFSTA_Kassennummer)
        Assert.False(Einstellungen.EFSTA_active)
        Assert.Equal("EFSTA Konfig geändert: " & Kasse & ", 127.0.0.1, aktiv:False", Protokoll())
    End Sub

    <Fact>
    Public Sub Testsignatur_und_DEP_Export_der_aktiven_Fiskalkonfiguration()
        Aktiviere()
        Dim Ziel = Path.Combine(ObsaLio_Datenverzeichnis, "DEP")
        Directory.CreateDirectory(Ziel)
        Einstellungen.DatensicherungsPfad = Ziel
        ' Every confirmation dialog of this test is accepted by clicking its OK button.
        Bearbeiter("DialogForm") = Sub(f) f.Controls.Cast(Of Control)().OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
        ' A register that drops the connection in the middle of the export.
        Dim Abbrechend As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Abbrechend.Start()
        Dim Abbruch = Threading.Tasks.Task.Run(Sub()
                                                   Using Verbindung = Abbrechend.AcceptTcpClient(), Leser As New StreamReader(Verbindung.GetStream())
                                                       ' Request header lines are read until the blank
                                                       ' line; a closed stream also ends the loop, because
                                                       ' ReadLine then returns Nothing, which VB compares
                                                       ' equal to "".
                                                       Do While Leser.ReadLine() <> "" : Loop
                                                       ' The chunked response announces a 5-byte chunk,
                                                       ' sends it and never sends the terminating chunk, so
                                                       ' closing the connection ends the JSON body midway.
                                                       Dim Anfang = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: application/json" & vbCrLf & "Transfer-Encoding: chunked" & vbCrLf & vbCrLf & "5" & vbCrLf & "{""a"":" & vbCrLf)
                                                       Verbindung.GetStream().Write(Anfang, 0, Anfang.Length)
                                                   End Using
                                               End Sub)

        InDerFiskalkonfiguration(Sub(K)
                                     ' The signature test runs first, so the journal holds a
                                     ' "Konfigurationstest" receipt that the first export writes
                                     ' into the DEP file.
                                     K.Button_test.PerformClick()
                                     K.btn_EFSTAProtokoll.PerformClick()
                                     ' Only the second export is sent to the listener that breaks
                                     ' off, so one complete export and one failed export are both
                                     ' recorded.
                                     Einstellungen.EFSTA_Port = CType(Abbrechend.LocalEndpoint, IPEndPoint).Port.ToString
                                     K.btn_EFSTAProtokoll.PerformClick()
                                 End Sub)
        ' Waiting for the task ensures the broken response was actually sent and its connection
        ' closed before the listener stops.
        Abbruch.Wait()
        Abbrechend.Stop()

        Assert.Contains(Meldungen, Function(m) m.StartsWith("Test-Ergebnis: EFSTA Signatur OK (OK)."))
        Assert.Equal("EFSTA Testsignatur OK", CStr(Sql("SELECT Logeintrag FROM Protokoll WHERE Logeintrag LIKE 'EFSTA Testsignatur%'", "Protokoll.mdb")))
        Dim Dep = File.ReadAllText(Path.Combine(Ziel, "DEP_" & Kasse & ".json"))
        Assert.Contains("""NF"":""Konfigurationstest""", Dep)
        Assert.Contains(Meldungen, Function(m) m.StartsWith("Fehler: Fehler beim Exportieren der JSON Daten: "))
        Assert.Contains("DEP Export vollständig: Das Datenerfassungsprotokoll 'DEP.json' wurde unter " & Ziel & " im JSON Format gespeichert.", Meldungen)
    End Sub

    <Fact>
    Public Sub Zahlung_wird_beim_Register_signiert_Code_gedruckt_und_Pruefsumme_gespeichert()
        Aktiviere()

        Dim Fenster = Barzahlung()

        Dim Pruefsumme = CStr(Sql("SELECT Pruefsumme FROM Rechnungen WHERE Rechnungsnummer = 1"))
        ' The check value has three parts joined by "/", and only the third part is expected on
        ' the printed receipt.
        Assert.Matches("^[0-9A-F]{8}/\d+/[0-9A-F]{8}$", Pruefsumme)
        Assert.Equal(Kasse, CStr(Sql("SELECT Kassenstation FROM Rechnungen WHERE Rechnungsnummer = 1")))
        Dim Eintrag = Journal()
        ' The signed total 125.90 is 119 + 6.90, and each tax group has its net amount and its tax
        ' computed from the gross amount.
        Assert.Contains("""TN"":""1"",""T"":""125.90""", Eintrag)
        Assert.Contains("""TaxG"":""A"",""Prc"":""20.00"",""Net"":""99.17"",""TAmt"":""19.83"",""Amt"":""119.00""", Eintrag)
        Assert.Contains("""TaxG"":""B"",""Prc"":""10.00"",""Net"":""6.27"",""TAmt"":""0.63"",""Amt"":""6.90""", Eintrag)
        Assert.Contains("""Tag"":""" & Pruefsumme & """", Eintrag)
        Dim Text = Beleg(Fenster)
        Assert.Contains(Pruefsumme.Split("/"c)(2), Text)
        Assert.Contains("[picture]", Text)
        Assert.True(File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "Temp", "1.png")))
    End Sub

    <Fact>
    Public Sub Tages_und_Periodenabschluss_werden_beim_Register_signiert()
        Aktiviere()
        Barzahlung()
        Formulare.frm_backoffice.Show()

        ImDialog(Sub() Formulare.frm_backoffice.btn_Tagesabschluss.PerformClick(), "frm_tagesabschluss",
            Sub(f)
                Dim Z = CType(f, frm_tagesabschluss)
                ' The day closing is created and printed before the period closing, giving till
                ' numbers T1 and P1, each with a total of 0.00.
                Z.RadioButton2.PerformClick()
                Z.btn_erstellen.PerformClick()
                Z.btn_DruckBondrucker.PerformClick()
            End Sub)
        ImDialog(Sub() Formulare.frm_backoffice.btn_Monatsabschluss.PerformClick(), "frm_Monatsabschluss",
            Sub(f)
                Dim M = CType(f, frm_Monatsabschluss)
                M.btn_erstellen.PerformClick()
                M.btn_DruckBondrucker.PerformClick()
            End Sub)

        Dim Eintrag = Journal()
        Assert.Contains("""TN"":""T1"",""T"":""0.00"",""NF"":"""",""NFS"":""Tagesabschluss Nr.1""", Eintrag)
        Assert.Contains("""TN"":""P1"",""T"":""0.00"",""NF"":"""",""NFS"":""Periodenabschluss Nr.1""", Eintrag)
        Assert.True(File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "Temp", "1.png")))
    End Sub

    <Fact>
    Public Sub Nullbeleg_aus_den_Bewegungsdaten_wird_signiert_und_gedruckt()
        Dim Backoffice = Formulare.frm_backoffice
        Backoffice.Show()
        Backoffice.NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem.PerformClick()
        ' With EFSTA inactive, the menu item produces no message at all.
        Assert.Empty(Meldungen)

        Aktiviere()
        Backoffice.NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem.PerformClick()
        ' Without a handler for DialogForm, the confirmation is not accepted, so no zero receipt
        ' gets signed.
        Assert.DoesNotContain("Nullbeleg", Journal())
        Bearbeiter("DialogForm") = Sub(f) f.Controls.Cast(Of Control)().OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
        Backoffice.NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem.PerformClick()

        Assert.Contains("Nullbeleg erstellen: Möchten Sie wirklich einen Startbeleg/Monatsbeleg/Jahresbeleg erstellen?", Meldungen)
        Assert.Matches("""TN"":""Nullbeleg\d{12}"",""T"":""0.00""", Journal())
        Assert.True(File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "Temp", "Nullbeleg.png")))
        Assert.Equal("", EFSTA_TRAC_Code)
    End Sub

    <Fact>
    Public Sub Statusfenster_zeigt_Anfragen_und_Antworten_des_Registers()
        Aktiviere()
        Dim Sichtbar = False

        InDerFiskalkonfiguration(Sub(K)
                                     ' Checking the box saves EFSTA_StatusFensterAnzeigen; the
                                     ' following signature test then shows the window and logs its
                                     ' request and response.
                                     Klicke(K.CheckBox_StatusFenster)
                                     K.Button_test.PerformClick()
                                     Sichtbar = Formulare.frm_EFSTA_Ausgabefenster.Visible
                                 End Sub)

        Assert.True(Einstellungen.EFSTA_StatusFensterAnzeigen)
        Assert.True(Sichtbar)
        Dim Verkehr = Formulare.frm_EFSTA_Ausgabefenster.RichTextBox1.Text
        Assert.Contains("OUTGOING XML:", Verkehr)
        Assert.Contains("TT='" & Kasse & "' NF='Konfigurationstest'", Verkehr)
        Assert.Contains("Zielregister: http://127.0.0.1:5618/register", Verkehr)
        Assert.Contains("RECEIVE: ", Verkehr)
        Assert.Contains("<Result RC=""OK"" />", Verkehr)
    End Sub

    <Fact>
    Public Sub Register_antwortet_nicht_Zahlung_bricht_ohne_Rechnung_ab()
        Aktiviere()
        Einstellungen.EFSTA_IP = "127.0.0.2"

        Barzahlung()

        Assert.Contains(Meldungen, Function(m) m.StartsWith("EFSTA-Register Fehler: Registeradresse: 127.0.0.2" & vbNewLine & "Fehler: "))
        Assert.Contains("EFSTA-Zugriffsproblem: Ein Problem bei der Verbindung zum EFSTA Fiskaldienst ist aufgetreten. Bitte starten Sie ObsaLio erneut!", Meldungen)
        ' A failed signature rolls back the whole payment: neither an invoice nor any sales row is
        ' stored.
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM Rechnungen")))
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM Umsaetze")))
        ' The log file is named after the current year and month, so this check runs against this
        ' month's file.
        Assert.Contains("EFSTA Verbindung unterbrochen - Kasse", File.ReadAllText(Path.Combine(ObsaLio_Datenverzeichnis, "Logfile_" & Now.ToString("yyyy-MM") & ".txt")))
        Assert.Contains("CATCH ERROR: ", Formulare.frm_EFSTA_Ausgabefenster.RichTextBox1.Text)
    End Sub

    ''' <summary>
    ''' A register on 127.0.0.2:5618 whose security device has failed: it answers every receipt
    ''' with RC="NO" and the failure text, as the stand-in does when it cannot write its journal.
    ''' </summary>
    Private Shared Function AusgefallenesRegister() As HttpListener
        Dim Listener As New HttpListener()
        Listener.Prefixes.Add("http://127.0.0.2:5618/")
        Listener.Start()
        ' The callback is declared first and assigned afterwards, so the lambda can refer to
        ' itself when it re-arms the listener.
        Dim Antworte As AsyncCallback = Nothing
        Antworte = Sub(Ergebnis)
                       Dim Ctx As HttpListenerContext
                       Try
                           ' Once the listener has been disposed, EndGetContext throws; the Catch
                           ' ends the callback chain instead of accepting again.
                           Ctx = Listener.EndGetContext(Ergebnis)
                       Catch
                           Return
                       End Try
                       ' The next accept is armed before this response is written, so every
                       ' receipt request gets the same failure answer.
                       Listener.BeginGetContext(Antworte, Nothing)
                       Dim Bytes = Text.Encoding.UTF8.GetBytes("<TraC><Result RC=""NO""><UserMessage>Sicherheitseinrichtung ausgefallen</UserMessage></Result><Fis><Tag>Sicherheitseinrichtung ausgefallen</Tag></Fis></TraC>")
                       Ctx.Response.ContentType = "application/xml"
                       Ctx.Response.ContentLength64 = Bytes.Length
                       Ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
                       Ctx.Response.Close()
                   End Sub
        Listener.BeginGetContext(Antworte, Nothing)
        Return Listener
    End Function

    <Fact>
    Public Sub Ausgefallene_Sicherheitseinrichtung_zeigt_Dialog_und_Beleg_wird_als_ausgefallen_gebucht()
        Aktiviere()
        Einstellungen.EFSTA_IP = "127.0.0.2"
        Dim Neustart = True, Knopf = ""
        ' The handler reads the failure dialog and clicks its button that creates the receipt
        ' anyway.
        Bearbeiter("frm_Sicherheitseinrichtungausgefallen") =
            Sub(f)
                Dim D = CType(f, frm_Sicherheitseinrichtungausgefallen)
                Neustart = D.btn_erneutpruefen.Visible
                Knopf = D.btn_EFSTAProtokoll.Text
                D.btn_EFSTAProtokoll.PerformClick()
            End Sub

        ' Disposing the listener at the end of the block shuts the port again for later tests.
        Using Register = AusgefallenesRegister()
            Barzahlung()
        End Using

        Assert.Equal("Beleg trotzdem erstellen", Knopf)
        Assert.False(Neustart)
        ' The receipt is booked with the failure text from the Tag element as its check value, and
        ' the failure counter rises to 1.
        Assert.Equal("Sicherheitseinrichtung ausgefallen", CStr(Sql("SELECT Pruefsumme FROM Rechnungen WHERE Rechnungsnummer = 1")))
        Assert.Equal(1, Einstellungen.EFSTA_STATE_AnzahlAusgefallen)
        Assert.False(PruefeObBereitsEFSTABuchungenVorhandenSind())
    End Sub

End Class
