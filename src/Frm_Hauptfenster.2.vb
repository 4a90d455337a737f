' Main cash-register window: it restores the window layout, checks the invoice printer and shows
' the current booking as a list with a running total. The cash, card and transfer buttons all go
' through Zahlungdurchfuehren, which books a forgotten line, bills the booking and resets the
' customer field, the list and the next invoice number. A WaitCursor on the form serves as a busy
' flag, and the handlers return early while it is set. Option Compare Text makes every string
' comparison here case-insensitive, including the printer-name match and the payment Select Case.
Option Compare Text

Partial Public Class Frm_Hauptfenster
    Inherits System.Windows.Forms.Form

    Public Sub SetListViewItemPadding(ByVal hwnd As IntPtr, ByVal wSpace As Integer, ByVal hSpace As Integer)
        Dim lRet As Long
        ' And binds tighter than Or, so the width fills the low 16 bits and the height the high 16
        ' bits, e.g. 100 and 50 give 100 + 50*65536 = 3276900.
        Dim lParam As Long = wSpace And &HFFFFL Or hSpace * 65536
        ' PostMessage queues the message without waiting, so the new spacing takes effect when the
        ' list view processes its queue.
        lRet = PostMessage(hwnd, LVM_SETICONSPACING, 0, lParam)
    End Sub

    Private Sub btn_backoffice_Click(sender As Object, e As System.EventArgs) Handles btn_backoffice.Click
        ' > 230703 ---------------- (Zwischen Bestellliste und History hin und her wechseln)
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        frm_backoffice.ShowDialog()
        ' The booking list, tax rates and article list are reloaded only after the modal dialog closes.
        ZeigeListeMitBuchungen() ' Damit die Anzeige korrekt ist
        mdl_AllgemeineFunktionen.BefuelleComboMitSteuersatz(ComboBox_Steuersatz)
        frm_TorleviaEasyHauptfenster_Activated(sender, e) ' auch die Steuertasten (Mono meldet nach dem Dialog kein Activated)
        ' The history flag is cleared before BefuelleArtikelListe runs, so the list is refilled
        ' with history display off.
        ZeigeHistory = False
        BefuelleArtikelListe()
        TextBox_Artikelbezeichnung.Focus()
        ' < 230703 ----------------------------------------------
    End Sub

    Private Sub btn_barzahlung_Click(sender As Object, e As System.EventArgs) Handles btn_barzahlung.Click
        ' 20200925 Bei Barzahlung soll der Kassenlader geöffnet werden, falls aktiviert
        If My.Settings.KassenLadeAktiv Then
            ' The drawer type is written to the settings right before OpenCashDrawer, which
            ' receives only the printer name.
            My.Settings.KassenLadeTyp = 0
            OpenCashDrawer(My.Settings.Rechnungsdrucker)
        End If
        Zahlungdurchfuehren("Barzahlung")
    End Sub
    Public Sub Zahlungdurchfuehren(ByVal zahlstring As String)
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        AutoCompleteHinzufuegenAnzeigenKunden(TextBox_Kunde.Text) ' 20211213 (um die AutoCompleteListe zu updaten)
        AktuellerIndex = -1 ' 221116

        ' Prüfung auf Drucker
        If My.Settings.Rechnungsdrucker = "" Then
            MessageBox.Show("Sie haben im Rechnungslayout noch keinen Rechnungsdrucker ausgewählt!", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        GlobalKundenname = Trim(TextBox_Kunde.Text)
        ' If the list is empty but an article name is still typed in, that line is booked first,
        ' so a single unbooked article can still be billed.
        If ListView_Buchung.Items.Count = 0 And TextBox_Artikelbezeichnung.Text <> "" Then
            ' Also falls vergessen, eine Zeile zu buchen -> dann die letzte schnell mitbuchen
            BucheArtikel()
        End If

        If ListView_Buchung.Items.Count = 0 Then
            MessageBox.Show("Keine Artikel zum Abrechnen vorhanden", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Nun die Abrechnung durchführen
        Select Case zahlstring
            Case "Barzahlung"
                Abrechnung(False, "Barzahlung")   ' Kein Belegdruck
            Case "Kartenzahlung"
                Abrechnung(True, "Kartenzahlung")   ' "Bargeldlose Zahlung
            Case "Überweisung"
                Abrechnung(True, "Überweisung")   ' also Beleg drucken und als Bargeldlose Zahlung
        End Select
        GlobalKundenname = "" ' zurücksetzen
        TextBox_Kunde.Text = "" ' zurücksetzen ! <-
        ZeigeListeMitBuchungen() 'Zurücksetzen

        ' Shows the number the next invoice will get, e.g. a last number of 41 displays 42.
        Label10.Text = "Artikel für Rechnung " & (GetLastRechNr("Umsaetze.mdb") + 1).ToString
        Me.Cursor = Cursors.Default
        TextBox_Artikelbezeichnung.Focus() ' zurücksetzen
    End Sub

    Private Sub btn_kartenzahlung_Click(sender As Object, e As System.EventArgs) Handles btn_kartenzahlung.Click
        Zahlungdurchfuehren("Kartenzahlung")
    End Sub
    Private Sub btn_ueberweisung_Click(sender As Object, e As System.EventArgs) Handles btn_ueberweisung.Click
        Zahlungdurchfuehren("Überweisung")
    End Sub
    Private Sub frm_TorleviaEasyHauptfenster_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' 20201110
        ZeigeStatusText()
        ' Steuersätze 2 und 3 neu eintragen wegen MwSt. Reform 01.07.2020
        btn_steuer2.Text = FormatNumber(Steuersatz(2), 0) & "%"
        ' The button-to-rate mapping is crossed: btn_steuer3 shows rate 4 and btn_steuer4 shows
        ' rate 3.
        btn_steuer3.Text = FormatNumber(Steuersatz(4), 0) & "%"
        btn_steuer1.Text = FormatNumber(Steuersatz(1), 0) & "%"
        btn_steuer4.Text = FormatNumber(Steuersatz(3), 0) & "%"
        'Wieder auf Index stellen da anscheinend eine Änderung sonst den Index aufhebt
        AktuellerIndex = -1 ' 221116

        TextBox_Artikelbezeichnung.Focus() ' zurücksetzen

    End Sub
    Public Sub ZeigeStatusText()
        ' Builds text such as "Max. Artikel: 50 | Vollversion " followed by the version, with
        ' fiscal details appended only when EFSTA is active.
        Label_Info.Text = "Max. Artikel: " & MaxArtikelAnzahl.ToString & " | "
        If DemoModus = True Then
            Label_Info.Text &= "Demoversion "
        Else
            Label_Info.Text &= "Vollversion "
        End If
        Label_Info.Text &= VariableProduktVersion

        If My.Settings.EFSTA_active = True Then
            Label_Info.Text &= " [Fiskal: " & mdl_Hauptmodul.EFSTA_STATE_RNcloud & "." & My.Settings.EFSTA_Kassennummer & " | Ver " & mdl_Hauptmodul.EFSTA_STATE_version & "]" ' 20221205
        End If

    End Sub
    Private Sub frm_TorleviaEasyHauptfenster_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim strDrucker As String
        Dim blDrucker As Boolean

        ' Fenstertitelzeile konfigurieren
        Me.Text = "ObsaLio - Kassensoftware ©" & Year(Now).ToString & " kasse.example Software"

        ' Stored sizes below the form's minimum fall back to 1024x600, and negative positions are
        ' clamped to 0 before the window is placed.
        If My.Settings.Fensterbreite < Me.MinimumSize.Width Then My.Settings.Fensterbreite = 1024
        If My.Settings.Fensterhoehe < Me.MinimumSize.Height Then My.Settings.Fensterhoehe = 600
        If My.Settings.FensterPosLeft < 0 Then My.Settings.FensterPosLeft = 0
        If My.Settings.FensterPosTop < 0 Then My.Settings.FensterPosTop = 0
        Me.Left = My.Settings.FensterPosLeft
        Me.Top = My.Settings.FensterPosTop
        Me.Width = My.Settings.Fensterbreite
        Me.Height = My.Settings.Fensterhoehe

        ListView_Buchung.Items.Clear()

        With ListView_Buchung
            ' Clear on the ListView removes both items and columns, so the columns are rebuilt
            ' from scratch on every load.
            .Clear()
            ' The ID column has width 0, so the slot index stays in the first column without being
            ' visible.
            .Columns.Add("ID", 0, HorizontalAlignment.Left)
            .Columns.Add("Artikel", 180, HorizontalAlignment.Left)
            .Columns.Add("Menge", 80, HorizontalAlignment.Center)
            .Columns.Add("Preis", 80, HorizontalAlignment.Center)
            .Columns.Add("Steuer", 80, HorizontalAlignment.Center)
            .Columns.Add("Zusatztext", 180, HorizontalAlignment.Left)
        End With

        ZeigeListeMitBuchungen()

        mdl_AllgemeineFunktionen.BefuelleComboMitSteuersatz(ComboBox_Steuersatz)
        ComboBox_Steuersatz.Text = My.Settings.ZuletztVerwendeterSteuersatz.ToString

        ' Erstmal sicherstellen, dass das Rechnungslayout gewählt ist. Sonst droht ein Aufhängen, wenn das nicht der Fall
        If My.Settings.Rechnungsdrucker = "" Then
            MessageBox.Show("Bitte definieren Sie im folgenden Dialog als erstes den Rechnungsdrucker und das Rechnungslayout.", "Drucker noch nicht gewählt!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            frm_Rechnungslayout.ShowDialog()
            ' End closes the application if the layout dialog still leaves no invoice printer.
            If My.Settings.Rechnungsdrucker = "" Then End
        End If

        blDrucker = False
        ' The match against installed printers ignores case because of Option Compare Text.
        For Each strDrucker In Printing.PrinterSettings.InstalledPrinters
            If My.Settings.Rechnungsdrucker = strDrucker Then
                blDrucker = True
                Exit For
            End If
        Next
        If blDrucker = False Then
            MessageBox.Show("Der gewählte Drucker existiert nicht (mehr). Bitte definieren Sie im folgenden Dialog einen gültigen Drucker.", "Drucker nicht vorhanden!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            frm_Rechnungslayout.ShowDialog()
        End If

        Label10.Text = "Artikel für Rechnung " & (GetLastRechNr("Umsaetze.mdb") + 1).ToString
        LadeAutoCompleteListe() ' neu laden und anzeigen
        LadeAutoCompleteListeKunden() ' neu laden und anzeigen
        ' Runs the resize handler once, so controls are laid out for the restored window size.
        Frm_Hauptfenster_Resize(sender, e)
        BefuelleArtikelListe()
        AutoCompleteHinzufuegenAnzeigen("")
        AutoCompleteHinzufuegenAnzeigenKunden("")
        CheckBox_KeinBelegUnter30.Checked = My.Settings.KeinBelegUnter30

    End Sub
    Public Sub ZeigeListeMitBuchungen()
        Dim Item As ListViewItem
        Dim n As Integer

        ' Summe neu berechnen
        Dim alleBestellungen As Double = 0
        ListView_Buchung.Items.Clear() ' für den Fall

        ' Slots 1 to 100 are scanned; slots with quantity 0 are skipped, and slot 0 is never
        ' shown.
        For n = 1 To 100 ' ID = 100 ist IMMER leer !!!
            If TischArtikelListe(n).Menge <> 0 Then
                Item = ListView_Buchung.Items.Add(n.ToString) ' ID hinzufügen
                ' Turning off the item style allows each subitem to carry its own formatting.
                Item.UseItemStyleForSubItems = False : Item.SubItems.Add(TischArtikelListe(n).Bezeichnung)
                Item.SubItems.Add(TischArtikelListe(n).Menge.ToString)
                Item.SubItems.Add(FormatNumber(TischArtikelListe(n).Preis, 2))
                Item.SubItems.Add(FormatNumber(TischArtikelListe(n).Steuer, 2))
                Item.SubItems.Add(TischArtikelListe(n).Zusatztext)
                ' The total is price times quantity per slot, e.g. 2.50 x 3 adds 7.50.
                alleBestellungen += (TischArtikelListe(n).Preis * TischArtikelListe(n).Menge)
            End If
        Next

        Label_Gesamtsumme.Text = "Gesamt " & My.Settings.Waehrungskuerzel & " " & FormatNumber(alleBestellungen, 2)
        ' The same total is kept in a global, so code outside the list can read it.
        GLOBALPLUS_Gesamtbetrag = alleBestellungen ' 20250128_001
    End Sub


    Private Sub btn_buchen_Click(sender As System.Object, e As System.EventArgs) Handles btn_buchen.Click
        ' The timer is stopped before the busy check, so a click stops it even while a payment is
        ' running.
        Timer_Kundenanzeige.Stop() ' 20241216_002
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        BucheArtikel()
        AktuellerIndex = -1
    End Sub


    Private Sub ComboBox_Steuersatz_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles ComboBox_Steuersatz.KeyUp
        ' Wenn der Kunde statt eines Kommas einen Punkt eingibt -> korrigieren!
        If InStr(ComboBox_Steuersatz.Text, ".") Then
            ' Replacing the dot with a comma keeps the text length, so restoring the caret
            ' position leaves it where it was, e.g. "7.5" becomes "7,5".
            Dim pos As Integer = ComboBox_Steuersatz.SelectionStart
            ComboBox_Steuersatz.Text = Replace(ComboBox_Steuersatz.Text, ".", ",")
            ComboBox_Steuersatz.SelectionStart = pos
        End If
    End Sub

End Class
