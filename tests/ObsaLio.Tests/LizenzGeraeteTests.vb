Imports System.Reflection

''' <summary>
''' Licence and device jobs: serial number, online licence extension,
''' update, remote maintenance, on-screen keyboard, USB and smart card check, PRO functions.
''' No dongle is found, and neither the licence nor the update server can be reached.
''' </summary>
Public Class LizenzGeraeteTests

    ''' <summary>
    ''' The refusal as Wache_Tick records it. That entry is the box caption, ": " and the text. This
    ''' box has an empty caption, so the entry starts with the separator, and the test counts
    ''' entries by their ending.
    ''' </summary>
    Private Const FalscheNummer As String = ": Die eingegebene Nutzungslizenznummer ist falsch!"
    ''' <summary>
    ''' The whole recorded entry for the missing licence module: the caption, the separator and the
    ''' text. Several tests require it to be the only entry in Meldungen.
    ''' </summary>
    Private Const KeinDongle As String = "USB Lizenzmodul nicht gefunden!: USB Lizenzmodul wurde nicht gefunden. ObsaLio wird im Demomodus gestartet!"

    ''' <summary>
    ''' xUnit builds a new instance for each test. Calling Starte here gives every test a new data
    ''' folder and reset settings, and it clears Meldungen and Bearbeiter.
    ''' </summary>
    Public Sub New()
        Starte()
    End Sub

    ''' <summary>
    ''' Runs the action with TMPDIR on the data folder, where the winspool stand-in appends the raw
    ''' printer jobs, and returns what was written there.
    ''' </summary>
    Private Shared Function Kassenlade(Aktion As Action) As String
        ' The previous TMPDIR is saved so it can be restored in Finally. Later tests then do not
        ' inherit the data folder as their temp folder, even when Aktion throws.
        Dim Vorher = Environment.GetEnvironmentVariable("TMPDIR")
        ' The data folder path ends with a separator, which is removed before it becomes TMPDIR.
        Environment.SetEnvironmentVariable("TMPDIR", ObsaLio_Datenverzeichnis.TrimEnd("/"c))
        Try
            Aktion()
        Finally
            Environment.SetEnvironmentVariable("TMPDIR", Vorher)
        End Try
        ' The *.raw files are read only after the action has finished, and only from the top level
        ' of the data folder. The texts are concatenated, so no job gives "". Each test has its
        ' own folder, so only jobs from this action appear.
        Return String.Concat(Directory.GetFiles(ObsaLio_Datenverzeichnis, "*.raw").Select(Function(d) File.ReadAllText(d)))
    End Function

    <Fact>
    Public Sub Seriennummer_falsch_wird_abgewiesen_Demo_starten_speichert_Demoseriennummer()
        ' Starte sets the demo serial. Blanking it means the last assertion can only pass if the
        ' Demo button writes that serial back.
        Einstellungen.Programmseriennummer = ""
        ' One entry per refused number. True means the dialog stayed open after the refusal box
        ' was answered.
        Dim Offen As New List(Of Boolean)
        ' Run from the dialog's own loop, so that the refusal boxes are answered.
        Bearbeiter("frm_SeriennummerEingabe") =
            Sub(f) f.BeginInvoke(New MethodInvoker(
                Sub()
                    Dim Dialog = CType(f, frm_SeriennummerEingabe)
                    ' demo serial, wrong length, not numeric, prefix below 10001, wrong checksum
                    For Each Nummer In {"11111-11111111-11", "1234-10000000-50", "1234x-10000000-50", "09999-10000000-40", "12345-10000000-51"}
                        ' Each sample is split on "-" into its three parts, one per text box.
                        Dim Teile = Nummer.Split("-"c)
                        Dialog.TextBox_1.Text = Teile(0) : Dialog.TextBox_2.Text = Teile(1) : Dialog.TextBox_3.Text = Teile(2)
                        ' Each click is expected to raise the refusal box. Wache_Tick answers it
                        ' with Antwort, which Starte sets to Yes.
                        Dialog.btn_Lizenzaktivieren.PerformClick()
                        Offen.Add(Dialog.Visible)
                    Next
                    ' The Demo button ends the dialog, so ShowDialog below returns.
                    Dialog.Button_Demo.PerformClick()
                End Sub))

        ' The dialog is opened as the default instance. Once it is modal, Wache_Tick hands it to
        ' the registered handler and then removes the handler.
        Formulare.frm_SeriennummerEingabe.ShowDialog()

        Assert.Equal({True, True, True, True, True}, Offen)
        ' Exactly five refusals: one for each sample and none for the Demo button.
        Assert.Equal(5, Meldungen.Where(Function(m) m.EndsWith(FalscheNummer)).Count())
        Assert.Equal("11111-11111111-11", Einstellungen.Programmseriennummer)
        ' With the demo serial the dongle check passes, and it raises no missing-module box.
        Assert.True(PruefeDongle())
        Assert.DoesNotContain(KeinDongle, Meldungen)
    End Sub

    <Fact>
    Public Sub Gueltige_Seriennummer_aus_dem_Backoffice_ohne_Dongle_laeuft_als_Demo()
        Dim Fenster = Backofficefenster()
        ' The handler runs straight from Wache_Tick. The valid number is expected to be accepted
        ' without any refusal box.
        Bearbeiter("frm_SeriennummerEingabe") =
            Sub(f)
                Dim Dialog = CType(f, frm_SeriennummerEingabe)
                Dialog.TextBox_1.Text = "12345" : Dialog.TextBox_2.Text = "10000000" : Dialog.TextBox_3.Text = "50"
                Dialog.btn_Lizenzaktivieren.PerformClick()
            End Sub
        ' Starte leaves DemoModus True. Clearing it means the later True can only come from the
        ' dongle check made after activation.
        DemoModus = False

        Fenster.btn_SeriennummerAendern.PerformClick()

        Assert.Equal("12345-10000000-50", Einstellungen.Programmseriennummer)
        ' The missing-module box is the only message: it is not preceded by a refusal.
        Assert.Equal({KeinDongle}, Meldungen)
        Assert.True(DemoModus)
        ' Both labels of the back office show the stored serial and the demo state without
        ' reopening the window.
        Assert.Equal("Lizenzstatus: Demoversion", Fenster.lbl_Lizenzstatus.Text)
        Assert.Equal("12345-10000000-50", Fenster.lbl_Seriennummer.Text)
    End Sub

    <Fact>
    Public Sub Lizenzverlaengerung_aus_dem_Menue_ohne_Dongle_meldet_fehlendes_Lizenzmodul()
        ' This is the same well-formed, non-demo serial as in the previous test, for which no
        ' dongle is found.
        Einstellungen.Programmseriennummer = "12345-10000000-50"
        Dim Fenster = Backofficefenster()

        Fenster.LizenzverlängerungSofortAbholenToolStripMenuItem.PerformClick()

        Assert.Equal({KeinDongle}, Meldungen)
        Assert.False(SchonEinmal) ' the extension window never opened
        Assert.False(JetztVerlaengern)
        ' After the failure the menu item is disabled and relabelled, so a further attempt needs a
        ' restart.
        Assert.False(Fenster.LizenzverlängerungSofortAbholenToolStripMenuItem.Enabled)
        Assert.Equal("Neustart für erneuten Lizenzverlängerungsversuch", Fenster.LizenzverlängerungSofortAbholenToolStripMenuItem.Text)
    End Sub

    <Fact>
    Public Sub Lizenzverlaengerung_ohne_Lizenzserver_endet_nicht_verlaengert()
        SchonEinmal = False
        ' The default instance of the extension window is used.
        Dim Fenster = Formulare.frm_LizenzverlaengerungOnline
        Fenster.Show()
        ' Messages are pumped for 2.5 s so that showing the window starts the connection attempt
        ' and its timer.
        Pause(2500)
        Assert.True(Fenster.Timer1.Enabled)
        Assert.Equal("Verbindung zum Lizenzserver wird hergestellt ...", Fenster.Label11.Text)

        ' The two ticks of the 10 s timer, without waiting for them.
        Rufe(Fenster, "Timer1_Tick")
        ' The first tick only changes the status text. The second tick gives up: it hides the
        ' window, stops the timer and leaves OnlineVerlaengert False.
        Assert.Equal("Der Verbindungsaufbau dauert etwas länger ...", Fenster.Label11.Text)
        Rufe(Fenster, "Timer1_Tick")

        Assert.Equal("Lizenzserver wurde nicht erreicht ...", Fenster.Label11.Text)
        Assert.False(Fenster.Visible)
        Assert.False(Fenster.Timer1.Enabled)
        Assert.False(OnlineVerlaengert)
    End Sub

    <Fact>
    Public Sub Update_laedt_ohne_Updateserver_nichts_und_startet_keinen_Installer()
        ' The installer path in the system temp folder is deleted first, so that whatever file
        ' exists afterwards comes from this run.
        Dim Setup = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "_ObsaLioSetup.exe")
        File.Delete(Setup)
        Dim Fenster = Formulare.frm_update
        Try
            Fenster.Show()
            Pause(2000)

            ' FileInfo.Length throws for a missing file. This check therefore requires that the
            ' file was created, and that it holds 0 bytes.
            Assert.Equal(0L, New FileInfo(Setup).Length)
            Assert.True(Fenster.Visible)
            Assert.Equal(0, Fenster.ProgressBar1.Value)
            Assert.Empty(Meldungen)
        Finally
            ' The window is closed and the file removed in Finally, even when an assertion fails.
            Fenster.Close()
            File.Delete(Setup)
        End Try
    End Sub

    <Fact>
    Public Sub Fernwartung_legt_AnyDesk_auf_den_Desktop_und_startet_es()
        ' The desktop folder is pointed at the data folder, which is where the assertion looks for
        ' the written file. Setting it to Nothing afterwards removes the variable again.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", ObsaLio_Datenverzeichnis)
        Try
            Backofficefenster().FernwartungToolStripMenuItem.PerformClick()
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Nothing)
        End Try

        ' The file must match the embedded resource byte for byte.
        Assert.Equal(Global.ObsaLio.My.Resources.fernwartung1, File.ReadAllBytes(Path.Combine(ObsaLio_Datenverzeichnis, "AnyDesk Fernwartung.exe")))
        Assert.Empty(Meldungen)
    End Sub

    <Fact>
    Public Sub Bildschirmtastatur_startet_Tastatur_neben_dem_Programm()
        ' Sub Main writes Tastatur.exe beside the program where it is missing.
        Dim Tastatur = Path.Combine(Path.GetDirectoryName(GetType(mdl_Hauptmodul).Assembly.Location), "Tastatur.exe")
        ' The keyboard program is written only if it is missing, just as Sub Main does.
        If Not File.Exists(Tastatur) Then File.WriteAllBytes(Tastatur, Global.ObsaLio.My.Resources.Tastatur)

        ' The only check is that starting the keyboard raised no message box.
        Kassenfenster().btn_tastatur.PerformClick()

        Assert.Empty(Meldungen)
    End Sub

    <Fact>
    Public Sub USB_Geraeteinformation_zeigt_Ergebnis_der_Geraeteabfrage()
        ' Both results are cleared, so the values asserted below come from this click.
        Device_Details = ""
        Device_Menge = Nothing

        Backofficefenster().USBGeräteInformationToolStripMenuItem.PerformClick()

        Assert.Single(Meldungen)
        Assert.StartsWith("USB-Geräteinfo: ", Meldungen(0))
        ' Device_Menge must look like "(2T|1D|0R)": three counts, each followed by its letter,
        ' inside parentheses.
        Assert.Matches("^\(\d+T\|\d+D\|\d+R\)$", Device_Menge)
        Assert.Equal("", Device_Details)
    End Sub

    <Fact>
    Public Sub Smartcard_pruefen_meldet_Leser_und_Kartenstatus()
        ' SmartCardType is cleared, so a non-empty value proves the click set it.
        SmartCardType = ""

        Backofficefenster().SmartcardPrüfenToolStripMenuItem.PerformClick()

        Assert.NotEqual("", SmartCardType)
        ' Exactly one message, and it embeds the same card type that was stored.
        Assert.Equal({"Smartcard prüfen: Smartcard: " & SmartCardType}, Meldungen)
    End Sub

    <Fact>
    Public Sub PRO_falscher_Modulcode_sperrt_Kundenanzeige_und_Kassenlade()
        ' The dongle check runs first. The next line then builds the PRO code from the checksum
        ' and the five-digit prefix of Programmseriennummer, with the checksum first.
        PruefeDongle()
        Einstellungen.PROVersion = Programmseriennummer.Pruefsumme.ToString & Programmseriennummer.Prefix5Stellig.ToString
        Einstellungen.KundenDisplayAktiv = True
        Einstellungen.KassenLadeAktiv = True
        Dim Freigaben As New List(Of Boolean)
        Bearbeiter("FRM_PROFunktionen") =
            Sub(f)
                Dim Dialog = CType(f, FRM_PROFunktionen)
                ' The first entry requires both check boxes to be enabled under the matching code.
                Freigaben.Add(Dialog.CheckBox_KundenanzeigeAktiv.Enabled And Dialog.CheckBox_KassenLadeaktiv.Enabled)
                Dialog.TextBox_Modulaktivierung.Text = "1234567"
                ' KeyUp is called directly with the key of the last digit, as if "1234567" had
                ' just been typed.
                Rufe(Dialog, "TextBox_Modulaktivierung_KeyUp", New KeyEventArgs(Keys.D7))
                ' The second entry is True if either check box is still enabled.
                Freigaben.Add(Dialog.CheckBox_KundenanzeigeAktiv.Enabled Or Dialog.CheckBox_KassenLadeaktiv.Enabled)
                Dialog.Button_Verlassen.PerformClick()
            End Sub

        Backofficefenster().Button_PROFunktionen.PerformClick()

        ' The boxes start enabled, and then none is enabled after the wrong code.
        Assert.Equal({True, False}, Freigaben)
        ' The wrong code is stored anyway, and both features are switched off in the settings.
        Assert.Equal("1234567", Einstellungen.PROVersion)
        Assert.False(Einstellungen.KundenDisplayAktiv)
        Assert.False(Einstellungen.KassenLadeAktiv)
    End Sub

    <Fact>
    Public Sub PRO_Kundenanzeige_testen_und_speichern_gibt_Zeilen_aus_und_oeffnet_Kassenlade()
        PruefeDongle()
        Einstellungen.PROVersion = Programmseriennummer.Pruefsumme.ToString & Programmseriennummer.Prefix5Stellig.ToString
        ' A plain file in the data folder is used as the display port name, so the display output
        ' goes to that file.
        Dim Anzeige = Path.Combine(ObsaLio_Datenverzeichnis, "ttyAnzeige")
        Bearbeiter("FRM_PROFunktionen") =
            Sub(f)
                Dim Dialog = CType(f, FRM_PROFunktionen)
                ' Index 1 of the hardware list is stored as KundenDisplayArt 1.
                Dialog.ComboBox_hardware.SelectedIndex = 1
                Dialog.ComboBox_KundenAnzeigeCom.Text = Anzeige
                Dialog.textbox_KundenanzeigeZeile1.Text = "Willkommen"
                Dialog.textbox_KundenanzeigeZeile2.Text = "Danke"
                Dialog.CheckBox_KassenLadeaktiv.Checked = True
                ' Test and save happen in one click. It writes the two lines to the display,
                ' stores every field, and opens the drawer because the drawer check box is
                ' checked.
                Dialog.Button_KundenanzeigeTestenSpeichern.PerformClick()
                Dialog.Button_Verlassen.PerformClick()
            End Sub
        Dim Fenster = Backofficefenster()

        ' The whole dialog runs inside Kassenlade, so the drawer job sent during the click is
        ' captured.
        Dim Lade = Kassenlade(Sub() Fenster.Button_PROFunktionen.PerformClick())

        ' Exactly one job with this sequence, and nothing else, reaches the raw output.
        Assert.Equal(ChrW(27) & "p0@@", Lade)
        Assert.Equal(1, Einstellungen.KundenDisplayArt)
        Assert.Equal(Anzeige, Einstellungen.KundenDisplayComPort)
        Assert.Equal("Willkommen", Einstellungen.KundenDisplayZeile1)
        Assert.Equal("Danke", Einstellungen.KundenDisplayZeile2)
        Assert.True(Einstellungen.KundenDisplayAktiv)
        Assert.True(Einstellungen.KassenLadeAktiv)
        ' the last output to the display
        Assert.Equal("Willkommen", KundenAnzeigeZeile1Old)
        Assert.Equal("Danke", KundenAnzeigeZeile2Old)
    End Sub

    <Fact>
    Public Sub Barzahlung_oeffnet_aktivierte_Kassenlade_ueber_Bondrucker()
        ' The cash drawer is enabled before the register opens, so cash payment sends the drawer
        ' job.
        Einstellungen.KassenLadeAktiv = True
        Dim Fenster = Kassenfenster()
        ' One line is booked: a 6,90 item with the tax rate of slot 2 (20).
        Buche(Fenster, "Schuhcreme schwarz", "6,90", "20")

        Dim Lade = Kassenlade(Sub() Fenster.btn_barzahlung.PerformClick())

        Assert.Equal(ChrW(27) & "p0@@", Lade)
        ' Invoice 1 is the first invoice after the counter row that Starte inserts with 0. Its
        ' cash total is compared to 6.9 to two decimal places.
        Assert.Equal(6.9, CDbl(Sql("SELECT SummeBar FROM Rechnungen WHERE Rechnungsnummer = 1")), 2)
    End Sub

End Class
