' Drives the periodic closing that combines a run of daily closings. The user picks a range, sees
' a preview, and can then book, print and archive the closing, or reprint an earlier one.
' VonTagAbNummer and BisTagAbNummer hold the range parsed from the combo texts and pass it between
' the preview, the output panel and the three output buttons. LetzterModus records which rendering
' to repeat when an option changes. ZeigeBericht is the central renderer, and each output button
' renders, books the range through VerbucheMonatsabschluss, prints or writes a PDF, logs and
' reloads the form. Option Compare Text makes string comparisons here case-insensitive, including
' the printer placeholder check.
Option Compare Text
Public Class frm_Monatsabschluss
    Private VonTagAbNummer As Long ' Global für den gesamten Monatsabschluss
    Private BisTagAbNummer As Long ' Global für den gesamten Monatsabschluss
    Private IstInLaden As Boolean = False
    ''' <summary>
    ''' Holds 0 after a preview, -1 while the output panel is open and 2 after a reprint; the two
    ''' option handlers replay it.
    ''' </summary>
    Private LetzterModus As Integer ' speichert, nach einer Änderung, welches der letzte Modus war, um den Modus nicht verlieren zu müssen
    ''' <summary>
    ''' A single report control shared by preview, printing and PDF output, so btn_drucken and
    ''' btn_PDF emit whatever was last rendered into it.
    ''' </summary>
    Dim Report As New IDEALSoftware.VpeEnhanced.VpeControl()
    Private Berichtgezeigt As Boolean = False  ' Vermerkt, dass der Bericht bereits angezeigt ist und der periodische Bericht durch Alt-Tab nicht mehrfach angezeigt wird. 

    Private Sub btn_schließen_Click(sender As Object, e As EventArgs) Handles btn_schließen.Click
        Me.Close()
    End Sub

    Private Sub frm_Monatsabschluss_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Berichtgezeigt = True Then Exit Sub ' Siehe oben
        Warte(1) ' Braucht erst etwas Zeit, damit es beim Laden der Form nicht rummst.
        ' Renders once per Load, because Load clears Berichtgezeigt; a reload after booking
        ' therefore lets the next activation render again.
        ZeigeBericht(0)
        Berichtgezeigt = True
    End Sub

    Private Sub frm_Monatsabschluss_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Berichtgezeigt = False

        IstInLaden = True ' Damit beim Laden die Tage nicht die Berichtsanzeige auslösen

        ' Discards any document left in the shared report control, for example when Load is run
        ' again after a booking.
        If Report.IsOpen Then Report.CloseDoc()
        btn_erstellen.Enabled = True

        BefuelleComboMitTagesabschluessen(ComboBox_vonTag, "Umsaetze.mdb", True, False)
        BefuelleComboMitTagesabschluessen(ComboBox_bisTag, "Umsaetze.mdb", True, False)
        BefuelleComboMitDruckern(ComboBox_drucker)
        BefuelleComboMitDruckern(ComboBox_A4)
        BefuelleComboMitDruckern(ComboBox_bon)

        BefuelleComboMitMonatsabschluessen(ComboBox_Nachdruck, "Umsaetze.mdb")
        ' The guard avoids index 0 on an empty list. The bis line needs none, because Count - 1 is
        ' -1 on an empty list, which only clears the selection.
        If ComboBox_vonTag.Items.Count > 0 Then ComboBox_vonTag.SelectedIndex = 0
        ComboBox_bisTag.SelectedIndex = ComboBox_bisTag.Items.Count - 1
        CheckBox_Bondrucker.Checked = My.Settings.BerichtIstBonDrucker
        ComboBox_drucker.Text = My.Settings.TagAbDrucker
        ComboBox_bon.Text = My.Settings.TagAbDruckerBon
        ComboBox_A4.Text = My.Settings.TagAbDruckerA4
        IstInLaden = False
        ComboBox_MaxZeichenAmBericht.Text = My.Settings.MaxZeichenAmBericht.ToString
        checkbox_keineArtikel.Checked = My.Settings.KeineArtikelAufPeriodischemBericht

    End Sub

    Private Sub btn_erstellen_Click(sender As Object, e As EventArgs) Handles btn_erstellen.Click
        ' Both texts empty means there are no open daily closings to combine.
        If ComboBox_bisTag.Text = "" And ComboBox_vonTag.Text = "" Then
            MessageBox.Show("Es sind keine Daten für einen periodischen Abschluss verfügbar!", "Keine Daten verfügbar", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            ' The closing must start at the first listed entry, so no earlier open day is skipped.
            If ComboBox_vonTag.SelectedIndex <> 0 Then
                MessageBox.Show("Periodische Berichte können nur chronologisch aufsteigend abgeschlossen werden!", "Älteste Tage zuerst", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' ### Berechne die Monatsabschlusszahlen
            If ComboBox_vonTag.Text.Length < 3 Or ComboBox_bisTag.Text.Length < 3 Then Exit Sub
            ' The entry number is the text before the pipe. For "123 | ..." InStr finds the pipe
            ' at position 5, minus 2 gives 3, and Left yields "123". This relies on exactly one
            ' character between the number and the pipe.
            Dim EndePosition As Integer = InStr(ComboBox_vonTag.Text, "|") - 2
            If IsNumeric(Strings.Left(ComboBox_vonTag.Text, EndePosition)) = False Then Exit Sub
            VonTagAbNummer = Strings.Left(ComboBox_vonTag.Text, EndePosition)
            EndePosition = InStr(ComboBox_bisTag.Text, "|") - 2
            If IsNumeric(Strings.Left(ComboBox_bisTag.Text, EndePosition)) = False Then Exit Sub
            BisTagAbNummer = Strings.Left(ComboBox_bisTag.Text, EndePosition)
            ' The count is inclusive. With von 100, bis 131 spans 32 entries and raises the
            ' question, while bis 130 (31 entries) does not.
            If BisTagAbNummer > (VonTagAbNummer + 30) Then
                Dim Ausgabe As DialogResult = MessageBox.Show("Sie haben mehr als 31 Tage gewählt. Möchten Sie wirklich alle gewählten Tagesabschlüsse in einem Bericht zusammenfassen?" + vbCrLf + vbCrLf + "Sie können dies anschließend nicht mehr ändern.", "Wirklich alle Tage zusammenfassen?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If Ausgabe = Windows.Forms.DialogResult.No Then Exit Sub
            End If
            ' Mode 1 parses the range again and only opens the output panel; nothing is booked
            ' until one of its buttons is pressed.
            ZeigeBericht(1)

        End If
    End Sub
    Public Sub ZeigeBericht(Modus As Integer)
        ' The next closing number is fetched in every mode. Modes 0 and 1 render with it, and mode
        ' 2 overwrites it.
        Dim MonatAbNummer As Long = GetNextMonatAbNummer("Umsaetze.mdb")
        ' -1 is the value LetzterModus holds while the output panel is open, so option clicks do
        ' nothing then.
        If Modus = -1 Then Exit Sub
        Select Case Modus
            Case 0 ' ### Modus 0: Der Bericht wird in der Vorschau angezeigt
                If ComboBox_vonTag.Text.Length < 3 Or ComboBox_bisTag.Text.Length < 3 Then Exit Sub
                Dim EndePosition As Integer = InStr(ComboBox_vonTag.Text, "|") - 2
                If IsNumeric(Strings.Left(ComboBox_vonTag.Text, EndePosition)) = False Then Exit Sub
                VonTagAbNummer = Strings.Left(ComboBox_vonTag.Text, EndePosition)
                EndePosition = InStr(ComboBox_bisTag.Text, "|") - 2
                If IsNumeric(Strings.Left(ComboBox_bisTag.Text, EndePosition)) = False Then Exit Sub
                BisTagAbNummer = Strings.Left(ComboBox_bisTag.Text, EndePosition)
                ' A reversed range renders nothing and leaves the previous document in the report
                ' control.
                If VonTagAbNummer > BisTagAbNummer Then Exit Sub
                MonatsabschlussDruck(Report, Panel_vorschau, VonTagAbNummer, BisTagAbNummer, Modus, MonatAbNummer, CheckBox_Bondrucker.Checked, ComboBox_drucker.Text, "Umsaetze.mdb")
                LetzterModus = 0
                ' Enabled again here because a reprint disables it.
                btn_erstellen.Enabled = True
            Case 1 ' ### Modus 1: Zeigt die Auswahl des Ausgabedruckers für den Abschluss
                If ComboBox_vonTag.Text.Length < 3 Or ComboBox_bisTag.Text.Length < 3 Then Exit Sub
                Dim EndePosition As Integer = InStr(ComboBox_vonTag.Text, "|") - 2
                If IsNumeric(Strings.Left(ComboBox_vonTag.Text, EndePosition)) = False Then Exit Sub
                VonTagAbNummer = Strings.Left(ComboBox_vonTag.Text, EndePosition)
                EndePosition = InStr(ComboBox_bisTag.Text, "|") - 2
                If IsNumeric(Strings.Left(ComboBox_bisTag.Text, EndePosition)) = False Then Exit Sub
                BisTagAbNummer = Strings.Left(ComboBox_bisTag.Text, EndePosition)
                If VonTagAbNummer > BisTagAbNummer Then Exit Sub
                ' Stretches the panel holding the three output buttons over the whole form.
                Panel_MonAbAusgabe.Left = 0
                Panel_MonAbAusgabe.Top = 0
                Panel_MonAbAusgabe.Width = Me.Width
                Panel_MonAbAusgabe.Height = Me.Height
                Panel_MonAbAusgabe.Visible = True
                LetzterModus = -1
            Case 2
                ' In mode 2, VonTagAbNummer carries the booked closing number set by the reprint
                ' combo. Both range fields are then zeroed so the render call gets a closing
                ' number and no day range. Because this consumes the number, a re-render must go
                ' through the reprint handler again.
                MonatAbNummer = VonTagAbNummer
                VonTagAbNummer = 0
                BisTagAbNummer = 0
                MonatsabschlussDruck(Report, Panel_vorschau, VonTagAbNummer, BisTagAbNummer, Modus, MonatAbNummer, CheckBox_Bondrucker.Checked, ComboBox_drucker.Text, "Umsaetze.mdb")
                LetzterModus = 2
        End Select
    End Sub

    Private Sub ComboBox_Nachdruck_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Nachdruck.SelectedIndexChanged
        If ComboBox_Nachdruck.Text.Length < 3 Then Exit Sub
        ' Parsed the same way as the range combos: the text before the pipe, minus the one
        ' separating character.
        Dim EndePosition As Integer = InStr(ComboBox_Nachdruck.Text, "|") - 2
        If IsNumeric(Strings.Left(ComboBox_Nachdruck.Text, EndePosition)) = False Then Exit Sub
        VonTagAbNummer = Strings.Left(ComboBox_Nachdruck.Text, EndePosition)
        BisTagAbNummer = 0
        ZeigeBericht(2)
        ' A disabled create button marks reprint mode, and btn_drucken uses it to skip the
        ' reminder that a preview is not a closing.
        btn_erstellen.Enabled = False
    End Sub

    Private Sub ComboBox_vonTag_KeyUp(sender As Object, e As KeyEventArgs) Handles ComboBox_vonTag.KeyUp
        ' Any key snaps both combos back to the full open range, so typing cannot change it. If
        ' the index actually changes, SelectedIndexChanged re-renders.
        If ComboBox_vonTag.Items.Count > 0 Then ComboBox_vonTag.SelectedIndex = 0
        ComboBox_bisTag.SelectedIndex = ComboBox_bisTag.Items.Count - 1
    End Sub

    Private Sub ComboBox_vonTag_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_vonTag.SelectedIndexChanged
        If IstInLaden = True Then Exit Sub
        ZeigeBericht(0)
    End Sub

    Private Sub ComboBox_bisTag_KeyUp(sender As Object, e As KeyEventArgs) Handles ComboBox_bisTag.KeyUp
        If ComboBox_vonTag.Items.Count > 0 Then ComboBox_vonTag.SelectedIndex = 0
        ComboBox_bisTag.SelectedIndex = ComboBox_bisTag.Items.Count - 1
    End Sub

    Private Sub ComboBox_bisTag_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_bisTag.SelectedIndexChanged
        If IstInLaden = True Then Exit Sub
        ZeigeBericht(0)
    End Sub

    Private Sub ComboBox_drucker_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_drucker.SelectedIndexChanged
        My.Settings.TagAbDrucker = ComboBox_drucker.Text
    End Sub

    Private Sub CheckBox_Bondrucker_Click(sender As Object, e As EventArgs) Handles CheckBox_Bondrucker.Click
        My.Settings.BerichtIstBonDrucker = CheckBox_Bondrucker.Checked
        ' Mode 2 reads the closing number from the reprint combo again, because ZeigeBericht(2)
        ' zeroed VonTagAbNummer.
        If LetzterModus = 2 Then
            ComboBox_Nachdruck_SelectedIndexChanged(sender, e)
        Else
            ZeigeBericht(LetzterModus)
        End If

    End Sub

    Private Sub CheckBox_Bondrucker_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Bondrucker.CheckedChanged

    End Sub

    Private Sub btn_PDF_Click(sender As Object, e As EventArgs) Handles btn_PDF.Click
        If Report.IsOpen Then
            ' Overwrites a fixed temp file with the current rendering and opens it; nothing is
            ' booked or archived.
            Report.WriteDoc(IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "temp.pdf"))
            ZeigePDF(IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "temp.pdf"), Report)
        End If
    End Sub

    Private Sub btn_drucken_Click(sender As Object, e As EventArgs) Handles btn_drucken.Click
        If ComboBox_drucker.Text = "" Or ComboBox_drucker.Text = "add printer ..." Then
            MessageBox.Show("Bitte wählen Sie einen Drucker!", "Drucker wählen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Report.IsOpen Then
            ' Logged as an interim report with the current range and Global_MonatAbSumme; no
            ' database booking happens here.
            SchreibeAenderungsProtokollEintrag(1, Global_MonatAbSumme, 0, 0, "Period. Zwischenbericht " + VonTagAbNummer.ToString + " - " + BisTagAbNummer.ToString, 0, 0)
            Report.Device = ComboBox_drucker.Text
            ' A physical page height below 100 is treated as a receipt printer with too short a
            ' paper length. Only a warning is shown, and printing continues.
            If CheckBox_Bondrucker.Checked = True And Report.DevPhysPageHeight < 100 Then MessageBox.Show("Bitte stellen Sie das Papierformat Ihres Bondruckers auf die längste Länge (meist 3276mm), damit der vollständige Report gedruckt werden kann!" + vbCrLf + vbCrLf + "Möglicherweise wird dieser Report nicht vollständig gedruckt!", "Papierformat falsch", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Report.PrintDoc(False)
            If btn_erstellen.Enabled = True Then MessageBox.Show("Bitte beachten Sie, dass dies noch" + vbCrLf + vbCrLf + "### KEIN PERIODISCHER ABSCHLUSS ###" + vbCrLf + vbCrLf + "ist, sondern nur eine Vorinformation. Um den Periodenabschluss zu starten klicken Sie nach Auswahl der Tage (oben) auf die große rote Taste (links).", "Dies ist noch kein Periodenabschluss", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' After a reprint, the form closes once the document is printed.
            If LetzterModus = 2 Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Books the closing in two steps. First the day closings von..bis are tagged with MonatAbNr,
    ''' then one summary row is inserted. Both steps share one transaction, so if the INSERT
    ''' fails the tagging is rolled back.
    ''' </summary>
    Public Sub VerbucheMonatsabschluss(von As Long, bis As Long, MonatAbNr As Long)

        Dim conn As New OleDb.OleDbConnection
        ' The data directory is concatenated directly, so it must end with a path separator.
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + ObsaLio_Datenverzeichnis + "Umsaetze.mdb" + "; Jet OLEDB:Database Password=" + DatenbankPasswort + ";"
        Dim cmd As OleDb.OleDbCommand

        Dim SqlString As String
        ' OleDb binds ? placeholders by position, so parameters must be added in placeholder
        ' order; their names are ignored.
        SqlString = "UPDATE Tagesabschluesse SET MonatAbNr=? WHERE TagabNr >= ? AND TagabNr <= ?"

        Dim dbcommand As System.Data.OleDb.OleDbCommand
        dbcommand = New OleDb.OleDbCommand(SqlString, conn)
        dbcommand.Parameters.Add("@MonatAbNr", OleDb.OleDbType.Integer).Value = MonatAbNr
        dbcommand.Parameters.Add("@von", OleDb.OleDbType.Integer).Value = von
        dbcommand.Parameters.Add("@bis", OleDb.OleDbType.Integer).Value = bis
        dbcommand.Connection.Open()
        ' While the transaction is open, every command on this connection must be attached to it,
        ' hence both Transaction assignments.
        Dim Transaktion As OleDb.OleDbTransaction = conn.BeginTransaction()
        Try
            dbcommand.Transaction = Transaktion
            Dim RowsAffected As Integer = dbcommand.ExecuteScalar()
            dbcommand.Dispose()
            ' Operator number and name are fixed literals. The sums are the Global_ totals as they
            ' stand when this method runs.
            SqlString = "INSERT INTO Monatsabschluesse (DatumDurchfuehrung, ErsteTagAbNr, LetzteTagAbNr, BedienerNummer, BedienerName, Summe, Barsumme, Unbarsumme, MonatAbNr) values (?,?,?,'0','#',?,?,?,?);"
            cmd = New OleDb.OleDbCommand(SqlString, conn)
            cmd.Transaction = Transaktion
            cmd.Parameters.AddWithValue("@Datum", Now.ToString)
            cmd.Parameters.AddWithValue("@von", von.ToString)
            cmd.Parameters.AddWithValue("@bis", bis.ToString)
            cmd.Parameters.AddWithValue("@Summe", Global_MonatAbSumme.ToString)
            cmd.Parameters.AddWithValue("@Barsumme", Global_MonatAbBarSumme.ToString)
            cmd.Parameters.AddWithValue("@Unbarsumme", Global_MonatAbUnBarSumme.ToString)
            cmd.Parameters.AddWithValue("@MonatAbNr", MonatAbNr.ToString)
            cmd.ExecuteNonQuery()
            Transaktion.Commit()
        Catch
            ' On any failure the UPDATE is undone, the connection closed and the exception
            ' rethrown, so the calling output button stops before printing or archiving.
            Transaktion.Rollback()
            conn.Close()
            Throw
        End Try
        conn.Close()
        cmd.Dispose()
    End Sub

    Private Sub btn_DruckAbbruch_Click(sender As Object, e As EventArgs) Handles btn_DruckAbbruch.Click
        Panel_MonAbAusgabe.Visible = False
        LetzterModus = 0
    End Sub

    Private Sub btn_DruckBondrucker_Click(sender As Object, e As EventArgs) Handles btn_DruckBondrucker.Click
        If ComboBox_bon.Text = "" Or ComboBox_bon.Text = "add printer ..." Then
            MessageBox.Show("Bitte wählen Sie einen Drucker!", "Drucker wählen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Order matters: render in mode 1 under the next closing number, book the range, then
        ' print and archive. If booking throws, nothing is printed or archived.
        Dim MonatabNr As Long = GetNextMonatAbNummer("Umsaetze.mdb")
        MonatsabschlussDruck(Report, Panel_vorschau, VonTagAbNummer, BisTagAbNummer, 1, MonatabNr, True, ComboBox_bon.Text, "Umsaetze.mdb")
        VerbucheMonatsabschluss(VonTagAbNummer, BisTagAbNummer, MonatabNr)
        Report.Device = ComboBox_bon.Text
        ' The paper-length warning depends on the checkbox, not on which output button was
        ' pressed.
        If CheckBox_Bondrucker.Checked = True And Report.DevPhysPageHeight < 100 Then MessageBox.Show("Bitte stellen Sie das Papierformat Ihres Bondruckers auf die längste Länge (meist 3276mm), damit der vollständige Report gedruckt werden kann!" + vbCrLf + vbCrLf + "Möglicherweise wird dieser Report nicht vollständig gedruckt!", "Papierformat falsch", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Report.PrintDoc(False)
        ' Archived under the closing number, for example PeriodenAbschluss_12.pdf for closing 12.
        Report.WriteDoc(IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "PeriodenAbschluss_" + MonatabNr.ToString + ".pdf"))
        Panel_MonAbAusgabe.Visible = False
        SchreibeAenderungsProtokollEintrag(1, Global_MonatAbSumme, 0, 0, "Period. Abschluss BON " + VonTagAbNummer.ToString + " - " + BisTagAbNummer.ToString, MonatabNr, 0)
        ' Reloading refills every combo from the database and resets the range before the new
        ' preview is drawn.
        Call frm_Monatsabschluss_Load(sender, e)
        ZeigeBericht(0)
    End Sub

    Private Sub btn_DruckA4_Click(sender As Object, e As EventArgs) Handles btn_DruckA4.Click
        If ComboBox_A4.Text = "" Or ComboBox_A4.Text = "add printer ..." Then
            MessageBox.Show("Bitte wählen Sie einen Drucker!", "Drucker wählen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Same sequence as the receipt button, but renders in page layout, with the bon flag
        ' False, for the A4 printer.
        Dim MonatabNr As Long = GetNextMonatAbNummer("Umsaetze.mdb")
        MonatsabschlussDruck(Report, Panel_vorschau, VonTagAbNummer, BisTagAbNummer, 1, MonatabNr, False, ComboBox_A4.Text, "Umsaetze.mdb")
        VerbucheMonatsabschluss(VonTagAbNummer, BisTagAbNummer, MonatabNr)
        Report.Device = ComboBox_A4.Text
        Report.PrintDoc(False)
        Report.WriteDoc(IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "PeriodenAbschluss_" + MonatabNr.ToString + ".pdf"))
        Panel_MonAbAusgabe.Visible = False
        SchreibeAenderungsProtokollEintrag(1, Global_MonatAbSumme, 0, 0, "Period. Abschluss A4 " + VonTagAbNummer.ToString + " - " + BisTagAbNummer.ToString, MonatabNr, 0)
        Call frm_Monatsabschluss_Load(sender, e)
        ' With export mode 1 and a path set, CSV/XML data goes into a folder named from the
        ' computer name and today's date (dd.MM.yyyy). CreateDirectory does nothing if the folder
        ' already exists, so a second closing on the same day writes into the same folder;
        ' afterwards the export root is opened.
        If My.Settings.ExportModus = 1 And My.Settings.ExportPfad <> "" Then
            IO.Directory.CreateDirectory(IO.Path.Combine(My.Settings.ExportPfad, "BONiteasy_Finanzexport_" + My.Computer.Name + "_" + Now.ToString("dd.MM.yyyy")))
            ExportiereAusgewaehlteDatenCSVXML(IO.Path.Combine(My.Settings.ExportPfad, "BONiteasy_Finanzexport_" + My.Computer.Name + "_" + Now.ToString("dd.MM.yyyy")), "", "Umsaetze.mdb", "Protokoll.mdb")
            OeffneMitStandardprogramm(My.Settings.ExportPfad)
        End If
        ZeigeBericht(0)
    End Sub

    Private Sub btn_DruckPDF_Click(sender As Object, e As EventArgs) Handles btn_DruckPDF.Click
        Dim MonatabNr As Long = GetNextMonatAbNummer("Umsaetze.mdb")
        ' An empty printer name and bon flag False render the closing for PDF output only.
        MonatsabschlussDruck(Report, Panel_vorschau, VonTagAbNummer, BisTagAbNummer, 1, MonatabNr, False, "", "Umsaetze.mdb")
        VerbucheMonatsabschluss(VonTagAbNummer, BisTagAbNummer, MonatabNr)
        ' Shown first from the temp file, then archived under the closing number.
        Report.WriteDoc(IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "temp.pdf"))
        ZeigePDF(IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "temp.pdf"), Report)
        Report.WriteDoc(IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "PeriodenAbschluss_" + MonatabNr.ToString + ".pdf"))
        Panel_MonAbAusgabe.Visible = False
        SchreibeAenderungsProtokollEintrag(1, Global_MonatAbSumme, 0, 0, "Period. Abschluss PDF " + VonTagAbNummer.ToString + " - " + BisTagAbNummer.ToString, MonatabNr, 0)
        Call frm_Monatsabschluss_Load(sender, e)
        ' Same export step as the A4 button, only with a different folder prefix.
        If My.Settings.ExportModus = 1 And My.Settings.ExportPfad <> "" Then
            IO.Directory.CreateDirectory(IO.Path.Combine(My.Settings.ExportPfad, "FlexX_Finanzexport_" + My.Computer.Name + "_" + Now.ToString("dd.MM.yyyy")))
            ExportiereAusgewaehlteDatenCSVXML(IO.Path.Combine(My.Settings.ExportPfad, "FlexX_Finanzexport_" + My.Computer.Name + "_" + Now.ToString("dd.MM.yyyy")), "", "Umsaetze.mdb", "Protokoll.mdb")
            OeffneMitStandardprogramm(My.Settings.ExportPfad)
        End If
        ZeigeBericht(0)
    End Sub

    Private Sub ComboBox_A4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_A4.SelectedIndexChanged
        My.Settings.TagAbDruckerA4 = ComboBox_A4.Text
    End Sub

    Private Sub ComboBox_bon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_bon.SelectedIndexChanged
        My.Settings.TagAbDruckerBon = ComboBox_bon.Text
    End Sub

    Private Sub ComboBox_MaxZeichenAmBericht_LostFocus(sender As Object, e As EventArgs) Handles ComboBox_MaxZeichenAmBericht.LostFocus
        ' Non-numeric input or values outside 10..255 fall back to 255: "5" and "300" both become
        ' 255, while "80" is kept. The setting is saved at once.
        If Not IsNumeric(ComboBox_MaxZeichenAmBericht.Text) Then ComboBox_MaxZeichenAmBericht.Text = "255"
        If CInt(ComboBox_MaxZeichenAmBericht.Text) < 10 Or CInt(ComboBox_MaxZeichenAmBericht.Text) > 255 Then ComboBox_MaxZeichenAmBericht.Text = "255"
        My.Settings.MaxZeichenAmBericht = CInt(ComboBox_MaxZeichenAmBericht.Text)
        My.Settings.Save()
    End Sub

    Private Sub checkbox_keineArtikel_Click(sender As Object, e As EventArgs) Handles checkbox_keineArtikel.Click
        My.Settings.KeineArtikelAufPeriodischemBericht = checkbox_keineArtikel.Checked
        My.Settings.Save()
        ' Replays the last mode, and mode 2 again goes through the reprint handler because the
        ' closing number was consumed.
        If LetzterModus = 2 Then
            ComboBox_Nachdruck_SelectedIndexChanged(sender, e)
        Else
            ZeigeBericht(LetzterModus)
        End If
    End Sub

    Private Sub Farbverlauf_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel_MonAbAusgabe.Paint, Me.Paint
        ' Shared by the form and the output panel. Sizes are reduced by one so the gray border
        ' stays inside the client area.
        Dim Breite As Integer = CType(sender, Control).Width - 1
        Dim Hoehe As Integer = CType(sender, Control).Height - 1
        Dim Links As Integer = 0
        Dim Oben As Integer = 0

        ' x, y, Breite, Höhe
        Using Pinsel As New Drawing2D.LinearGradientBrush(New Point(Links, Oben), New Point(Links + Breite * 2, Oben), CType(sender, Control).BackColor, Color.White)
            e.Graphics.FillRectangle(Pinsel, Links, Oben, Breite, Hoehe)
        End Using
        Using Stift As New Pen(Color.Gray, 1)
            e.Graphics.DrawRectangle(Stift, New Rectangle(Links, Oben, Breite, Hoehe))
        End Using

    End Sub
End Class
