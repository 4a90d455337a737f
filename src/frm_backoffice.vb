' Back-office form that shows the license state, opens report, tax-rate, layout, receipt-search
' and export dialogs, and runs maintenance actions: zipped data backups, deleting bookings,
' customer balances, articles and autocomplete lists, exporting the sales database, and printing a
' zero receipt through the fiscal service. The backup handlers copy the filtered data folder into
' a staging folder under the system temp path, total its size into SpeicherMenge through the
' recursive GetSize, and then zip it into the chosen folder. Much of the state is shared
' module-level data such as DemoModus, ObsaLio_Datenverzeichnis, Programmseriennummer and the
' EFSTA_* values. Several destructive actions finish with End, so the user has to restart.
Option Compare Text

Imports System.Data.OleDb
Imports VpeControl = IDEALSoftware.VpeEnhanced.VpeControl

Public Class frm_backoffice

    ''' <summary>
    ''' Running byte total that GetSize only adds to, so it must be set to 0 before each
    ''' measurement; a Long because backups can exceed the Integer range.
    ''' </summary>
    Private SpeicherMenge As Long = 0

    Private Sub frm_backoffice_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Marks Alt+F4 as handled so the key event goes no further; And evaluates both operands, which
    ''' does no harm here.
    ''' </summary>
    Private Sub frm_backoffice_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F4 And e.Alt = True Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Fills the license labels once the form loads; the serial-number handlers refresh them again
    ''' later.
    ''' </summary>
    Private Sub frm_backoffice_Load(sender As Object, e As EventArgs) Handles Me.Load

        ZeigeLizenzStatus()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub ManagerBeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManagerBeendenToolStripMenuItem.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds the three license labels from Programmseriennummer and DemoModus. Example: 730
    ''' remaining days gives Jahre = 730 / 365 = 2.0 and the text "noch 730 Tage (2,0 Jahre) bis"
    ''' followed by today plus 730 days. A five-digit prefix above 90000 is shown as unlimited
    ''' instead.
    ''' </summary>
    Public Sub ZeigeLizenzStatus()

        lbl_Seriennummer.Text = Programmseriennummer.Seriennummer

        Dim Jahre As Double = Programmseriennummer.AnzahlVerbleibenderTage / 365

        If Programmseriennummer.Prefix5Stellig > 90000 Then
            lbl_Gueltigkeitsdauer.Text = "unlimitiert"
        Else
            lbl_Gueltigkeitsdauer.Text = "noch " & Programmseriennummer.AnzahlVerbleibenderTage & " Tage (" & FormatNumber(Jahre, 1) & " Jahre) bis " & Now.AddDays(Programmseriennummer.AnzahlVerbleibenderTage).ToShortDateString
        End If

        ' In demo mode the status depends on the dongle: a nonzero serial that equals the one read
        ' from hardware counts as expired, and anything else, including serial 0, counts as the
        ' demo version.
        If DemoModus Then
            If Programmseriennummer.DongleSeriennummer <> 0 And Programmseriennummer.DongleSeriennummer = Programmseriennummer.DongleSeriennummerAusHardware Then
                lbl_Lizenzstatus.Text = "Lizenzstatus: abgelaufen"
            Else
                lbl_Lizenzstatus.Text = "Lizenzstatus: Demoversion"
                lbl_Gueltigkeitsdauer.Text = "zeitlich unlimitierte Benutzung"
            End If
        Else
            lbl_Lizenzstatus.Text = "Lizenzstatus: aktiv"
        End If

        ' Runs after the branch above, so in demo mode the validity label always ends up as
        ' "unbekannt", whatever text was set before.
        If DemoModus Then lbl_Gueltigkeitsdauer.Text = "unbekannt"

        ' Appended to whichever status text was chosen above, so it can follow active, expired or
        ' demo.
        If IstTerminalserver Then lbl_Lizenzstatus.Text &= " (Terminalserver / Dongle deaktiviert)"

    End Sub

    ''' <summary>
    ''' DemoModus is recomputed only after the serial-entry dialog closes, and the labels are
    ''' redrawn afterwards, so a newly entered serial shows up at once.
    ''' </summary>
    Private Sub btn_SeriennummerAendern_Click_1(sender As Object, e As EventArgs) Handles btn_SeriennummerAendern.Click
        frm_SeriennummerEingabe.ShowDialog()
        DemoModus = PruefeDongle()
        ZeigeLizenzStatus()
    End Sub

    ''' <summary>
    ''' Same sequence as the button handler: dialog, then PruefeDongle, then label refresh.
    ''' </summary>
    Private Sub SeriennummerÄndernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeriennummerÄndernToolStripMenuItem.Click
        frm_SeriennummerEingabe.ShowDialog()
        DemoModus = PruefeDongle()
        ZeigeLizenzStatus()
    End Sub

    Private Sub SteuersätzeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frm_Steuersatz.ShowDialog()
    End Sub


    ''' <summary>
    ''' Adds the length of every file in path and then recurses into each subfolder, all into the
    ''' shared SpeicherMenge field. Example: two 1 MB files plus a subfolder holding 3 MB add
    ''' 5242880 bytes. An exception shows its message and stops scanning that folder, but bytes
    ''' already added remain in the total.
    ''' </summary>
    Sub GetSize(ByVal path As String)

        Try
            Dim TargetFolder As New IO.DirectoryInfo(path)
            Dim fi As IO.FileInfo

            For Each fi In TargetFolder.GetFiles
                SpeicherMenge += fi.Length
            Next

            Dim di As IO.DirectoryInfo
            For Each di In TargetFolder.GetDirectories
                GetSize(di.FullName)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Full backup: marks the Temp and PDF folders, asks for a target folder, reads its free space,
    ''' rebuilds the staging folder, optionally runs the fiscal data export, copies the filtered
    ''' files, checks the size, zips, logs and remembers the path. It is Public and takes the usual
    ''' handler arguments so btn_Tagesabschluss can call it directly.
    ''' </summary>
    Public Sub DatensicherungDurchführenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatensicherungDurchführenToolStripMenuItem.Click

        SchreibeOrdnerMarkierungsDatei(System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "Temp"))
        SchreibeOrdnerMarkierungsDatei(System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF"))


        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
        FolderBrowserDialog1.ShowNewFolderButton = True
        ' Preselects the folder saved at the end of the previous backup run.
        FolderBrowserDialog1.SelectedPath = My.Settings.DatensicherungsPfad
        Dim FreierSpeicher As Long

        ' Cancelling skips every step up to the UI reset at the end, which then just restores the
        ' normal cursor and enabled state.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            ' The form is disabled and DoEvents is called after each status change, so the label
            ' and progress bar repaint during the long synchronous run while clicks are blocked.
            Me.Enabled = False
            lbl_Sicherungstext.Visible = True
            ProgressBar_Sicherung.Visible = True
            lbl_Sicherungstext.Text = "Überprüfe freien Speicherplatz ..."
            ProgressBar_Sicherung.Value = 2
            Application.DoEvents()


            ' A path with a drive letter, such as "D:\Backup", gets the free space of DriveInfo("D");
            ' a path without one (Linux) that of the mounted drive that holds it.
            If Strings.Mid(FolderBrowserDialog1.SelectedPath, 2, 1) = ":" Then
                Dim mobjDrive As IO.DriveInfo

                mobjDrive = New IO.DriveInfo(Strings.Mid(FolderBrowserDialog1.SelectedPath, 1, 1))
                FreierSpeicher = mobjDrive.AvailableFreeSpace
            Else
                ' Picks the longest drive name that is a prefix of the full path. Example: with
                ' drives "/" and "/media/usb" and target "/media/usb/backup", both match, ordering
                ' by length puts "/media/usb" last, and its free space is used.
                FreierSpeicher = IO.DriveInfo.GetDrives().Where(Function(d) IO.Path.GetFullPath(FolderBrowserDialog1.SelectedPath).StartsWith(d.Name)).OrderBy(Function(d) d.Name.Length).Last().AvailableFreeSpace
            End If

            'Temporären Ordner für die Datensicherungsdateien vorbereiten
            Dim TempDir As String = IO.Path.Combine(IO.Path.GetTempPath, "ObsaLioSicherung")
            ' Removes leftovers from an earlier run so only the current files get zipped; a
            ' failure, such as a missing folder, is ignored and the existence check below
            ' recreates the folder.
            Try
                IO.Directory.Delete(TempDir, True)
            Catch ex As Exception

            End Try

            If IO.Directory.Exists(TempDir) = False Then
                IO.Directory.CreateDirectory(TempDir)
            End If


            'EFSTA-Daten exportieren
            If My.Settings.EFSTA_active = True Then
                ' The export runs before the file list is taken, so anything it writes under the
                ' data folder is picked up by the copy loop below.
                lbl_Sicherungstext.Text = "Exportiere EFR-Daten ..."
                ProgressBar_Sicherung.Value = 4
                Application.DoEvents()

                EfstaDEPExport(ObsaLio_Datenverzeichnis)
            End If

            'Die Dateien sichern und in den Temp-Ordner kopieren
            'Ordner: Datenverzeichnis
            'Ordner: Ausgeschlossen: PDF, Temp, Download, Handbücher

            Dim Dateien() As String = IO.Directory.GetFiles(My.Settings.ObsaLio_Datenverzeichnis, "*.*", IO.SearchOption.AllDirectories)

            ' Working variables reused on every pass of the copy loop.
            Dim Dateipfad As String = ""
            Dim CommonPfad As String = ""
            Dim Dateiname As String = ""
            Dim Verzeichnis As String = ""

            ' Each file under the data folder, at any depth, is either skipped by the filter or
            ' copied to the same relative path under TempDir.
            For Each Datei As String In Dateien
                Dateipfad = Datei
                ' Path of the file relative to the data folder. Example: data folder
                ' "C:\ObsaLio\" and file "C:\ObsaLio\Daten\a.mdb" give "Daten\a.mdb". The list
                ' comes from My.Settings.ObsaLio_Datenverzeichnis but is trimmed by the length of
                ' ObsaLio_Datenverzeichnis, so both must hold the same string, including the
                ' trailing separator. Without that separator the result starts with "\", and
                ' Path.Combine then treats it as rooted and drops TempDir.
                CommonPfad = Strings.Right(Dateipfad, Len(Dateipfad) - Len(ObsaLio_Datenverzeichnis))
                Dim Vergleichspfad As String = Dateipfad.Replace(IO.Path.DirectorySeparatorChar, "\"c) ' die Ordner unten stehen mit \ (Linux trennt mit /)
                ' Folder tests need a backslash on both sides, so "...\Temp\x.mdb" is skipped but
                ' "...\Template.mdb" is kept; "\Hand" has no closing backslash, so any folder or
                ' file whose name starts with "Hand" is skipped. Extension tests are plain
                ' substrings of the full path, so "a.dll.bak" is skipped too. All tests use the
                ' full path, so a data folder that itself lies under a folder named Temp would
                ' exclude every file.
                If InStr(Vergleichspfad, "\Download\", CompareMethod.Text) = 0 And InStr(Vergleichspfad, "\Hand", CompareMethod.Text) = 0 And InStr(Vergleichspfad, "\PDF\", CompareMethod.Text) = 0 And InStr(Vergleichspfad, "\Mobile\", CompareMethod.Text) = 0 And InStr(Vergleichspfad, "\Temp\", CompareMethod.Text) = 0 _
                    And InStr(Dateipfad, ".exe", CompareMethod.Text) = 0 And InStr(Dateipfad, ".ico", CompareMethod.Text) = 0 And InStr(Dateipfad, ".tmp", CompareMethod.Text) = 0 And InStr(Dateipfad, ".dll", CompareMethod.Text) = 0 Then
                    ' Splits the relative path into a folder part and a file name. Example:
                    ' "Daten\a.mdb" gives "a.mdb" and "Daten\"; a top-level file gives an empty
                    ' folder part, and Combine(TempDir, "") is TempDir itself.
                    Dateiname = System.IO.Path.GetFileName(CommonPfad)
                    Verzeichnis = Strings.Left(CommonPfad, Len(CommonPfad) - Len(Dateiname))

                    Try
                        ' Creates the matching subfolder in the staging area before copying,
                        ' because the copy does not create missing folders.
                        If Not System.IO.Directory.Exists(System.IO.Path.Combine(TempDir, Verzeichnis)) Then System.IO.Directory.CreateDirectory(System.IO.Path.Combine(TempDir, Verzeichnis))
                        FileCopy(Dateipfad, IO.Path.Combine(TempDir, CommonPfad))
                    Catch ex As Exception
                        MessageBox.Show("Es ist ein Problem bei der Datensicherung aufgetreten:" & vbCrLf & vbCrLf & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.Cursor = Cursors.Default
                        lbl_Sicherungstext.Visible = False
                        ProgressBar_Sicherung.Visible = False
                        Me.Enabled = True
                        Exit Sub
                    End Try
                End If
            Next

            ' Reset here because GetSize only adds to the field and an earlier run may have left a
            ' value in it.
            SpeicherMenge = 0
            GetSize(TempDir)

            ' Only a notice, shown above 300 MiB of staged data. Example: 419430400 bytes / 1024 /
            ' 1024 = 400 MB.
            If SpeicherMenge / 1024 / 1024 > 300 Then MessageBox.Show("Der ObsaLio Ordner ist ungewöhnlich groß (" & FormatNumber(SpeicherMenge / 1024 / 1024, 2) & " MB)!" & vbCrLf & vbCrLf & "Sie sollten den Inhalt überprüfen und unnötige Dateien daraus entfernen. Machen Sie keinesfalls Datensicherungen IN diesen Ordner.", "Hinweis auf große Datenmenge", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Compares the uncompressed staged size with the free bytes, while the message
            ' estimates the compressed size as half of it. Example: 200 MB staged is reported as
            ' "ca. 100,00 MB". The backup is attempted anyway.
            If SpeicherMenge > FreierSpeicher Then
                MessageBox.Show("Auf dem Zieldatenträger befindet sich womöglich zu wenig Platz für die Datensicherung (ca." & FormatNumber(SpeicherMenge / 1024 / 1024 / 2, 2) & " MB komprimierte Daten)!" & vbCrLf & "Es wird dennoch versucht die Datensicherung durchzuführen.", "Wenig Speicher", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lbl_Sicherungstext.Text = "womöglich zu wenig Platz auf Zieldatenträger ..."
                ProgressBar_Sicherung.Value = 10
                Application.DoEvents()
            End If

            ' Machine name plus the short date, so a second backup on the same machine and day
            ' gets the same name and replaces the first.
            Dim Dateiname_Sicherung As String = "ObsaLio_Sicherung_" & Environment.MachineName & "_" & Now.ToShortDateString & ".zip"

            lbl_Sicherungstext.Text = "Sicherung von " & FormatNumber(SpeicherMenge / 1024 / 1024, 2) & " MB wird durchgeführt ..."
            ProgressBar_Sicherung.Value = 10
            Application.DoEvents()

            ' The old file is deleted first because ZipFile.CreateFromDirectory throws when the
            ' target file already exists.
            If IO.File.Exists(IO.Path.Combine(FolderBrowserDialog1.SelectedPath, Dateiname_Sicherung)) Then IO.File.Delete(IO.Path.Combine(FolderBrowserDialog1.SelectedPath, Dateiname_Sicherung))
            Try
                ' False leaves out the staging folder's own name, so entries start at the relative
                ' paths such as "Daten/a.mdb"; entry names are encoded with code page 850.
                IO.Compression.ZipFile.CreateFromDirectory(TempDir, IO.Path.Combine(FolderBrowserDialog1.SelectedPath, Dateiname_Sicherung), System.IO.Compression.CompressionLevel.Optimal, False, System.Text.Encoding.GetEncoding(850))
                lbl_Sicherungstext.Text = "Datensicherung abgeschlossen!"
                ProgressBar_Sicherung.Value = 100
                ' The change-log entry is written only when the zip was created without an
                ' exception.
                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "Datensicherung " & Dateiname_Sicherung, 0, 0)
                Application.DoEvents()
            Catch ex As Exception
                MessageBox.Show("Es ist ein Problem bei der Datensicherung aufgetreten:" & vbCrLf & vbCrLf & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try


            ' Reached whether or not zipping succeeded, because the Catch above does not exit; the
            ' last-backup time is updated here as well.
            My.Settings.DatensicherungsPfad = FolderBrowserDialog1.SelectedPath
            My.Settings.LetzteDatensicherung = Now

        End If
        ' Runs for both OK and Cancel and undoes the wait state set at the start.
        Me.Cursor = Cursors.Default
        lbl_Sicherungstext.Visible = False
        ProgressBar_Sicherung.Visible = False
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps reopening the day-end dialog for as long as that dialog sets the shared TagabNeustart
    ''' flag; the flag is cleared before each showing so a stale True cannot loop forever.
    ''' </summary>
    Private Sub btn_Tagesabschluss_Click(sender As Object, e As EventArgs) Handles btn_Tagesabschluss.Click
Beginn:
        TagabNeustart = False
        frm_tagesabschluss.ShowDialog()
        If TagabNeustart Then GoTo Beginn

        ' The backup prompt appears only when DatensicherungNachAbschluss is set, and only after
        ' the day-end loop has finished.
        If My.Settings.DatensicherungNachAbschluss = True Then
            Dim Antwort = MessageBox.Show("Soll nun die Datensicherung durchgeführt werden?", "Datensicherung starten?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Antwort = DialogResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                ' The backup handler re-enables the form and resets the cursor itself at its end;
                ' these lines repeat that for the case where it returns early.
                Me.Enabled = False
                DatensicherungDurchführenToolStripMenuItem_Click(sender, e)
                Me.Enabled = True
                Me.Cursor = Cursors.Default
            End If

        End If

    End Sub

    Private Sub btn_Rechnungslayout_Click(sender As Object, e As EventArgs) Handles btn_Rechnungslayout.Click
        frm_Rechnungslayout.ShowDialog()
    End Sub


    ''' <summary>
    ''' Deletes all user settings and exits the application, except while the fiscal service is
    ''' active, where this is refused before any question is asked.
    ''' </summary>
    Private Sub GrundeinstellungenWiederherstellenToolStripMenuItem_Click_1(sender As Object, e As EventArgs)

        If My.Settings.EFSTA_active = True Then
            MessageBox.Show("Bei aktiviertem EFSTA Register kann keine Datenwiederherstellung gestartet werden!", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim Antwort = MessageBox.Show("Möchten Sie wirklich alle lokalen Einstellungen löschen? Dieser Vorgang kann nicht mehr rückgängig gemacht werden.", "Lokale Einstellungen löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The box offers only Yes and No, so every other path continues with Yes.
        If Antwort = DialogResult.No Then Exit Sub

        ' Save persists the reset defaults before Application.Exit, so the restart starts from
        ' them.
        My.Settings.Reset()
        My.Settings.Save()
        MessageBox.Show("Zum wiederherstellen der Grundeinstellungen ist ein Neustart der Software notwendig.", "Neustart erforderlich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Application.Exit()
    End Sub

    Private Sub FehlerprotokollToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FehlerprotokollToolStripMenuItem.Click
        frm_Logfiles.ShowDialog()

    End Sub

    ''' <summary>
    ''' Deletes all bookings in this order: confirmation, an extra warning when signed fiscal
    ''' receipts already exist, a typed code, deleting both databases, switching off the fiscal
    ''' flag, deleting the PDF invoices, resetting the day-end settings, saving, logging and ending
    ''' the process.
    ''' </summary>
    Private Sub BuchungenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuchungenToolStripMenuItem.Click
        Dim Antwort = MessageBox.Show("Möchten Sie alle bisher gebuchten Daten wirklich unwiderruflich löschen und die Kasse 'scharf' schalten?", "Buchungsdaten löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

        If Antwort = DialogResult.No Then Exit Sub

        If My.Settings.EFSTA_active = True Then
            If PruefeObBereitsEFSTABuchungenVorhandenSind() Then
                Antwort = MessageBox.Show("#####Sie haben die Fiskalfunktion 'EFSTA' aktiviert und bereits Rechnungen digital signiert! #####" & vbCrLf & vbCrLf &
                                          "Nach dem Reset müssen Sie zwingend ein neues Datenerfassungsprotokoll beginnen und Ihre Kassenkennung erneuern. Die EFSTA-Funktion wird nach dem Reset deaktiviert. Überprüfen Sie alle Parameter nach dem Neustart und aktivieren Sie EFSTA erneut!" & vbCrLf & vbCrLf & "ACHTUNG: ein neues DEP bedeutet erneute Kosten!" & vbCrLf & vbCrLf &
                                          "Möchten Sie den Reset wirklich durchführen?", "Buchungsdaten löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Error)


                If Antwort = DialogResult.No Then Exit Sub
            End If
        End If


        ' Cancelling the InputBox returns an empty string, which fails the comparison, so nothing
        ' is deleted.
        Dim Eingabe = InputBox("Geben Sie als Sicherheitsbestätigung den Code '124578' ein!", "Sicherheitsabfrage alle Buchungen löschen", "")

        If Eingabe = "124578" Then

            ' File.Delete does not throw for a missing file, but a locked database file throws
            ' here, before any setting has been changed.
            Me.Cursor = Cursors.WaitCursor

            'Protokoll löschen: Protokoll.mdb
            IO.File.Delete(IO.Path.Combine(ObsaLio_Datenverzeichnis, "Protokoll.mdb"))

            'Umsätze löschen Umsaetze.mdb
            IO.File.Delete(IO.Path.Combine(ObsaLio_Datenverzeichnis, "Umsaetze.mdb"))

            ' Fiscal signing is switched off because the receipt history it relied on has just
            ' been deleted; the warning above tells the user to turn it on again after checking
            ' the parameters.
            My.Settings.EFSTA_active = False


            'Lösche alle PDF-Rechnungen:
            Try
                ' A missing PDF folder or a locked invoice only skips the rest of the PDF
                ' deletion; the reset continues.
                For Each strFileName As String In IO.Directory.GetFiles(IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF"))
                    IO.File.Delete(strFileName)
                Next
            Catch ex As Exception
            End Try

            ' Clears the day-end time and the flag so the next start does not treat this session
            ' as unfinished.
            My.Settings.TagesEnde = "00:00"
            My.Settings.nichtbeendet = False    'Sicherheitshalber falls das Programm öfter mal abstürzt

            My.Settings.Save()
            Me.Cursor = Cursors.Default

            ErrorLog("Manueller Reset aller Buchungen")
            ' End then stops the process at once, so nothing else in this session uses the deleted
            ' databases.
            MessageBox.Show("Die Daten wurden gelöscht. Starten Sie die Anwendung bitte neu.", "Neustart erforderlich", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End


        End If

    End Sub

    ''' <summary>
    ''' Sets points and balance to zero for every customer after a warning and a typed code;
    ''' cancelling either prompt changes nothing.
    ''' </summary>
    Private Sub KundenkontoständePunkteständeLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim Antwort = MessageBox.Show("Möchten Sie die Kundenkarten Kontostände und Punkte wirklich unwiderruflich löschen?", "Kundenkontostände löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If Antwort = DialogResult.No Then Exit Sub

        Dim Eingabe = InputBox("Geben Sie als Sicherheitsbestätigung den Code '124578' ein!", "Sicherheitsabfrage Kontostände löschen", "")

        If Eingabe = "124578" Then

            ' The file name is appended directly, so ObsaLio_Datenverzeichnis must end with a
            ' separator. The UPDATE has no WHERE clause and resets every customer row.
            Dim dbKonGast As New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Gast.mdb; Jet OLEDB:Database Password=;")
            Dim dbcmd As OleDbCommand = Nothing
            Dim dbstr As String = "UPDATE Gast SET Punktestand = 0, Kontostand = 0"
            ' With no Catch, an error in Open or ExecuteNonQuery leaves the handler after the
            ' Finally has closed and disposed the connection and command, so the success message
            ' and log entries below appear only after the update has run.
            Try
                dbKonGast.Open()
                dbcmd = New Data.OleDb.OleDbCommand(dbstr, dbKonGast)
                dbcmd.ExecuteNonQuery()
            Finally
                dbKonGast.Close()
                If dbcmd IsNot Nothing Then dbcmd.Dispose()
                dbKonGast.Dispose()
            End Try

            MessageBox.Show("Die Kontostände und Punktestände wurden gelöscht.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "Kontostände Punktestände gelöscht", "", 0)
            ErrorLog("Manuelles löschen aller Punktestände und Kontostände")
        End If

    End Sub

    ''' <summary>
    ''' Same dialog is also reachable from the menu handlers further down.
    ''' </summary>
    Private Sub btn_aenderungsprotokoll_Click(sender As Object, e As EventArgs) Handles btn_aenderungsprotokoll.Click
        frm_Aenderungsprotokoll.ShowDialog()
    End Sub

    Private Sub btn_ErweiterteBelegsuche_Click(sender As Object, e As EventArgs) Handles btn_ErweiterteBelegsuche.Click
        frm_belegsuche.ShowDialog()
    End Sub

    Private Sub ErweiterteBelegsucheToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frm_belegsuche.ShowDialog()
    End Sub

    Private Sub ÄnderungsprotokollToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frm_Aenderungsprotokoll.ShowDialog()
    End Sub

    Private Sub ÄnderungsprotokollVorgangsprotokollToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ÄnderungsprotokollVorgangsprotokollToolStripMenuItem.Click
        frm_Aenderungsprotokoll.ShowDialog()
    End Sub

    Private Sub DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem.Click
        frm_Finanzexport.ShowDialog()

    End Sub

    Private Sub DateiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DateiToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Same restart loop as the day-end button, but without the backup prompt afterwards.
    ''' </summary>
    Private Sub TagesberichtXToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TagesberichtXToolStripMenuItem.Click
Beginn:
        TagabNeustart = False
        frm_tagesabschluss.ShowDialog()
        If TagabNeustart Then GoTo Beginn
    End Sub

    Private Sub btn_Monatsabschluss_Click(sender As Object, e As EventArgs) Handles btn_Monatsabschluss.Click
        ' The wait cursor stays on while the modal dialog is open and is reset only after it
        ' closes.
        Me.Cursor = Cursors.WaitCursor
        frm_Monatsabschluss.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MonatsberichtZToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MonatsberichtZToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        frm_Monatsabschluss.ShowDialog()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub RechnungNachdruckenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RechnungNachdruckenToolStripMenuItem.Click
        frm_rechnungsnachdruck.ShowDialog()

    End Sub

    Private Sub btn_steuersätze_Click(sender As Object, e As EventArgs) Handles btn_steuersätze.Click
        frm_Steuersatz.ShowDialog()
    End Sub

    ''' <summary>
    ''' The configuration dialog opens only when the typed text equals the literal; Cancel or any
    ''' other entry does nothing.
    ''' </summary>
    Private Sub btn_EFSTA_Click(sender As Object, e As EventArgs) Handles btn_EFSTA.Click
        Dim Eingabe = InputBox("Diese Funktion ist nur autorisierten Technikern vorbehalten. Zugangscode:", "Kontaktieren Sie Ihren torlevia Servicetechniker!", "")
        If Eingabe = "**********" Then
            frm_EFSTAKonfig.ShowDialog()
        End If
    End Sub

    Private Sub btn_Finanzexport_Click(sender As Object, e As EventArgs) Handles btn_Finanzexport.Click
        frm_Finanzexport.ShowDialog()

    End Sub

    Private Sub UndGDPOdUExportToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frm_Finanzexport.ShowDialog()

    End Sub

    Private Sub FernwartungToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FernwartungToolStripMenuItem.Click
        StarteFernwartung()
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        frm_belegsuche.ShowDialog()
    End Sub

    ''' <summary>
    ''' After the update dialog the unfinished-session flag is cleared and saved before End, so the
    ''' value is written out before the process stops.
    ''' </summary>
    Private Sub UpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateToolStripMenuItem.Click
        frm_update.ShowDialog()

        My.Settings.nichtbeendet = False
        My.Settings.Save()
        End

    End Sub

    ''' <summary>
    ''' Hands the manual's web address to OeffneMitStandardprogramm, which opens it with the
    ''' system's default handler.
    ''' </summary>
    Private Sub OnlineHandbuchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnlineHandbuchToolStripMenuItem.Click
        OeffneMitStandardprogramm("https://www.torlevia.example/handbuch.asp?handbuch=obsalio")
    End Sub

    Private Sub ProduktToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProduktToolStripMenuItem.Click
        OeffneMitStandardprogramm("https://www.torlevia.example/obsalio.asp")
    End Sub

    Private Sub BonlayoutRechnungslayoutToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frm_Rechnungslayout.ShowDialog()

    End Sub

    Private Sub ErweiterteBelegsucheToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        frm_belegsuche.ShowDialog()
    End Sub

    Private Sub RechnungslayoutDefinierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RechnungslayoutDefinierenToolStripMenuItem.Click
        frm_Rechnungslayout.ShowDialog()

    End Sub

    Private Sub btn_tastatur_Click(sender As Object, e As EventArgs)

        ZeigeOnScreenTastatur()

    End Sub

    ''' <summary>
    ''' Copies the sales database to "Umsaetze_Export.mdb" in the chosen folder and then edits only
    ''' the copy: it drops the TagabNr column and the Rechnungsnummer table and removes the database
    ''' password, so the copy opens without it.
    ''' </summary>
    Private Sub UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem.Click

        ' Set before the folder dialog, so both exit paths below must reset it themselves.
        Me.Cursor = Cursors.WaitCursor

        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
        FolderBrowserDialog1.ShowNewFolderButton = True
        Dim Zieldatei As String

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then

            Dim Originaldatei As String = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Umsaetze.mdb")
            Zieldatei = IO.Path.Combine(FolderBrowserDialog1.SelectedPath, "Umsaetze_Export.mdb")

            Try
                ' An existing export is replaced; a locked or read-only target makes the delete or
                ' the copy throw, which shows the message and stops before the database is opened.
                If IO.File.Exists(Zieldatei) Then IO.File.Delete(Zieldatei)
                IO.File.Copy(Originaldatei, Zieldatei)

            Catch ex As Exception
                MsgBox("Fehler beim Export. Zieldatei möglicherweise vorhanden und geöffnet oder schreibgeschützt!", , "Exportfehler")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

        Else
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Both share-deny flags open the copy exclusively, which Jet requires for ALTER DATABASE
        ' PASSWORD; the old password is supplied so the copy can be opened.
        Dim dbKon1 As New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Zieldatei & "; Mode=Share Deny Read|Share Deny Write; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")

        dbKon1.Open()

        Dim dbstr As String = "ALTER TABLE Umsaetze DROP COLUMN TagabNr"
        Dim dbcmd As New Data.OleDb.OleDbCommand(dbstr, dbKon1)
        dbcmd.ExecuteNonQuery()
        dbcmd.Dispose()

        dbstr = "DROP TABLE Rechnungsnummer;"
        dbcmd = New Data.OleDb.OleDbCommand(dbstr, dbKon1)
        dbcmd.ExecuteNonQuery()
        dbcmd.Dispose()

        ' Jet syntax is new password first, then old, so Null with the current password removes
        ' protection from the copy.
        dbstr = "ALTER DATABASE PASSWORD Null [" & DatenbankPasswort & "];"
        dbcmd = New Data.OleDb.OleDbCommand(dbstr, dbKon1)
        dbcmd.ExecuteNonQuery()
        dbcmd.Dispose()

        dbKon1.Close()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem.Click
        Dim Eingabe = InputBox("Diese Funktion ist nur autorisierten Technikern vorbehalten. Zugangscode:", "Kontaktieren Sie Ihren torlevia Servicetechniker!", "")
        If Eingabe = "**********" Then
            frm_EFSTAKonfig.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Variant of the backup routine that pauses with Warte instead of only calling DoEvents, reads
    ''' free space only for paths with a drive letter, skips the fiscal export, excludes .txt
    ''' instead of .dll, does not catch copy errors and does not record the backup time.
    ''' </summary>
    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs)

        SchreibeOrdnerMarkierungsDatei(IO.Path.Combine(ObsaLio_Datenverzeichnis, "Temp"))
        SchreibeOrdnerMarkierungsDatei(IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF"))

        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.SelectedPath = My.Settings.DatensicherungsPfad
        Dim FreierSpeicher As Long

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False
            lbl_Sicherungstext.Visible = True
            ProgressBar_Sicherung.Visible = True
            lbl_Sicherungstext.Text = "Überprüfe freien Speicherplatz ..."
            ProgressBar_Sicherung.Value = 5
            Warte(1)

            ' For a path without a drive letter FreierSpeicher keeps its default 0, so any
            ' nonempty backup triggers the low-space message below.
            If Strings.Mid(FolderBrowserDialog1.SelectedPath, 2, 1) = ":" Then
                Dim mobjDrive As IO.DriveInfo

                mobjDrive = New IO.DriveInfo(Strings.Mid(FolderBrowserDialog1.SelectedPath, 1, 1))
                FreierSpeicher = mobjDrive.AvailableFreeSpace
            End If

            'Temporären Ordner für die Datensicherungsdateien vorbereiten
            Dim TempDir As String = IO.Path.Combine(IO.Path.GetTempPath, "ObsaLioSicherung")
            Try
                IO.Directory.Delete(TempDir, True)
            Catch ex As Exception

            End Try

            If IO.Directory.Exists(TempDir) = False Then
                IO.Directory.CreateDirectory(TempDir)
            End If


            'Die Dateien sichern und in den Temp-Ordner kopieren
            'Ordner: Datenverzeichnis
            'Ordner: Ausgeschlossen: PDF, Temp, Download, Handbücher

            Dim Dateien() As String = IO.Directory.GetFiles(My.Settings.ObsaLio_Datenverzeichnis, "*.*", IO.SearchOption.AllDirectories)

            Dim Dateipfad As String = ""
            Dim CommonPfad As String = ""
            Dim Dateiname As String = ""
            Dim Verzeichnis As String = ""

            For Each Datei As String In Dateien
                Dateipfad = Datei
                CommonPfad = Strings.Right(Dateipfad, Len(Dateipfad) - Len(ObsaLio_Datenverzeichnis))
                ' Matches against the raw path, so the folder tests only hit paths whose separator
                ' is a backslash.
                If InStr(Dateipfad, "\Download\", CompareMethod.Text) = 0 And InStr(Dateipfad, "\Hand", CompareMethod.Text) = 0 And InStr(Dateipfad, "\PDF\", CompareMethod.Text) = 0 And InStr(Dateipfad, "\Mobile\", CompareMethod.Text) = 0 And InStr(Dateipfad, "\Temp\", CompareMethod.Text) = 0 _
                    And InStr(Dateipfad, ".exe", CompareMethod.Text) = 0 And InStr(Dateipfad, ".ico", CompareMethod.Text) = 0 And InStr(Dateipfad, ".tmp", CompareMethod.Text) = 0 And InStr(Dateipfad, ".txt", CompareMethod.Text) = 0 Then
                    Dateiname = System.IO.Path.GetFileName(CommonPfad)
                    Verzeichnis = Strings.Left(CommonPfad, Len(CommonPfad) - Len(Dateiname))

                    If Not System.IO.Directory.Exists(System.IO.Path.Combine(TempDir, Verzeichnis)) Then System.IO.Directory.CreateDirectory(System.IO.Path.Combine(TempDir, Verzeichnis))
                    FileCopy(Dateipfad, IO.Path.Combine(TempDir, CommonPfad))
                End If
            Next

            SpeicherMenge = 0
            GetSize(TempDir)

            If SpeicherMenge / 1024 / 1024 > 300 Then MessageBox.Show("Der ObsaLio Ordner ist ungewöhnlich groß (" & FormatNumber(SpeicherMenge / 1024 / 1024, 2) & " MB)!" & vbCrLf & vbCrLf & "Sie sollten den Inhalt überprüfen und unnötige Dateien daraus entfernen. Machen Sie keinesfalls Datensicherungen IN diesen Ordner.", "Hinweis auf große Datenmenge", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Same half-size estimate as in the main backup: 200 MB staged is reported as about
            ' 100 MB compressed.
            If SpeicherMenge > FreierSpeicher Then
                MessageBox.Show("Auf dem Zieldatenträger befindet sich womöglich zu wenig Platz für die Datensicherung (ca." & FormatNumber(SpeicherMenge / 1024 / 1024 / 2, 2) & " MB komprimierte Daten)!" & vbCrLf & "Es wird dennoch versucht die Datensicherung durchzuführen.", "Wenig Speicher", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lbl_Sicherungstext.Text = "womöglich zu wenig Platz auf Zieldatenträger ..."
                ProgressBar_Sicherung.Value = 10
                Warte(0.1)
            End If

            Dim Dateiname_Sicherung As String = "ObsaLio_Sicherung_" & Environment.MachineName & "_" & Now.ToShortDateString & ".zip"

            lbl_Sicherungstext.Text = "Sicherung von " & FormatNumber(SpeicherMenge / 1024 / 1024, 2) & " MB wird durchgeführt ..."
            ProgressBar_Sicherung.Value = 10
            Application.DoEvents()

            If IO.File.Exists(IO.Path.Combine(FolderBrowserDialog1.SelectedPath, Dateiname_Sicherung)) Then IO.File.Delete(IO.Path.Combine(FolderBrowserDialog1.SelectedPath, Dateiname_Sicherung))
            Try
                IO.Compression.ZipFile.CreateFromDirectory(TempDir, IO.Path.Combine(FolderBrowserDialog1.SelectedPath, Dateiname_Sicherung), System.IO.Compression.CompressionLevel.Optimal, False, System.Text.Encoding.GetEncoding(850))
                lbl_Sicherungstext.Text = "Datensicherung abgeschlossen!"
                ProgressBar_Sicherung.Value = 100
                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "Datensicherung " & Dateiname_Sicherung, 0, 0)
                Warte(2)
            Catch ex As Exception
                MessageBox.Show("Es ist ein Problem bei der Datensicherung aufgetreten:" & vbCrLf & vbCrLf & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try


            My.Settings.DatensicherungsPfad = FolderBrowserDialog1.SelectedPath

        End If
        Me.Cursor = Cursors.Default
        lbl_Sicherungstext.Visible = False
        ProgressBar_Sicherung.Visible = False
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Does nothing unless EFSTA_active is set, and asks for confirmation before printing.
    ''' </summary>
    Private Sub NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem.Click
        If My.Settings.EFSTA_active = False Then Exit Sub
        Dim Antwort = MessageBox.Show("Möchten Sie wirklich einen Startbeleg/Monatsbeleg/Jahresbeleg erstellen?", "Nullbeleg erstellen", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Antwort = DialogResult.No Then Exit Sub
        ErstelleEFSTANullBeleg()

    End Sub


    ''' <summary>
    ''' Prints a zero receipt: it queries the fiscal state, lets the user pick a printer, lays out
    ''' header and status lines with VpeControl, sends an empty transaction to the fiscal service,
    ''' prints the returned control code as a QR image, and clears the TRAC globals.
    ''' </summary>
    Sub ErstelleEFSTANullBeleg()
        Dim TempLine As Double = 2

        Dim Document As New IDEALSoftware.VpeEnhanced.VpeControl
        Dim REF_X As Double = 1
        Dim REF_Y As Double = TempLine
        Dim EFSTA_status As String

        ' The state is queried before the print dialog, so the service is contacted even when
        ' printing is then cancelled.
        EFSTA_status = GetEFSTA_STATE_V2()

        ' Cancelling the dialog ends here; otherwise the device is taken from
        ' PrinterSettings.PrinterName.
        If PrintDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        If Document.IsOpen Then Document.CloseDoc()
        Document.OpenDoc()
        Document.SaveFileName = "Nullbeleg_ObsaLio.pdf"
        Document.DevCopies = 1
        Document.Device = PrintDialog1.PrinterSettings.PrinterName

        Document.SetFont("Arial", 12)
        Document.TextBold = True
        Document.TextItalic = False
        Document.PenSize = 0

        ' Each WriteBox with VFREE height lets VPE size the box to its text; nHeight then gives
        ' that height, and REF_Y advances by it (plus 1 for a gap) so the next line starts below.
        Document.WriteBox(REF_X, REF_Y, 20, VpeControl.VFREE, RTFTexteFuerRechnungen(0))
        REF_Y += Document.nHeight + 1

        Document.SetFont("Arial", 16)
        Document.TextAlignment = IDEALSoftware.VpeEnhanced.TextAlignment.Left
        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "Nullbeleg")
        REF_Y += Document.nHeight

        Document.SetFont("Arial", 12)
        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "Start- Monats- Jahresbeleg")
        REF_Y += Document.nHeight + 1

        Document.SetFont("Arial", 8)
        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "Datum: " & Format(Now, "dd. MMMM yyyy HH:mm:ss"))

        REF_Y += Document.nHeight + 1

        Document.TextBold = True
        Document.WriteBox(REF_X, REF_Y, 19, IDEALSoftware.VpeEnhanced.VpeControl.VFREE, "EFSTA aktiv (" & Now.ToString & "):")
        REF_Y += Document.nHeight

        Document.TextBold = False
        ' Two-column rows: the label is at REF_X and the value at REF_X + 3 on the same REF_Y, and
        ' the position advances once per row.
        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "Kassen-ID:")
        Document.WriteBox(REF_X + 3, REF_Y, 19, VpeControl.VFREE, My.Settings.EFSTA_Kassennummer)
        REF_Y += Document.nHeight

        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "Kassen-IP: ")
        Document.WriteBox(REF_X + 3, REF_Y, 19, VpeControl.VFREE, Serveradresse)
        REF_Y += Document.nHeight

        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "EFR-Server-IP:")
        Document.WriteBox(REF_X + 3, REF_Y, 19, VpeControl.VFREE, My.Settings.EFSTA_IP & ":" & My.Settings.EFSTA_Port)
        REF_Y += Document.nHeight

        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "EFR Version: ")
        Document.WriteBox(REF_X + 3, REF_Y, 19, VpeControl.VFREE, EFSTA_STATE_version)
        REF_Y += Document.nHeight

        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "EFR Recorder: ")
        Document.WriteBox(REF_X + 3, REF_Y, 19, VpeControl.VFREE, EFSTA_STATE_Recorder & " (" & EFSTA_STATE_Online & ")")
        REF_Y += Document.nHeight
        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "EFR Register: ")
        Document.WriteBox(REF_X + 3, REF_Y, 19, VpeControl.VFREE, EFSTA_STATE_RNcloud)
        REF_Y += Document.nHeight

        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, "Smartcard: ")
        REF_Y += Document.nHeight
        Document.WriteBox(REF_X, REF_Y, 19, VpeControl.VFREE, EFSTA_STATE_SC)
        REF_Y += Document.nHeight + 1

        'EFSTA-Kontrollobjekte ermitteln
        Dim EFRXML As String = ""
        ' D is an ISO-style local timestamp already wrapped in single quotes for the attribute; TN
        ' is "Nullbeleg" followed by a 12-digit stamp of two-digit year, month, day, hour, minute
        ' and second, so each zero receipt gets its own number down to the second.
        Dim BelegDatum As String = "'" & Format(Now, "yyyy-MM-ddTHH:mm:ss") & "'"
        Dim BelegNr As String = Format(Now, "yyMMddHHmmss")
        EFRXML = "<Tra><ESR D=" & BelegDatum & " TT='" & My.Settings.EFSTA_Kassennummer & "' TN='" & "Nullbeleg" & BelegNr & "'></ESR></Tra>"


        ' The QR image below is built from EFSTA_TRAC_Code, read after this call, rather than from
        ' rc.
        Dim rc As String = SendEFSTA_V2(EFRXML)

        REF_Y += 1

        ' Written into the data folder's Temp subfolder, which the backup filter excludes.
        Dim imagepath = IO.Path.Combine(ObsaLio_Datenverzeichnis, "Temp", "Nullbeleg.png")
        ErstelleQRCode(EFSTA_TRAC_Code, imagepath)
        Document.Picture(REF_X, REF_Y, REF_X + 4, VpeControl.VFREE, imagepath)

        ' Cleared after use so the next receipt cannot print values left over from this one.
        EFSTA_TRAC_ResultRC = ""
        EFSTA_TRAC_Link = ""
        EFSTA_TRAC_Code = ""
        EFSTA_TRAC_Label = ""
        EFSTA_TRAC_Warning = ""
        EFSTA_TRAC_UserMessage = ""

        REF_Y += Document.nHeight + 6

        ' False prints directly to the Device chosen above without showing VPE's own setup dialog;
        ' CloseDoc then releases the document.
        Document.PrintDoc(False)
        Document.CloseDoc()

    End Sub


    ''' <summary>
    ''' Paints a horizontal gradient from the form's BackColor to white whose end point lies at
    ''' twice the width, so the right edge reaches only about halfway to white. Example: width 801
    ''' gives bisBreite 800 and a gradient ending at x 1600.
    ''' </summary>
    Private Sub Farbverlauf_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint


        Dim bisBreite As Integer = DirectCast(sender, Control).Width - 1
        Dim bisHoehe As Integer = DirectCast(sender, Control).Height - 1

        Dim StartX = 0

        Dim Verlauf As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(StartX + bisBreite * 2, 0), DirectCast(sender, Control).BackColor, Color.White)
        e.Graphics.FillRectangle(Verlauf, 0, 0, bisBreite, bisHoehe)
        ' The brush holds a GDI+ resource and is disposed on every paint.
        Verlauf.Dispose()

    End Sub

    Private Sub AutovervollständigungInformationenLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutovervollständigungInformationenLöschenToolStripMenuItem.Click

        Dim Antwort = MessageBox.Show("Möchten Sie die Autovervollständigungs Informationen wirklich zurücksetzen?" & vbCrLf & vbCrLf & "Dies betrifft Artikelbezeichnungen und Kundendaten.", "Autovervollständigun zurücksetzen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

        If Antwort = DialogResult.No Then Exit Sub

        'Artikelbezeichnungs-Autovervollständigung zurücksetzen
        ReDim EmailAutoComplete(MaxAutoCompleteAnzahl)
        ReDim EmailAutoCompleteKunden(MaxAutoCompleteAnzahl)

        Frm_Hauptfenster.SchreibeAutocompleteListe()
        Frm_Hauptfenster.SchreibeAutocompleteListeKunden()

        ' The process ends right after the notice, so the in-memory lists are reloaded empty on
        ' the next start.
        MessageBox.Show("Änderungen werden nach dem nächsten Neustart wirksam.", "Neustart erforderlich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End

    End Sub

    Private Sub ArtikeldatenLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArtikeldatenLöschenToolStripMenuItem.Click
        Dim Antwort = MessageBox.Show("Möchten Sie alle Artikel und Produktfotos unwiderruflich löschen?", "Artikel löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If Antwort = DialogResult.No Then Exit Sub

        Dim Eingabe = InputBox("Geben Sie als Sicherheitsbestätigung den Code '124578' ein!", "Sicherheitsabfrage alle Artikel löschen", "")

        If Eingabe = "124578" Then
            ' A fresh array of empty entries, one slot larger than MaxArtikelAnzahl, replaces all
            ' articles; SpeichereArtikel then writes it out before End stops the process.
            ReDim Artikel(MaxArtikelAnzahl + 1)
            SpeichereArtikel(False)
            MessageBox.Show("Änderungen werden nach dem nächsten Neustart wirksam.", "Neustart erforderlich", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        End If


    End Sub

    Private Sub DemoartikelEinspielenSchuheToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DemoartikelEinspielenSchuheToolStripMenuItem.Click

        ' Any nonempty description in slots 1 to MaxArtikelAnzahl blocks the import; slot 0 is not
        ' checked.
        For i = 1 To MaxArtikelAnzahl
            If Artikel(i).Artikelbezeichnung <> "" Then
                MessageBox.Show("Demoartikel können nur bei völlig leerem Artikelstamm eingespielt werden!" & vbCrLf & vbCrLf & "Löschen Sie zuerst die aktuellen Artikel.", "Artikel überschreiben nicht möglich.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Next

        'Copy Ressource
        IO.File.WriteAllBytes(IO.Path.Combine(ObsaLio_Datenverzeichnis, "DemoSchuhe.zip"), My.Resources.DemoSchuhe)
        ' artikel.dat is deleted first because ExtractToDirectory with these two arguments throws
        ' when a file it extracts already exists; the written zip itself stays in the data folder.
        IO.File.Delete(IO.Path.Combine(ObsaLio_Datenverzeichnis, "artikel.dat"))
        ' Unzip
        IO.Compression.ZipFile.ExtractToDirectory(IO.Path.Combine(ObsaLio_Datenverzeichnis, "DemoSchuhe.zip"), ObsaLio_Datenverzeichnis)

        ' Loads the extracted articles into memory and closes the back office.
        LadeArtikel()
        Me.Close()

    End Sub

    Private Sub Button_PROFunktionen_Click(sender As Object, e As EventArgs) Handles Button_PROFunktionen.Click
        FRM_PROFunktionen.ShowDialog()
    End Sub

    ''' <summary>
    ''' Triggers a single license-extension attempt: PruefeDongle runs with JetztVerlaengern set and
    ''' SchonEinmal cleared, and the flag is cleared again right after. Its return value is not
    ''' assigned to DemoModus here.
    ''' </summary>
    Private Sub LizenzverlängerungSofortAbholenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LizenzverlängerungSofortAbholenToolStripMenuItem.Click

        lbl_Sicherungstext.Text = "Verbindung zum Lizenzserver wird hergestellt ..."
        lbl_Sicherungstext.Visible = True
        Application.DoEvents()
        SchonEinmal = False
        JetztVerlaengern = True
        PruefeDongle()
        JetztVerlaengern = False

        ' Disabled afterwards, so another attempt needs a restart, as the new caption says.
        LizenzverlängerungSofortAbholenToolStripMenuItem.Enabled = False
        LizenzverlängerungSofortAbholenToolStripMenuItem.Text = "Neustart für erneuten Lizenzverlängerungsversuch"
        lbl_Sicherungstext.Visible = False

    End Sub

    Private Sub USBGeräteInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles USBGeräteInformationToolStripMenuItem.Click

        ' The worker starts only when no details are cached and it is idle; the loop keeps pumping
        ' messages until it finishes, so the call blocks like a synchronous one while the UI still
        ' repaints.
        If Device_Details = "" And BGW_USB.IsBusy = False Then
            Cursor = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            BGW_USB.RunWorkerAsync()
            Do While BGW_USB.IsBusy = True
                System.Windows.Forms.Application.DoEvents()
            Loop

        End If

        Cursor = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        MessageBox.Show(Device_Details, "USB-Geräteinfo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Cleared after display, so the next click queries the devices again.
        Device_Details = ""

    End Sub

    Private Sub SmartcardPrüfenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SmartcardPrüfenToolStripMenuItem.Click
        PruefeSmartCard()
    End Sub
End Class
