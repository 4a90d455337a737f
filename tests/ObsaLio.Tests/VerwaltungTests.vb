Imports System.Drawing
Imports System.IO.Compression
Imports System.Reflection

''' <summary>
''' Article keys, tax rates, invoice layout, financial export, database copy, backup and resets.
''' </summary>
Public Class VerwaltungTests

    ''' <summary>
    ''' Each test instance starts from a fresh state made by Starte.
    ''' </summary>
    Public Sub New()
        Starte()
    End Sub

    ''' <summary>
    ''' Handles the next modal form of this type that a Bearbeiter action opens: the shared handler's
    ''' timer does not tick again on Mono until that action has returned.
    ''' </summary>
    Private Shared Sub Innen(Typ As String, Aktion As Action(Of Form))
        ' A private 50 ms timer polls for the dialog. While a Bearbeiter action runs, the shared
        ' Wache timer cannot reach forms that the action opens.
        Dim Uhr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler Uhr.Tick, Sub()
                                 Dim Dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.GetType().Name = Typ)
                                 ' The dialog is not open yet, so polling continues on the next
                                 ' tick.
                                 If Dialog Is Nothing Then Exit Sub
                                 ' The timer is disposed before Aktion runs. Aktion may run a
                                 ' modal loop of its own, in which this timer would otherwise tick
                                 ' again and hand over the same form a second time.
                                 Uhr.Dispose()
                                 Aktion(Dialog)
                             End Sub
        ' Innen must be called before the click that opens the dialog. The timer then ticks inside
        ' that dialog's modal loop.
        Uhr.Start()
    End Sub

    ''' <summary>Picks a folder in the next folder dialog, as the user would, and confirms it.</summary>
    Private Shared Function OrdnerWahl(Ordner As String) As Action(Of Form)
        ' The folder is created up front so that the selected path exists when the dialog returns
        ' it.
        Directory.CreateDirectory(Ordner)
        Return Sub(f)
                   ' Dialog(Of T) reads the dialog object behind the shown form through its
                   ' "owner" field.
                   Dialog(Of FolderBrowserDialog)(f).SelectedPath = Ordner
                   ' Setting DialogResult on the modal form closes it with OK.
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    ''' <summary>
    ''' Like Bearbeiter, but waits until the messages that the form's Load shows are answered: the
    ''' form is already modal while they are open.
    ''' </summary>
    Private Shared Sub NachMeldungen(Typ As String, Aktion As Action(Of Form))
        ' Wache_Tick removes a handler before calling it. While a message box is still open, the
        ' handler therefore registers itself again and retries on a later tick, after Wache has
        ' answered the box.
        Bearbeiter(Typ) = Sub(f)
                              If Application.OpenForms.Cast(Of Form)().Any(Function(o) o.Modal AndAlso o.GetType().Name = "MessageBoxForm") Then
                                  NachMeldungen(Typ, Aktion)
                              Else
                                  Aktion(f)
                              End If
                          End Sub
    End Sub

    ''' <summary>Records and answers the next message box that a Bearbeiter action opens.</summary>
    Private Shared Sub InnereMeldung()
        ' Entries are recorded in the same caption-and-text format and answered with Antwort, as
        ' Wache_Tick does for boxes that it can reach.
        Innen("MessageBoxForm", Sub(m)
                                    Meldungen.Add(m.Text & ": " & CStr(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m)))
                                    m.DialogResult = Antwort
                                End Sub)
    End Sub

    ''' <summary>
    ''' The first slot of Artikel whose description matches exactly, or -1 if there is none.
    ''' </summary>
    Private Shared Function Slot(Bezeichnung As String) As Integer
        Return Array.FindIndex(Artikel, Function(a) a.Artikelbezeichnung = Bezeichnung)
    End Function

    ''' <summary>Right click on a tile, as the context menu needs it.</summary>
    Private Shared Sub Rechtsklick(Fenster As Frm_Hauptfenster, Tastenbeschriftung As String)
        ' First throws if no tile has this caption, which fails the test early.
        Dim Kachel = Fenster.ListView_Artikel.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = Tastenbeschriftung)
        ' The tile is selected first, so the context-menu items act on it.
        Kachel.Selected = True
        ' A right-button click with a click count of 1 at position 0,0.
        Rufe(Fenster, "ListView_Artikel_MouseClick", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub Artikeltaste_neu_mit_Farbkachel_verschieben_und_loeschen_speichert_artikel_dat()
        Dim Fenster = Kassenfenster()
        Bearbeiter("FRM_Artikel") = Sub(f)
                                        Dim Maske = CType(f, FRM_Artikel)
                                        Maske.TextBox_Tastenbeschriftung.Text = "Socken"
                                        Maske.TextBox_Artikelbezeichnung.Text = "Sportsocken weiß"
                                        Maske.TextBox_Preis.Text = "12,50"
                                        Maske.ComboBox_Steuersatz.Text = "20"
                                        ' Registered before Button_Farbe is clicked, because the
                                        ' colour dialog opens inside this Bearbeiter action, where
                                        ' only Innen's timer can reach it.
                                        Innen("DialogForm", Sub(d)
                                                                Dialog(Of ColorDialog)(d).Color = Color.Blue
                                                                d.DialogResult = DialogResult.OK
                                                            End Sub)
                                        Maske.Button_Farbe.PerformClick()
                                        Maske.btn_Speichern.PerformClick()
                                    End Sub
        ' Wache_Tick hands the new FRM_Artikel to the handler above.
        Fenster.NeueArtikeltasteErstellenToolStripMenuItem.PerformClick()
        Rechtsklick(Fenster, "Socken")
        Fenster.NachVorVerschiebenToolStripMenuItem.PerformClick()
        Rechtsklick(Fenster, "Schuhcreme")
        Fenster.ArtikeltasteLöschenToolStripMenuItem.PerformClick()

        ' Reloading from artikel.dat shows that the move and the delete were saved, not just held
        ' in memory.
        LadeArtikel()
        ' After one move forward the new article is in slot 8, and the deleted one is gone (-1).
        Assert.Equal(8, Slot("Sportsocken weiß"))
        Assert.Equal(-1, Slot("Schuhcreme schwarz"))
        Dim Bild = Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", Artikel(8).Produktbild)
        Using Kachel As New Bitmap(Bild)
            Assert.Equal(Imaging.ImageFormat.Png.Guid, Kachel.RawFormat.Guid)
            ' The saved tile is a PNG. It has the chosen colour at pixel 100,100.
            Assert.Equal(Color.Blue.ToArgb(), Kachel.GetPixel(100, 100).ToArgb())
        End Using
        ' Eight tiles remain, with Socken last and Schuhcreme removed.
        Assert.Equal({"Sneaker", "Laufschuh", "Wanderschuh", "Halbschuh", "Stiefel", "Sandale", "Hausschuh", "Socken"},
                     Fenster.ListView_Artikel.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
    End Sub

    <Fact>
    Public Sub Bild_auf_das_Fenster_gezogen_legt_neuen_Artikel_an_auch_nach_abgebrochenem_Konfigurieren()
        Dim Fenster = Kassenfenster()
        Rechtsklick(Fenster, "Hausschuh")
        ' Configuring is cancelled, so the next assertions also show that cancelling changed
        ' nothing.
        Bearbeiter("FRM_Artikel") = Sub(f) CType(f, FRM_Artikel).Button_Abbrechen.PerformClick()
        Fenster.ArtikeltasteKonfigurierenToolStripMenuItem.PerformClick()
        ' A 400×300 JPEG is written to the Temp subfolder that Starte creates, and is used as the
        ' dropped file.
        Dim Foto = Path.Combine(ObsaLio_Datenverzeichnis, "Temp", "lederschuh.jpg")
        Using Bild As New Bitmap(400, 300)
            Bild.Save(Foto, Imaging.ImageFormat.Jpeg)
        End Using
        ' This handler serves the article form that the drop opens after the question box is
        ' answered Yes.
        Bearbeiter("FRM_Artikel") = Sub(f)
                                        Dim Maske = CType(f, FRM_Artikel)
                                        Maske.TextBox_Tastenbeschriftung.Text = "Lederschuh"
                                        Maske.TextBox_Artikelbezeichnung.Text = "Lederschuh braun"
                                        ' The EAN field is cleared before saving.
                                        Maske.TextBox_EAN.Text = ""
                                        Maske.TextBox_Preis.Text = "59"
                                        Maske.btn_Speichern.PerformClick()
                                    End Sub

        ' The drop handler is called with one file in FileDrop format.
        Rufe(Fenster, "Control_DragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {Foto}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))

        Assert.Contains("Neues Produktfoto: Möchten Sie einen neuen Artikel mit diesem Produktfoto anlegen?", Meldungen)
        ' The cancelled configuration left Hausschuh Filz in slot 7, and the new article went to
        ' slot 9.
        Assert.Equal(7, Slot("Hausschuh Filz"))
        Dim Neu = Slot("Lederschuh braun")
        Assert.Equal(9, Neu)
        Assert.True(File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", Artikel(Neu).Produktbild)))
    End Sub

    <Fact>
    Public Sub Kachel_verschieben_bei_aktiver_Suche_waehlt_die_verschobene_Kachel()
        Dim Fenster = Kassenfenster()
        ' With the search text set, the list shows only the matching tiles before the right click.
        Fenster.TextBox_Suche.Text = "Haus"
        Fenster.BefuelleArtikelListe()
        Rechtsklick(Fenster, "Hausschuh")

        Fenster.NachVorVerschiebenToolStripMenuItem.PerformClick()
        ' Moving forward takes the article from slot 7 to 6. AktuellerIndex follows it, and the
        ' moved tile stays selected in the filtered list.
        Assert.Equal(6, Slot("Hausschuh Filz"))
        Assert.Equal(6, Fenster.AktuellerIndex)
        Assert.Equal("Hausschuh", Fenster.ListView_Artikel.SelectedItems(0).Text)

        Fenster.NachHintenVerschiebenToolStripMenuItem.PerformClick()
        ' Moving backward returns the article to slot 7, and the moved tile stays selected.
        Assert.Equal(7, Slot("Hausschuh Filz"))
        Assert.Equal("Hausschuh", Fenster.ListView_Artikel.SelectedItems(0).Text)
    End Sub

    <Fact>
    Public Sub Steuersaetze_werden_gespeichert_protokolliert_und_von_Steuertaste_und_Buchung_verwendet()
        Dim Fenster = Kassenfenster()
        ' The back office opens modally from the register. Its handler runs inside Wache_Tick, so
        ' the tax-rate dialog it opens must be handled by Innen.
        Bearbeiter("frm_backoffice") = Sub(f)
                                           Innen("frm_Steuersatz", Sub(s)
                                                                       Dim Saetze = CType(s, frm_Steuersatz)
                                                                       Saetze.TextBox_Steuer2.Text = "19"
                                                                       Saetze.TextBox_Steuer4.Text = "12"
                                                                       Saetze.btn_schließen.PerformClick()
                                                                   End Sub)
                                           CType(f, frm_backoffice).btn_steuersätze.PerformClick()
                                           ' The back office is closed so that btn_backoffice
                                           ' returns.
                                           f.Close()
                                       End Sub
        Fenster.btn_backoffice.PerformClick()

        ' Slots 0 to 4. Slot 0 keeps the 99 that Starte set, and slots 2 and 4 take the typed 19
        ' and 12.
        Assert.Equal({99.0, 10, 19, 0, 12}, Steuersatz.Take(5).ToArray())
        Assert.Equal(12.0, Einstellungen.Steuersatz4)
        ' One log entry lists slots 1 to 4 in order: "10 19 0 12".
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM Protokoll WHERE Logeintrag = 'Steuersätze Setup: 10 19 0 12'", "Protokoll.mdb")))
        Fenster.TextBox_Artikelbezeichnung.Text = "Schuhband"
        Fenster.TextBox_Preis.Text = "3"
        ' Button 3 books at 12, the value typed into TextBox_Steuer4.
        Fenster.btn_steuer3.PerformClick()
        Fenster.btn_buchen.PerformClick()
        ' The first booked line sits at index 1 of TischArtikelListe.
        Assert.Equal(12.0, TischArtikelListe(1).Steuer)
    End Sub

    <Fact>
    Public Sub Rechnungslayout_speichert_Texte_und_Schalter_und_zeigt_sie_im_Musterbeleg()
        ' The logo of the default forms, which Sub Main writes at every start.
        File.WriteAllBytes(Path.Combine(ObsaLio_Datenverzeichnis, "PLUSLogo.jpg"), Global.ObsaLio.My.Resources.drucklogo)
        Dim Backoffice = Backofficefenster()
        Dim Beleg = ""
        Bearbeiter("frm_Rechnungslayout") = Sub(f)
                                                Dim Layout = CType(f, frm_Rechnungslayout)
                                                Pause(300) ' Activated loads the forms and texts.
                                                ' A4 is chosen first and then the receipt printer;
                                                ' the later choice is stored, so
                                                ' RechnungsdruckerIstA4 ends False.
                                                Layout.btn_a4drucker.PerformClick()
                                                Layout.btn_bondrucker.PerformClick()
                                                Layout.RichTextBox_kopf.Text &= vbNewLine & "Tel. 01234 5678"
                                                Layout.CheckBox_SteuerFlag.Checked = True
                                                ' The click handler is called after the check box is
                                                ' set, so the switch is applied. Afterwards only
                                                ' form 1 has Steuerflags.
                                                Rufe(Layout, "AlleCheckBoxen_Click")
                                                Layout.TextBox_StattRechnung.Text = "Beleg"
                                                Layout.Button5.PerformClick()
                                                ' Losing focus saves the header text, so FTXT0.dat
                                                ' ends with the appended line.
                                                Rufe(Layout, "RichTextBox_kopf_LostFocus")
                                                Layout.btn_pdf.PerformClick()
                                                ' The sample document is dumped as text before the
                                                ' dialog closes.
                                                Beleg = Umgebung.Beleg(Layout)
                                                Layout.btn_schließen.PerformClick()
                                            End Sub
        Backoffice.btn_Rechnungslayout.PerformClick()

        Assert.Contains("Tel. 01234 5678", Beleg)
        ' The sample number follows the replacement word from TextBox_StattRechnung.
        Assert.Contains("Beleg  999999", Beleg)
        ' The sample line carries flag B, which Starte assigns to tax slot 1.
        Assert.Contains("Mars Riegel  B  1,90", Beleg)
        Assert.EndsWith("Tel. 01234 5678", File.ReadAllText(Path.Combine(ObsaLio_Datenverzeichnis, "FTXT0.dat")))
        ' The print forms are reloaded from file, so the flags asserted next are the saved ones.
        LadeDruckFormulare()
        Assert.True(DruckFormular(1).Steuerflags)
        Assert.False(DruckFormular(2).Steuerflags)
        Assert.False(Einstellungen.RechnungsdruckerIstA4)
        Assert.Equal("Beleg", Einstellungen.StattRechnung)
        Assert.Equal("PDF", Einstellungen.TagAbDrucker)
    End Sub

    ''' <summary>The export folder of the day that the export creates below the chosen folder.</summary>
    Private Shared Function Exportordner(Ziel As String) As String
        ' The export folder name combines the machine name with today's date in dd.MM.yyyy format.
        Return Path.Combine(Ziel, "ObsaLio_Finanzexport_" & Environment.MachineName & "_" & Date.Now.ToString("dd.MM.yyyy"))
    End Function

    ''' <summary>Opens the financial export from the Backoffice and lets Aktion work in it.</summary>
    Private Shared Sub Finanzexport(Aktion As Action(Of frm_Finanzexport))
        Dim Backoffice = Backofficefenster()
        ' NachMeldungen waits until the boxes that the export form's Load shows have been
        ' answered.
        NachMeldungen("frm_Finanzexport", Sub(f)
                                              Aktion(CType(f, frm_Finanzexport))
                                              ' Cancel closes the form once the action is done.
                                              f.DialogResult = DialogResult.Cancel
                                          End Sub)
        Backoffice.btn_Finanzexport.PerformClick()
        ' The default instance is dropped, so a later access creates a new export form.
        Formulare.frm_Finanzexport = Nothing
    End Sub

    <Fact>
    Public Sub Finanzexport_schreibt_die_gewaehlten_Tabellen_in_den_gewaehlten_Ordner_und_behaelt_den_Exportmodus()
        ' Demo mode is off, so the export is not restricted.
        DemoModus = False
        Sql("INSERT INTO Rechnungen (Rechnungsnummer, SummeBar) VALUES (1, 79.9)")
        Sql("INSERT INTO Umsaetze (Rechnungsnummer, Bezeichnung, Menge, Verkaufspreis, Steuer) VALUES (1, 'Sneaker Classic', 1, 79.9, 20)")
        Dim Ziel = Path.Combine(ObsaLio_Datenverzeichnis, "Export")
        Finanzexport(Sub(Export)
                         Export.CheckBox_rechnungen.Checked = True
                         Export.CheckBox_Artikelumsaetze.Checked = True
                         Export.CheckBox_Tagesabschluesse.Checked = False
                         ' This radio button is stored as ExportModus 2, and its export also
                         ' writes Rechnungen.xml.
                         Export.RadioButton_10.PerformClick()
                         ' The folder dialog opens inside this action, so Innen answers it.
                         Innen("DialogForm", OrdnerWahl(Ziel))
                         Export.btn_gewaehltedatenExporieren.PerformClick()
                     End Sub)

        Dim Ordner = Exportordner(Ziel)
        ' The amount appears with a decimal comma, as under the de-DE culture that Starte sets.
        Assert.Contains("79,9", File.ReadAllText(Path.Combine(Ordner, "Rechnungen.csv")))
        Assert.Contains("Sneaker Classic", File.ReadAllText(Path.Combine(Ordner, "Artikelumsätze.csv")))
        Assert.True(File.Exists(Path.Combine(Ordner, "Rechnungen.xml")))
        ' An unchecked table produces no file.
        Assert.False(File.Exists(Path.Combine(Ordner, "Tagesabschlüsse.csv")))
        Assert.Equal(2, Einstellungen.ExportModus)
        Assert.True(Einstellungen.Export_Artikelumsaetze)
    End Sub

    ''' <summary>
    ''' DemoModus stays True from Starte.
    ''' </summary>
    <Fact>
    Public Sub Finanzexport_verweigert_in_der_Demoversion_die_Tabellen()
        Sql("INSERT INTO Rechnungen (Rechnungsnummer, SummeBar) VALUES (1, 79.9)")
        Dim Ziel = Path.Combine(ObsaLio_Datenverzeichnis, "Export")
        Finanzexport(Sub(Export)
                         Innen("DialogForm", OrdnerWahl(Ziel))
                         ' One demo message appears while this action runs, so InnereMeldung
                         ' answers it. Wache_Tick cannot reach it there.
                         InnereMeldung()
                         Export.btn_alledatenexportieren.PerformClick()
                     End Sub)

        Assert.Contains("Demomodus: Finanzexporte sind in der Demoversion nur eingeschränkt verfügbar!", Meldungen)
        Assert.Contains("Demoversion: In der Demoversion werden nicht alle Datensätze exportiert.", Meldungen)
        ' GetFiles throws on a missing folder, so this check requires that the export folder was
        ' created but left empty.
        Assert.Empty(Directory.GetFiles(Exportordner(Ziel)))
    End Sub

    <Fact>
    Public Sub Umsatzdatenbank_als_Kopie_ohne_TagabNr_und_Rechnungsnummerntabelle()
        ' A sales row with TagabNr 3 is inserted, so the copy can be compared against the
        ' original.
        Sql("INSERT INTO Umsaetze (Rechnungsnummer, Bezeichnung, TagabNr) VALUES (1, 'Sneaker Classic', 3)")
        Dim Backoffice = Backofficefenster()
        ' The menu click comes from the test itself, so Wache_Tick can answer the folder dialog
        ' directly.
        Bearbeiter("DialogForm") = OrdnerWahl(Path.Combine(ObsaLio_Datenverzeichnis, "Kopie"))
        Backoffice.UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem.PerformClick()

        ' Sql puts the data folder in front of this relative path.
        Dim Kopie = Path.Combine("Kopie", "Umsaetze_Export.mdb")
        Assert.Equal("Sneaker Classic", Sql("SELECT Bezeichnung FROM Umsaetze", Kopie))
        ' The copy lacks the TagabNr column and the Rechnungsnummer table, so both queries throw.
        Assert.ThrowsAny(Of Exception)(Function() Sql("SELECT TagabNr FROM Umsaetze", Kopie))
        Assert.ThrowsAny(Of Exception)(Function() Sql("SELECT COUNT(*) FROM Rechnungsnummer", Kopie))
        ' The original is unchanged: the value 3 and the one counter row that Starte inserted are
        ' still there.
        Assert.Equal(3, CInt(Sql("SELECT TagabNr FROM Umsaetze")))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM Rechnungsnummer")))
    End Sub

    <Fact>
    Public Sub Datensicherung_zippt_den_Datenordner_in_den_gewaehlten_Ordner_und_protokolliert()
        ' The target lies outside the data folder, so the zip does not include itself. It is
        ' deleted at the end because Starte removes only the data folder.
        Dim Ziel = Path.Combine(Path.GetTempPath(), "ObsaLioSicherungTest_" & Guid.NewGuid().ToString("N"))
        Dim Backoffice = Backofficefenster()
        ' A file in the PDF subfolder is used to show that this folder is left out of the backup.
        File.WriteAllText(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "temp.pdf"), "")
        Bearbeiter("DialogForm") = OrdnerWahl(Ziel)
        Backoffice.DatensicherungDurchführenToolStripMenuItem.PerformClick()

        ' The date part is ToShortDateString under the de-DE culture.
        Dim Name = "ObsaLio_Sicherung_" & Environment.MachineName & "_" & Date.Now.ToShortDateString() & ".zip"
        ZipFile.ExtractToDirectory(Path.Combine(Ziel, Name), Path.Combine(Ziel, "Inhalt"))
        For Each Datei In {"Umsaetze.mdb", "Protokoll.mdb", "artikel.dat", "DruckFormulare.dat"}
            Assert.True(File.Exists(Path.Combine(Ziel, "Inhalt", Datei)), Datei)
        Next
        ' Neither the PDF nor the Temp subfolder is in the archive.
        Assert.False(Directory.Exists(Path.Combine(Ziel, "Inhalt", "PDF")))
        Assert.False(Directory.Exists(Path.Combine(Ziel, "Inhalt", "Temp")))
        Assert.DoesNotContain(Meldungen, Function(m) m.StartsWith("Wenig Speicher"))
        ' One log entry names the archive file.
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM Protokoll WHERE Logeintrag = 'Datensicherung " & Name & "'", "Protokoll.mdb")))
        Assert.Equal(Ziel, Einstellungen.DatensicherungsPfad)
        Assert.Equal(Date.Today, Einstellungen.LetzteDatensicherung.Date)
        Directory.Delete(Ziel, True)
    End Sub

    <Fact>
    Public Sub Reset_mit_falschem_Sicherheitscode_loescht_weder_Buchungen_noch_Artikel()
        Dim Backoffice = Backofficefenster()
        ' The first code is answered into the next InputBox, after the confirmation box has been
        ' answered Yes.
        Eingabe("12457")
        Backoffice.BuchungenToolStripMenuItem.PerformClick()
        ' The second menu item gets its own, different wrong code.
        Eingabe("124587")
        Backoffice.ArtikeldatenLöschenToolStripMenuItem.PerformClick()

        Assert.Contains("Buchungsdaten löschen: Möchten Sie alle bisher gebuchten Daten wirklich unwiderruflich löschen und die Kasse 'scharf' schalten?", Meldungen)
        ' Both databases still exist, and article slot 1 is unchanged.
        Assert.True(File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "Umsaetze.mdb")))
        Assert.True(File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "Protokoll.mdb")))
        LadeArtikel()
        Assert.Equal("Sneaker Classic weiß", Artikel(1).Artikelbezeichnung)
    End Sub

    <Fact>
    Public Sub Demoartikel_werden_nur_in_den_leeren_Artikelstamm_eingespielt()
        Dim Backoffice = Backofficefenster()
        ' Only the in-memory table changes, and it must make the article store count as not empty.
        Artikel(1).Artikelbezeichnung = "Eigener Artikel"
        Backoffice.DemoartikelEinspielenSchuheToolStripMenuItem.PerformClick()
        Assert.Contains("Artikel überschreiben nicht möglich.: Demoartikel können nur bei völlig leerem Artikelstamm eingespielt werden!" & vbCrLf & vbCrLf & "Löschen Sie zuerst die aktuellen Artikel.", Meldungen)
        Assert.Equal("Eigener Artikel", Artikel(1).Artikelbezeichnung)

        ' The state after "Artikeldaten löschen" and the restart it asks for.
        ReDim Artikel(MaxArtikelAnzahl + 1)
        ' The emptied table is saved, so the store counts as empty.
        SpeichereArtikel()
        Backoffice.DemoartikelEinspielenSchuheToolStripMenuItem.PerformClick()

        Assert.Equal("Sneaker Classic weiß", Artikel(1).Artikelbezeichnung)
        ' Eight demo articles are loaded, and the back office is closed afterwards.
        Assert.Equal(8, Artikel.Count(Function(a) a.Artikelbezeichnung <> ""))
        Assert.False(Backoffice.Visible)
    End Sub

End Class
