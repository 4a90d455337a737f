' Builds an extended sales report for a chosen time range, optionally limited to one operator,
' from the invoice table Rechnungen and the line-item table Umsaetze of a Jet database, and
' renders it with the VPE report control either as paged A4 or as one long narrow receipt strip.
' All database work comes first: an invoice count, the average basket, a pass over the invoices
' for totals per tax letter, payment type and hour, and a pass over the line items that collects
' returns and then merges duplicate articles. Only then is the document laid out section by
' section, top to bottom. The current vertical position is kept in the module-level RenderHoehe,
' and on A4 the layout hands it to DruckeA4SeitenUmbruch whenever a threshold is passed. Option
' Compare Text makes every string comparison in the module ignore case, which affects both the
' payment-type matching and the article merging.
Option Compare Text

Partial Module mdl_vpe


    ''' <summary>
    ''' Runs every query first and only starts drawing once all totals are final.
    ''' BedienernummerFuerAuswertung 0 means all operators; any other value limits every query to
    ''' that operator. AufBonDrucker selects the narrow receipt layout instead of A4, Zieldrucker
    ''' names the output device, and Datenbank is a file name appended to the data directory path.
    ''' </summary>
    Sub ErweiterterBelegDruck(ByVal VPEReport As IDEALSoftware.VpeEnhanced.VpeControl, ByVal SQLString As String, ByVal StartTAZeit As Date, ByVal EndTaZeit As Date, ByVal AufBonDrucker As Boolean, ByVal Titel As String, ByVal Datenbank As String, ByVal Zieldrucker As String, ByVal BedienernummerFuerAuswertung As Integer)
        ' Resets the module-level page counter before this report produces any page.
        Seitennummer = 1
        ' Shows the wait cursor on the search form for the whole query and layout run.
        frm_belegsuche.Cursor = Cursors.WaitCursor        'Wartecursor an
        ' The range and title are stored in module-level fields before any query runs. They are
        ' therefore set even when rendering later stops because a document is still open.
        Backup_StartTAZeit = StartTAZeit
        Backup_EndTaZeit = EndTaZeit
        Backup_Titel = Titel
        Dim ZeitvonMinusEins As Date
        ' BETWEEN is inclusive on both ends. With this one-second widening, every query also takes
        ' rows stamped up to one second before the start or after the end; 08:00:00 to 20:00:00
        ' becomes 07:59:59 to 20:00:01. All queries below use these two widened values in the same
        ' text format.
        ZeitvonMinusEins = StartTAZeit.AddSeconds(-1)
        Dim ZeitbisPlusEins As Date
        ZeitbisPlusEins = EndTaZeit.AddSeconds(1)

        'Rechnungen summieren
        Dim AnzahlRechnungen As Integer
        ' A single Jet OLE DB connection object is shared by every query in this method. Each
        ' query opens it and closes it again before the next one, because a connection that is
        ' already open cannot be opened a second time.
        Dim DBConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & Datenbank & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Dim DBCommand As New OleDb.OleDbCommand
        Dim DBReader As OleDb.OleDbDataReader
        Dim SQLAnzahlRechnungen As String
        'Gesamtzahl Rechungen berechnen
        SQLAnzahlRechnungen = "SELECT COUNT(*) FROM Rechnungen WHERE Datum BETWEEN #" & _
            ZeitvonMinusEins.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & _
            ZeitbisPlusEins.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        ' An operator number of 0 adds no filter. The same rule is repeated in every query below,
        ' so counts, averages, totals and item lists all cover the same set of rows.
        If BedienernummerFuerAuswertung <> 0 Then
            SQLAnzahlRechnungen = SQLAnzahlRechnungen & " AND Bedienernummer=" & BedienernummerFuerAuswertung.ToString
        End If
        Dim DBCommandAnzahlRechnungen As New OleDb.OleDbCommand(SQLAnzahlRechnungen, DBConnection)
        DBCommandAnzahlRechnungen.Connection.Open()
        ' COUNT(*) always returns exactly one value, which is 0 when nothing matches, so the
        ' conversion never meets a null. The count is only printed later as the number of
        ' invoices.
        AnzahlRechnungen = CInt(DBCommandAnzahlRechnungen.ExecuteScalar)
        DBCommandAnzahlRechnungen.Connection.Close()
        DBCommandAnzahlRechnungen.Dispose()

        ' DBCommand is reused for the averages, invoice and line-item queries; only its text and
        ' parameters change between them.
        DBCommand.Connection = DBConnection
        Dim WarenkorbSchnitt As Double = 0
        'Werte für Gesamtumsatz auslesen
        DBCommand.CommandText = "SELECT AVG(SummeBar) AS SummeBarMittelwert, AVG(SummeUnbar) AS SummeUnbarMittelwert FROM Rechnungen WHERE Datum BETWEEN #" & _
            ZeitvonMinusEins.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & _
            ZeitbisPlusEins.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        If BedienernummerFuerAuswertung <> 0 Then
            ' OLE DB binds the ? placeholder by position, so the name passed to AddWithValue only
            ' labels the value.
            DBCommand.CommandText = DBCommand.CommandText & " AND Bedienernummer=?"
            DBCommand.Parameters.AddWithValue("@Bedienernummer", BedienernummerFuerAuswertung)
        End If

        DBConnection.Open()
        ' The averages query returns one row. When no invoice matches, AVG yields NULL and the
        ' IsDBNull check leaves WarenkorbSchnitt at 0, which later switches the report to its
        ' no-bookings message.
        DBReader = DBCommand.ExecuteReader
        Try
            While DBReader.Read 'Alle Rechnungen durchgehen

                'Durchschnittswert Warenkorb
                If IsDBNull(DBReader("SummeBarMittelwert")) = False Then
                    ' The average basket per invoice is the average cash part plus the average
                    ' non-cash part. For example, averages of 12.50 and 7.50 give 20.00.
                    WarenkorbSchnitt = CDbl(DBReader("SummeBarMittelwert") + DBReader("SummeUnBarMittelwert")) 'Durchschnittswert Warenkorb
                End If
            End While
            DBReader.Close()
            DBConnection.Close()
        Catch
            'Fehlerbehandlung
            DBReader.Close()
            ' If reading fails, the reader and connection are closed here so the connection can be
            ' opened again below. The report then continues with WarenkorbSchnitt unchanged.
            DBConnection.Close()
        End Try
        ' The operator parameter has to be removed because the following queries write the
        ' operator number into the SQL text and have no placeholder that could take it.
        DBCommand.Parameters.Clear()


        'Mengen, Umsätze und Namen lesen
        DBCommand.Connection = DBConnection
        If BedienernummerFuerAuswertung <> 0 Then
            ' Reads every matching invoice row. The loop below turns these rows into grand totals,
            ' totals per tax letter, totals per payment type and totals per hour of day.
            DBCommand.CommandText = "SELECT * FROM Rechnungen WHERE Datum BETWEEN #" & _
                ZeitvonMinusEins.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & _
                ZeitbisPlusEins.ToString("yyyy-MM-dd HH:mm:ss") & "# AND Bedienernummer=" & BedienernummerFuerAuswertung.ToString
        Else
            DBCommand.CommandText = "SELECT * FROM Rechnungen WHERE Datum BETWEEN #" & _
                ZeitvonMinusEins.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & ZeitbisPlusEins.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        End If
        DBConnection.Open()
        Dim Attumsatz(MaxTischAnzahlEver) As Double
        ' Slots 1 to 200 hold payment-type names in the order they first appear. Slot 201 is fixed
        ' to the cash part of split payments; because it always has a label, it is always printed
        ' in the payment list. Index 0 is never used.
        Dim AttTeilbetragbar(201) As String
        AttTeilbetragbar(201) = "Teilbetrag bar"
        ' These run parallel to AttTeilbetragbar: the gross amount and the number of invoices for
        ' each slot.
        Dim AttTeilzahlbetragbar(201) As Double
        Dim AttTeilzahlbetraganzahl(201) As Integer
        Dim AttZahlart As String = ""
        Dim AttSummeBar As Double = 0
        Dim AttSummeUnbar As Double = 0
        ' Gross totals for the tax letters A to D, later paired with Steuersatz(1) to
        ' Steuersatz(4) when net and tax amounts are printed.
        Dim AttSumA As Double = 0
        Dim AttSumB As Double = 0
        Dim AttSumC As Double = 0
        Dim AttSumD As Double = 0
        Dim AttEinkaufspreis As Double = 0
        Dim AttNormalpreis As Double = 0
        Dim AttSummeBar2 As Double
        Dim AttSummeUnbar2 As Double
        Dim AttTischnummer2 As Integer
        ' Set when the current invoice found a slot already labelled with its payment type, so
        ' that the second loop, which claims a new slot, is skipped.
        Dim ZaehlerJaOderNein As Boolean = False
        ' One gross total per hour of day; indexes 0 to 23 are filled and printed.
        Dim PreisStundenauswertung(24) As Double

        'Alle Rechnungen durchgehen, um die Names und die Mengen zu bekommen
        DBReader = DBCommand.ExecuteReader
        ' Counts invoice rows here. The same variable is reset later and reused as the line-item
        ' array index.
        Dim ZeahlerBonZeit As Integer = 1
        While DBReader.Read
            ZaehlerJaOderNein = False
            ' The invoice's own cash and non-cash amounts are kept apart from the running totals.
            ' The payment-type split and the hourly buckets below need the per-invoice values.
            AttSummeBar2 = CDbl(DBReader("SummeBar"))
            AttSummeUnbar2 = CDbl(DBReader("SummeUnbar"))
            AttTischnummer2 = CInt(DBReader("Tisch"))
            AttSummeBar = AttSummeBar + AttSummeBar2
            AttSummeUnbar = AttSummeUnbar + AttSummeUnbar2
            AttEinkaufspreis = AttEinkaufspreis + DBReader("Einkaufspreis")
            AttNormalpreis = AttNormalpreis + DBReader("Normalpreis")
            ' Running gross totals per tax letter. Net and tax are derived from them only when
            ' printing, so no per-invoice rounding enters them.
            AttSumA = AttSumA + DBReader("SummeA")
            AttSumB = AttSumB + DBReader("SummeB")
            AttSumC = AttSumC + DBReader("SummeC")
            AttSumD = AttSumD + DBReader("SummeD")
            ' Under Option Compare Text the payment-type match below ignores case, so Karte and
            ' karte end up in the same slot.
            AttZahlart = DBReader("Zahlart") 'zusatzfeld für zahlart

            ' First pass: look for a slot already labelled with this payment type. If an invoice
            ' was paid partly in cash and partly otherwise, only the non-cash part goes to its
            ' payment type and the cash part goes to slot 201, whose invoice count also rises;
            ' otherwise the whole amount goes to the payment type. For example, type Karte with
            ' 5.00 cash and 15.00 non-cash adds 15.00 to Karte and 5.00 to slot 201, and both
            ' counts go up by one.
            For i As Integer = 1 To 200 'Teilbetragbar
                If AttTeilbetragbar(i) = AttZahlart Then 'bar
                    If AttSummeBar2 <> 0 And AttSummeUnbar2 <> 0 Then
                        AttTeilzahlbetragbar(i) += AttSummeUnbar2
                        AttTeilzahlbetragbar(201) += AttSummeBar2
                        AttTeilzahlbetraganzahl(201) += 1
                    Else
                        AttTeilzahlbetragbar(i) += AttSummeBar2 + AttSummeUnbar2
                    End If
                    AttTeilzahlbetraganzahl(i) += 1
                    ZaehlerJaOderNein = True
                    Exit For 'Ende
                End If
            Next

            ' Second pass, for a payment type not seen yet: it claims the first empty slot, books
            ' the amounts with the same split rule and labels the slot. If all 200 slots are
            ' already taken, the invoice appears in no payment-type line but still counts in every
            ' other total.
            If ZaehlerJaOderNein = False Then
                For i As Integer = 1 To 200
                    If AttTeilbetragbar(i) = "" Then
                        If AttSummeBar2 <> 0 And AttSummeUnbar2 <> 0 Then
                            AttTeilzahlbetragbar(i) += AttSummeUnbar2
                            AttTeilzahlbetragbar(201) += AttSummeBar2
                            AttTeilzahlbetraganzahl(201) += 1
                        Else
                            AttTeilzahlbetragbar(i) += AttSummeBar2 + AttSummeUnbar2
                        End If
                        AttTeilzahlbetraganzahl(i) += 1
                        AttTeilbetragbar(i) = AttZahlart
                        Exit For
                    End If
                Next
            End If

            'Stundenauswertung
            Dim DatumstundeErg As Date = DBReader("Datum")            'Datum
            ' The hour as two digits, 00 to 23, is converted implicitly to the array index. An
            ' invoice at 14:37 adds its cash plus non-cash amount to bucket 14.
            PreisStundenauswertung(DatumstundeErg.ToString("HH")) += AttSummeBar2 + AttSummeUnbar2

            ZeahlerBonZeit += 1
        End While
        ' Reader and connection are closed so the connection can be opened again for the line-item
        ' count.
        DBReader.Close()
        DBConnection.Close()
        'Wenn alle Umsätze durchlaufen sind


        Dim SQLString2 As String
        Dim DBCommand2 As OleDb.OleDbCommand
        ' Counts the line items with the same time and operator filter as the list query below, so
        ' that the arrays can be sized before any item is read.
        SQLString2 = "SELECT COUNT(*) FROM Umsaetze WHERE Datum BETWEEN #" & _
            ZeitvonMinusEins.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & _
            ZeitbisPlusEins.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        If BedienernummerFuerAuswertung <> 0 Then
            SQLString2 = SQLString2 & " AND Bedienernummer=" & BedienernummerFuerAuswertung.ToString
        End If
        'Anzahl der Posten bestimmen
        DBCommand2 = New OleDb.OleDbCommand(SQLString2, DBConnection)
        DBCommand2.Connection.Open()
        Dim AnzahlUmsaetze As Integer = CInt(DBCommand2.ExecuteScalar)
        DBCommand2.Connection.Close()
        DBCommand2.Dispose()

        'UmsaetzeS mit Dim auslesen in Warenliste
        Dim UmsaetzeNachKennzeichen(AnzahlUmsaetze + 1) As UmsaetzeAbschluss

        Dim UmsaetzeNachKennzeichen_FS(AnzahlUmsaetze + 1) As UmsaetzeAbschluss
        ' Line items are stored at indexes 1 to AnzahlUmsaetze, matching the 1-based loops below.
        ' The return arrays are also filled from index 1, with at most one entry per line item;
        ' ZaehlerStorno points to the next free entry.
        Dim StornoArtikel(AnzahlUmsaetze) As String
        Dim StornoSumme(AnzahlUmsaetze) As Double
        Dim StornoTextArray(AnzahlUmsaetze) As String
        Dim ZaehlerStorno As Integer = 1
        ' Sum of all return amounts. When it is 0, the returns section is left out.
        Dim StornoSumme2 As Double


        'Wenn die Anzahl der Umsaetze klar ist in UmsaetzeS lesen
        DBCommand.Connection = DBConnection
        If BedienernummerFuerAuswertung <> 0 Then
            ' The ORDER BY pads numeric PLUs on the left with zeros to 100 characters so that they
            ' sort by value, while non-numeric PLUs sort as plain text. For example, 7 becomes 99
            ' zeros plus 7 and sorts before 12, which becomes 98 zeros plus 12. The printed item
            ' list follows this order because merging keeps the first occurrence in place.
            DBCommand.CommandText = "SELECT * FROM Umsaetze WHERE Datum BETWEEN #" & _
            ZeitvonMinusEins.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & _
            ZeitbisPlusEins.ToString("yyyy-MM-dd HH:mm:ss") & "# AND Bedienernummer=" & _
                BedienernummerFuerAuswertung.ToString & " ORDER BY IIF(ISNUMERIC(PLU),STRING(100 - LEN(PLU),'0') + PLU,PLU)"
        Else
            DBCommand.CommandText = "SELECT * FROM Umsaetze WHERE Datum BETWEEN #" & _
                ZeitvonMinusEins.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & ZeitbisPlusEins.ToString("yyyy-MM-dd HH:mm:ss") & "#" & _
                " ORDER BY IIF(ISNUMERIC(PLU),STRING(100 - LEN(PLU),'0') + PLU,PLU)"
        End If
        DBConnection.Open()
        DBReader = DBCommand.ExecuteReader
        'Alle Umsaetze durchgehen, um die Namen und die Mengen zu bekommen
        ZeahlerBonZeit = 1

        While DBReader.Read
            ' Copies each line item field by field into the next array slot.
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Artikelnummer = DBReader("PLU")
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Artikelbezeichnung = DBReader("Bezeichnung")
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Menge = DBReader("Menge")
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Verkaufspreis = DBReader("Verkaufspreis")
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Einkaufspreis = DBReader("Einkaufspreis")
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Normalpreis = DBReader("Normalpreis")
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Steuer = DBReader("Steuer")
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Artikelgruppe = DBReader("Artikelgruppe")
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Bedienernummer = DBReader("BedienerNummer")
            UmsaetzeNachKennzeichen(ZeahlerBonZeit).Rechnungsnummer = DBReader("Rechnungsnummer")


            ' A negative quantity marks a returned item. It is listed under its invoice number
            ' with quantity and name, and its amount is quantity times selling price: -2 at 3.50
            ' records -7.00.
            If UmsaetzeNachKennzeichen(ZeahlerBonZeit).Menge < 0 Then
                StornoTextArray(ZaehlerStorno) = "Rechnung " & UmsaetzeNachKennzeichen(ZeahlerBonZeit).Rechnungsnummer.ToString
                StornoArtikel(ZaehlerStorno) = UmsaetzeNachKennzeichen(ZeahlerBonZeit).Menge.ToString & " " & UmsaetzeNachKennzeichen(ZeahlerBonZeit).Artikelbezeichnung
                StornoSumme(ZaehlerStorno) = UmsaetzeNachKennzeichen(ZeahlerBonZeit).Menge * UmsaetzeNachKennzeichen(ZeahlerBonZeit).Verkaufspreis
                StornoSumme2 += StornoSumme(ZaehlerStorno)
                ' Advances to the next free return entry.
                ZaehlerStorno += 1
            End If
            ZeahlerBonZeit += 1
        End While
        DBReader.Close()
        DBConnection.Close()


        'Wenn alle Umsaetze durchlaufen sind Mengen addieren
        For i As Integer = 1 To AnzahlUmsaetze
            ' Merges duplicate line items. Every later row j with the same PLU, tax rate, selling
            ' price and name as row i adds its quantity to row i and is then blanked with quantity
            ' 0, which the printing loops skip. Rows with the same PLU but a different price or
            ' tax rate stay as separate lines. For example, PLU 10 with quantities 2 and 3 at the
            ' same price becomes one line of 5.
            For j As Integer = i + 1 To AnzahlUmsaetze
                If UmsaetzeNachKennzeichen(i).Artikelnummer = UmsaetzeNachKennzeichen(j).Artikelnummer Then

                    ' The non-empty check keeps rows that were already blanked from matching each
                    ' other again. A sale of +1 merged with a return of -1 leaves quantity 0, so
                    ' that article disappears from the item list, while the return still shows in
                    ' the returns section.
                    If UmsaetzeNachKennzeichen(j).Artikelnummer <> "" And UmsaetzeNachKennzeichen(i).Steuer = UmsaetzeNachKennzeichen(j).Steuer And _
                        UmsaetzeNachKennzeichen(i).Verkaufspreis = UmsaetzeNachKennzeichen(j).Verkaufspreis And _
                        UmsaetzeNachKennzeichen(i).Artikelbezeichnung = UmsaetzeNachKennzeichen(j).Artikelbezeichnung Then
                        UmsaetzeNachKennzeichen(j).Artikelnummer = ""
                        UmsaetzeNachKennzeichen(j).Artikelbezeichnung = ""
                        UmsaetzeNachKennzeichen(i).Menge += UmsaetzeNachKennzeichen(j).Menge
                        UmsaetzeNachKennzeichen(j).Menge = 0
                        UmsaetzeNachKennzeichen(j).Verkaufspreis = 0
                    End If

                End If
            Next
        Next

        Dim RandlinksNew As Double
        Dim RandrechtsNew As Double
        ' Left and right edges in centimetres: 2 and 19 on A4, 0 and 7.2 on the receipt.
        If AufBonDrucker = False Then
            RandlinksNew = 2
        Else
            RandlinksNew = 0
        End If

        If AufBonDrucker = False Then
            RandrechtsNew = 19
        Else
            RandrechtsNew = 7.2
        End If

        ' The configured horizontal offset shifts both edges by the same amount. With an offset of
        ' 0.5 the A4 edges become 2.5 and 19.5.
        RandlinksNew = RandlinksNew + My.Settings.BerichteXOffset
        RandrechtsNew = RandrechtsNew + My.Settings.BerichteXOffset

        ' Any previous document in the control is closed before the viewer settings are changed
        ' and a new document is opened.
        If VPEReport.IsOpen() Then VPEReport.CloseDoc()    'Bericht schließen, wenn geöffnet
        VPEReport.ExternalWindow = False                   'Berichtsfenster im internen Modus öffnen
        VPEReport.Left = 1                                      'Berichtsfensterposition 1cm linker Fensterrand
        VPEReport.Top = 1                                       'Berichtsfensterposition 1cm oberer Fensterrand
        VPEReport.Rulers = False                                'Zeilen- und Spaltenlineale sollen nicht sichtbar sein
        VPEReport.ToolBar = True                                'Symbolleiste für das Berichtsfenster sichtbar schalten
        VPEReport.tbClose = False                               'Symbol "Berichtsfenster schließen"
        VPEReport.tbGrid = False                                'Symbol "Spalten-/Zeilenlineale anzeigen"
        VPEReport.tbOpen = False                                'Symbol "PDF-Datei öffnen"
        VPEReport.tbPrintSetup = True                           'Symbol "Seiteneinrichtung" anzeigen
        VPEReport.tbPrint = False                               'Symbol "PDF-Datei drucken"
        VPEReport.tbScale = True                                'Symbole für das Skalieren der Berichtsvorschau anzeigen
        VPEReport.tbSave = True                                 'Symbol "PDF-Datei speichern" anzeigen
        VPEReport.tbHelp = False                                'Symbol "Hilfe anzeigen"
        VPEReport.tbNavigate = False                            'Symbole zum Navigieren in der Berichtsvorschau
        VPEReport.tbAbout = False                               'Symbol "Über den BerichtsViewer"
        VPEReport.StatusBar = True                              'Statusleiste des Berichtsfensters anzeigen
        VPEReport.PageScroller = True                           'Seitenscrollleiste für das Berichtsfenster anzeigen
        VPEReport.GridVisible = False                           'Lineale auf dem Bericht ausblenden
        VPEReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        VPEReport.Text = "ErweiterteBelegsuche_ObsaLio" 'Bericht Text (Caption)

        ' If the document is still open after the close above, nothing is rendered. The situation
        ' is logged, a message is shown and the wait cursor is reset.
        If VPEReport.IsOpen Then
            ErrorLog(" VPE Dokument noch offen Tagab (Doppelklick)")
            MsgBox("Debug-Info: zu schnell hintereinander, vpe dokument noch offen")
            frm_belegsuche.Cursor = Cursors.Default
        Else
            ' Everything written from here on goes into this new document.
            VPEReport.OpenDoc() 'Neuer Bericht wird angelegt

            'A4
            VPEReport.SaveFileName = "ErweiterteBelegsuche_ObsaLio.pdf"



            ' One copy per print.
            VPEReport.DevCopies = 1
            If AufBonDrucker = True Then
                ' The receipt layout starts at the very top; the A4 layout starts 1.5 cm down.
                RenderHoehe = 0
                VPEReport.PageFormat = IDEALSoftware.VpeEnhanced.PageFormat.UserDefined
                ' The receipt width is 7.2 cm plus twice the left edge. With no offset the left
                ' edge is 0 and the page is 7.2 cm wide; with an offset of 0.3 it is 7.8 cm wide.
                VPEReport.PageWidth = 7.2 + RandlinksNew * 2
                ' The 297 cm height is only a starting value. After rendering, the page height is
                ' cut down to the length actually used.
                VPEReport.PageHeight = 297
                VPEReport.DevPaperWidth = 7.6
                VPEReport.DevPaperHeight = 297
                VPEReport.StatusText = "80 mm Bon"
                VPEReport.PrintOptions = CType(20, IDEALSoftware.VpeEnhanced.PrintOptions)
                VPEReport.PerformAutoScale()
            Else
                RenderHoehe = 1.5 'Für Logo
                VPEReport.PageFormat = IDEALSoftware.VpeEnhanced.PageFormat.A4
                VPEReport.StatusText = "A4"
                VPEReport.PrintOptions = CType(20, IDEALSoftware.VpeEnhanced.PrintOptions)
                VPEReport.PerformAutoScale()
            End If
            ' The output device is set after the page format, in both layouts.
            VPEReport.Device = Zieldrucker
            VPEReport.SetPrintOffset(0.0, 0.0)
            VPEReport.PenSize = 0

            Dim BildPfad, BildPfad1, BildPfad2 As String ' Logo Ausgabe
            BildPfad1 = ObsaLio_Datenverzeichnis
            BildPfad2 = "EasyLogo.jpg"
            ' The logo is looked up as a fixed file name in the data directory.
            BildPfad = System.IO.Path.Combine(BildPfad1, BildPfad2)

            ' The logo and the label below it appear only on A4 and only if the file exists. The
            ' logo sits at the right, between x = 17 and x = 19.
            If System.IO.File.Exists(BildPfad) And AufBonDrucker = False Then
                VPEReport.Picture(17, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, BildPfad)
                VPEReport.SetFont("Arial", 10)
                VPEReport.TextBold = False
                VPEReport.TextItalic = False
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                VPEReport.WriteBox(RandlinksNew, 3, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "ObsaLio")
            End If

            ' A basket average of 0 is treated as an empty range: only this message and the footer
            ' are printed.
            If WarenkorbSchnitt = 0 Then
                'Titel
                VPEReport.SetFont("Arial", 16)
                VPEReport.TextBold = True
                VPEReport.TextItalic = False
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Dieser Tag/Zeitraum enthält keine Buchungen")
                RenderHoehe = RenderHoehe + VPEReport.nHeight + 1 'Neue Zeilenhoehe
            Else
                'Titel
                VPEReport.SetFont("Arial", 16)
                VPEReport.TextBold = True
                VPEReport.TextItalic = False
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                ' Each WriteBox takes left, top, right and bottom. With VFREE the box grows to fit
                ' its text, and nHeight, the height of the box just written, moves RenderHoehe
                ' down to the next line.
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, Titel)
                RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2 'Neue Zeilenhoehe
                VPEReport.SetFont("Arial", 10)
                VPEReport.TextBold = False
                VPEReport.TextItalic = False
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Buchung von:")
                ' The values sit 3 cm to the right of their labels, in a second column.
                VPEReport.WriteBox(RandlinksNew + 3, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, StartTAZeit.ToString("dd.MM.yyyy  HH:mm:ss"))
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Buchung bis:")
                VPEReport.WriteBox(RandlinksNew + 3, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, EndTaZeit.ToString("dd.MM.yyyy  HH:mm:ss"))
                RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2 'Neue Zeilenhoehe
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Gedruckt am:")
                VPEReport.WriteBox(RandlinksNew + 3, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, Now.ToString("dd.MM.yyyy  HH:mm:ss"))
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Währung:")
                VPEReport.WriteBox(RandlinksNew + 3, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, My.Settings.Waehrungskuerzel)
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Versionsnummer:")
                VPEReport.WriteBox(RandlinksNew + 3, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, My.Settings.ProduktVersion)
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                RenderHoehe = RenderHoehe + 0.4 'Neue Zeilenhoehe
                RenderHoehe = RenderHoehe + 0.1
                ' Each horizontal rule is drawn with 0.1 cm of space above and below it, so the
                ' rule does not touch the text.
                VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Tabellenkopf
                RenderHoehe = RenderHoehe + 0.1
                ' Writes entry 0 of the shared RTFTexteFuerRechnungen array between two rules.
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, RTFTexteFuerRechnungen(0))
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                RenderHoehe = RenderHoehe + 0.2 'Abstand
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Tabellenkopf
                RenderHoehe = RenderHoehe + 0.1


                'Tabellenkopf
                If AufBonDrucker = True Then
                    ' The receipt item table has three columns on one row: quantity, name starting
                    ' 1.1 cm in, and line total right-aligned to the right edge.
                    VPEReport.TextBold = True
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Stk.")
                    VPEReport.WriteBox(RandlinksNew + 1.1, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Artikelbezeichnung")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Gesamtpreis")
                    RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                    RenderHoehe = RenderHoehe + 0.1
                    VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Tabellenkopf
                    RenderHoehe = RenderHoehe + 0.1


                    VPEReport.TextBold = False
                    For i As Integer = 1 To AnzahlUmsaetze
                        ' Rows with quantity 0 are skipped, which covers blanked duplicates and
                        ' articles whose sales and returns cancel out.
                        If UmsaetzeNachKennzeichen(i).Menge <> 0 Then
                            VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                            ' The quantity is right-aligned in a 0.8 cm box. The name box ends at
                            ' x = 6 so that it stays clear of the total at the right edge.
                            VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandlinksNew + 0.8, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, UmsaetzeNachKennzeichen(i).Menge.ToString)
                            ' The line total is selling price times the merged quantity, with two
                            ' decimals: 5 at 2.40 prints 12.00.
                            VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(UmsaetzeNachKennzeichen(i).Verkaufspreis * UmsaetzeNachKennzeichen(i).Menge, 2))
                            VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                            VPEReport.WriteBox(RandlinksNew + 1.1, RenderHoehe, 6, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, UmsaetzeNachKennzeichen(i).Artikelbezeichnung)
                            RenderHoehe = RenderHoehe + VPEReport.nHeight
                        End If
                        If AufBonDrucker = False Then
                            If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                        End If
                        If RenderHoehe > 280 Then
                            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                        End If
                    Next
                Else
                    ' The A4 item table runs the name from the left edge. The quantity, unit
                    ' price, total and tax columns are right-aligned to x = 13, 15, 17 and 19.
                    VPEReport.TextBold = True
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Artikelbezeichnung")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 13, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Menge")
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 15, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Einzel")
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 17, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Gesamt")
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "MWST")
                    RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                    RenderHoehe = RenderHoehe + 0.1
                    VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Tabellenkopf
                    RenderHoehe = RenderHoehe + 0.1

                    'Alle Umsätze aufzählen in Liste
                    VPEReport.TextBold = False

                    For i As Integer = 1 To AnzahlUmsaetze

                        If UmsaetzeNachKennzeichen(i).Menge <> 0 Then
                            VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                            ' The quantity is printed with two decimals here, unlike in the
                            ' receipt layout.
                            VPEReport.WriteBox(RandlinksNew, RenderHoehe, 13, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(UmsaetzeNachKennzeichen(i).Menge, 2))
                            VPEReport.WriteBox(RandlinksNew, RenderHoehe, 15, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(UmsaetzeNachKennzeichen(i).Verkaufspreis, 2))
                            VPEReport.WriteBox(RandlinksNew, RenderHoehe, 17, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(UmsaetzeNachKennzeichen(i).Verkaufspreis * UmsaetzeNachKennzeichen(i).Menge, 2))
                            VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(UmsaetzeNachKennzeichen(i).Steuer, 2) & "%")
                            VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                            ' The name box ends at 12.6 so that it stops short of the quantity
                            ' column, which ends at 13.
                            VPEReport.WriteBox(RandlinksNew, RenderHoehe, 12.6, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, UmsaetzeNachKennzeichen(i).Artikelbezeichnung)
                            RenderHoehe = RenderHoehe + VPEReport.nHeight
                        End If
                        ' A4 pages break once the position passes 26 cm, and DruckeA4SeitenUmbruch
                        ' returns the position to continue from on the new page. The receipt
                        ' layout never takes this path and keeps growing downward.
                        If AufBonDrucker = False Then
                            If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                        End If
                    Next
                End If 'Ende der Ausgabe für unterscheidung des Bon-Druckers

                'Tabellenende
                'Kopplinie
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Zeile
                RenderHoehe = RenderHoehe + 0.1

                '#### Gesamtsumme ###
                RenderHoehe = RenderHoehe + 0.4
                If AufBonDrucker = False Then
                    ' The lower 24 cm threshold here leaves room for the framed gross-total block
                    ' before the page is full.
                    If RenderHoehe > 24 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If
                ' The gross total is framed by two thicker rules. The pen is set back to 0 after
                ' each rule so that later lines stay thin.
                VPEReport.PenSize = 0.08
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Zeile
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.PenSize = 0
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                VPEReport.TextBold = True
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Gesamtumsatz brutto:")
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                ' The gross total is the sum of cash and non-cash amounts over all invoices, not
                ' the sum of the printed item lines.
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSummeBar + AttSummeUnbar, 2))
                VPEReport.TextBold = False
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                VPEReport.PenSize = 0.08
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Zeile
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.PenSize = 0
                RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2 'Leerzeile


                If AufBonDrucker = False Then
                    If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                Dim TASumNetto As Double = 0 'Summe der vier netto
                ' For each tax letter, net is gross divided by (100 + rate), times 100: 119.00 at
                ' 19 % gives 100.00. The four net amounts are added together for the net total.
                TASumNetto = TASumNetto + AttSumA / (100 + Steuersatz(1)) * 100
                TASumNetto = TASumNetto + AttSumB / (100 + Steuersatz(2)) * 100
                TASumNetto = TASumNetto + AttSumC / (100 + Steuersatz(3)) * 100
                TASumNetto = TASumNetto + AttSumD / (100 + Steuersatz(4)) * 100
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Gesamtumsatz netto:")
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(TASumNetto, 2))
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe

                If AufBonDrucker = False Then
                    If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Gesamtumsatz brutto bar:")
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                ' Cash share of the gross total, summed over every invoice, including the cash
                ' part of split payments.
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSummeBar, 2))
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe

                If AufBonDrucker = False Then
                    If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Gesamtumsatz brutto unbar:")
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                ' Non-cash share of the gross total. Together with the cash line it adds up to the
                ' gross total above.
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSummeUnbar, 2))
                RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2 'Neue Zeilenhoehe + Leerzeile

                If AufBonDrucker = False Then
                    If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                'Als Liste ausgeben alle 4 Steuersätze
                '1 Satz
                If AttSumA <> 0 Then
                    ' Each tax block prints gross, net and tax for one rate and is left out when
                    ' that rate's gross total is 0.
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(1), 2) & " brutto:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumA, 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0 'Neue Zeilenhoehe

                    If AufBonDrucker = False Then
                        If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                    End If

                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(1), 2) & " netto:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    ' Net for rate 1: 107.00 at 7 % gives 100.00.
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumA / (100 + Steuersatz(1)) * 100, 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0 'Neue Zeilenhoehe

                    If AufBonDrucker = False Then
                        If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                    End If

                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(1), 2) & " Steuer:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    ' Tax is gross divided by (100 + rate), times the rate, so that net plus tax
                    ' equals gross: 107.00 at 7 % gives 7.00.
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumA / (100 + Steuersatz(1)) * Steuersatz(1), 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2 'Neue Zeilenhoehe
                End If
                '2 Satz
                If AufBonDrucker = False Then
                    If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                If AttSumB <> 0 Then
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    ' The same three lines for rate 2, using AttSumB and Steuersatz(2).
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(2), 2) & " brutto:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumB, 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0 'Neue Zeilenhoehe

                    If AufBonDrucker = False Then
                        If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                    End If

                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(2), 2) & " netto:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumB / (100 + Steuersatz(2)) * 100, 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0 'Neue Zeilenhoehe

                    If AufBonDrucker = False Then
                        If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                    End If

                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(2), 2) & " Steuer:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumB / (100 + Steuersatz(2)) * Steuersatz(2), 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2 'Neue Zeilenhoehe
                End If
                '3 Satz
                If AufBonDrucker = False Then
                    If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                If AttSumC <> 0 Then
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    ' The same three lines for rate 3, using AttSumC and Steuersatz(3).
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(3), 2) & " brutto:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumC, 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.0

                    If AufBonDrucker = False Then
                        If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                    End If

                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(3), 2) & " netto:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumC / (100 + Steuersatz(3)) * 100, 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.0 'Neue Zeilenhoehe

                    If AufBonDrucker = False Then
                        If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                    End If

                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(3), 2) & " Steuer:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumC / (100 + Steuersatz(3)) * Steuersatz(3), 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2 'Neue Zeilenhoehe
                End If
                '4 Satz
                If AufBonDrucker = False Then
                    If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                If AttSumD <> 0 Then
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    ' The same three lines for rate 4, using AttSumD and Steuersatz(4).
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(4), 2) & " brutto:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumD, 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0 'Neue Zeilenhoehe

                    If AufBonDrucker = False Then
                        If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                    End If

                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(4), 2) & " netto:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumD / (100 + Steuersatz(4)) * 100, 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0 'Neue Zeilenhoehe

                    If AufBonDrucker = False Then
                        If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                    End If

                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(Steuersatz(4), 2) & " Steuer:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttSumD / (100 + Steuersatz(4)) * Steuersatz(4), 2))
                    RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2 'Neue Zeilenhoehe
                End If


                If AufBonDrucker = False Then
                    If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Anzahl Rechnungen:")
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                ' The invoice count comes from the first COUNT query, which uses the same filter.
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, AnzahlRechnungen.ToString)
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe

                If AufBonDrucker = False Then
                    If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                ' Whether the basket-average line appears depends on a checkbox of the day-closing
                ' form, not on a parameter of this method.
                If frm_tagesabschluss.CheckBox_Warenkorb.Checked = True Then
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Warenkorb Schnitt:")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(WarenkorbSchnitt, 2))
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                End If

                If AufBonDrucker = False Then
                    If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                If AufBonDrucker = False Then
                    If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                RenderHoehe = RenderHoehe + 0.4
                'Kopfzeichnen
                VPEReport.TextBold = True
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                ' The payment-type table has one line per labelled slot, with its gross amount.
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Zahlarten:")

                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "brutto")
                VPEReport.TextBold = False
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Tabellenkopf
                RenderHoehe = RenderHoehe + 0.1

                ' Slot 201 comes last, so the cash part of split payments follows all payment
                ' types. Because it always has a label, it prints even when its amount is 0.00.
                For i As Integer = 1 To 201
                    If AttTeilbetragbar(i) <> "" Then
                        VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                        VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, AttTeilbetragbar(i))
                        VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                        VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(AttTeilzahlbetragbar(i), 2))
                        VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                        ' The invoice-count column at x + 10 only fits the wide layout. With the
                        ' A4 edge of 19 the test passes; with the receipt edge of 7.2 it passes
                        ' only if the offset is above 2.8.
                        If RandrechtsNew > 10 Then
                            VPEReport.WriteBox(RandlinksNew + 10, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, AttTeilzahlbetraganzahl(i).ToString & " Rechnungen")
                        End If

                        RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe

                        If AufBonDrucker = False Then
                            If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                        End If
                    End If
                Next


                If AufBonDrucker = False Then
                    If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                RenderHoehe = RenderHoehe + 0.4
                'Kopfzeichnen
                VPEReport.TextBold = True
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                ' Hourly table, filled from the invoice dates in the first pass.
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Stundenauswertung:")

                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "brutto")
                VPEReport.TextBold = False
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Tabellenkopf
                RenderHoehe = RenderHoehe + 0.1

                ' All 24 hours are listed, including hours at 0.00. Hour 9 prints as 09:00 -
                ' 09:59.
                For i As Integer = 0 To 23
                    'Stundenauswertung
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, Format(i, "00") & ":00 - " & Format(i, "00") & ":59")
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(PreisStundenauswertung(i), 2))
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    RenderHoehe = RenderHoehe + VPEReport.nHeight ' Liste
                    If AufBonDrucker = False Then
                        If RenderHoehe > 26 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                    End If
                Next
                If AufBonDrucker = False Then
                    If RenderHoehe > 25 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                '### Rücknahmen
                If StornoSumme2 <> 0 Then
                    ' The returns section appears only when the returns add up to a non-zero
                    ' amount.
                    RenderHoehe = RenderHoehe + 0.4
                    'Kopfzeichnen
                    VPEReport.TextBold = True
                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Rücknahmen:")

                    VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "brutto")
                    VPEReport.TextBold = False
                    RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                    RenderHoehe = RenderHoehe + 0.1
                    VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Tabellenkopf
                    RenderHoehe = RenderHoehe + 0.1
                    ' Returns were stored from index 1 without gaps, so the check for an empty
                    ' article text skips the unused tail of the arrays.
                    For i As Integer = 1 To AnzahlUmsaetze
                        If StornoArtikel(i) <> "" Then
                            VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left 'Rechnung XY
                            VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, StornoTextArray(i))
                            VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                            VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, FormatNumber(StornoSumme(i), 2))
                            VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left 'Menge * Bezeichnung
                            ' On the narrow receipt, quantity and name go on a second line
                            ' indented 1 cm. On A4 they share the line with the invoice number,
                            ' starting 9 cm in.
                            If AufBonDrucker = True Then
                                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                                VPEReport.WriteBox(RandlinksNew + 1, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, StornoArtikel(i))
                            Else
                                VPEReport.WriteBox(RandlinksNew + 9, RenderHoehe, 19 - 2, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, StornoArtikel(i))
                            End If
                            RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                            If AufBonDrucker = False Then
                                If RenderHoehe > 26 Then
                                    RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                                End If
                            End If
                        End If
                    Next

                End If 'Ende Rücknahmen

                If AufBonDrucker = False Then
                    ' The lower 23 cm threshold leaves space for the remarks header and its 5 cm
                    ' blank area.
                    If RenderHoehe > 23 Then RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandlinksNew, RenderHoehe)
                End If

                RenderHoehe = RenderHoehe + 0.4
                'Kopfzeichnen
                VPEReport.TextBold = True
                VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                VPEReport.WriteBox(RandlinksNew, RenderHoehe, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "Eigene Bemerkungen:")
                RenderHoehe = RenderHoehe + VPEReport.nHeight 'Neue Zeilenhoehe
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Tabellenkopf
                RenderHoehe = RenderHoehe + 0.1

                ' Leaves 5 cm of empty space between the two rules.
                RenderHoehe = RenderHoehe + 5


                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandlinksNew, RenderHoehe, RandrechtsNew, RenderHoehe)   'Linie zeichnen Tabellenkopf 
                RenderHoehe = RenderHoehe + 0.1


            End If ' Ende der Bon oder A4-Ausgabe für Warenkorb



            'Tabellenende
            'Kopplinie
            RenderHoehe = RenderHoehe + 0.2
            ' Bold is turned off here because the remarks header may have left it on.
            VPEReport.TextBold = False

            VPEReport.SetFont("Arial", 8)
            VPEReport.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Center
            ' The footer is centred across the full width in 8-point type, with the current year
            ' in it.
            VPEReport.WriteBox(RandlinksNew, RenderHoehe, RandrechtsNew, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "ObsaLio ©" & System.DateTime.Now.Year.ToString & " torlevia.at Software")
            ' The page height becomes the last position plus 1 cm, in either layout. The receipt
            ' strip therefore ends just below the footer instead of running the full 297 cm.
            VPEReport.PageHeight = RenderHoehe + 1

            ' Turns the wait cursor off once rendering is finished.
            frm_belegsuche.Cursor = Cursors.Default 'Wartecursor aus
        End If 'End test ob VPE gerade offen

    End Sub

End Module
