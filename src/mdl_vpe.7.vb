Option Compare Text

Imports System.Data.OleDb
Imports Bytescout.BarCode
Imports IDEALSoftware.VpeEnhanced

Partial Module mdl_vpe

    Public Sub MonatsabschlussDruck(VPEReport As VpeControl, Begrenzungspanel As Panel, VonTagabNummer As Long, BisTagabNummer As Long, Modus As Integer, MonatAbNummer As Long, AufBonDrucker As Boolean, Zieldrucker As String, Datenbank As String)
        ' The database path is built by plain concatenation, so ObsaLio_Datenverzeichnis has to
        ' end with a path separator.
        Dim dummycon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & Datenbank & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        ' One command object is reused for each SELECT below; only its CommandText changes between
        ' the stored-closing lookup, the invoice scan and the sales-line scan.
        Dim dummycmd As New OleDbCommand
        Dim dummycmd2 As OleDbCommand
        Dim Reader As OleDbDataReader
        ' Module-level page counter, reset so that every report starts its numbering again at 1.
        Seitennummer = 1
        ' Defaults for the header; a copy (Modus 2) overwrites both with the values stored with
        ' the original closing, while modes 0 and 1 print the current time instead.
        Dim AbschlussZeit As DateTime = Now
        Dim AbschlussBediener = "#"
        frm_Monatsabschluss.Cursor = Cursors.WaitCursor
        frm_Monatsabschluss.ProgressBar1.Maximum = 100
        frm_Monatsabschluss.ProgressBar1.Value = 0
        frm_Monatsabschluss.ProgressBar1.Visible = True
        ' DoEvents lets the form paint the wait cursor and the visible progress bar before it is
        ' disabled and the long queries start.
        Application.DoEvents()
        frm_Monatsabschluss.Enabled = False
        '_____________________Daten vorbereiten__________________________
        'Vorgängerdaten laden, da nur AB und PZ erzeugt werden können
        If Modus = 2 Then
            ' For a copy, the caller's day range is replaced by the range stored for
            ' MonatAbNummer. If several rows match, the last one read wins; if none match, the
            ' passed range, the current time and "#" remain in place.
            dummycmd.Connection = dummycon
            dummycmd.CommandText = "SELECT * FROM Monatsabschluesse WHERE MonatAbNr= " & MonatAbNummer.ToString
            dummycon.Open()
            Reader = dummycmd.ExecuteReader
            While Reader.Read
                VonTagabNummer = Reader("ErsteTagAbNr")
                BisTagabNummer = Reader("LetzteTagAbNr")
                AbschlussZeit = Reader("DatumDurchfuehrung")
                AbschlussBediener = Reader("BedienerName")
            End While
            Reader.Close()
            dummycon.Close()
        End If
        'gedruckte Rechnungen berechnen
        '-----------------------------------------------------------------------------------------------
        'gefaktes nach Rechnungen berechnen (MUSS VOR VPE AB STEHEN WEGEN VERGLEICHSOPERATOR)
        '-----------------------------------------------------------------------------------------------
        Dim SQLString As String
        ' The invoice count is printed later as the number of invoices and has to be taken before
        ' the report is drawn; both bounds are inclusive, so range 101 to 130 counts invoices of
        ' 30 daily closings.
        SQLString = "SELECT COUNT(*) FROM Rechnungen WHERE TagAbNr >= " & VonTagabNummer.ToString & " AND TagAbNr <= " & BisTagabNummer.ToString
        Dim TempZahl As Integer
        Dim cmdCOUNT As OleDbCommand
        cmdCOUNT = New OleDbCommand(SQLString, dummycon)
        cmdCOUNT.Connection.Open()
        TempZahl = cmdCOUNT.ExecuteScalar()
        cmdCOUNT.Connection.Close()
        cmdCOUNT.Dispose()
        'Einträge ermitteln
        dummycmd.Connection = dummycon
        ' No ORDER BY here, so "first" and "last" booking below mean the first and last row the
        ' provider returns, not necessarily the earliest and latest time.
        dummycmd.CommandText = "SELECT * FROM Rechnungen WHERE TagabNr >= " & VonTagabNummer.ToString & " AND TagAbNr <= " & BisTagabNummer.ToString
        Dim SummeEinkaufspreis As Double
        Dim SummeNormalpreis As Double
        Dim SteuerSummeA As Double
        Dim SteuerSummeB As Double
        Dim SteuerSummeC As Double
        Dim SteuerSummeD As Double
        Dim Heute As Double
        Dim HeuteBar As Double
        Dim HeuteUnbar As Double

        dummycon.Open()
        Dim TischSummen(MaxTischAnzahlEver) As Double
        ' Payment types are gathered in parallel arrays indexed 1 to 200; slot 0 is never used. A
        ' slot counts as free while its name is still Nothing, because Nothing compares equal to
        ' "" in VB.
        Dim ZahlartSummen(200) As Double
        Dim ZahlartNamen(200) As String
        Dim ZahlartAnzahl(200) As Integer
        Dim ZahlartName As String = ""
        Dim NeueZahlartteil As Double = 0
        Dim gibtsschonzahlart As Boolean = False
        Dim ZahlartSchonVorhanden As Boolean
        Dim SummeBar As Double
        Dim SummeUnbar As Double
        Dim Tisch As Integer


        ' Despite its name this array holds turnover per hour of day: indexes 0 to 23 are filled
        ' from the booking time, index 24 is never reached.
        Dim ArtikelgruppenSummen(24) As Double
        Reader = dummycmd.ExecuteReader
        ' Zaehler starts at 1, so after the loop a value above 1 means at least one invoice was
        ' read.
        Dim Zaehler As Integer = 1
        Dim Firsttest As Boolean = False
        Dim ErsteBuchung As DateTime
        Dim LetzteBuchung As DateTime
        Dim ZeitLetzteBuchung As DateTime


        ' Each invoice adds its cash part to Heute, its non-cash part to HeuteUnbar, and its four
        ' tax bucket amounts to SteuerSummeA to D, which are later paired with Steuersatz(1) to
        ' Steuersatz(4).
        While Reader.Read
            gibtsschonzahlart = False
            SummeBar = Reader("SummeBar")
            SummeUnbar = Reader("SummeUnbar")
            Tisch = Reader("Tisch")
            Heute = Heute + SummeBar
            HeuteUnbar = HeuteUnbar + SummeUnbar
            SummeEinkaufspreis = SummeEinkaufspreis + Reader("Einkaufspreis")
            SummeNormalpreis = SummeNormalpreis + Reader("Normalpreis")
            SteuerSummeA = SteuerSummeA + Reader("SummeA")
            SteuerSummeB = SteuerSummeB + Reader("SummeB")
            SteuerSummeC = SteuerSummeC + Reader("SummeC")
            SteuerSummeD = SteuerSummeD + Reader("SummeD")
            ZahlartName = Reader("Zahlart")
            'Test ob Zahlart schon mal aufgetaucht sind, wenn ja aufsummieren
            For i = 1 To 200
                ' Existing slot found: the whole invoice amount (bar plus unbar) and one invoice
                ' are added to it. Because of Option Compare Text, "Karte" and "KARTE" share a
                ' slot.
                If ZahlartNamen(i) = ZahlartName Then
                    ZahlartSummen(i) = ZahlartSummen(i) + (SummeBar + SummeUnbar)
                    ZahlartAnzahl(i) = ZahlartAnzahl(i) + 1
                    gibtsschonzahlart = True
                    Exit For
                End If
            Next
            ' New payment type: it takes the first free slot. With all 200 slots taken, the
            ' invoice is left out of the payment-type table but still counted in every other
            ' total.
            If gibtsschonzahlart = False Then
                For i = 1 To 200
                    If ZahlartNamen(i) = "" Then
                        ZahlartSummen(i) = ZahlartSummen(i) + (SummeBar + SummeUnbar)
                        ZahlartAnzahl(i) = ZahlartAnzahl(i) + 1
                        ZahlartNamen(i) = ZahlartName
                        Exit For
                    End If
                Next
            End If
            'Artikelgruppen summieren
            ZeitLetzteBuchung = Reader("Datum")
            ' The hour string is converted implicitly to an array index; a booking at 14:35 gives
            ' "14" and adds its full amount to slot 14.
            ArtikelgruppenSummen(ZeitLetzteBuchung.ToString("HH")) = ArtikelgruppenSummen(ZeitLetzteBuchung.ToString("HH")) + (SummeBar + SummeUnbar)
            ' Only the first row sets ErsteBuchung; ZeitLetzteBuchung is overwritten on every row,
            ' so after the loop it holds the last row returned.
            If Firsttest = False Then
                ErsteBuchung = ZeitLetzteBuchung
                Firsttest = True
            End If
            Zaehler = Zaehler + 1
        End While
        ' With no invoices both booking times keep the default DateTime value and are printed as
        ' such in the header.
        If Zaehler > 1 Then
            LetzteBuchung = ZeitLetzteBuchung
        End If
        Reader.Close()
        dummycon.Close()
        ' The gross, cash and non-cash totals are handed to module-level globals here, before any
        ' drawing, so they are set even when the report is later aborted because the VPE document
        ' is still open.
        Global_MonatAbSumme = Heute + HeuteUnbar
        Global_MonatAbBarSumme = Heute
        Global_MonatAbUnBarSumme = HeuteUnbar
        '-----------------------------------------------------------------------------------------------
        'VPE ROUTINEN AB BIS HIER MÖGLICHST OHNE ÄNDERUNGEN ÜBERNEHMEN (Verlinkungen sind auf sie angepasst)
        '-----------------------------------------------------------------------------------------------
        'gefaktes nach Artikeln berechnen
        SQLString = "SELECT COUNT(*) FROM Umsaetze WHERE TagabNr >= " & VonTagabNummer.ToString & " AND TagAbNr <= " & BisTagabNummer.ToString
        Dim cmdCOUNT2 As OleDbCommand
        Dim UmsatzZahl As Integer
        cmdCOUNT2 = New OleDbCommand(SQLString, dummycon)
        cmdCOUNT2.Connection.Open()
        UmsatzZahl = cmdCOUNT2.ExecuteScalar()
        cmdCOUNT2.Connection.Close()
        cmdCOUNT2.Dispose()


        ' Both article arrays are sized from the count query and filled from index 1, so a sales
        ' line inserted between the COUNT and the SELECT would not fit; index 0 is never filled.
        Dim Listenspiegel(UmsatzZahl + 1) As UmsaetzeAbschluss
        Dim ListeBereinigt(UmsatzZahl + 1) As UmsaetzeAbschluss
        ' Lines with negative quantity are collected here as cancellations: label, text and value
        ' (quantity times price, so negative) plus their running total in GesamtStornos.
        Dim Storni(UmsatzZahl) As String
        Dim StorniPreis(UmsatzZahl) As Double
        Dim StorniArtikel(UmsatzZahl) As String
        Dim StorniCounter As Integer = 1
        Dim GesamtStornos As Double

        'Einträge ermitteln
        dummycmd.Connection = dummycon
        ' Numeric PLUs are left-padded with zeros to a length of 100 so that the text sort gives
        ' numeric order: "7" sorts before "12". Non-numeric PLUs are sorted as they stand.
        dummycmd.CommandText = "SELECT * FROM Umsaetze WHERE TagabNr >= " & VonTagabNummer.ToString & " AND TagAbNr <= " & BisTagabNummer.ToString & " ORDER BY IIF(ISNUMERIC(PLU),STRING(100 - LEN(PLU),'0') + PLU,PLU)"

        dummycon.Open()
        Reader = dummycmd.ExecuteReader
        Zaehler = 1
        ' The progress bar tracks the sales-line read and is reused for the merge below, whose
        ' maximum is UmsatzZahl + 2.
        frm_Monatsabschluss.ProgressBar1.Maximum = UmsatzZahl
        While Reader.Read
            frm_Monatsabschluss.ProgressBar1.Value = Zaehler
            Listenspiegel(Zaehler).Artikelnummer = Reader("PLU")
            Listenspiegel(Zaehler).Artikelbezeichnung = Reader("Bezeichnung")
            Listenspiegel(Zaehler).Menge = Reader("Menge")
            Listenspiegel(Zaehler).Verkaufspreis = Reader("Verkaufspreis")
            Listenspiegel(Zaehler).Einkaufspreis = Reader("Einkaufspreis")
            Listenspiegel(Zaehler).Normalpreis = Reader("Normalpreis")
            Listenspiegel(Zaehler).Steuer = Reader("Steuer")
            Listenspiegel(Zaehler).Artikelgruppe = Reader("Artikelgruppe")
            Listenspiegel(Zaehler).Bedienernummer = Reader("BedienerNummer")
            Listenspiegel(Zaehler).Rechnungsnummer = Reader("Rechnungsnummer")

            ' A cancellation is still kept in Listenspiegel, so its negative quantity later
            ' offsets the matching sale during the merge.
            If Listenspiegel(Zaehler).Menge < 0 Then
                Storni(StorniCounter) = "Rechnung " & Listenspiegel(Zaehler).Rechnungsnummer.ToString
                StorniArtikel(StorniCounter) = Listenspiegel(Zaehler).Menge.ToString + " " + Listenspiegel(Zaehler).Artikelnummer + " " + Listenspiegel(Zaehler).Artikelbezeichnung
                StorniPreis(StorniCounter) = Listenspiegel(Zaehler).Menge * Listenspiegel(Zaehler).Verkaufspreis
                GesamtStornos = GesamtStornos + StorniPreis(StorniCounter)
                StorniCounter = StorniCounter + 1
            End If

            Zaehler = Zaehler + 1
        End While
        Reader.Close()
        dummycon.Close()
        'Bereinigung
        frm_Monatsabschluss.ProgressBar1.Maximum = UmsatzZahl + 2
        Application.DoEvents()
        ' Quadratic merge: every later line with the same article number, tax rate, sale price and
        ' description is added into the first one and then cleared. Example: 3 and -1 of the same
        ' item at the same price leave one line of 2.
        For i = 1 To UmsatzZahl
            frm_Monatsabschluss.ProgressBar1.Value = i
            Application.DoEvents()

            For j = i + 1 To UmsatzZahl
                If Listenspiegel(i).Artikelnummer = Listenspiegel(j).Artikelnummer Then
                    ' A cleared entry has a Nothing article number, which equals "" here, so this
                    ' test stops two already-cleared entries from being merged with each other.
                    ' The same item at a different price or tax rate stays a separate line.
                    If Listenspiegel(j).Artikelnummer <> "" And _
           Listenspiegel(i).Steuer = Listenspiegel(j).Steuer And _
           Listenspiegel(i).Verkaufspreis = Listenspiegel(j).Verkaufspreis And _
           Listenspiegel(i).Artikelbezeichnung = Listenspiegel(j).Artikelbezeichnung Then
                        Listenspiegel(i).Menge = Listenspiegel(i).Menge + Listenspiegel(j).Menge
                        ' Resetting to Nothing sets Menge to 0, and all output loops skip lines
                        ' with quantity 0. A sale and its full cancellation therefore also
                        ' disappear from the list after merging.
                        Listenspiegel(j) = Nothing
                    End If
                End If
            Next
        Next
        Dim RandAuf As Double
        Dim RandBreit As Double
        ' RandAuf is the left x position and RandBreit the right edge used by right-aligned boxes,
        ' in centimetres: 0 to 7.2 on the receipt strip, 2 to 19 on A4.
        If AufBonDrucker = True Then
            RandAuf = 0
        Else
            RandAuf = 2
        End If
        If AufBonDrucker = True Then
            RandBreit = 7.2
        Else
            RandBreit = 19
        End If


        'Damit Berichte von verschiedenen Kunden gleich aussehen
        RandAuf = RandAuf + My.Settings.BerichteXOffset
        ' The configured offset shifts both edges by the same amount, so the usable width stays at
        ' 7.2 or 17.
        RandBreit = RandBreit + My.Settings.BerichteXOffset

        'VPE-Schnittstelle
        If VPEReport.IsOpen Then VPEReport.CloseDoc()
        ' The VPE control is embedded in the panel with a 1-pixel inset and a reduced toolbar;
        ' printing and opening are hidden, print setup, zoom and saving stay available.
        Begrenzungspanel.Controls.Add(VPEReport)
        VPEReport.Width = Begrenzungspanel.Width - 4
        VPEReport.Height = Begrenzungspanel.Height - 4
        VPEReport.ExternalWindow = False
        VPEReport.Left = 1
        VPEReport.Top = 1
        VPEReport.Rulers = False
        VPEReport.ToolBar = True
        VPEReport.tbClose = False
        VPEReport.tbGrid = False
        VPEReport.tbOpen = False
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
        VPEReport.Text = "Periodischer_Bericht_" & MonatAbNummer.ToString & "_ObsaLio.pdf"



        ' CloseDoc above should have closed any previous document; if it is still open the report
        ' is abandoned and the form is restored, so no second document is built over the first.
        If VPEReport.IsOpen = True Then
            ErrorLog(" VPE Dokument noch offen Tagab (Doppelklick)")
            MsgBox("Debug-Info: zu schnell hintereinander, vpe dokument noch offen")
            frm_Monatsabschluss.ProgressBar1.Visible = False
            frm_Monatsabschluss.Cursor = Cursors.Default
            frm_Monatsabschluss.Enabled = True
            Exit Sub
        End If

        ' Every VPE call below assumes this open document; the file name for saving is set right
        ' after it.
        VPEReport.OpenDoc()

        'Export Definieren
        VPEReport.SaveFileName = "Periodischer_Bericht_" & MonatAbNummer.ToString & "_ObsaLio.pdf"
        '1 Exemplar drucken
        VPEReport.DevCopies = 1


        '80 oder A4 Ausgabe
        If AufBonDrucker = True Then
            ' On the receipt strip the report starts at the very top; the page height of 297 is
            ' only provisional, because the real length is set from RenderHoehe at the end.
            RenderHoehe = 0 'oben anstossen
            VPEReport.PageFormat = PageFormat.UserDefined
            ' Page width is the 7.2 cm content width plus the left margin on both sides, for
            ' example 7.2 + 2 × 0.5 = 8.2 with an offset of 0.5.
            VPEReport.PageWidth = 7.2 + (RandAuf * 2)
            VPEReport.PageHeight = 297
            VPEReport.DevPaperWidth = 7.6
            VPEReport.DevPaperHeight = 297
            VPEReport.StatusText = "80 mm Bon"
            VPEReport.PrintOptions = 20
            VPEReport.PerformAutoScale()
        Else
            'Render Controls standardmässig oben lassen funktioniert nicht
            'da Probleme mit oberem Rand auftauchen daher linke obere Kante bei A4 für Renderung freigeben
            '1.5cm Offset
            RenderHoehe = 1.5

            VPEReport.PageFormat = PageFormat.A4 '80 mm Bon => Fehler ohne UserDefined wegen unteren Rand
            VPEReport.StatusText = "A4"
            VPEReport.PrintOptions = 20  'kein Offset
            VPEReport.PerformAutoScale()
        End If

        ' The output device is the printer name passed in by the caller; the print offset is
        ' forced to zero so the layout positions are used unchanged.
        VPEReport.Device = Zieldrucker
        VPEReport.SetPrintOffset(0, 0)
        VPEReport.PenSize = 0
        ' The logo is placed only on A4 output and only when the image file exists in the data
        ' directory; the text box beside it is right-aligned to x = 19.
        Dim LogoPfad As String = System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "EasyLogo.jpg")
        If System.IO.File.Exists(LogoPfad) = True And AufBonDrucker = False Then
            VPEReport.Picture(17, RenderHoehe, 19, VpeControl.VFREE, LogoPfad)
            VPEReport.SetFont("Arial", 10)
            VPEReport.TextBold = False
            VPEReport.TextItalic = False
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, 3, 19, VpeControl.VFREE, "ObsaLio")
        End If
        ' Stays 0 unless a QR code is drawn on A4 in closing mode; it is then taken off the row
        ' advance after the title.
        Dim TempRendervariable As Double = 0

        VPEReport.SetFont("Arial", 16)
        VPEReport.TextBold = True
        VPEReport.TextItalic = False
        VPEReport.TextAlignment = TextAlignment.Left
        ' Each mode writes its own title in 16 pt bold; modes 0 and 2 also write a 10 pt subtitle
        ' below it and advance past the title themselves.
        Select Case Modus
            Case 0
                VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, "Periodischer Zwischenbericht")
                ' nHeight is the height of the object just written, which is how every later row
                ' advances its vertical position.
                RenderHoehe += VPEReport.nHeight + 1
                VPEReport.SetFont("Arial", 10)
                VPEReport.TextBold = False
                VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "(dies ist noch kein Abschluss)")
            Case 1 '(Abschluss)
                VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, "Periodischer Abschluss")
                'zusätzliche Info bei EFSTA Aktivierung
                'DRUCK QR CODE
                '################################################################################################## EFSTA
                If My.Settings.EFSTA_active = True Then
                    Dim EFSTAStateMsg As String
                    ' The state call runs before the closing message is sent; its return value is
                    ' kept only in a local variable.
                    EFSTAStateMsg = GetEFSTA_STATE_V2()
                    Dim EFSTA_Message As String = ""
                    Dim EFSTA_Response As String
                    Dim EFSTA_RecTime As String
                    Dim EFSTA_UnixTime As String
                    ' The receipt time is wrapped in single quotes because it is placed directly
                    ' into an XML attribute in the message below.
                    EFSTA_RecTime = "'" & Format(Now, "yyyy-MM-ddTHH:mm:ss") & "'"
                    ' The message carries the register number from settings and the period number
                    ' both as text and as a transaction id prefixed with "P", for example TN='P12'
                    ' for closing 12.
                    EFSTA_Message = "<Tra><ESR D=" & EFSTA_RecTime & " TT='" & My.Settings.EFSTA_Kassennummer & "' NFS='Periodenabschluss Nr." & MonatAbNummer.ToString + "' TN='P" & MonatAbNummer.ToString & "' ></ESR></Tra>"
                    EFSTA_Response = SendEFSTA_V2(EFSTA_Message)

                    '################################################################################################## EFSTA
                    '--------------- QRCODE2
                    'für Feld in Definitionsdatei
                    RenderHoehe += 1
                    ' The QR image is written to the Temp folder of the data directory under the
                    ' closing number, so a later closing with the same number writes to the same
                    ' file.
                    Dim dateiname_qrcode As String = System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "Temp", MonatAbNummer.ToString & ".png")
                    ' The QR code is built from EFSTA_TRAC_Code, a module-level value that the
                    ' shown code reads here and clears after the picture is placed.
                    ErstelleQRCode(EFSTA_TRAC_Code, dateiname_qrcode)
                    If AufBonDrucker = True Then
                        ' On the receipt the QR code sits at the left margin with the configured
                        ' size as its width; on A4 it is placed at the right edge, its size
                        ' limited to 3.
                        VPEReport.Picture(RandAuf, RenderHoehe, RandAuf + My.Settings.QRCodeSize, VpeControl.VFREE, dateiname_qrcode)
                    Else
                        RenderHoehe += 0.5
                        Dim DruckHoehe As Double = My.Settings.QRCodeSize
                        If DruckHoehe > 3 Then DruckHoehe = 3 '3cm max hier tausch RenderHoehe und Hoehe
                        VPEReport.Picture(19 - DruckHoehe, RenderHoehe + 2, 19, VpeControl.VFREE, dateiname_qrcode)
                        TempRendervariable = DruckHoehe + 1 '3 cm max hier tausch RenderHoehe und Hoehe
                    End If

                    'reset externer Verweise für StateMessage
                    EFSTA_TRAC_ResultRC = ""
                    EFSTA_TRAC_Link = ""
                    EFSTA_TRAC_Code = ""
                    EFSTA_TRAC_Label = ""
                    EFSTA_TRAC_Warning = ""
                    EFSTA_TRAC_UserMessage = ""
                End If
            Case 2 '(Kopie)
                VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, "Periodischer Abschluss")
                RenderHoehe += VPEReport.nHeight + 1
                VPEReport.SetFont("Arial", 10)
                VPEReport.TextBold = False
                VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "(Kopie erstellt am " & Now.ToString("dd.MM.yyyy  HH:mm") & ")")
        End Select
        ' nHeight now refers to the last object written, which in closing mode with the fiscal
        ' block is the QR picture. Subtracting TempRendervariable (for example 3 + 1 = 4 on A4)
        ' stops the header rows below from being pushed under the whole code.
        RenderHoehe += VPEReport.nHeight + 1 - TempRendervariable

        VPEReport.SetFont("Arial", 10)
        VPEReport.TextBold = False
        'Den Rest nur einmal drucken (andernfalls würden die Berichte mit der 2 Kopie einfach mehr beinhalten
        If Modus <> 0 Then
            ' The period closing number is printed only for a closing or a copy; an interim report
            ' has no number of its own.
            VPEReport.TextBold = True
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Period. Z-Nummer:")
            VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, MonatAbNummer.ToString)
            RenderHoehe += VPEReport.nHeight + 0.5
            VPEReport.TextBold = False
        End If
        If Modus = 2 Then 'Kopie:
            'Kopien werden in den Primären Tagesabschluss gedruckt, der auftritt, wenn die Rechnung abgeschlossen wird
            '____________ Druckdatum Ausgeben
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Abschlussdatum:")
            ' A copy shows the date of the original closing read from the database, while modes 0
            ' and 1 print the current time as the print date.
            VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, AbschlussZeit.ToString("dd.MM.yyyy  HH:mm"))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
        Else
            '____________ Druckdatum Ausgeben
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Druckdatum:")
            VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, Now.ToString("dd.MM.yyyy  HH:mm"))
            RenderHoehe = RenderHoehe + VPEReport.nHeight
        End If
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Währung:")
        VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, My.Settings.Waehrungskuerzel)
        RenderHoehe = RenderHoehe + VPEReport.nHeight


        '____________ Tage Ausgeben
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Tage Z-Nummern:")
        ' Labels are written at RandAuf and their values 3.5 cm to the right, each pair on one row
        ' before the position advances by one row height.
        VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, VonTagabNummer.ToString & " - " & BisTagabNummer.ToString)
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        '____________ Begins Ausgeben
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Erste Buchung:")
        VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, ErsteBuchung.ToString)
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        '____________ Ende Ausgeben
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Letzte Buchung:")
        VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, LetzteBuchung.ToString)
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        '____________ Anzahl Tagesabschlüsse
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Tagesabschlüsse:")
        ' Number of daily closings in the inclusive range, for example 101 to 130 gives 130 - 101
        ' + 1 = 30.
        VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, (BisTagabNummer - VonTagabNummer + 1).ToString)
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        '____________ Anzahl Rechnungen
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Rechnungen:")
        ' Uses the COUNT taken before the invoice scan, not the number of rows the scan actually
        ' read.
        VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, TempZahl.ToString)
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        '____________ Versionsnummer
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Versionsnummer:")
        VPEReport.WriteBox((RandAuf) + 3.5, RenderHoehe, 19, VpeControl.VFREE, My.Settings.ProduktVersion)
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        '________________ Liniensystem vor Artikelliste(in der Menge )
        RenderHoehe = RenderHoehe + 0.4
        RenderHoehe = RenderHoehe + 0.1

        ' The header text from the first entry of RTFTexteFuerRechnungen is framed between two
        ' lines from the left margin to the right edge, each with a small gap above and below.
        VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)

        RenderHoehe = RenderHoehe + 0.1
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, RTFTexteFuerRechnungen(0))
        RenderHoehe = RenderHoehe + VPEReport.nHeight
        RenderHoehe = RenderHoehe + 0.2

        RenderHoehe = RenderHoehe + 0.1
        VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)

        RenderHoehe = RenderHoehe + 0.1 'räumlicher Abstand

        ' When the fiscal service is active its status block is printed in every mode; the values
        ' shown come from module-level fields and settings.
        If My.Settings.EFSTA_active = True Then


            RenderHoehe = RenderHoehe + 0.2
            VPEReport.TextBold = True
            ' The status heading carries the current time, not the closing time, so a copy shows
            ' when it was printed.
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "EFSTA aktiv (" & Now.ToString & "):")
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            VPEReport.TextBold = False

            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Kassen-ID:")
            VPEReport.WriteBox((RandAuf) + 3, RenderHoehe, 19, VpeControl.VFREE, My.Settings.EFSTA_Kassennummer)
            RenderHoehe = RenderHoehe + VPEReport.nHeight


            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Kassen-IP: ")
            VPEReport.WriteBox((RandAuf) + 3, RenderHoehe, 19, VpeControl.VFREE, Serveradresse)
            RenderHoehe = RenderHoehe + VPEReport.nHeight


            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "EFR-Server-IP:")
            VPEReport.WriteBox((RandAuf) + 3, RenderHoehe, 19, VpeControl.VFREE, My.Settings.EFSTA_IP & ":" & My.Settings.EFSTA_Port)
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "EFR Version: ")
            VPEReport.WriteBox((RandAuf) + 3, RenderHoehe, 19, VpeControl.VFREE, EFSTA_STATE_version)
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "EFR Register: ")
            VPEReport.WriteBox((RandAuf) + 3, RenderHoehe, 19, VpeControl.VFREE, EFSTA_STATE_RNcloud)
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "EFR Kassen-IDs: ")
            VPEReport.WriteBox((RandAuf) + 3, RenderHoehe, 19, VpeControl.VFREE, EFSTA_STATE_RN)
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Smartcard: ")
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, EFSTA_STATE_SC)
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            RenderHoehe = RenderHoehe + 0.2

            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)

            RenderHoehe = RenderHoehe + 0.1 'räumlicher Abstand

        End If


        'Spaltenbeschriftungen ausgeben
        'Stk. Bezeichnung Menge Einh.Preis Ges.Preis xx% MwSt  
        If My.Settings.KeineArtikelAufPeriodischemBericht = False Then

            ' The receipt layout has three columns: quantity, description and line total; the A4
            ' layout below adds article number, unit price and tax rate.
            If AufBonDrucker = True Then
                VPEReport.TextBold = True
                VPEReport.TextAlignment = TextAlignment.Left
                VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, "Stk.")
                VPEReport.WriteBox(RandAuf + 1.1, RenderHoehe, RandBreit, VpeControl.VFREE, "Artikelbezeichnung")
                VPEReport.TextAlignment = TextAlignment.Right
                VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, "Gesamtpreis")
                RenderHoehe = RenderHoehe + VPEReport.nHeight
                '________________ Liniensystem unter Spaltennamen
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.TextBold = False
                'Artikel Ausgeben
                For i As Integer = 1 To UmsatzZahl
                    ' Quantity 0 marks lines that were merged away or cancelled in full; they are
                    ' skipped, but the page-break checks still run for them.
                    If Listenspiegel(i).Menge = 0 Then
                        'nichts tun
                    Else
                        ' On the receipt a quantity longer than four characters, such as "-10.5",
                        ' gets its own row so it cannot overlap the description; shorter
                        ' quantities are right-aligned in a narrow column ending at RandAuf + 0.8.
                        If AufBonDrucker = True And Listenspiegel(i).Menge.ToString.Length > 4 Then
                            VPEReport.TextAlignment = TextAlignment.Left
                            VPEReport.WriteBox(RandAuf, RenderHoehe, 6, VpeControl.VFREE, Listenspiegel(i).Menge.ToString)
                            VPEReport.TextAlignment = TextAlignment.Right
                            RenderHoehe = RenderHoehe + VPEReport.nHeight
                        Else
                            VPEReport.TextAlignment = TextAlignment.Right
                            VPEReport.WriteBox(RandAuf, RenderHoehe, (RandAuf) + 0.8, VpeControl.VFREE, Listenspiegel(i).Menge.ToString)
                        End If
                        ' The line total is quantity times sale price, right-aligned to the right
                        ' edge and rounded to two decimals for display only.
                        VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(Listenspiegel(i).Verkaufspreis * Listenspiegel(i).Menge, 2))
                        VPEReport.TextAlignment = TextAlignment.Left
                        ' The description is cut to the number of characters set in
                        ' MaxZeichenAmBericht and boxed 1.1 cm to the right of the margin.
                        VPEReport.WriteBox(RandAuf + 1.1, RenderHoehe, 6, VpeControl.VFREE, Left(Listenspiegel(i).Artikelbezeichnung, My.Settings.MaxZeichenAmBericht))
                        RenderHoehe = RenderHoehe + VPEReport.nHeight
                    End If
                    ' A4 breaks to a new page once the position passes 26 cm; the receipt strip
                    ' only breaks past 280, close to its provisional 297 cm page height.
                    If AufBonDrucker = False And RenderHoehe > 26 Then
                        RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
                    End If
                    If RenderHoehe > 280 Then
                        RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
                    End If
                Next
            Else



                ' A4 column headers are right-aligned to fixed edges at 13, 15, 17 and 19 cm,
                ' matching the value boxes written for each article line below.
                VPEReport.TextBold = True
                VPEReport.TextAlignment = TextAlignment.Left
                VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Artikelnummer")
                VPEReport.WriteBox(RandAuf + 3, RenderHoehe, 19, VpeControl.VFREE, "Artikelbezeichnung")
                VPEReport.TextAlignment = TextAlignment.Right
                VPEReport.WriteBox(RandAuf, RenderHoehe, 13, VpeControl.VFREE, "Menge")
                VPEReport.WriteBox(RandAuf, RenderHoehe, 15, VpeControl.VFREE, "Einzel")
                VPEReport.WriteBox(RandAuf, RenderHoehe, 17, VpeControl.VFREE, "Gesamt")
                VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "MWST")
                RenderHoehe = RenderHoehe + VPEReport.nHeight


                '________________ Liniensystem unter Spaltennamen
                RenderHoehe = RenderHoehe + 0.1
                VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)
                RenderHoehe = RenderHoehe + 0.1

                VPEReport.TextBold = False


                'Artikel Ausgeben
                For i As Integer = 1 To UmsatzZahl
                    'daten angleichen
                    If Listenspiegel(i).Menge = 0 Then
                        'nichts tun
                    Else
                        VPEReport.TextAlignment = TextAlignment.Right
                        ' Quantity, unit price, total and tax rate are each right-aligned to their
                        ' column edge; the tax rate gets a percent sign after two decimals.
                        VPEReport.WriteBox(RandAuf, RenderHoehe, 13, VpeControl.VFREE, FormatNumber(Listenspiegel(i).Menge, 2))
                        VPEReport.WriteBox(RandAuf, RenderHoehe, 15, VpeControl.VFREE, FormatNumber(Listenspiegel(i).Verkaufspreis, 2))
                        VPEReport.WriteBox(RandAuf, RenderHoehe, 17, VpeControl.VFREE, FormatNumber(Listenspiegel(i).Verkaufspreis * Listenspiegel(i).Menge, 2))
                        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Listenspiegel(i).Steuer, 2) & "%")
                        VPEReport.TextAlignment = TextAlignment.Left
                        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, Listenspiegel(i).Artikelnummer)
                        ' The description box ends at 12.6 so it stops just before the quantity
                        ' column, whose right edge is at 13.
                        VPEReport.WriteBox(RandAuf + 3, RenderHoehe, 12.6, VpeControl.VFREE, Left(Listenspiegel(i).Artikelbezeichnung, My.Settings.MaxZeichenAmBericht))
                        RenderHoehe = RenderHoehe + VPEReport.nHeight
                    End If
                    If AufBonDrucker = False And RenderHoehe > 26 Then
                        RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
                    End If
                Next
            End If
        End If

        RenderHoehe = RenderHoehe + 0.1
        VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)

        RenderHoehe = RenderHoehe + 0.1 'räumlicher Abstand

        ' Before the totals the A4 threshold is 24 rather than 26, leaving room for the framed
        ' gross total to stay on one page.
        If AufBonDrucker = False And RenderHoehe > 24 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If

        'Liniensystem VOR Summenausgabe
        VPEReport.PenSize = 0.08
        ' The gross total is framed by two thicker lines (pen 0.08); the pen is set back to 0 so
        ' later lines are drawn thin.
        RenderHoehe = RenderHoehe + 0.1
        VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)
        RenderHoehe = RenderHoehe + 0.1
        VPEReport.PenSize = 0

        'Gesamtsumme Ausgeben
        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.TextBold = True
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Gesamtumsatz brutto:")
        VPEReport.TextAlignment = TextAlignment.Right
        ' The gross total is published again here, for the global that holds the report's final
        ' sum.
        GlobalGesamtBerichtsSumme = Heute + HeuteUnbar
        VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(Heute + HeuteUnbar, 2))
        VPEReport.TextBold = False
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        'Liniensystem NACH Summenausgabe
        VPEReport.PenSize = 0.08
        RenderHoehe = RenderHoehe + 0.1
        VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)
        RenderHoehe = RenderHoehe + 0.1
        VPEReport.PenSize = 0

        RenderHoehe += VPEReport.nHeight + 0.2

        'Steuersummen Ausgeben
        Dim SummeSteuerNetto As Double = 0
        ' Net turnover is each tax bucket reduced by its own rate and then summed. Example: 119.00
        ' in bucket A at 19 % gives 119 / 119 × 100 = 100.00.
        SummeSteuerNetto = SummeSteuerNetto + (SteuerSummeA / (100 + Steuersatz(1)) * 100)
        SummeSteuerNetto = SummeSteuerNetto + (SteuerSummeB / (100 + Steuersatz(2)) * 100)
        SummeSteuerNetto = SummeSteuerNetto + (SteuerSummeC / (100 + Steuersatz(3)) * 100)
        SummeSteuerNetto = SummeSteuerNetto + (SteuerSummeD / (100 + Steuersatz(4)) * 100)
        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Gesamtumsatz netto:")
        VPEReport.TextAlignment = TextAlignment.Right
        VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SummeSteuerNetto, 2))
        RenderHoehe = RenderHoehe + VPEReport.nHeight

        'geschaefte Bar und unbar brutto
        If AufBonDrucker = False And RenderHoehe > 25 Then
            ' Each following block checks the A4 page position first; 25 is the threshold for
            ' these summary rows.
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If

        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Gesamtumsatz brutto bar:")
        VPEReport.TextAlignment = TextAlignment.Right
        VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(Heute, 2))
        RenderHoehe = RenderHoehe + VPEReport.nHeight


        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If

        VPEReport.TextAlignment = TextAlignment.Left
        VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Gesamtumsatz brutto unbar:")
        VPEReport.TextAlignment = TextAlignment.Right
        VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(HeuteUnbar, 2))
        RenderHoehe += VPEReport.nHeight + 0.2

        'Steuer A ______________________________
        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If
        ' A tax bucket with a zero sum prints nothing; otherwise it prints gross, net and tax for
        ' its rate, the rate itself being the label.
        If SteuerSummeA <> 0 Then

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(1), 2) & " brutto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeA, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(1), 2) & " netto:")
            VPEReport.TextAlignment = TextAlignment.Right
            ' Net for bucket A is gross / (100 + rate) × 100, so 119.00 at 19 % prints 100.00.
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeA / (100 + Steuersatz(1)) * 100, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(1), 2) & " Steuer:")
            VPEReport.TextAlignment = TextAlignment.Right
            ' Tax for bucket A is gross / (100 + rate) × rate, so 119.00 at 19 % prints 19.00, and
            ' net plus tax gives back the gross.
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeA / (100 + Steuersatz(1)) * Steuersatz(1), 2))
            RenderHoehe += VPEReport.nHeight + 0.2
        End If

        'Steuer B ______________________________
        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If
        ' Bucket B follows the same rules as A, using Steuersatz(2).
        If SteuerSummeB <> 0 Then

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(2), 2) & " brutto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeB, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(2), 2) & " netto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeB / (100 + Steuersatz(2)) * 100, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(2), 2) & " Steuer:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeB / (100 + Steuersatz(2)) * Steuersatz(2), 2))
            RenderHoehe += VPEReport.nHeight + 0.2
        End If

        'Steuer C ______________________________
        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If
        ' Bucket C follows the same rules as A, using Steuersatz(3).
        If SteuerSummeC <> 0 Then
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(3), 2) & " brutto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeC, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(3), 2) & " netto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeC / (100 + Steuersatz(3)) * 100, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(3), 2) & " Steuer:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeC / (100 + Steuersatz(3)) * Steuersatz(3), 2))
            RenderHoehe += VPEReport.nHeight + 0.2
        End If

        'Steuer D ______________________________
        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If
        ' Bucket D follows the same rules as A, using Steuersatz(4).
        If SteuerSummeD <> 0 Then

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(4), 2) & " brutto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeD, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(4), 2) & " netto:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeD / (100 + Steuersatz(4)) * 100, 2))
            RenderHoehe = RenderHoehe + VPEReport.nHeight

            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, FormatNumber(Steuersatz(4), 2) & " Steuer:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(SteuerSummeD / (100 + Steuersatz(4)) * Steuersatz(4), 2))
            RenderHoehe += VPEReport.nHeight + 0.2
        End If

        'Geschäftefallbezogene Zahlarten Ausgeben
        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If
        ' The payment-type and hourly tables, and the footer, are printed only when the setting
        ' that suppresses articles is off.
        If My.Settings.KeineArtikelAufPeriodischemBericht = False Then

            RenderHoehe = RenderHoehe + 0.4
            VPEReport.TextBold = True
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Zahlarten:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, "brutto")
            VPEReport.TextBold = False
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
            '---------------------------ZahlartAusgabe
            For i As Integer = 1 To 200
                ' Payment types appear in the order they were first met in the invoice scan; free
                ' slots are skipped.
                If ZahlartNamen(i) <> "" Then
                    VPEReport.TextAlignment = TextAlignment.Left
                    VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, ZahlartNamen(i))
                    VPEReport.TextAlignment = TextAlignment.Right
                    VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(ZahlartSummen(i), 2))
                    VPEReport.TextAlignment = TextAlignment.Left
                    ' The invoice count column fits only in the wide layout: RandBreit is 19 plus
                    ' offset on A4 and 7.2 plus offset on the receipt strip.
                    If RandBreit > 10 Then
                        VPEReport.WriteBox(RandAuf + 10, RenderHoehe, RandBreit, VpeControl.VFREE, ZahlartAnzahl(i).ToString & " Rechnungen")
                    End If
                    RenderHoehe = RenderHoehe + VPEReport.nHeight
                    If AufBonDrucker = False And RenderHoehe > 26 Then
                        RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
                    End If
                End If

            Next
        End If

        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If

        'Artikelgruppen Ausgeben
        If My.Settings.KeineArtikelAufPeriodischemBericht = False Then
            RenderHoehe = RenderHoehe + 0.4
            VPEReport.TextBold = True
            VPEReport.TextAlignment = TextAlignment.Left
            VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, "Stundenauswertung:")
            VPEReport.TextAlignment = TextAlignment.Right
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, "brutto")
            VPEReport.TextBold = False
            RenderHoehe = RenderHoehe + VPEReport.nHeight
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
            '---------------------------ArtigruppenAusgabe
            For h As Integer = 0 To 23
                ' All 24 hours are printed, including hours with a zero sum; the label runs from
                ' hh:00 to hh:59.
                VPEReport.TextAlignment = TextAlignment.Left
                VPEReport.WriteBox(RandAuf, RenderHoehe, 19, VpeControl.VFREE, Format(h, "00") & ":00 - " & Format(h, "00") & ":59")
                VPEReport.TextAlignment = TextAlignment.Right
                VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, FormatNumber(ArtikelgruppenSummen(h), 2))
                VPEReport.TextAlignment = TextAlignment.Left
                RenderHoehe = RenderHoehe + VPEReport.nHeight
                If AufBonDrucker = False And RenderHoehe > 26 Then
                    RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
                End If
            Next
        End If

        If AufBonDrucker = False And RenderHoehe > 25 Then
            RenderHoehe = DruckeA4SeitenUmbruch(VPEReport, RandAuf, RenderHoehe)
        End If

        If My.Settings.KeineArtikelAufPeriodischemBericht = False Then
            ' The gap between the two lines comes to 5.2 cm including the pen gaps, before a
            ' further 1 cm space above the footer.
            RenderHoehe = RenderHoehe + 1
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1

            RenderHoehe = RenderHoehe + 5  'leerzeilen freilassen für eventuelle Stornos!
            RenderHoehe = RenderHoehe + 0.1
            VPEReport.Line(RandAuf, RenderHoehe, RandBreit, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
            RenderHoehe = RenderHoehe + 1

            VPEReport.TextBold = False
            VPEReport.SetFont("Arial", 8)
            VPEReport.TextAlignment = TextAlignment.Center
            ' The footer is 8 pt and centred between the margin and the right edge, with the
            ' current year.
            VPEReport.WriteBox(RandAuf, RenderHoehe, RandBreit, VpeControl.VFREE, "ObsaLio ©" & Now.Year.ToString & " torlevia.at Software")
        End If
        'Seitenausgabe ersetzen
        VPEReport.PageHeight = RenderHoehe + 1

        'WICHTIG -> BERICHT VOR DEM SPEICHERN PREVIEWEN               
        VPEReport.Preview()
        ' Restores the form once the preview is up; PageHeight was set just before it to the final
        ' position plus 1 cm, so the page length follows the content.
        frm_Monatsabschluss.ProgressBar1.Visible = False
        frm_Monatsabschluss.Cursor = Cursors.Default
        frm_Monatsabschluss.Enabled = True

    End Sub

End Module
