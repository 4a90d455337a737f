Imports System.Reflection

''' <summary>Jobs of the register window.</summary>
Public Class KasseTests

    Public Sub New()
        Starte()
    End Sub

    Private Shared Function Zeilen(Fenster As Frm_Hauptfenster) As String()
        ' Each row becomes its subitems 1 to 4 joined by "|", in the form
        ' description|quantity|price|tax rate, with comma decimals.
        Return Fenster.ListView_Buchung.Items.Cast(Of ListViewItem)().Select(Function(z) z.SubItems(1).Text & "|" & z.SubItems(2).Text & "|" & z.SubItems(3).Text & "|" & z.SubItems(4).Text).ToArray()
    End Function

    Private Shared Function Links() As MouseEventArgs
        ' A single left click at 0,0, passed to the list view's mouse handlers called through
        ' Rufe.
        Return New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
    End Function

    <Fact>
    Public Sub Barzahlung_bucht_Rechnung_Umsaetze_Protokoll_und_druckt_Beleg()
        Dim Fenster = Kassenfenster()
        ' Two pairs of shoes at 119 plus 6.90 give the asserted cash sum: 2 × 119 + 6.90 = 244.90.
        Buche(Fenster, "Laufschuh Runner", "119", "20", "2")
        Buche(Fenster, "Schuhcreme schwarz", "6,90", "10")

        Fenster.btn_barzahlung.PerformClick()

        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM Rechnungen")))
        Assert.Equal(244.9, CDbl(Sql("SELECT SummeBar FROM Rechnungen WHERE Rechnungsnummer = 1")), 2)
        Assert.Equal(2L, CLng(Sql("SELECT COUNT(*) FROM Umsaetze WHERE Rechnungsnummer = 1")))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM Protokoll WHERE Eintragart = 3 AND Rechnungsnummer = 1", "Protokoll.mdb")))
        ' The label already names the next invoice number, so the invoice number has advanced by
        ' one.
        Assert.Equal("Artikel für Rechnung 2", Fenster.Label10.Text)
        Dim Text = Beleg(Fenster)
        Assert.Contains("Laufschuh Runner", Text)
        Assert.Contains("Schuhcreme schwarz", Text)
        Assert.Contains("DEMO", Text)
    End Sub

    <Fact>
    Public Sub Artikel_mit_Steuertaste_buchen_und_Kachel_per_Doppelklick()
        Dim Fenster = Kassenfenster()
        Fenster.TextBox_Artikelbezeichnung.Text = "Testschuh Blau"
        Fenster.TextBox_Preis.Text = "59."
        Fenster.TextBox_Preis.SelectionStart = 3
        ' The key-up handler receives the period typed at caret position 3 in "59."; the asserted
        ' row shows the price booked as 59,90 with a decimal comma.
        Rufe(Fenster, "TextBox_Preis_KeyUp", New KeyEventArgs(Keys.OemPeriod))
        Fenster.TextBox_Preis.SelectedText = "90"
        Fenster.TextBox_Menge.Text = "3"
        ' The first tax button sets 10 %, as the booked row shows.
        Fenster.btn_steuer1.PerformClick()
        Fenster.btn_buchen.PerformClick()

        ' Selecting tile 1 and then double-clicking books it directly as Laufschuh Runner at 119
        ' and 20 %, and it is added after the first row.
        Fenster.ListView_Artikel.Items(1).Selected = True
        Rufe(Fenster, "ListView_Artikel_MouseClick", Links())
        Rufe(Fenster, "ListView_Artikel_MouseDoubleClick", Links())

        Assert.Equal({"Testschuh Blau|3|59,90|10,00", "Laufschuh Runner|1|119,00|20,00"}, Zeilen(Fenster))
        ' The total is 3 × 59.90 + 119 = 179.70 + 119 = 298.70.
        Assert.Equal("Gesamt EUR 298,70", Fenster.Label_Gesamtsumme.Text)
        Assert.Equal("", Fenster.TextBox_Artikelbezeichnung.Text)
        Assert.Empty(Meldungen)
    End Sub

    <Fact>
    Public Sub Abgelehnte_Eingaben_melden_sich_und_buchen_nichts()
        Dim Fenster = Kassenfenster()
        ' Each rejected booking adds exactly one message, in the order asserted below: missing
        ' description, negative price, zero quantity, then a non-numeric price.
        Buche(Fenster, "", "5", "20")
        Buche(Fenster, "Socke", "-3", "20")
        Buche(Fenster, "Socke", "3", "20", "0")
        Buche(Fenster, "Socke", "drei", "20")
        Fenster.ComboBox_Steuersatz.Text = "19"
        ' The rate 19 is not in the country's list, so losing focus reports it and resets the box
        ' to 20.
        Rufe(Fenster, "ComboBox_Steuersatz_LostFocus")

        Assert.Empty(Fenster.ListView_Buchung.Items)
        Assert.Equal({"Nicht vollständig: Artikelbezeichnung fehlt!",
                      "Nicht vollständig: Preis darf nicht negativ sein (nur die Menge)!",
                      "Nicht vollständig: Menge muss ungleich 0 sein!",
                      "Nicht vollständig: Preis ist nicht numerisch!",
                      "Ungültiger Steuersatz: Der eingegebene Steuersatz stimmt nicht mit den für Ihr Land definierten Steuersätzen überein!"}, Meldungen)
        Assert.Equal("20", Fenster.ComboBox_Steuersatz.Text)

        ' There are 31 bookings for 30 places; the 31st is refused and its description stays in
        ' the input box.
        For i = 1 To 31
            Buche(Fenster, "Socke " & i, "3", "20")
        Next
        Assert.Equal(30, Fenster.ListView_Buchung.Items.Count)
        Assert.Equal("Nicht gebucht: Alle 30 Plätze sind belegt!", Meldungen.Last())
        Assert.Equal("Socke 31", Fenster.TextBox_Artikelbezeichnung.Text)
    End Sub

    <Fact>
    Public Sub Schnelltasten_History_Suche_und_Preisanzeige()
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Testschuh Blau", "59,90", "10", "2")

        Fenster.Button_History.PerformClick()
        Assert.Equal({"Testschuh Blau"}, Fenster.ListView_Artikel.Items.Cast(Of ListViewItem)().Select(Function(k) k.Text))
        Fenster.ListView_Artikel.Items(0).Selected = True
        Rufe(Fenster, "ListView_Artikel_MouseClick", Links())
        ' Clicking a history tile fills the input fields without booking; the price is shown as
        ' "59,9", without the trailing zero.
        Assert.Equal({"Testschuh Blau", "59,9", "10", "2"}, {Fenster.TextBox_Artikelbezeichnung.Text, Fenster.TextBox_Preis.Text, Fenster.ComboBox_Steuersatz.Text, Fenster.TextBox_Menge.Text})

        Fenster.Button_Artikel.PerformClick()
        ' The article view holds 8 tiles; the search with Enter narrows them to the match for
        ' "wander", and Escape restores all 8.
        Assert.Equal(8, Fenster.ListView_Artikel.Items.Count)
        Rufe(Fenster, "PictureBox_Suche_Click")
        Fenster.TextBox_Suche.Text = "wander"
        Rufe(Fenster, "TextBox_Suche_KeyUp", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"Wanderschuh"}, Fenster.ListView_Artikel.Items.Cast(Of ListViewItem)().Select(Function(k) k.Text))
        Rufe(Fenster, "TextBox_Suche_KeyUp", New KeyEventArgs(Keys.Escape))
        Assert.Equal(8, Fenster.ListView_Artikel.Items.Count)

        Dim Vorher = Einstellungen.PreiseEinblenden
        ' Toggling the price display flips the setting, and the tile count does not change.
        Rufe(Fenster, "PictureBox_Preise_Click")
        Assert.NotEqual(Vorher, Einstellungen.PreiseEinblenden)
        Assert.Equal(8, Fenster.ListView_Artikel.Items.Count)
    End Sub

    <Fact>
    Public Sub EAN_Scan_bucht_den_Artikel()
        Dim Fenster = Kassenfenster()
        ' A 13-digit code entered with Return is looked up as an EAN and booked once; the tile
        ' label lands in history slot 1.
        Fenster.TextBox_Artikelbezeichnung.Text = "9001234567036"
        Rufe(Fenster, "TextBox_Artikelbezeichnung_KeyUp", New KeyEventArgs(Keys.Return))

        Assert.Equal({"Wanderschuh Alpin|1|149,90|20,00"}, Zeilen(Fenster))
        Assert.Equal("Wanderschuh", ArtikelHistory(1).Tastenbeschriftung)
    End Sub

    <Fact>
    Public Sub Bareingang_zu_Rechnung_per_FIS_Code_ohne_History()
        Dim Fenster = Kassenfenster()
        ' The asserted row books this code as an incoming cash payment of 132,30 at 0 % with "002"
        ' as its extra text, and history slot 1 stays empty.
        Fenster.TextBox_Artikelbezeichnung.Text = "FIS13230R002"
        Rufe(Fenster, "TextBox_Artikelbezeichnung_KeyUp", New KeyEventArgs(Keys.Return))

        Assert.Equal({"Bareingang zu Rechnung|1|132,30|0,00"}, Zeilen(Fenster))
        Assert.Equal("002", TischArtikelListe(1).Zusatztext)
        Assert.True(ArtikelHistory(1).Artikelbezeichnung = "")
    End Sub

    <Fact>
    Public Sub Gebuchte_Zeile_bearbeiten_und_loeschen()
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Testschuh Blau", "59,90", "10")
        Buche(Fenster, "Socke", "3", "20", "2")

        Fenster.ListView_Buchung.Items(0).Selected = True
        ' Editing takes the selected row out of the list and loads it into the input fields;
        ' booking it again puts it back at the top with the new quantity.
        Fenster.PositionBearbeitenToolStripMenuItem.PerformClick()
        Assert.Equal({"Socke|2|3,00|20,00"}, Zeilen(Fenster))
        Assert.Equal("Testschuh Blau", Fenster.TextBox_Artikelbezeichnung.Text)
        Fenster.TextBox_Menge.Text = "3"
        Fenster.btn_buchen.PerformClick()
        Assert.Equal({"Testschuh Blau|3|59,90|10,00", "Socke|2|3,00|20,00"}, Zeilen(Fenster))

        Fenster.ListView_Buchung.Items(1).Selected = True
        Fenster.ZeileLöschenToolStripMenuItem.PerformClick()
        Assert.Equal({"Testschuh Blau|3|59,90|10,00"}, Zeilen(Fenster))
    End Sub

    Private Shared Sub RabattEingeben(Absolut As String, Prozent As String, Steuer As String)
        ' The handler fills the discount dialog and books it; it replaces any earlier handler, so
        ' it must be registered before each click that opens the dialog.
        Bearbeiter("FRM_Rabatt") = Sub(f)
                                       Dim Dialog = CType(f, FRM_Rabatt)
                                       Dialog.TextBox_Absolut.Text = Absolut
                                       Dialog.TextBox_Prozente.Text = Prozent
                                       Dialog.TextBox_Steuer.Text = Steuer
                                       Dialog.Button_RabattBuchen.PerformClick()
                                   End Sub
    End Sub

    <Fact>
    Public Sub Rabatt_auf_Summe_in_Prozent_und_auf_Zeile_absolut()
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Testschuh Blau", "59,90", "10", "3")
        Buche(Fenster, "Laufschuh Runner", "119", "20")

        ' A 10 % discount on the sum of 298.70 is booked as a row of 29.87 with quantity -1.
        RabattEingeben("", "10", "20")
        Fenster.Button_Rabatt.PerformClick()
        Fenster.ListView_Buchung.Items(0).Selected = True
        ' The row discount of 5 at 10 % applies to the selected first row and names that article
        ' in its extra text.
        RabattEingeben("5", "", "10")
        Fenster.RabattFürDiesePositionToolStripMenuItem.PerformClick()

        Assert.Equal({"Testschuh Blau|3|59,90|10,00", "Laufschuh Runner|1|119,00|20,00",
                      "10% Rabatt aus 298,70|-1|29,87|20,00", "Positionsrabatt|-1|5,00|10,00"}, Zeilen(Fenster))
        Assert.Equal("(Testschuh Blau)", TischArtikelListe(4).Zusatztext)
        ' 298.70 - 29.87 - 5.00 = 263.83.
        Assert.Equal("Gesamt EUR 263,83", Fenster.Label_Gesamtsumme.Text)
    End Sub

    <Fact>
    Public Sub Nach_Positionsrabatt_rechnet_der_Gesamtrabatt_von_der_neuen_Summe()
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Sneaker Classic", "79,90", "20")
        Buche(Fenster, "Hausschuh Filz", "29,90", "20")
        Fenster.ListView_Buchung.Items(0).Selected = True
        ' 10 % of 79.90 gives a row discount of 7.99, so the sum falls from 109.80 to 101.81.
        RabattEingeben("", "10", "20")
        Fenster.RabattFürDiesePositionToolStripMenuItem.PerformClick()

        RabattEingeben("", "10", "20")
        Fenster.Button_Rabatt.PerformClick()

        ' The total discount is computed from 101.81, giving 10.18, and is stored as the fourth
        ' row, after the row discount.
        Assert.Equal("10% Rabatt aus 101,81|-1|10,18|20,00", Zeilen(Fenster)(3))
    End Sub

    <Fact>
    Public Sub Gutschein_verkaufen_und_einloesen()
        Dim Fenster = Kassenfenster()
        For Each Knopf In {"Button_Verkaufen", "Button_Einloesen"}
            Dim Name = Knopf
            ' The handler runs during this iteration's click, so the copied name chooses the
            ' button for this round: selling books quantity 1 and redeeming books quantity -1.
            Bearbeiter("FRM_GutscheinFunktion") = Sub(f)
                                                      Dim Dialog = CType(f, FRM_GutscheinFunktion)
                                                      Dialog.TextBox_Nummer.Text = "G-1001"
                                                      Dialog.TextBox_Betrag.Text = "50"
                                                      Dialog.TextBox_Steuer.Text = "0"
                                                      Dim Knopf2 = If(Name = "Button_Verkaufen", Dialog.Button_Verkaufen, Dialog.Button_Einloesen)
                                                      Knopf2.PerformClick()
                                                  End Sub
            Fenster.Button_Gutschein.PerformClick()
        Next

        Assert.Equal({"Gutschein|1|50,00|0,00", "Gutschein|-1|50,00|0,00"}, Zeilen(Fenster))
        Assert.Equal("G-1001", TischArtikelListe(2).Zusatztext)
    End Sub

    <Fact>
    Public Sub Kartenzahlung_und_Ueberweisung_buchen_unbar_mit_fortlaufender_Nummer()
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Sneaker Classic", "79,90", "20")
        Fenster.btn_kartenzahlung.PerformClick()
        Buche(Fenster, "Schuhcreme schwarz", "6,90", "20")
        ' A second payment after the first works on the emptied list, and each non-cash payment
        ' takes the next invoice number.
        Fenster.btn_ueberweisung.PerformClick()

        Assert.Equal("Kartenzahlung", Sql("SELECT Zahlart FROM Rechnungen WHERE Rechnungsnummer = 1"))
        Assert.Equal("Überweisung", Sql("SELECT Zahlart FROM Rechnungen WHERE Rechnungsnummer = 2"))
        ' Both amounts go to the non-cash sum: 79.90 + 6.90 = 86.80; the cash sum stays 0.
        Assert.Equal(86.8, CDbl(Sql("SELECT SUM(SummeUnbar) FROM Rechnungen")), 2)
        Assert.Equal(0.0, CDbl(Sql("SELECT SUM(SummeBar) FROM Rechnungen")), 2)
        Assert.Equal("Artikel für Rechnung 3", Fenster.Label10.Text)
        Assert.Contains("Überweisung", Beleg(Fenster))
        Assert.Empty(Fenster.ListView_Buchung.Items)
    End Sub

    <Fact>
    Public Sub Leere_Liste_wird_nicht_abgerechnet_und_verbraucht_keine_Nummer()
        Dim Fenster = Kassenfenster()
        Fenster.btn_barzahlung.PerformClick()

        Assert.Equal({"Nicht möglich: Keine Artikel zum Abrechnen vorhanden"}, Meldungen)
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM Rechnungen")))
        ' A payment refused for an empty list leaves the invoice counter at 0.
        Assert.Equal(0L, CLng(Sql("SELECT Rechnungsnummer FROM Rechnungsnummer")))
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Ueberweisung_druckt_zwei_Exemplare_auf_Bon_und_A4(A4 As Boolean)
        Einstellungen.RechnungsdruckerIstA4 = A4
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Schuhcreme schwarz", "6,90", "20")
        Fenster.btn_ueberweisung.PerformClick()

        ' The report control is a private field, so it is read through reflection to check its
        ' copy count.
        Dim Report = CType(GetType(Frm_Hauptfenster).GetField("Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Fenster), IDEALSoftware.VpeEnhanced.VpeControl)
        Assert.Equal(2, Report.DevCopies)
    End Sub

    <Fact>
    Public Sub Kunde_aus_der_Suche_landet_in_Rechnung_und_Vorschlagsliste()
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Hausschuh Filz", "29,90", "20")
        Rufe(Fenster, "PictureBox_Kundensuche_Click")
        Fenster.TextBox_GastSuche.Text = "Erika Muster"
        ' Enter in the search box takes the name as the customer of the open invoice.
        Rufe(Fenster, "TextBox_GastSuche_KeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("Erika Muster", Fenster.TextBox_Kunde.Text)

        Fenster.btn_kartenzahlung.PerformClick()

        Assert.Equal("Erika Muster", Sql("SELECT Gast FROM Rechnungen WHERE Rechnungsnummer = 1"))
        Assert.Contains("Erika Muster", Fenster.TextBox_GastSuche.AutoCompleteCustomSource.Cast(Of String)())
        Assert.Contains("Erika Muster", Beleg(Fenster))
        ' After payment the name stays in the search suggestions, and the customer field is
        ' cleared for the next invoice.
        Assert.Equal("", Fenster.TextBox_Kunde.Text)
    End Sub

    <Fact>
    Public Sub History_Eintrag_und_ganze_History_loeschen()
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Testschuh Blau", "59,90", "10")
        Buche(Fenster, "Socke", "3", "20")
        Fenster.Button_History.PerformClick()

        Fenster.ListView_Artikel.Items(0).Selected = True
        Rufe(Fenster, "ListView_Artikel_MouseClick", Links())
        ' Deleting the first tile removes Testschuh Blau; LadeHistory reloads from storage, so the
        ' assertions check the saved history and not just the view.
        Fenster.ArtikeltasteLöschenToolStripMenuItem.PerformClick()
        Assert.Equal({"Socke"}, Fenster.ListView_Artikel.Items.Cast(Of ListViewItem)().Select(Function(k) k.Text))
        LadeHistory()
        Assert.True(ArtikelHistory(1).Artikelbezeichnung = "")
        Assert.Equal("Socke", ArtikelHistory(2).Artikelbezeichnung)

        Fenster.KompletteHistoryLöschenToolStripMenuItem.PerformClick()
        Assert.Empty(Fenster.ListView_Artikel.Items)
        LadeHistory()
        Assert.True(ArtikelHistory(2).Artikelbezeichnung = "")
        Assert.Equal(2, Meldungen.Count)
    End Sub

    <Fact>
    Public Sub Nachdruck_zeigt_Vorschau_und_druckt_Duplikat()
        Dim Fenster = Kassenfenster()
        Buche(Fenster, "Sneaker Classic", "79,90", "20")
        Fenster.btn_barzahlung.PerformClick()
        Buche(Fenster, "Hausschuh Filz", "29,90", "20")
        Fenster.btn_kartenzahlung.PerformClick()

        Dim Liste As String() = Nothing, Vorschau = "", Druck = ""
        Bearbeiter("frm_rechnungsnachdruck") = Sub(f)
                                                   Dim Dialog = CType(f, frm_rechnungsnachdruck)
                                                   ' Each entry is read as its number and payment type
                                                   ' from subitem 7; the newest invoice is listed
                                                   ' first, so index 1 selects invoice 1.
                                                   Liste = Dialog.listview_rechnungen.Items.Cast(Of ListViewItem)().Select(Function(r) r.Text & " " & r.SubItems(7).Text).ToArray()
                                                   Dialog.listview_rechnungen.Items(1).Selected = True
                                                   Vorschau = Beleg(Dialog)
                                                   Dialog.btn_RechnungDrucken.PerformClick()
                                                   ' Printing from the reprint dialog marks the receipt
                                                   ' as a duplicate and logs the reprint with entry
                                                   ' type 1.
                                                   Druck = Beleg(Dialog)
                                               End Sub
        Fenster.Button_Nachdruck.PerformClick()

        Assert.Equal({"2 Kartenzahlung", "1 Barzahlung"}, Liste)
        Assert.Contains("Sneaker Classic", Vorschau)
        Assert.Contains("DUPLIKAT", Druck)
        Assert.Equal("Nachdruck Rechnung 1", Sql("SELECT Logeintrag FROM Protokoll WHERE Eintragart = 1", "Protokoll.mdb"))
    End Sub

    <Fact>
    Public Sub Beenden_fragt_bei_offenen_Zeilen_und_speichert_Fenster_und_History()
        Dim Fenster = Kassenfenster()
        Fenster.Left = 40
        Fenster.Top = 30
        Buche(Fenster, "Socke", "3", "20")

        ' Answering No to the question about open rows cancels closing; the window stays visible.
        Antwort = DialogResult.No
        Fenster.Close()
        Pause()
        Assert.True(Fenster.Visible)
        Assert.Equal({"Nicht abgerechnete Artikel vorhanden: Alle eingegebenen Artikel werden gelöscht." & vbNewLine & "Wollen Sie wirklich beenden?"}, Meldungen)
        ' Position and history are still saved even when closing is cancelled.
        Assert.Equal({40, 30}, {Einstellungen.FensterPosLeft, Einstellungen.FensterPosTop})
        ' Clearing the in-memory history before reloading proves that "Socke" was read back from
        ' storage.
        ReDim ArtikelHistory(30)
        LadeHistory()
        Assert.Equal("Socke", ArtikelHistory(1).Artikelbezeichnung)

        Antwort = DialogResult.Yes
        Fenster.Close()
        Pause()
        ' Answering Yes lets the close go through, and the window is disposed.
        Assert.True(Fenster.IsDisposed)
    End Sub

End Class
