' Builds one A4 invoice page sequence on a VPE report control from a form definition, invoice data
' and module-wide state. The form is chosen by matching the first 12 characters of the passed name
' against the DruckFormular table, and its flags decide which blocks appear: logo, header text,
' sender and customer, duplicate mark, date, document number, barcode, register ID, item list,
' totals, tax breakdown, hospitality text and fiscal code. A single vertical cursor, RenderHoehe,
' is shared with the rest of the module; it is moved down by each object's measured height
' (Report.nHeight), and at several points it is reset to fixed positions. When it passes 24, a
' footer is written through SchreibeA4Footer and a new page begins at 5 with the column header
' repeated. Option Compare Text makes every string "=" and "<>" in this module case-insensitive,
' which includes the form-name lookup and the fiscal label test.
Option Compare Text
Imports IDEALSoftware.VpeEnhanced
Partial Module mdl_vpe

#Region "Rechnungsdruck auf VPE - A4"


    ''' <summary>
    ''' Rechnungsdaten.DruckArtikel is read from index 1 to 1000, and its AngezeigtTemp flags are
    ''' written during the run. LinkerOffset and ObererOffset go unchanged to SetPrintOffset, so
    ''' they shift only the physical print position and leave the layout coordinates as they are.
    ''' Totals are built while the items are printed, so the sum and tax blocks can only be written
    ''' after the item loops.
    ''' </summary>
    Public Sub GeneriereRechnungsdruckA4(ByVal Report As VpeControl, ByVal Formular As String, ByVal LinkerOffset As Double, ByVal ObererOffset As Double, ByVal Rechnungsdaten As DruckStructure)


        ' Both page counters are reset on every call so the first page of this invoice is numbered
        ' 1, whatever a previous print left in these module-level variables.
        Seitennummer = 1
        Seitenzaehler = 1

        ' A value of 0 means no form matched; it is checked right after the lookup and ends the
        ' routine.
        Dim Formularnummer As Integer = 0
        ' Layout boundaries in page units. Every column below is placed relative to these:
        ' quantity right-aligned up to 3, item text from 3.5 to 13, tax flag ending at 14, unit
        ' price ending at 17, and line total ending at 20.
        Dim LinkeMarge As Double = 2
        Dim RechteMarge As Double = 20

        ' Start position of the logo and the header text at the top of the first page.
        RenderHoehe = 1.5

        Report.PenSize = 0

        ' mit dieser Funktion kann man auf dem Papier die Abzugskoordinaten einstellen (2 Zahlen: Offset rechts- und herunterziehen gesamt)
        Report.SetPrintOffset(LinkerOffset, ObererOffset)

        ' Ausgabe Formular
        For i = 1 To 30 Step 1
            ' Only the first 12 characters of Formular take part in the match, and under Option
            ' Compare Text the comparison ignores case. For example, "rechnung a4 extra" matches a
            ' form named "Rechnung A4 " because both reduce to the same 12 characters. The first
            ' match in slots 1 to 30 wins.
            If DruckFormular(i).Bezeichnung = Microsoft.VisualBasic.Left(Formular, 12) Then
                Formularnummer = i
                Exit For
            End If
        Next
        ' Without a matching form nothing is drawn, and the routine returns after a message box,
        ' before any page counter other than the two above has changed.
        If Formularnummer = 0 Then
            MsgBox("Der Druckroutine wurde kein gültiges Formular übergeben")
            Exit Sub
        End If


        ' The right edge for the header text defaults to the full width and is narrowed to the
        ' logo's left edge when a logo is printed. For example, Logogroesse 1 puts the logo from
        ' 15 to 20, and the header box then ends at 14.8.
        Dim LetzterLogoRand As Double = RechteMarge
        If DruckFormular(Formularnummer).Logo <> "" Then
            ' JA ein Firmenlogo soll ausgedruckt werden
            Select Case DruckFormular(Formularnummer).Logogroesse
                ' Larger size codes start the logo further right, so the image gets narrower. A
                ' Logogroesse outside 0 to 2 draws no logo and leaves the header text at full
                ' width.
                Case 0
                    Report.Picture(13, RenderHoehe, RechteMarge, VpeControl.VFREE, DruckFormular(Formularnummer).Logo)
                    LetzterLogoRand = 13
                Case 1
                    Report.Picture(15, RenderHoehe, RechteMarge, VpeControl.VFREE, DruckFormular(Formularnummer).Logo)
                    LetzterLogoRand = 15
                Case 2
                    Report.Picture(17, RenderHoehe, RechteMarge, VpeControl.VFREE, DruckFormular(Formularnummer).Logo)
                    LetzterLogoRand = 17
            End Select
        End If

        ' Ausgabe Kopftext
        If DruckFormular(Formularnummer).Kopftext Then
            With DruckFormular(Formularnummer).SchriftartKopf
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With

            Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
            ' Entry 0 of RTFTexteFuerRechnungen serves as the header block here. VFREE lets VPE
            ' size the box height to the text, and nHeight then reports that height for the cursor
            ' update.
            Report.WriteBox(LinkeMarge, RenderHoehe, LetzterLogoRand - 0.2, VpeControl.VFREE, RTFTexteFuerRechnungen(0))
            RenderHoehe += Report.nHeight + 0.2
            Report.Line(LinkeMarge, RenderHoehe, LetzterLogoRand - 0.2, RenderHoehe)
            RenderHoehe += Report.nHeight + 0.2
        End If

        ' The sender and customer block is placed at an absolute 5, independent of how tall the
        ' header above turned out.
        If GlobalKundenname <> "" Then
            RenderHoehe = 5
            Report.SetFont(DruckFormular(Formularnummer).SchriftartMittelteil.Name, 6)
            Report.TextBold = False
            Report.TextItalic = False
            Report.TextUnderlined = True
            ' The same header text 0 is reused as a one-line sender reference: each line feed
            ' becomes ", ", and it is printed at a fixed 6-point size, underlined, in a narrow box
            ' 9 units wide.
            Report.WriteBox(LinkeMarge, RenderHoehe, LinkeMarge + 9, VpeControl.VFREE, RTFTexteFuerRechnungen(0).Replace(vbLf, ", "))
            Report.TextUnderlined = False
            RenderHoehe += Report.nHeight
            Report.TextUnderline = False
            With DruckFormular(Formularnummer).SchriftartMittelteil
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With

            RenderHoehe += Report.nHeight
            Report.WriteBox(LinkeMarge, RenderHoehe, LinkeMarge + 12, VpeControl.VFREE, GlobalKundenname)
            RenderHoehe += Report.nHeight
            RenderHoehe += 0.4
        End If

        ' The middle-section font is set here so the duplicate mark can fall back to it afterward.
        With DruckFormular(Formularnummer).SchriftartMittelteil
            Report.SetFont(.Name, .Size)
            Report.TextBold = .Bold
            Report.TextItalic = .Italic
        End With

        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left


        ' The duplicate notice uses a fixed 20-point size. It is centred over the whole width from
        ' 0, not from the left margin, and the middle-section font is then restored.
        If Rechnungskopie Then
            ' Wenn es eine Kopie ist, soll ein Hinweis ausgedruckt werden
            With DruckFormular(Formularnummer).SchriftartMittelteil
                Report.SetFont(.Name, 20)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
            RenderHoehe += 0.4
            Report.TextAlignment = TextAlignment.Center
            Report.WriteBox(0, RenderHoehe, RechteMarge, VpeControl.VFREE, "DUPLIKAT")
            RenderHoehe += Report.nHeight + 0.4
            With DruckFormular(Formularnummer).SchriftartMittelteil
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
        End If

        ' The footer font set here is the one used for the date and, after the reset at 148, for
        ' the whole item list and the totals.
        With DruckFormular(Formularnummer).SchriftartFuss
            Report.SetFont(.Name, .Size)
            Report.TextBold = .Bold
            Report.TextItalic = .Italic
        End With
        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left

        ' Date and document number start at an absolute 9, regardless of where the blocks above
        ' ended.
        RenderHoehe = 9

        If DruckFormular(Formularnummer).Datum Then
            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Datum: " & Rechnungsdaten.Datum.ToShortDateString & "   Zeit: " & Rechnungsdaten.Datum.ToShortTimeString)
            RenderHoehe += Report.nHeight
        End If

        If DruckFormular(Formularnummer).Belegnummer Then
            With DruckFormular(Formularnummer).SchriftartMittelteil
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
            Report.TextAlignment = TextAlignment.Left
            ' A Rechnungsnummer of 0 prints the prefix alone, without a trailing number. The same
            ' zero value also suppresses the barcode below.
            If Rechnungsdaten.Rechnungsnummer = 0 Then
                Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, Rechnungsdaten.RechnungsPrefix)
            Else
                Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, Rechnungsdaten.RechnungsPrefix + " " + Rechnungsdaten.Rechnungsnummer.ToString())
            End If
            RenderHoehe += Report.nHeight + 0.2
        End If

        With DruckFormular(Formularnummer).SchriftartFuss
            Report.SetFont(.Name, .Size)
            Report.TextBold = .Bold
            Report.TextItalic = .Italic
        End With


        ' Hoehe2 is a second cursor for the right-hand column, starting at 3 + 11 = 13. Its
        ' content sits beside the date and number, so it advances independently and is merged with
        ' RenderHoehe afterward.
        Dim Hoehe2 As Double ' Variable definieren, die die Hoehe des Barcodes oder der Kasseninformation abspeichert

        ' The barcode is drawn only when there is a real invoice number, but it encodes Bonnummer
        ' rather than Rechnungsnummer. It is placed at a fixed 7, 1.3 units tall.
        If DruckFormular(Formularnummer).Barcode And Not Rechnungsdaten.Rechnungsnummer = 0 Then
            Hoehe2 = 7
            Report.BarcodeAlignment = BarcodeAlignment.Center
            Report.Barcode(LinkeMarge + 11, Hoehe2, RechteMarge, Hoehe2 + 1.3, BarcodeType.Code128, Rechnungsdaten.Bonnummer, "")
            Hoehe2 += Report.nHeight + 0.2
        Else
            ' Without a barcode, the register ID starts at 8 in the right-hand column.
            Hoehe2 = 8
        End If

        If DruckFormular(Formularnummer).Kassenkennung Then
            Report.TextAlignment = TextAlignment.Right
            ' With the fiscal integration active, the register number and the serial-number prefix
            ' are shown. Otherwise the configured station ID is shown instead.
            If My.Settings.EFSTA_active Then
                Report.WriteBox(LinkeMarge + 11, Hoehe2, RechteMarge, VpeControl.VFREE, "Kassen-ID: " & My.Settings.EFSTA_Kassennummer & " | " & Programmseriennummer.Prefix5Stellig.ToString())
            Else
                Report.WriteBox(LinkeMarge + 11, Hoehe2, RechteMarge, VpeControl.VFREE, My.Settings.Stationskennung)
            End If
            Hoehe2 += Report.nHeight
        End If

        ' The item list starts at the lower of the two columns, but never above 10, and with 0.3
        ' extra space. Example: the date ends at 9.4, giving 10; if the barcode and register ID
        ' end at 10.6, the list starts at 10.9.
        If RenderHoehe < 10 Then RenderHoehe = 10
        If Hoehe2 > RenderHoehe Then RenderHoehe = Hoehe2
        RenderHoehe += 0.3

        ' Kopfleiste Artikelliste
        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
        ' Each header cell uses a box ending at a column's right edge, so with right alignment the
        ' label lines up with the numbers printed in the same box below.
        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Menge")
        Report.WriteBox(LinkeMarge + 1.5, RenderHoehe, RechteMarge, VpeControl.VFREE, "Artikelbezeichnung")

        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
        ' The unit-price column appears only when the form asks for it, and its label states
        ' "netto" when the NettoAufRechnung setting converts prices to net.
        If DruckFormular(Formularnummer).Einzelpreise Then
            If My.Settings.NettoAufRechnung Then
                Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, "Einzel netto")
            Else
                Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, "Einzel")
            End If

        End If

        If My.Settings.NettoAufRechnung Then
            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Gesamt netto")
        Else
            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Gesamt")
        End If

        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 6, VpeControl.VFREE, "Steuer")

        RenderHoehe += Report.nHeight
        RenderHoehe += 0.1
        Report.Line(LinkeMarge, RenderHoehe, RechteMarge, RenderHoehe)
        RenderHoehe += 0.2

        ' JETZT startet die Ausgabe der Rechnungsposten

        Dim SteuerSumme(5) As Double
        Dim SteuerSummeBrutto(5) As Double
        Dim SteuerTotal(5) As Double

        ' GesamtSumme accumulates gross line totals (quantity times price), whatever the net
        ' display setting is.
        Dim GesamtSumme As Double = 0
        Dim AktuelleSteuer As Double = 0
        Dim AktuellerSteuerIndex As Integer = 0

        If DruckFormular(Formularnummer).ZeilenabstandGroesser Then
            RenderHoehe += 0.1
        End If

        Report.PenSize = 0

        Dim ArtikelNr As Integer

        ' All shown flags are cleared first so that every call lists all items. The flags are what
        ' keep a sub-item printed under its parent from being printed again by the outer loop.
        For ArtikelNr = 1 To 1000 Step 1
            Rechnungsdaten.DruckArtikel(ArtikelNr).AngezeigtTemp = False
        Next

        ' An entry with an empty name counts as unused and is skipped. Item order follows the
        ' array index, and sub-items are pulled in directly after their parent by the inner loop.
        For ArtikelNr = 1 To 1000 Step 1

            If Rechnungsdaten.DruckArtikel(ArtikelNr).Artikelbezeichnung <> "" And
         Rechnungsdaten.DruckArtikel(ArtikelNr).AngezeigtTemp = False Then

                ' An item with a zero price is flagged as shown so it is never printed, and it
                ' adds nothing to the totals. Because the inner loop runs only for printed items,
                ' the sub-items of such an item are not placed under it and are printed as
                ' ordinary lines when the outer loop reaches them.
                If My.Settings.NullPreisArtikelNichtdrucken = True And Rechnungsdaten.DruckArtikel(ArtikelNr).Preis = 0 Then
                    ' Artikel wird nicht ausgegeben, da NullPreisArtikelNichtdrucken = True enspricht
                    ' und der Preis 0 ist
                    Rechnungsdaten.DruckArtikel(ArtikelNr).AngezeigtTemp = True
                Else
                    ' Prices are treated as gross, and tax is split out of them. Example: quantity
                    ' 1 at 119.00 with 19%: tax = 119 / 119 * 19 = 19.00, net = 119 / 119 * 100 =
                    ' 100.00, and 119.00 is added to GesamtSumme.
                    AktuellerSteuerIndex = GetSteuerIndex(Rechnungsdaten.DruckArtikel(ArtikelNr).Steuer)
                    AktuelleSteuer = Rechnungsdaten.DruckArtikel(ArtikelNr).Steuer
                    SteuerTotal(AktuellerSteuerIndex) = Rechnungsdaten.DruckArtikel(ArtikelNr).Menge * Rechnungsdaten.DruckArtikel(ArtikelNr).Preis
                    SteuerSumme(AktuellerSteuerIndex) += SteuerTotal(AktuellerSteuerIndex) / (100 + AktuelleSteuer) * AktuelleSteuer
                    SteuerSummeBrutto(AktuellerSteuerIndex) += SteuerTotal(AktuellerSteuerIndex) / (100 + AktuelleSteuer) * 100
                    GesamtSumme += SteuerTotal(AktuellerSteuerIndex)
                    ' Artikel wird ausgegeben
                    Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    ' The quantity is right-aligned in a box from 0 to 3, so it ends just left of
                    ' the item text at 3.5.
                    Report.WriteBox(0, RenderHoehe, LinkeMarge + 1, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(ArtikelNr).Menge.ToString())

                    If DruckFormular(Formularnummer).Einzelpreise Then

                        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                        If My.Settings.NettoAufRechnung Then
                            ' The net unit price is derived from the gross price: 11.90 at 19%
                            ' gives 11.90 / 119 * 100 = 10.00. FormatNumber rounds it to two
                            ' decimals for display only.
                            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(ArtikelNr).Preis / (Rechnungsdaten.DruckArtikel(ArtikelNr).Steuer + 100) * 100, 2))
                        Else
                            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(ArtikelNr).Preis, 2))
                        End If

                    End If

                    Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                    If My.Settings.NettoAufRechnung Then
                        ' The net line total multiplies the net unit price by the quantity.
                        ' Example: 3 × 10.00 = 30.00. The gross total added to GesamtSumme for the
                        ' same line is 35.70.
                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(ArtikelNr).Preis / (Rechnungsdaten.DruckArtikel(ArtikelNr).Steuer + 100) * 100 * Rechnungsdaten.DruckArtikel(ArtikelNr).Menge, 2))
                    Else
                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(ArtikelNr).Preis * Rechnungsdaten.DruckArtikel(ArtikelNr).Menge, 2))
                    End If


                    If DruckFormular(Formularnummer).Steuerflags Then
                        Report.TextAlignment = TextAlignment.Right
                        ' The flag for the rate's slot is printed right-aligned against 14,
                        ' between the item text and the unit price.
                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 6, VpeControl.VFREE, SteuerFlag(AktuellerSteuerIndex))
                    End If

                    If DruckFormular(Formularnummer).Artikelnummern Then
                        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                        ' The article number is written at the same position and height as the
                        ' item name. Both boxes start at 3.5.
                        Report.WriteBox(LinkeMarge + 1.5, RenderHoehe, RechteMarge, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(ArtikelNr).Artikelnummer)
                    End If

                    Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    If DruckFormular(Formularnummer).ArtikelZusatztext And Rechnungsdaten.DruckArtikel(ArtikelNr).Zusatztext <> "" Then
                        ' The item text box ends at 13 so it does not run into the number columns.
                        ' Its height, which grows with the extra text line, decides the cursor
                        ' step below.
                        Report.WriteBox(LinkeMarge + 1.5, RenderHoehe, RechteMarge - 7, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(ArtikelNr).Artikelbezeichnung & vbNewLine & Rechnungsdaten.DruckArtikel(ArtikelNr).Zusatztext)
                    Else
                        Report.WriteBox(LinkeMarge + 1.5, RenderHoehe, RechteMarge - 7, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(ArtikelNr).Artikelbezeichnung)
                    End If

                    RenderHoehe += Report.nHeight
                    If DruckFormular(Formularnummer).ZeilenabstandGroesser Then
                        RenderHoehe += 0.1
                    End If
                    ' The flag is set only after the item is printed, so the inner loop below
                    ' cannot pick up the parent itself.
                    Rechnungsdaten.DruckArtikel(ArtikelNr).AngezeigtTemp = True


                    ' The page break is checked after each line, so a single line may extend past
                    ' 24 before the break. The old page is closed with a rule and a footer, and
                    ' the new page restarts at 5 with the column header repeated.
                    If RenderHoehe > 24 Then
                        RenderHoehe += 0.1
                        Report.Line(LinkeMarge, RenderHoehe, RechteMarge, RenderHoehe)
                        RenderHoehe += 0.1
                        SchreibeA4Footer(Report, Formularnummer)
                        Report.PageBreak()
                        RenderHoehe = 5

                        ' Kopfleiste bei Seitenumbruch
                        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Menge")
                        Report.WriteBox(LinkeMarge + 1.5, RenderHoehe, RechteMarge, VpeControl.VFREE, "Artikelbezeichnung")
                        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                        If DruckFormular(Formularnummer).Einzelpreise Then
                            If My.Settings.NettoAufRechnung Then
                                Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, "Einzel netto")
                            Else
                                Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, "Einzel")
                            End If
                        End If
                        If My.Settings.NettoAufRechnung Then
                            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Gesamt netto")
                        Else
                            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Gesamt")
                        End If
                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 6, VpeControl.VFREE, "Steuer")
                        RenderHoehe += Report.nHeight
                        RenderHoehe += 0.1
                        Report.Line(LinkeMarge, RenderHoehe, RechteMarge, RenderHoehe)
                        RenderHoehe += 0.2
                    End If

                    ' A second full scan prints, directly below the current item, every unprinted
                    ' entry whose InterneSubID equals this item's InterneID. A sub-item stored at
                    ' a lower index than its parent has already been reached by the outer loop and
                    ' printed there as a standalone line.
                    For ArtikelNr2 As Integer = 1 To 1000 Step 1

                        If Rechnungsdaten.DruckArtikel(ArtikelNr2).Artikelbezeichnung <> "" And
                     Rechnungsdaten.DruckArtikel(ArtikelNr2).AngezeigtTemp = False And
                     Rechnungsdaten.DruckArtikel(ArtikelNr2).InterneSubID = Rechnungsdaten.DruckArtikel(ArtikelNr).InterneID Then

                            ' Zero-price sub-items follow their own setting,
                            ' NullPreisInfoartikelNichtdrucken, separate from the one for main
                            ' items. A skipped sub-item is flagged so the outer loop does not
                            ' print it later.
                            If My.Settings.NullPreisInfoartikelNichtdrucken = True And Rechnungsdaten.DruckArtikel(ArtikelNr2).Preis = 0 Then
                                ' Artikel wird nicht ausgegeben, da NullPreisInfoartikelNichtdrucken = True enspricht
                                ' und der Preis 0 ist
                                Rechnungsdaten.DruckArtikel(ArtikelNr2).AngezeigtTemp = True
                            Else
                                ' Sub-items go into the same tax slots and the same grand total as
                                ' main items, so the sums below cover every printed line.
                                AktuellerSteuerIndex = GetSteuerIndex(Rechnungsdaten.DruckArtikel(ArtikelNr2).Steuer)
                                AktuelleSteuer = Rechnungsdaten.DruckArtikel(ArtikelNr2).Steuer
                                SteuerTotal(AktuellerSteuerIndex) = Rechnungsdaten.DruckArtikel(ArtikelNr2).Menge * Rechnungsdaten.DruckArtikel(ArtikelNr2).Preis
                                SteuerSumme(AktuellerSteuerIndex) += SteuerTotal(AktuellerSteuerIndex) / (100 + AktuelleSteuer) * AktuelleSteuer
                                SteuerSummeBrutto(AktuellerSteuerIndex) += SteuerTotal(AktuellerSteuerIndex) / (100 + AktuelleSteuer) * 100
                                GesamtSumme += SteuerTotal(AktuellerSteuerIndex)
                                ' Artikel wird ausgegeben
                                Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                                Report.WriteBox(0, RenderHoehe, LinkeMarge + 1, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(ArtikelNr2).Menge.ToString())
                                If DruckFormular(Formularnummer).Einzelpreise Then
                                    Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                                    If My.Settings.NettoAufRechnung Then
                                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(ArtikelNr2).Preis / (Rechnungsdaten.DruckArtikel(ArtikelNr2).Steuer + 100) * 100, 2))
                                    Else
                                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(ArtikelNr2).Preis, 2))
                                    End If
                                End If

                                Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                                If My.Settings.NettoAufRechnung Then
                                    Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(ArtikelNr2).Preis / (Rechnungsdaten.DruckArtikel(ArtikelNr2).Steuer + 100) * 100 * Rechnungsdaten.DruckArtikel(ArtikelNr2).Menge, 2))
                                Else
                                    Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(ArtikelNr2).Preis * Rechnungsdaten.DruckArtikel(ArtikelNr2).Menge, 2))
                                End If

                                If DruckFormular(Formularnummer).Steuerflags Then
                                    Report.TextAlignment = TextAlignment.Right
                                    Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 6, VpeControl.VFREE, SteuerFlag(AktuellerSteuerIndex))
                                End If

                                If DruckFormular(Formularnummer).Artikelnummern Then
                                    Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                                    Report.WriteBox(LinkeMarge + 1.5, RenderHoehe, RechteMarge, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(ArtikelNr2).Artikelnummer)
                                End If

                                Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                                If DruckFormular(Formularnummer).ArtikelZusatztext And Rechnungsdaten.DruckArtikel(ArtikelNr2).Zusatztext <> "" Then
                                    Report.WriteBox(LinkeMarge + 1.5, RenderHoehe, RechteMarge - 7, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(ArtikelNr2).Artikelbezeichnung & vbNewLine & Rechnungsdaten.DruckArtikel(ArtikelNr2).Zusatztext)
                                Else
                                    Report.WriteBox(LinkeMarge + 1.5, RenderHoehe, RechteMarge - 7, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(ArtikelNr2).Artikelbezeichnung)
                                End If


                                RenderHoehe += Report.nHeight
                                If DruckFormular(Formularnummer).ZeilenabstandGroesser Then
                                    RenderHoehe += 0.1
                                End If
                                Rechnungsdaten.DruckArtikel(ArtikelNr2).AngezeigtTemp = True


                                ' The same break rule as for main items applies inside the
                                ' sub-item scan, so a long group of sub-items can also span pages.
                                If RenderHoehe > 24 Then
                                    RenderHoehe += 0.1
                                    Report.Line(LinkeMarge, RenderHoehe, RechteMarge, RenderHoehe)
                                    RenderHoehe += 0.1
                                    SchreibeA4Footer(Report, Formularnummer)
                                    Report.PageBreak()
                                    RenderHoehe = 5

                                    ' Kopfleiste bei Seitenumbruch
                                    Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                                    Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Menge")
                                    Report.WriteBox(LinkeMarge + 1.5, RenderHoehe, RechteMarge, VpeControl.VFREE, "Artikelbezeichnung")
                                    Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
                                    ' This header follows the Einzelpreise and NettoAufRechnung
                                    ' settings, like the other column headers.
                                    If DruckFormular(Formularnummer).Einzelpreise Then
                                        If My.Settings.NettoAufRechnung Then
                                            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, "Einzel netto")
                                        Else
                                            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 3, VpeControl.VFREE, "Einzel")
                                        End If
                                    End If
                                    If My.Settings.NettoAufRechnung Then
                                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Gesamt netto")
                                    Else
                                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Gesamt")
                                    End If
                                    Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge - 6, VpeControl.VFREE, "Steuer")

                                    RenderHoehe += Report.nHeight
                                    RenderHoehe += 0.1
                                    Report.Line(LinkeMarge, RenderHoehe, RechteMarge, RenderHoehe)
                                    RenderHoehe += 0.2
                                End If
                            End If
                        End If
                    Next


                End If
            End If

        Next

        ' A rule closes the item list before the grand total.
        Report.PenSize = 0
        RenderHoehe += 0.1
        Report.Line(LinkeMarge, RenderHoehe, RechteMarge, RenderHoehe)
        RenderHoehe += 0.1


        ' Gesamtsumme ausgeben
        If DruckFormular(Formularnummer).EndsummeGroesser Then
            With DruckFormular(Formularnummer).SchriftartMittelteil
                Report.SetFont(.Name, CInt(.Size) + 1)
                Report.TextBold = True
                Report.TextItalic = False
            End With
        End If

        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
        ' The label and the amount share one vertical position: the label is left-aligned and the
        ' amount right-aligned in the same full-width box.
        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Summe " & Rechnungsdaten.Zusatztextunten)

        Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right
        ' In demo mode the amount is struck through and marked DEMO. Strike-through is switched
        ' off afterward in both cases so the following text is not affected.
        If DemoModus Then
            Report.TextStrikeOut = True
            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, My.Settings.Waehrungskuerzel & " DEMO " & FormatNumber(GesamtSumme, 2))
        Else
            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, My.Settings.Waehrungskuerzel & " " & FormatNumber(GesamtSumme, 2))
        End If

        Report.TextStrikeOut = False

        ' The gross total is published in a module-level variable, so other code can read it after
        ' printing.
        Global_RechnungsGesamtsumme = GesamtSumme
        RenderHoehe += Report.nHeight
        RenderHoehe += 0.05

        ' The footer font is restored only when the total used the larger font. Otherwise the
        ' footer font from the item list is still active.
        If DruckFormular(Formularnummer).EndsummeGroesser Then
            With DruckFormular(Formularnummer).SchriftartFuss
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
        End If

        ' Nachdruck-Info
        If NachdruckInfo <> "" Then
            Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, "Nachdruck-Zusatzinfo: " & NachdruckInfo)
            RenderHoehe += Report.nHeight
        End If

        ' Two rules 0.15 apart separate the totals from the tax breakdown.
        RenderHoehe += 0.1
        Report.Line(LinkeMarge, RenderHoehe, RechteMarge, RenderHoehe)
        RenderHoehe += 0.05


        RenderHoehe += 0.1
        Report.Line(LinkeMarge, RenderHoehe, RechteMarge, RenderHoehe)

        RenderHoehe += 0.1

        ' Steuerliste ausgeben
        If DruckFormular(Formularnummer).Steuer = True Then
            ' Slots 1 to 4 are listed, and a slot appears only if something was booked to it. Each
            ' line reads, for example, "19% MwSt von 100.00 = 19.00  brutto 19%: 119.00", where
            ' the gross value is SteuerSumme plus SteuerSummeBrutto.
            For i = 1 To 4 Step 1
                If SteuerSumme(i) <> 0 Or SteuerSummeBrutto(i) <> 0 Then
                    ' A page break is taken before a tax line once the cursor is past 24. Unlike
                    ' the item list, no rule or column header is written on the new page.
                    If RenderHoehe > 24 Then
                        SchreibeA4Footer(Report, Formularnummer)
                        Report.PageBreak()
                        RenderHoehe = 5
                    End If
                    Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
                    If DruckFormular(Formularnummer).Steuerflags Then
                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, SteuerFlag(i) & " : " & Steuersatz(i).ToString & "% MwSt von")
                    Else
                        Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, Steuersatz(i).ToString & "% MwSt von")
                    End If

                    Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Right

                    Report.WriteBox(LinkeMarge + 3, RenderHoehe, LinkeMarge + 5.5, VpeControl.VFREE, FormatNumber(SteuerSummeBrutto(i), 2) & " =")
                    Report.WriteBox(LinkeMarge + 5, RenderHoehe, LinkeMarge + 7.2, VpeControl.VFREE, FormatNumber(SteuerSumme(i), 2))
                    Report.WriteBox(LinkeMarge + 8, RenderHoehe, LinkeMarge + 10.5, VpeControl.VFREE, "brutto " & Steuersatz(i).ToString & "%:")
                    Report.WriteBox(LinkeMarge + 10.5, RenderHoehe, LinkeMarge + 12.7, VpeControl.VFREE, FormatNumber(SteuerSumme(i) + SteuerSummeBrutto(i), 2))
                    RenderHoehe += Report.nHeight
                End If
            Next
            RenderHoehe += 0.2
        End If
        ' The hospitality text, entry 3 of RTFTexteFuerRechnungen, follows with its own page-break
        ' check and a separating rule.
        If DruckFormular(Formularnummer).Bewirtungstext Then
            If RenderHoehe > 24 Then
                SchreibeA4Footer(Report, Formularnummer)
                Report.PageBreak()
                RenderHoehe = 5
            End If
            RenderHoehe += 0.1
            Report.Line(LinkeMarge, RenderHoehe, RechteMarge, RenderHoehe)
            RenderHoehe += 0.1
            With DruckFormular(Formularnummer).SchriftartFuss
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
            Report.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
            Report.WriteBox(LinkeMarge, RenderHoehe, RechteMarge, VpeControl.VFREE, RTFTexteFuerRechnungen(3))
            RenderHoehe += Report.nHeight
        End If

        ' The fiscal block is printed only when a link is present. In QR mode an image is
        ' generated from EFSTA_TRAC_Code into the data directory's Temp folder, named after the
        ' invoice number, and then placed at QRCodeSize width.
        If EFSTA_TRAC_Link <> "" Then

            If My.Settings.EFSTA_QRCode = True Then
                Dim QR_Filename As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Temp", Rechnungsdaten.Rechnungsnummer.ToString() & ".png")
                ErstelleQRCode(EFSTA_TRAC_Code, QR_Filename)
                Report.Picture(LinkeMarge, RenderHoehe, LinkeMarge + My.Settings.QRCodeSize, VpeControl.VFREE, QR_Filename)
                RenderHoehe += Report.nHeight

            Else
                ' Without QR mode, the link itself may be printed as a Code 128 barcode 6.7 units
                ' wide and 1.5 tall, with 0.2 spacing above and below.
                If My.Settings.FiskalnummerAlsBarcode = True Then
                    RenderHoehe += 0.2
                    Report.BarcodeAlignment = BarcodeAlignment.Center
                    Report.Barcode(LinkeMarge, RenderHoehe, LinkeMarge + 6.7, RenderHoehe + 1.5, BarcodeType.Code128, EFSTA_TRAC_Link, "")
                    RenderHoehe += Report.nHeight
                    RenderHoehe += 0.2
                End If


            End If

            ' Under Option Compare Text this label check ignores case. On a match the failure
            ' notice is printed instead of the link text. Otherwise the link is written as text
            ' only in QR mode.
            If EFSTA_TRAC_Label = "Sicherheitseinrichtung ausgefallen" Then
                Report.TextAlignment = TextAlignment.Left
                Report.WriteBox(LinkeMarge, RenderHoehe, 19, VpeControl.VFREE, "Sicherheitseinrichtung ausgefallen")
                RenderHoehe += Report.nHeight
            Else
                If My.Settings.EFSTA_QRCode = True Then
                    Report.TextAlignment = TextAlignment.Left
                    Report.WriteBox(LinkeMarge, RenderHoehe, 19, VpeControl.VFREE, EFSTA_TRAC_Link)
                    RenderHoehe += Report.nHeight

                End If

            End If
        End If

        ' IstLetzteSeite is true only during this final footer call and is cleared right after, so
        ' a later print starts with the flag false.
        IstLetzteSeite = True
        SchreibeA4Footer(Report, Formularnummer)
        IstLetzteSeite = False

    End Sub

#End Region

#Region "Rechnungsdruck auf VPE - Thermo"
#End Region

End Module
