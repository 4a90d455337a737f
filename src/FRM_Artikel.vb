Option Compare Text

''' <summary>
''' Dialog for creating or editing one item in the Artikel array. GlobalerArtikelIndex = -1 means
''' create mode; any other value is the slot being edited.
''' </summary>
Public Class FRM_Artikel

    Private Sub btn_Speichern_Click(sender As Object, e As EventArgs) Handles btn_Speichern.Click
        ' Prüfen ob alle für das Speichern benötigten Felder befüllt sind
        If TextBox_Tastenbeschriftung.Text = "" Then TextBox_Tastenbeschriftung.Text = TextBox_Artikelbezeichnung.Text
        ' Runs after the line above, so afterwards both names are either filled or both empty. If
        ' both are empty, the check below rejects the entry.
        If TextBox_Artikelbezeichnung.Text = "" Then TextBox_Artikelbezeichnung.Text = TextBox_Tastenbeschriftung.Text
        If TextBox_Artikelbezeichnung.Text = "" Or TextBox_Preis.Text = "" Or TextBox_Artikelbezeichnung.Text = "" Then
            MessageBox.Show("Wichtige Artikelmerkmale fehlen!", "Wichtige Artikelmerkmale fehlen!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Preis muss numerisch sein. Wenn nichts eingegeben wurde, soll auch die Fehlermeldung aufschlagen.
        If Not IsNumeric(TextBox_Preis.Text) Then
            MessageBox.Show("Preis ungültig!", "Preis ungültig!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            If Not IsNumeric(ComboBox_Steuersatz.Text) Then
                MessageBox.Show("Steuersatz ungültig!", "Steuersatz ungültig!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                If Not IsNumeric(TextBox_Menge.Text) OrElse CDbl(TextBox_Menge.Text) <= 0 Then
                    MessageBox.Show("Menge ungültig. Muss höher als 0 sein!", "Menge ungültig!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' 1. Fall - Artikel neu anlegen.
                    ' In diesem Fall ist der globale Wert für den momentanen Artikel auf -1. Wir legen einen neuen Artikel an und verwenden 
                    ' den ersten freien Speicherplatz
                    If GlobalerArtikelIndex = -1 Then
                        ' Prüfen ob bereits ein Eintrag mit dieser Artikelbezeichnung besteht
                        For v = 1 To MaxArtikelAnzahl
                            ' Both text boxes are non-empty here, so empty slots never match.
                            ' Option Compare Text makes this comparison case-insensitive, so
                            ' "Cola" and "COLA" count as duplicates.
                            If Artikel(v).Artikelbezeichnung = TextBox_Artikelbezeichnung.Text Or Artikel(v).Tastenbeschriftung = TextBox_Tastenbeschriftung.Text OrElse (TextBox_EAN.Text <> "" AndAlso Artikel(v).EAN = TextBox_EAN.Text) Then
                                MessageBox.Show("Ein Artikel mit dieser Artikelbezeichnung oder Tastenbeschriftung oder EAN-Code existiert bereits!", "Artikel existiert bereits!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        Next
                        ' Sprung zum ersten freien Speicherplatz.
                        Dim gespeichert As Boolean = False
                        For v = 1 To MaxArtikelAnzahl
                            ' A slot counts as free when its Artikelbezeichnung is empty. If every
                            ' slot is taken, nothing is stored and a warning is shown while the
                            ' form stays open.
                            If Artikel(v).Artikelbezeichnung = "" Then
                                Artikel(v).Artikelbezeichnung = TextBox_Artikelbezeichnung.Text
                                Artikel(v).Tastenbeschriftung = TextBox_Tastenbeschriftung.Text
                                Artikel(v).Zusatztext = TextBox_Zusatztext.Text
                                Artikel(v).EAN = TextBox_EAN.Text
                                Artikel(v).Preis = CDbl(TextBox_Preis.Text)
                                Artikel(v).Steuer = CDbl(ComboBox_Steuersatz.Text)
                                Artikel(v).Menge = CDbl(TextBox_Menge.Text)
                                Artikel(v).Produktbild = NeuesProduktBildNurDateiName
                                SpeichereArtikel(False)
                                gespeichert = True
                                Exit For
                            End If
                        Next
                        If Not gespeichert Then
                            MessageBox.Show("Kein freier Speicherplatz für weitere Artikel!", "Kein freier Speicherplatz!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                    Else

                        ' 2. Fall bestehenden Artikel abspeichern.
                        ' In diesem Fall wird der bestehende Artikel bearbeitet und der neue Inhalt gespeichert.
                        ' Dafür sorgt der Sprung zur Stelle des Array an dem der aktuelle Artikel steht
                        ' Nachdem der Artikel gespeichert worden ist, wird der Sprung-Wert der globalen Variable wieder auf -1 gesetzt
                        Artikel(GlobalerArtikelIndex).Artikelbezeichnung = TextBox_Artikelbezeichnung.Text
                        Artikel(GlobalerArtikelIndex).Tastenbeschriftung = TextBox_Tastenbeschriftung.Text
                        Artikel(GlobalerArtikelIndex).Zusatztext = TextBox_Zusatztext.Text
                        Artikel(GlobalerArtikelIndex).EAN = TextBox_EAN.Text
                        Artikel(GlobalerArtikelIndex).Preis = CDbl(TextBox_Preis.Text)
                        Artikel(GlobalerArtikelIndex).Steuer = CDbl(ComboBox_Steuersatz.Text)
                        Artikel(GlobalerArtikelIndex).Menge = CDbl(TextBox_Menge.Text)
                        Artikel(GlobalerArtikelIndex).Produktbild = NeuesProduktBildNurDateiName
                        SpeichereArtikel(False)
                        ' Resetting to -1 makes the next opening of the form start in create mode,
                        ' because Load reads this value.
                        GlobalerArtikelIndex = -1
                    End If
                    ' Artikel Formular zurücksetzen und schließen
                    PictureBox1.Image.Dispose()
                    PictureBox1.Image = My.Resources.PlatzHalterLight
                    TextBox_Artikelbezeichnung.Text = ""
                    TextBox_Tastenbeschriftung.Text = ""
                    TextBox_Zusatztext.Text = ""
                    TextBox_EAN.Text = ""
                    TextBox_Preis.Text = ""
                    TextBox_Menge.Text = ""
                    Me.Close()
                End If
            End If

        End If
    End Sub

    Private Sub FRM_Artikel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BefuelleComboMitSteuersatz(ComboBox_Steuersatz)
        ' Set after the combo is filled, so the last used rate is shown even if it is not in the
        ' list.
        ComboBox_Steuersatz.Text = My.Settings.ZuletztVerwendeterSteuersatz.ToString
        NeuesProduktBildNurDateiName = ""
        If GlobalBildDatei <> "" Then
            If IO.File.Exists(GlobalBildDatei) Then
                ' Datei existiert und kann geladen und angezeigt werden.
                Dim neueBildDatei As String = Now.ToString("yyMMddHHmmss") & ".png"
                Dim produktPfad As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", neueBildDatei)
                BOImageThumbnail(GlobalBildDatei, produktPfad)
                ' Neues Produktbild setzen.
                NeuesProduktBildNurDateiName = neueBildDatei
                PictureBox1.Image.Dispose()
                PictureBox1.Image = Image.FromFile(produktPfad)
            End If
        Else
            PictureBox1.Image.Dispose()
            PictureBox1.Image = My.Resources.PlatzHalterLight
        End If
        ' Bestehenden Artikel laden, wenn vom Hauptfenster ein Artikel ausgewählt wurde.
        If GlobalerArtikelIndex <> -1 Then
            ' Eintragungen an der Sprungadresse aus dem Array auslesen und in die TextBoxen übertragen.
            TextBox_Artikelbezeichnung.Text = Artikel(GlobalerArtikelIndex).Artikelbezeichnung
            TextBox_Tastenbeschriftung.Text = Artikel(GlobalerArtikelIndex).Tastenbeschriftung
            TextBox_Zusatztext.Text = Artikel(GlobalerArtikelIndex).Zusatztext
            TextBox_EAN.Text = Artikel(GlobalerArtikelIndex).EAN
            TextBox_Preis.Text = Artikel(GlobalerArtikelIndex).Preis.ToString
            ComboBox_Steuersatz.Text = Artikel(GlobalerArtikelIndex).Steuer.ToString
            TextBox_Menge.Text = Artikel(GlobalerArtikelIndex).Menge.ToString
            ' This runs after the picture block above, so in edit mode the stored picture name
            ' replaces any name set there.
            NeuesProduktBildNurDateiName = Artikel(GlobalerArtikelIndex).Produktbild
            ' An empty Produktbild makes this a directory path, which File.Exists reports as
            ' missing, so the placeholder stays.
            If IO.File.Exists(IO.Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", Artikel(GlobalerArtikelIndex).Produktbild)) Then
                PictureBox1.Image.Dispose()
                PictureBox1.Image = Image.FromFile(IO.Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", Artikel(GlobalerArtikelIndex).Produktbild))
            End If
        Else
            ' Save and Cancel clear this box, so new items need the default of 1 set again.
            TextBox_Menge.Text = "1"
        End If

    End Sub

    Private Sub Button_Abbrechen_Click(sender As Object, e As EventArgs) Handles Button_Abbrechen.Click
        ' Daten löschen und Formular schließen.
        PictureBox1.Image.Dispose()
        PictureBox1.Image = My.Resources.PlatzHalterLight
        TextBox_Artikelbezeichnung.Text = ""
        TextBox_Tastenbeschriftung.Text = ""
        TextBox_Zusatztext.Text = ""
        TextBox_EAN.Text = ""
        TextBox_Preis.Text = ""
        TextBox_Menge.Text = ""

        Me.Close()
    End Sub
    ' Farbverläufe
    Private Sub Farbverlauf_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim p As Control = DirectCast(sender, Control)
        ' Subtracting 1 keeps the gray border inside the client area, since DrawRectangle covers
        ' width + 1 pixels.
        Dim width As Integer = p.Width - 1
        Dim height As Integer = p.Height - 1
        Dim locx As Integer = 0
        Dim locy As Integer = 0

        ' The gradient ends at twice the width, so the right edge only blends halfway to white.
        ' For a form 718 wide, the brush runs from 0 to 1434 and the edge sits at about the
        ' midpoint.
        Using brush As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(locx, locy), New Point(locx + width * 2, locy), p.BackColor, Color.White)
            e.Graphics.FillRectangle(brush, locx, locy, width, height)
        End Using
        Using stift As New Pen(Color.Gray, 1)
            e.Graphics.DrawRectangle(stift, New Rectangle(locx, locy, width, height))
        End Using
    End Sub
    ' Drag & Drop oper Bilder auf die Maske ziehen um diese zu Laden.
    Private Sub Control_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' For anything other than files, Effect stays None and the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    ' Bilder der Produktliste zuführen. Wenn bereits ein Bild vorhanden ist, soll es überschrieben werden.
    Private Sub Control_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' Cleared first, so dropping a file that is not an image leaves no path behind while the
        ' current picture stays.
        GlobalBildDatei = ""
        Dim aktuelleBildDatei As String = ""
        Dim arPaths() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        ' Only the first dropped file is used. With no paths, the name stays empty and fails the
        ' extension test.
        For Each path As String In arPaths
            aktuelleBildDatei = path
            Exit For
        Next

        Dim neueBildDatei As String = Now.ToString("yyMMddHHmmss") & ".png"
        Dim produktPfad As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", neueBildDatei)
        ' Prüfen ob Datei dem Bildformat entspricht.
        If aktuelleBildDatei.ToUpper.EndsWith(".JPG") Or
           aktuelleBildDatei.ToUpper.EndsWith(".JPEG") Or
           aktuelleBildDatei.ToUpper.EndsWith(".PNG") Or
           aktuelleBildDatei.ToUpper.EndsWith(".BMP") Or
           aktuelleBildDatei.ToUpper.EndsWith(".GIF") Then

            GlobalBildDatei = aktuelleBildDatei
            BOImageThumbnail(aktuelleBildDatei, produktPfad)
            ' Neues Produktbild setzen.
            NeuesProduktBildNurDateiName = neueBildDatei
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Image.FromFile(produktPfad)
        End If
    End Sub

    Private Sub TextBox_Artikelbezeichnung_GotFocus(sender As Object, e As EventArgs) Handles TextBox_Artikelbezeichnung.GotFocus

    End Sub

    Private Sub Button_BildSuchen_Click(sender As Object, e As EventArgs) Handles Button_BildSuchen.Click
        ' Cancelling the dialog leaves picture and name unchanged.
        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Dim aktuelleBildDatei As String = OpenFileDialog1.FileName
        Dim neueBildDatei As String = Now.ToString("yyMMddHHmmss") & ".png"
        Dim produktPfad As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", neueBildDatei)
        If aktuelleBildDatei.ToUpper.EndsWith(".JPG") Or
           aktuelleBildDatei.ToUpper.EndsWith(".JPEG") Or
           aktuelleBildDatei.ToUpper.EndsWith(".PNG") Or
           aktuelleBildDatei.ToUpper.EndsWith(".BMP") Or
           aktuelleBildDatei.ToUpper.EndsWith(".GIF") Then

            GlobalBildDatei = aktuelleBildDatei
            BOImageThumbnail(aktuelleBildDatei, produktPfad)
            ' Neues Produktbild setzen.
            NeuesProduktBildNurDateiName = neueBildDatei
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Image.FromFile(produktPfad)
        End If
    End Sub

    Private Sub TextBox_Menge_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Menge.TextChanged

    End Sub

    Private Sub TextBox_Tastenbeschriftung_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Tastenbeschriftung.TextChanged

    End Sub

    Private Sub TextBox_Tastenbeschriftung_LostFocus(sender As Object, e As EventArgs) Handles TextBox_Tastenbeschriftung.LostFocus
        ' Wenn nichts in die Artikelbezeichnung eingegeben wurde, die Tastenbeschriftung übernehmen.
        If TextBox_Artikelbezeichnung.Text = "" Then TextBox_Artikelbezeichnung.Text = TextBox_Tastenbeschriftung.Text
    End Sub

    Private Sub TextBox_Artikelbezeichnung_LostFocus(sender As Object, e As EventArgs) Handles TextBox_Artikelbezeichnung.LostFocus
        ' Wenn nichts in die Tastenbeschriftung eingegeben wurde, die Artikelbezeichnung übernehmen.
        If TextBox_Tastenbeschriftung.Text = "" Then TextBox_Tastenbeschriftung.Text = TextBox_Artikelbezeichnung.Text
    End Sub

    Private Sub Button_keinBild_Click(sender As Object, e As EventArgs) Handles Button_keinBild.Click

        ' Cleared so the next Load does not copy the old picture again.
        GlobalBildDatei = ""
        NeuesProduktBildNurDateiName = ""
        PictureBox1.Image.Dispose()
        PictureBox1.Image = My.Resources.PlatzHalterLight
    End Sub

    Private Sub Button_Farbe_Click(sender As Object, e As EventArgs) Handles Button_Farbe.Click
        ' Anzeige der Windows interne Farbauswahl zur Einstellung eines Artikelvorschaubildes. Für Artikel, die mangels teilautomatischem Import
        ' kein Vorschaubild besitzen.
        If ColorDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim neueFarbe As Color = ColorDialog1.Color
        Dim neueBildDatei As String = Now.ToString("yyMMddHHmmss") & ".png"
        Dim produktPfad As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", neueBildDatei)
        ' Leeres Bild in der Größe 152 x 114 anlegen.
        Dim Img As New Bitmap(152, 114)
        ' Leere Fläche wird mit der frei wählbaren Farbe gestaltet.
        Using g As Graphics = Graphics.FromImage(Img)
            g.Clear(neueFarbe)
        End Using
        Img.Save(produktPfad)

        ' Neues Produktbild setzen.
        NeuesProduktBildNurDateiName = neueBildDatei
        PictureBox1.Image.Dispose()
        ' The bitmap stays in use for display and is disposed when the next picture replaces it.
        PictureBox1.Image = Img

    End Sub
End Class
