' Displays entries from the protokoll table of a selectable database in a grid, filtered by a date
' range, an entry type and free-text fields, and offers CSV export and printing. Each control
' handler first updates the shared state (Starttag and Endtag for the range, SQLAbfrage for the
' type clause) and then calls KombiniereSQLundCasteDieAbfrage, which builds the full query from
' that state and the text boxes. OldSQL holds the last query that was run, so an identical query
' is not run again; handlers that must reload anyway clear OldSQL first. IstInLaden is True only
' while Load runs, so the year combo's handler ignores changes made during setup.
Option Compare Text
Imports System.Drawing.Drawing2D

Public Class frm_Aenderungsprotokoll
    ''' <summary>
    ''' Start of the date range; only its date part is used in the query.
    ''' </summary>
    Dim Starttag As Date
    ''' <summary>
    ''' End of the date range; the query always extends it to 23:59:59 of that day.
    ''' </summary>
    Dim Endtag As Date
    ''' <summary>
    ''' Extra WHERE clause for the entry type, such as "Eintragart = 1"; an empty string means no
    ''' type filter.
    ''' </summary>
    Dim SQLAbfrage As String
    ''' <summary>
    ''' Text of the last query sent to the grid, compared against each new query to skip redundant
    ''' reloads.
    ''' </summary>
    Dim OldSQL As String
    Dim IstInLaden As Boolean


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btn_verlassen.Click
        Me.Close()
    End Sub

    Private Sub frm_Aenderungsprotokoll_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated fires each time the window gains focus, so the stored size is applied again
        ' then; sizes of 500 or less count as unset and are ignored.
        If My.Settings.WindowMaxHeight > 500 Then
            Me.Height = My.Settings.WindowMaxHeight
            ' Centers the window vertically on the primary monitor after the new height is
            ' applied.
            Me.Top = (SystemInformation.PrimaryMonitorSize.Height - Me.Height) / 2
        End If
        If My.Settings.WindowMaxWidth > 500 Then
            Me.Width = My.Settings.WindowMaxWidth
            Me.Left = (SystemInformation.PrimaryMonitorSize.Width - Me.Width) / 2
        End If
    End Sub

    Private Sub frm_Aenderungsprotokoll_Load(sender As Object, e As EventArgs) Handles Me.Load
        OldSQL = ""
        IstInLaden = True
        MonthCalendar1.TodayDate = Now()
        ' The first 11 characters of the date string are the day.month.year part plus its trailing
        ' space in the dd.MM.yyyy format these handlers use, so appending a time gives midnight of
        ' the selected day.
        Starttag = DateTime.Parse(Strings.Left(MonthCalendar1.SelectionStart.ToString, 11) & "00:00:00")
        Endtag = DateTime.Parse(Strings.Left(MonthCalendar1.SelectionStart.ToString, 11) & "23:59:59")
        Label_startdatum.Text = "von " & Starttag.ToString
        Label_enddatum.Text = "bis " & Endtag.ToString
        ' Assigned while IstInLaden is still True, so the year handler does not switch the range
        ' mode or run a query.
        ComboBox_Jahr.Text = Now().Year.ToString

        mdl_AllgemeineFunktionen.BefuelleComboMitProtokollDatenbanken(ComboBox_Datenbank)
        mdl_AllgemeineFunktionen.BefuelleComboMitDruckern(ComboBox_drucker)
        ComboBox_drucker.Text = My.Settings.TagAbDrucker

        ' Initial query with no type filter, covering the selected calendar day.
        SQLAbfrage = "" : KombiniereSQLundCasteDieAbfrage()
        IstInLaden = False
        ' Restores the saved column sizing mode; CheckedChanged applies it to the grid.
        CheckBox_Listmodus.Checked = My.Settings.ListModusFill
    End Sub

    Private Sub frm_Aenderungsprotokoll_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Layout is derived from the form's client size in order: the white bottom panel first,
        ' then the task box at the right, then the search box, table and print box, each using
        ' positions set just above.
        btn_verlassen.Left = Me.ClientSize.Width - btn_verlassen.Width - 10
        Panel_weiss.Width = Me.ClientSize.Width + 10
        Panel_weiss.Top = Me.ClientSize.Height - 85

        GroupBox_Aufgaben.Left = Me.ClientSize.Width - GroupBox_Aufgaben.Width - 5
        GroupBox_Aufgaben.Height = Panel_weiss.Top - 27
        GroupBox_Aufgaben.Top = 24

        GroupBox_suche.Top = 24
        GroupBox_suche.Left = 5
        GroupBox_suche.Width = GroupBox_Aufgaben.Left - 10

        Panel_Tabelle.Width = GroupBox_Aufgaben.Left - 10
        ' The table fills the height between the search box and a margin above the white panel,
        ' and the print box is placed right below it.
        Panel_Tabelle.Height = Panel_weiss.Top - 80 - GroupBox_suche.Top - GroupBox_suche.Height
        Panel_Tabelle.Left = 5
        Panel_Tabelle.Top = GroupBox_suche.Top + GroupBox_suche.Height + 5

        GroupBox_Druck.Top = Panel_Tabelle.Height + Panel_Tabelle.Top + 5
        GroupBox_Druck.Left = 5
        GroupBox_Druck.Width = GroupBox_Aufgaben.Left - 10
    End Sub

    Private Sub btn_Rechnungsnachdruck_Click(sender As Object, e As EventArgs) Handles btn_Rechnungsnachdruck.Click
        ' Clears the type filter and OldSQL so the grid is always reloaded, even if the query text
        ' is unchanged.
        SQLAbfrage = "" : OldSQL = "" : KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Each type button sets one Eintragart value as the extra clause and clears OldSQL so the
        ' query runs.
        OldSQL = "" : SQLAbfrage = "Eintragart = 0" : KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub MonthCalendar1_MouseUp(sender As Object, e As MouseEventArgs) Handles MonthCalendar1.MouseUp
        Starttag = MonthCalendar1.SelectionStart
        Endtag = MonthCalendar1.SelectionEnd

        ' Compares the first eight characters of both date strings, which in dd.MM.yyyy form cover
        ' day, month and the first two year digits; matching text marks a single-day selection.
        If Strings.Left(Starttag.ToString, 8) = Strings.Left(Endtag.ToString, 8) Then
            RadioButton_einzelner.Checked = True
        Else
            RadioButton_mehrere.Checked = True
        End If

        Label_startdatum.Text = "von " & Starttag.ToString
        Label_enddatum.Text = "bis " & Endtag.ToString
        KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub ComboBox_Jahr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Jahr.SelectedIndexChanged
        ' Skips changes made while the form is loading.
        If IstInLaden Then Exit Sub
        RadioButton_jahr.Checked = True
        ' Any text that is not four characters long is replaced by the current year before it is
        ' parsed.
        If ComboBox_Jahr.Text.Length <> 4 Then ComboBox_Jahr.Text = Now().Year.ToString
        ' The year combo sets the range to the whole of the chosen year, from 1 January to 31
        ' December.
        Starttag = DateTime.Parse("01.01." & ComboBox_Jahr.Text & " 00:00:00")
        Endtag = DateTime.Parse("31.12." & ComboBox_Jahr.Text & " 23:59:59")
        Label_startdatum.Text = "von " & Starttag.ToString
        Label_enddatum.Text = "bis " & Endtag.ToString
        KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub RadioButton_komplett_Click(sender As Object, e As EventArgs) Handles RadioButton_komplett.Click
        ' This range runs from the calendar MinDate to the end of the current year.
        Starttag = DateTime.Parse("01.01.2014 00:00:00")
        Endtag = DateTime.Parse("31.12." & Now.Year.ToString & " 23:59:59")
        Label_startdatum.Text = "von " & Starttag.ToString
        Label_enddatum.Text = "bis " & Endtag.ToString
        KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub RadioButton_jahr_Click(sender As Object, e As EventArgs) Handles RadioButton_jahr.Click
        ' Same year range as the combo handler, used when the radio button itself is clicked.
        If ComboBox_Jahr.Text.Length <> 4 Then ComboBox_Jahr.Text = Now().Year.ToString
        Starttag = DateTime.Parse("01.01." & ComboBox_Jahr.Text & " 00:00:00")
        Endtag = DateTime.Parse("31.12." & ComboBox_Jahr.Text & " 23:59:59")
        Label_startdatum.Text = "von " & Starttag.ToString
        Label_enddatum.Text = "bis " & Endtag.ToString
        KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub RadioButton_einzelner_Click(sender As Object, e As EventArgs) Handles RadioButton_einzelner.Click
        ' Both single-day and multi-day modes simply take whatever range is selected in the
        ' calendar.
        MonthCalendar1.TodayDate = Now()
        Starttag = MonthCalendar1.SelectionStart
        Endtag = MonthCalendar1.SelectionEnd
        Label_startdatum.Text = "von " & Starttag.ToString
        Label_enddatum.Text = "bis " & Endtag.ToString
        KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub RadioButton_mehrere_Click(sender As Object, e As EventArgs) Handles RadioButton_mehrere.Click
        MonthCalendar1.TodayDate = Now()
        Starttag = MonthCalendar1.SelectionStart
        Endtag = MonthCalendar1.SelectionEnd
        Label_startdatum.Text = "von " & Starttag.ToString
        Label_enddatum.Text = "bis " & Endtag.ToString
        KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub btn_suchen_Click(sender As Object, e As EventArgs) Handles btn_suchen.Click
        ' Clearing OldSQL makes the search button rerun the query even when no filter changed, so
        ' it acts as a refresh.
        OldSQL = ""
        KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub btn_loeschen_Click(sender As Object, e As EventArgs) Handles btn_loeschen.Click
        ' OldSQL is kept here, so the grid reloads only if the query with cleared filters differs
        ' from the last one run.
        SQLAbfrage = "" : TextBox_plu.Text = "" : TextBox_Rechnungsnummer.Text = "" : TextBox_logeintrag.Text = ""
        KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        OldSQL = "" : SQLAbfrage = "Eintragart = 1" : KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs)
        OldSQL = ""
        SQLAbfrage = "Eintragart = 2" : KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        OldSQL = "" : SQLAbfrage = "Eintragart = 3" : KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs)
        OldSQL = "" : SQLAbfrage = "Eintragart = 10" : KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        OldSQL = "" : SQLAbfrage = "Eintragart = 11" : KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub TextBox_plu_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_plu.KeyUp
        ' Enter runs the query with the current text; Escape only clears the box and does not
        ' requery.
        If e.KeyCode = Keys.Enter Then
            KombiniereSQLundCasteDieAbfrage()
        ElseIf e.KeyCode = Keys.Escape Then
            TextBox_plu.Text = ""
        End If
    End Sub

    Private Sub TextBox_Rechnungsnummer_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Rechnungsnummer.KeyUp
        If e.KeyCode = Keys.Enter Then
            KombiniereSQLundCasteDieAbfrage()
        ElseIf e.KeyCode = Keys.Escape Then
            TextBox_Rechnungsnummer.Text = ""
        End If
    End Sub

    Private Sub TextBox_logeintrag_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_logeintrag.KeyUp
        If e.KeyCode = Keys.Enter Then
            KombiniereSQLundCasteDieAbfrage()
        ElseIf e.KeyCode = Keys.Escape Then
            TextBox_logeintrag.Text = ""
        End If
    End Sub

    Public Sub KombiniereSQLundCasteDieAbfrage()
        ' Applied to the search box before its text boxes are read into the query.
        mdl_AllgemeineFunktionen.EntferneSonderzeichenAusGroupBox(GroupBox_suche)

        ' The hour parts are fixed in the format strings, so the range always covers whole days;
        ' with Starttag and Endtag on the same day, the query spans that day from 00:00:00 to
        ' 23:59:59. The # delimiters are date literals in Access SQL syntax.
        Dim Abfrage As String = "SELECT TOP 10000 * FROM protokoll WHERE Datum BETWEEN #" & Starttag.ToString("yyyy-MM-dd 00:00:00") & "# AND #" & Endtag.ToString("yyyy-MM-dd 23:59:59") & "#"
        If SQLAbfrage <> "" Then Abfrage &= " AND " & SQLAbfrage

        ' Single quotes are doubled so the text stays inside the string literal; a row matches if
        ' its PLU equals the text exactly or its Bezeichnung contains it.
        If TextBox_plu.Text <> "" Then Abfrage &= " AND (PLU ='" & Replace(TextBox_plu.Text, "'", "''") & "' OR Bezeichnung like '%" & Replace(TextBox_plu.Text, "'", "''") & "%')"
        ' Val reads only the leading number, so "123abc" gives 123 and text with no leading digits
        ' gives 0, filtering on Rechnungsnummer = 0.
        If TextBox_Rechnungsnummer.Text <> "" Then Abfrage &= " AND Rechnungsnummer = " & CLng(Val(TextBox_Rechnungsnummer.Text)).ToString
        If TextBox_logeintrag.Text <> "" Then Abfrage &= " AND Logeintrag LIKE '%" & Replace(TextBox_logeintrag.Text, "'", "''") & "%'"
        Abfrage &= " ORDER by ID DESC"

        ' Identical query text means the grid already shows this result, so nothing is reloaded.
        If OldSQL = Abfrage Then Exit Sub
        OldSQL = Abfrage

        ' The database name is not part of the query text, so a change of database must clear
        ' OldSQL to force this call.
        mdl_Datenbank.PutSQLAbfrageInDataGridView(ComboBox_Datenbank.Text, Trim(Abfrage), DataGridView_Protokoll)
    End Sub

    Private Sub CheckBox_Listmodus_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Listmodus.CheckedChanged
        If CheckBox_Listmodus.Checked Then
            ' Fill stretches the columns to the grid width; DisplayedCells sizes them to their
            ' visible content. The choice is saved in the settings.
            DataGridView_Protokoll.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Else
            DataGridView_Protokoll.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        End If
        My.Settings.ListModusFill = CheckBox_Listmodus.Checked
    End Sub

    Private Sub CSVExportAngezeigteDatenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CSVExportAngezeigteDatenToolStripMenuItem.Click
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        SaveFileDialog1.FileName = "Aenderungsprotokoll.csv"
        Dim DiologResult As DialogResult = SaveFileDialog1.ShowDialog()
        If DiologResult = System.Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            ' The form is disabled while the export runs and re-enabled afterwards.
            Me.Enabled = False
            ' Exports only the rows currently shown in the grid.
            mdl_CSVExport.ExportDataGridContentToCSVFile(DataGridView_Protokoll, SaveFileDialog1.FileName)
            OeffneMitStandardprogramm(SaveFileDialog1.FileName)
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End If
    End Sub

    Private Sub AngezeigteDatenAlsPDFDruckenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AngezeigteDatenAlsPDFDruckenToolStripMenuItem.Click
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        SaveFileDialog1.FileName = "Aenderungsprotokoll.csv"
        Dim DiologResult As DialogResult = SaveFileDialog1.ShowDialog()
        If DiologResult = System.Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False
            ' Exports the whole protokoll table from the selected database file in the data
            ' directory, independent of the grid's filters.
            mdl_CSVExport.ExportAccessTabelleinCSV(System.IO.Path.Combine(ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text), "SELECT * FROM protokoll", SaveFileDialog1.FileName, DatenbankPasswort, "Aenderungsprotokoll")
            Me.Cursor = Cursors.Default
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End If
    End Sub

    Private Sub frm_Aenderungsprotokoll_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' A size larger than 1024x768 in either dimension is saved as it is; anything smaller
        ' saves 1024x768. For example, 1200x700 is stored as is, but 900x700 is stored as
        ' 1024x768.
        If Me.Width > 1024 Or Me.Height > 768 Then
            My.Settings.WindowMaxHeight = Me.Height
            My.Settings.WindowMaxWidth = Me.Width
            My.Settings.Save()
        Else
            My.Settings.WindowMaxHeight = 768
            My.Settings.WindowMaxWidth = 1024
            My.Settings.Save()
        End If
    End Sub

    Private Sub ComboBox_Datenbank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Datenbank.SelectedIndexChanged
    End Sub

    Private Sub ComboBox_Datenbank_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_Datenbank.SelectionChangeCommitted
        ' OldSQL is cleared because the query text stays the same when only the database changes.
        ComboBox_Datenbank.Text = ComboBox_Datenbank.SelectedItem.ToString
        OldSQL = ""
        KombiniereSQLundCasteDieAbfrage()
    End Sub

    Private Sub DataGridView_Protokoll_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Protokoll.CellContentClick

    End Sub


    Private Sub btn_drucken_Click(sender As Object, e As EventArgs) Handles btn_drucken.Click
        ' Printing needs a selected printer.
        If ComboBox_drucker.Text = "" Then Exit Sub
        If CheckBox_aufA4komprimieren.Checked Then
            ' The checkbox state is inverted into the shared flag before the print object is
            ' created, so DataGridPrintKlasse can read it.
            DataGridAusdruckNichtAnpassen = False
        Else
            DataGridAusdruckNichtAnpassen = True
        End If
        Dim printing As New DataGridPrintKlasse(DataGridView_Protokoll, ComboBox_drucker.Text)
        printing.Print()
    End Sub

    Private Sub ComboBox_drucker_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_drucker.SelectedIndexChanged
        ' The chosen printer is saved in the settings and preselected on the next load.
        My.Settings.TagAbDrucker = ComboBox_drucker.Text
    End Sub

    Private Sub DataGridView_Protokoll_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Protokoll.CellDoubleClick
        ' Double-clicking a cell in column 2 or 3 copies its value into the PLU/description
        ' filter, and a cell in column 10 fills the log-entry filter; the query is then rerun.
        Select Case DataGridView_Protokoll.CurrentCell.ColumnIndex
            Case 2
                ' Appending an empty string turns the cell value into text for the text box.
                TextBox_plu.Text = DataGridView_Protokoll.CurrentCell.Value & ""
                OldSQL = ""
                KombiniereSQLundCasteDieAbfrage()
            Case 3
                TextBox_plu.Text = DataGridView_Protokoll.CurrentCell.Value & ""
                OldSQL = ""
                KombiniereSQLundCasteDieAbfrage()
            Case 10
                TextBox_logeintrag.Text = DataGridView_Protokoll.CurrentCell.Value & ""
                OldSQL = ""
                KombiniereSQLundCasteDieAbfrage()
        End Select
    End Sub

    Private Sub btn_stornodruck_Click(sender As Object, e As EventArgs)
        ' Prints only when the type filter is Eintragart = 11.
        If SQLAbfrage <> "Eintragart = 11" Then Exit Sub
        Dim Titel As String = "Alle Stornierungen"
        Dim Intaktet As String = "im Zeitraum:"
        ' The title and range caption depend on the range mode; for single and multiple days they
        ' stay "Alle Stornierungen" and "im Zeitraum:".
        If RadioButton_komplett.Checked Then
            Titel = "Stornierungen"
            Intaktet = "kompletter Datenbestand"
        End If
        If RadioButton_jahr.Checked Then
            Titel = "Stornierungen"
            Intaktet = "ganzes Jahr " & ComboBox_Jahr.Text
        End If
        DruckeAlleStornisImZeitraum(Starttag.ToString("yyyy-MM-dd 00:00:00"), Endtag.ToString("yyyy-MM-dd 23:59:59"), Titel, Intaktet, ComboBox_drucker.Text)
    End Sub


    Private Sub Farbverlauf_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

        Dim Breite = DirectCast(sender, Control).Width - 1
        Dim Hoehe = DirectCast(sender, Control).Height - 1
        Dim X = 0
        Dim Y = 0
        ' The gradient ends at twice the form width, so the right edge reaches only about halfway
        ' from the back color to white. For example, with a width of 801, Breite is 800, the
        ' gradient ends at x = 1600, and x = 800 gets the middle color.
        Using Pinsel As New LinearGradientBrush(New Point(X, Y), New Point(X + Breite * 2, Y), DirectCast(sender, Control).BackColor, Color.White)
            e.Graphics.FillRectangle(Pinsel, X, Y, Breite, Hoehe)
        End Using
        Using Stift As New Pen(Color.Gray, 1)
            ' Draws a one-pixel gray border inside the form; Breite and Hoehe were reduced by 1 so
            ' the right and bottom lines stay visible.
            e.Graphics.DrawRectangle(Stift, New Rectangle(X, Y, Breite, Hoehe))
        End Using
    End Sub
End Class
