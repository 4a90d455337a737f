' Lets the user edit the invoice print templates held in DruckFormular and see the result in a
' live preview. Activated loads the templates and texts once per opening, and a printer button
' then selects a template. Selecting a template sets DF, copies that template into the controls
' and builds a preview. Each later edit calls DruckVorschau, which writes the controls back into
' DruckFormular(DF), saves, and renders a sample invoice with the shared Report control. Option
' Compare Text makes every string comparison in this file case-insensitive, including the "A4"
' prefix test and the logo path test.
Option Compare Text

Imports System.IO
Imports IDEALSoftware.VpeEnhanced
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Public Class frm_Rechnungslayout

    ''' <summary>
    ''' One document control is reused for every preview, print and PDF export, so Button6 and
    ''' btn_pdf output whatever DruckVorschau last rendered.
    ''' </summary>
    Dim Report As New VpeControl

    ''' <summary>
    ''' Set by the first Activated and cleared in FormClosing. Activated runs again whenever the
    ''' form regains focus, for example after a font dialog or message box closes, and this flag
    ''' keeps the loading from repeating then.
    ''' </summary>
    Private schonhier As Boolean = False
    Dim AktuellesFormularIndex As Integer = 1
    ''' <summary>
    ''' Index into DruckFormular of the template being edited. ZeigeAktuellesFormularInForm reads
    ''' through it and DruckVorschau writes through it. It stays 0 until a template is selected.
    ''' </summary>
    Dim DF As Integer = 0

    ''' <summary>
    ''' Persists the replacement invoice word and all templates. It then fills any empty printer
    ''' setting with the printer currently chosen in the combo.
    ''' </summary>
    Private Sub btn_schließen_Click(sender As System.Object, e As System.EventArgs) Handles btn_schließen.Click

        My.Settings.StattRechnung = TextBox_StattRechnung.Text
        My.Settings.Save()

        SpeichereDruckFormulare()
        ' Defaults are applied only to empty settings, so a printer saved earlier is never
        ' overwritten here. The report flag is set to the opposite of RechnungsdruckerIstA4 only
        ' when TagAbDrucker was empty.
        If My.Settings.TagAbDrucker = "" Then
            My.Settings.TagAbDrucker = ComboBox_drucker.Text
            If My.Settings.RechnungsdruckerIstA4 = True Then
                My.Settings.BerichtIstBonDrucker = False
            Else
                My.Settings.BerichtIstBonDrucker = True
            End If
        End If
        If My.Settings.TagAbDruckerBon = "" Then
            My.Settings.TagAbDruckerBon = ComboBox_drucker.Text
        End If
        If My.Settings.TagAbDruckerA4 = "" Then
            My.Settings.TagAbDruckerA4 = ComboBox_drucker.Text
        End If
        Me.Close()
    End Sub

    Private Sub ComboBox_Vorlage_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ComboBox_Vorlage.KeyUp
        ' Any key released in the combo replaces its text with template 1's description and custom
        ' name joined by a space. For example, "A" and "B" become "A B".
        ComboBox_Vorlage.Text = DruckFormular(1).Bezeichnung & " " & DruckFormular(1).IndividuelleBezeichnung
    End Sub

    Private Sub ComboBox_Vorlage_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Vorlage.SelectedIndexChanged
        CheckBox_Einzelpreise.Visible = True
        CheckBox_SteuerFlag.Visible = True

        ' Because of Option Compare Text, a template text starting with "a4" also takes the A4
        ' font labels.
        If Microsoft.VisualBasic.Left(ComboBox_Vorlage.Text, 2) = "A4" Then
            Label_Schriftart1.Text = "Schrift Kopf:"
            Label_Schriftart2.Text = "Schrift Groß:"
            Label_Schriftart3.Text = "Schrift Klein:"
        Else
            Label_Schriftart1.Text = "Schrift Kopf:"
            Label_Schriftart2.Text = "Schrift Pos.:"
            Label_Schriftart3.Text = "Schrift Fuß:"
        End If

        If Report.IsOpen Then
            Report.ScaleMode = ScaleMode.PageWidth
        End If

        ' Resetting the stored zoom makes the next DruckVorschau use page-width scaling for the
        ' newly chosen template.
        OldPreviewScaleMode = 0

        AktuellesFormularIndex = ComboBox_Vorlage.SelectedIndex
        ' The order matters here. DF must point at the new template, and the controls must be
        ' loaded from it, before DruckVorschau copies the controls back. Otherwise the previous
        ' template's settings would be written into the new one.
        DF = ComboBox_Vorlage.SelectedIndex
        ZeigeAktuellesFormularInForm()
        DruckVorschau()

        ' With EFSTA active, the register ID and date/time boxes are forced on and locked.
        ' AlleCheckBoxen_Click re-checks the register ID box as well.
        If My.Settings.EFSTA_active = True Then
            CheckBox_kassenkennung.Enabled = False
            CheckBox_kassenkennung.Checked = True
            CheckBox_kassenkennung.Text = "Kassenidentifikationsnummer (EFSTA)"
            CheckBox_DatumUhrzeit.Enabled = False
            CheckBox_DatumUhrzeit.Checked = True
            CheckBox_DatumUhrzeit.Text = "Datum+Uhrzeit drucken (EFSTA)"
        Else
            CheckBox_kassenkennung.Enabled = True
            CheckBox_kassenkennung.Text = "Kassenidentifikationsnummer"
            CheckBox_DatumUhrzeit.Enabled = True
            CheckBox_DatumUhrzeit.Text = "Datum+Uhrzeit drucken"
        End If

    End Sub

    Private Sub frm_Rechnungslayout_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Dim A4BonVertauschen As Boolean = True
        Application.DoEvents()
        ' DoEvents above runs before this guard, so pending UI messages are processed even on
        ' repeated activations.
        If schonhier = True Then Exit Sub
        schonhier = True

        LadeDruckFormulare()
        LadeRTFTexteFuerRechnungen()

        Application.DoEvents()
        ' Slots 0, 1, 4 and 5 hold the header, footer and the two info texts. DruckVorschau writes
        ' the same slots back.
        RichTextBox_kopf.Text = RTFTexteFuerRechnungen(0)
        RichTextBox_Fuss.Text = RTFTexteFuerRechnungen(1)
        RichTextBox_Infotext1.Text = RTFTexteFuerRechnungen(4)
        RichTextBox_Infotext2.Text = RTFTexteFuerRechnungen(5)

        Application.DoEvents()

        BefuelleComboMitFormularen(ComboBox_Vorlage)

        BefuelleComboMitDruckern(ComboBox_drucker)
        ComboBox_drucker.Text = My.Settings.Rechnungsdrucker

        Application.DoEvents()
        ' Any nonzero stored offset checks the box. For the report offset, setting Checked raises
        ' CheckedChanged, which stores 0.4. The invoice offset handler reacts only to Click, so
        ' its stored value is left as it is.
        If Not My.Settings.BerichteXOffset = 0 Then checkbox_Berichte_XOffset.Checked = True
        If Not My.Settings.RechnungsXOffset = 0 Then checkbox_Rechnungs_XOffset.Checked = True
        Application.DoEvents()

        ' A4BonVertauschen is True, so the second case matches an A4 printer. Either PerformClick
        ' sets the template index and so starts the selection and preview chain.
        Select Case My.Settings.RechnungsdruckerIstA4
            Case False
                btn_bondrucker.PerformClick()
            Case A4BonVertauschen
                btn_a4drucker.PerformClick()
        End Select

        TextBox_StattRechnung.Text = My.Settings.StattRechnung

    End Sub

    Private Sub frm_Rechnungslayout_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        schonhier = False
    End Sub

    Private Sub frm_Rechnungslayout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The printer buttons in Activated select template 1 or 2, so the list must be filled first.
        BefuelleComboMitFormularen(ComboBox_Vorlage)
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
erneut:
        ' The three font buttons share one pattern: open the dialog on the label's current font,
        ' store the chosen font on the label and show its name and point size, such as "Arial 10".
        ' DruckVorschau later copies the label fonts into the template.
        FontDialog1.ShowEffects = True
        FontDialog1.AllowScriptChange = True
        FontDialog1.AllowVectorFonts = False

        FontDialog1.Font = label_kopf.Font
        Try
            FontDialog1.ShowDialog()
            ' The dialog result is not checked. On Cancel, the dialog still holds the font
            ' assigned above, so the label keeps its font.
            label_kopf.Font = FontDialog1.Font
            label_kopf.Text = FontDialog1.Font.Name & " " & FontDialog1.Font.SizeInPoints.ToString
        Catch
            MsgBox("Diese Truetype Schriftart kann nicht verwendet werden!")
            GoTo erneut
        End Try

        DruckVorschau()

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
erneut:

        FontDialog1.ShowEffects = True
        FontDialog1.AllowScriptChange = True
        FontDialog1.AllowVectorFonts = False

        FontDialog1.Font = label_mittelteil.Font
        Try
            FontDialog1.ShowDialog()
            label_mittelteil.Font = FontDialog1.Font
            label_mittelteil.Text = FontDialog1.Font.Name & " " & FontDialog1.Font.SizeInPoints.ToString
        Catch
            MsgBox("Diese Truetype Schriftart kann nicht verwendet werden!")
            GoTo erneut
        End Try
        DruckVorschau()

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
erneut:

        FontDialog1.ShowEffects = True
        FontDialog1.AllowScriptChange = True
        FontDialog1.AllowVectorFonts = False

        FontDialog1.Font = label_fuss.Font
        Try
            FontDialog1.ShowDialog()
            label_fuss.Font = FontDialog1.Font
            label_fuss.Text = FontDialog1.Font.Name & " " & FontDialog1.Font.SizeInPoints.ToString
        Catch
            MsgBox("Diese Truetype Schriftart kann nicht verwendet werden!")
            GoTo erneut
        End Try
        DruckVorschau()

    End Sub

    Private Sub btn_LogoAendern_Click(sender As System.Object, e As System.EventArgs) Handles btn_LogoAendern.Click
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox_Logo.Text = OpenFileDialog1.FileName
            ' The test is only a hint. A logo outside the data directory is still kept, and the
            ' path prefix is compared without regard to case.
            If Not Microsoft.VisualBasic.Left(OpenFileDialog1.FileName, ObsaLio_Datenverzeichnis.Length) = ObsaLio_Datenverzeichnis Then
                MessageBox.Show("Das Logo sollte sich optimalerweise im ObsaLio Datenverzeichnis befinden!", "Logopfad ändern", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            DruckVorschau()
        End If
    End Sub

    Private Sub RadioButton_gross_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_gross.Click, RadioButton_mittel.Click, RadioButton_klein.Click
        DruckVorschau()
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        ' An empty path is written into the template by DruckVorschau, which turns the logo off.
        TextBox_Logo.Text = ""
        DruckVorschau()
    End Sub

    Private Sub AlleCheckBoxen_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox_kassenkennung.Click, CheckBox_Zusatztext.Click, CheckBox_Kopftext.Click, CheckBox_fusstext.Click, CheckBox_Einzelpreise.Click, CheckBox_EndsummeGroesser.Click, CheckBox_DatumUhrzeit.Click, CheckBox_SteuerFlag.Click, CheckBox_GrosserZeilenabstand.Click, CheckBox_Infotext1.Click, CheckBox_Infotext2.Click
        ' Re-checking after the click means a click can never leave the register ID off while
        ' EFSTA is active.
        If My.Settings.EFSTA_active = True Then
            CheckBox_kassenkennung.Checked = True
        End If
        DruckVorschau()
    End Sub

    Private Sub RichTextBox_kopf_LostFocus(sender As Object, e As System.EventArgs) Handles RichTextBox_kopf.LostFocus
        ' An emptied box is stored as a single space instead of an empty string. The four text
        ' boxes share this rule before the preview is refreshed.
        If RichTextBox_kopf.Text = "" Then RichTextBox_kopf.Text = " "
        DruckVorschau()
    End Sub

    Private Sub RichTextBox_Fuss_LostFocus(sender As Object, e As System.EventArgs) Handles RichTextBox_Fuss.LostFocus
        If RichTextBox_Fuss.Text = "" Then RichTextBox_Fuss.Text = " "
        DruckVorschau()
    End Sub
    Private Sub RichTextBox_Infotext1_LostFocus(sender As Object, e As System.EventArgs) Handles RichTextBox_Infotext1.LostFocus
        If RichTextBox_Infotext1.Text = "" Then RichTextBox_Infotext1.Text = " "
        DruckVorschau()
    End Sub
    Private Sub RichTextBox_Infotext2_LostFocus(sender As Object, e As System.EventArgs) Handles RichTextBox_Infotext2.LostFocus
        If RichTextBox_Infotext2.Text = "" Then RichTextBox_Infotext2.Text = " "
        DruckVorschau()
    End Sub


    ''' <summary>
    ''' Copies every field of the selected template into the controls. It is the reverse of the
    ''' first part of DruckVorschau, so a new template field must be added to both.
    ''' </summary>
    Public Sub ZeigeAktuellesFormularInForm()

        CheckBox_EndsummeGroesser.Checked = DruckFormular(DF).EndsummeGroesser
        CheckBox_DatumUhrzeit.Checked = DruckFormular(DF).Datum
        CheckBox_Einzelpreise.Checked = DruckFormular(DF).Einzelpreise
        CheckBox_Zusatztext.Checked = DruckFormular(DF).ArtikelZusatztext
        CheckBox_SteuerFlag.Checked = DruckFormular(DF).Steuerflags
        CheckBox_GrosserZeilenabstand.Checked = DruckFormular(DF).ZeilenabstandGroesser
        CheckBox_Kopftext.Checked = DruckFormular(DF).Kopftext
        CheckBox_fusstext.Checked = DruckFormular(DF).Fusstext
        CheckBox_Infotext1.Checked = DruckFormular(DF).Infotext1
        CheckBox_Infotext2.Checked = DruckFormular(DF).Infotext2
        CheckBox_kassenkennung.Checked = DruckFormular(DF).Kassenkennung
        label_kopf.Font = DruckFormular(DF).SchriftartKopf
        label_mittelteil.Font = DruckFormular(DF).SchriftartMittelteil
        label_fuss.Font = DruckFormular(DF).SchriftartFuss
        TextBox_Logo.Text = DruckFormular(DF).Logo
        ' A logo file that no longer exists clears the text box. The next DruckVorschau then
        ' stores an empty logo path in the template.
        If Not DruckFormular(DF).Logo = "" Then
            If Not File.Exists(DruckFormular(DF).Logo) Then
                TextBox_Logo.Text = ""
                MessageBox.Show("Die Logodatei '" & DruckFormular(DF).Logo & "' existiert nicht mehr, daher wurde das Logo deaktiviert!", "Logodatei nicht gefunden", MessageBoxButtons.OK)
            End If
        End If
        ' Logo size codes 0, 1 and 2 map to large, medium and small. DruckVorschau uses the same
        ' mapping in reverse.
        If DruckFormular(DF).Logogroesse = 0 Then RadioButton_gross.Checked = True
        If DruckFormular(DF).Logogroesse = 1 Then RadioButton_mittel.Checked = True
        If DruckFormular(DF).Logogroesse = 2 Then RadioButton_klein.Checked = True
    End Sub

    ''' <summary>
    ''' Saves the texts and the current template from the controls, then renders a sample invoice
    ''' into the preview panel. Every setting change in the form calls this, so editing and saving
    ''' are the same step.
    ''' </summary>
    Public Sub DruckVorschau()

        ' The boxes' plain Text is stored, not their Rtf, in the slots Activated loaded.
        RTFTexteFuerRechnungen(0) = RichTextBox_kopf.Text

        RTFTexteFuerRechnungen(1) = RichTextBox_Fuss.Text

        RTFTexteFuerRechnungen(4) = RichTextBox_Infotext1.Text

        RTFTexteFuerRechnungen(5) = RichTextBox_Infotext2.Text

        SchreibeRTFTexteFuerRechnungen()

        DruckFormular(DF).EndsummeGroesser = CheckBox_EndsummeGroesser.Checked
        DruckFormular(DF).Datum = CheckBox_DatumUhrzeit.Checked
        DruckFormular(DF).Einzelpreise = CheckBox_Einzelpreise.Checked
        DruckFormular(DF).ArtikelZusatztext = CheckBox_Zusatztext.Checked
        DruckFormular(DF).Steuerflags = CheckBox_SteuerFlag.Checked
        DruckFormular(DF).ZeilenabstandGroesser = CheckBox_GrosserZeilenabstand.Checked
        DruckFormular(DF).Kopftext = CheckBox_Kopftext.Checked
        DruckFormular(DF).Fusstext = CheckBox_fusstext.Checked
        DruckFormular(DF).Infotext1 = CheckBox_Infotext1.Checked
        DruckFormular(DF).Infotext2 = CheckBox_Infotext2.Checked
        DruckFormular(DF).Kassenkennung = CheckBox_kassenkennung.Checked
        DruckFormular(DF).SchriftartKopf = label_kopf.Font
        DruckFormular(DF).SchriftartMittelteil = label_mittelteil.Font
        DruckFormular(DF).SchriftartFuss = label_fuss.Font
        DruckFormular(DF).Logo = TextBox_Logo.Text
        If RadioButton_gross.Checked = True Then DruckFormular(DF).Logogroesse = 0
        If RadioButton_mittel.Checked = True Then DruckFormular(DF).Logogroesse = 1
        If RadioButton_klein.Checked = True Then DruckFormular(DF).Logogroesse = 2

        ' Saving runs before the empty-template check below, so edits are stored even when no
        ' preview can be drawn.
        SpeichereDruckFormulare()

        ' Without a selected template there is nothing to pass to ErstelleRechnung, so rendering
        ' is skipped.
        If ComboBox_Vorlage.Text = "" Then Exit Sub

        With DruckDaten
            .Bedienername = ""
            .Bedienernummer = 1
            .Bonnummer = "9999999999"
            .Datum = Now
            .DruckerFuerInternenBeleg = "CITIZEN CT-S310II"
            .FormularFuerInternenBeleg = "80mm"
            .Kundennummer = "Herr" & vbNewLine & "Max Mustermann" & vbNewLine & "Musterstraße 99" & vbNewLine & "9999 Musterdorf"
            .Rechnungsnummer = 999999
            .RechnungsPrefix = "Rechnung "
            ' The saved setting, not the text box, sets the prefix. For example, "Quittung"
            ' becomes "Quittung " with a trailing space. A text box edit therefore reaches the
            ' preview only after Button5 or Button6 copies it into the setting.
            If Not My.Settings.StattRechnung = "" Then
                .RechnungsPrefix = My.Settings.StattRechnung & " "
            End If

            .Tischnummer = 12
            .Zahlart = "bar "
            .Zusatztextunten = "gesamt"
            .KartenDatenBankomatKredit = ""
            .Ausgabenummer = 1

            ' Slots 1 to 3 and 5 get sample items. All other slots keep their default values.
            ReDim .DruckArtikel(1000)

            .DruckArtikel(1).Artikelbezeichnung = "Mars Riegel"
            .DruckArtikel(1).Artikelnummer = "0"
            .DruckArtikel(1).Menge = 1
            .DruckArtikel(1).Preis = 1.9
            .DruckArtikel(1).Steuer = Steuersatz(1)
            .DruckArtikel(1).Zusatztext = ""
            .DruckArtikel(1).InterneSubID = -1

            .DruckArtikel(2).Artikelbezeichnung = "0.3 Liter Coca Cola"
            .DruckArtikel(2).Artikelnummer = "0"
            .DruckArtikel(2).Menge = 2
            .DruckArtikel(2).Preis = 2.2
            .DruckArtikel(2).Steuer = Steuersatz(2)
            .DruckArtikel(2).Zusatztext = ""
            .DruckArtikel(2).InterneSubID = -1

            .DruckArtikel(3).Artikelbezeichnung = "Pizza Diavolo"
            .DruckArtikel(3).Artikelnummer = "233"
            .DruckArtikel(3).Menge = 3
            .DruckArtikel(3).Preis = 9.9
            .DruckArtikel(3).Steuer = Steuersatz(1)
            .DruckArtikel(3).Zusatztext = "sehr scharf"
            .DruckArtikel(3).InterneSubID = -1

            .DruckArtikel(5).Artikelbezeichnung = "Restaurantgutschein"
            .DruckArtikel(5).Artikelnummer = "0"
            .DruckArtikel(5).Menge = 1
            .DruckArtikel(5).Preis = 50
            .DruckArtikel(5).Steuer = Steuersatz(3)
            .DruckArtikel(5).Zusatztext = "Nr. 20150012"
            .DruckArtikel(5).InterneSubID = -1

        End With

        ' Renders the sample data with the selected template into the preview panel, using the
        ' shared Report control.
        ErstelleRechnung(Report, panel_vorschau, ComboBox_Vorlage.Text, True, "", DruckDaten)

        ' A positive stored zoom is reapplied in full-page mode. Otherwise the preview fits the
        ' page width.
        If OldPreviewScaleMode > 0 Then
            Report.ScaleMode = IDEALSoftware.VpeEnhanced.ScaleMode.FullPage
            Report.PreviewScale = OldPreviewScaleMode
        Else
            Report.ScaleMode = IDEALSoftware.VpeEnhanced.ScaleMode.PageWidth
        End If

        Report.Preview()
    End Sub


    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub CheckBox_Kopftext_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_Kopftext.CheckedChanged

    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' Only copies the text into the setting. The preview picks it up at the next
        ' DruckVorschau.
        My.Settings.StattRechnung = TextBox_StattRechnung.Text
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        My.Settings.StattRechnung = TextBox_StattRechnung.Text
        ' Prints the document last rendered into Report on the printer chosen in the combo.
        Report.Device = ComboBox_drucker.Text
        Report.PrintDoc(False)
    End Sub

    Private Sub RichTextBox_kopf_TextChanged(sender As System.Object, e As System.EventArgs) Handles RichTextBox_kopf.TextChanged

    End Sub

    Private Sub CheckBox_Zimmerbuchung_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub CheckBox_Kopftext_ClientSizeChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_Kopftext.ClientSizeChanged

    End Sub

    Private Sub CheckBox_Ausgabenummer_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub CheckBox_Ausgabenummer_Click(sender As System.Object, e As System.EventArgs)
        DruckVorschau()
    End Sub

    Private Sub GroupBox1_Enter(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub btn_pdf_Click(sender As System.Object, e As System.EventArgs) Handles btn_pdf.Click
        My.Settings.StattRechnung = TextBox_StattRechnung.Text
        ' The same temp.pdf in the data directory's PDF folder is written on each click, replacing
        ' the previous export, and is then opened from there.
        Report.WriteDoc(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "temp.pdf"))
        ZeigePDF(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "temp.pdf"), Report)
    End Sub

    Private Sub CheckBox_Debitkarten_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub CheckBox_Steuersatz_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub
    Private Sub Label3_Click(sender As System.Object, e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub TextBox_Logo_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_Logo.TextChanged

    End Sub

    Private Sub RadioButton_gross_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton_gross.CheckedChanged

    End Sub

    Private Sub CheckBox_kassenkennung_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_kassenkennung.CheckedChanged

    End Sub

    Private Sub label_kopf_Click(sender As System.Object, e As System.EventArgs) Handles label_kopf.Click

    End Sub

    Private Sub btn_bondrucker_Click(sender As System.Object, e As System.EventArgs) Handles btn_bondrucker.Click
        My.Settings.RechnungsdruckerIstA4 = False
        btn_bondrucker.ForeColor = Color.Red
        btn_a4drucker.ForeColor = Color.Black
        ' Index 1 is the receipt-printer template. Changing SelectedIndex raises
        ' SelectedIndexChanged, which loads and previews it.
        ComboBox_Vorlage.SelectedIndex = 1
    End Sub

    Private Sub btn_a4drucker_Click(sender As System.Object, e As System.EventArgs) Handles btn_a4drucker.Click
        My.Settings.RechnungsdruckerIstA4 = True
        btn_bondrucker.ForeColor = Color.Black
        btn_a4drucker.ForeColor = Color.Red
        ' Index 2 is the A4 template, selected the same way as the receipt template above.
        ComboBox_Vorlage.SelectedIndex = 2
    End Sub

    Private Sub ComboBox_drucker_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_drucker.SelectedIndexChanged
        ' The printer name is stored as soon as the selection changes, not only when the form
        ' closes.
        My.Settings.Rechnungsdrucker = ComboBox_drucker.Text
    End Sub

    ''' <summary>
    ''' The box switches the invoice offset between 0.4 and 0.0. Unlike the report offset below, it
    ''' reacts only to user clicks.
    ''' </summary>
    Private Sub checkbox_Rechnungs_XOffset_Click(sender As System.Object, e As System.EventArgs) Handles checkbox_Rechnungs_XOffset.Click
        If checkbox_Rechnungs_XOffset.Checked = True Then
            My.Settings.RechnungsXOffset = 0.4
        Else
            My.Settings.RechnungsXOffset = 0.0
        End If
    End Sub

    ''' <summary>
    ''' Because this reacts to CheckedChanged, the programmatic check in Activated also stores 0.4
    ''' here.
    ''' </summary>
    Private Sub checkbox_Berichte_XOffset_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles checkbox_Berichte_XOffset.CheckedChanged
        If checkbox_Berichte_XOffset.Checked = True Then
            My.Settings.BerichteXOffset = 0.4
        Else
            My.Settings.BerichteXOffset = 0.0
        End If
    End Sub

    Private Sub Farbverlauf_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Gradienthintergrund erzeugen:
        With CType(sender, Control)
            Dim meinx As Integer = .Width - 1
            Dim meiny As Integer = .Height - 1

            Dim meinx0 As Integer = 0
            Dim meiny0 As Integer = 0
            ' The gradient ends at twice the width, so only its first half is visible. With a
            ' width of 801, the end point is x=1600, and the right edge shows a colour about
            ' halfway between BackColor and white.
            Using pinsel As New Drawing2D.LinearGradientBrush(New Point(meinx0, meiny0), New Point(meinx0 + meinx * 2, meiny0), .BackColor, Color.White)
                e.Graphics.FillRectangle(pinsel, meinx0, meiny0, meinx, meiny)
            End Using

            Using stift As New Pen(Color.Gray, 1)
                ' The width and height are reduced by one so the right and bottom lines of the
                ' gray border fall inside the client area.
                e.Graphics.DrawRectangle(stift, New Rectangle(meinx0, meiny0, meinx, meiny))
            End Using
        End With
    End Sub

    Private Sub CheckBox_GrosserZeilenabstand_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_GrosserZeilenabstand.CheckedChanged

    End Sub
End Class
