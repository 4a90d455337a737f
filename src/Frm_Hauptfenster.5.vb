' Builds and drives the article tile list of the main window, which shows either the article slots
' or the 30 history slots depending on ZeigeHistory. Each rebuild clears the ListView and
' ImageList together and adds one image per visible slot, so item number and image index stay
' equal and each item's Tag stores its slot number. Click handlers turn that Tag back into
' AktuellerIndex, and the booking, voucher, context-menu, delete and move handlers read
' AktuellerIndex. Article edits go through FRM_Artikel via GlobalerArtikelIndex and
' GlobalBildDatei, and the list is rebuilt after each change.
Option Compare Text

Imports System.ComponentModel
Imports System.IO

Partial Public Class Frm_Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the tiles from the 30 history slots, filtered by the search box. Option Compare
    ''' Text makes the string comparisons and InStr here case-insensitive.
    ''' </summary>
    Public Sub BefuelleArtikelListeMitHistory()

        ' The items and the images are cleared together, so the counter a can serve as both the
        ' item index and the image index.
        ListView_Artikel.Items.Clear()
        ListView_Artikel.SuspendLayout()

        ImageList1.Images.Clear()

        ' Tiles are 4:3. With ScaleX 38 they are 152 by 114 pixels, the same size as the
        ' placeholder bitmap drawn below.
        Dim ScaleX As Integer = 38
        Dim width As Integer = ScaleX * 4
        Dim height As Integer = ScaleX * 3

        ImageList1.ImageSize = New Size(width, height)

        Dim a As Integer = 0

        Dim text As String = ""
        Dim Pfad As String = ""

        For t = 1 To 30
            ' A slot with an empty Artikelbezeichnung counts as empty and gets no tile.
            If ArtikelHistory(t).Artikelbezeichnung <> "" Then
                ' An empty search shows every used slot. Otherwise the search text must occur in
                ' the name or the extra text. The history list does not search the key label or
                ' EAN.
                If TextBox_Suche.Text = "" Or InStr(ArtikelHistory(t).Artikelbezeichnung.ToUpper, TextBox_Suche.Text.ToUpper) <> 0 Or InStr(ArtikelHistory(t).Zusatztext.ToUpper, TextBox_Suche.Text.ToUpper) <> 0 Then
                    ' Comparing a String to Nothing is also true for an empty string. The
                    ' replacement makes sure Path.Combine gets a string.
                    If ArtikelHistory(t).Produktbild = Nothing Then ArtikelHistory(t).Produktbild = ""
                    ' With an empty picture name the path is the picture folder itself.
                    ' File.Exists returns False for a directory, so such slots get the
                    ' placeholder.
                    Pfad = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", ArtikelHistory(t).Produktbild)

                    ' Two decimals in the current culture. For example, a price of 3.5 becomes "€
                    ' 3,50" under German settings.
                    text = "€ " & FormatNumber(ArtikelHistory(t).Preis, 2)

                    If File.Exists(Pfad) Then

                        Dim Produktbild As Image
                        Using fs As Stream = File.OpenRead(Pfad)
                            Produktbild = Image.FromStream(fs)
                        End Using

                        ' The badges are drawn in the photo's own pixel coordinates, before the
                        ' ImageList scales the image to 152 by 114.
                        If My.Settings.PreiseEinblenden Then
                            Using graphics As Graphics = graphics.FromImage(Produktbild)
                                graphics.FillRectangle(Brushes.Black, 1, 5, 70, 22)
                                graphics.DrawString(text, New Font("Microsoft YaHei UI", CSng(10), FontStyle.Regular), Brushes.White, 2, 6)
                            End Using
                        End If

                        ' The price is drawn before text is overwritten with the quantity, so this
                        ' order matters. A quantity of 3 gives a second badge "3x" below the
                        ' price. A quantity of 1 gets no badge, and the quantity badge does not
                        ' depend on PreiseEinblenden.
                        If ArtikelHistory(t).Menge <> 1 Then
                            text = ArtikelHistory(t).Menge.ToString & "x"

                            Using graphics As Graphics = graphics.FromImage(Produktbild)
                                graphics.FillRectangle(Brushes.Black, 1, 30, 70, 22)
                                graphics.DrawString(text, New Font("Microsoft YaHei UI", CSng(10), FontStyle.Regular), Brushes.White, 2, 31)
                            End Using
                        End If

                        ImageList1.Images.Add(Produktbild)

                    Else
                        ' No photo was found, so a white 152 by 114 bitmap gets the placeholder
                        ' resource and the same badges.
                        Dim Platzhalter As Image = New Bitmap(152, 114)

                        Using graphics As Graphics = System.Drawing.Graphics.FromImage(Platzhalter)
                            graphics.Clear(Color.White)
                            graphics.DrawImage(My.Resources.PlatzHalterLight, 0, 0)

                            If My.Settings.PreiseEinblenden Then
                                graphics.FillRectangle(Brushes.Black, 1, 5, 70, 22)
                                graphics.DrawString(text, New Font("Microsoft YaHei UI", CSng(10), FontStyle.Regular), Brushes.White, 2, 6)
                            End If
                        End Using

                        If ArtikelHistory(t).Menge <> 1 Then
                            text = ArtikelHistory(t).Menge.ToString & "x"

                            Using graphics As Graphics = System.Drawing.Graphics.FromImage(Platzhalter)
                                graphics.FillRectangle(Brushes.Black, 1, 30, 70, 22)
                                graphics.DrawString(text, New Font("Microsoft YaHei UI", CSng(10), FontStyle.Regular), Brushes.White, 2, 31)
                            End Using
                        End If

                        ImageList1.Images.Add(Platzhalter)
                    End If

                    ' The item uses image a, which was added just above, so image and item stay
                    ' paired.
                    ListView_Artikel.Items.Add(ArtikelHistory(t).Tastenbeschriftung, a)
                    ' Tag keeps the slot number t, because after filtering the item index a no
                    ' longer matches the slot.
                    ListView_Artikel.Items(a).Tag = t.ToString
                    ListView_Artikel.Items(a).BackColor = Color.White
                    ListView_Artikel.Items(a).ToolTipText = ArtikelHistory(t).Artikelbezeichnung

                    a = a + 1
                End If
            End If
        Next

        ' Passes the list's window handle and 157 by 158, derived from the tile size, with 44
        ' extra pixels in height.
        SetListViewItemPadding(ListView_Artikel.Handle, CShort(width + 5), CShort(height + 44))

        ListView_Artikel.ResumeLayout()


    End Sub

    ''' <summary>
    ''' Main entry point for redrawing the tile list. It resets the selection, marks the active mode
    ''' on the two buttons, and either hands off to the history builder or fills from Artikel slots
    ''' 1 to MaxArtikelAnzahl.
    ''' </summary>
    Public Sub BefuelleArtikelListe()

        ' Every rebuild drops the selection. Callers that want to keep one, as NachVor does, must
        ' set AktuellerIndex again afterwards.
        AktuellerIndex = -1
        Dim ZeilenVorschub As Object = -1


        ' The highlight is inverted: the button of the mode shown is grey and the other one is
        ' white.
        If ZeigeHistory Then
            ' History Buttons einfärben
            Button_Artikel.BackColor = Color.Gainsboro
            Button_History.BackColor = Color.White

            ' The history builder clears and suspends the list itself, so it returns here before
            ' the shared clearing below.
            BefuelleArtikelListeMitHistory()
            Exit Sub
        Else
            ' History Buttons einfärben
            Button_Artikel.BackColor = Color.White
            Button_History.BackColor = Color.Gainsboro

            ListView_Artikel.Items.Clear()
            ListView_Artikel.SuspendLayout()
            ImageList1.Images.Clear()

        End If

        Dim ScaleX As Integer = 38
        Dim width As Integer = ScaleX * 4
        Dim height As Integer = ScaleX * 3

        ImageList1.ImageSize = New Size(width, height)

        Dim a As Integer = 0

        Dim text As String = ""
        Dim Pfad As String = ""

        For t = 1 To MaxArtikelAnzahl
            If Artikel(t).Artikelbezeichnung <> "" Then
                ' The article list searches more fields than the history list: the name, key
                ' label, extra text and EAN.
                If TextBox_Suche.Text = "" _
                    Or InStr(Artikel(t).Artikelbezeichnung.ToUpper, TextBox_Suche.Text.ToUpper) <> 0 _
                    Or InStr(Artikel(t).Tastenbeschriftung.ToUpper, TextBox_Suche.Text.ToUpper) <> 0 _
                    Or InStr(Artikel(t).Zusatztext.ToUpper, TextBox_Suche.Text.ToUpper) <> 0 _
                    Or InStr(Artikel(t).EAN.ToUpper, TextBox_Suche.Text.ToUpper) <> 0 _
                Then
                    If Artikel(t).Produktbild = Nothing Then Artikel(t).Produktbild = ""
                    Pfad = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", Artikel(t).Produktbild)
                    text = "€ " & FormatNumber(Artikel(t).Preis, 2)

                    ' The badge drawing follows the same steps as the history builder. Keep both
                    ' in step when changing the layout.
                    If File.Exists(Pfad) Then
                        Dim Produktbild As Image
                        Using fs As Stream = File.OpenRead(Pfad)
                            Produktbild = Image.FromStream(fs)
                        End Using

                        If My.Settings.PreiseEinblenden Then
                            Using graphics As Graphics = graphics.FromImage(Produktbild)
                                graphics.FillRectangle(Brushes.Black, 1, 5, 70, 22)
                                graphics.DrawString(text, New Font("Microsoft YaHei UI", CSng(10), FontStyle.Regular), Brushes.White, 2, 6)
                            End Using
                        End If

                        If Artikel(t).Menge <> 1 Then
                            text = Artikel(t).Menge.ToString & "x"

                            Using graphics As Graphics = graphics.FromImage(Produktbild)
                                graphics.FillRectangle(Brushes.Black, 1, 30, 70, 22)
                                graphics.DrawString(text, New Font("Microsoft YaHei UI", CSng(10), FontStyle.Regular), Brushes.White, 2, 31)
                            End Using
                        End If

                        ImageList1.Images.Add(Produktbild)
                    Else
                        Dim Platzhalter As Image = New Bitmap(152, 114)

                        Using graphics As Graphics = System.Drawing.Graphics.FromImage(Platzhalter)
                            graphics.Clear(Color.White)
                            graphics.DrawImage(My.Resources.PlatzHalterLight, 0, 0)

                            If My.Settings.PreiseEinblenden Then
                                graphics.FillRectangle(Brushes.Black, 1, 5, 70, 22)
                                graphics.DrawString(text, New Font("Microsoft YaHei UI", CSng(10), FontStyle.Regular), Brushes.White, 2, 6)
                            End If
                        End Using

                        If Artikel(t).Menge <> 1 Then
                            text = Artikel(t).Menge.ToString & "x"

                            Using graphics As Graphics = System.Drawing.Graphics.FromImage(Platzhalter)
                                graphics.FillRectangle(Brushes.Black, 1, 30, 70, 22)
                                graphics.DrawString(text, New Font("Microsoft YaHei UI", CSng(10), FontStyle.Regular), Brushes.White, 2, 31)
                            End Using
                        End If

                        ImageList1.Images.Add(Platzhalter)

                    End If

                    ' The key label is the tile's caption and the full name is its tooltip.
                    ListView_Artikel.Items.Add(Artikel(t).Tastenbeschriftung, a)
                    ' The slot number is stored as a string and read back with CInt in the click
                    ' handler.
                    ListView_Artikel.Items(a).Tag = t.ToString
                    ListView_Artikel.Items(a).BackColor = Color.White
                    ListView_Artikel.Items(a).ToolTipText = Artikel(t).Artikelbezeichnung

                    a = a + 1
                End If
            End If
        Next

        SetListViewItemPadding(ListView_Artikel.Handle, CShort(width + 5), CShort(height + 44))

        ListView_Artikel.ResumeLayout()

    End Sub


    Private Sub ListView_Artikel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView_Artikel.SelectedIndexChanged

        ' An empty selection clears AktuellerIndex. A new selection is only taken over in
        ' MouseClick.
        If ListView_Artikel.SelectedItems.Count = 0 Then
            AktuellerIndex = -1
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Sets AktuellerIndex from the clicked tile's Tag. A left click copies the slot's fields into
    ''' the booking fields, and any other button adjusts the context menu.
    ''' </summary>
    Private Sub ListView_Artikel_MouseClick(sender As Object, e As MouseEventArgs) Handles ListView_Artikel.MouseClick

        If ListView_Artikel.SelectedItems.Count = 0 Then
            AktuellerIndex = -1
            Exit Sub
        End If


        ' Tag holds the slot number, so AktuellerIndex points into Artikel or ArtikelHistory,
        ' whichever ZeigeHistory selects.
        AktuellerIndex = CInt(ListView_Artikel.SelectedItems(0).Tag)


        If e.Button = MouseButtons.Left Then

            If ZeigeHistory Then
                TextBox_Artikelbezeichnung.Text = ArtikelHistory(AktuellerIndex).Artikelbezeichnung
                TextBox_Zusatztext.Text = ArtikelHistory(AktuellerIndex).Zusatztext
                TextBox_Preis.Text = ArtikelHistory(AktuellerIndex).Preis.ToString
                ComboBox_Steuersatz.Text = ArtikelHistory(AktuellerIndex).Steuer.ToString
                TextBox_Menge.Text = ArtikelHistory(AktuellerIndex).Menge.ToString
            Else
                TextBox_Artikelbezeichnung.Text = Artikel(AktuellerIndex).Artikelbezeichnung
                TextBox_Zusatztext.Text = Artikel(AktuellerIndex).Zusatztext
                TextBox_Preis.Text = Artikel(AktuellerIndex).Preis.ToString
                ComboBox_Steuersatz.Text = Artikel(AktuellerIndex).Steuer.ToString
                TextBox_Menge.Text = Artikel(AktuellerIndex).Menge.ToString
            End If

        Else
            ' Runs after AktuellerIndex is set, so the menu items match the tile just clicked.
            KontextMenueArtikelKonfigurieren()

        End If

    End Sub

    ''' <summary>
    ''' Books the double-clicked article using the booking fields the preceding left click filled.
    ''' </summary>
    Private Sub ListView_Artikel_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView_Artikel.MouseDoubleClick

        If ListView_Artikel.SelectedItems.Count = 0 Then Exit Sub
        If AktuellerIndex = -1 Then Exit Sub

        Dim Bezeichnung As String
        If ZeigeHistory Then
            Bezeichnung = ArtikelHistory(AktuellerIndex).Artikelbezeichnung
        Else
            Bezeichnung = Artikel(AktuellerIndex).Artikelbezeichnung
        End If

        ' Books only if the name field still shows the selected slot's name. This confirms the
        ' click handler has already copied this slot's values into the fields.
        If TextBox_Artikelbezeichnung.Text = Bezeichnung Then
            BucheArtikel()
            ' Clears the selection so a later double-click cannot book the same slot without a new
            ' click.
            AktuellerIndex = -1
        End If

    End Sub

    Private Sub Button_Gutschein_Click(sender As Object, e As EventArgs) Handles Button_Gutschein.Click

        ' While the wait cursor is showing the form counts as busy, and the voucher dialog is not
        ' opened.
        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If


        ' The globals are the dialog's input and output. The amount starts at the current total,
        ' and BehandlungsArt 0 means nothing was chosen.
        GlobalPLUS_GutscheinBetrag = GLOBALPLUS_Gesamtbetrag
        GlobalPLUS_GutscheinNummer = ""
        GlobalPLUS_GutscheinBezeichnung = "Gutschein"
        GlobalPLUS_GutscheinBehandlungsArt = 0

        ' Gutscheinfunktion öffnen
        FRM_GutscheinFunktion.ShowDialog()

        ' Nothing is booked if the dialog left the type at 0, the amount at 0, or the name empty.
        If GlobalPLUS_GutscheinBehandlungsArt = (0) Or GlobalPLUS_GutscheinBetrag = 0 Or GlobalPLUS_GutscheinBezeichnung = "" Then
            Exit Sub
        End If

        TextBox_Artikelbezeichnung.Text = GlobalPLUS_GutscheinBezeichnung
        TextBox_Zusatztext.Text = GlobalPLUS_GutscheinNummer
        TextBox_Preis.Text = GlobalPLUS_GutscheinBetrag.ToString
        ' The tax rate comes from GlobalPLUS_GutscheinSteuer, which is read here but not set
        ' before the dialog.
        ComboBox_Steuersatz.Text = GlobalPLUS_GutscheinSteuer.ToString

        ' Type 1 books the voucher with quantity 1. Type 2 books it with -1, which reverses the
        ' sign of the line. Any other type leaves the quantity field unchanged.
        Select Case GlobalPLUS_GutscheinBehandlungsArt
            Case (1)    ' Ausgabe von Gutscheinen

                TextBox_Menge.Text = "1"
            Case (2)

                TextBox_Menge.Text = "-1"

        End Select

        ' BucheArtikel is called after all fields are filled, as in the double-click path.
        BucheArtikel()
        AktuellerIndex = -1

    End Sub

    Private Sub PictureBox_Suche_Click(sender As Object, e As EventArgs) Handles PictureBox_Suche.Click

        ' Toggles the search box. Hiding it also clears the filter and redraws the full list.
        TextBox_Suche.Visible = Not (TextBox_Suche.Visible)

        If TextBox_Suche.Visible Then
            TextBox_Suche.Focus()
        Else
            TextBox_Suche.Text = ""
            BefuelleArtikelListe()

        End If

    End Sub

    Private Sub PictureBox_Kundensuche_Click(sender As Object, e As EventArgs) Handles PictureBox_Kundensuche.Click

        TextBox_GastSuche.Visible = Not (TextBox_GastSuche.Visible)

        ' The guest search box is cleared and focused only when it becomes visible. Hiding it
        ' keeps its text.
        If Not TextBox_GastSuche.Visible Then Exit Sub

        TextBox_GastSuche.Text = ""
        TextBox_GastSuche.Focus()

    End Sub


    Private Sub Button_Artikel_Click(sender As Object, e As EventArgs) Handles Button_Artikel.Click

        ' Switches the mode and redraws. The rebuild also swaps the button colours and resets the
        ' selection.
        ZeigeHistory = False
        BefuelleArtikelListe()

    End Sub

    Private Sub Button_History_Click(sender As Object, e As EventArgs) Handles Button_History.Click

        ZeigeHistory = True
        BefuelleArtikelListe()

    End Sub

    Private Sub TextBox_Suche_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Suche.TextChanged

    End Sub

    Private Sub TextBox_Suche_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Suche.KeyUp

        ' The filter is applied only on Enter, not on each key.
        If e.KeyCode = Keys.Enter Then
            BefuelleArtikelListe()
        End If

        ' Escape clears and hides the search and redraws without the filter.
        If e.KeyCode = Keys.Escape Then
            TextBox_Suche.Text = ""
            TextBox_Suche.Visible = False
            BefuelleArtikelListe()

        End If

    End Sub

    Private Sub Control_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter, ListView_Buchung.DragEnter, _
    ListView_Artikel.DragEnter

        ' Drops are ignored while the article dialog is open.
        If FRM_Artikel.Visible Then
            Exit Sub
        End If

        ' Only file drops are allowed. Other data keeps the default effect, and DragDrop is not
        ' raised for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy

    End Sub


    Private Sub Control_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop, ListView_Buchung.DragDrop, _
    ListView_Artikel.DragDrop
        If FRM_Artikel.Visible Then
            Exit Sub
        End If


        GlobalBildDatei = ""

        ' Prüfen ob es sich um eine Bilddatei handelt (JPG, PNG)
        Dim Bilddatei As String = ""
        Dim BildPfad As String = ""
        ' GetData returns an Object. It is turned into a string array here, and only the first
        ' dropped file is used.
        Dim Bilddateien() As String = e.Data.GetData(DataFormats.FileDrop)
        For Each Bilddatei In Bilddateien
            BildPfad = Bilddatei
            Exit For
        Next

        Dim BildName As String = Path.GetFileName(BildPfad)

        ' Neues Produktfoto angelegt?
        If BildPfad.ToUpper.EndsWith(".JPG") Or BildPfad.ToUpper.EndsWith(".JPEG") Or BildPfad.ToUpper.EndsWith(".PNG") Or _
           BildPfad.ToUpper.EndsWith(".BMP") Or BildPfad.ToUpper.EndsWith(".GIF") Then

            ' Fragen ob es sich um eine das neue Produktfoto handler oder um einen anderen Zweck
            Dim result = MessageBox.Show("Möchten Sie einen neuen Artikel mit diesem Produktfoto anlegen?", "Neues Produktfoto", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.No Then
                Exit Sub
            End If

            ' Bildnamen als globale Variable zwischenspeichern
            GlobalBildDatei = BildPfad
            GlobalerArtikelIndex = -1

            ' Artikelfenster öffnen
            FRM_Artikel.ShowDialog()

            ' The new article is in Artikel, so the list switches back to article mode before
            ' redrawing.
            ZeigeHistory = False
            ' Artikelliste neu zeichnen
            BefuelleArtikelListe()

            Exit Sub
        End If


    End Sub

    Private Sub ArtikeltasteKonfigurierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArtikeltasteKonfigurierenToolStripMenuItem.Click

        If AktuellerIndex = -1 Then
            Exit Sub
        End If

        ' Hands the selected slot to FRM_Artikel and clears the picture path, so the dialog edits
        ' this existing slot.
        GlobalerArtikelIndex = AktuellerIndex

        GlobalBildDatei = ""
        FRM_Artikel.ShowDialog()

        BefuelleArtikelListe()


    End Sub

    Private Sub NeueArtikeltasteErstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeueArtikeltasteErstellenToolStripMenuItem.Click


        ' Index -1 with no picture opens FRM_Artikel for a new article.
        GlobalerArtikelIndex = -1
        GlobalBildDatei = ""

        FRM_Artikel.ShowDialog()

        BefuelleArtikelListe()

    End Sub

    Private Sub ContextMenuStrip_Artikel_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip_Artikel.Opening

        KontextMenueArtikelKonfigurieren()

    End Sub


    ''' <summary>
    ''' Sets which context-menu items are visible for the current mode and for whether a tile is
    ''' selected (AktuellerIndex -1 means none).
    ''' </summary>
    Public Sub KontextMenueArtikelKonfigurieren()

        ' Kontextmenü einstellen
        If ZeigeHistory Then
            ArtikeltasteKonfigurierenToolStripMenuItem.Visible = False
            If AktuellerIndex <> -1 Then
                ArtikeltasteLöschenToolStripMenuItem.Visible = True
            Else
                ArtikeltasteLöschenToolStripMenuItem.Visible = False
            End If
            NachVorVerschiebenToolStripMenuItem.Visible = False
            NachHintenVerschiebenToolStripMenuItem.Visible = False
            NeueArtikeltasteErstellenToolStripMenuItem.Visible = False
            KompletteHistoryLöschenToolStripMenuItem.Visible = True

            Exit Sub
        End If

        KompletteHistoryLöschenToolStripMenuItem.Visible = False

        ' With no selection only "new" is offered in article mode. With a selection all the slot
        ' actions are offered.
        If AktuellerIndex = -1 Then
            ArtikeltasteKonfigurierenToolStripMenuItem.Visible = False
            ArtikeltasteLöschenToolStripMenuItem.Visible = False
            NachVorVerschiebenToolStripMenuItem.Visible = False
            NachHintenVerschiebenToolStripMenuItem.Visible = False
            NeueArtikeltasteErstellenToolStripMenuItem.Visible = True
        Else
            ArtikeltasteKonfigurierenToolStripMenuItem.Visible = True
            ArtikeltasteLöschenToolStripMenuItem.Visible = True
            NachVorVerschiebenToolStripMenuItem.Visible = True
            NachHintenVerschiebenToolStripMenuItem.Visible = True
            NeueArtikeltasteErstellenToolStripMenuItem.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected slot after confirmation. For a history slot the slot is blanked, and
    ''' for an article slot the slots behind it move up.
    ''' </summary>
    Private Sub ArtikeltasteLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArtikeltasteLöschenToolStripMenuItem.Click

        If AktuellerIndex = -1 Then
            Exit Sub
        End If

        ' The slot is copied first, so the index stays fixed while the modal question is shown.
        Dim Artikel_Löschen As Integer = AktuellerIndex
        Dim result = MessageBox.Show("Möchten Sie diesen Artikel wirklich löschen?", "Artikel löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.No Then
            Exit Sub
        End If

        If ZeigeHistory Then
            ' Blanking the name is enough for the list builder to skip the slot. The other fields
            ' are cleared so no old values remain.
            ArtikelHistory(Artikel_Löschen).Artikelbezeichnung = ""
            ArtikelHistory(Artikel_Löschen).Tastenbeschriftung = ""
            ArtikelHistory(Artikel_Löschen).Menge = 0
            ArtikelHistory(Artikel_Löschen).Preis = 0
            ArtikelHistory(Artikel_Löschen).Zusatztext = ""
            ArtikelHistory(Artikel_Löschen).Steuer = 0
            ArtikelHistory(Artikel_Löschen).Produktbild = ""

            SpeichereHistory(False)
            BefuelleArtikelListe()
            Exit Sub
        End If

        ' The articles behind the deleted one move up one slot. For example, deleting slot 5
        ' copies 6 to 5, 7 to 6, and so on up to 151 to 150, so Artikel needs an element 151.
        ' Whatever slot 151 holds becomes slot 150.
        For t = Artikel_Löschen To 150
            Artikel(t).Artikelbezeichnung = Artikel(t + 1).Artikelbezeichnung
            Artikel(t).Tastenbeschriftung = Artikel(t + 1).Tastenbeschriftung
            Artikel(t).EAN = Artikel(t + 1).EAN
            Artikel(t).Menge = Artikel(t + 1).Menge
            Artikel(t).Preis = Artikel(t + 1).Preis
            Artikel(t).Zusatztext = Artikel(t + 1).Zusatztext
            Artikel(t).Steuer = Artikel(t + 1).Steuer
            Artikel(t).Produktbild = Artikel(t + 1).Produktbild
        Next

        SpeichereArtikel(False)
        BefuelleArtikelListe()

    End Sub

    ''' <summary>
    ''' Swaps the selected article with the slot before it, saves, redraws, and selects the tile at
    ''' its new position.
    ''' </summary>
    Private Sub NachVorVerschiebenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NachVorVerschiebenToolStripMenuItem.Click

        ' Slot 1 has nothing before it, and -1 means no selection. Both cases end here.
        If AktuellerIndex <= 1 Then
            Exit Sub
        End If

        ' Zuerst den Artikel kopieren, der nach vorne gesetzt werden soll
        ArtikelTemp(1).Artikelbezeichnung = Artikel(AktuellerIndex).Artikelbezeichnung
        ArtikelTemp(1).Tastenbeschriftung = Artikel(AktuellerIndex).Tastenbeschriftung
        ArtikelTemp(1).EAN = Artikel(AktuellerIndex).EAN
        ArtikelTemp(1).Menge = Artikel(AktuellerIndex).Menge
        ArtikelTemp(1).Preis = Artikel(AktuellerIndex).Preis
        ArtikelTemp(1).Zusatztext = Artikel(AktuellerIndex).Zusatztext
        ArtikelTemp(1).Steuer = Artikel(AktuellerIndex).Steuer
        ArtikelTemp(1).Produktbild = Artikel(AktuellerIndex).Produktbild

        Artikel(AktuellerIndex).Artikelbezeichnung = Artikel(AktuellerIndex - 1).Artikelbezeichnung
        Artikel(AktuellerIndex).Tastenbeschriftung = Artikel(AktuellerIndex - 1).Tastenbeschriftung
        Artikel(AktuellerIndex).EAN = Artikel(AktuellerIndex - 1).EAN
        Artikel(AktuellerIndex).Menge = Artikel(AktuellerIndex - 1).Menge
        Artikel(AktuellerIndex).Preis = Artikel(AktuellerIndex - 1).Preis
        Artikel(AktuellerIndex).Zusatztext = Artikel(AktuellerIndex - 1).Zusatztext
        Artikel(AktuellerIndex).Steuer = Artikel(AktuellerIndex - 1).Steuer
        Artikel(AktuellerIndex).Produktbild = Artikel(AktuellerIndex - 1).Produktbild

        Artikel(AktuellerIndex - 1).Artikelbezeichnung = ArtikelTemp(1).Artikelbezeichnung
        Artikel(AktuellerIndex - 1).Tastenbeschriftung = ArtikelTemp(1).Tastenbeschriftung
        Artikel(AktuellerIndex - 1).EAN = ArtikelTemp(1).EAN
        Artikel(AktuellerIndex - 1).Menge = ArtikelTemp(1).Menge
        Artikel(AktuellerIndex - 1).Preis = ArtikelTemp(1).Preis
        Artikel(AktuellerIndex - 1).Zusatztext = ArtikelTemp(1).Zusatztext
        Artikel(AktuellerIndex - 1).Steuer = ArtikelTemp(1).Steuer
        Artikel(AktuellerIndex - 1).Produktbild = ArtikelTemp(1).Produktbild

        ' The target slot is kept in a local variable because BefuelleArtikelListe resets
        ' AktuellerIndex to -1.
        Dim Artikel_Index As Integer = AktuellerIndex - 1

        SpeichereArtikel(False)

        BefuelleArtikelListe()
        AktuellerIndex = Artikel_Index

        ' The tile is found by its slot number in Tag, since a search filter can hide other tiles.
        Dim Kachel = ListView_Artikel.Items.Cast(Of ListViewItem)().First(Function(i) CInt(i.Tag) = Artikel_Index)
        Kachel.Selected = True
        Kachel.EnsureVisible()

    End Sub


End Class
