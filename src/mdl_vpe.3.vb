' Lays out one receipt on a VPE document as a single column 7.2 units wide, from top to bottom.
' The shared module-level cursor RenderHoehe holds the current top edge, and each block advances
' it by the height of the box it just wrote (Report.nHeight) plus fixed gaps. The routine picks
' the layout entry from DruckFormular by name, then draws the optional blocks, the item lines with
' their attached sub-items, the total, the tax breakdown, the footers and the fiscal code. It also
' adds up net and tax amounts per tax index, and stores the gross total in
' Global_RechnungsGesamtsumme. Option Compare Text makes every = and <> on strings below
' case-insensitive, including the form-name lookup and the outage-label check.
Option Compare Text

Imports IDEALSoftware.VpeEnhanced


Partial Module mdl_vpe

    ''' <summary>
    ''' Report must already be an open VPE document. Only the first 12 characters of Formular take
    ''' part in the lookup. At the end the page height is set to the height actually used, so each
    ''' call produces one page sized to its content.
    ''' </summary>
    Public Sub GeneriereRechnungsdruckBON(ByVal Report As VpeControl, ByVal Formular As String, ByVal LinkerOffset As Double, ByVal ObererOffset As Double, ByVal Rechnungsdaten As DruckStructure)
        ' Stays 0 when no entry matches, because the search below starts at index 1.
        Dim NummerFormular As Integer = 0
        ' RenderHoehe is shared module state, not a local. It is reset here so every receipt
        ' starts at the top edge, and every box below is placed at its current value.
        RenderHoehe = 0
        ' A pen size of 0 leaves WriteBox boxes without a frame. The room and issue-number boxes
        ' raise it to 0.05 to draw a border and then set it back to 0.
        Report.PenSize = 0



        Report.SetPrintOffset(LinkerOffset, ObererOffset)

        ' The search covers entries 1 to 30 and stops at the first match, so a duplicate
        ' Bezeichnung resolves to the lowest index. The match ignores case, and Left returns the
        ' whole string when Formular is shorter than 12 characters.
        For i As Integer = 1 To 30
            If DruckFormular(i).Bezeichnung = Microsoft.VisualBasic.Left(Formular, 12) Then
                NummerFormular = i
                Exit For
            End If
        Next

        ' An unknown form aborts after the message, before anything is drawn or PageHeight is set.
        If NummerFormular = 0 Then
            MsgBox("Der Druckroutine wurde kein gültiges Formular übergeben")
            Exit Sub
        End If

        ' Logogroesse selects the picture box: 0 spans 0 to 7.2, 1 spans 1 to 6.2, and 2 spans 2
        ' to 5.2, so each size is centred. Any other value draws nothing, but RenderHoehe still
        ' grows by Report.nHeight, which then refers to whatever object was placed last.
        If DruckFormular(NummerFormular).Logo <> "" Then
            Select Case DruckFormular(NummerFormular).Logogroesse
                Case 0
                    Call Report.Picture(0, RenderHoehe, 7.2, VpeControl.VFREE, DruckFormular(NummerFormular).Logo)
                Case 1
                    Call Report.Picture(1, RenderHoehe, 6.2, VpeControl.VFREE, DruckFormular(NummerFormular).Logo)
                Case 2
                    Call Report.Picture(2, RenderHoehe, 5.2, VpeControl.VFREE, DruckFormular(NummerFormular).Logo)
            End Select
            RenderHoehe = RenderHoehe + Report.nHeight
            RenderHoehe = RenderHoehe + 0.2
        End If

        ' The header is the rich text in RTFTexteFuerRechnungen(0), centred in the header font.
        ' VFREE lets VPE compute the bottom edge, and nHeight then gives the height that was
        ' actually used.
        If DruckFormular(NummerFormular).Kopftext Then
            With DruckFormular(NummerFormular).SchriftartKopf
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
            Report.TextAlignment = TextAlignment.Center
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, RTFTexteFuerRechnungen(0))
            RenderHoehe = RenderHoehe + Report.nHeight
            RenderHoehe = RenderHoehe + 0.2
        End If

        ' The mid-section font becomes the default from here on. The blocks below that change font
        ' switch back to it when they finish.
        With DruckFormular(NummerFormular).SchriftartMittelteil
            Report.SetFont(.Name, .Size)
            Report.TextBold = .Bold
            Report.TextItalic = .Italic
        End With
        Report.TextAlignment = TextAlignment.Left


        ' The customer name block is framed by 0.4 gaps before and after. The underline is
        ' switched off right after the caption, so the name itself is not underlined.
        If GlobalKundenname <> "" Then
            Report.TextAlignment = TextAlignment.Left
            RenderHoehe = RenderHoehe + 0.4
            Report.TextUnderline = True
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "Rechnungsempfänger:")
            Report.TextUnderline = False
            RenderHoehe = RenderHoehe + Report.nHeight
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, GlobalKundenname)
            RenderHoehe = RenderHoehe + Report.nHeight
            RenderHoehe = RenderHoehe + 0.4
        End If


        ' The copy marker is printed at a fixed 20 point size and then the mid-section font is
        ' restored. Without that restore, the room and issue-number blocks would inherit the 20
        ' point size.
        If Rechnungskopie Then
            With DruckFormular(NummerFormular).SchriftartMittelteil
                Report.SetFont(.Name, 20)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
            RenderHoehe = RenderHoehe + 0.4
            Report.TextAlignment = TextAlignment.Center
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "DUPLIKAT")
            RenderHoehe += Report.nHeight + 0.4
            With DruckFormular(NummerFormular).SchriftartMittelteil
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
        End If

        ' Payment type 1 is the one Abrechnung fills for this receipt.
        If Rechnungsdaten.ZimmerBuchungsNummer <> "" And Not Zahlungsarten(1).Infoprint Then
            ' VB's And evaluates both conditions. The guest line is centred and followed by a
            ' framed, bold room box from 2 to 5.2. The bold header font stays active into the
            ' issue-number block and is replaced only when the mid-section font is restored after
            ' it.
            RenderHoehe = RenderHoehe + 0.6
            Report.TextAlignment = TextAlignment.Center
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "Zimmerbuchung: " & Rechnungsdaten.ZimmerGast & " (" & Rechnungsdaten.ZimmerBuchungsNummer & ")")
            RenderHoehe += Report.nHeight + 0.2
            With DruckFormular(NummerFormular).SchriftartKopf
                Report.SetFont(.Name, .Size)
                Report.TextBold = True
            End With
            Report.PenSize = 0.05
            Report.TextAlignment = TextAlignment.Center
            Call Report.WriteBox(2, RenderHoehe, 5.2, VpeControl.VFREE, "Zimmer: " & Rechnungsdaten.Zimmernummer)
            RenderHoehe += Report.nHeight + 0.3
            Report.PenSize = 0
            RenderHoehe = RenderHoehe + 0.2
        End If
        ' Prints the prefix from the settings, then the number in a framed box whose size is the
        ' header size plus 10. For example, 9 becomes 19. CInt rounds half to even first, so 8.5
        ' gives 8 before the 10 is added.
        If DruckFormular(NummerFormular).AusgabenummerDrucken And Rechnungsdaten.Ausgabenummer <> 0 Then
            RenderHoehe = RenderHoehe + 0.4
            Report.TextAlignment = TextAlignment.Center
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, My.MySettings.Default.AusgabenummerPrefix)
            RenderHoehe += Report.nHeight + 0.3
            With DruckFormular(NummerFormular).SchriftartKopf
                Report.SetFont(.Name, CInt(.Size) + 10)
                Report.TextBold = True
            End With
            Report.PenSize = 0.05
            Report.TextAlignment = TextAlignment.Center
            Call Report.WriteBox(2, RenderHoehe, 5.2, VpeControl.VFREE, Rechnungsdaten.Ausgabenummer.ToString)
            RenderHoehe += Report.nHeight + 0.3
            Report.PenSize = 0
            RenderHoehe = RenderHoehe + 0.2
        End If
        ' Date, table and receipt number lines all use the mid-section font, left-aligned.
        With DruckFormular(NummerFormular).SchriftartMittelteil
            Report.SetFont(.Name, .Size)
            Report.TextBold = .Bold
            Report.TextItalic = .Italic
        End With
        Report.TextAlignment = TextAlignment.Left
        ' Date and time come from one value, each in the short format of the current culture.
        If DruckFormular(NummerFormular).Datum Then
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "Datum: " & Rechnungsdaten.Datum.ToShortDateString & "   Zeit: " & Rechnungsdaten.Datum.ToShortTimeString)
            RenderHoehe = RenderHoehe + Report.nHeight
        End If
        ' A seat of -1 means no seat suffix. The screen name from Tischliste wins over the bare
        ' number: table 5, seat 2 with no screen name prints "Tisch: 5/2". With
        ' Garderobentextandrucken set, only the identifier is printed, without the caption and
        ' without the seat.
        If DruckFormular(NummerFormular).Tischnummer Then
            Dim Sitzplatz As String = ""
            If Rechnungsdaten.Sitzplatz <> -1 Then Sitzplatz = "/" & Rechnungsdaten.Sitzplatz.ToString
            Dim TischID As String
            If Tischliste(Rechnungsdaten.Tischnummer).NameBildschirm <> "" Then
                TischID = Tischliste(Rechnungsdaten.Tischnummer).NameBildschirm
            Else
                TischID = Rechnungsdaten.Tischnummer.ToString
            End If
            If My.MySettings.Default.Garderobentextandrucken = True Then
                Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, TischID)
            Else
                Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "Tisch: " & TischID & Sitzplatz)
            End If
            RenderHoehe = RenderHoehe + Report.nHeight
        End If
        ' A receipt number of 0 prints the prefix alone, without a trailing number.
        If DruckFormular(NummerFormular).Belegnummer Then
            If Rechnungsdaten.Rechnungsnummer = 0 Then
                Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, Rechnungsdaten.RechnungsPrefix)
            Else
                Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, Rechnungsdaten.RechnungsPrefix & " " & Rechnungsdaten.Rechnungsnummer.ToString)
            End If
            RenderHoehe = RenderHoehe + Report.nHeight
        End If
        RenderHoehe = RenderHoehe + 0.1

        ' The dashed variant is a text row with a fixed bottom at RenderHoehe + 0.6 instead of
        ' VFREE. The solid variant is a line plus a fixed 0.1 step.
        If My.MySettings.Default.Strichliert Then
            Call Report.WriteBox(0, RenderHoehe, 7.2, RenderHoehe + 0.6, "- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - ")
            RenderHoehe = RenderHoehe + Report.nHeight
        Else
            Call Report.Line(0, RenderHoehe, 7.2, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
        End If

        ' These arrays are indexed by the result of GetSteuerIndex (0 to 5). BruttoMenge only
        ' holds the current line's gross and is overwritten for each item. For example, gross
        ' 11.90 at 19 gives tax 11.90/119*19 = 1.90 and net 11.90/119*100 = 10.00.
        Dim MwStInKaufPreis(5), OhneMwSt(5), BruttoMenge(5) As Double
        Dim BruttoSumme As Double = 0
        Dim SteuerID As Double = 0
        Dim SteuerIndex As Integer = 0
        Dim FontAdd As Double = 0
        ' FontAdd widens the quantity column for larger fonts. Size 10 gives 0.2, so quantities
        ' use 0 to 0.8 and item text starts at 0.8. Sizes up to 8 give 0.
        If DruckFormular(NummerFormular).SchriftartMittelteil.Size > 8 Then
            FontAdd = (DruckFormular(NummerFormular).SchriftartMittelteil.Size - 8) / 10
        End If


        If DruckFormular(NummerFormular).ZeilenabstandGroesser Then
            RenderHoehe = RenderHoehe + 0.1
        End If
        Report.PenSize = 0
        ' AngezeigtTemp marks items already printed. It is cleared for all 1000 slots first, so
        ' flags left over from an earlier call do not hide items.
        For i As Integer = 1 To 1000
            Rechnungsdaten.DruckArtikel(i).AngezeigtTemp = False
        Next i

        For i As Integer = 1 To 1000
            ' Slots with an empty Artikelbezeichnung are unused. An item only nests under its
            ' parent when the parent is met first in this loop. A child stored before its parent,
            ' or under a skipped parent, is reached here as an ordinary line without the " - "
            ' prefix.
            If Rechnungsdaten.DruckArtikel(i).Artikelbezeichnung <> "" And Not Rechnungsdaten.DruckArtikel(i).AngezeigtTemp Then
                ' A skipped zero-price item is flagged as done and contributes nothing to the
                ' totals.
                If My.MySettings.Default.NullPreisArtikelNichtdrucken And Rechnungsdaten.DruckArtikel(i).Preis = 0 Then
                    Rechnungsdaten.DruckArtikel(i).AngezeigtTemp = True
                    Continue For ' ** Artikel überspringen
                End If
                ' Every printed item adds to the net, tax and gross sums of its tax index, so the
                ' total always equals the sum of the printed lines.
                SteuerIndex = GetSteuerIndex(Rechnungsdaten.DruckArtikel(i).Steuer)
                SteuerID = Rechnungsdaten.DruckArtikel(i).Steuer
                BruttoMenge(SteuerIndex) = Rechnungsdaten.DruckArtikel(i).Menge * Rechnungsdaten.DruckArtikel(i).Preis
                MwStInKaufPreis(SteuerIndex) += (BruttoMenge(SteuerIndex) / (100 + SteuerID)) * SteuerID
                OhneMwSt(SteuerIndex) += (BruttoMenge(SteuerIndex) / (100 + SteuerID)) * 100
                BruttoSumme += BruttoMenge(SteuerIndex)
                Dim breite As Double
                Dim Mengentext As String
                Report.TextAlignment = TextAlignment.Center
                Mengentext = ""
                ' Quantities whose text exceeds 3 characters, such as 1000 or 1,25, do not fit the
                ' narrow column. The column gets a blank, and the quantity moves to its own first
                ' line of the item text. Without unit prices that line also shows the price, for
                ' example "1,25 x 4,00".
                If Rechnungsdaten.DruckArtikel(i).Menge.ToString.Length > 3 Then
                    If DruckFormular(NummerFormular).Einzelpreise Then
                        Mengentext = Rechnungsdaten.DruckArtikel(i).Menge.ToString & " x " & vbNewLine
                    Else
                        Mengentext = Rechnungsdaten.DruckArtikel(i).Menge.ToString & " x " & FormatNumber(Rechnungsdaten.DruckArtikel(i).Preis, 2) & vbNewLine
                    End If
                    Call Report.WriteBox(0, RenderHoehe, 0.6 + FontAdd, VpeControl.VFREE, " ")
                Else
                    Call Report.WriteBox(0, RenderHoehe, 0.6 + FontAdd, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(i).Menge.ToString)
                End If

                ' With unit prices on, the price sits right-aligned in 4.2 to 5.8 and the text
                ' column ends at 4.7. Otherwise the text runs to 5.7.
                If DruckFormular(NummerFormular).Einzelpreise Then
                    Report.TextAlignment = TextAlignment.Right
                    If Rechnungsdaten.DruckArtikel(i).Preis <> 0 Then
                        Call Report.WriteBox(4.2, RenderHoehe, 5.8, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(i).Preis, 2))
                    End If
                    breite = 4.7
                Else
                    breite = 5.7
                End If

                Report.TextAlignment = TextAlignment.Right
                ' The line total occupies 5.5 to 7.2 and is left out for zero-price items.
                If Rechnungsdaten.DruckArtikel(i).Preis <> 0 Then
                    Call Report.WriteBox(5.5, RenderHoehe, 7.2, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(i).Preis * Rechnungsdaten.DruckArtikel(i).Menge, 2))
                End If

                ' The tax flag gets a 0.4-wide box centred on the end of the text column: 4.5 to
                ' 4.9, or 5.5 to 5.9.
                If DruckFormular(NummerFormular).Steuerflags Then
                    Report.TextAlignment = TextAlignment.Left
                    Call Report.WriteBox(breite - 0.2, RenderHoehe, breite + 0.2, VpeControl.VFREE, SteuerFlag(SteuerIndex))
                End If
                Dim zusatztext2, Artikeltext2 As String
                zusatztext2 = ""
                If DruckFormular(NummerFormular).ArtikelZusatztext And Rechnungsdaten.DruckArtikel(i).Zusatztext <> "" Then
                    Artikeltext2 = vbNewLine & Rechnungsdaten.DruckArtikel(i).Zusatztext
                Else
                    Artikeltext2 = ""
                End If
                Report.TextAlignment = TextAlignment.Left
                ' The text box is written last in the row, so the nHeight added next is its
                ' height, including wrapped lines and a moved quantity line. This keeps taller
                ' item texts from being overlapped.
                Call Report.WriteBox(0.6 + FontAdd, RenderHoehe, breite, VpeControl.VFREE, Mengentext & zusatztext2 & Rechnungsdaten.DruckArtikel(i).Artikelbezeichnung & Artikeltext2)
                RenderHoehe = RenderHoehe + Report.nHeight

                Dim Reduced As String = ""
                Dim ReducedPercent As Double
                ' With Normalpreis 5.00 and Preis 4.00, the line reads "statt 5,00 (-20,00%)",
                ' because 100/5*4-100 = -20. If only the percent option is on, the text starts
                ' with a space, which Trim removes.
                If My.MySettings.Default.AlleReduziertenPreiseZeigen Then
                    If Rechnungsdaten.DruckArtikel(i).Preis < Rechnungsdaten.DruckArtikel(i).Normalpreis And Rechnungsdaten.DruckArtikel(i).Normalpreis <> 0 Then
                        Reduced = "statt " & FormatNumber(Rechnungsdaten.DruckArtikel(i).Normalpreis, 2)
                    End If
                End If
                If My.MySettings.Default.AlleReduziertenProzenteZeigen Then
                    If Rechnungsdaten.DruckArtikel(i).Preis < Rechnungsdaten.DruckArtikel(i).Normalpreis And Rechnungsdaten.DruckArtikel(i).Normalpreis <> 0 Then
                        ReducedPercent = 100 / Rechnungsdaten.DruckArtikel(i).Normalpreis * Rechnungsdaten.DruckArtikel(i).Preis - 100
                        Reduced &= " (" & FormatNumber(ReducedPercent, 2) & "%)"
                    End If
                End If
                If Reduced <> "" Then
                    Call Report.WriteBox(0.6 + FontAdd, RenderHoehe, breite, VpeControl.VFREE, Trim(Reduced))
                    RenderHoehe = RenderHoehe + Report.nHeight
                End If
                If DruckFormular(NummerFormular).ZeilenabstandGroesser Then
                    RenderHoehe = RenderHoehe + 0.1
                End If

                ' The parent is flagged before its children are searched, so an item whose
                ' InterneSubID equals its own InterneID is not printed a second time.
                Rechnungsdaten.DruckArtikel(i).AngezeigtTemp = True

                ' Scans all 1000 slots for items whose InterneSubID equals this item's InterneID,
                ' in array order, and prints them indented with " - ". Nesting goes one level
                ' deep: an item attached to a child is not searched here and is reached by the
                ' outer loop as a plain line.
                For j As Integer = 1 To 1000
                    If Rechnungsdaten.DruckArtikel(j).Artikelbezeichnung <> "" And Not Rechnungsdaten.DruckArtikel(j).AngezeigtTemp And Rechnungsdaten.DruckArtikel(j).InterneSubID = Rechnungsdaten.DruckArtikel(i).InterneID Then
                        ' Children use their own zero-price setting,
                        ' NullPreisInfoartikelNichtdrucken, independent of the one for main items.
                        If My.MySettings.Default.NullPreisInfoartikelNichtdrucken And Rechnungsdaten.DruckArtikel(j).Preis = 0 Then
                            Rechnungsdaten.DruckArtikel(j).AngezeigtTemp = True
                            Continue For ' ** Artikel überspringen
                        End If
                        SteuerIndex = GetSteuerIndex(Rechnungsdaten.DruckArtikel(j).Steuer)
                        SteuerID = Rechnungsdaten.DruckArtikel(j).Steuer
                        BruttoMenge(SteuerIndex) = Rechnungsdaten.DruckArtikel(j).Menge * Rechnungsdaten.DruckArtikel(j).Preis
                        MwStInKaufPreis(SteuerIndex) += ((BruttoMenge(SteuerIndex) / (100 + SteuerID)) * SteuerID)
                        OhneMwSt(SteuerIndex) += ((BruttoMenge(SteuerIndex) / (100 + SteuerID)) * 100)
                        BruttoSumme += BruttoMenge(SteuerIndex)
                        Report.TextAlignment = TextAlignment.Center
                        Mengentext = ""
                        If Rechnungsdaten.DruckArtikel(j).Menge.ToString.Length > 3 Then
                            If DruckFormular(NummerFormular).Einzelpreise Then
                                Mengentext = Rechnungsdaten.DruckArtikel(j).Menge.ToString & " x " & vbNewLine
                            Else
                                Mengentext = Rechnungsdaten.DruckArtikel(j).Menge.ToString & " x " & FormatNumber(Rechnungsdaten.DruckArtikel(j).Preis, 2) & vbNewLine
                            End If
                            Call Report.WriteBox(0, RenderHoehe, 0.6 + FontAdd, VpeControl.VFREE, " ")
                        Else
                            Call Report.WriteBox(0, RenderHoehe, 0.6 + FontAdd, VpeControl.VFREE, Rechnungsdaten.DruckArtikel(j).Menge.ToString)
                        End If

                        If DruckFormular(NummerFormular).Einzelpreise Then
                            Report.TextAlignment = TextAlignment.Right
                            If Rechnungsdaten.DruckArtikel(j).Preis <> 0 Then
                                Call Report.WriteBox(4.2, RenderHoehe, 5.8, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(j).Preis, 2))
                            End If
                            breite = 4.7
                        Else
                            breite = 5.7
                        End If
                        Report.TextAlignment = TextAlignment.Right
                        If Rechnungsdaten.DruckArtikel(j).Preis <> 0 Then
                            Call Report.WriteBox(5.5, RenderHoehe, 7.2, VpeControl.VFREE, FormatNumber(Rechnungsdaten.DruckArtikel(j).Preis * Rechnungsdaten.DruckArtikel(j).Menge, 2))
                        End If
                        If DruckFormular(NummerFormular).Steuerflags Then
                            Report.TextAlignment = TextAlignment.Left
                            Call Report.WriteBox(breite - 0.2, RenderHoehe, breite + 0.2, VpeControl.VFREE, SteuerFlag(SteuerIndex))
                        End If
                        zusatztext2 = ""
                        If DruckFormular(NummerFormular).ArtikelZusatztext And Rechnungsdaten.DruckArtikel(j).Zusatztext <> "" Then
                            Artikeltext2 = vbNewLine & Rechnungsdaten.DruckArtikel(j).Zusatztext
                        Else
                            Artikeltext2 = ""
                        End If
                        Report.TextAlignment = TextAlignment.Left
                        Call Report.WriteBox(0.6 + FontAdd, RenderHoehe, breite, VpeControl.VFREE, " - " & Mengentext & zusatztext2 & Rechnungsdaten.DruckArtikel(j).Artikelbezeichnung & Artikeltext2)
                        RenderHoehe = RenderHoehe + Report.nHeight
                        ' Children show only the "statt" price, never the percentage.
                        If My.MySettings.Default.AlleReduziertenPreiseZeigen Then
                            If Rechnungsdaten.DruckArtikel(j).Preis < Rechnungsdaten.DruckArtikel(j).Normalpreis And Rechnungsdaten.DruckArtikel(j).Normalpreis <> 0 Then
                                Call Report.WriteBox(0.6 + FontAdd, RenderHoehe, breite, VpeControl.VFREE, "statt " & FormatNumber(Rechnungsdaten.DruckArtikel(j).Normalpreis, 2))
                                RenderHoehe = RenderHoehe + Report.nHeight
                            End If
                        End If
                        If DruckFormular(NummerFormular).ZeilenabstandGroesser Then
                            RenderHoehe = RenderHoehe + 0.1
                        End If
                        Rechnungsdaten.DruckArtikel(j).AngezeigtTemp = True ' ** Artikel gedruckt
                    End If
                Next
            End If
        Next
        ' Closing separator under the item list, drawn the same way as the one above it.
        Report.PenSize = 0
        RenderHoehe = RenderHoehe + 0.1
        If My.MySettings.Default.Strichliert Then
            Call Report.WriteBox(0, RenderHoehe, 7.2, RenderHoehe + 0.6, "- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - ")
            RenderHoehe = RenderHoehe + Report.nHeight
        Else
            Call Report.Line(0, RenderHoehe, 7.2, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
        End If
        Report.TextAlignment = TextAlignment.Left
        ' If() replaces a Nothing Zusatztextunten with an empty string. This text, the currency
        ' code at 4, the total and the optional demo text all share one row. Only the height of
        ' the last box written there is added afterwards.
        Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, If(Rechnungsdaten.Zusatztextunten, ""))

        Call Report.WriteBox(4, RenderHoehe, 7.2, VpeControl.VFREE, My.MySettings.Default.Waehrungskuerzel)

        ' The larger total font is set after the currency code is written, so only the amounts on
        ' this row and the next use it.
        If DruckFormular(NummerFormular).EndsummeGroesser Then
            With DruckFormular(NummerFormular).SchriftartMittelteil
                Report.SetFont(.Name, CInt(.Size) + 1)
                Report.TextBold = True
                Report.TextItalic = False
            End With
        End If
        Report.TextAlignment = TextAlignment.Right
        Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, FormatNumber(BruttoSumme, 2))
        ' Other code reads the unrounded gross total from this global; only the printed value is
        ' rounded to 2 places.
        Global_RechnungsGesamtsumme = BruttoSumme
        If DemoModus Then
            ' Drawn into the same right-aligned full-width box as the total, on the same row.
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "DEMO -------")
        End If
        ' The second currency is shown only with a non-zero factor, one row lower. A total of
        ' 20.00 with factor 1.5 prints the configured code followed by 30,00 in brackets.
        If My.MySettings.Default.Zweitwaehrungaktiv And My.MySettings.Default.ZweitwaehrungFaktor <> 0 Then
            Dim Zweitwaehrung As Double
            Zweitwaehrung = BruttoSumme * My.MySettings.Default.ZweitwaehrungFaktor
            RenderHoehe = RenderHoehe + Report.nHeight
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "(" & My.MySettings.Default.ZweitwaehrungKuerzel & " " & FormatNumber(Zweitwaehrung, 2) & ")")
        End If
        ' The extra 0.05 leaves room between the total row and the double rule.
        RenderHoehe = RenderHoehe + Report.nHeight
        RenderHoehe = RenderHoehe + 0.05

        ' Restores the mid-section font after the enlarged total, so the tax lines use normal
        ' text.
        If DruckFormular(NummerFormular).EndsummeGroesser Then
            With DruckFormular(NummerFormular).SchriftartMittelteil
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
        End If

        Call Report.Line(0, RenderHoehe, 7.2, RenderHoehe)
        RenderHoehe = RenderHoehe + 0.05
        Call Report.Line(0, RenderHoehe, 7.2, RenderHoehe)

        RenderHoehe = RenderHoehe + 0.2
        ' Lists only tax indices 1 to 4 that have a non-zero amount, with the rate taken from
        ' Steuersatz. A row reads like "19% MwSt von 10,00 = 1,90". Sums collected under index 0
        ' or 5 appear in the total but not in this list.
        If DruckFormular(NummerFormular).Steuer Then
            For i As Integer = 1 To 4
                If Not MwStInKaufPreis(i) = 0 Or Not OhneMwSt(i) = 0 Then
                    Report.TextAlignment = TextAlignment.Right
                    If DruckFormular(NummerFormular).Steuerflags Then
                        Call Report.WriteBox(0, RenderHoehe, 0.5, VpeControl.VFREE, SteuerFlag(i) & " :")
                    End If
                    Call Report.WriteBox(0, RenderHoehe, 3, VpeControl.VFREE, Steuersatz(i).ToString & "% MwSt von")
                    Call Report.WriteBox(3, RenderHoehe, 5.5, VpeControl.VFREE, FormatNumber(OhneMwSt(i), 2) & " =")
                    Call Report.WriteBox(5, RenderHoehe, 7.2, VpeControl.VFREE, FormatNumber(MwStInKaufPreis(i), 2))
                    RenderHoehe = RenderHoehe + Report.nHeight
                End If
            Next
            RenderHoehe = RenderHoehe + 0.2
        End If

        ' Under EFSTA the till number from the settings is shown, otherwise the station
        ' identifier. Both are followed by the five-digit serial prefix.
        If DruckFormular(NummerFormular).Kassenkennung Then
            Report.TextAlignment = TextAlignment.Center
            If My.MySettings.Default.EFSTA_active Then
                Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "Kasse: " & My.MySettings.Default.EFSTA_Kassennummer & " | " & Programmseriennummer.Prefix5Stellig.ToString)
            Else
                Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, My.MySettings.Default.Stationskennung & " | " & Programmseriennummer.Prefix5Stellig.ToString)
            End If
            RenderHoehe = RenderHoehe + Report.nHeight
            RenderHoehe = RenderHoehe + 0.2
        End If

        ' Footer and info texts are rich texts 1, 4 and 5 of RTFTexteFuerRechnungen, in the footer
        ' font. Each info text is separated from what precedes it by a line with 0.1 gaps.
        If DruckFormular(NummerFormular).Fusstext Then
            With DruckFormular(NummerFormular).SchriftartFuss
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
            Report.TextAlignment = TextAlignment.Center
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, RTFTexteFuerRechnungen(1))
            RenderHoehe = RenderHoehe + Report.nHeight
        End If


        If DruckFormular(NummerFormular).Infotext1 Then
            RenderHoehe = RenderHoehe + 0.1
            Call Report.Line(0, RenderHoehe, 7.2, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
            With DruckFormular(NummerFormular).SchriftartFuss
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
            Report.TextAlignment = TextAlignment.Center
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, RTFTexteFuerRechnungen(4))
            RenderHoehe = RenderHoehe + Report.nHeight
        End If

        If DruckFormular(NummerFormular).Infotext2 Then
            RenderHoehe = RenderHoehe + 0.1
            Call Report.Line(0, RenderHoehe, 7.2, RenderHoehe)
            RenderHoehe = RenderHoehe + 0.1
            With DruckFormular(NummerFormular).SchriftartFuss
                Report.SetFont(.Name, .Size)
                Report.TextBold = .Bold
                Report.TextItalic = .Italic
            End With
            Report.TextAlignment = TextAlignment.Center
            Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, RTFTexteFuerRechnungen(5))
            RenderHoehe = RenderHoehe + Report.nHeight
        End If

        ' The fiscal section appears only when a TRAC link exists. In QR mode a PNG named after
        ' the receipt number is written to the Temp folder and centred. A size of 3 gives 2.1 to
        ' 5.1. The QR image encodes EFSTA_TRAC_Code, while the barcode encodes EFSTA_TRAC_Link.
        If EFSTA_TRAC_Link <> "" Then
            If My.Settings.FiskalnummerAlsBarcode Then
                If My.Settings.EFSTA_QRCode Then
                    Dim QRCodeTemp As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Temp", Rechnungsdaten.Rechnungsnummer.ToString & ".png")
                    ErstelleQRCode(EFSTA_TRAC_Code, QRCodeTemp)
                    Dim QRCodeLinks As Double = (7.2 - My.Settings.QRCodeSize) / 2
                    Call Report.Picture(QRCodeLinks, RenderHoehe, QRCodeLinks + My.Settings.QRCodeSize, VpeControl.VFREE, QRCodeTemp)
                    RenderHoehe = RenderHoehe + Report.nHeight
                ElseIf My.Settings.FiskalnummerAlsBarcode Then
                    ' ** Barcode erstellen
                    RenderHoehe = RenderHoehe + 0.2
                    ' The Code128 barcode spans 0.5 to 6.7 and is 1.5 high. The font is set to 7
                    ' for its caption, then back to the footer size.
                    Report.BarcodeAlignment = IDEALSoftware.VpeEnhanced.BarcodeAlignment.Center
                    Report.FontSize = 7
                    Call Report.Barcode(0.5, RenderHoehe, 6.7, RenderHoehe + 1.5, IDEALSoftware.VpeEnhanced.BarcodeType.Code128, EFSTA_TRAC_Link, String.Empty)
                    Report.FontSize = CInt(DruckFormular(NummerFormular).SchriftartFuss.Size)
                    RenderHoehe = RenderHoehe + Report.nHeight
                    RenderHoehe = RenderHoehe + 0.2
                End If
            End If
            ' The outage label is compared without regard to case. When it matches, that notice
            ' replaces the link text. Otherwise the link is printed as text only in QR mode,
            ' whatever FiskalnummerAlsBarcode says.
            If EFSTA_TRAC_Label = "Sicherheitseinrichtung ausgefallen" Then
                Report.TextAlignment = TextAlignment.Center
                Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "Sicherheitseinrichtung ausgefallen")
                RenderHoehe = RenderHoehe + Report.nHeight
            Else
                If My.Settings.EFSTA_QRCode Then
                    Report.TextAlignment = TextAlignment.Center
                    Call Report.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, EFSTA_TRAC_Link)
                    RenderHoehe = RenderHoehe + Report.nHeight
                End If
            End If
        End If
        ' The page ends exactly at the last element drawn, so the receipt has no blank space below
        ' it.
        Report.PageHeight = RenderHoehe
    End Sub


End Module
