' Event handlers for the main sales window. They reorder article tiles, clear the article history,
' reset the entry fields, book whole-bill and per-line discounts, and edit or delete booked lines.
' Discounts and edits share one path: the handler fills the entry text boxes, then calls
' BucheArtikel, which books from those fields. The discount dialog FRM_Rabatt exchanges values
' only through the GLOBALPLUS_ globals, which are zeroed before it opens. lbl_auswahl holds the
' selected booking's index as text, and "Auswahl" means nothing is selected. Option Compare Text
' makes every string comparison here case-insensitive.
Option Compare Text

Imports System.Data.Common
Imports System.Threading
Imports ObsaLio.mdl_ReceiptBuild
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlConnection
Imports System.Data.DataTable
Imports System.Threading.Timer

Partial Public Class Frm_Hauptfenster
    Inherits System.Windows.Forms.Form

    Private Sub NachHintenVerschiebenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NachHintenVerschiebenToolStripMenuItem.Click
        ' -1 means no tile is selected; the upper bound keeps AktuellerIndex + 1 at 150 or below.
        If AktuellerIndex = -1 Or AktuellerIndex > 149 Then Exit Sub
        ' An empty designation in the next slot means there is no article to swap with, so the
        ' last filled tile cannot move back.
        If Artikel(AktuellerIndex + 1).Artikelbezeichnung = "" Then Exit Sub
        '1er Kopie des kleineren Item
        ArtikelTemp(1).Artikelbezeichnung = Artikel(AktuellerIndex).Artikelbezeichnung
        ' The swap copies exactly eight fields; any new article field must be added to all three
        ' blocks or it stays in place while the rest moves.
        ArtikelTemp(1).Tastenbeschriftung = Artikel(AktuellerIndex).Tastenbeschriftung
        ArtikelTemp(1).EAN = Artikel(AktuellerIndex).EAN
        ArtikelTemp(1).Menge = Artikel(AktuellerIndex).Menge
        ArtikelTemp(1).Preis = Artikel(AktuellerIndex).Preis
        ArtikelTemp(1).Zusatztext = Artikel(AktuellerIndex).Zusatztext
        ArtikelTemp(1).Steuer = Artikel(AktuellerIndex).Steuer
        ArtikelTemp(1).Produktbild = Artikel(AktuellerIndex).Produktbild
        '2: übertrage kleineren nach größeren           
        Artikel(AktuellerIndex).Artikelbezeichnung = Artikel(AktuellerIndex + 1).Artikelbezeichnung
        Artikel(AktuellerIndex).Tastenbeschriftung = Artikel(AktuellerIndex + 1).Tastenbeschriftung
        Artikel(AktuellerIndex).EAN = Artikel(AktuellerIndex + 1).EAN
        Artikel(AktuellerIndex).Menge = Artikel(AktuellerIndex + 1).Menge
        Artikel(AktuellerIndex).Preis = Artikel(AktuellerIndex + 1).Preis
        Artikel(AktuellerIndex).Zusatztext = Artikel(AktuellerIndex + 1).Zusatztext
        Artikel(AktuellerIndex).Steuer = Artikel(AktuellerIndex + 1).Steuer
        Artikel(AktuellerIndex).Produktbild = Artikel(AktuellerIndex + 1).Produktbild
        'und dann 3: übertrage kopieiertes Item in die Position des größeren Item                  
        Artikel(AktuellerIndex + 1).Artikelbezeichnung = ArtikelTemp(1).Artikelbezeichnung
        Artikel(AktuellerIndex + 1).Tastenbeschriftung = ArtikelTemp(1).Tastenbeschriftung
        Artikel(AktuellerIndex + 1).EAN = ArtikelTemp(1).EAN
        Artikel(AktuellerIndex + 1).Menge = ArtikelTemp(1).Menge
        Artikel(AktuellerIndex + 1).Preis = ArtikelTemp(1).Preis
        Artikel(AktuellerIndex + 1).Zusatztext = ArtikelTemp(1).Zusatztext
        Artikel(AktuellerIndex + 1).Steuer = ArtikelTemp(1).Steuer
        Artikel(AktuellerIndex + 1).Produktbild = ArtikelTemp(1).Produktbild
        Dim temp As Integer
        ' After the swap the moved article sits one slot later, so its new index is kept to
        ' restore the selection after the list is rebuilt.
        temp = AktuellerIndex + 1
        ' Persists the new order before the tiles are rebuilt from the array.
        SpeichereArtikel(False)
        BefuelleArtikelListe()
        AktuellerIndex = temp
        ' Tiles are matched by their Tag, which holds the array index: with AktuellerIndex 4 the
        ' article moves to slot 5 and the tile tagged 5 is selected. First throws if no tile
        ' carries that tag.
        Dim Kachel = ListView_Artikel.Items.Cast(Of ListViewItem)().First(Function(i) CInt(i.Tag) = temp)
        Kachel.Selected = True
        Kachel.EnsureVisible()
    End Sub

    Private Sub ContextMenuStrip_History_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs)

    End Sub

    Private Sub KompletteHistoryLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KompletteHistoryLöschenToolStripMenuItem.Click
        Dim result As DialogResult

        result = MessageBox.Show("Möchten Sie die Artikel-History wirklich löschen?", "Artikel History löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The dialog offers only Yes and No, so anything but No continues.
        If result = DialogResult.No Then Exit Sub
        ' ReDim without Preserve replaces the array with 31 empty entries (0 to 30), discarding
        ' every stored entry.
        ReDim ArtikelHistory(30)
        SpeichereHistory(False)
        BefuelleArtikelListe()
    End Sub

    Private Sub PictureBox_Papierkorb_Click(sender As Object, e As EventArgs) Handles PictureBox_Papierkorb.Click
        TextBox_Artikelbezeichnung.Text = ""
        ' The quantity resets to 1 rather than empty, and the tax rate resets to the last one
        ' used.
        TextBox_Menge.Text = "1"
        TextBox_Preis.Text = ""
        TextBox_Zusatztext.Text = ""
        ComboBox_Steuersatz.Text = My.Settings.ZuletztVerwendeterSteuersatz.ToString
        TextBox_Artikelbezeichnung.Focus()
    End Sub


    Private Sub Button_Rabatt_Click(sender As Object, e As EventArgs) Handles Button_Rabatt.Click
        ' Only an exact zero total is refused; a negative total still opens the dialog.
        If GLOBALPLUS_Gesamtbetrag = 0 Then
            MessageBox.Show("Sie haben noch keine Positionen gebucht!", "Rabatt nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Zeroed so values from an earlier dialog cannot trigger a booking; the dialog sets one or
        ' both.
        GLOBALPLUS_RabattAbsolut = 0.0
        GLOBALPLUS_RabattProzent = 0.0
        FRM_Rabatt.Text = "ObsaLio Zwischensummenrabatt / Gesamtrabatt"
        FRM_Rabatt.Label_Positionsrabatt.Visible = False
        FRM_Rabatt.Label_Gesamt.Visible = True
        FRM_Rabatt.ShowDialog()
        ' The discount is booked as a positive price with quantity -1, so the line lowers the
        ' bill. If the dialog sets both an amount and a percentage, both lines are booked.
        If GLOBALPLUS_RabattAbsolut > 0 Then 'Einstellungen in den Textboxen speichern und Buchung durchführen
            TextBox_Artikelbezeichnung.Text = "Rabatt"
            TextBox_Zusatztext.Text = ""
            TextBox_Preis.Text = FormatNumber(GLOBALPLUS_RabattAbsolut, 2)
            ComboBox_Steuersatz.Text = GLOBALPLUS_RabattSteuer.ToString
            TextBox_Menge.Text = "-1"
            BucheArtikel()
            ' Resets the tile selection to -1, the no-selection value.
            AktuellerIndex = -1
        End If
        If GLOBALPLUS_RabattProzent > 0 Then
            TextBox_Artikelbezeichnung.Text = GLOBALPLUS_RabattProzent.ToString & "% Rabatt aus " & FormatNumber(GLOBALPLUS_Gesamtbetrag, 2)
            TextBox_Zusatztext.Text = ""
            ' Example: a total of 80.00 with 10 % gives 80 / 100 * 10 = 8.00, booked at quantity
            ' -1.
            TextBox_Preis.Text = FormatNumber(GLOBALPLUS_Gesamtbetrag / 100 * GLOBALPLUS_RabattProzent, 2)
            ComboBox_Steuersatz.Text = GLOBALPLUS_RabattSteuer.ToString
            TextBox_Menge.Text = "-1"
            BucheArtikel()
            AktuellerIndex = -1
        End If

    End Sub

    Private Sub ZeileLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZeileLöschenToolStripMenuItem.Click
        ' The label holds either the booking index or the placeholder; with Option Compare Text,
        ' "auswahl" counts as the placeholder too.
        If lbl_auswahl.Text <> "" And lbl_auswahl.Text <> "Auswahl" Then
            ' CInt throws if the label holds text that is not a number.
            LoescheIndexInhalt(CInt(lbl_auswahl.Text))
            ZeigeListeMitBuchungen()
        End If
        TextBox_Artikelbezeichnung.Focus()
    End Sub

    Private Sub RabattFürDiesePositionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RabattFürDiesePositionToolStripMenuItem.Click
        Dim tempIndex As Integer
        Dim tempBetrag As Double

        If lbl_auswahl.Text = "" Or lbl_auswahl.Text = "Auswahl" Then Exit Sub
        tempIndex = CInt(lbl_auswahl.Text)
        tempBetrag = GLOBALPLUS_Gesamtbetrag
        GLOBALPLUS_RabattAbsolut = 0.0
        GLOBALPLUS_RabattProzent = 0.0
        ' The bill total is overwritten with this line's amount, so the dialog and the percentage
        ' work on the line alone. Example: price 4.50 at quantity 2 gives 9.00, and 10 % then
        ' books 0.90.
        GLOBALPLUS_Gesamtbetrag = TischArtikelListe(tempIndex).Preis * TischArtikelListe(tempIndex).Menge
        My.Settings.RabattSteuerString = TischArtikelListe(tempIndex).Steuer.ToString
        FRM_Rabatt.Text = "ObsaLio Rabatt für " & TischArtikelListe(tempIndex).Bezeichnung
        ' The label visibility is the reverse of the whole-bill discount, marking the dialog as a
        ' per-line discount.
        FRM_Rabatt.Label_Positionsrabatt.Visible = True
        FRM_Rabatt.Label_Gesamt.Visible = False
        FRM_Rabatt.ShowDialog()
        If GLOBALPLUS_RabattAbsolut > 0 Then 'Einstellungen in den Textboxen speichern und Buchung durchführen
            TextBox_Artikelbezeichnung.Text = "Positionsrabatt"
            ' The discounted line's name goes into the extra text, so the receipt shows which
            ' position the discount belongs to.
            TextBox_Zusatztext.Text = "(" & TischArtikelListe(tempIndex).Bezeichnung & ")"
            TextBox_Preis.Text = FormatNumber(GLOBALPLUS_RabattAbsolut, 2)
            ComboBox_Steuersatz.Text = GLOBALPLUS_RabattSteuer.ToString
            TextBox_Menge.Text = "-1"
            BucheArtikel()
            AktuellerIndex = -1
        End If
        If GLOBALPLUS_RabattProzent > 0 Then
            TextBox_Artikelbezeichnung.Text = GLOBALPLUS_RabattProzent.ToString & "% Rabatt aus " & FormatNumber(GLOBALPLUS_Gesamtbetrag, 2)
            TextBox_Zusatztext.Text = "(" & TischArtikelListe(tempIndex).Bezeichnung & ")"
            TextBox_Preis.Text = FormatNumber(GLOBALPLUS_Gesamtbetrag / 100 * GLOBALPLUS_RabattProzent, 2)
            ComboBox_Steuersatz.Text = GLOBALPLUS_RabattSteuer.ToString
            TextBox_Menge.Text = "-1"
            BucheArtikel()
            AktuellerIndex = -1
        End If
        ' Puts the bill total back, recounted from the list because a booking above changed it.
        ' This must follow both bookings, and an exception before this line leaves the line amount
        ' in place.
        ZeigeListeMitBuchungen()
    End Sub

    Private Sub PositionBearbeitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PositionBearbeitenToolStripMenuItem.Click
        If ListView_Buchung.SelectedItems.Count = 0 Then Exit Sub
        ' Refuses while the entry fields hold an unbooked article, so that entry is not
        ' overwritten.
        If TextBox_Artikelbezeichnung.Text <> "" Then Exit Sub
        ' The first column of a booking row holds its index in TischArtikelListe.
        lbl_auswahl.Text = ListView_Buchung.SelectedItems(0).Text
        Dim temp As Integer
        temp = CInt(lbl_auswahl.Text)
        TextBox_Artikelbezeichnung.Text = TischArtikelListe(temp).Bezeichnung
        TextBox_Menge.Text = TischArtikelListe(temp).Menge.ToString
        TextBox_Preis.Text = TischArtikelListe(temp).Preis.ToString
        ComboBox_Steuersatz.Text = TischArtikelListe(temp).Steuer.ToString
        TextBox_Zusatztext.Text = TischArtikelListe(temp).Zusatztext
        ' The line is removed from the bill as soon as it is loaded for editing; it comes back
        ' only when the user books the fields again.
        LoescheIndexInhalt(temp)
        ZeigeListeMitBuchungen()
        TextBox_Artikelbezeichnung.Focus()
    End Sub

    Private Sub TextBox_Artikelbezeichnung_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Artikelbezeichnung.TextChanged

    End Sub

    Private Sub TextBox_Kunde_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Kunde.TextChanged

    End Sub

    Private Sub TextBox_Kunde_LostFocus(sender As Object, e As EventArgs) Handles TextBox_Kunde.LostFocus

    End Sub

    Private Sub TextBox_GastSuche_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_GastSuche.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter copies the search text into the customer field and closes the search box.
            TextBox_Kunde.Text = TextBox_GastSuche.Text
            TextBox_GastSuche.Visible = False
        End If
    End Sub

    Private Sub TextBox_Kunde_Click(sender As Object, e As EventArgs) Handles TextBox_Kunde.Click
        ' Clicking the customer field or leaving the search box also hides the search box, so it
        ' never stays open behind other input.
        TextBox_GastSuche.Visible = False
    End Sub

    Private Sub TextBox_GastSuche_LostFocus(sender As Object, e As EventArgs) Handles TextBox_GastSuche.LostFocus
        TextBox_GastSuche.Visible = False
    End Sub

    Private Sub TextBox_Zusatztext_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Zusatztext.TextChanged

    End Sub

    Private Sub PictureBox_Preise_Click(sender As Object, e As EventArgs) Handles PictureBox_Preise.Click
        My.Settings.PreiseEinblenden = Not My.Settings.PreiseEinblenden
        ' The tiles are rebuilt so the toggled price setting shows at once.
        Call BefuelleArtikelListe
    End Sub

    Private Sub Timer_Kundenanzeige_Tick(sender As Object, e As EventArgs) Handles Timer_Kundenanzeige.Tick
        ' Stopping first makes each Start of the timer produce exactly one refresh.
        Timer_Kundenanzeige.Stop()
        ' Blanks are written before the standard lines from the settings, so the customer display
        ' is cleared before it is rewritten.
        KundenAnzeigeAusgabe(" ", " ")
        KundenAnzeigeAusgabe(My.Settings.KundenDisplayZeile1, My.Settings.KundenDisplayZeile2)
    End Sub

    Private Sub CheckBox_KeinBelegUnter30_Click(sender As Object, e As EventArgs) Handles CheckBox_KeinBelegUnter30.Click
        ' For a CheckBox the Checked state has already toggled when Click fires, so the new state
        ' is stored.
        My.Settings.KeinBelegUnter30 = CheckBox_KeinBelegUnter30.Checked
    End Sub

End Class
