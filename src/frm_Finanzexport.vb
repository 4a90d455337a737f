''' <summary>
''' Lets the user choose which finance tables to export, remembers those choices and a default path
''' in My.Settings, and writes the export into a new folder named after the computer and the day.
''' Both export buttons first save the checkbox and path state through SpeichereExportEinstellungen.
''' They then ask for a target folder, create the subfolder, disable the form while exporting and
''' open the folder afterwards. The full export reads five whole tables from the databases chosen in
''' the two combo boxes into CSV files, while the selected export hands the same folder and database
''' names to mdl_CSVExport. Load restores the saved state, and the radio buttons store the export
''' mode as 0, 1 or 2.
''' </summary>
Public Class frm_Finanzexport

    ''' <summary>
    ''' The checkboxes have no handlers of their own, so their state is saved only here and by the
    ''' two export buttons, which keeps changes even when nothing was exported.
    ''' </summary>
    Private Sub btn_schließen_Click(sender As Object, e As EventArgs) Handles btn_schließen.Click
        SpeichereExportEinstellungen()
        Me.Close()
    End Sub

    Private Sub btn_alledatenexportieren_Click(sender As Object, e As EventArgs) Handles btn_alledatenexportieren.Click
        Dim ExportOrdnerName As String
        Dim ExportPfad As String
        Dim ExportSQLString As String = ""

        ' Saving first means the checkbox and path state is kept even if the user cancels the
        ' folder dialog below.
        SpeichereExportEinstellungen()

        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop 'Anfangsverzeichnis
        FolderBrowserDialog1.ShowNewFolderButton = True 'schaltet die Möglichkeit ein, neue Ordner zu erstellen 

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ExportPfad = FolderBrowserDialog1.SelectedPath
            ' The name is the fixed prefix, the machine name and the current day as two-digit day,
            ' two-digit month and four-digit year joined by dots. A computer named KASSE1 gives
            ' ObsaLio_Finanzexport_KASSE1_ followed by that date. Directory.CreateDirectory does
            ' not fail when the folder already exists, so a second export on the same day from the
            ' same computer goes into the same folder.
            ExportOrdnerName = "ObsaLio_Finanzexport_" & My.Computer.Name & "_" & DateAndTime.Now.ToString("dd.MM.yyyy")

            'Create new directory for export
            IO.Directory.CreateDirectory(System.IO.Path.Combine(ExportPfad, ExportOrdnerName))

            ' The wait cursor and the disabled form block further clicks while the exports run on
            ' the UI thread. Both are restored only at the end of this If block.
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False

            ' From here on, ExportPfad points at the new subfolder rather than the folder the user
            ' picked, and every output file and the final open step use it.
            ExportPfad = IO.Path.Combine(ExportPfad, ExportOrdnerName)

            '============ Alle Datensätze exportieren ===========
            mdl_Hauptmodul.ExporteNichtAnzeigen = True
            ' The shared ExporteNichtAnzeigen flag set just above stays True across both the table
            ' exports and the EFSTA export. It is reset only before the folder is opened.
            If mdl_Hauptmodul.DemoModus = False Then
                ' Each call takes the database file (the data directory plus the name shown in the
                ' combo box), a SELECT of the whole table, the target CSV path, the shared
                ' password and the table name. The four financial tables come from the database in
                ' ComboBox_Datenbank, and the change log below comes from ComboBox_Protokoll.
                mdl_CSVExport.ExportAccessTabelleinCSV(System.IO.Path.Combine(mdl_Hauptmodul.ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text), "SELECT * FROM Rechnungen" & ExportSQLString, System.IO.Path.Combine(ExportPfad, "Rechnungen.csv"), mdl_Hauptmodul.DatenbankPasswort, "Rechnungen")
                mdl_CSVExport.ExportAccessTabelleinCSV(System.IO.Path.Combine(mdl_Hauptmodul.ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text), "SELECT * FROM Umsaetze" & ExportSQLString, System.IO.Path.Combine(ExportPfad, "Artikelumsätze.csv"), mdl_Hauptmodul.DatenbankPasswort, "Umsaetze")
                mdl_CSVExport.ExportAccessTabelleinCSV(System.IO.Path.Combine(mdl_Hauptmodul.ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text), "SELECT * FROM Tagesabschluesse" & ExportSQLString, System.IO.Path.Combine(ExportPfad, "Tagesabschlüsse.csv"), mdl_Hauptmodul.DatenbankPasswort, "Tagesabschluesse")
                mdl_CSVExport.ExportAccessTabelleinCSV(System.IO.Path.Combine(mdl_Hauptmodul.ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text), "SELECT * FROM Monatsabschluesse" & ExportSQLString, System.IO.Path.Combine(ExportPfad, "PeriodischeAbschlüsse.csv"), mdl_Hauptmodul.DatenbankPasswort, "Monatsabschluesse")
                mdl_CSVExport.ExportAccessTabelleinCSV(System.IO.Path.Combine(mdl_Hauptmodul.ObsaLio_Datenverzeichnis, ComboBox_Protokoll.Text), "SELECT * FROM Protokoll" & ExportSQLString, System.IO.Path.Combine(ExportPfad, "Änderungsprotokoll.csv"), mdl_Hauptmodul.DatenbankPasswort, "Protokoll")

                'copy Finanzexport_Datensatzbeschreibung.pdf
                If IO.File.Exists(System.IO.Path.Combine(mdl_Hauptmodul.ObsaLio_Datenverzeichnis, "Handbücher", "Finanzexport_Datensatzbeschreibung.pdf")) Then
                    ' The record description PDF is copied only when it exists in the Handbücher
                    ' folder, so a missing manual is skipped without stopping the export.
                    FileCopy(System.IO.Path.Combine(mdl_Hauptmodul.ObsaLio_Datenverzeichnis, "Handbücher", "Finanzexport_Datensatzbeschreibung.pdf"), System.IO.Path.Combine(ExportPfad, "Finanzexport_Datensatzbeschreibung.pdf"))
                End If
            Else
                ' In demo mode no table is written at all and only this notice appears. The EFSTA
                ' export below still runs if it is enabled.
                MessageBox.Show("In der Demoversion werden nicht alle Datensätze exportiert.", "Demoversion", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            'EFSTA export
            If My.Settings.EFSTA_active = True Then
                ' Whether this runs depends on the EFSTA_active setting, not on the CheckBox_efsta
                ' choice saved above. It writes into the same subfolder.
                mdl_EFSTA.EfstaDEPExport(ExportPfad)
            End If
            mdl_Hauptmodul.ExporteNichtAnzeigen = False

            '============ open explorer ===========
            OeffneMitStandardprogramm(ExportPfad)

            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Folder handling is the same as in the full export, but the choice of tables is left to
    ''' mdl_CSVExport. This handler has no demo check and no EFSTA call, and it leaves
    ''' ExporteNichtAnzeigen untouched.
    ''' </summary>
    Private Sub btn_gewaehltedatenExporieren_Click(sender As Object, e As EventArgs) Handles btn_gewaehltedatenExporieren.Click
        Dim ExportOrdnerName As String
        Dim ExportPfad As String

        SpeichereExportEinstellungen()

        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop ' Anfangsverzeichnis
        FolderBrowserDialog1.ShowNewFolderButton = True 'schaltet die Möglichkeit ein, neue Ordner zu erstellen 

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ExportPfad = FolderBrowserDialog1.SelectedPath
            ExportOrdnerName = "ObsaLio_Finanzexport_" & My.Computer.Name & "_" & DateAndTime.Now.ToString("dd.MM.yyyy")

            'Create new directory for export
            IO.Directory.CreateDirectory(System.IO.Path.Combine(ExportPfad, ExportOrdnerName))

            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False

            ExportPfad = IO.Path.Combine(ExportPfad, ExportOrdnerName)

            '============ Export individual tables ============================================================================================
            mdl_CSVExport.ExportiereAusgewaehlteDatenCSVXML(ExportPfad, "", ComboBox_Datenbank.Text, ComboBox_Protokoll.Text)

            '============ open explorer ===========
            OeffneMitStandardprogramm(ExportPfad)

            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the six checkbox states and the path text into My.Settings and writes them to disk
    ''' with Save. The export mode is not stored here because the radio button Click handlers save
    ''' it directly.
    ''' </summary>
    Sub SpeichereExportEinstellungen()
        My.Settings.Export_Artikelumsaetze = CheckBox_Artikelumsaetze.Checked
        My.Settings.Export_Rechnungen = CheckBox_rechnungen.Checked
        My.Settings.Export_Tagab = CheckBox_Tagesabschluesse.Checked
        My.Settings.Export_Periode = CheckBox_PeriodischeAbschluesse.Checked
        My.Settings.Export_Protokoll = CheckBox_Aenderungsprotokoll.Checked
        My.Settings.Export_Efsta = CheckBox_efsta.Checked

        My.Settings.ExportPfad = TextBox_Pfad.Text

        My.Settings.Save()
    End Sub

    Private Sub frm_Finanzexport_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DemoModus = True Then
            MessageBox.Show("Finanzexporte sind in der Demoversion nur eingeschränkt verfügbar!", "Demomodus", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        BefuelleComboMitUmsatzDatenbanken(ComboBox_Datenbank)
        ' With exactly one database in the list there is nothing to choose, so the combo is
        ' disabled; with more than one it stays selectable.
        If ComboBox_Datenbank.Items.Count = 1 Then
            ComboBox_Datenbank.Enabled = False
        Else
            ComboBox_Datenbank.Enabled = True
        End If

        BefuelleComboMitProtokollDatenbanken(ComboBox_Protokoll)
        If ComboBox_Protokoll.Items.Count = 1 Then
            ComboBox_Protokoll.Enabled = False
        Else
            ComboBox_Protokoll.Enabled = True
        End If

        CheckBox_Artikelumsaetze.Checked = My.Settings.Export_Artikelumsaetze
        CheckBox_rechnungen.Checked = My.Settings.Export_Rechnungen
        CheckBox_Tagesabschluesse.Checked = My.Settings.Export_Tagab
        CheckBox_PeriodischeAbschluesse.Checked = My.Settings.Export_Periode
        CheckBox_Aenderungsprotokoll.Checked = My.Settings.Export_Protokoll
        CheckBox_efsta.Checked = My.Settings.Export_Efsta

        TextBox_Pfad.Text = My.Settings.ExportPfad

        ' Maps the stored mode 0, 1 or 2 onto the three radio buttons. Any other value leaves all
        ' of them unchecked by this code.
        Select Case My.Settings.ExportModus
            Case 0
                RadioButton_nie.Checked = True
            Case 1
                RadioButton_periodisch.Checked = True
            Case 2
                RadioButton_10.Checked = True
        End Select
    End Sub

    Private Sub btn_PfadAendern_Click(sender As Object, e As EventArgs) Handles btn_PfadAendern.Click
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop 'Anfangsverzeichnis
        FolderBrowserDialog1.ShowNewFolderButton = True 'schaltet die Möglichkeit ein, neue Ordner zu erstellen 

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The chosen path is saved at once, so it is kept even if the form is closed some
            ' other way than with the close button.
            TextBox_Pfad.Text = FolderBrowserDialog1.SelectedPath

            My.Settings.ExportPfad = TextBox_Pfad.Text
            My.Settings.Save()
        End If

    End Sub

    ''' <summary>
    ''' A typed path is saved when the box loses focus; nothing is saved on each keystroke.
    ''' </summary>
    Private Sub TextBox_Pfad_LostFocus(sender As Object, e As EventArgs) Handles TextBox_Pfad.LostFocus
        My.Settings.ExportPfad = TextBox_Pfad.Text
        My.Settings.Save()
    End Sub

    Private Sub TextBox_Pfad_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Pfad.TextChanged

    End Sub

    Private Sub RadioButton_nie_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_nie.CheckedChanged

    End Sub

    ''' <summary>
    ''' Saving on Click rather than CheckedChanged means that setting Checked in Load does not
    ''' trigger a save.
    ''' </summary>
    Private Sub RadioButton_nie_Click(sender As Object, e As EventArgs) Handles RadioButton_nie.Click
        My.Settings.ExportModus = 0
        My.Settings.Save()
    End Sub

    Private Sub RadioButton_periodisch_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_periodisch.CheckedChanged

    End Sub

    Private Sub RadioButton_periodisch_Click(sender As Object, e As EventArgs) Handles RadioButton_periodisch.Click
        My.Settings.ExportModus = 1
        My.Settings.Save()
    End Sub

    Private Sub RadioButton_10_Click(sender As Object, e As EventArgs) Handles RadioButton_10.Click
        My.Settings.ExportModus = 2
        My.Settings.Save()
    End Sub

    Private Sub Farbverlauf_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Subtracting one from the width and height keeps the border inside the form, because
        ' DrawRectangle draws one pixel past the given size. A width of 400 gives 399.
        Dim breite As Integer = CType(sender, Control).Width - 1 'horizontale Breite der Zeichenfläche 
        Dim höhe As Integer = CType(sender, Control).Height - 1  'vertikale Breite der Zeichenfläche 
        Dim x As Integer = 0 'Startposition auf der waagrechten Achse 
        Dim y As Integer = 0  'Startposition auf der senkrechten Achse 
        'Die neue Füllung wird in der gleichen Farbe wie das Steuerelement 
        'beginnen und mit der Farbe weiß enden. Der Farbverlauf verläuft 
        'waagrecht vom Startpunkt aus: 
        Using pinsel As New System.Drawing.Drawing2D.LinearGradientBrush( _
         New Point(x, y), New Point(x + breite * 2, y), CType(sender, Control).BackColor, Color.White) 'breite * 2 = Schrittweite 
            ' The brush spans twice the width, so the filled area covers only the first half of
            ' the gradient. With breite 399 the brush ends at x 798, so the right edge of the form
            ' is roughly halfway between BackColor and white and never pure white.
            e.Graphics.FillRectangle(pinsel, x, y, breite, höhe)
        End Using
        'jetzt noch die Umrandung zeichnen: 
        Using stift As New Pen(Color.Gray, 1)
            e.Graphics.DrawRectangle(stift, New Drawing.Rectangle(x, y, breite, höhe))
        End Using
    End Sub

End Class
