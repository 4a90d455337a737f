' Builds and previews the daily closing report for one time window, read from an Access database
' through Jet OLE DB and laid out in a VpeControl either as a narrow receipt strip or as A4 pages.
' All data is gathered first: the bill count, the basket average, then totals per cash and
' non-cash, per tax band, per payment type and per hour from Rechnungen, and finally the article
' lines from Umsaetze, which are merged by article and scanned for returns. The layout then runs
' strictly top to bottom on the module-level cursor RenderHoehe: each box is written at the
' cursor, the cursor is advanced by the box height, and DruckeA4SeitenUmbruch returns the new
' cursor after a page break. Other module-level state is written here too, such as Seitennummer,
' the Backup_ fields, GlobalGesamtBerichtsSumme and the EFSTA_TRAC_ fields. Option Compare Text
' makes every string comparison below case-insensitive, including the payment-type, article and
' title matches.
Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Imports System.Math
Imports System.Windows
Imports ObsaLio.mdl_Hauptmodul
Imports IDEALSoftware.VpeEnhanced

Partial Module mdl_vpe


    ''' <summary>
    ''' AufBonDrucker chooses between receipt and A4 layout. When MitarbeiterVorwahl is given, bills
    ''' are filtered by the operator name and article lines by MitarbeiterNummerVorwahl, so a caller
    ''' filtering by operator has to pass both values. The TagabNummer parameter is printed and used
    ''' in file names, while every query filters on NachdruckTagabNr.
    ''' </summary>
    Public Sub TagesabschlussDruck(ByVal VPEReport As IDEALSoftware.VpeEnhanced.VpeControl, ByVal Begrenzungspanel As System.Windows.Forms.Panel, ByVal TagabNummer As Long, ByVal StartTAZeit As DateTime, ByVal EndTaZeit As DateTime, ByVal AufBonDrucker As Boolean, ByVal Titel As String, ByVal Datenbank As String, ByVal Zieldrucker As String, Optional ByVal MitarbeiterVorwahl As String = "", Optional ByVal MitarbeiterNummerVorwahl As Integer = 0)

        ' The page counter is module-level state, so it is reset here to 1 for every report.
        Seitennummer = 1
        ' The inputs of this call are kept in module-level fields. When NachdruckTagabNr is
        ' non-zero, the stored number is the reprint number and not the passed one.
        Backup_TagabNummer = TagabNummer
        If NachdruckTagabNr <> 0 Then Backup_TagabNummer = NachdruckTagabNr

        Backup_StartTAZeit = StartTAZeit
        Backup_EndTaZeit = EndTaZeit
        Backup_Titel = Titel


        'jetzt definieren wir die Grenzen noch enger auf +- 1 sekunde
        Dim EndGrenze As DateTime
        Dim StartGrenze As DateTime
        ' The window is widened by one second at each end because the query literals carry whole
        ' seconds only. Example: 08:00:00.700 to 20:00:00.400 becomes the inclusive BETWEEN range
        ' 07:59:59 to 20:00:01.
        StartGrenze = StartTAZeit.AddSeconds(-1)

        EndGrenze = EndTaZeit.AddSeconds(1)

        'erst die Barumsätze addieren
        Dim cnn As OleDbConnection
        ' One connection serves every query below. Each query opens it and closes it again, so it
        ' must be closed before the next Open. The data directory and the file name are joined by
        ' plain concatenation, so the directory value has to end with a separator.
        cnn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & Datenbank & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")

        Dim cmd As New OleDbCommand
        Dim rdr As OleDbDataReader
        Dim i As Integer
        Dim anzahl_rechnungen As Integer
        Dim anzahl_rechnungenCommand As String = ""
        ' Dates go in as Jet #...# literals in year-month-day order. The operator name is the only
        ' value passed as a positional ? parameter, and OLE DB binds it by position, not by the @
        ' name.
        If MitarbeiterVorwahl <> "" Then
            anzahl_rechnungenCommand = "SELECT COUNT(*) FROM Rechnungen WHERE Bedienername = ? AND TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        Else
            anzahl_rechnungenCommand = "SELECT COUNT(*) FROM Rechnungen WHERE TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        End If

        Dim anzahl_rechnungenSch = New OleDbCommand(anzahl_rechnungenCommand, cnn)
        ' The parameter is only added when the SQL text contains the ?, so the placeholder count
        ' and the parameter count stay equal.
        If MitarbeiterVorwahl <> "" Then anzahl_rechnungenSch.Parameters.AddWithValue("@Bedienername", MitarbeiterVorwahl)
        anzahl_rechnungenSch.Connection.Open()
        ' ExecuteScalar returns an Object, which is converted implicitly to Integer. This count is
        ' later printed as "Anzahl Rechnungen" and is not recomputed from the rows read below.
        anzahl_rechnungen = anzahl_rechnungenSch.ExecuteScalar
        anzahl_rechnungenSch.Connection.Close()
        anzahl_rechnungenSch.Dispose()


        cmd.Connection = cnn
        If MitarbeiterVorwahl <> "" Then
            ' The average cash and the average non-cash amount per bill are added to give the
            ' basket average. Example: bills of 10 cash / 0 and 0 / 20 non-cash give 5 + 10 = 15.
            ' With no matching bills AVG yields NULL, WarenkorbSchnitt stays 0, and the header then
            ' reports that the period has no bookings.
            cmd.CommandText = "SELECT AVG(SummeBar) AS SummeBarMittelwert, AVG(SummeUnbar) AS SummeUnbarMittelwert FROM Rechnungen WHERE Bedienername = ? AND TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#"
            cmd.Parameters.AddWithValue("@Bedienername", MitarbeiterVorwahl)
        Else
            cmd.CommandText = "SELECT AVG(SummeBar) AS SummeBarMittelwert, AVG(SummeUnbar) AS SummeUnbarMittelwert FROM Rechnungen WHERE TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        End If

        cnn.Open()
        rdr = cmd.ExecuteReader
        ' A zero here later stands for "no bookings". It also results when the averages cancel
        ' out, for example bills of +10 and -10 cash.
        Dim WarenkorbSchnitt As Double = 0
        While rdr.Read
            ' The aggregate query returns one row. Only the cash average is tested for NULL,
            ' because both averages run over the same rows and so become NULL together when no
            ' bill matches.
            If IsDBNull(rdr!SummeBarMittelwert) = False Then
                WarenkorbSchnitt = rdr!SummeBarMittelwert + rdr!SummeUnBarMittelwert
            End If
        End While
        rdr.Close()
        cnn.Close()
        ' cmd is reused below, so the operator parameter has to be removed first.
        cmd.Parameters.Clear()

        cmd.Connection = cnn
        ' When MitarbeiterVorwahl is set, the totals, tax rates, payment types and hourly
        ' figures, the bill count, the basket average and the article list are all filtered
        ' per operator.
        If MitarbeiterVorwahl <> "" Then
            ' The full bill rows for the same filter are read once and feed every total, the
            ' payment-type table and the hourly table.
            cmd.CommandText = "SELECT * FROM Rechnungen WHERE Bedienername = ? AND TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#"
            cmd.Parameters.AddWithValue("@Bedienername", MitarbeiterVorwahl)
        Else
            cmd.CommandText = "SELECT * FROM Rechnungen WHERE TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        End If

        cnn.Open()
        Dim Tische(MaxTischAnzahlEver) As Double
        ' Slots 1 to 200 receive payment-type names in the order they are first met; slot 0 is
        ' never used. Slot 201 is reserved for the cash part of split bills. ArraySumme and
        ' ArrayAnzahl use the same indexes as parallel sums and bill counts.
        Dim Zahlarten(201) As String
        'anschließend wird allen Rechnungen, welche als teilbarbetahlt gelistet sind, diese als Spezielles extra Array festgehalten.
        Zahlarten(201) = "Teilbetrag bar"

        'bleibt nur noch die Summe der unbaren sonstigen Summen, diese wird über eine While-Schleife ermittelt
        Dim ArraySumme(201) As Double
        Dim ArrayAnzahl(201) As Integer
        Dim zahlArt As String = ""
        Dim Zeile As Integer = 0
        Dim GesamtBar As Double = 0
        Dim GesamtUnbar As Double = 0
        Dim GesamtEinkauf As Double = 0
        Dim GesamtNormal As Double = 0
        Dim GesamtSummeA As Double = 0
        Dim GesamtSummeB As Double = 0
        Dim GesamtSummeC As Double = 0
        Dim GesamtSummeD As Double = 0
        ' Marks whether the current bill has found an existing payment-type slot. It is reset for
        ' each row.
        Dim flag As Object = False
        Dim SummeBar As Double
        Dim SummeUnbar As Double
        Dim Tisch As Integer
        ' Indexes 0 to 23 hold the gross total per hour of the bill date.
        Dim Stundensumme(24) As Double
        rdr = cmd.ExecuteReader
        Zeile = 1
        While rdr.Read
            flag = False
            ' These columns are assigned straight to numeric variables, so every bill row needs
            ' non-NULL values in them, because a DBNull cannot be converted.
            SummeBar = rdr!SummeBar
            SummeUnbar = rdr!SummeUnbar
            Tisch = rdr!Tisch
            GesamtBar += SummeBar
            GesamtUnbar += SummeUnbar
            GesamtEinkauf += rdr!Einkaufspreis
            GesamtNormal += rdr!Normalpreis
            GesamtSummeA += rdr!SummeA
            GesamtSummeB += rdr!SummeB
            GesamtSummeC += rdr!SummeC
            GesamtSummeD += rdr!SummeD
            zahlArt = rdr!Zahlart

            ' Searches the slots already named. Under Option Compare Text, "Karte" and "KARTE"
            ' land in the same slot.
            For i = 1 To 200
                If Zahlarten(i) = zahlArt Then
                    ' A bill with both a cash and a non-cash part is split: the non-cash part goes
                    ' to its payment type, the cash part to slot 201, and both counters rise.
                    ' Example: Zahlart "Karte", 30 cash and 20 card give Karte +20 and "Teilbetrag
                    ' bar" +30. A pure bill adds its whole sum to its own slot.
                    If SummeBar <> 0 And SummeUnbar <> 0 Then
                        ArraySumme(i) += SummeUnbar
                        ArraySumme(201) += SummeBar
                        ArrayAnzahl(201) += 1
                    Else
                        ArraySumme(i) += SummeBar + SummeUnbar
                    End If
                    ArrayAnzahl(i) += 1
                    flag = True
                    Exit For
                End If
            Next
            ' No slot matched, so the first unassigned slot is taken and named. After 200 distinct
            ' types a bill finds no slot, but it still counts in the overall totals and in the
            ' hourly table.
            If flag = False Then
                For i = 1 To 200
                    If Zahlarten(i) = "" Then
                        If SummeBar <> 0 And SummeUnbar <> 0 Then
                            ArraySumme(i) += SummeUnbar
                            ArraySumme(201) += SummeBar
                            ArrayAnzahl(201) += 1
                        Else
                            ArraySumme(i) += SummeBar + SummeUnbar
                        End If
                        ArrayAnzahl(i) += 1
                        Zahlarten(i) = zahlArt
                        Exit For
                    End If
                Next

            End If
            Dim DatumString As DateTime
            DatumString = rdr!Datum
            ' The "HH" text is converted implicitly to an index. Example: a bill at 14:35 adds its
            ' cash and non-cash sum to Stundensumme(14).
            Stundensumme(DatumString.ToString("HH")) += SummeBar + SummeUnbar
            Zeile += 1
        End While
        rdr.Close()
        cnn.Close()
        ' The operator parameter is removed because the Umsaetze queries embed the operator number
        ' in the SQL text and have no ? placeholder.
        cmd.Parameters.Clear()

        'Umsätze extractor
        Dim Umsatze As mdl_Hauptmodul.UmsaetzeAbschluss()
        Dim UmsaetzeTemp As mdl_Hauptmodul.UmsaetzeAbschluss()
        'auch das Rücknahmearray nun dimensionieren
        Dim StorniArtikelartikelnummer() As String
        Dim StorniArtikelPreis() As Double
        Dim StorniArtikelBez() As String


        Dim anzahl_umsaetze As Integer
        Dim anzahl_umsaetzeCommand As String
        If MitarbeiterVorwahl <> "" Then
            ' Article lines are filtered by the operator number, while bills are filtered by the
            ' operator name above.
            anzahl_umsaetzeCommand = "SELECT COUNT(*) FROM Umsaetze WHERE Bedienernummer =" & MitarbeiterNummerVorwahl.ToString & " AND TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        Else
            anzahl_umsaetzeCommand = "SELECT COUNT(*) FROM Umsaetze WHERE TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        End If
        Dim anzahl_umsetzeSch = New OleDbCommand(anzahl_umsaetzeCommand, cnn)

        anzahl_umsetzeSch.Connection.Open()
        anzahl_umsaetze = anzahl_umsetzeSch.ExecuteScalar
        anzahl_umsetzeSch.Connection.Close()
        anzahl_umsetzeSch.Dispose()

        ' The count sizes the arrays before the rows are read. Rows are stored from index 1, so
        ' the count query and the row query must see the same rows. Example: 5 lines give
        ' Umsatze(0 to 6) and storno arrays (0 to 5).
        ReDim Umsatze(anzahl_umsaetze + 1)
        ReDim UmsaetzeTemp(anzahl_umsaetze + 1)
        ReDim StorniArtikelBez(anzahl_umsaetze)
        ReDim StorniArtikelPreis(anzahl_umsaetze)
        ReDim StorniArtikelartikelnummer(anzahl_umsaetze)

        Dim GesamtStornosumme As Double
        ' The returns list is also filled from index 1. Slots that are never used stay Nothing and
        ' are skipped when printing.
        Dim AuzählerStorniArtikel As Integer
        AuzählerStorniArtikel = 1
        cmd.Connection = cnn
        If MitarbeiterVorwahl <> "" Then
            ' Numeric PLUs are left-padded with zeros to 100 characters so that they sort by
            ' value. Example: "5" gets 99 zeros and "12" gets 98, so "5" comes before "12".
            ' Non-numeric PLUs sort as plain text.
            cmd.CommandText = "SELECT * FROM Umsaetze WHERE Bedienernummer =" & MitarbeiterNummerVorwahl.ToString & " AND TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#  ORDER BY IIF(ISNUMERIC(PLU),STRING(100 - LEN(PLU),'0') + PLU,PLU)"
        Else
            cmd.CommandText = "SELECT * FROM Umsaetze WHERE TagabNr=" & NachdruckTagabNr.ToString & " AND Datum BETWEEN #" & StartGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & EndGrenze.ToString("yyyy-MM-dd HH:mm:ss") & "#  ORDER BY IIF(ISNUMERIC(PLU),STRING(100 - LEN(PLU),'0') + PLU,PLU)"
        End If


        'hier in der Struktur war früher nummer als Zahl gehabt, ich hab sie auf String geändert
        cnn.Open()
        rdr = cmd.ExecuteReader
        Zeile = 1
        While rdr.Read

            ' Each row is copied into the next UmsaetzeAbschluss slot, starting at index 1, so
            ' later loops run from 1 to anzahl_umsaetze.
            Umsatze(Zeile).Artikelnummer = rdr!PLU
            Umsatze(Zeile).Artikelbezeichnung = rdr!Bezeichnung
            Umsatze(Zeile).Menge = rdr!Menge
            Umsatze(Zeile).Verkaufspreis = rdr!Verkaufspreis
            Umsatze(Zeile).Einkaufspreis = rdr!Einkaufspreis
            Umsatze(Zeile).Normalpreis = rdr!Normalpreis
            Umsatze(Zeile).Steuer = rdr!Steuer
            Umsatze(Zeile).Artikelgruppe = rdr!Artikelgruppe
            Umsatze(Zeile).Bedienernummer = rdr!BedienerNummer
            Umsatze(Zeile).Rechnungsnummer = rdr!Rechnungsnummer


            ' A negative quantity is taken as a return. It is labelled with its bill number,
            ' described as quantity plus name, and valued as quantity times price. Example: -2 at
            ' 3.50 gives -7.00, which is added to GesamtStornosumme. This runs before the merge
            ' below, so every return keeps its own line.
            If Umsatze(Zeile).Menge < 0 Then
                StorniArtikelartikelnummer(AuzählerStorniArtikel) = "Rechnung " & Umsatze(Zeile).Rechnungsnummer.ToString
                StorniArtikelBez(AuzählerStorniArtikel) = Umsatze(Zeile).Menge.ToString & " " & Umsatze(Zeile).Artikelbezeichnung
                StorniArtikelPreis(AuzählerStorniArtikel) = Umsatze(Zeile).Menge * Umsatze(Zeile).verkaufspreis
                GesamtStornosumme = GesamtStornosumme + StorniArtikelPreis(AuzählerStorniArtikel)
                AuzählerStorniArtikel += 1
            End If


            Zeile += 1
        End While
        rdr.Close()

        Dim Member As Integer
        Dim iMember As Integer
        'neuer code, so soll nun eine Berichtigung der Scannoderneinbuchung voregenommen werden.
        For Member = 1 To anzahl_umsaetze
            For iMember = Member + 1 To anzahl_umsaetze
                'erst die Preise vergleichen, dann die Balken und die Artikelnummern, sowie die Bezeichnungen
                'und nur die Bezeichnungen die nicht gleich als vergleich genommen werden
                If Umsatze(Member).Artikelnummer = Umsatze(iMember).Artikelnummer And Umsatze(iMember).Artikelnummer <> "" And Umsatze(Member).Steuer = Umsatze(iMember).Steuer And Umsatze(Member).Verkaufspreis = Umsatze(iMember).Verkaufspreis And Umsatze(Member).Artikelbezeichnung = Umsatze(iMember).Artikelbezeichnung Then
                    'Der Vergleich wuder positiv: wir können nun die Artikel im physischen Sinne aufrechnen, d.h. die Position von Umsatze übernimmt die Menge und der Preis der Gleichen Artikel durch addition, der Member wird auf nicht gleich (also "") gesetzte
                    Umsatze(iMember).Artikelnummer = ""
                    Umsatze(iMember).Artikelbezeichnung = ""
                    Umsatze(Member).Menge += Umsatze(iMember).Menge
                    Umsatze(iMember).Menge = 0
                    Umsatze(iMember).Verkaufspreis = 0
                End If
            Next
        Next


        ' The connection is closed only after the merge, although the merge works purely on the
        ' in-memory array.
        cnn.Close()

        Dim X As Double
        Dim y As Double
        'Formatierung
        If AufBonDrucker = True Then
            x = 0
        Else
            x = 2
        End If
        If AufBonDrucker = True Then
            y = 3.6 * 2
        Else
            y = 19
        End If
        ' The X offset setting is added to both edges, so the whole layout shifts sideways without
        ' changing its width.
        x += My.Settings.BerichteXOffset
        y += My.Settings.BerichteXOffset

        ' A document still open from an earlier call is closed before the control is placed in the
        ' panel and sized 4 smaller than the panel.
        If VPEReport.IsOpen Then
            VPEReport.CloseDoc()
        End If
        Begrenzungspanel.Controls.Add(VPEReport)
        VPEReport.Width = Begrenzungspanel.Width - 4
        VPEReport.Height = Begrenzungspanel.Height - 4
        ' development properties
        VPEReport.ExternalWindow = False
        VPEReport.Left = 1
        VPEReport.Top = 1
        VPEReport.Rulers = False
        VPEReport.ToolBar = True

        VPEReport.tbClose = False
        VPEReport.tbGrid = False
        VPEReport.tbOpen = False
        ' The toolbar offers print setup, zoom and save. The print button itself is hidden.
        VPEReport.tbPrintSetup = True
        VPEReport.tbPrint = False
        VPEReport.tbScale = True
        VPEReport.tbSave = True
        VPEReport.tbHelp = False
        VPEReport.tbNavigate = False
        VPEReport.tbAbout = False
        VPEReport.StatusBar = True
        VPEReport.PageScroller = True
        VPEReport.GridVisible = False
        VPEReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        VPEReport.Text = "Tagesabschluss_" & TagabNummer.ToString & "_ObsaLio"

        ' If the document is still open after CloseDoc, the call is logged, the user is told, and
        ' the report is abandoned before anything is written.
        If VPEReport.IsOpen Then
            ErrorLog(" VPE Dokument noch offen Tagab (Doppelklick)")
            MsgBox("Debug-Info: zu schnell hintereinander, vpe dokument noch offen")
            Exit Sub

        End If
        VPEReport.OpenDoc()

        ' The default save name carries the closing number passed in, so each saved PDF is named
        ' per closing.
        VPEReport.SaveFileName = "Tagesabschluss_" & TagabNummer.ToString & "_ObsaLio" & ".pdf"
        VPEReport.DevCopies = 1
        '
        'In case of printing, the page size should be reset to the content
        '
        If AufBonDrucker = True Then
            ' RenderHoehe is the module-level vertical cursor. It starts at 0 on the receipt and
            ' at 1.5 on A4.
            RenderHoehe = 0
            '
            'Change the page size and the printing setting
            '

            VPEReport.PageFormat = PageFormat.UserDefined
            ' The page is as wide as the 7.2 content plus the left margin on both sides. The
            ' height of 297 is only provisional, because the receipt height is cut to the content
            ' at the end.
            VPEReport.PageWidth = (3.6 * 2) + (x * 2)
            VPEReport.PageHeight = 297
            VPEReport.DevPaperWidth = 7.6
            VPEReport.DevPaperHeight = 297
            VPEReport.StatusText = "80 mm Bon"
            VPEReport.PrintOptions = 20
            VPEReport.PerformAutoScale()
        Else
            RenderHoehe = 1.5
            VPEReport.PageFormat = PageFormat.A4
            VPEReport.StatusText = "A4"
            VPEReport.PrintOptions = 20
            VPEReport.PerformAutoScale()

        End If
        ' The target printer is set after the page format and applies to the printing started from
        ' the preview.
        VPEReport.Device = Zieldrucker
        VPEReport.SetPrintOffset(0, 0)
        VPEReport.PenSize = 0

        Dim EasyLogoPath As String = System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "EasyLogo.jpg")
        ' The logo and the name beside it appear only on A4 and only when the image file exists.
        ' Both are placed at fixed positions near the right edge.
        If System.IO.File.Exists(EasyLogoPath) And AufBonDrucker = False Then
            VPEReport.Picture(17, RenderHoehe, 19, VpeControl.VFREE, EasyLogoPath)
            VPEReport.SetFont("Arial", 10)
            VPEReport.TextBold = False
            VPEReport.TextItalic = False

            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, 3, 19, VpeControl.VFREE, "ObsaLio")
        End If

        'Header
        If WarenkorbSchnitt = 0 Then
            VPEReport.SetFont("Arial", 16)
            VPEReport.TextBold = True
            VPEReport.TextItalic = False
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Dieser Tag/Zeitraum enthält keine Buchungen")
            ' nHeight is the height of the box just written. Adding it after each WriteBox is what
            ' moves the cursor from line to line throughout the report.
            RenderHoehe = RenderHoehe + VPEReport.nHeight + 1
        End If

        VPEReport.SetFont("Arial", 16)
        VPEReport.TextBold = True
        VPEReport.TextItalic = False
        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, Titel)
        RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2
        ' The operator line is drawn slightly higher to sit close to the title, and then leaves
        ' extra space below it.
        If MitarbeiterVorwahl <> "" Then
            RenderHoehe = RenderHoehe - 0.1
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "für " & MitarbeiterVorwahl)
            RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.4
        End If

        VPEReport.SetFont("Arial", 10)
        VPEReport.TextBold = False
        VPEReport.TextItalic = False
        ' The preview notice depends on this exact title text, compared case-insensitively.
        If Titel = "Tagesabschluss Vorschau" Then
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "(Dies ist noch kein gültiger Tagesabschluss!)")
            RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.4
        End If
        ' The report options are read directly from the checkboxes of the closing form, so the
        ' form's current settings decide which sections appear.
        If frm_tagesabschluss.CheckBox_Details.Checked = True And NachdruckTagabNr <> 0 Then
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "!! Nachdruck mit geänderten Druckdetails !!")
            RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.4
        End If

        'zusatztitel
        If frm_tagesabschluss.CheckBox_Zusatztitel.Checked = True And frm_tagesabschluss.TextBox_Zusatztitel.Text <> "" Then
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, frm_tagesabschluss.TextBox_Zusatztitel.Text)
            RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.4
        End If

        Dim Versionsnummerlueckenfueller As Double = 0
        ' With a closing number of 0 the Z-number block is left out. A preview adds
        ' "(voraussichtlich)" to the number.
        If TagabNummer <> 0 Then
            'Z-Nummer:
            VPEReport.TextBold = True
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Z-Nummer:")
            If Titel = "Tagesabschluss Vorschau" Then
                VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, TagabNummer.ToString & " (voraussichtlich)")
            Else

                VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, TagabNummer.ToString)
                ' eFSTA TAB kassenunabhängig ausgeben
                If My.Settings.EFSTA_active = True And NachdruckTagabNr = 0 Then
                    Dim trans As String = GetEFSTA_STATE_V2()
                    Dim esrstatus As String = ""
                    ' The timestamp is wrapped in single quotes because it is used as an XML
                    ' attribute value.
                    Dim TimeNow As String = "'" & Format(Now, "yyyy-MM-ddTHH:mm:ss") & "'"

                    esrstatus = "<Tra><ESR D=" & TimeNow & " TT='" & My.Settings.EFSTA_Kassennummer & "' NFS='Tagesabschluss Nr." & TagabNummer.ToString & "' TN='T" & TagabNummer.ToString & "' ></ESR></Tra>"

                    Dim esrresult As String = SendEFSTA_V2(esrstatus)

                    RenderHoehe = RenderHoehe + 1
                    Dim sTempFileName As String = Path.Combine(ObsaLio_Datenverzeichnis, "Temp", TagabNummer.ToString & ".png")
                    ErstelleQRCode(EFSTA_TRAC_Code, sTempFileName)
                    ' On the receipt the QR code starts at the left margin with the configured
                    ' width. On A4 it sits at the right edge, capped at 3 wide. Example:
                    ' QRCodeSize 5 gives 16 to 19 and a filler of 4.
                    If AufBonDrucker Then
                        VPEReport.Picture(x, RenderHoehe, x + My.Settings.QRCodeSize, VpeControl.VFREE, sTempFileName)
                    Else
                        RenderHoehe = RenderHoehe + 0.5
                        Dim QrHeight As Double = My.Settings.QRCodeSize
                        If QrHeight > 3 Then QrHeight = 3
                        VPEReport.Picture(19 - QrHeight, RenderHoehe, 19, VpeControl.VFREE, sTempFileName)
                        Versionsnummerlueckenfueller = QrHeight + 1
                    End If
                    ' The module-level response fields are emptied once the code is drawn, so a
                    ' later report cannot print an old code.
                    EFSTA_TRAC_ResultRC = ""
                    EFSTA_TRAC_Link = ""
                    EFSTA_TRAC_Code = ""
                    EFSTA_TRAC_Label = ""
                    EFSTA_TRAC_Warning = ""
                    EFSTA_TRAC_UserMessage = ""
                End If

            End If
            ' The filler is taken off the advance so that the lines that follow start next to the
            ' A4 QR code instead of below it. Without a QR code the filler stays 0.
            RenderHoehe = RenderHoehe + VPEReport.nHeight - Versionsnummerlueckenfueller
            RenderHoehe = RenderHoehe + 0.4
            VPEReport.TextBold = False
        End If

        ' The dates shown are the requested window without the one-second widening, at minute
        ' precision.
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Buchung von:")
        VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, StartTAZeit.ToString("dd.MM.yyyy  HH:mm"))
        RenderHoehe = RenderHoehe + VPEReport.nHeight
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Buchung bis:")
        VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, EndTaZeit.ToString("dd.MM.yyyy  HH:mm"))
        RenderHoehe = RenderHoehe + VPEReport.nHeight
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Gedruckt am:")
        VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, Now.ToString("dd.MM.yyyy  HH:mm"))
        RenderHoehe = RenderHoehe + VPEReport.nHeight
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Währung:")
        VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, My.Settings.Waehrungskuerzel)
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        Dim welcheVersionsnummerwirdgedruckt As String = ""
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Versionsnummer:")
        VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, My.Settings.ProduktVersion)
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        RenderHoehe = RenderHoehe + 0.4
        ' The first entry of the shared invoice text list is printed as a header text.
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, mdl_Hauptmodul.RTFTexteFuerRechnungen(0))

        RenderHoehe = RenderHoehe + VPEReport.nHeight
        RenderHoehe = RenderHoehe + 0.2
        RenderHoehe = RenderHoehe + 0.1
        ' The pattern of 0.1 of space, a rule from x to y, and 0.1 of space recurs as the section
        ' divider throughout the report.
        VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
        RenderHoehe = RenderHoehe + 0.1

        ' Unlike the send step, this status block prints on every report while the setting is
        ' active, reprints included. Its values come from the module-level EFSTA_STATE_ fields,
        ' and a Nothing register value prints as empty.
        If My.Settings.EFSTA_active = True Then
            RenderHoehe = RenderHoehe + 0.2
            VPEReport.TextBold = True
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "EFSTA aktiv (" & Now.ToString & "):")
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            VPEReport.TextBold = False
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Kassen-ID:")
            VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, My.Settings.EFSTA_Kassennummer)
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Kassen-IP: ")
            VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, Serveradresse)
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "EFR-Server-IP:")
            VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, System.String.Concat(My.Settings.EFSTA_IP, ":", My.Settings.EFSTA_Port))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "EFR Version: ")
            VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, EFSTA_STATE_version)
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "EFR Register: ")
            VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, If(EFSTA_STATE_RNcloud, ""))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Smartcard: ")
            VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, EFSTA_STATE_SC)
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            RenderHoehe = RenderHoehe + 0.2
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
        End If
        ' Articles are listed only when the details checkbox is set. The list keeps the PLU order
        ' of the query and leaves out lines whose quantity was merged to 0.
        If frm_tagesabschluss.CheckBox_Artikeldetails.Checked = True Then
            'Artikel werden im Bon als Alle untereinander ausgegeben, auf der Bonhöhe anders als auf der Rechnung
            'die umsätze wurden schon gesammelt und nach Artikelnummer geordnet
            'Artikel einzeln listen in Gesamtbrutto
            'jetzt listen wir noch jeden artikel einzeln auf
            If AufBonDrucker Then

                VPEReport.TextBold = True
                VPEReport.TextAlignment = TextAlignment.Left
                VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, "Stk.")
                VPEReport.WriteBox(x + 1.1, RenderHoehe, y, VpeControl.VFREE, "Artikelbezeichnung")
                VPEReport.TextAlignment = TextAlignment.Right
                VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, "Gesamtpreis")
                RenderHoehe = RenderHoehe + VPEReport.nHeight
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
                RenderHoehe = RenderHoehe + 0.1

                VPEReport.TextBold = False
                For am As Integer = 1 To anzahl_umsaetze
                    If Umsatze(am).Menge <> 0 Then
                        VPEReport.TextAlignment = TextAlignment.Right
                        ' A quantity text longer than 4 characters gets its own line, and the
                        ' price and name go on the next line. Example: "-12.5" is 5 characters and
                        ' wraps, "12.5" does not.
                        If AufBonDrucker And Umsatze(am).Menge.ToString.Length > 4 Then
                            'die menge hier umbrechen und die Gesamtpreise sowie die artikelbezeichnungen entsprechend vorschieben
                            VPEReport.TextAlignment = TextAlignment.Left
                            VPEReport.WriteBox(x, RenderHoehe, 6, VpeControl.VFREE, Umsatze(am).Menge.ToString)
                            VPEReport.TextAlignment = TextAlignment.Right
                            RenderHoehe = RenderHoehe + VPEReport.nHeight
                        Else
                            VPEReport.TextAlignment = TextAlignment.Right
                            VPEReport.WriteBox(x, RenderHoehe, x + (0.8 * 1), VpeControl.VFREE, Umsatze(am).Menge.ToString)
                        End If
                        ' The line total is the unit price times the merged quantity,
                        ' right-aligned at the receipt edge y.
                        VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(Umsatze(am).Verkaufspreis * Umsatze(am).Menge, 2))
                        VPEReport.TextAlignment = TextAlignment.Left
                        VPEReport.WriteBox(x + 1.1, RenderHoehe, 6, VpeControl.VFREE, Left(Umsatze(am).Artikelbezeichnung, My.Settings.MaxZeichenAmBericht))
                        RenderHoehe = RenderHoehe + VPEReport.nHeight
                    End If
                    If AufBonDrucker = False And RenderHoehe > 26 Then
                        RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
                    End If
                    ' On the receipt strip a new page is started once the cursor passes 280, below
                    ' the 297 provisional height.
                    If RenderHoehe > 280 Then
                        RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
                    End If
                Next

            Else
                'für A4
                VPEReport.TextBold = True
                VPEReport.TextAlignment = TextAlignment.Left
                VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Artikelnummer")
                VPEReport.WriteBox(x + 3, RenderHoehe, 19, VpeControl.VFREE, "Artikelbezeichnung")
                VPEReport.TextAlignment = TextAlignment.Right
                VPEReport.WriteBox(x, RenderHoehe, 13, VpeControl.VFREE, "Menge")
                VPEReport.WriteBox(x, RenderHoehe, 15, VpeControl.VFREE, "Einzel")
                VPEReport.WriteBox(x, RenderHoehe, 17, VpeControl.VFREE, "Gesamt")
                VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "MWST")
                RenderHoehe = RenderHoehe + VPEReport.nHeight
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
                RenderHoehe = RenderHoehe + 0.1

                VPEReport.TextBold = False
                For am As Integer = 1 To anzahl_umsaetze
                    If Umsatze(am).Menge <> 0 Then
                        VPEReport.TextAlignment = TextAlignment.Right
                        ' On A4 the quantity, unit price, line total and tax rate are
                        ' right-aligned at 13, 15, 17 and 19. The name is cut both to
                        ' MaxZeichenAmBericht characters and to a box ending at 12.6.
                        VPEReport.WriteBox(x, RenderHoehe, 13, VpeControl.VFREE, FormatNumber(Umsatze(am).Menge, 2))
                        VPEReport.WriteBox(x, RenderHoehe, 15, VpeControl.VFREE, FormatNumber(Umsatze(am).Verkaufspreis, 2))
                        VPEReport.WriteBox(x, RenderHoehe, 17, VpeControl.VFREE, FormatNumber(Umsatze(am).Verkaufspreis * Umsatze(am).Menge, 2))
                        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Umsatze(am).Steuer, 2) & "%")
                        VPEReport.TextAlignment = TextAlignment.Left
                        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, Umsatze(am).Artikelnummer)
                        VPEReport.WriteBox(x + 3, RenderHoehe, 12.6, VpeControl.VFREE, Left(Umsatze(am).Artikelbezeichnung, My.Settings.MaxZeichenAmBericht))
                        RenderHoehe = RenderHoehe + VPEReport.nHeight
                    End If
                    ' On A4 a page break is checked after every article line, so a long list can
                    ' span several pages.
                    If AufBonDrucker = False And RenderHoehe > 26 Then
                        RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
                    End If
                Next

            End If
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
        End If
        'Gesamtumsumme und Gesamtzahl Anzahl Kunden
        RenderHoehe = RenderHoehe + 0.4

        ' A lower threshold of 24 is used here so that the totals block starts on a fresh page
        ' rather than near the bottom.
        If AufBonDrucker = False And RenderHoehe > 24 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If


        ' The gross total is framed by thicker rules. The pen is reset to 0 after each rule, so
        ' later lines stay thin.
        VPEReport.PenSize = 0.08
        RenderHoehe = RenderHoehe + 0.1
        VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
        RenderHoehe = RenderHoehe + 0.1
        VPEReport.PenSize = 0

        'linien

        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.TextBold = True
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Gesamtumsatz brutto:")

        VPEReport.TextAlignment = TextAlignment.Right
        ' The gross total is also stored in a module-level field for use outside this routine.
        GlobalGesamtBerichtsSumme = GesamtBar + GesamtUnbar
        VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtBar + GesamtUnbar, 2))
        VPEReport.TextBold = False
        RenderHoehe = RenderHoehe + VPEReport.nHeight
        VPEReport.PenSize = 0.08
        RenderHoehe = RenderHoehe + 0.1
        VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
        RenderHoehe = RenderHoehe + 0.1
        VPEReport.PenSize = 0
        RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2

        ' Net is worked back from gross per tax band as gross / (100 + rate) * 100. Example: 119
        ' at a rate of 19 gives 100. SummeA to SummeD must match Steuersatz(1) to Steuersatz(4) in
        ' that order.
        Dim GesamtNetto As Double = 0
        GesamtNetto += GesamtSummeA / (100 + Steuersatz(1)) * 100
        GesamtNetto += GesamtSummeB / (100 + Steuersatz(2)) * 100
        GesamtNetto += GesamtSummeC / (100 + Steuersatz(3)) * 100
        GesamtNetto += GesamtSummeD / (100 + Steuersatz(4)) * 100

        If AufBonDrucker = False And RenderHoehe > 26 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If
        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Gesamtumsatz netto:")
        VPEReport.TextAlignment = TextAlignment.Right
        VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtNetto, 2))
        RenderHoehe = RenderHoehe + VPEReport.nHeight
        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If
        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Gesamtumsatz brutto bar:")
        VPEReport.TextAlignment = TextAlignment.Right
        VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtBar, 2))
        RenderHoehe = RenderHoehe + VPEReport.nHeight
        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If
        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Gesamtumsatz brutto unbar:")
        VPEReport.TextAlignment = TextAlignment.Right
        VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtUnbar, 2))
        RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2

        If AufBonDrucker = False And RenderHoehe > 26 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If

        ' Each tax band is printed only when its gross is non-zero. Its tax is gross / (100 +
        ' rate) * rate, for example 119 at 19 gives 19. Page breaks are checked between the three
        ' lines of each band.
        If GesamtSummeA <> 0 Then
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(1), 2) & " brutto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeA, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(1), 2) & " netto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeA / (100 + Steuersatz(1)) * 100, 2))

            RenderHoehe = RenderHoehe + VPEReport.nHeight
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(1), 2) & " Steuer:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeA / (100 + Steuersatz(1)) * Steuersatz(1), 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2
        End If

        If AufBonDrucker = False And RenderHoehe > 26 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If
        If GesamtSummeB <> 0 Then
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(2), 2) & " brutto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeB, 2))

            RenderHoehe = RenderHoehe + VPEReport.nHeight
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(2), 2) & " netto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeB / (100 + Steuersatz(2)) * 100, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(2), 2) & " Steuer:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeB / (100 + Steuersatz(2)) * Steuersatz(2), 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2
        End If


        If AufBonDrucker = False And RenderHoehe > 26 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If
        If GesamtSummeC <> 0 Then
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(3), 2) & " brutto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeC, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(3), 2) & " netto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeC / (100 + Steuersatz(3)) * 100, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(3), 2) & " Steuer:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeC / (100 + Steuersatz(3)) * Steuersatz(3), 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2
        End If
        If AufBonDrucker = False And RenderHoehe > 26 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If
        If GesamtSummeD <> 0 Then
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(4), 2) & " brutto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeD, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(4), 2) & " netto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeD / (100 + Steuersatz(4)) * 100, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(4), 2) & " Steuer:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(GesamtSummeD / (100 + Steuersatz(4)) * Steuersatz(4), 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight + 0.2
        End If

        If AufBonDrucker = False And RenderHoehe > 26 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If

        VPEReport.TextAlignment = TextAlignment.Left
        ' This is the count from the first COUNT query for the same filter.
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Anzahl Rechnungen:")
        VPEReport.TextAlignment = TextAlignment.Right
        VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, anzahl_rechnungen.ToString)
        VPEReport.TextAlignment = TextAlignment.Left

        RenderHoehe = RenderHoehe + VPEReport.nHeight
        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If
        ' The basket average line is optional and shows the sum of the two averages computed
        ' before the layout started.
        If frm_tagesabschluss.CheckBox_Warenkorb.Checked = True Then
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Warenkorb Schnitt:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(WarenkorbSchnitt, 2))
            VPEReport.TextAlignment = TextAlignment.Left

            RenderHoehe = RenderHoehe + VPEReport.nHeight
        End If


        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If

        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
        End If
        ' The payment-type table lists each named slot with its gross sum.
        RenderHoehe = RenderHoehe + 0.4
        VPEReport.TextBold = True
        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Zahlarten:")
        VPEReport.TextAlignment = TextAlignment.Right
        VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, "brutto")
        VPEReport.TextBold = False
        RenderHoehe = RenderHoehe + VPEReport.nHeight
        RenderHoehe = RenderHoehe + 0.1
        VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
        RenderHoehe = RenderHoehe + 0.1

        ' All payment slots 1 to 200 are printed in reading order, followed by slot 201
        ' "Teilbetrag bar".
        For i = 1 To 201
            If Zahlarten(i) <> "" Then

                VPEReport.TextAlignment = TextAlignment.Left
                VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, Zahlarten(i))
                VPEReport.TextAlignment = TextAlignment.Right
                VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(ArraySumme(i), 2))
                VPEReport.TextAlignment = TextAlignment.Left
                ' The bill count per payment type only fits when the right edge lies beyond 10.
                ' Example: A4 gives y = 19 and prints it, while the receipt gives y = 7.2 and
                ' leaves it out, unless the offset setting is above 2.8.
                If y > 10 Then
                    VPEReport.WriteBox(x + 10, RenderHoehe, y, VpeControl.VFREE, ArrayAnzahl(i).ToString & " Rechnungen")
                End If
                RenderHoehe = RenderHoehe + VPEReport.nHeight
                If AufBonDrucker = False And RenderHoehe > 26 Then
                    RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
                End If

            End If
        Next


        ' When the hourly option is set, all 24 hours are printed, including hours with 0.00.
        If frm_tagesabschluss.CheckBox_Stundenauswertung.Checked = True Then
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            RenderHoehe = RenderHoehe + 0.4
            VPEReport.TextBold = True
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Stundenauswertung:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, "brutto")
            VPEReport.TextBold = False
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
            For i = 0 To 23
                VPEReport.TextAlignment = TextAlignment.Left
                ' Example label: i = 9 gives "09:00 - 09:59".
                VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, Format(i, "00") & ":00 - " & Format(i, "00") & ":59")
                VPEReport.TextAlignment = TextAlignment.Right
                VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(Stundensumme(i), 2))
                VPEReport.TextAlignment = TextAlignment.Left
                RenderHoehe = RenderHoehe + VPEReport.nHeight
                If AufBonDrucker = False And RenderHoehe > 26 Then
                    RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
                End If
            Next
        End If

        '----------

        If frm_tagesabschluss.CheckBox_storni.Checked = True And GesamtStornosumme <> 0 Then
            'auf seite 2 wandern
            If AufBonDrucker = False And RenderHoehe > 25 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            RenderHoehe = RenderHoehe + 0.4
            VPEReport.TextBold = True
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Rücknahmen:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, "brutto")
            VPEReport.TextBold = False
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1

            For i = 1 To anzahl_umsaetze
                If StorniArtikelartikelnummer(i) <> "" Then
                    VPEReport.TextAlignment = TextAlignment.Left
                    VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, StorniArtikelartikelnummer(i))
                    VPEReport.TextAlignment = TextAlignment.Right
                    VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, FormatNumber(StorniArtikelPreis(i), 2))

                    VPEReport.TextAlignment = TextAlignment.Left
                    ' On the receipt the description goes on its own line, indented by 1. On A4 it
                    ' shares the line, between 9 and 17.
                    If AufBonDrucker = True Then
                        RenderHoehe = RenderHoehe + VPEReport.nHeight
                        VPEReport.WriteBox(x + 1, RenderHoehe, 19, VpeControl.VFREE, StorniArtikelBez(i))
                    Else
                        VPEReport.WriteBox(x + 9, RenderHoehe, 17, VpeControl.VFREE, StorniArtikelBez(i))
                    End If

                    RenderHoehe = RenderHoehe + VPEReport.nHeight
                    If AufBonDrucker = False And RenderHoehe > 26 Then
                        RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
                    End If

                End If
            Next

        End If
        '-----------------

        If frm_tagesabschluss.CheckBox_Freifeld.Checked = True Then
            If AufBonDrucker = False And RenderHoehe > 23 Then
                RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, x, RenderHoehe)
            End If
            RenderHoehe = RenderHoehe + 0.4
            VPEReport.TextBold = True
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(x, RenderHoehe, 19, VpeControl.VFREE, "Eigene Bemerkungen:")
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
            RenderHoehe = RenderHoehe + 5
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(x, RenderHoehe, y, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
        End If

        ' The footer is centred between the left margin and the right edge in a smaller font.
        RenderHoehe = RenderHoehe + 0.2
        VPEReport.TextBold = False
        VPEReport.SetFont("Arial", 8)
        VPEReport.TextAlignment = TextAlignment.Center
        VPEReport.WriteBox(x, RenderHoehe, y, VpeControl.VFREE, "ObsaLio ©" & Now.Year.ToString & " torlevia.at Software")

        ' On the receipt only: the page height is set to the last written position plus 1, which
        ' trims the receipt strip to its content.
        If AufBonDrucker = True Then VPEReport.PageHeight = RenderHoehe + 1
        ' The finished document is shown in the embedded control. Printing and saving are then
        ' done from its toolbar.
        VPEReport.Preview()

    End Sub
End Module
