' Lists past invoices and reprints a chosen one as a marked duplicate, with a live preview. On
' load, a combo box is filled with sales databases and ZeigeRechnungen fills the list view from
' the Rechnungen table. Selecting a row puts its number in the text box and calls
' GeneriereRechnungsvorschau. That method and the print button both load the invoice lines from
' Umsaetze into the shared DruckDaten, set the global EFSTA_TRAC_* code fields and bracket
' ErstelleRechnung with the global Rechnungskopie and IstInNachdruck flags. Option Compare Text
' makes every string comparison here, such as matching invoice numbers or the failure text,
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms.ColorDialog
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Public Class frm_rechnungsnachdruck

    ''' <summary>
    ''' A single report control serves both preview and print. ErstelleRechnung renders into it
    ''' using Panel_Rechnungsvorschau as the preview host, and the print button later prints
    ''' whatever was last rendered into this same instance.
    ''' </summary>
    Private Report As New IDEALSoftware.VpeEnhanced.VpeControl
    ''' <summary>
    ''' Row cap for the invoice list, concatenated into SELECT TOP by ZeigeRechnungen. It must be
    ''' assigned before that method runs, which Load does.
    ''' </summary>
    Private MaxRechnungenZeigen As Long
    ''' <summary>
    ''' Payment type text taken from column 7 of the selected row and copied into
    ''' DruckDaten.Zusatztextunten. Each build resets it to an empty string first, so a build
    ''' without a selection prints no payment text.
    ''' </summary>
    Private ZahlartString As String = ""

    ''' <summary>
    ''' Read only by the Activated handler, which skips one activation when it is True and then
    ''' clears it.
    ''' </summary>
    Private RechnungsNummerNichtaktualisieren As Boolean = False

    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click

        Dim FunktionsInfo As String = ""
        ' Closing raises FormClosing, which resets the global Rechnungskopie flag.
        Me.Close()

    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when the selection is removed, so the count check keeps a
    ''' deselection from building a preview. The subitem indexes follow the column order built in
    ''' ZeigeRechnungen: 0 is the invoice number, 7 is Zahlart, 8 is Gast and 16 is Pruefsumme.
    ''' </summary>
    Private Sub listview_rechnungen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listview_rechnungen.SelectedIndexChanged


        '###################################################
        If listview_rechnungen.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim EFSTA_TRACString As String
            Dim Markiert As Integer = listview_rechnungen.SelectedItems(0).Index
            ' Setting the text raises TextChanged, which enables the print button because the
            ' number column is numeric. GeneriereRechnungsvorschau then reads the invoice number
            ' back from this box.
            TextBox_Rechnungsnummer.Text = listview_rechnungen.Items(Markiert).SubItems(0).Text 'Rechnungsnummer da QR Code
            EFSTA_TRACString = listview_rechnungen.Items(Markiert).SubItems(16).Text
            ZahlartString = listview_rechnungen.Items(Markiert).SubItems(7).Text
            ' Publishes the Gast column to the shared GlobalKundenname before the preview is
            ' rendered.
            GlobalKundenname = listview_rechnungen.Items(Markiert).SubItems(8).Text
            ' Reads the selection and the text box again by itself and renders the duplicate
            ' preview into Report and the panel.
            GeneriereRechnungsvorschau()
            Me.Cursor = Cursors.Default
        End If
        '#####################################################################################

    End Sub

    Private Sub frm_rechnungsnachdruck_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated


        ' Activated fires every time the form regains focus. The flag turns exactly one of those
        ' activations into an early return and is cleared on the way out.
        If RechnungsNummerNichtaktualisieren = True Then
            RechnungsNummerNichtaktualisieren = False
            Exit Sub
        End If

    End Sub

    Private Sub frm_rechnungsnachdruck_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim FunktionsInfo As String = ""
        ' Any close path ends here, so the global copy flag set by the preview or by printing does
        ' not stay True after the form is gone.
        Rechnungskopie = False

    End Sub

    Private Sub frm_rechnungsnachdruck_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        MaxRechnungenZeigen = 10000


        ' This must run before ZeigeRechnungen, because the list query builds its database path
        ' from ComboBox_Datenbank.Text.
        BefuelleComboMitUmsatzDatenbanken(ComboBox_Datenbank)

        ' With only one database there is nothing to choose, so the combo box is locked.
        If ComboBox_Datenbank.Items.Count = 1 Then ComboBox_Datenbank.Enabled = False


        ZeigeRechnungen()


        ' Clearing the box raises TextChanged, which leaves the print button disabled until a
        ' number is entered or selected.
        TextBox_Rechnungsnummer.Text = ""
        TextBox_Rechnungsnummer.Focus()

    End Sub

    ''' <summary>
    ''' Prints the invoice named in the text box as a duplicate. It first makes sure the number is
    ''' in the list and selects it. It then fills DruckDaten from the row and from Umsaetze, logs
    ''' the reprint, renders, prints and closes the form.
    ''' </summary>
    Private Sub btn_RechnungDrucken_Click(sender As Object, e As EventArgs) Handles btn_RechnungDrucken.Click

        Dim Einstweilig As Boolean = True


        ' Only a numeric entry can be converted by CLng below, so anything else returns silently.
        If Not IsNumeric(TextBox_Rechnungsnummer.Text) Then Exit Sub
        '##############################################################
        Dim RechnungsnummerVorhanden As Boolean = False
        ' Linear search over the listed rows. Selecting the match makes SelectedItems non-empty
        ' for the row-based branch below and also raises SelectedIndexChanged, which builds the
        ' preview first.
        Dim i As Integer : For i = 0 To listview_rechnungen.Items.Count - 1
            If listview_rechnungen.Items(i).SubItems(0).Text = TextBox_Rechnungsnummer.Text Then
                RechnungsnummerVorhanden = True
                listview_rechnungen.Items(i).Selected = True
                GoTo RechnungNachdrucken
            End If
        Next
        '###############################################################################################################
        If RechnungsnummerVorhanden = False Then
            ' Only invoices inside the SELECT TOP window of ZeigeRechnungen can be reprinted
            ' through this button.
            MessageBox.Show("Die Rechnung befindet sich nicht in der linken Auflistung. Bitte ändern Sie entsprechend die Anzahl der Rechnungen in Liste auf 1000 oder alle!", "Eingreifen erforderlich", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


RechnungNachdrucken:
        '############## Datenbankverbindund ###########################
        Dim DB_Umsatz As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text)
        ' A Jet 4.0 OLE DB connection to the sales database file chosen in the combo box, joined
        ' to the data directory with Path.Combine.
        Dim verbindung As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DB_Umsatz & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Dim db_command As New OleDbCommand()
        db_command.Connection = verbindung
        Dim db_reader As OleDbDataReader
        '################################################################################


        EFSTA_TRAC_Link = ""
        ' All three code fields are cleared first, so a row with a blank column 16 cannot carry
        ' over a code from an earlier render.
        EFSTA_TRAC_Code = ""
        EFSTA_TRAC_Label = ""
        Dim Markiert As Integer = 0
        ZahlartString = ""
        Dim Bonnummer As String
        Dim EFSTA_TRACString As String

        ' Marks the output as a copy for the rendering code. It is reset on every exit path: the
        ' not-found branch, after printing, and in FormClosing.
        Rechnungskopie = True
        Bonnummer = " 'DUPLIKAT' "


        '# hier für die Nachdruckinfo von EFSTA_TRAC # Auswertung des EFSTA_TRAC Parameter
        If listview_rechnungen.SelectedItems.Count > 0 Then
            Markiert = listview_rechnungen.SelectedItems(0).Index
            ZahlartString = listview_rechnungen.Items(Markiert).SubItems(7).Text
            ' Column 16 holds the Pruefsumme. If it equals the failure text or is non-blank after
            ' Trim, Link gets the raw value while Label and Code get it prefixed. For example,
            ' ABC123 gives DUPLIKAT:ABC123. A blank value leaves all three fields empty.
            EFSTA_TRACString = listview_rechnungen.Items(Markiert).SubItems(16).Text
            '###### Übergabe einer Sicherheitseinrichtung von ObsaLio ausgefallen ###########################################
            If EFSTA_TRACString = "Sicherheitseinrichtung ausgefallen" Then
                'Sicherheitseinrichtung ausgefallen
                EFSTA_TRAC_Link = EFSTA_TRACString
                EFSTA_TRAC_Label = "DUPLIKAT:" & EFSTA_TRACString
                EFSTA_TRAC_Code = "DUPLIKAT:" & EFSTA_TRACString
                '###### IDEALSCANNER von EFSTA-TECHNIK VERSION2 VOM 09.02.2014 ######################
            Else
                If Trim(EFSTA_TRACString) <> "" Then
                    EFSTA_TRAC_Link = EFSTA_TRACString 'Payload-String
                    EFSTA_TRAC_Label = "DUPLIKAT:" & EFSTA_TRACString
                    EFSTA_TRAC_Code = "DUPLIKAT:" & EFSTA_TRACString
                Else
                    'Kein Link zum IDEALSCANNER
                End If
            End If
        End If

        '###### Eigentliche Routine des Druckens ######################
        With DruckDaten

            '############# neue Abwicklung ObsaLio schreibt in den Speicher ########################################
            If listview_rechnungen.SelectedItems.Count > 0 Then
                ' Row-based header: the Bonnummer comes from the Buchungsnummer column and the
                ' date from the listed Datum string, parsed with the current culture. The table
                ' number is converted with CInt, so a non-numeric Tisch value throws here.
                .Bedienername = "#"
                .Bedienernummer = 0
                .Bonnummer = listview_rechnungen.Items(Markiert).SubItems(6).Text
                .Datum = DateTime.Parse(listview_rechnungen.Items(Markiert).SubItems(5).Text)
                .Kundennummer = ""
                .PunkteAlt = 0
                .PunkteNeu = 0
                .Rechnungsnummer = TextBox_Rechnungsnummer.Text
                .RechnungsPrefix = "Rechnung"
                ' A non-empty StattRechnung setting replaces the word Rechnung as the prefix. This
                ' branch adds no trailing space, while the manual branch below appends one.
                If My.Settings.StattRechnung <> "" Then .RechnungsPrefix = My.Settings.StattRechnung
                .Tischnummer = CInt(listview_rechnungen.Items(Markiert).SubItems(1).Text)
                .Zahlart = ""
                .Zusatztextunten = ZahlartString
                .KartenDatenBankomatKredit = ""
                .Ausgabenummer = 0
                .Sitzplatz = 0
            Else
                '##### MANUELLE NACHDRUCKE GEHEN HIER REIN #######################
                .Bedienername = "#"
                ' Manual header with no list row: a placeholder Bonnummer of fourteen zeros, the
                ' current time and table 0.
                .Bedienernummer = 0
                .Bonnummer = "00000000000000"
                .Datum = Now()
                .Kundennummer = ""
                .PunkteAlt = 0
                .PunkteNeu = 0
                .Rechnungsnummer = TextBox_Rechnungsnummer.Text
                .RechnungsPrefix = "Rechnung"
                If My.Settings.StattRechnung <> "" Then .RechnungsPrefix = My.Settings.StattRechnung & " "
                .Tischnummer = 0
                .Zahlart = ""
                .Zusatztextunten = ZahlartString
                .KartenDatenBankomatKredit = ""
                .Ausgabenummer = 0
                .Sitzplatz = 0
            End If


            ' ReDim without Preserve discards the previous lines and allocates indexes 0 to 1000.
            ' Filling starts at 1, so index 0 stays empty and at most 1000 lines fit.
            ReDim .DruckArtikel(1000)
            Dim z As Integer = 1


            ' Stays 0 when Umsaetze has no rows for the number, which serves as the not-found
            ' signal below.
            Dim Rechnungsnummer As Long = 0


            db_command.CommandText = "SELECT * FROM Umsaetze WHERE Rechnungsnummer=?"
            ' OLE DB binds ? placeholders by position, so the parameter name is only a label. CLng
            ' relies on the IsNumeric check above.
            db_command.Parameters.AddWithValue("@Rechnungsnummer", CLng(TextBox_Rechnungsnummer.Text))
            verbindung.Open()
            ' Finally closes the connection even if reading a row throws.
            Try
                db_reader = db_command.ExecuteReader()
                Do While db_reader.Read
                    ' Each Umsaetze row becomes one print line. InterneID and InterneSubID both
                    ' get its 1-based position, so the third row gets 3 and 3.
                    Rechnungsnummer = db_reader.Item("Rechnungsnummer")
                    .DruckArtikel(z).Artikelbezeichnung = db_reader.Item("Bezeichnung")
                    If Trim(.DruckArtikel(z).Artikelbezeichnung = "") Then .DruckArtikel(z).Artikelbezeichnung = "-"
                    .DruckArtikel(z).Artikelnummer = db_reader.Item("PLU")
                    .DruckArtikel(z).Menge = db_reader.Item("Menge")
                    .DruckArtikel(z).Preis = db_reader.Item("Verkaufspreis")
                    .DruckArtikel(z).Steuer = db_reader.Item("Steuer")
                    .DruckArtikel(z).Zusatztext = ""
                    .DruckArtikel(z).InterneSubID = z
                    .DruckArtikel(z).InterneID = z
                    .DruckArtikel(z).Untertisch = 0
                    z += 1
                Loop
                db_reader.Close()
            Finally
                verbindung.Close()
            End Try

            ' No lines were found, so the copy flag is reset and the method leaves before logging
            ' or printing.
            If Rechnungsnummer = 0 Then
                MessageBox.Show("Rechnung " & TextBox_Rechnungsnummer.Text & " wurde im System nicht gefunden!", "Ungülige Rechnungsnummer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                MsgBox("hier war ladezahlarten")
                Rechnungskopie = False
                Exit Sub
            End If


            ' Logs the reprint. Markiert stays 0 when nothing is selected, and in that case the
            ' first row's Buchungsnummer is logged.
            SchreibeAenderungsProtokollEintrag(1, 0, 0, 0, "Nachdruck Rechnung " & TextBox_Rechnungsnummer.Text, listview_rechnungen.Items(Markiert).SubItems(6).Text, TextBox_Rechnungsnummer.Text)

            ' IstInNachdruck is True only while ErstelleRechnung runs. NachdruckInfo is cleared
            ' right after rendering.
            IstInNachdruck = True

            ' A non-A4 printer uses form 1 and an A4 printer uses form 2. Einstweilig is always
            ' True, so the inner test is the same as checking for A4.
            If My.Settings.RechnungsdruckerIstA4 = False Then
                ErstelleRechnung(Report, Panel_Rechnungsvorschau, DruckFormular(1).Bezeichnung, True, My.Settings.Rechnungsdrucker, DruckDaten)
            Else
                If My.Settings.RechnungsdruckerIstA4 = Einstweilig Then
                    ErstelleRechnung(Report, Panel_Rechnungsvorschau, DruckFormular(2).Bezeichnung, True, My.Settings.Rechnungsdrucker, DruckDaten)
                End If
            End If
            IstInNachdruck = False
            NachdruckInfo = ""


            ' Prints the document that ErstelleRechnung just rendered into Report.
            Report.PrintDoc(False)

            Rechnungskopie = False
            ' FormClosing resets the copy flag a second time, which has no further effect here.
            Me.Close()

        End With

    End Sub

    ''' <summary>
    ''' Handles scanned codes. Enter on a text longer than 15 characters is looked up in Rechnungen
    ''' as a Buchungsnummer, using the full text, or as a Pruefsumme, using the text without its
    ''' last character. The box is then replaced by the matching invoice number, or cleared if
    ''' nothing matches.
    ''' </summary>
    Private Sub TextBox_Rechnungsnummer_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Rechnungsnummer.KeyUp

        If e.KeyCode = Keys.Enter And TextBox_Rechnungsnummer.Text.Length > 15 Then
            Dim Rechnungsnummer2 As String = TextBox_Rechnungsnummer.Text
            If TextBox_Rechnungsnummer.Text <> "" Then
                ' Drops the last character before comparing with Pruefsumme. For example, the
                ' 16-character scan 1234567890123456 is compared as 123456789012345.
                Rechnungsnummer2 = Microsoft.VisualBasic.Left(TextBox_Rechnungsnummer.Text, TextBox_Rechnungsnummer.Text.Length - 1)
            Else
                Rechnungsnummer2 = ""
            End If

            Dim Rechnungsnummer As String = ""

            '############## Datenbankverbindund ###########################
            Dim DB_Umsatz As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text)
            Dim verbindung As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DB_Umsatz & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
            Dim db_command As New OleDbCommand()
            db_command.Connection = verbindung
            Dim db_reader As OleDbDataReader
            '################################################################################

            db_command.CommandText = "SELECT * FROM Rechnungen WHERE Buchungsnummer=? OR Pruefsumme=?"
            db_command.Parameters.AddWithValue("@Buchungsnummer", TextBox_Rechnungsnummer.Text)
            db_command.Parameters.AddWithValue("@Pruefsumme", Rechnungsnummer2)
            verbindung.Open()

            db_reader = db_command.ExecuteReader()
            Do While db_reader.Read
                ' If several rows match, the last one read wins.
                Rechnungsnummer = db_reader.Item("Rechnungsnummer")

            Loop
            db_reader.Close()
            verbindung.Close()
            If Rechnungsnummer <> "" Then
                ' Writing the number raises TextChanged and enables printing. The user still has
                ' to press the print button.
                TextBox_Rechnungsnummer.Text = Rechnungsnummer
            Else
                TextBox_Rechnungsnummer.Text = ""
            End If

        End If

    End Sub

    Private Sub TextBox_Rechnungsnummer_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Rechnungsnummer.TextChanged

        ' The print button is enabled only for numeric text other than the literal 0, which
        ' matches the IsNumeric guard in the print handler.
        If IsNumeric(TextBox_Rechnungsnummer.Text) And TextBox_Rechnungsnummer.Text <> "0" Then
            btn_RechnungDrucken.Enabled = True
        Else
            btn_RechnungDrucken.Enabled = False
        End If

    End Sub

    Private Sub btn_belegsuche_Click(sender As Object, e As EventArgs)

        ' Opens the receipt search modally, then clears the box. That disables printing until a
        ' number is entered again.
        frm_belegsuche.ShowDialog()

        TextBox_Rechnungsnummer.Text = ""
        TextBox_Rechnungsnummer.Focus()

    End Sub

    ''' <summary>
    ''' Rebuilds the list view. Clear removes both the columns and the items. The 17 columns are
    ''' added in the same order as the subitems below, and the zero-width columns stay hidden while
    ''' still holding data that other methods read by index.
    ''' </summary>
    Sub ZeigeRechnungen()

        With listview_rechnungen

            .Clear()


            .Columns.Add("RecNr.", 70, HorizontalAlignment.Center)
            .Columns.Add("BNR", 0, HorizontalAlignment.Center)
            .Columns.Add("Summe", 70, HorizontalAlignment.Right)
            .Columns.Add("INT", 0, HorizontalAlignment.Left)
            .Columns.Add("INT", 0, HorizontalAlignment.Left)
            .Columns.Add("Datum", 140, HorizontalAlignment.Left)
            .Columns.Add("Buchungsnummer", 0, HorizontalAlignment.Left)
            .Columns.Add("Zahlart", 110, HorizontalAlignment.Left)
            .Columns.Add("Kunde", 180, HorizontalAlignment.Left)
            .Columns.Add("INT", 0, HorizontalAlignment.Left)
            .Columns.Add("INT", 0, HorizontalAlignment.Left)
            .Columns.Add("INT", 0, HorizontalAlignment.Left)
            .Columns.Add("INT", 0, HorizontalAlignment.Left)
            .Columns.Add("Bar", 0, HorizontalAlignment.Left)
            .Columns.Add("UnBar", 0, HorizontalAlignment.Left)
            .Columns.Add("Tagab", 0, HorizontalAlignment.Left)
            .Columns.Add("INT", 0, HorizontalAlignment.Left)
        End With


        listview_rechnungen.Items.Clear()

        '## Rechnungsscan ####################################################

        '############## Datenbankverbindund ###########################
        Dim DB_Umsatz As String = ObsaLio_Datenverzeichnis & ComboBox_Datenbank.Text
        ' Here the path is joined by plain concatenation rather than IO.Path.Combine, so it points
        ' at the same file only when the data directory ends with a separator.
        Dim verbindung As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DB_Umsatz & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Dim db_command As New OleDbCommand()
        db_command.Connection = verbindung
        Dim db_reader As OleDbDataReader
        '################################################################################

        db_command.CommandText = "SELECT TOP " + MaxRechnungenZeigen.ToString + " * FROM Rechnungen ORDER by Rechnungsnummer DESC"
        verbindung.Open()
        Try
            db_reader = db_command.ExecuteReader()
            Do While db_reader.Read
                Dim maltext As ListViewItem
                '##########################################################################################################

                maltext = listview_rechnungen.Items.Add(db_reader.Item("Rechnungsnummer").ToString) 'Rechnungsnummer
                maltext.UseItemStyleForSubItems = False
                maltext.SubItems.Add(db_reader.Item("Tisch").ToString) ' Tischnummer
                ' The displayed total is the cash sum plus the non-cash sum, formatted to two
                ' decimals in the current culture. For example, 12.5 and 7.3 show as 19.80, or
                ' 19,80 under German settings.
                maltext.SubItems.Add(FormatNumber(db_reader.Item("SummeBar") + db_reader.Item("SummeUnBar"), 2)) 'Summe
                maltext.SubItems.Add(db_reader.Item("Bedienernummer").ToString) 'Bediener ID / Nummer
                maltext.SubItems.Add(db_reader.Item("BedienerName").ToString) 'Bedienername
                maltext.SubItems.Add(db_reader.Item("Datum").ToString) 'Rechnungsdatum
                maltext.SubItems.Add(db_reader.Item("Buchungsnummer").ToString) 'Buchungsnummer
                maltext.SubItems.Add(db_reader.Item("Zahlart").ToString) 'Zahlweise
                maltext.SubItems.Add(db_reader.Item("Gast").ToString) 'Kunde / Kundenname
                maltext.SubItems.Add(db_reader.Item("Kassenstation").ToString) 'Kassenstation
                maltext.SubItems.Add(FormatNumber(db_reader.Item("Gegeben"), 2)) 'Gegeben
                maltext.SubItems.Add(FormatNumber(db_reader.Item("Rueckgeld"), 2)) 'Rückgeld
                maltext.SubItems.Add(db_reader.Item("Info_memo").ToString) 'Info_Memo
                maltext.SubItems.Add(FormatNumber(db_reader.Item("Summebar"), 2)) 'Bar
                maltext.SubItems.Add(FormatNumber(db_reader.Item("Summeunbar"), 2)) 'UnBar
                maltext.SubItems.Add(db_reader.Item("TagabNr").ToString) 'Tagab (Ausgabe und Lieferung)
                ' Column 16, the Pruefsumme, is what the preview and print builds read as the code
                ' payload.
                maltext.SubItems.Add(db_reader.Item("Pruefsumme").ToString) 'Prüfsumme für Codes und QR-Codes
                '#####################################################################################################################

            Loop
            db_reader.Close()
        Finally
            verbindung.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Builds the same duplicate invoice as the print button and renders it into Report and the
    ''' preview panel. It has no not-found check, no log entry and no PrintDoc call.
    ''' </summary>
    Private Sub GeneriereRechnungsvorschau()

        Dim Einstweilig As Boolean = True


        EFSTA_TRAC_Link = ""
        EFSTA_TRAC_Code = ""
        EFSTA_TRAC_Label = ""

        ZahlartString = ""
        Dim Bonnummer As String
        Dim EFSTA_TRACString As String
        Dim Markiert As Integer = 0

        ' Set True and left that way. The print path or FormClosing resets it.
        Rechnungskopie = True
        Bonnummer = " 'DUPLIKAT' "


        '# hier für die Nachdruckinfo von EFSTA_TRAC # Auswertung des EFSTA_TRAC Parameter
        If listview_rechnungen.SelectedItems.Count > 0 Then
            Markiert = listview_rechnungen.SelectedItems(0).Index
            ZahlartString = listview_rechnungen.Items(Markiert).SubItems(7).Text
            EFSTA_TRACString = listview_rechnungen.Items(Markiert).SubItems(16).Text
            '###### Übergabe einer Sicherheitseinrichtung von ObsaLio ausgefallen ###########################################
            If EFSTA_TRACString = "Sicherheitseinrichtung ausgefallen" Then
                'Sicherheitseinrichtung ausgefallen
                EFSTA_TRAC_Link = EFSTA_TRACString
                EFSTA_TRAC_Label = "DUPLIKAT:" & EFSTA_TRACString
                EFSTA_TRAC_Code = "DUPLIKAT:" & EFSTA_TRACString
                '###### IDEALSCANNER von EFSTA-TECHNIK VERSION2 VOM 09.02.2014 ######################
            Else
                If Trim(EFSTA_TRACString) <> "" Then
                    EFSTA_TRAC_Link = EFSTA_TRACString 'Payload-String
                    EFSTA_TRAC_Label = "DUPLIKAT:" & EFSTA_TRACString
                    EFSTA_TRAC_Code = "DUPLIKAT:" & EFSTA_TRACString
                Else
                    'Kein Link zum IDEALSCANNER
                End If
            End If
        End If

        '###### Eigentliche Routine des Druckens ######################
        With DruckDaten


            '############# neue Abwicklung ObsaLio schreibt in den Speicher ########################################
            If listview_rechnungen.SelectedItems.Count > 0 Then
                .Bedienername = "#"
                .Bedienernummer = 0
                .Bonnummer = listview_rechnungen.Items(Markiert).SubItems(6).Text
                .Datum = DateTime.Parse(listview_rechnungen.Items(Markiert).SubItems(5).Text)
                .Kundennummer = ""
                .PunkteAlt = 0
                .PunkteNeu = 0
                .Rechnungsnummer = TextBox_Rechnungsnummer.Text
                .RechnungsPrefix = "Rechnung"
                If My.Settings.StattRechnung <> "" Then .RechnungsPrefix = My.Settings.StattRechnung
                ' The preview always uses table 1, while the print path parses the Tisch column.
                .Tischnummer = 1
                .Zahlart = ""
                .Zusatztextunten = ZahlartString
                .KartenDatenBankomatKredit = ""
                .Ausgabenummer = 0
                .Sitzplatz = 0
            Else
                '##### MANUELLE NACHDRUCKE GEHEN HIER REIN #######################
                .Bedienername = "#"
                .Bedienernummer = 0
                .Bonnummer = "00000000000000"
                .Datum = Now()
                .Kundennummer = ""
                .PunkteAlt = 0
                .PunkteNeu = 0
                .Rechnungsnummer = TextBox_Rechnungsnummer.Text
                .RechnungsPrefix = "Rechnung"
                If My.Settings.StattRechnung <> "" Then .RechnungsPrefix = My.Settings.StattRechnung
                .Tischnummer = 0
                .Zahlart = ""
                .Zusatztextunten = ZahlartString
                .KartenDatenBankomatKredit = ""
                .Ausgabenummer = 0
                .Sitzplatz = 0
            End If


            ReDim .DruckArtikel(1000)
            Dim z As Integer = 1


            Dim Rechnungsnummer

            '############## Datenbankverbindund ###########################
            Dim DB_Umsatz As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text)
            Dim verbindung As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DB_Umsatz & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
            Dim db_command As New OleDbCommand()
            db_command.Connection = verbindung
            Dim db_reader As OleDbDataReader
            '################################################################################


            db_command.CommandText = "SELECT * FROM Umsaetze WHERE Rechnungsnummer=?"
            ' The selection handler has just copied the numeric invoice number into the box, so
            ' CLng gets a digit string.
            db_command.Parameters.AddWithValue("@Rechnungsnummer", CLng(TextBox_Rechnungsnummer.Text))
            verbindung.Open()

            db_reader = db_command.ExecuteReader()
            Do While db_reader.Read
                Rechnungsnummer = db_reader.Item("Rechnungsnummer")
                .DruckArtikel(z).Artikelbezeichnung = db_reader.Item("Bezeichnung")
                If Trim(.DruckArtikel(z).Artikelbezeichnung = "") Then .DruckArtikel(z).Artikelbezeichnung = "-"
                .DruckArtikel(z).Artikelnummer = db_reader.Item("PLU")
                .DruckArtikel(z).Menge = db_reader.Item("Menge")
                .DruckArtikel(z).Preis = db_reader.Item("Verkaufspreis")
                .DruckArtikel(z).Steuer = db_reader.Item("Steuer")
                .DruckArtikel(z).Zusatztext = ""
                .DruckArtikel(z).InterneSubID = z
                .DruckArtikel(z).InterneID = z
                .DruckArtikel(z).Untertisch = 0
                z += 1
            Loop
            db_reader.Close()
            verbindung.Close()



            ' Same flag bracketing and form choice as the print path, so the preview matches the
            ' later printout.
            IstInNachdruck = True

            If My.Settings.RechnungsdruckerIstA4 = False Then
                ErstelleRechnung(Report, Panel_Rechnungsvorschau, DruckFormular(1).Bezeichnung, True, My.Settings.Rechnungsdrucker, DruckDaten)
            Else
                If My.Settings.RechnungsdruckerIstA4 = Einstweilig Then
                    ErstelleRechnung(Report, Panel_Rechnungsvorschau, DruckFormular(2).Bezeichnung, True, My.Settings.Rechnungsdrucker, DruckDaten)
                End If
            End If
            IstInNachdruck = False
            NachdruckInfo = ""

        End With

    End Sub

    ''' <summary>
    ''' Paints the form background as a horizontal gradient from BackColor to white, with a
    ''' one-pixel gray border. The end point is at twice the width, so only the first half of the
    ''' blend is visible. For example, with w = 399 the gradient ends at x = 798, and the right edge
    ''' shows roughly the midpoint color.
    ''' </summary>
    Private Sub Farbverlauf_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        ' get the container dimensions

        Dim w As Integer = CType(sender, Control).Width - 1
        ' One is subtracted from width and height so the border's right and bottom edges fall
        ' inside the visible area.
        Dim h As Integer = CType(sender, Control).Height - 1
        Dim x As Integer = 0
        Dim y As Integer = 0
        Using Pinsel As New Drawing2D.LinearGradientBrush(New Point(x, y), New Point(x + (w * 2), y), CType(sender, Control).BackColor, Color.White), Stift As New Pen(Color.Gray, 1)
            e.Graphics.FillRectangle(Pinsel, x, y, w, h)
            e.Graphics.DrawRectangle(Stift, New Rectangle(x, y, w, h))
        End Using

    End Sub

End Class
