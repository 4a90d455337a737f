Imports System.Reflection

''' <summary>Jobs of the back office.</summary>
Public Class BerichteTests

    ''' <summary>
    ''' Each test starts from Starte() and then sets TagesEnde to "00:00", so business days split at
    ''' midnight. A test that needs another boundary overwrites it afterwards, as the night-split
    ''' test does with "05:00".
    ''' </summary>
    Public Sub New()
        Starte()
        Einstellungen.TagesEnde = "00:00"
    End Sub

    ''' <summary>
    ''' Books one cash invoice per time through the register window (10, 20, 30 ... Euro) and
    ''' moves it with its sales rows to that time.
    ''' </summary>
    Private Shared Sub Verkaufe(ParamArray Zeiten() As Date)
        ' Invoice i costs 10*i Euro with rate "20". Three times give 10, 20 and 30, which is 60
        ' gross, the figure the interim report and the receipt-search PDF expect.
        Dim Fenster = Kassenfenster()
        For i = 1 To Zeiten.Length
            Buche(Fenster, "Artikel " & i, (10 * i).ToString, "20")
            Fenster.btn_barzahlung.PerformClick()
            For Each Tabelle In {"Rechnungen", "Umsaetze"}
                ' Both tables are moved so an invoice and its sales rows share the date. The WHERE
                ' on Rechnungsnummer = i relies on the invoices being numbered 1, 2, 3 in booking
                ' order, which needs a fresh database per test.
                Sql("UPDATE " & Tabelle & " SET Datum = #" & Zeiten(i - 1).ToString("yyyy-MM-dd HH:mm:ss") & "# WHERE Rechnungsnummer = " & i)
            Next
        Next
    End Sub

    ''' <summary>Clicks an entry of the back office and works the dialog it opens (ImDialog).</summary>
    Private Shared Sub ImBackoffice(Eintrag As Func(Of frm_backoffice, Object), Formular As String, Ablauf As Action(Of Form))
        ' The back office is shown modeless so that ImDialog can click its entry while the form
        ' stays open.
        Dim Backoffice = Formulare.frm_backoffice
        Backoffice.Show()
        ImDialog(Sub() Eintrag(Backoffice).PerformClick(), Formular, Ablauf)
    End Sub

    Private Shared Function IstPdf(Name As String) As Boolean
        ' The file is read as text and only its header is checked. A real PDF starts with "%PDF-",
        ' so a text or empty file fails.
        Return File.ReadAllText(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", Name)).StartsWith("%PDF-")
    End Function

    ''' <summary>Does the day closing with PDF output as often as given.</summary>
    Private Shared Sub Tagesabschluesse(Anzahl As Integer)
        ' Each pass of create and print takes the next open day. Later tests expect one closing
        ' per pass, for example three closings after Tagesabschluesse(3).
        ImBackoffice(Function(b) b.btn_Tagesabschluss, "frm_tagesabschluss",
            Sub(f)
                Dim Z = CType(f, frm_tagesabschluss)
                Z.RadioButton2.PerformClick()
                For i = 1 To Anzahl
                    Z.btn_erstellen.PerformClick()
                    Z.btn_DruckPDF.PerformClick()
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub Backoffice_zeigt_den_Demostatus_und_schliesst_mit_Beenden()
        Dim Status = "", Dauer = "", Schliesst = False, DurchBeenden = False
        ' The handler is registered before ShowDialog, and the values it captures are asserted
        ' after ShowDialog returns, so it must run while the modal form is open.
        Bearbeiter("frm_backoffice") = Sub(f)
                                           Dim B = CType(f, frm_backoffice)
                                           Status = B.lbl_Lizenzstatus.Text
                                           Dauer = B.lbl_Gueltigkeitsdauer.Text
                                           AddHandler B.FormClosing, Sub() Schliesst = True
                                           B.Button1.PerformClick()
                                           ' The flag is read right after Button1's click. It is
                                           ' true only if that click itself raised FormClosing,
                                           ' not if the form closes later.
                                           DurchBeenden = Schliesst
                                       End Sub

        Formulare.frm_backoffice.ShowDialog()

        Assert.Equal("Lizenzstatus: Demoversion", Status)
        Assert.Equal("unbekannt", Dauer)
        Assert.True(DurchBeenden)
    End Sub

    <Fact>
    Public Sub Tagesabschluss_zeigt_X_Bericht_bucht_aeltesten_Tag_als_PDF_und_druckt_ihn_nach()
        Dim Tag1 = Today.AddDays(-2).AddHours(10)
        ' Sales fall on day −2 at 10:00 and 11:00 (10 and 20 Euro) and today at 08:00 (30 Euro).
        ' Day −1 is empty, yet from Tag1 to today three days count as not closed.
        Verkaufe(Tag1, Tag1.AddHours(1), Today.AddHours(8))
        Dim Zwischenbericht = "", Abschluss = "", Nachdruck = ""

        ImBackoffice(Function(b) b.btn_Tagesabschluss, "frm_tagesabschluss",
            Sub(f)
                Dim Z = CType(f, frm_tagesabschluss)
                Z.btn_Zwischenbericht.PerformClick()
                Z.btn_pdf.PerformClick()
                Zwischenbericht = Beleg(Z)
                Z.btn_Abschluss.PerformClick()
                Assert.Equal("3 noch nicht abgeschlossene Tage:", Z.LBL_Nachträglich.Text)
                Z.btn_erstellen.PerformClick()
                Z.btn_DruckPDF.PerformClick()
                Abschluss = Beleg(Z)
                ' Reprint with index 0 picks the first earlier closing, here the only one, which
                ' was just created.
                Z.btn_Nachdruck.PerformClick()
                Z.ComboBox_Nachdruck.SelectedIndex = 0
                Z.btn_pdf.PerformClick()
                Nachdruck = Beleg(Z)
            End Sub)

        Assert.Contains("Tageszwischenbericht", Zwischenbericht)
        ' 10 + 20 + 30 = 60. The interim report covers all open sales, and none of them gets
        ' closed by it.
        Assert.Contains("Gesamtumsatz brutto:  60,00", Zwischenbericht)
        ' Only today's invoice 3 keeps TagabNr 0. Both day −2 invoices were moved into closing 1
        ' along with their two sales rows, checked on the next line.
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM Rechnungen WHERE TagabNr = 0")))
        Assert.Equal(2L, CLng(Sql("SELECT COUNT(*) FROM Umsaetze WHERE TagabNr = 1")))
        ' Closing 1 holds the two day −2 invoices: 10 + 20 = 30.
        Assert.Equal(30.0, CDbl(Sql("SELECT Summe FROM Tagesabschluesse WHERE TagabNr = 1 AND AnzahlRechnungen = 2")), 2)
        Assert.Contains("Gesamtumsatz brutto:  30,00", Abschluss)
        Assert.True(IstPdf("Tagesabschluss_1.pdf"))
        ' Every page must be A4 in PDF points. 210 mm × 72 / 25.4 = 595.276 and 297 mm × 72 / 25.4
        ' = 841.89.
        Assert.All(Text.RegularExpressions.Regex.Matches(File.ReadAllText(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "Tagesabschluss_1.pdf")), "/MediaBox\s*\[[^\]]*\]").Cast(Of Text.RegularExpressions.Match)(),
                   Sub(m) Assert.Equal("/MediaBox[0 0 595.276 841.89]", m.Value))
        ' With the day ending at 00:00, the logged range runs from the first sale to midnight at
        ' the start of day −1, not to the last sale.
        Assert.Equal("Tagesabschluss PDF " & Tag1.ToString & " - " & Today.AddDays(-1).ToString, Protokoll("Eintragart = 1"))
        Assert.Contains("Tagesabschluss Kopie", Nachdruck)
        Assert.Contains("Gesamtumsatz brutto:  30,00", Nachdruck)
    End Sub

    <Fact>
    Public Sub Tagesabschluss_auf_A4_und_Bon_protokolliert_den_eigenen_Zeitraum()
        ' Both printers are set to "PDF". The Bon closing therefore also ends as a file, which is
        ' why Tagesabschluss_2.pdf is expected.
        Einstellungen.TagAbDruckerA4 = "PDF"
        Einstellungen.TagAbDruckerBon = "PDF"
        Dim Tag1 = Today.AddDays(-3).AddHours(10), Tag2 = Today.AddDays(-2).AddHours(10)
        Verkaufe(Tag1, Tag2, Today.AddHours(8))

        ImBackoffice(Function(b) b.btn_Tagesabschluss, "frm_tagesabschluss",
            Sub(f)
                Dim Z = CType(f, frm_tagesabschluss)
                Z.RadioButton2.PerformClick()
                Z.btn_erstellen.PerformClick()
                Z.btn_DruckA4.PerformClick()
                Z.btn_erstellen.PerformClick()
                Z.btn_DruckBondrucker.PerformClick()
            End Sub)

        ' The first closing covers day −3 only: from Tag1 to midnight starting day −2. The second
        ' covers day −2, ending at midnight starting day −1. Each log entry carries its own range,
        ' not the first one's.
        Assert.Equal("Tagesabschluss A4 " & Tag1.ToString & " - " & Today.AddDays(-2).ToString, Protokoll("Buchungsnummer = '1'"))
        Assert.Equal("Tagesabschluss BON " & Tag2.ToString & " - " & Today.AddDays(-1).ToString, Protokoll("Buchungsnummer = '2'"))
        Assert.True(File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "Tagesabschluss_2.pdf")))
    End Sub

    <Fact>
    Public Sub Tagesabschluss_teilt_offene_Buchungen_am_Tagesende()
        Einstellungen.TagesEnde = "05:00"
        ' With TagesEnde at 05:00, yesterday 03:00 belongs to the business day before yesterday.
        ' Yesterday 10:00 (Nacht + 7 h) belongs to yesterday, so two open days are offered.
        Dim Nacht = Today.AddDays(-1).AddHours(3)
        Verkaufe(Nacht, Nacht.AddHours(7))
        Dim Tage = 0

        ImBackoffice(Function(b) b.btn_Tagesabschluss, "frm_tagesabschluss",
            Sub(f)
                Dim Z = CType(f, frm_tagesabschluss)
                Z.RadioButton2.PerformClick()
                Tage = Z.ComboBox_nachtraeglich.Items.Count
                Z.btn_erstellen.PerformClick()
                Z.btn_DruckPDF.PerformClick()
            End Sub)

        Assert.Equal(2, Tage)
        Assert.Equal(1L, CLng(Sql("SELECT TagabNr FROM Rechnungen WHERE Rechnungsnummer = 1")))
        Assert.Equal(0L, CLng(Sql("SELECT TagabNr FROM Rechnungen WHERE Rechnungsnummer = 2")))
        ' The first closing ends at the day boundary, yesterday 05:00 = Nacht + 2 h. Invoice 1 at
        ' 03:00 falls inside it, while invoice 2 at 10:00 stays open (TagabNr 0).
        Assert.Equal(Nacht.AddHours(2).ToString("yyyy-MM-dd HH:mm"), CDate(Sql("SELECT EndDatum FROM Tagesabschluesse")).ToString("yyyy-MM-dd HH:mm"))
    End Sub

    <Fact>
    Public Sub Tagesabschluss_und_Belegsuche_ohne_Buchungen_melden_es()
        Dim Startbar = True
        ImBackoffice(Function(b) b.btn_Tagesabschluss, "frm_tagesabschluss",
            Sub(f)
                Dim Z = CType(f, frm_tagesabschluss)
                Z.RadioButton2.PerformClick()
                ' With no bookings, the create button is expected hidden and no closing row is
                ' written.
                Startbar = Z.btn_erstellen.Visible
            End Sub)
        ' The receipt search is opened only to collect its no-bookings message. The form is closed
        ' right away.
        ImBackoffice(Function(b) b.btn_ErweiterteBelegsuche, "frm_belegsuche", Sub(f) f.Close())

        Assert.Contains("Keine Buchungen: Es sind noch keine Buchungen für einen Tagesabschluss oder Tagesbericht vorhanden!", Meldungen)
        Assert.False(Startbar)
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM Tagesabschluesse")))
        Assert.Contains("Keine Buchungen: Es sind noch keine Buchungen für die Belegsuche vorhanden!", Meldungen)
    End Sub

    <Fact>
    Public Sub Periodenabschluss_bucht_Tagesabschluesse_als_PDF_und_druckt_ihn_nach()
        Verkaufe(Today.AddDays(-2).AddHours(10), Today.AddDays(-1).AddHours(10), Today.AddHours(8))
        ' Three day closings exist afterwards: 1 and 2 hold the 10 and 20 Euro days, and the third
        ' holds today's.
        Tagesabschluesse(3)
        Dim Nachdruck = "", Wiederholbar = True

        ImBackoffice(Function(b) b.btn_Monatsabschluss, "frm_Monatsabschluss",
            Sub(f)
                Dim M = CType(f, frm_Monatsabschluss)
                ' Indexes 0 to 1 span closings 1 and 2. Their sum is 10 + 20 = 30, and closing 3
                ' keeps MonatAbNr 0.
                M.ComboBox_vonTag.SelectedIndex = 0
                M.ComboBox_bisTag.SelectedIndex = 1
                M.btn_erstellen.PerformClick()
                M.btn_DruckPDF.PerformClick()
                M.ComboBox_Nachdruck.SelectedIndex = 0
                M.btn_PDF.PerformClick()
                Nachdruck = Beleg(M)
                ' After the period is printed, the create button is expected disabled, so the same
                ' period can't be built twice.
                Wiederholbar = M.btn_erstellen.Enabled
            End Sub)

        Assert.Equal(30.0, CDbl(Sql("SELECT Summe FROM Monatsabschluesse WHERE MonatAbNr = 1 AND ErsteTagAbNr = 1 AND LetzteTagAbNr = 2")), 2)
        Assert.Equal(2L, CLng(Sql("SELECT COUNT(*) FROM Tagesabschluesse WHERE MonatAbNr = 1")))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM Tagesabschluesse WHERE MonatAbNr = 0")))
        Assert.True(IstPdf("PeriodenAbschluss_1.pdf"))
        Assert.Equal("Period. Abschluss PDF 1 - 2", Protokoll("Buchungsnummer = '1' AND Eintragart = 1 AND Logeintrag LIKE 'Period.%'"))
        Assert.Contains("Kopie", Nachdruck)
        Assert.Contains("Gesamtumsatz brutto:  30,00", Nachdruck)
        Assert.False(Wiederholbar)
    End Sub

    <Fact>
    Public Sub Periodenabschluss_des_letzten_offenen_Tages_laesst_keine_Tage_zur_Wahl()
        Verkaufe(Today.AddDays(-1).AddHours(10))
        Tagesabschluesse(1)
        Dim Von = "-", Bis = "-"

        ImBackoffice(Function(b) b.btn_Monatsabschluss, "frm_Monatsabschluss",
            Sub(f)
                Dim M = CType(f, frm_Monatsabschluss)
                ' The only closed day is summed without picking a range. Once it is printed, both
                ' day lists are expected empty, and a second create must report that no data is
                ' available.
                M.btn_erstellen.PerformClick()
                M.btn_DruckPDF.PerformClick()
                Von = M.ComboBox_vonTag.Text
                Bis = M.ComboBox_bisTag.Text
                M.btn_erstellen.PerformClick()
            End Sub)

        Assert.Equal("", Von)
        Assert.Equal("", Bis)
        Assert.Contains("Keine Daten verfügbar: Es sind keine Daten für einen periodischen Abschluss verfügbar!", Meldungen)
    End Sub

    <Fact>
    Public Sub Periodenabschluss_beginnt_nur_am_aeltesten_offenen_Tag_und_fragt_ab_32_Tagen()
        For Nr = 1 To 32
            ' 32 closings are written straight into the table with MonatAbNr 0, so there are 32
            ' open days without any sales. The dates play no part in the checks.
            Sql("INSERT INTO Tagesabschluesse (TagabNr, MonatAbNr, StartDatum, EndDatum) VALUES (" & Nr & ", 0, #2025-01-01 10:00:00#, #2025-01-01 20:00:00#)")
        Next
        Dim NachFalschemBeginn = True, NachNein = True, NachJa = False

        ImBackoffice(Function(b) b.btn_Monatsabschluss, "frm_Monatsabschluss",
            Sub(f)
                Dim M = CType(f, frm_Monatsabschluss)
                ' Starting at index 1 skips the oldest open day. That must be refused with the
                ' chronological message, leaving the output panel hidden.
                M.ComboBox_vonTag.SelectedIndex = 1
                M.btn_erstellen.PerformClick()
                NachFalschemBeginn = M.Panel_MonAbAusgabe.Visible
                M.ComboBox_vonTag.SelectedIndex = 0
                ' Index 0 to 31 spans all 32 days, which triggers the confirmation question. The
                ' answer is taken from Antwort, set just before each click.
                M.ComboBox_bisTag.SelectedIndex = 31
                Antwort = DialogResult.No
                M.btn_erstellen.PerformClick()
                NachNein = M.Panel_MonAbAusgabe.Visible
                Antwort = DialogResult.Yes
                M.btn_erstellen.PerformClick()
                NachJa = M.Panel_MonAbAusgabe.Visible
            End Sub)

        Assert.Contains("Älteste Tage zuerst: Periodische Berichte können nur chronologisch aufsteigend abgeschlossen werden!", Meldungen)
        Assert.False(NachFalschemBeginn)
        ' The question is asked on both the No and the Yes attempt, so it appears twice.
        Assert.Equal(2, Meldungen.Where(Function(m) m.StartsWith("Wirklich alle Tage zusammenfassen?")).Count())
        Assert.False(NachNein)
        Assert.True(NachJa)
        ' Creating only shows the output panel. Without printing, no period row is stored, even
        ' after Yes.
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM Monatsabschluesse")))
    End Sub

    <Fact>
    Public Sub Belegsuche_filtert_nach_Tag_Jahr_Nummer_Text_und_Abschluss_mit_Summen_und_PDF_Bericht()
        ' Invoice 1 (10 Euro) is last year, and invoices 2 (20) and 3 (30) are today.
        Verkaufe(Today.AddYears(-1).AddHours(10), Today.AddHours(8), Today.AddHours(9))
        Sql("UPDATE Rechnungen SET TagabNr = 1 WHERE Rechnungsnummer = 1")
        ' Invoice 3 becomes a card payment, so "Karte" finds it and its 30 Euro counts as non-cash
        ' in the sums.
        Sql("UPDATE Rechnungen SET Zahlart = 'Kartenzahlung', SummeBar = 0, SummeUnbar = 30 WHERE Rechnungsnummer = 3")
        Dim Zeilen As New List(Of Integer), Summen = "", Bericht = ""
        Dim Ordner = ObsaLio_Datenverzeichnis, Argument = Path.Combine(Ordner, "Argument"), Skript = Path.Combine(Ordner, "Betrachter.sh")
        ' The script writes its first argument to a ".neu" file and then renames it. The poll at
        ' the end therefore never reads a half-written path.
        File.WriteAllText(Skript, "printf %s ""$1"" > " & Argument & ".neu && mv " & Argument & ".neu " & Argument)
        Environment.SetEnvironmentVariable("BROWSER", "sh " & Skript) ' xdg-open hands a PDF to BROWSER where no viewer is set

        ImBackoffice(Function(b) b.btn_ErweiterteBelegsuche, "frm_belegsuche",
            Sub(f)
                Dim B = CType(f, frm_belegsuche)
                Dim Anzahl = Sub() Zeilen.Add(B.DataGridView_Umsaetze.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                ' The counts expected in order are: default view 2 (today's invoices); last year
                ' 1; complete 3; number "2" 1; text "Karte" 1; open closings only 2 (invoices 2
                ' and 3).
                Anzahl()
                B.ComboBox_Jahr.Text = Today.AddYears(-1).Year.ToString
                B.RadioButton_jahr.PerformClick()
                Anzahl()
                B.RadioButton_komplett.PerformClick()
                Anzahl()
                B.TextBox_Rechnungsnummer.Text = "2"
                B.btn_suchen.PerformClick()
                Anzahl()
                B.TextBox_Rechnungsnummer.Text = ""
                B.TextBox_logeintrag.Text = "Karte"
                B.btn_suchen.PerformClick()
                Anzahl()
                B.TextBox_logeintrag.Text = ""
                B.ComboBox_Tagab.SelectedItem = "0 | noch offen"
                Anzahl()
                B.btn_Summen.PerformClick()
                ' The sums follow the shown rows: cash 20 from invoice 2 and non-cash 30 from
                ' invoice 3.
                Summen = B.RichTextBox1.Text
                Eingabe("Umsatz gesamt")
                Dim Arbeitsordner = Environment.CurrentDirectory ' the data folder relative, as the program's "C:/ObsaLio/"
                ' For example, a data folder "/tmp/a/Daten/" gives the working folder "/tmp/a" and
                ' the data path "Daten/". TrimEnd is needed because, with the trailing separator,
                ' GetDirectoryName would return the folder itself and GetFileName an empty string.
                Environment.CurrentDirectory = Path.GetDirectoryName(Ordner.TrimEnd(Path.DirectorySeparatorChar))
                ObsaLio_Datenverzeichnis = Path.GetFileName(Ordner.TrimEnd(Path.DirectorySeparatorChar)) & Path.DirectorySeparatorChar
                B.btn_PDFBerichtErstellen.PerformClick()
                ' Both values are restored before Beleg and the asserts, which build paths from
                ' ObsaLio_Datenverzeichnis.
                ObsaLio_Datenverzeichnis = Ordner
                Environment.CurrentDirectory = Arbeitsordner
                Bericht = Beleg(B)
            End Sub)

        Assert.Equal({2, 1, 3, 1, 1, 2}, Zeilen.ToArray())
        Assert.Contains("Summe bar:             20,00", Summen)
        Assert.Contains("Summe unbar:           30,00", Summen)
        Assert.Contains("Umsatz gesamt", Bericht)
        ' The report is expected to total 60, all three invoices, although the grid was last
        ' filtered down to two.
        Assert.Contains("Gesamtumsatz brutto:  60,00", Bericht)
        Assert.True(IstPdf("Belegsuche.pdf"))
        ' The viewer runs as a separate process, so its argument file can appear only after the
        ' click returns. The loop polls up to 50 times before the path is compared.
        For i = 1 To 50
            If File.Exists(Argument) Then Exit For
            Pause()
        Next
        ' The viewer must receive the absolute path under the real data folder, although the PDF
        ' was made while the data path was relative.
        Assert.Equal(Path.Combine(Ordner, "PDF", "Belegsuche.pdf"), File.ReadAllText(Argument))
    End Sub

    <Fact>
    Public Sub Belegsuche_exportiert_das_Raster_als_CSV_und_bleibt_bedienbar()
        Verkaufe(Today.AddHours(8))
        Dim Datei = Path.Combine(ObsaLio_Datenverzeichnis, "Belegsuche.csv"), Bedienbar = False

        ImBackoffice(Function(b) b.btn_ErweiterteBelegsuche, "frm_belegsuche",
            Sub(f)
                Dim B = CType(f, frm_belegsuche)
                ' Mono's file dialog takes a name only through its own field and button.
                Bearbeiter("DialogForm") = Sub(d)
                                               ' The fields are private members of FileDialog as
                                               ' Mono implements it. Under another runtime,
                                               ' GetField finds nothing and the handler fails.
                                               Dim Feld = Function(Name As String) GetType(FileDialog).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialog(Of SaveFileDialog)(d))
                                               Feld("fileNameComboBox").Text = Datei
                                               Feld("openSaveButton").PerformClick()
                                           End Sub
                B.CSVExportAngezeigteDatenToolStripMenuItem.PerformClick()
                ' The export must leave the search window enabled and undisposed, so it can still
                ' be used afterwards.
                Bedienbar = B.Enabled AndAlso Not B.IsDisposed
            End Sub)

        Assert.Contains("Barzahlung", File.ReadAllText(Datei))
        Assert.True(Bedienbar)
    End Sub

    <Fact>
    Public Sub Belegsuche_fuehrt_eigene_lesende_Abfrage_aus_und_sperrt_schreibende()
        Verkaufe(Today.AddHours(8), Today.AddHours(9), Today.AddHours(10))
        Sql("UPDATE Rechnungen SET SummeA = NULL WHERE Rechnungsnummer = 2") ' an empty tax-rate column
        Dim Gelesen = 0, NachSperre = 0, Summen = ""

        ImBackoffice(Function(b) b.btn_ErweiterteBelegsuche, "frm_belegsuche",
            Sub(f)
                Dim B = CType(f, frm_belegsuche)
                ' SummeBar > 15 matches invoices 2 (20) and 3 (30), so two rows are read.
                Eingabe("SELECT * FROM Rechnungen WHERE SummeBar > 15")
                B.btn_EigeneSQLAbfrage.PerformClick()
                Gelesen = B.DataGridView_Umsaetze.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
                B.btn_Summen.PerformClick()
                Summen = B.RichTextBox1.Text
                ' A DELETE must be refused: the grid keeps the two rows of the previous query and
                ' the table keeps all three invoices.
                Eingabe("DELETE FROM Rechnungen WHERE Rechnungsnummer = 1")
                B.btn_EigeneSQLAbfrage.PerformClick()
                NachSperre = B.DataGridView_Umsaetze.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
            End Sub)

        Assert.Equal(2, Gelesen)
        ' 20 + 30 = 50 at the 20% rate, although invoice 2's SummeA was set to NULL.
        Assert.Contains("Summe 20,00% brutto:  50,00", Summen)
        Assert.Contains("Nicht erlaubt: Manipulative Abfragen sind in dieser Datenbank nicht erlaubt. Verwenden Sie nur lesende Abfragen!", Meldungen)
        Assert.Equal(2, NachSperre)
        Assert.Equal(3L, CLng(Sql("SELECT COUNT(*) FROM Rechnungen")))
    End Sub

    <Fact>
    Public Sub Aenderungsprotokoll_filtert_nach_Jahr_Art_Nummer_Text_und_Doppelklick()
        Verkaufe(Today.AddHours(8), Today.AddHours(9))
        ' This adds a third entry to the two the sales left in the log, which is why the first
        ' count is 3. Its text is the one the double-click later copies into the search box.
        SchreibeAenderungsProtokollEintrag(1, 30, 0, 0, "Tagesabschluss PDF Test", "1", 0)
        Dim Zeilen As New List(Of Integer), Suchtext = ""

        ImBackoffice(Function(b) b.btn_aenderungsprotokoll, "frm_Aenderungsprotokoll",
            Sub(f)
                Dim A = CType(f, frm_Aenderungsprotokoll)
                Dim Raster = A.DataGridView_Protokoll
                Dim Anzahl = Sub() Zeilen.Add(Raster.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                ' The counts expected in order are: start 3; last year 0; complete then Button4 1;
                ' Button6 2; number "2" 1; reprint 3; after the double-click 1.
                Anzahl()
                A.ComboBox_Jahr.Text = Today.AddYears(-1).Year.ToString
                A.RadioButton_jahr.PerformClick()
                Anzahl()
                A.RadioButton_komplett.PerformClick()
                A.Button4.PerformClick()
                Anzahl()
                A.Button6.PerformClick()
                Anzahl()
                A.TextBox_Rechnungsnummer.Text = "2"
                A.btn_suchen.PerformClick()
                Anzahl()
                A.TextBox_Rechnungsnummer.Text = ""
                A.btn_Rechnungsnachdruck.PerformClick()
                Anzahl()
                ' Column 10 holds the log text. The row is looked up by that text, not by
                ' position, so the grid's order doesn't matter.
                Dim Zeile = Raster.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(10).Value) = "Tagesabschluss PDF Test").Index
                Raster.CurrentCell = Raster(10, Zeile)
                ' The handler is reached by invoking the protected OnCellDoubleClick through
                ' reflection. After that, the search box holds the cell's text and the grid shows
                ' only that entry.
                GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Raster, {New DataGridViewCellEventArgs(10, Zeile)})
                Suchtext = A.TextBox_logeintrag.Text
                Anzahl()
            End Sub)

        Assert.Equal({3, 0, 1, 2, 1, 3, 1}, Zeilen.ToArray())
        Assert.Equal("Tagesabschluss PDF Test", Suchtext)
    End Sub

    <Fact>
    Public Sub Logfiles_listet_zeigt_und_loescht_die_gewaehlte_Datei()
        ' This month's log plus the 2020 file written next makes two files in the list.
        ErrorLog("Eintrag dieses Monats")
        Dim Alt = Path.Combine(ObsaLio_Datenverzeichnis, "Logfile_2020-01.txt")
        File.WriteAllText(Alt, "Eintrag von 2020")
        Dim Anzahl = 0, Gezeigt = "", Danach = 0

        ImBackoffice(Function(b) b.FehlerprotokollToolStripMenuItem, "frm_Logfiles",
            Sub(f)
                Dim L = CType(f, frm_Logfiles)
                Anzahl = L.ListBox1.Items.Count
                ' Setting SelectedItem is enough to load the file into the text box; no extra
                ' click is needed.
                L.ListBox1.SelectedItem = Alt
                Gezeigt = L.RichTextBox1.Text
                L.btn_delete.PerformClick()
                Danach = L.ListBox1.Items.Count
            End Sub)

        Assert.Equal(2, Anzahl)
        Assert.Contains("Eintrag von 2020", Gezeigt)
        Assert.Equal(1, Danach)
        Assert.False(File.Exists(Alt))
        ' Deleting removes the file, leaves one entry in the list and writes a log entry with
        ' Eintragart 0 naming the full path.
        Assert.Equal("Logfile gelöscht: " & Alt, Protokoll("Eintragart = 0"))
    End Sub

End Class
