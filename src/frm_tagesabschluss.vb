' Handles day-end closing of the invoices and sales in Umsaetze.mdb, in three modes chosen by
' radio buttons: an interim report of all invoices not yet closed, the creation of pending day
' closings, and the reprint of a past closing. ErmittleBuchungsDaten counts the invoices that
' still have TagabNr 0 and reads the first and last of their timestamps. For the closing mode it
' splits that span into periods that end at the configured day-end time and stores them in
' TagesabschlussTage. TagesabschlussDruck renders each preview into the one shared report control,
' and the print, PDF and bon buttons output whatever was rendered last. VerbucheTagesabschluss
' stamps the first pending period with its closing number, inserts a Tagesabschluesse record and
' reloads the periods, so element 1 then holds the next open period.
Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports IDEALSoftware.VpeEnhanced
Public Class frm_tagesabschluss
    ''' <summary>
    ''' The single report document used by every preview and output. Each TagesabschlussDruck call
    ''' rebuilds it, and PrintDoc and WriteDoc send out whatever it currently holds.
    ''' </summary>
    Dim Report As New VpeControl
    ''' <summary>
    ''' Timestamp of the lowest-numbered open invoice. The period loop in ErmittleBuchungsDaten
    ''' moves it forward, but the interim report only reads it after that method has returned before
    ''' the loop, so it still holds the unsplit value there.
    ''' </summary>
    Dim ErsteRechnungTagAb As Date
    ''' <summary>
    ''' Timestamp of the open invoice at row AnzRechnungenOffen in invoice-number order. It bounds
    ''' the last generated period.
    ''' </summary>
    Dim LetzteRechnungTagAb As Date
    ''' <summary>
    ''' Read by ComboBox_Mitarbeiter_SelectedIndexChanged to decide whether to select RadioButton1.
    ''' </summary>
    Dim IstInTagLaden As Boolean = False

    ''' <summary>
    ''' One closing period as built by ErmittleBuchungsDaten. It holds the start and end timestamps
    ''' and the closing number that will be written into the invoices of that range.
    ''' </summary>
    Public Structure TageFuerAbschluss
        Dim Startdatum As Date
        Dim Enddatum As Date
        Dim KlartextBezeichnung As String
        Dim Tagesabschlussnummer As Integer
        Dim Abgeschlossen As Boolean
    End Structure

    ''' <summary>
    ''' Indices run from 0 to 1000, but the code fills and reads only 1 and up. Element 1 is always
    ''' the period that the closing buttons print and book.
    ''' </summary>
    Public TagesabschlussTage(1000) As TageFuerAbschluss


    ''' <summary>
    ''' Hides the output panel before closing, so it does not reappear on the next load.
    ''' </summary>
    Private Sub btn_verlassen_Click(sender As Object, e As EventArgs) Handles btn_verlassen.Click
        Panel_TagAbAusgabe.Visible = False
        Me.Close()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Resets every mode-dependent control to hidden or default, then shows only the controls of
    ''' the checked radio button. With no button checked, as after Load or an error, the form offers
    ''' only the mode choice.
    ''' </summary>
    Sub RadioAuswahl()
        Panel_Tagab.Visible = False
        ComboBox_Nachdruck.Visible = False
        Panel_Details.Visible = False
        Panel_DetailPunkte.Enabled = True
        CheckBox_Details.Checked = False
        CheckBox_Details.Visible = False
        lbl_nachdruck.Visible = False
        btn_erstellen.Visible = False

        If RadioButton1.Checked = True Then
            lbl_nachdruck.Text = "Buchungen seit dem letzten Abschluss (" & ErsteRechnungTagAb.ToString & " - " & LetzteRechnungTagAb.ToString & ")"
            Panel_Details.Visible = True
            ' The interim report is rendered immediately over all open invoices. It passes closing
            ' number 0 because none of these invoices carries a number yet.
            TagesabschlussDruck(Report, Me.panel_vorschau, 0, ErsteRechnungTagAb, LetzteRechnungTagAb, Me.CheckBox_Bondrucker.Checked, "Tageszwischenbericht", "Umsaetze.mdb", Me.ComboBox_drucker.Text, "", 0)
        End If
        ' The closing mode only shows its controls here. The period list and the preview were
        ' already built by ErmittleBuchungsDaten, which the radio click handler runs before this
        ' method.
        If RadioButton2.Checked = True Then
            btn_erstellen.Visible = True
            Panel_Tagab.Visible = True
            Panel_Details.Visible = True


        End If
        ' In reprint mode the details panel stays hidden and the options are locked until a past
        ' closing is picked, because the reprint takes its options from the stored closing record.
        If RadioButton3.Checked = True Then
            ComboBox_Nachdruck.Visible = True
            Panel_Details.Visible = False
            Panel_DetailPunkte.Enabled = False
            CheckBox_Details.Visible = True
            lbl_nachdruck.Visible = True
            lbl_nachdruck.Text = "Tagesabschluss nachdrucken"

        End If

    End Sub

    ''' <summary>
    ''' Forces the box to stay unchecked while no past closing is selected. When it is checked, the
    ''' option panel and the bon checkbox unlock so the reprint can differ from the stored options.
    ''' The box then disables itself until ComboBox_Nachdruck_SelectedIndexChanged enables it again,
    ''' so the choice is made once for each selection.
    ''' </summary>
    Private Sub CheckBox_Details_Click(sender As Object, e As EventArgs) Handles CheckBox_Details.Click
        If Me.ComboBox_Nachdruck.Text = "" Then
            Me.CheckBox_Details.Checked = False
        End If
        If Me.CheckBox_Details.Checked = True Then
            Panel_DetailPunkte.Enabled = True
            CheckBox_Bondrucker.Enabled = True
        Else
            Panel_DetailPunkte.Enabled = False
            CheckBox_Bondrucker.Enabled = False
        End If
        CheckBox_Details.Enabled = False
    End Sub

    Private Sub frm_tagesabschluss_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the form on the primary monitor. The division yields a Double that is rounded
        ' into the Integer property, so a screen height of 1080 and a form height of 650 give a
        ' top of 215.
        Me.Top = (SystemInformation.PrimaryMonitorSize.Height - Me.Height) / 2
        Me.Left = (SystemInformation.PrimaryMonitorSize.Width - Me.Width) / 2

        If DemoModus Then
            lbl_demo.Visible = True
        End If

        ' Loads the default report options from settings before any report is rendered.
        SetzeStandardDetails()
        ' NachdruckTagabNr is shared state. It is reset so that no reprint number from an earlier
        ' use lingers.
        NachdruckTagabNr = 0
        Panel_keineDaten.Visible = False
        ' An empty Backup_Titel makes the option, bon and printer handlers skip re-rendering,
        ' because no preview exists yet.
        Backup_Titel = ""

        ' All modes are cleared and RadioAuswahl runs, so the form opens with no report and no
        ' mode active.
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioAuswahl()
        ' The three printer lists are filled first, so that the printer names saved in settings
        ' can be shown as their current text.
        BefuelleComboMitDruckern(Me.ComboBox_drucker)
        BefuelleComboMitDruckern(Me.ComboBox_A4)
        BefuelleComboMitDruckern(Me.ComboBox_bon)
        Me.ComboBox_drucker.Text = My.Settings.TagAbDrucker
        Me.ComboBox_A4.Text = My.Settings.TagAbDruckerA4
        Me.ComboBox_bon.Text = My.Settings.TagAbDruckerBon
        Me.CheckBox_Bondrucker.Checked = My.Settings.BerichtIstBonDrucker
        RadioButton1.Visible = True
        RadioButton2.Visible = True
        RadioButton3.Visible = True
        btn_Zwischenbericht.Visible = True
        btn_Abschluss.Visible = True
        btn_Nachdruck.Visible = True

        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False

        ' Shows the stored maximum line length. ComboBox_MaxZeichenAmBericht_LostFocus validates
        ' the value the user types.
        ComboBox_MaxZeichenAmBericht.Text = My.Settings.MaxZeichenAmBericht.ToString

        IstInTagLaden = True
        IstInTagLaden = False
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Collects the open invoices and, in closing mode only, splits them into day periods and
    ''' renders a preview of the first period. Any open report document is closed first, so that
    ''' output buttons cannot print a stale preview. If the database has no invoices at all, or no
    ''' open ones, the modes are reset and the method returns early.
    ''' </summary>
    Sub ErmittleBuchungsDaten()
        If Report.IsOpen Then
            Report.CloseDoc()
        End If

        ' im letzten Tagesabschluss wird als Endzeit letzten Tages die Tagesendzeit eingetragen. Der berechnete Startzeitpunkt um 00:00:00 wird gegen den ersten
        ' buchungstag in Datumsvergleichen verändert, da die Startdatumszeit des ersten Tages eine andere sin kann, als die um Mitternacht
        ' die Endzeit um 23:59:59, wird auf letzten Buchungstag mit Endzeit des letzten Tages geändert, da die Tagesendzeit vorher eine andere war

        If GetLastRechNr("Umsaetze.mdb") = 0 Then
            MessageBox.Show("Es sind noch keine Buchungen für einen Tagesabschluss oder Tagesbericht vorhanden!", "Keine Buchungen", MessageBoxButtons.OK, MessageBoxIcon.Information)

            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            RadioAuswahl()

            Exit Sub
        End If

        ' The cursor is reset on each exit path below, because the method can return at three
        ' points.
        Me.Cursor = Cursors.WaitCursor
        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Umsaetze.mdb; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Dim cmd As OleDbCommand = New OleDbCommand
        Dim reader As OleDbDataReader

        Dim sqlstring As String
        Dim AnzRechnungenOffen As Long
        Dim NeueTagesAbNr As Integer


        ' The count of open invoices also serves as the row position of the last invoice in the
        ' read loop below.
        sqlstring = "SELECT COUNT(*) FROM Rechnungen WHERE TagabNr=0"

        Dim queryZaehle As New OleDbCommand(sqlstring, conn)
        queryZaehle.Connection.Open()
        AnzRechnungenOffen = CInt(queryZaehle.ExecuteScalar())
        queryZaehle.Connection.Close()
        queryZaehle.Dispose()

        ' The next closing number is the highest existing number plus 1. If invoices are closed up
        ' to number 41, the first pending period gets 42, and each further period gets the next
        ' number.
        sqlstring = "SELECT MAX(TagAbNr) + 1 AS maxVal FROM Rechnungen"

        Dim queryTagabVal As New OleDbCommand(sqlstring, conn)
        queryTagabVal.Connection.Open()
        NeueTagesAbNr = queryTagabVal.ExecuteScalar()
        queryTagabVal.Connection.Close()
        queryTagabVal.Dispose()

        cmd.Connection = conn
        ' The rows are ordered by invoice number, so "first" and "last" mean the lowest and
        ' highest invoice number, not necessarily the earliest and latest timestamp.
        cmd.CommandText = "SELECT * FROM Rechnungen WHERE TagabNr=0 ORDER by Rechnungsnummer"
        conn.Open()
        reader = cmd.ExecuteReader()

        Dim zaehler As Long = 1

        While reader.Read() = True

            ' The counter starts at 1. With 3 open invoices, row 1 sets the start timestamp and
            ' row 3 sets the end timestamp.
            If zaehler = 1 Then
                ErsteRechnungTagAb = reader.Item("Datum").ToString                  ' stimmt immer mit der Tagesabschlussuhrzeit
            End If
            If zaehler = AnzRechnungenOffen Then
                LetzteRechnungTagAb = reader.Item("Datum").ToString
            End If
            zaehler = zaehler + 1
        End While
        reader.Close()
        conn.Close()

        ' Invoices exist, but all are already closed. The no-data panel is enlarged over the
        ' preview area and the mode choice is reset.
        If AnzRechnungenOffen = 0 Then
            Panel_keineDaten.Width = 967
            Panel_keineDaten.Left = 18
            Panel_keineDaten.Top = 132
            Panel_keineDaten.Height = 433

            Panel_keineDaten.Visible = True
            RadioButton1.Checked = False
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            RadioAuswahl()
            Me.Cursor = Cursors.Default

            Exit Sub
        Else
            Panel_keineDaten.Visible = False
        End If

        ' Only the closing mode needs the period split. The other modes leave with the two
        ' timestamps set and unchanged.
        If RadioButton2.Checked = False Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        ' This is provisional text. The loop below replaces the list and the displayed text.
        ComboBox_nachtraeglich.Text = ErsteRechnungTagAb.ToString & " - " & LetzteRechnungTagAb.ToShortDateString & " " & My.Settings.TagesEnde

        Dim bereitsZWurdeGedruckt As Boolean = False
        Dim aktStartDatum As Date
        Dim aktDatum As Date

        ' ReDim empties all elements, so periods from an earlier call cannot survive into this
        ' one.
        ReDim TagesabschlussTage(1000)
        ComboBox_nachtraeglich.Items.Clear()

        Dim MaxSchleifenWert As Integer
        Dim sk As Boolean

        ' Each pass builds one period. It ends at the day-end time on the date of the current
        ' start, or a day later if the start is already past that time. The next start is 1 ms
        ' after that end. Example with day end 04:00, first invoice on day D at 18:00 and last on
        ' D+2 at 01:00: pass 1 gives D 18:00 to D+1 04:00; pass 2 starts at D+1 04:00:00.001,
        ' reaches D+2 04:00, is clipped to D+2 01:00 and stops the loop with 2 periods.
        For TAs As Integer = 1 To 1000
            ' Builds the day-end moment by parsing the short date text and the TagesEnde setting
            ' together, so both must follow the current culture's date and time format.
            Dim anfangsDatum As Date = DateTime.Parse(ErsteRechnungTagAb.ToShortDateString & " " & My.Settings.TagesEnde)

            If ErsteRechnungTagAb > anfangsDatum Then
                aktStartDatum = DateAdd("d", 1, anfangsDatum)
            Else
                aktStartDatum = anfangsDatum
            End If
            aktDatum = aktStartDatum

            TagesabschlussTage(TAs).Startdatum = ErsteRechnungTagAb
            TagesabschlussTage(TAs).Enddatum = aktDatum
            TagesabschlussTage(TAs).Tagesabschlussnummer = NeueTagesAbNr
            NeueTagesAbNr = NeueTagesAbNr + 1

            ' Moving the next start 1 ms past this end keeps the boundary moment in this period
            ' only. This runs before any clipping to the last invoice.
            ErsteRechnungTagAb = TagesabschlussTage(TAs).Enddatum.AddMilliseconds(1)

            sk = False

            ' Periods that end before the last invoice are listed at the Add after this block. The
            ' final period is clipped, listed inside the Else and ends the loop, so it is listed
            ' only once.
            If TagesabschlussTage(TAs).Enddatum < LetzteRechnungTagAb Then
            Else
                TagesabschlussTage(TAs).Enddatum = LetzteRechnungTagAb
                ' Records the number of periods. If 1000 passes never reach the last invoice, this
                ' line is never executed and the value stays 0.
                MaxSchleifenWert = TAs
                ComboBox_nachtraeglich.Items.Add(TagesabschlussTage(TAs).Tagesabschlussnummer.ToString & " | " & TagesabschlussTage(TAs).Startdatum.ToString & " - " & TagesabschlussTage(TAs).Enddatum.ToString)

                Exit For

            End If
            ComboBox_nachtraeglich.Items.Add(TagesabschlussTage(TAs).Tagesabschlussnummer.ToString & " | " & TagesabschlussTage(TAs).Startdatum.ToString & " - " & TagesabschlussTage(TAs).Enddatum.ToString)

        Next

        ' List entry i corresponds to array element i + 1, which
        ' ComboBox_nachtraeglich_SelectionChangeCommitted relies on.
        ComboBox_nachtraeglich.Text = TagesabschlussTage(1).Tagesabschlussnummer.ToString & " | " & TagesabschlussTage(1).Startdatum.ToString & " - " & TagesabschlussTage(1).Enddatum.ToString

        ' Chooses the singular or plural label text by the period count.
        If MaxSchleifenWert = 1 Then
            LBL_Nachträglich.Text = MaxSchleifenWert.ToString & " noch nicht abgeschlossener Tag:"
        Else
            LBL_Nachträglich.Text = MaxSchleifenWert.ToString & " noch nicht abgeschlossene Tage:"
        End If

        ' The start button always names element 1, so closings are created strictly in date order,
        ' one period at a time.
        btn_erstellen.Text = "Tagesabschluss Nr. " & TagesabschlussTage(1).Tagesabschlussnummer.ToString & " starten:" & vbNewLine & TagesabschlussTage(1).Startdatum.ToString & " - " & TagesabschlussTage(1).Enddatum.ToString

        Label_ShowDaten.Text = "Z-Nummer " & TagesabschlussTage(1).Tagesabschlussnummer.ToString & " | " & TagesabschlussTage(1).Startdatum.ToString & " - " & TagesabschlussTage(1).Enddatum.ToString
        If RadioButton1.Checked = False Then
            ' Renders a preview of the oldest pending period under the title "Tagesabschluss
            ' Vorschau".
            TagesabschlussDruck(Report, Me.panel_vorschau, TagesabschlussTage(1).Tagesabschlussnummer, TagesabschlussTage(1).Startdatum, TagesabschlussTage(1).Enddatum, Me.CheckBox_Bondrucker.Checked, "Tagesabschluss Vorschau", "Umsaetze.mdb", Me.ComboBox_drucker.Text, "", 0)

        End If


        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' The interim-report mode. ErmittleBuchungsDaten must run before RadioAuswahl, because
    ''' RadioAuswahl renders the report from the timestamps it sets. Layout is suspended while the
    ''' controls change.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        ' Zwischenbericht
        Me.SuspendLayout()
        SetzeStandardDetails()
        NachdruckTagabNr = 0

        ErmittleBuchungsDaten()

        RadioAuswahl()
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' The closing mode. ErmittleBuchungsDaten builds the periods and the preview, and then
    ''' RadioAuswahl reveals the closing controls.
    ''' </summary>
    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        ' TA nachgelagert erzeugen
        Me.SuspendLayout()
        SetzeStandardDetails()
        NachdruckTagabNr = 0
        ErmittleBuchungsDaten()

        RadioAuswahl()
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Fills the reprint list with the past closings from Umsaetze.mdb. The details box is
    ''' unchecked, so the stored options apply until the user unlocks them.
    ''' </summary>
    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        ' TA nachdruck
        Panel_Details.Visible = False
        BefuelleComboMitTagesabschluessen(ComboBox_Nachdruck, "Umsaetze.mdb", False, False)
        Me.CheckBox_Details.Checked = False
        RadioAuswahl()

    End Sub

    ''' <summary>
    ''' Clears all modes and returns the form to the mode choice.
    ''' </summary>
    Private Sub ComboBox_Datenbank_SelectionChangeCommitted(sender As Object, e As EventArgs)
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioAuswahl()
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged

    End Sub

    Private Sub CheckBox_Details_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Details.CheckedChanged

    End Sub

    Private Sub ComboBox_Datenbank_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Prints the current preview on the chosen printer. It writes a change-log entry of type 1
    ''' with GlobalGesamtBerichtsSumme and a text that depends on the mode. It does not book
    ''' anything, even in closing mode.
    ''' </summary>
    Private Sub btn_drucken_Click(sender As Object, e As EventArgs) Handles btn_drucken.Click
        If Me.ComboBox_drucker.Text = "" Then
            MessageBox.Show("Bitte wählen Sie einen Drucker!", "Drucker wählen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            Report.Device = Me.ComboBox_drucker.Text

            ' A physical page height below 100 on a bon printer only triggers a warning. The
            ' document is still printed.
            If CheckBox_Bondrucker.Checked = True And Report.DevPhysPageHeight < 100 Then
                MessageBox.Show("Bitte stellen Sie das Papierformat Ihres Bondruckers auf die längste Länge (meist 3276mm), damit der vollständige Report gedruckt werden kann!" & vbNewLine & vbNewLine & "Möglicherweise wird dieser Report nicht vollständig gedruckt!", "Papierformat falsch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            Report.PrintDoc(False)
            If RadioButton1.Checked = True Then
                SchreibeAenderungsProtokollEintrag(1, GlobalGesamtBerichtsSumme, 0, 0, "Zwischenbericht " & TagesabschlussTage(1).Startdatum.ToString & " - " & TagesabschlussTage(1).Enddatum.ToString, 0, 0)
            ElseIf RadioButton2.Checked = True Then
                SchreibeAenderungsProtokollEintrag(1, GlobalGesamtBerichtsSumme, 0, 0, "Tagesabschluss Vorschau " & Me.ComboBox_nachtraeglich.Text, 0, 0)
            Else
                SchreibeAenderungsProtokollEintrag(1, GlobalGesamtBerichtsSumme, 0, 0, "Nachdruck " & Me.ComboBox_Nachdruck.Text, 0, 0)
            End If

            ' In closing mode the user is reminded that this printout was only a preview and that
            ' no closing was booked.
            If RadioButton2.Checked = True Then
                MessageBox.Show("Bitte beachten Sie, dass dies noch" & vbNewLine & vbNewLine & "### KEIN TAGESABSCHLUSS ###" & vbNewLine & vbNewLine & "ist, sondern nur eine Vorinformation. Um den Tagesabschluss zu starten klicken Sie auf die große rote Taste links daneben.", "Dies ist noch kein Tagesabschluss", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only opens the output panel. The closing is booked when one of its PDF, bon or A4 buttons is
    ''' clicked.
    ''' </summary>
    Private Sub btn_erstellen_Click(sender As Object, e As EventArgs) Handles btn_erstellen.Click
        Panel_TagAbAusgabe.Left = 12
        Panel_TagAbAusgabe.Top = 12
        Panel_TagAbAusgabe.Width = 984
        Panel_TagAbAusgabe.Height = 618

        Panel_TagAbAusgabe.Visible = True
    End Sub

    Private Sub btn_pdf_Click(sender As Object, e As EventArgs) Handles btn_pdf.Click
        ' Writes the preview to a fixed temp.pdf in the PDF subfolder, replacing the previous file
        ' each time.
        Report.WriteDoc(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "temp.pdf"))
        If RadioButton2.Checked = True Then
            MessageBox.Show("Bitte beachten Sie, dass dies noch" & vbNewLine & vbNewLine & "### KEIN TAGESABSCHLUSS ###" & vbNewLine & vbNewLine & "ist, sondern nur eine Vorinformation. Um den Tagesabschluss zu starten klicken Sie auf die große rote Taste links daneben.", "Dies ist noch kein Tagesabschluss", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ZeigePDF(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "temp.pdf"), Report)
    End Sub

    ''' <summary>
    ''' Saves the bon layout choice. If a preview exists, it re-renders that preview with the
    ''' parameters it was last built with, so the preview switches layout at once.
    ''' </summary>
    Private Sub CheckBox_Bondrucker_Click(sender As Object, e As EventArgs) Handles CheckBox_Bondrucker.Click
        My.Settings.BerichtIstBonDrucker = Me.CheckBox_Bondrucker.Checked

        If Backup_Titel = "" Then
            Exit Sub
        End If

        TagesabschlussDruck(Report, Me.panel_vorschau, Backup_TagabNummer, Backup_StartTAZeit, Backup_EndTaZeit, Me.CheckBox_Bondrucker.Checked, Backup_Titel, "Umsaetze.mdb", Me.ComboBox_drucker.Text, "", 0)

    End Sub

    Private Sub CheckBox_Bondrucker_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Bondrucker.CheckedChanged

    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged

    End Sub



    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged

    End Sub

    Private Sub ComboBox_nachtraeglich_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_nachtraeglich.SelectedIndexChanged
        ' TA nachgelagert auswählen
    End Sub

    ''' <summary>
    ''' SelectedIndex is 0-based and the period array is 1-based, hence the +1. This only changes
    ''' the preview: booking still uses element 1.
    ''' </summary>
    Private Sub ComboBox_nachtraeglich_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_nachtraeglich.SelectionChangeCommitted
        ' TA nachgelagert auswählen
        Dim ZeilenNr As Integer = (ComboBox_nachtraeglich.SelectedIndex) + 1

        TagesabschlussDruck(Report, Me.panel_vorschau, TagesabschlussTage(ZeilenNr).Tagesabschlussnummer, TagesabschlussTage(ZeilenNr).Startdatum, TagesabschlussTage(ZeilenNr).Enddatum, Me.CheckBox_Bondrucker.Checked, "Tagesabschluss Vorschau", "Umsaetze.mdb", Me.ComboBox_drucker.Text, "", 0)

    End Sub

    ''' <summary>
    ''' Closes the output panel without booking anything.
    ''' </summary>
    Private Sub btn_DruckAbbruch_Click(sender As Object, e As EventArgs) Handles btn_DruckAbbruch.Click
        Panel_TagAbAusgabe.Visible = False
    End Sub

    ''' <summary>
    ''' Creates the closing as a PDF: it renders element 1 in A4 layout, saves it as
    ''' Tagesabschluss_&lt;number&gt;.pdf, shows it and then books it. The log entry is written
    ''' last, so that it carries the total returned by the booking.
    ''' </summary>
    Private Sub btn_DruckPDF_Click(sender As Object, e As EventArgs) Handles btn_DruckPDF.Click


        ' Setting Checked in code does not raise the Click handler, so the saved bon setting is
        ' left as it was.
        CheckBox_Bondrucker.Checked = False
        Dim AktZAb As Long
        ' The number and period are read before VerbucheTagesabschluss, because that call reloads
        ' TagesabschlussTage and element 1 may then be the next period.
        AktZAb = TagesabschlussTage(1).Tagesabschlussnummer
        Dim AktZeitraum As String = TagesabschlussTage(1).Startdatum.ToString & " - " & TagesabschlussTage(1).Enddatum.ToString

        TagesabschlussDruck(Report, Me.panel_vorschau, AktZAb, TagesabschlussTage(1).Startdatum, TagesabschlussTage(1).Enddatum, Me.CheckBox_Bondrucker.Checked, "Tagesabschluss", "Umsaetze.mdb", Me.ComboBox_drucker.Text, "", 0)

        ' The file is named by the closing number. The bon and A4 buttons write the same file, so
        ' every closing leaves a PDF copy.
        Report.WriteDoc(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "Tagesabschluss_" & AktZAb.ToString & ".pdf"))


        ZeigePDF(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "Tagesabschluss_" & AktZAb.ToString & ".pdf"), Report)


        Dim AkTagesabschlusssumme As Double

        ' Booking comes after the output, so the PDF already exists when the invoices receive
        ' their number.
        AkTagesabschlusssumme = VerbucheTagesabschluss()

        SchreibeAenderungsProtokollEintrag(1, AkTagesabschlusssumme, 0, 0, "Tagesabschluss PDF " & AktZeitraum, AktZAb, 0)

    End Sub

    ''' <summary>
    ''' Creates the closing on the bon printer in the order render, archive PDF, print, book, log.
    ''' The number and period are read before booking, for the same reason as in btn_DruckPDF_Click.
    ''' </summary>
    Private Sub btn_DruckBondrucker_Click(sender As Object, e As EventArgs) Handles btn_DruckBondrucker.Click
        If Me.ComboBox_bon.Text = "" Then
            MessageBox.Show("Bitte wählen Sie einen Drucker!", "Drucker wählen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim AktZAb As Long
            AktZAb = TagesabschlussTage(1).Tagesabschlussnummer
            Dim AktZeitraum As String = TagesabschlussTage(1).Startdatum.ToString & " - " & TagesabschlussTage(1).Enddatum.ToString
            ' Switches the next render to bon layout. Setting Checked in code does not reach the
            ' Click handler that saves this choice.
            CheckBox_Bondrucker.Checked = True
            TagesabschlussDruck(Report, Me.panel_vorschau, AktZAb, TagesabschlussTage(1).Startdatum, TagesabschlussTage(1).Enddatum, Me.CheckBox_Bondrucker.Checked, "Tagesabschluss", "Umsaetze.mdb", Me.ComboBox_bon.Text, "", 0)

            Report.WriteDoc(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "Tagesabschluss_" & AktZAb.ToString & ".pdf"))

            ' The device is assigned before checking the page height, because DevPhysPageHeight
            ' refers to the current device.
            Report.Device = Me.ComboBox_bon.Text

            If CheckBox_Bondrucker.Checked = True And Report.DevPhysPageHeight < 100 Then
                MessageBox.Show("Bitte stellen Sie das Papierformat Ihres Bondruckers auf die längste Länge (meist 3276mm), damit der vollständige Report gedruckt werden kann!" & vbNewLine & vbNewLine & "Möglicherweise wird dieser Report nicht vollständig gedruckt!", "Papierformat falsch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            Report.PrintDoc(False)

            Dim AkTagesabschlusssumme As Double
            AkTagesabschlusssumme = VerbucheTagesabschluss()
            SchreibeAenderungsProtokollEintrag(1, AkTagesabschlusssumme, 0, 0, "Tagesabschluss BON " & AktZeitraum, AktZAb, 0)

        End If
    End Sub

    ''' <summary>
    ''' Creates the closing on the A4 printer in the order render, archive PDF, print, book, log,
    ''' with bon layout switched off.
    ''' </summary>
    Private Sub btn_DruckA4_Click(sender As Object, e As EventArgs) Handles btn_DruckA4.Click
        If Me.ComboBox_A4.Text = "" Then
            MessageBox.Show("Bitte wählen Sie einen Drucker!", "Drucker wählen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim AktZAb As Long
            AktZAb = TagesabschlussTage(1).Tagesabschlussnummer
            Dim AktZeitraum As String = TagesabschlussTage(1).Startdatum.ToString & " - " & TagesabschlussTage(1).Enddatum.ToString
            CheckBox_Bondrucker.Checked = False
            TagesabschlussDruck(Report, Me.panel_vorschau, AktZAb, TagesabschlussTage(1).Startdatum, TagesabschlussTage(1).Enddatum, Me.CheckBox_Bondrucker.Checked, "Tagesabschluss", "Umsaetze.mdb", Me.ComboBox_A4.Text, "", 0)

            Report.WriteDoc(Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "Tagesabschluss_" & AktZAb.ToString & ".pdf"))

            Report.Device = Me.ComboBox_A4.Text
            Report.PrintDoc(False)

            Dim AkTagesabschlusssumme As Double
            AkTagesabschlusssumme = VerbucheTagesabschluss()
            SchreibeAenderungsProtokollEintrag(1, AkTagesabschlusssumme, 0, 0, "Tagesabschluss A4 " & AktZeitraum, AktZAb, 0)

        End If
    End Sub

    ''' <summary>
    ''' Shared handler for all option controls. Storno listing depends on article details: clearing
    ''' details clears storno, and checking storno checks details. If a preview exists, it is then
    ''' rebuilt with its last parameters.
    ''' </summary>
    Private Sub Optionsaenderungen(sender As Object, e As EventArgs) Handles CheckBox_Artikeldetails.Click, CheckBox_Stundenauswertung.Click, CheckBox_Warenkorb.Click, CheckBox_Freifeld.Click, TextBox_Zusatztitel.LostFocus, CheckBox_Zusatztitel.Click, btn_ok.Click, CheckBox_storni.Click

        If Me.CheckBox_Artikeldetails.Checked = False Then
            Me.CheckBox_storni.Checked = False
        End If
        If Me.CheckBox_storni.Checked = True Then
            Me.CheckBox_Artikeldetails.Checked = True
        End If
        If Backup_Titel = "" Then
            Exit Sub
        End If

        TagesabschlussDruck(Report, Me.panel_vorschau, Backup_TagabNummer, Backup_StartTAZeit, Backup_EndTaZeit, Me.CheckBox_Bondrucker.Checked, Backup_Titel, "Umsaetze.mdb", Me.ComboBox_drucker.Text, "", 0)

    End Sub


    ''' <summary>
    ''' Books the oldest pending period. It marks its invoices and sales with the period's closing
    ''' number, totals the cash and non-cash amounts, stores a Tagesabschluesse record with the
    ''' current options and reloads the form state. It returns the total of the booked period. The
    ''' form is disabled while the statements run.
    ''' </summary>
    Public Function VerbucheTagesabschluss() As Double
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim conn As OleDbConnection
        conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Umsaetze.mdb; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Dim cmd As OleDbCommand = New OleDbCommand
        Dim reader As OleDbDataReader
        Dim query As OleDbCommand
        Dim sqlstring As String

        Dim DatumVon As Date
        ' Both bounds are widened by one second. The timestamps are formatted to whole seconds, so
        ' a start of 04:00:00.001 would otherwise cut off its own second. The TagabNr=0 filter
        ' keeps the already closed previous period out of the widened range.
        DatumVon = TagesabschlussTage(1).Startdatum.AddSeconds(-1)
        Dim DatumBis As Date
        DatumBis = TagesabschlussTage(1).Enddatum.AddSeconds(1)

        Dim AnzRechnungenOffen As Integer

        ' The number of invoices in the period. It is stored as AnzahlRechnungen in the closing
        ' record.
        sqlstring = "SELECT COUNT(*) FROM Rechnungen WHERE TagabNr=0 AND Datum BETWEEN #" & DatumVon.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & DatumBis.ToString("yyyy-MM-dd HH:mm:ss") & "#"

        Dim queryZaehle As New OleDbCommand(sqlstring, conn)
        queryZaehle.Connection.Open()
        AnzRechnungenOffen = queryZaehle.ExecuteScalar()
        queryZaehle.Connection.Close()
        queryZaehle.Dispose()

        Dim RowEffected As Integer
        ' Gives every open invoice in the range the closing number.
        sqlstring = "UPDATE Rechnungen SET TagabNr=" & TagesabschlussTage(1).Tagesabschlussnummer.ToString & " WHERE TagabNr=0 AND Datum BETWEEN #" & DatumVon.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & DatumBis.ToString("yyyy-MM-dd HH:mm:ss") & "#"

        Dim RechCmd As New OleDbCommand(sqlstring, conn)
        RechCmd.Connection.Open()
        RowEffected = RechCmd.ExecuteScalar()
        RechCmd.Connection.Close()
        RechCmd.Dispose()


        ' Stamps the sales rows in the same time range with the same number, so invoices and sales
        ' of one closing can be selected together.
        sqlstring = "UPDATE Umsaetze SET TagabNr=" & TagesabschlussTage(1).Tagesabschlussnummer.ToString & " WHERE TagabNr=0 AND Datum BETWEEN #" & DatumVon.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & DatumBis.ToString("yyyy-MM-dd HH:mm:ss") & "#"

        Dim UmsatzUpdate As New OleDbCommand(sqlstring, conn)
        UmsatzUpdate.Connection.Open()

        Dim UmsatzRowEffected As Integer
        UmsatzRowEffected = UmsatzUpdate.ExecuteScalar()
        UmsatzUpdate.Connection.Close()
        UmsatzUpdate.Dispose()

        cmd.Connection = conn
        ' Reads back the invoices that now carry the number and sums them per row. Cash 12.50 plus
        ' non-cash 7.50 adds 20 to the total.
        cmd.CommandText = "SELECT * FROM Rechnungen WHERE TagabNr=" & TagesabschlussTage(1).Tagesabschlussnummer.ToString & " AND Datum BETWEEN #" & DatumVon.ToString("yyyy-MM-dd HH:mm:ss") & "# AND #" & DatumBis.ToString("yyyy-MM-dd HH:mm:ss") & "#"
        conn.Open()


        Dim barsumm As Double
        Dim unbarsumm As Double
        Dim gesumm As Double = 0

        reader = cmd.ExecuteReader()
        Dim AnzRechnungen As Integer = 1
        While reader.Read

            barsumm = barsumm + reader.Item("SummeBar")
            unbarsumm = unbarsumm + reader.Item("SummeUnbar")
            gesumm = gesumm + (reader.Item("SummeBar") + reader.Item("SummeUnbar"))

        End While
        reader.Close()

        ' Boolean options are inserted as their True/False text, and only Zusatztiteltext is
        ' passed as the positional OLE DB parameter "?". ComboBox_Nachdruck_SelectedIndexChanged
        ' later reads these stored option columns back, with Option5 holding the Freifeld option.
        sqlstring = "INSERT INTO Tagesabschluesse (DatumDurchfuehrung, Startdatum, Enddatum, Tagesendelautsystem, TagabNr, BedienerNummer, BedienerName, Summe, SummeBar, SummeUnbar, AnzahlRechnungen, Storni, Artikelgruppen,Bedienersummen, Artikeldetails, Stationskennung, Zusatztitel, Zusatztiteltext, Warenkorb, Tischstatistik, Stundenauswertung, Option1, Option2, Option3, Option4, Option5, MonatAbNr) values ('" & Now.ToString & "','" & DatumVon.ToString & "','" & DatumBis.ToString & "','" & My.Settings.TagesEnde & "','" & TagesabschlussTage(1).Tagesabschlussnummer.ToString & "','0','#','" & gesumm.ToString & "','" & barsumm.ToString & "','" & unbarsumm.ToString & "','" & AnzRechnungenOffen.ToString & "'," & Me.CheckBox_storni.Checked.ToString & ",0,0," & Me.CheckBox_Artikeldetails.Checked.ToString & ",0," & Me.CheckBox_Zusatztitel.Checked.ToString & ",?," & Me.CheckBox_Warenkorb.Checked.ToString & ",0," & Me.CheckBox_Stundenauswertung.Checked.ToString & ",0,0,0,0," & Me.CheckBox_Freifeld.Checked.ToString & ",'0');"

        cmd = New OleDbCommand(sqlstring, conn)
        cmd.Parameters.AddWithValue("@Zusatztiteltext", Me.TextBox_Zusatztitel.Text)

        ' Runs on the connection that is still open from the reader above.
        cmd.ExecuteNonQuery()

        conn.Close()
        Me.Cursor = Cursors.Default
        Me.Enabled = True

        ' After booking, the report is closed and the output panel hidden. The closing mode is
        ' then reloaded: the booked invoices are no longer open, so element 1 becomes the next
        ' pending period, or the no-data panel appears if none is left.
        If Report.IsOpen = True Then
            Report.CloseDoc()
        End If

        Panel_TagAbAusgabe.Visible = False

        RadioButton2.Checked = True
        ErmittleBuchungsDaten()
        RadioAuswahl()

        ' Returns the total of cash and non-cash amounts for the booked period.
        VerbucheTagesabschluss = gesumm

    End Function


    Private Sub CheckBox_Artikeldetails_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Artikeldetails.CheckedChanged

    End Sub

    ''' <summary>
    ''' Saves the printer choice and, if a preview exists, re-renders it for the new device.
    ''' </summary>
    Private Sub ComboBox_drucker_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_drucker.SelectedIndexChanged
        My.Settings.TagAbDrucker = Me.ComboBox_drucker.Text
        If Backup_Titel = "" Then
            Exit Sub
        End If

        TagesabschlussDruck(Report, Me.panel_vorschau, Backup_TagabNummer, Backup_StartTAZeit, Backup_EndTaZeit, Me.CheckBox_Bondrucker.Checked, Backup_Titel, "Umsaetze.mdb", Me.ComboBox_drucker.Text, "", 0)
    End Sub

    Private Sub ComboBox_drucker_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_drucker.SelectionChangeCommitted

    End Sub

    Private Sub ComboBox_A4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_A4.SelectedIndexChanged
        My.Settings.TagAbDruckerA4 = Me.ComboBox_A4.Text
    End Sub

    Private Sub ComboBox_bon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_bon.SelectedIndexChanged
        My.Settings.TagAbDruckerBon = Me.ComboBox_bon.Text
    End Sub

    ''' <summary>
    ''' Reprints a past closing. The list text starts with "&lt;number&gt; | ". The position of "|"
    ''' minus 2 is the length of the number: for "17 | ...", "|" is at position 4, so 2 characters
    ''' give "17". The stored period and options are loaded into element 1 and the checkboxes, and
    ''' the result is rendered as "Tagesabschluss Kopie".
    ''' </summary>
    Private Sub ComboBox_Nachdruck_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Nachdruck.SelectedIndexChanged
        ' Tagesabschluss Drucken
        If Me.ComboBox_Nachdruck.Text = "" Then
            Exit Sub
        End If

        Panel_Details.Visible = True
        Dim Trennzeichen As Integer
        Trennzeichen = InStr(Me.ComboBox_Nachdruck.Text, "|") - 2

        NachdruckTagabNr = Strings.Left(Me.ComboBox_Nachdruck.Text, Trennzeichen)

        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Umsaetze.mdb; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Dim cmd As OleDbCommand = New OleDbCommand
        Dim reader As OleDbDataReader

        cmd.Connection = conn
        cmd.CommandText = "SELECT * FROM Tagesabschluesse WHERE TagabNr=" & NachdruckTagabNr
        conn.Open()
        reader = cmd.ExecuteReader()

        ' If no record matches, element 1 and the options keep their previous values.
        While reader.Read() = True

            TagesabschlussTage(1).Startdatum = CDate(reader!StartDatum)
            TagesabschlussTage(1).Enddatum = CDate(reader!EndDatum)
            Me.CheckBox_Artikeldetails.Checked = CBool(reader!Artikeldetails)
            Me.CheckBox_storni.Checked = CBool(reader!storni)
            Me.CheckBox_Zusatztitel.Checked = CBool(reader!Zusatztitel)
            ' Appending "" turns a database null into an empty string.
            Me.TextBox_Zusatztitel.Text = reader!Zusatztiteltext & ""
            Me.CheckBox_Warenkorb.Checked = CBool(reader!Warenkorb)
            Me.CheckBox_Stundenauswertung.Checked = CBool(reader!Stundenauswertung)
            Me.CheckBox_Freifeld.Checked = CBool(reader!Option5)
        End While
        reader.Close()
        conn.Close()
        ' The details box is enabled but unchecked, and the option panel is locked, so the stored
        ' options apply until the user opts to change them.
        Me.CheckBox_Details.Enabled = True
        Me.CheckBox_Details.Checked = False
        Me.Panel_DetailPunkte.Enabled = False
        Panel_keineDaten.Visible = False
        TagesabschlussDruck(Report, Me.panel_vorschau, NachdruckTagabNr, TagesabschlussTage(1).Startdatum, TagesabschlussTage(1).Enddatum, Me.CheckBox_Bondrucker.Checked, "Tagesabschluss Kopie", "Umsaetze.mdb", Me.ComboBox_drucker.Text, "", 0)


    End Sub

    Private Sub ComboBox_Nachdruck_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_Nachdruck.SelectionChangeCommitted

    End Sub

    Private Sub CheckBox_Bedienersummen_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Saves the current option checkboxes and the additional title as defaults.
    ''' SetzeStandardDetails reads them back using the same setting names.
    ''' </summary>
    Private Sub btn_detailstandard_Click(sender As Object, e As EventArgs) Handles btn_detailstandard.Click
        My.Settings.D_1 = Me.CheckBox_Artikeldetails.Checked
        My.Settings.D_3 = Me.CheckBox_storni.Checked
        My.Settings.D_6 = Me.CheckBox_Zusatztitel.Checked
        My.Settings.D_Zusatztitel = Me.TextBox_Zusatztitel.Text
        My.Settings.D_7 = Me.CheckBox_Warenkorb.Checked
        My.Settings.D_9 = Me.CheckBox_Stundenauswertung.Checked
        My.Settings.D_10 = Me.CheckBox_Freifeld.Checked
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Applies the saved default options. It is called before each interim-report and closing run,
    ''' so options changed for a reprint do not carry over.
    ''' </summary>
    Sub SetzeStandardDetails()
        Me.CheckBox_Artikeldetails.Checked = My.Settings.D_1
        Me.CheckBox_storni.Checked = My.Settings.D_3
        Me.CheckBox_Zusatztitel.Checked = My.Settings.D_6
        Me.TextBox_Zusatztitel.Text = My.Settings.D_Zusatztitel
        Me.CheckBox_Warenkorb.Checked = My.Settings.D_7
        Me.CheckBox_Stundenauswertung.Checked = My.Settings.D_9
        Me.CheckBox_Freifeld.Checked = My.Settings.D_10
    End Sub

    Private Sub Panel_keineDaten_Paint(sender As Object, e As PaintEventArgs) Handles Panel_keineDaten.Paint

    End Sub

    Private Sub LBL_Nachträglich_Click(sender As Object, e As EventArgs) Handles LBL_Nachträglich.Click

    End Sub

    Private Sub Panel_TagAbAusgabe_Paint(sender As Object, e As PaintEventArgs) Handles Panel_TagAbAusgabe.Paint

    End Sub

    ''' <summary>
    ''' PerformClick checks the radio button and runs RadioButton1_Click, exactly as a direct click
    ''' would.
    ''' </summary>
    Private Sub btn_Zwischenbericht_Click(sender As Object, e As EventArgs) Handles btn_Zwischenbericht.Click
        IstInTagLaden = True
        IstInTagLaden = False

        Me.RadioButton1.PerformClick()
    End Sub

    Private Sub btn_Abschluss_Click(sender As Object, e As EventArgs) Handles btn_Abschluss.Click
        IstInTagLaden = True
        IstInTagLaden = False

        Me.RadioButton2.PerformClick()
    End Sub

    Private Sub btn_Nachdruck_Click(sender As Object, e As EventArgs) Handles btn_Nachdruck.Click
        IstInTagLaden = True
        IstInTagLaden = False

        Me.RadioButton3.PerformClick()
    End Sub

    ''' <summary>
    ''' Falls back to 255 for text that is not numeric or is outside 10 to 255. For example, "5"
    ''' becomes 255 and "80" is kept. The value is saved at once.
    ''' </summary>
    Private Sub ComboBox_MaxZeichenAmBericht_LostFocus(sender As Object, e As EventArgs) Handles ComboBox_MaxZeichenAmBericht.LostFocus
        If Not IsNumeric(ComboBox_MaxZeichenAmBericht.Text) Then
            ComboBox_MaxZeichenAmBericht.Text = "255"
        End If
        If CInt(ComboBox_MaxZeichenAmBericht.Text) < 10 Or CInt(ComboBox_MaxZeichenAmBericht.Text) > 255 Then
            ComboBox_MaxZeichenAmBericht.Text = "255"
        End If
        My.Settings.MaxZeichenAmBericht = CInt(ComboBox_MaxZeichenAmBericht.Text)
        My.Settings.Save()
    End Sub

    Private Sub ComboBox_Mitarbeiter_SelectedIndexChanged(sender As Object, e As EventArgs)
        If IstInTagLaden = True Then Exit Sub
        RadioButton1.Select()
    End Sub


    ''' <summary>
    ''' Paints the form and the output panel. The gradient runs from BackColor towards white over
    ''' twice the control's width, so the right edge reaches only about half-way to white. A 1-pixel
    ''' gray border follows. Width and height are reduced by 1 so that the border stays inside the
    ''' client area.
    ''' </summary>
    Private Sub Farbverlauf_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint, Panel_TagAbAusgabe.Paint

        Dim MyControl As Control
        MyControl = sender

        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim Wd As Integer = MyControl.Width - 1
        Dim Ht As Integer = MyControl.Height - 1

        Using Pinsel As New Drawing2D.LinearGradientBrush(
                New Point(x, y),
                New Point(x + Wd * 2, y),
                MyControl.BackColor,
                Color.White
            )
            e.Graphics.FillRectangle(Pinsel, x, y, Wd, Ht)
        End Using

        Using Stift As New Pen(Color.Gray, 1)
            e.Graphics.DrawRectangle(Stift, New Rectangle(x, y, Wd, Ht))
        End Using

    End Sub

End Class
