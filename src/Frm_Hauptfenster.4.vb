' Runs the booking side of the main cash-register window, where an article is entered by hand,
' from a FIS barcode or through an EAN match, then checked and booked into a fixed 30-slot table
' list. The entry boxes all feed BucheArtikel, which fills the first free slot of
' TischArtikelListe and updates the customer display. It also records new article combinations in
' ArtikelHistory, then clears the inputs and redraws the booking list. Two autocomplete lists live
' in the shared arrays EmailAutoComplete and EmailAutoCompleteKunden. Their Lade methods size and
' fill these arrays and must run before the matching Hinzufuegen methods, which write every change
' back to a .dat file. Option Compare Text makes string equality and InStr in this file ignore
' case.
Option Compare Text

Partial Public Class Frm_Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the per-position discount dialog on double-click, but only when a line is selected and
    ''' the article box is empty, so a half-typed entry does not mix with a discount.
    ''' </summary>
    Private Sub ListView_Buchung_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView_Buchung.MouseDoubleClick
        If ListView_Buchung.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim i As Integer

        If TextBox_Artikelbezeichnung.Text <> "" Then
            Exit Sub
        End If

        ' The selected item's text is put into lbl_auswahl before the discount handler is called
        ' with the same sender and arguments.
        lbl_auswahl.Text = ListView_Buchung.SelectedItems.Item(0).Text
        RabattFürDiesePositionToolStripMenuItem_Click(sender, e)
        Exit Sub
    End Sub

    ''' <summary>
    ''' The context-menu items for deleting, discounting and editing are visible only while a line
    ''' is selected. Focus goes back to the article box so typed or scanned input keeps landing
    ''' there.
    ''' </summary>
    Private Sub ListView_Buchung_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView_Buchung.SelectedIndexChanged
        If ListView_Buchung.SelectedItems.Count = 0 Then
            ZeileLöschenToolStripMenuItem.Visible = False
            RabattFürDiesePositionToolStripMenuItem.Visible = False
            PositionBearbeitenToolStripMenuItem.Visible = False
        Else
            ZeileLöschenToolStripMenuItem.Visible = True
            RabattFürDiesePositionToolStripMenuItem.Visible = True
            PositionBearbeitenToolStripMenuItem.Visible = True

            lbl_auswahl.Text = ListView_Buchung.SelectedItems.Item(0).Text
            TextBox_Artikelbezeichnung.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Returns a slot to the empty state that BucheArtikel looks for: Menge = 0 marks it free, so
    ''' the next booking reuses it. Artikelnummer and Artikelgruppe go back to "0", the same values
    ''' BucheArtikel writes.
    ''' </summary>
    Public Sub LoescheIndexInhalt(ind As Integer)
        TischArtikelListe(ind).Bezeichnung = ""
        TischArtikelListe(ind).Artikelnummer = "0"
        TischArtikelListe(ind).InterneID = 0
        TischArtikelListe(ind).Artikelgruppe = "0"
        TischArtikelListe(ind).Menge = 0
        TischArtikelListe(ind).Preis = 0
        TischArtikelListe(ind).Steuer = 0
        TischArtikelListe(ind).Zusatztext = ""

        ' Clears the selection marker so it no longer points at the emptied slot.
        lbl_auswahl.Text = ""

    End Sub

    ''' <summary>
    ''' Asks twice before wiping the history, and a No at either prompt leaves everything untouched.
    ''' </summary>
    Private Sub btn_historyloeschen_Click(sender As Object, e As EventArgs)
        Dim DialogRtlg As DialogResult

        DialogRtlg = MessageBox.Show("Möchten Sie die gesamte Artikelhistory und somit auch alle Artikeltasten unwiderruflich löschen?", "Artikelhistory löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

        If DialogRtlg = DialogResult.No Then
            Exit Sub
        End If

        DialogRtlg = MessageBox.Show("Wirklich löschen?" & vbNewLine & vbNewLine & "Das ist unwiderruflich!", "Artikelhistory löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

        If DialogRtlg = DialogResult.No Then
            Exit Sub
        End If

        ' ReDim without Preserve swaps in 31 fresh elements (0 to 30) and drops all entries, while
        ' BucheArtikel uses indices 1 to 30. The emptied array reaches disk the next time
        ' SpeichereHistory runs, for example on closing or after the next booking.
        ReDim ArtikelHistory(30)

        TextBox_Artikelbezeichnung.Focus()
    End Sub

    ''' <summary>
    ''' Focus is set back to the article box so the next key press goes to the entry field.
    ''' </summary>
    Private Sub btn_tastatur_Click(sender As Object, e As EventArgs) Handles btn_tastatur.Click
        ZeigeOnScreenTastatur()
        TextBox_Artikelbezeichnung.Focus()
    End Sub

    ''' <summary>
    ''' Checks the typed tax rate against the first four combo items, ignoring case. If none
    ''' matches, it shows an error and falls back to the Steuersatz2 setting. The combo needs at
    ''' least four items, or Items(i) throws.
    ''' </summary>
    Private Sub ComboBox_Steuersatz_LostFocus(sender As Object, e As EventArgs) Handles ComboBox_Steuersatz.LostFocus
        Dim i As Integer
        Dim gefunden As Boolean = False

        For i = 0 To 3
            If ComboBox_Steuersatz.Text = ComboBox_Steuersatz.Items(i).ToString() Then
                gefunden = True
                Exit For
            End If
        Next

        If Not gefunden Then
            MessageBox.Show("Der eingegebene Steuersatz stimmt nicht mit den für Ihr Land definierten Steuersätzen überein!", "Ungültiger Steuersatz", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ComboBox_Steuersatz.Text = My.Settings.Steuersatz2.ToString()
        End If
    End Sub

    Private Sub ComboBox_Steuersatz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Steuersatz.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Turns every dot into a comma as the user types, so the price reaches BucheArtikel's
    ''' IsNumeric and CDbl with a comma separator. For example, "12.50" becomes "12,50".
    ''' </summary>
    Private Sub TextBox_Preis_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Preis.KeyUp
        ' InStr returns the 1-based position or 0, and any non-zero position counts as True.
        If InStr(TextBox_Preis.Text, ".") Then
            ' Setting Text moves the caret to the start, so its position is saved and restored.
            ' The swap is one character for one, so the saved position stays valid.
            Dim pos As Integer = TextBox_Preis.SelectionStart
            TextBox_Preis.Text = Replace(TextBox_Preis.Text, ".", ",")
            TextBox_Preis.SelectionStart = pos
        End If
    End Sub

    Private Sub TextBox_Preis_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Preis.TextChanged

    End Sub

    ''' <summary>
    ''' Does the same dot-to-comma swap for the quantity, keeping the caret where it was.
    ''' </summary>
    Private Sub TextBox_Menge_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Menge.KeyUp
        If InStr(TextBox_Menge.Text, ".") Then
            Dim pos As Integer = TextBox_Menge.SelectionStart
            TextBox_Menge.Text = Replace(TextBox_Menge.Text, ".", ",")
            TextBox_Menge.SelectionStart = pos
        End If
    End Sub

    Private Sub TextBox_Menge_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Menge.TextChanged

    End Sub

    ''' <summary>
    ''' Runs only on Return and tries two recognizers in order: a FIS cash-receipt barcode, then a
    ''' lookup of the entered text as an article EAN.
    ''' </summary>
    Private Sub TextBox_Artikelbezeichnung_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Artikelbezeichnung.KeyUp
        Dim i As Integer

        If e.KeyCode <> Keys.Return Then
            Exit Sub
        End If


        ' The conditions are a "FIS" prefix (any case), more than seven characters and an R
        ' anywhere. And evaluates all three parts, which is harmless here.
        If Strings.Left(TextBox_Artikelbezeichnung.Text, 3) = "FIS" And TextBox_Artikelbezeichnung.Text.Length > 7 And InStr(TextBox_Artikelbezeichnung.Text, "R") <> 0 Then
            ' Format ist FIS 145€ ZU ES GIBT EINEN BARCODE.... FIS13230R002
            ' 3230 ist der Wert in Cent  002 ist die Registerkassen Nummer....da wir nur eine haben kann man das 002 weglassen
            ' FIS13230 zu Rechnung

            Dim xpos As Integer = InStr(UCase(TextBox_Artikelbezeichnung.Text), "R")
            ' xpos is the 1-based position of the first R, and rechnungstext is everything after
            ' it. For "FIS13230R002", xpos = 9 and the length is 12, so rechnungstext = "002" and
            ' the price part is Mid(text, 4, 5) = "13230".
            Dim rechnungstext As String = Strings.Right(TextBox_Artikelbezeichnung.Text, TextBox_Artikelbezeichnung.Text.Length - xpos)
            Dim preisteil As String = Mid(TextBox_Artikelbezeichnung.Text, 4, xpos - 4)


            ' A price part that is not numeric leaves the box unchanged, and the EAN check below
            ' still runs.
            If IsNumeric(preisteil) Then
                ' Divides by 100 to turn cents into currency units, so "13230" gives 132.3.
                Dim preiswert As Double = CDbl(Mid(TextBox_Artikelbezeichnung.Text, 4, xpos - 4)) / 100 'CentBetrag in Euro wandeln

                ' This fixed text is what BucheArtikel tests to keep cash receipts out of the
                ' history. Tax 0 and quantity 1 are set together with it.
                TextBox_Artikelbezeichnung.Text = "Bareingang zu Rechnung"
                TextBox_Zusatztext.Text = rechnungstext
                TextBox_Preis.Text = preiswert.ToString()
                ComboBox_Steuersatz.Text = "0"
                TextBox_Menge.Text = "1"

                ' The booking goes through btn_buchen's click handler rather than a direct call to
                ' BucheArtikel.
                btn_buchen.PerformClick()
            End If
        End If

        ' Texts longer than eight characters are compared with every article's EAN from 1 to
        ' MaxArtikelAnzahl. The first match fills all fields from that article and books it right
        ' away.
        If TextBox_Artikelbezeichnung.Text.Length > 8 Then
            For i = 1 To MaxArtikelAnzahl         'Test ob EAN13 Barcode vorhanden

                If Artikel(i).EAN = TextBox_Artikelbezeichnung.Text Then
                    ' AktuellerIndex is set only for the BucheArtikel call, so the history can
                    ' take the article's picture and key label. It is reset to -1 afterwards,
                    ' which BucheArtikel reads as no catalog article.
                    AktuellerIndex = i
                    TextBox_Artikelbezeichnung.Text = Artikel(AktuellerIndex).Artikelbezeichnung
                    TextBox_Zusatztext.Text = Artikel(AktuellerIndex).Zusatztext
                    TextBox_Preis.Text = Artikel(AktuellerIndex).Preis.ToString()
                    ComboBox_Steuersatz.Text = Artikel(AktuellerIndex).Steuer.ToString()
                    TextBox_Menge.Text = Artikel(AktuellerIndex).Menge.ToString()
                    BucheArtikel()
                    AktuellerIndex = -1
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box adds its text to the shared autocomplete list, and an empty text only
    ''' refreshes the list.
    ''' </summary>
    Private Sub TextBox_Artikelbezeichnung_LostFocus(sender As Object, e As EventArgs) Handles TextBox_Artikelbezeichnung.LostFocus
        AutoCompleteHinzufuegenAnzeigen(TextBox_Artikelbezeichnung.Text)
    End Sub

    ''' <summary>
    ''' The extra-text box feeds the same list as the article box, so suggestions from either appear
    ''' in both.
    ''' </summary>
    Private Sub TextBox_Zusatztext_LostFocus(sender As Object, e As EventArgs) Handles TextBox_Zusatztext.LostFocus
        AutoCompleteHinzufuegenAnzeigen(TextBox_Zusatztext.Text)
    End Sub

    ''' <summary>
    ''' Keeps a first-in, first-out list in slots 1 to MaxAutoCompleteAnzahl - 1, skipping
    ''' duplicates, and then rebuilds the suggestions of both entry boxes. A freshly sized slot has
    ''' Text Nothing, which VB's = treats as equal to "", so such slots count as empty.
    ''' </summary>
    Public Sub AutoCompleteHinzufuegenAnzeigen(Optional NeuerEintrag As String = "")
        Dim gefunden As Boolean = False
        Dim x, i As Integer

        If NeuerEintrag <> "" Then

            'Check ob Eintrag schon vorhanden ist
            For i = 1 To MaxAutoCompleteAnzahl - 1
                ' Comparison ignores case, so "Cola" and "cola" count as one entry and the first
                ' spelling stays.
                If EmailAutoComplete(i).Text = NeuerEintrag Then
                    gefunden = True
                    Exit For
                End If
            Next

            'Check ob Array voll ist
            If Not gefunden AndAlso EmailAutoComplete(MaxAutoCompleteAnzahl - 1).Text <> "" Then
                'Ja -> wir fahren den Array um einen Platz nach vorne
                For x = 2 To MaxAutoCompleteAnzahl - 1
                    ' This shift runs only for a new entry, so on a full list the
                    ' oldest entry in slot 1 is dropped. With slots 1 to 4 holding A, B, C,
                    ' D, adding E gives B, C, D, E.
                    EmailAutoComplete(x - 1).Text = EmailAutoComplete(x).Text
                Next

                'Letzten Eintrag löschen
                EmailAutoComplete(MaxAutoCompleteAnzahl - 1).Text = ""
            End If

            'Wenn nicht gefunden dann fügen wir den Eintrag in den nächsten freien Platz ein
            If Not gefunden Then
                ' After a shift the last slot is empty, so a new entry always finds a place;
                ' otherwise it fills the first gap.
                For x = 1 To MaxAutoCompleteAnzahl - 1
                    If EmailAutoComplete(x).Text = "" Then
                        EmailAutoComplete(x).Text = NeuerEintrag
                        Exit For
                    End If
                Next
            End If

            ' The file is rewritten on every non-empty call, even when the entry was already
            ' there.
            SchreibeAutocompleteListe()
        End If

        ' Neue Liste erstellen
        Dim autoList As New AutoCompleteStringCollection

        ' The collection is rebuilt from scratch in slot order, oldest entry first, leaving out
        ' empty slots.
        For i = 1 To MaxAutoCompleteAnzahl - 1

            If EmailAutoComplete(i).Text <> "" Then
                autoList.Add(EmailAutoComplete(i).Text)
            End If
        Next


        ' AutoComplete-Liste vorübergehend deaktivieren
        Me.SuspendLayout()

        ' Source festlegen
        TextBox_Artikelbezeichnung.AutoCompleteCustomSource = autoList
        ' Both boxes share the same collection object, so they always offer identical suggestions.
        TextBox_Zusatztext.AutoCompleteCustomSource = autoList

        ' AutoComplete-Liste reaktivieren
        Me.ResumeLayout()
        Exit Sub
    End Sub


    ''' <summary>
    ''' Must run before any Hinzufuegen call, since it creates the array. A missing file gets
    ''' created at once from the empty array. An existing file replaces the array wholesale, so its
    ''' length is whatever was saved.
    ''' </summary>
    Public Sub LadeAutoCompleteListe()
        Dim dateiName As String = System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "autoComplete.dat")

        ReDim EmailAutoComplete(MaxAutoCompleteAnzahl)

        If Not System.IO.File.Exists(dateiName) Then
            ' noch nicht vorhanden:
            SchreibeAutocompleteListe()
        Else
            Dim fs As New System.IO.FileStream(dateiName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            EmailAutoComplete = Deserialize(Of AutoCompleteStruct())(fs)
            fs.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' FileMode.Create overwrites any existing file, so each save writes the complete array.
    ''' </summary>
    Public Sub SchreibeAutocompleteListe()
        Dim dateiName As String = System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "autoComplete.dat")

        'Objekt speichern
        Dim fs2 As New System.IO.FileStream(dateiName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Serialize(fs2, EmailAutoComplete)
        fs2.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the same dedupe, shift and insert steps as AutoCompleteHinzufuegenAnzeigen, applied to
    ''' EmailAutoCompleteKunden. It saves to autoCompleteKunden.dat and feeds only
    ''' TextBox_GastSuche.
    ''' </summary>
    Public Sub AutoCompleteHinzufuegenAnzeigenKunden(Optional NeuerEintrag As String = "")
        Dim gefunden As Boolean = False
        Dim x, i As Integer

        If NeuerEintrag <> "" Then

            'Check ob Eintrag schon vorhanden ist
            For i = 1 To MaxAutoCompleteAnzahl - 1
                If EmailAutoCompleteKunden(i).Text = NeuerEintrag Then
                    gefunden = True
                    Exit For
                End If
            Next

            'Check ob Array voll ist
            If Not gefunden AndAlso EmailAutoCompleteKunden(MaxAutoCompleteAnzahl - 1).Text <> "" Then
                'Ja -> wir fahren den Array um einen Platz nach vorne
                For x = 2 To MaxAutoCompleteAnzahl - 1
                    EmailAutoCompleteKunden(x - 1).Text = EmailAutoCompleteKunden(x).Text
                Next

                'Letzten Eintrag löschen
                EmailAutoCompleteKunden(MaxAutoCompleteAnzahl - 1).Text = ""
            End If

            'Wenn nicht gefunden dann fügen wir den Eintrag in den nächsten freien Platz ein
            If Not gefunden Then
                For x = 1 To MaxAutoCompleteAnzahl - 1
                    If EmailAutoCompleteKunden(x).Text = "" Then
                        EmailAutoCompleteKunden(x).Text = NeuerEintrag
                        Exit For
                    End If
                Next
            End If

            SchreibeAutocompleteListeKunden()
        End If

        ' Neue Liste erstellen
        Dim autoList As New AutoCompleteStringCollection

        For i = 1 To MaxAutoCompleteAnzahl - 1

            If EmailAutoCompleteKunden(i).Text <> "" Then
                autoList.Add(EmailAutoCompleteKunden(i).Text)
            End If
        Next


        ' Source festlegen
        TextBox_GastSuche.AutoCompleteCustomSource = autoList

        Exit Sub
    End Sub


    ''' <summary>
    ''' Must run before AutoCompleteHinzufuegenAnzeigenKunden. It sizes the guest array to
    ''' MaxAutoCompleteAnzahl + 1, then either creates the file or loads it.
    ''' </summary>
    Public Sub LadeAutoCompleteListeKunden()
        Dim dateiName As String = System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "autoCompleteKunden.dat")

        ReDim EmailAutoCompleteKunden(MaxAutoCompleteAnzahl)

        If Not System.IO.File.Exists(dateiName) Then
            ' noch nicht vorhanden:
            SchreibeAutocompleteListeKunden()
        Else
            Dim fs As New System.IO.FileStream(dateiName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            EmailAutoCompleteKunden = Deserialize(Of AutoCompleteStruct())(fs)
            fs.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the guest file with the whole array each time.
    ''' </summary>
    Public Sub SchreibeAutocompleteListeKunden()
        Dim dateiName As String = System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "autoCompleteKunden.dat")

        'Objekt speichern
        Dim fs2 As New System.IO.FileStream(dateiName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Serialize(fs2, EmailAutoCompleteKunden)
        fs2.Dispose()
    End Sub

    ''' <summary>
    ''' Each quick-rate button selects a fixed combo index, which changes the text BucheArtikel
    ''' reads: btn_steuer1 picks 1, btn_steuer2 picks 0, btn_steuer3 picks 2 and btn_steuer4 picks
    ''' 3.
    ''' </summary>
    Private Sub btn_steuer1_Click(sender As Object, e As EventArgs) Handles btn_steuer1.Click
        ComboBox_Steuersatz.SelectedIndex = 1
    End Sub

    Private Sub btn_steuer2_Click(sender As Object, e As EventArgs) Handles btn_steuer2.Click
        ComboBox_Steuersatz.SelectedIndex = 0
    End Sub

    Private Sub btn_steuer3_Click(sender As Object, e As EventArgs) Handles btn_steuer3.Click
        ComboBox_Steuersatz.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Paints the form background as a horizontal gradient from BackColor toward white.
    ''' </summary>
    Private Sub Farbverlauf_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim wdh As Integer = DirectCast(sender, Control).Width - 1
        Dim hht As Integer = DirectCast(sender, Control).Height - 1

        Dim x = 0
        Dim y = 0

        Dim p1 As New Point(x, y)
        ' The end point sits at twice the width, so inside the visible area the colour gets only
        ' about halfway to white.
        Dim p2 As New Point(x + wdh * 2, y)

        Using brush As New System.Drawing.Drawing2D.LinearGradientBrush(p1, p2, DirectCast(sender, Control).BackColor, Color.White)
            e.Graphics.FillRectangle(brush, x, y, wdh, hht)
        End Using


    End Sub

    ''' <summary>
    ''' Saves the window geometry and the history before asking anything, so a cancelled close has
    ''' written both already.
    ''' </summary>
    Private Sub Frm_Hauptfenster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Speichere Positiondaten
        My.Settings.FensterPosLeft = Me.Left
        My.Settings.FensterPosTop = Me.Top
        My.Settings.Fensterbreite = Me.Width
        My.Settings.Fensterhoehe = Me.Height
        My.Settings.Save()

        SpeichereHistory(False)

        ' With no booked lines the form closes after a half-second pause, and no question is
        ' asked.
        If ListView_Buchung.Items.Count = 0 Then
            Warte(0.5)
            Exit Sub
        End If

        Dim Antwort As DialogResult

        ' If booked lines remain, only an explicit No cancels the close; Yes lets it go ahead.
        Antwort = MessageBox.Show("Alle eingegebenen Artikel werden gelöscht." & vbNewLine & "Wollen Sie wirklich beenden?", "Nicht abgerechnete Artikel vorhanden", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Antwort = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Lays the controls out again from ClientSize, using fixed pixel margins.
    ''' </summary>
    Private Sub Frm_Hauptfenster_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Panel_weiss_oben.Width = Me.ClientSize.Width + 2
        Panel_Schalter_oben.Left = Panel_weiss_oben.Width - Panel_Schalter_oben.Width - 2

        ListView_Buchung.Width = Me.ClientSize.Width - ListView_Buchung.Left - 16
        Panel_Zahlarten.Left = Me.ClientSize.Width - Panel_Zahlarten.Width - 14

        With ListView_Artikel
            .Width = Me.ClientSize.Width - ListView_Artikel.Left - 16
            .Height = Me.ClientSize.Height - ListView_Artikel.Top - 16
        End With

        Label_Info.Top = ListView_Artikel.Height + ListView_Artikel.Top
        PictureBox_Suche.Left = ListView_Artikel.Width - PictureBox_Suche.Width - 10
        TextBox_Suche.Left = PictureBox_Suche.Left - TextBox_Suche.Width - 10
        PictureBox_Preise.Left = PictureBox_Suche.Left

        ' The Columns.Count guard skips column sizing until the columns exist, and after that at
        ' least six are needed. Columns 1 and 5 share the width left over after 246 px. At width
        ' 846 each gets 300; at 847 the Double 300.5 is rounded to even and assigned as 300.
        If ListView_Buchung.Columns.Count > 0 Then
            With ListView_Buchung
                .Columns(1).Width = (ListView_Buchung.Width - 246) / 2
                .Columns(2).Width = 80
                .Columns(3).Width = 80
                .Columns(4).Width = 80
                .Columns(5).Width = (ListView_Buchung.Width - 246) / 2
            End With
        End If

        ' The checkbox lines up with the card-payment button by adding the panel's own offset.
        CheckBox_KeinBelegUnter30.Left = Panel_Zahlarten.Left + btn_kartenzahlung.Left
    End Sub

    Private Sub btn_steuer4_Click(sender As Object, e As EventArgs) Handles btn_steuer4.Click
        ComboBox_Steuersatz.SelectedIndex = 3
    End Sub

    ''' <summary>
    ''' Books the current entry: it cleans the texts, checks them, takes the first free slot and
    ''' updates the customer display and history. It then resets the inputs and redraws the list.
    ''' Any failed check shows a message and leaves all state unchanged.
    ''' </summary>
    Public Sub BucheArtikel()
        Dim x, i As Integer
        Dim Artikelvorhanden As Boolean

        ' Cleaning comes first, so the checks and everything stored see the cleaned texts.
        TextBox_Artikelbezeichnung.Text = EntferneSonderzeichen(TextBox_Artikelbezeichnung.Text, True)
        TextBox_Zusatztext.Text = EntferneSonderzeichen(TextBox_Zusatztext.Text, True)
        TextBox_Kunde.Text = EntferneSonderzeichen(TextBox_Kunde.Text, False)

        'Check ob alles richtig ausgfüllt ist
        If Trim(TextBox_Artikelbezeichnung.Text) = "" Then
            MessageBox.Show("Artikelbezeichnung fehlt!", "Nicht vollständig", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not IsNumeric(TextBox_Preis.Text) Then
            MessageBox.Show("Preis ist nicht numerisch!", "Nicht vollständig", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Negative prices are refused, while negative quantities pass, so a return is booked with
        ' a negative quantity.
        If CDbl(TextBox_Preis.Text) < 0 Then
            MessageBox.Show("Preis darf nicht negativ sein (nur die Menge)!", "Nicht vollständig", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        If Not IsNumeric(ComboBox_Steuersatz.Text) Then
            MessageBox.Show("Steuersatz ist nicht numerisch!", "Nicht vollständig", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not IsNumeric(TextBox_Menge.Text) Then
            MessageBox.Show("Menge ist nicht numerisch!", "Nicht vollständig", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If CDbl(TextBox_Menge.Text) = 0 Then
            MessageBox.Show("Menge muss ungleich 0 sein!", "Nicht vollständig", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Menge = 0 marks a free slot, which is why a zero quantity is rejected above. When all 30
        ' slots are taken, an error is shown and nothing is booked.
        For i = 1 To 30     'Ersten freien Platz finden
            ' InterneID records the slot's own index, and lbl_auswahl is set to that slot.
            If TischArtikelListe(i).Menge = 0 Then
                TischArtikelListe(i).Bezeichnung = TextBox_Artikelbezeichnung.Text
                TischArtikelListe(i).Artikelnummer = "0"
                TischArtikelListe(i).InterneID = i
                TischArtikelListe(i).Artikelgruppe = "0"
                TischArtikelListe(i).Menge = CDbl(TextBox_Menge.Text)
                TischArtikelListe(i).Preis = CDbl(TextBox_Preis.Text)
                TischArtikelListe(i).Steuer = CDbl(ComboBox_Steuersatz.Text)
                ' The last rate used goes into the settings and is saved to disk by the
                ' Settings.Save call in FormClosing.
                My.Settings.ZuletztVerwendeterSteuersatz = CDbl(ComboBox_Steuersatz.Text)
                TischArtikelListe(i).Zusatztext = TextBox_Zusatztext.Text
                lbl_auswahl.Text = i.ToString()

                Exit For
            End If
        Next

        ' When no slot matches, the loop ends with i = 31, so i > 30 means the list is full.
        If i > 30 Then
            MessageBox.Show("Alle 30 Plätze sind belegt!", "Nicht gebucht", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Kundenanzeige
        KundenanzeigeZeile1 = TextBox_Artikelbezeichnung.Text
        KundenanzeigeZeile2 = Strings.Left(TextBox_Menge.Text & "x        ", 9) &
            Strings.Right("        EUR " & FormatNumber(CDbl(TextBox_Preis.Text), 2), 11)
        KundenAnzeigeAusgabe(KundenanzeigeZeile1, KundenanzeigeZeile2)

        ' "Bareingang zu Rechnung" is exactly 22 characters, so any text starting with it, in any
        ' case, stays out of the history.
        If Strings.Left(TextBox_Artikelbezeichnung.Text, 22) = "Bareingang zu Rechnung" Then
            'Nichts in die History aufnehmen
        Else
            Artikelvorhanden = False
            For i = 1 To 30
                ' A history entry matches on name, extra text, tax and price; quantity is ignored.
                ' A repeated combination therefore adds no new entry.
                If ArtikelHistory(i).Artikelbezeichnung = TextBox_Artikelbezeichnung.Text And
                        ArtikelHistory(i).Zusatztext = TextBox_Zusatztext.Text And
                        ArtikelHistory(i).Steuer = CDbl(ComboBox_Steuersatz.Text) And
                        ArtikelHistory(i).Preis = CDbl(TextBox_Preis.Text) Then
                    Artikelvorhanden = True
                    Exit For
                End If
            Next

            If Not Artikelvorhanden Then
                'Artikelhistory aufnehmen
                For i = 1 To 30
                    ' Uses the first slot without a name. When all 30 are taken, nothing is added
                    ' and no message appears.
                    If ArtikelHistory(i).Artikelbezeichnung = "" Then
                        ArtikelHistory(i).Artikelbezeichnung = TextBox_Artikelbezeichnung.Text
                        ArtikelHistory(i).Preis = CDbl(TextBox_Preis.Text)
                        ArtikelHistory(i).Steuer = CDbl(ComboBox_Steuersatz.Text)
                        ArtikelHistory(i).Zusatztext = TextBox_Zusatztext.Text
                        ArtikelHistory(i).Menge = CDbl(TextBox_Menge.Text)

                        ' Manual entries, or bookings while the history is shown, get no picture
                        ' and use the name as key label; catalog articles bring their own picture
                        ' and label.
                        If AktuellerIndex = -1 Or ZeigeHistory Then
                            ArtikelHistory(i).Produktbild = ""
                            ArtikelHistory(i).Tastenbeschriftung = ArtikelHistory(i).Artikelbezeichnung
                        Else
                            ArtikelHistory(i).Produktbild = Artikel(AktuellerIndex).Produktbild
                            ArtikelHistory(i).Tastenbeschriftung = Artikel(AktuellerIndex).Tastenbeschriftung
                        End If

                        ' The history is saved right away, so a new key survives a crash.
                        SpeichereHistory(False)
                        Exit For
                    End If
                Next
            End If

            Artikelvorhanden = False
        End If

        ' The inputs are reset for the next entry, and the quantity goes back to 1.
        TextBox_Artikelbezeichnung.Text = ""
        TextBox_Menge.Text = "1"
        TextBox_Preis.Text = ""
        TextBox_Zusatztext.Text = ""

        ZeigeListeMitBuchungen()

        ' The article list is refilled only while it shows the history, so a newly added key
        ' appears at once.
        If ZeigeHistory Then
            BefuelleArtikelListe()
        End If

        TextBox_Artikelbezeichnung.Focus()
    End Sub

    Private Sub Button_Nachdruck_Click(sender As Object, e As EventArgs) Handles Button_Nachdruck.Click
        ' A click is ignored while the wait cursor shows; otherwise the reprint dialog opens
        ' modally.
        If Me.Cursor = Cursors.WaitCursor Then
            Return
        End If
        frm_rechnungsnachdruck.ShowDialog()
    End Sub
End Class
