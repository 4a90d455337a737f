' Implements a search window over invoices and item sales held in Access database files, showing
' matches in a grid and offering sums, CSV export and printed or PDF reports. Every filter control
' (calendar, year box, range buttons, text fields, day-closing list, custom query) only updates
' shared fields, namely the date range, the time strings, the table name and the custom query, and
' then calls KombiniereSQLundCasteDieAbfrageUmsaetze. That method builds one SQL statement and
' loads it into the grid. The last statement is kept in OldSQL, both to skip identical reloads and
' as the query handed to the report builders, so handlers that must force a reload clear it first.
' Option Compare Text makes string comparisons such as Tabelle = "Rechnungen" case-insensitive.
Option Compare Text
Imports System.IO
Imports Bytescout.BarCode
Imports Microsoft.VisualBasic.ApplicationServices
Public Class frm_belegsuche

    ''' <summary>
    ''' Report document shared by the PDF and printer paths; ErweiterterBelegDruck fills it before
    ''' it is written to a file or printed.
    ''' </summary>
    Dim Report As New IDEALSoftware.VpeEnhanced.VpeControl

    ''' <summary>
    ''' Date range used in every query; only the date part is used, because the time of day comes
    ''' from StartZeit and EndZeit.
    ''' </summary>
    Dim Starttag As Date    'var für MonthCalendar_von_bis
    Dim Endtag As Date

    ''' <summary>
    ''' Time-of-day strings with a leading space, appended directly after a date text, e.g.
    ''' "2024-03-05" &amp; " 00:00:00".
    ''' </summary>
    Dim StartZeit As String
    Dim EndZeit As String
    Dim SQLAbfrage As String
    ''' <summary>
    ''' Last statement sent to the grid; an equal new statement is not run again, and the print
    ''' buttons pass it on as the report query.
    ''' </summary>
    Dim OldSQL As String
    ''' <summary>
    ''' True while Load runs, so the year handler ignores the year text set there and the initial
    ''' range stays on the calendar day.
    ''' </summary>
    Dim IstInLaden As Boolean

    ''' <summary>
    ''' Table name inserted after FROM: either "Rechnungen" or "Umsaetze".
    ''' </summary>
    Dim Tabelle As String
    ''' <summary>
    ''' When not empty, this complete SELECT replaces the generated base query; only the date range
    ''' is still appended to it.
    ''' </summary>
    Dim EigeneSQLAbfrage As String

    Private PanelPos As System.Drawing.Point

    Private Sub btn_verlassen_Click(sender As Object, e As EventArgs) Handles btn_verlassen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every activation, not only on the first show, so the saved size is reapplied and the
    ''' window is recentred on the primary monitor each time it regains focus; stored sizes of 500
    ''' or less are ignored.
    ''' </summary>
    Private Sub frm_belegsuche_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If My.Settings.WindowMaxHeight > 500 Then
            Me.Height = My.Settings.WindowMaxHeight
            Me.Top = (SystemInformation.PrimaryMonitorSize.Height - Me.Height) / 2
        End If

        If My.Settings.WindowMaxWidth > 500 Then
            Me.Width = My.Settings.WindowMaxWidth
            Me.Left = (SystemInformation.PrimaryMonitorSize.Width - Me.Width) / 2
        End If

    End Sub

    Private Sub frm_belegsuche_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OldSQL = ""
        IstInLaden = True
        GroupBox_Druck.Enabled = True

        ' With no invoice number in Umsaetze.mdb yet there is nothing to search, so the form
        ' closes before any control is filled.
        If GetLastRechNr("Umsaetze.mdb") = 0 Then
            MessageBox.Show("Es sind noch keine Buchungen für die Belegsuche vorhanden!", "Keine Buchungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If

        BefuelleComboMitDruckern(ComboBox_drucker)
        ComboBox_drucker.Text = My.Settings.TagAbDrucker
        CheckBox_Bondrucker.Checked = My.Settings.BerichtIstBonDrucker

        ' The final True/False flags are passed on unchanged; the database-change handler calls
        ' this with False in the last position.
        BefuelleComboMitTagesabschluessen(ComboBox_Tagab, ComboBox_Datenbank.Text, False, True)
        ComboBox_Tagab.Items.Add("0 | noch offen")   'für Buchungen, die noch zu keinem Tagesabschluss gehören

        btn_TabelleArtikelumsaetze.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        btn_TabelleRechnungen.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Bold)
        Tabelle = "Rechnungen"
        EigeneSQLAbfrage = ""
        ' The start range is the calendar's selected day, from 00:00:00 to 23:59:59. Left(…, 11)
        ' keeps the culture-formatted date text plus one space, e.g. "05.03.2024 ", to which the
        ' time string is appended.
        MonthCalendar1.TodayDate = Now
        StartZeit = " 00:00:00"
        EndZeit = " 23:59:59"
        Starttag = DateTime.Parse(Microsoft.VisualBasic.Strings.Left(MonthCalendar1.SelectionStart.ToString, 11) & StartZeit)
        Endtag = DateTime.Parse(Microsoft.VisualBasic.Strings.Left(MonthCalendar1.SelectionStart.ToString, 11) & EndZeit)

        ComboBox_Jahr.Text = Now.Year.ToString
        SQLAbfrage = ""

        'Infos der Belege aus den Access-Datenbanken holen
        KombiniereSQLundCasteDieAbfrageUmsaetze()
        BefuelleComboMitUmsatzDatenbanken(ComboBox_Datenbank)

        IstInLaden = False

        ' Setting Checked raises CheckedChanged when the value differs, which applies the stored
        ' column sizing.
        CheckBox_Listmodus.Checked = My.Settings.ListModusFill

    End Sub

    ''' <summary>
    ''' Lays out the form: a white strip along the bottom 85 pixels, the task box in the right
    ''' column, the search box at the top left, the grid panel filling the gap, and the print box
    ''' directly under the grid. The grid height is computed from the print box height before the
    ''' print box is moved under it.
    ''' </summary>
    Private Sub frm_belegsuche_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        btn_verlassen.Left = Me.ClientSize.Width - btn_verlassen.Width - 10
        Panel_weiss.Left = -1
        Panel_weiss.Width = Me.ClientSize.Width + 10
        Panel_weiss.Top = Me.ClientSize.Height - 85
        GroupBox_Aufgaben.Left = Me.ClientSize.Width - GroupBox_Aufgaben.Width - 5
        GroupBox_Aufgaben.Height = Panel_weiss.Top - 27
        GroupBox_Aufgaben.Top = 24
        GroupBox_suche.Top = 24
        GroupBox_suche.Left = 5
        GroupBox_suche.Width = GroupBox_Aufgaben.Left - 10
        Panel_Tabelle.Width = GroupBox_Aufgaben.Left - 10
        Panel_Tabelle.Height = Panel_weiss.Top - 10 - GroupBox_suche.Top - GroupBox_suche.Height - GroupBox_Druck.Height - 5
        Panel_Tabelle.Left = 5
        Panel_Tabelle.Top = GroupBox_suche.Top + GroupBox_suche.Height + 5
        GroupBox_Druck.Top = Panel_Tabelle.Height + Panel_Tabelle.Top + 5
        GroupBox_Druck.Left = 5
        GroupBox_Druck.Width = GroupBox_Aufgaben.Left - 10
    End Sub

    ''' <summary>
    ''' Switches to item sales. With a day closing selected, its handler rebuilds the TagabNr query
    ''' for the new table; otherwise all extra filters are cleared and the date-range query runs for
    ''' the new table.
    ''' </summary>
    Private Sub btn_TabelleArtikelumsaetze_Click(sender As Object, e As EventArgs) Handles btn_TabelleArtikelumsaetze.Click
        OldSQL = ""
        btn_TabelleArtikelumsaetze.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Bold)
        btn_TabelleRechnungen.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        Tabelle = "Umsaetze"
        If ComboBox_Tagab.Text <> "" Then
            ComboBox_Tagab_TextChanged(sender, e)
        Else
            SQLAbfrage = ""
            EigeneSQLAbfrage = ""
            ComboBox_Tagab.Text = ""
            btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
            kombiniereSQLundCasteDieAbfrageUmsaetze()
        End If
    End Sub

    Private Sub MonthCalendar1_MouseUp(sender As Object, e As MouseEventArgs) Handles MonthCalendar1.MouseUp
        Starttag = MonthCalendar1.SelectionStart
        Endtag = MonthCalendar1.SelectionEnd
        ' Compares the first eight characters of both dates' text to decide whether a single day
        ' or a range was picked, which only sets the matching radio button.
        If Microsoft.VisualBasic.Strings.Left(Starttag.ToString, 8) = Microsoft.VisualBasic.Strings.Left(Endtag.ToString, 8) Then
            RadioButton_einzelner.Checked = True
        Else
            RadioButton_mehrere.Checked = True
        End If
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    ''' <summary>
    ''' Picking a year sets the range to the full calendar year; any text that is not four
    ''' characters long falls back to the current year. The dates are parsed with the current
    ''' culture, which must read day.month.year.
    ''' </summary>
    Private Sub ComboBox_Jahr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Jahr.SelectedIndexChanged
        If IstInLaden Then Exit Sub
        RadioButton_jahr.Checked = True
        If ComboBox_Jahr.Text.Length <> 4 Then ComboBox_Jahr.Text = Now.Year.ToString
        Starttag = DateTime.Parse("01.01." & ComboBox_Jahr.Text & StartZeit)
        Endtag = DateTime.Parse("31.12." & ComboBox_Jahr.Text & EndZeit)
        kombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    ''' <summary>
    ''' Setting StartZeit and EndZeit here also resets any times typed into the time pickers.
    ''' </summary>
    Private Sub RadioButton_komplett_Click(sender As Object, e As EventArgs) Handles RadioButton_komplett.Click
        ' The complete range is 2014 to the end of the current year; the calendar's minimum date
        ' is also 2014.
        Starttag = DateTime.Parse("01.01.2014 00:00:00")
        Endtag = DateTime.Parse("31.12." & Now.Year.ToString & " 23:59:59")
        StartZeit = " 00:00:00"
        EndZeit = " 23:59:59"
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    Private Sub RadioButton_jahr_Click(sender As Object, e As EventArgs) Handles RadioButton_jahr.Click
        If ComboBox_Jahr.Text.Length <> 4 Then ComboBox_Jahr.Text = Now.Year.ToString
        Starttag = DateTime.Parse("01.01." & ComboBox_Jahr.Text & " 00:00:00")
        Endtag = DateTime.Parse("31.12." & ComboBox_Jahr.Text & " 23:59:59")
        StartZeit = " 00:00:00"
        EndZeit = " 23:59:59"
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    ''' <summary>
    ''' Takes over the calendar selection; the single-day and multi-day buttons behave the same and
    ''' differ only in which button shows as checked.
    ''' </summary>
    Private Sub RadioButton_einzelner_Click(sender As Object, e As EventArgs) Handles RadioButton_einzelner.Click
        MonthCalendar1.TodayDate = Now
        Starttag = MonthCalendar1.SelectionStart
        Endtag = MonthCalendar1.SelectionEnd
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    Private Sub RadioButton_mehrere_Click(sender As Object, e As EventArgs) Handles RadioButton_mehrere.Click
        MonthCalendar1.TodayDate = Now
        Starttag = MonthCalendar1.SelectionStart
        Endtag = MonthCalendar1.SelectionEnd
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    ''' <summary>
    ''' Clearing OldSQL forces the query to run even if it is unchanged, for example to pick up new
    ''' bookings.
    ''' </summary>
    Private Sub btn_suchen_Click(sender As Object, e As EventArgs) Handles btn_suchen.Click
        OldSQL = ""
        btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        EigeneSQLAbfrage = ""
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    ''' <summary>
    ''' Resets every filter except the date range and table, then reloads.
    ''' </summary>
    Private Sub btn_loeschen_Click(sender As Object, e As EventArgs) Handles btn_loeschen.Click
        btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        SQLAbfrage = ""
        EigeneSQLAbfrage = ""
        TextFelderLeeren()
        ComboBox_Tagab.Text = ""
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    ''' <summary>
    ''' Also drops the custom query, so callers that clear the fields fall back to the generated
    ''' query.
    ''' </summary>
    Sub TextFelderLeeren()
        TextBox_Rechnungsnummer.Text = ""
        TextBox_logeintrag.Text = ""
        TextBox_SRechnungsnummer.Text = ""
        EigeneSQLAbfrage = ""
    End Sub

    ''' <summary>
    ''' Enter runs the search with the current invoice number; Escape only clears the field without
    ''' reloading.
    ''' </summary>
    Private Sub TextBox_Rechnungsnummer_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Rechnungsnummer.KeyUp
        If e.KeyCode() = Keys.Enter Then
            KombiniereSQLundCasteDieAbfrageUmsaetze()
        ElseIf e.KeyCode() = Keys.Escape Then
            TextBox_Rechnungsnummer.Text = ""
        End If
    End Sub

    Private Sub TextBox_logeintrag_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_logeintrag.KeyUp
        If e.KeyCode() = Keys.Enter Then
            KombiniereSQLundCasteDieAbfrageUmsaetze()
        ElseIf e.KeyCode() = Keys.Escape Then
            TextBox_logeintrag.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Builds the statement from the shared fields and loads it into the grid. First the time
    ''' pickers are set to the range so they show what is queried. A custom query gets only the date
    ''' range appended; otherwise the base query on Tabelle is combined with the extra condition,
    ''' the invoice number and the free-text search. The result is sorted by ID descending and
    ''' skipped if it equals OldSQL.
    ''' </summary>
    Sub KombiniereSQLundCasteDieAbfrageUmsaetze()

        ' Runs over the search box's controls before any of their text is read into the statement.
        EntferneSonderzeichenAusGroupBox(GroupBox_suche)

        ' Rebuilds both pickers from the range date and the time strings, e.g. Starttag 05.03.2024
        ' with " 00:00:00" gives 05.03.2024 00:00:00.
        DateTimePicker_von.Value = DateTime.Parse(Format(Starttag, "dd. MM. yyyy") & StartZeit)
        DateTimePicker_bis.Value = DateTime.Parse(Format(Endtag, "dd. MM. yyyy") & EndZeit)
        DateTimePicker_DateVon.Value = DateTimePicker_von.Value
        DateTimePicker_DateBis.Value = DateTimePicker_bis.Value

        Dim FullSQL As String
        If EigeneSQLAbfrage <> "" Then
            ' Access date literals are enclosed in #; e.g. 05.03.2024 to 06.03.2024 gives "Datum
            ' BETWEEN #2024-03-05 00:00:00# AND #2024-03-06 23:59:59#".
            FullSQL = EigeneSQLAbfrage & " AND Datum" & " BETWEEN #" & Starttag.ToString("yyyy-MM-dd") & StartZeit & "#" & " AND " & "#" & Endtag.ToString("yyyy-MM-dd") & EndZeit & "#"
        Else
            ' TOP 10000 caps the number of rows loaded into the grid.
            FullSQL = "SELECT TOP 10000 * FROM " & Tabelle & " WHERE Datum" & " BETWEEN #" & Starttag.ToString("yyyy-MM-dd") & StartZeit & "#" & " AND " & "#" & Endtag.ToString("yyyy-MM-dd") & EndZeit & "#"
            If SQLAbfrage <> "" Then FullSQL = FullSQL & " AND " & SQLAbfrage
            ' Val reads only the leading number, so "123abc" searches 123, and text without a
            ' leading digit searches invoice 0.
            If TextBox_Rechnungsnummer.Text <> "" Then FullSQL = FullSQL & " AND Rechnungsnummer = " & CLng(Val(TextBox_Rechnungsnummer.Text)).ToString
            ' Doubling single quotes keeps the typed text inside the quoted LIKE literal, e.g.
            ' O'Neil becomes O''Neil.
            Dim Suchtext As String = Replace(TextBox_logeintrag.Text, "'", "''")
            If Tabelle = "Rechnungen" Then    'Nur in der Rechnungen-Tabelle gibt es Infos in dieser Form
                ' For invoices the text is matched anywhere in the memo, guest, station or
                ' payment-type column.
                If TextBox_logeintrag.Text <> "" Then FullSQL = FullSQL & " AND (Info_memo LIKE '%" & Suchtext & "%' OR Gast LIKE '%" & Suchtext & "%' OR Kassenstation LIKE '%" & Suchtext & "%' OR Zahlart LIKE '%" & Suchtext & "%')"
            Else    'Tabelle: "Umsaetze" 
                Dim UVN As Integer = 0
                If UVN <> 0 Then FullSQL = FullSQL & " AND BedienerNummer = " & UVN.ToString
                ' For item sales the text is matched anywhere in the description or PLU.
                If TextBox_logeintrag.Text <> "" Then FullSQL = FullSQL & " AND (Bezeichnung LIKE '%" & Suchtext & "%' OR PLU LIKE '%" & Suchtext & "%')"
            End If
        End If

        ' Highest ID first, so the newest bookings are at the top.
        FullSQL = FullSQL & " ORDER by ID DESC"

        ' Identical statements are not reloaded; handlers that must reload regardless clear OldSQL
        ' first.
        If OldSQL = FullSQL Then Exit Sub
        OldSQL = FullSQL
        ' Sums shown in the panel belong to the previous result, so the panel is hidden whenever
        ' the grid is reloaded.
        panel_summen.Visible = False

        PutSQLAbfrageInDataGridView(ComboBox_Datenbank.Text, Trim(FullSQL), DataGridView_Umsaetze)

    End Sub

    ''' <summary>
    ''' Same as the item-sales button but switching to the invoice table.
    ''' </summary>
    Private Sub btn_TabelleRechnungen_Click(sender As Object, e As EventArgs) Handles btn_TabelleRechnungen.Click
        OldSQL = ""
        btn_TabelleArtikelumsaetze.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        btn_TabelleRechnungen.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Bold)
        Tabelle = "Rechnungen"
        If ComboBox_Tagab.Text <> "" Then
            ComboBox_Tagab_TextChanged(sender, e)
        Else
            SQLAbfrage = ""
            EigeneSQLAbfrage = ""
            ComboBox_Tagab.Text = ""
            btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
            kombiniereSQLundCasteDieAbfrageUmsaetze()
        End If
    End Sub

    ''' <summary>
    ''' Lets the user type a complete SELECT. Cancelling (InputBox returns an empty string) or
    ''' leaving the suggested default unchanged aborts without changing the grid.
    ''' </summary>
    Private Sub btn_EigeneSQLAbfrage_Click(sender As Object, e As EventArgs) Handles btn_EigeneSQLAbfrage.Click
        TextFelderLeeren()
        EigeneSQLAbfrage = InputBox("Eigene SQL Abfrage erstellen:", "Eigene SQL-Abfrage", "SELECT * FROM " & Tabelle & " WHERE Tisch = 0")
        If EigeneSQLAbfrage = "" Or EigeneSQLAbfrage = "SELECT * FROM " & Tabelle & " WHERE Tisch = 0" Then
            EigeneSQLAbfrage = ""
            Exit Sub
        End If

        ' InStr returns a position or 0, so the Or of all positions is nonzero as soon as any
        ' listed keyword appears; such text is rejected and the custom query discarded.
        If (InStr(EigeneSQLAbfrage.ToUpper, "INSERT", CompareMethod.Text) Or InStr(EigeneSQLAbfrage.ToUpper, "UPDATE", CompareMethod.Text) Or InStr(EigeneSQLAbfrage.ToUpper, "SET ", CompareMethod.Text) Or InStr(EigeneSQLAbfrage.ToUpper, "DELETE", CompareMethod.Text) Or InStr(EigeneSQLAbfrage.ToUpper, "DROP ", CompareMethod.Text) Or InStr(EigeneSQLAbfrage.ToUpper, "ALTER ", CompareMethod.Text)) Then
            MessageBox.Show("Manipulative Abfragen sind in dieser Datenbank nicht erlaubt. Verwenden Sie nur lesende Abfragen!", "Nicht erlaubt", MessageBoxButtons.OK, MessageBoxIcon.Error)
            EigeneSQLAbfrage = ""
            Exit Sub
        End If

        ComboBox_Tagab.Text = ""
        ' The table buttons and Tabelle follow the table named in the text; "Rechnungen" is
        ' checked first, and if neither name appears, the current table is kept.
        If InStr(EigeneSQLAbfrage, "Rechnungen", CompareMethod.Text) <> 0 Then
            btn_TabelleArtikelumsaetze.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
            btn_TabelleRechnungen.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Bold)
            Tabelle = "Rechnungen"
        ElseIf InStr(EigeneSQLAbfrage, "Umsaetze", CompareMethod.Text) <> 0 Then
            btn_TabelleArtikelumsaetze.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Bold)
            btn_TabelleRechnungen.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
            Tabelle = "Umsaetze"
        End If
        btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Bold)
        SQLAbfrage = ""
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    ''' <summary>
    ''' Drops the day-closing selection and custom query but keeps the text filters, then reloads.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ComboBox_Tagab.Text = ""
        btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        EigeneSQLAbfrage = ""
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    Private Sub DataGridView_Umsaetze_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Umsaetze.CellClick
        ' Uses the current row rather than the clicked cell's row index, which the grid has
        ' already moved to the clicked row.
        TextBox_SRechnungsnummer.Text = DataGridView_Umsaetze(2, DataGridView_Umsaetze.CurrentRow.Index).Value   'RechnungsNr.
    End Sub

    Private Sub DataGridView_Protokoll_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Umsaetze.CellContentClick

    End Sub

    ''' <summary>
    ''' Clicking the copied invoice number moves it into the search field and reloads filtered to
    ''' that invoice within the current date range.
    ''' </summary>
    Private Sub TextBox_SRechnungsnummer_Click(sender As Object, e As EventArgs) Handles TextBox_SRechnungsnummer.Click
        TextBox_Rechnungsnummer.Text = ""
        TextBox_logeintrag.Text = ""
        TextBox_Rechnungsnummer.Text = TextBox_SRechnungsnummer.Text
        btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        EigeneSQLAbfrage = ""
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    Private Sub TextBox_SRechnungsnummer_TextChanged(sender As Object, e As EventArgs) Handles TextBox_SRechnungsnummer.TextChanged

    End Sub

    Private Sub TextBox_SBuchungsnummer_Click(sender As Object, e As EventArgs)
        TextBox_Rechnungsnummer.Text = ""
        TextBox_logeintrag.Text = ""
        btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        EigeneSQLAbfrage = ""
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    Private Sub TextBox_STisch_Click(sender As Object, e As EventArgs)
        TextBox_Rechnungsnummer.Text = ""
        TextBox_logeintrag.Text = ""
        btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        EigeneSQLAbfrage = ""
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    ''' <summary>
    ''' Only the time of day is taken from the picker; the date part of the range still comes from
    ''' Starttag and Endtag.
    ''' </summary>
    Private Sub DateTimePicker_von_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker_von.LostFocus
        StartZeit = " " & DateTimePicker_von.Value.ToLongTimeString
    End Sub

    Private Sub DateTimePicker_bis_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker_bis.LostFocus
        EndZeit = " " & DateTimePicker_bis.Value.ToLongTimeString
    End Sub

    ''' <summary>
    ''' Any typed key clears the text, so a day closing can only be applied by picking it from the
    ''' list.
    ''' </summary>
    Private Sub ComboBox_Tagab_KeyUp(sender As Object, e As KeyEventArgs) Handles ComboBox_Tagab.KeyUp
        ComboBox_Tagab.Text = ""
    End Sub

    Private Sub ComboBox_Tagab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Tagab.SelectedIndexChanged
        'Konstruktionsreste
    End Sub

    Private Sub btn_TagabLeeren_Click(sender As Object, e As EventArgs) Handles btn_TagabLeeren.Click
        btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Regular)
        SQLAbfrage = ""
        EigeneSQLAbfrage = ""
        TextFelderLeeren()
        ComboBox_Tagab.Text = ""
        KombiniereSQLundCasteDieAbfrageUmsaetze()
    End Sub

    ''' <summary>
    ''' A new database file needs a reload even with an unchanged statement, so OldSQL is cleared;
    ''' the day-closing list is then refilled from that file.
    ''' </summary>
    Private Sub ComboBox_Datenbank_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_Datenbank.SelectionChangeCommitted
        ComboBox_Datenbank.Text = ComboBox_Datenbank.SelectedItem.ToString
        OldSQL = ""
        KombiniereSQLundCasteDieAbfrageUmsaetze()
        'Hier folgt abhängig von Datenbank die Befüllung der ComboBox_TagAb
        BefuelleComboMitTagesabschluessen(ComboBox_Tagab, ComboBox_Datenbank.Text, False, False)
        ComboBox_Tagab.Items.Add("0 | noch offen")   'für Buchungen, die noch zu keinem Tagesabschluss gehören
    End Sub

    Private Sub TextBox_SBuchungsnummer_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub TextBox_STisch_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Fill stretches the columns to the grid width; DisplayedCells sizes them to their visible
    ''' content. The choice is saved in the settings.
    ''' </summary>
    Private Sub CheckBox_Listmodus_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Listmodus.CheckedChanged
        If CheckBox_Listmodus.Checked Then
            DataGridView_Umsaetze.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Else
            DataGridView_Umsaetze.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        End If
        My.Settings.ListModusFill = CheckBox_Listmodus.Checked
    End Sub

    Private Sub ComboBox_Datenbank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Datenbank.SelectedIndexChanged

    End Sub

    Private Sub ComboBox_Tagab_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_Tagab.SelectionChangeCommitted

    End Sub

    ''' <summary>
    ''' Parses the closing number from entries like "12 | …": "|" is found at position 4, minus 2
    ''' gives length 2, so Left returns "12"; "0 | noch offen" gives 0. It then widens the range to
    ''' all dates from 2014 and replaces the query with a TagabNr filter on the current table.
    ''' </summary>
    Private Sub ComboBox_Tagab_TextChanged(sender As Object, e As EventArgs) Handles ComboBox_Tagab.TextChanged
        Dim Tagabschluss_Nummer As Long = 0
        ' Texts shorter than three characters cannot hold a number followed by " |", so they are
        ' ignored.
        If ComboBox_Tagab.Text.Length < 3 Then Exit Sub  'mit Leerzeichen ist mind. 3 Stellen
        Dim TNummerAbZeichen As Integer = InStr(ComboBox_Tagab.Text, "|", CompareMethod.Text) - 2  'Alles LINKs von Leerzeichen | Leerzeichen ist entnommen.
        If IsNumeric(Microsoft.VisualBasic.Strings.Left(ComboBox_Tagab.Text, TNummerAbZeichen)) = False Then Exit Sub
        Tagabschluss_Nummer = CLng(Microsoft.VisualBasic.Strings.Left(ComboBox_Tagab.Text, TNummerAbZeichen))
        btn_EigeneSQLAbfrage.Font = New Font("Microsoft YaHei UI", 9.75, FontStyle.Bold)
        SQLAbfrage = ""
        TextFelderLeeren()
        Starttag = DateTime.Parse("01.01.2014 00:00:00")
        Endtag = DateTime.Parse("31.12." & Now.Year.ToString & " 23:59:59")
        StartZeit = " 00:00:00"
        EndZeit = " 23:59:59"
        RadioButton_komplett.Checked = True
        ' As a custom query, the date range from 2014 to the end of the current year is still
        ' appended by the query builder.
        EigeneSQLAbfrage = "SELECT * FROM " & Tabelle & " WHERE TagabNr = " & Tagabschluss_Nummer.ToString
        KombiniereSQLundCasteDieAbfrageUmsaetze()

    End Sub

    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label13.Click

    End Sub

    Private Sub MonthCalendar1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateChanged

    End Sub

    Private Sub RadioButton_jahr_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_jahr.CheckedChanged

    End Sub

    ''' <summary>
    ''' Exports exactly the rows and columns currently in the grid, then opens the file with its
    ''' default program; the form is disabled meanwhile.
    ''' </summary>
    Private Sub CSVExportAngezeigteDatenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CSVExportAngezeigteDatenToolStripMenuItem.Click
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        SaveFileDialog1.FileName = "ErweiterteBelegsuche.csv"
        Dim dr As DialogResult = SaveFileDialog1.ShowDialog()
        If dr = System.Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False
            ExportDataGridContentToCSVFile(DataGridView_Umsaetze, SaveFileDialog1.FileName)
            OeffneMitStandardprogramm(SaveFileDialog1.FileName)
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End If

    End Sub

    Private Sub AngezeigteDatenAlsPDFDruckenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AngezeigteDatenAlsPDFDruckenToolStripMenuItem.Click
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        SaveFileDialog1.FileName = "Tabelle_Rechnungen.csv"
        Dim dr As DialogResult = SaveFileDialog1.ShowDialog()
        If dr = System.Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False
            ' Exports the whole Rechnungen table of the selected database file, independent of the
            ' grid filters.
            ExportAccessTabelleinCSV(System.IO.Path.Combine(ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text), "SELECT * FROM Rechnungen", SaveFileDialog1.FileName, mdl_Hauptmodul.DatenbankPasswort, "Rechnungen")
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Stores the size only when it exceeds 1024 wide or 768 high; otherwise 1024×768 is saved,
    ''' which the Activated handler then applies.
    ''' </summary>
    Private Sub frm_belegsuche_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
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

    Private Sub CheckBox_Bondrucker_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Bondrucker.CheckedChanged

    End Sub

    Private Sub CheckBox_Bondrucker_Click(sender As Object, e As EventArgs) Handles CheckBox_Bondrucker.Click
        My.Settings.BerichtIstBonDrucker = CheckBox_Bondrucker.Checked
    End Sub

    ''' <summary>
    ''' Resets the custom query and text fields and reloads so that OldSQL holds the plain
    ''' date-range query, which the report is built from. An empty title, including a cancelled
    ''' dialog, restores the default title and stops.
    ''' </summary>
    Private Sub btn_PDFBerichtErstellen_Click(sender As Object, e As EventArgs) Handles btn_PDFBerichtErstellen.Click
        EigeneSQLAbfrage = ""
        TextFelderLeeren()
        KombiniereSQLundCasteDieAbfrageUmsaetze()

        mdl_Hauptmodul.BelegsucheTitel = "Erweiterte Belegsuche"
        mdl_Hauptmodul.BelegsucheTitel = InputBox("Bitte geben Sie einen Titel für den Ausdruck an:", "Titel für den Ausdruck", mdl_Hauptmodul.BelegsucheTitel)
        If mdl_Hauptmodul.BelegsucheTitel = "" Then
            mdl_Hauptmodul.BelegsucheTitel = "Erweiterte Belegsuche"
            Exit Sub
        End If

        Dim Zahldruck As Integer = 0
        ErweiterterBelegDruck(Report, OldSQL, DateTimePicker_von.Value, DateTimePicker_bis.Value, CheckBox_Bondrucker.Checked, mdl_Hauptmodul.BelegsucheTitel, ComboBox_Datenbank.Text, "", Zahldruck)
        ' The report is written into the PDF subfolder of the data directory under a fixed name,
        ' replacing the previous file.
        Report.WriteDoc(System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "Belegsuche.pdf"))
        ZeigePDF(System.IO.Path.Combine(ObsaLio_Datenverzeichnis, "PDF", "Belegsuche.pdf"), Report)
    End Sub

    Private Sub ComboBox_drucker_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_drucker.SelectedIndexChanged
        My.Settings.TagAbDrucker = ComboBox_drucker.Text
    End Sub

    ''' <summary>
    ''' Same query preparation as the PDF button, but the report is sent to the selected printer;
    ''' without a printer selected nothing is printed.
    ''' </summary>
    Private Sub btn_drucken_Click(sender As Object, e As EventArgs) Handles btn_drucken.Click
        EigeneSQLAbfrage = ""
        TextFelderLeeren()
        KombiniereSQLundCasteDieAbfrageUmsaetze()

        If ComboBox_drucker.Text = "" Then Exit Sub

        mdl_Hauptmodul.BelegsucheTitel = "Umsatzauswertung"
        mdl_Hauptmodul.BelegsucheTitel = InputBox("Bitte geben Sie einen Titel für den Ausdruck an (erforderlich):", "Titel für den Ausdruck", mdl_Hauptmodul.BelegsucheTitel)
        If mdl_Hauptmodul.BelegsucheTitel = "" Then
            mdl_Hauptmodul.BelegsucheTitel = "Umsatzauswertung"
            Exit Sub
        End If

        Dim Zahldruck As Integer = 0
        ErweiterterBelegDruck(Report, OldSQL, DateTimePicker_von.Value, DateTimePicker_bis.Value, CheckBox_Bondrucker.Checked, mdl_Hauptmodul.BelegsucheTitel, ComboBox_Datenbank.Text, ComboBox_drucker.Text, Zahldruck)

        ' The device is set after the document is built; on a receipt printer with a physical page
        ' shorter than 100, the user is only warned and printing continues.
        Report.Device = ComboBox_drucker.Text
        If CheckBox_Bondrucker.Checked = True And Report.DevPhysPageHeight < 100 Then
            MessageBox.Show("Bitte stellen Sie das Papierformat Ihres Bondruckers auf die längste Länge (meist 3276mm), damit der vollständige Report gedruckt werden kann!" & vbCrLf & vbCrLf & "Möglicherweise wird dieser Report nicht vollständig gedruckt!", "Papierformat falsch", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Report.PrintDoc(False)

    End Sub

    ''' <summary>
    ''' Exports the whole Umsaetze table of the selected database file, independent of the grid
    ''' filters.
    ''' </summary>
    Private Sub DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem.Click
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        SaveFileDialog1.FileName = "Tabelle_Umsaetze.csv"
        Dim dr As DialogResult = SaveFileDialog1.ShowDialog()
        If dr = System.Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False
            ExportAccessTabelleinCSV(System.IO.Path.Combine(ObsaLio_Datenverzeichnis, ComboBox_Datenbank.Text), "SELECT * FROM Umsaetze", SaveFileDialog1.FileName, mdl_Hauptmodul.DatenbankPasswort, "Artikelumsaetze")
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Prints the grid as displayed on the selected printer; without a printer nothing happens.
    ''' </summary>
    Private Sub Tabellenansicht11DruckenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Tabellenansicht11DruckenToolStripMenuItem.Click
        If ComboBox_drucker.Text = "" Then Exit Sub

        Dim DataGridPrintKlasse As New DataGridPrintKlasse(Me.DataGridView_Umsaetze, ComboBox_drucker.Text)
        DataGridPrintKlasse.Print()
    End Sub

    ''' <summary>
    ''' Remembers where inside the panel the left button was pressed, as the reference point for
    ''' dragging.
    ''' </summary>
    Private Sub panel_summen_MouseDown(sender As Object, e As MouseEventArgs) Handles panel_summen.MouseDown
        If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
            PanelPos = New Point(e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Moves the panel by the mouse's offset from the pressed point, e.g. pressed at (10,5) and now
    ''' at (14,8) moves it 4 right and 3 down.
    ''' </summary>
    Private Sub panel_summen_MouseMove(sender As Object, e As MouseEventArgs) Handles panel_summen.MouseMove
        With panel_summen
            .BringToFront()

            If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
                .Location = .Location + (e.Location - PanelPos)
            End If
        End With
    End Sub

    Private Sub btn_Summenschliessen_Click(sender As Object, e As EventArgs) Handles btn_Summenschliessen.Click
        panel_summen.Visible = False
    End Sub

    ''' <summary>
    ''' The button toggles the panel; when hidden by this click nothing is computed. When shown, it
    ''' is placed at (200,200) and the sums are computed from the rows currently in the grid,
    ''' skipping empty (DBNull) cells.
    ''' </summary>
    Private Sub btn_Summen_Click(sender As Object, e As EventArgs) Handles btn_Summen.Click
        If panel_summen.Visible = True Then panel_summen.Visible = False Else panel_summen.Visible = True
        If panel_summen.Visible = False Then Exit Sub
        panel_summen.Left = 200
        panel_summen.Top = 200
        Dim SummenBar As Double = 0
        Dim Summe19ProzentMWSt As Double = 0
        Dim Summe7ProzentMWSt As Double = 0
        Dim SummeSteuersatz3 As Double = 0
        Dim SummeSteuersatz4 As Double = 0
        RichTextBox1.Text = ""
        If Tabelle = "Rechnungen" Then  '                                       SUMMEN AUS RECHNUNGEN-TABELLE BERECHNEN
            SummenBar = 0

            ' For invoices, column 8 holds the cash amount and column 9 the non-cash amount.
            For i As Integer = 0 To DataGridView_Umsaetze.Rows.Count - 1
                If DataGridView_Umsaetze.Rows.Item(i).Cells(8).Value Is DBNull.Value = False Then
                    SummenBar += CDbl(DataGridView_Umsaetze.Rows.Item(i).Cells(8).Value)
                End If
            Next
            RichTextBox1.Text &= "Summe bar:             " & FormatNumber(SummenBar, 2) & vbNewLine
            SummenBar = 0
            For i As Integer = 0 To DataGridView_Umsaetze.Rows.Count - 1
                If DataGridView_Umsaetze.Rows.Item(i).Cells(9).Value Is DBNull.Value = False Then
                    SummenBar += CDbl(DataGridView_Umsaetze.Rows.Item(i).Cells(9).Value)
                End If
            Next
            RichTextBox1.Text &= "Summe unbar:           " & FormatNumber(SummenBar, 2) & vbNewLine
            RichTextBox1.Text &= vbNewLine
            RichTextBox1.Text &= vbNewLine

            ' Columns 15 to 18 hold the gross amounts per tax rate, labelled with the four rates
            ' from the settings.
            For i As Integer = 0 To DataGridView_Umsaetze.Rows.Count - 1
                If DataGridView_Umsaetze.Rows.Item(i).Cells(15).Value Is DBNull.Value = False Then
                    Summe19ProzentMWSt += CDbl(DataGridView_Umsaetze.Rows.Item(i).Cells(15).Value)
                End If
                If DataGridView_Umsaetze.Rows.Item(i).Cells(16).Value Is DBNull.Value = False Then
                    Summe7ProzentMWSt += CDbl(DataGridView_Umsaetze.Rows.Item(i).Cells(16).Value)
                End If
                If DataGridView_Umsaetze.Rows.Item(i).Cells(17).Value Is DBNull.Value = False Then
                    SummeSteuersatz3 += CDbl(DataGridView_Umsaetze.Rows.Item(i).Cells(17).Value)
                End If
                If DataGridView_Umsaetze.Rows.Item(i).Cells(18).Value Is DBNull.Value = False Then
                    SummeSteuersatz4 += CDbl(DataGridView_Umsaetze.Rows.Item(i).Cells(18).Value)
                End If
            Next
            RichTextBox1.Text &= "Summe " & FormatNumber(My.Settings.Steuersatz1, 2) & "% brutto:  " & FormatNumber(Summe19ProzentMWSt, 2) & vbNewLine
            RichTextBox1.Text &= "Summe " & FormatNumber(My.Settings.Steuersatz2, 2) & "% brutto:  " & FormatNumber(Summe7ProzentMWSt, 2) & vbNewLine
            RichTextBox1.Text &= "Summe  " & FormatNumber(My.Settings.Steuersatz3, 2) & "% brutto:  " & FormatNumber(SummeSteuersatz3, 2) & vbNewLine
            RichTextBox1.Text &= "Summe " & FormatNumber(My.Settings.Steuersatz4, 2) & "% brutto:  " & FormatNumber(SummeSteuersatz4, 2) & vbNewLine

        Else    '                                   SUMMEN AUS UMSÄTZE-TABELLE BERECHNEN
            SummenBar = 0
            ' For item sales, column 7 holds the quantity, summed as the item count.
            For i As Integer = 0 To DataGridView_Umsaetze.Rows.Count - 1
                If DataGridView_Umsaetze.Rows.Item(i).Cells(7).Value Is DBNull.Value = False Then
                    SummenBar += CDbl(DataGridView_Umsaetze.Rows.Item(i).Cells(7).Value)
                End If
            Next
            RichTextBox1.Text &= "Artikelanzahl:         " & FormatNumber(SummenBar, 2) & vbNewLine

            SummenBar = 0
            ' The sales value is price (column 11) times quantity (column 7) per row, e.g. 2 ×
            ' 3.50 plus 1 × 1.20 gives 8.20.
            For i As Integer = 0 To DataGridView_Umsaetze.Rows.Count - 1
                If DataGridView_Umsaetze.Rows.Item(i).Cells(11).Value Is DBNull.Value = False Then
                    SummenBar += CDbl(DataGridView_Umsaetze.Rows.Item(i).Cells(11).Value) * CDbl(DataGridView_Umsaetze.Rows.Item(i).Cells(7).Value)
                End If
            Next
            RichTextBox1.Text &= "Verkaufspreis:         " & FormatNumber(SummenBar, 2) & vbNewLine
        End If

    End Sub

    ''' <summary>
    ''' Paints both the form and the sums panel with a horizontal gradient from their back colour
    ''' towards white and a one-pixel gray frame.
    ''' </summary>
    Private Sub Farbverlauf_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint, panel_summen.Paint

        With DirectCast(sender, Control)
            Dim w As Integer, h As Integer
            w = .Width - 1
            h = .Height - 1

            Dim x As Integer, y As Integer
            x = 0 : y = 0

            ' The gradient spans twice the width, so the right edge reaches only the halfway
            ' blend; e.g. width 401 gives w = 400, a gradient over 800 pixels, and the edge at its
            ' midpoint.
            Using br As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(x, y), New Point(x + w * 2, y), .BackColor, Color.White)
                e.Graphics.FillRectangle(br, x, y, w, h)
            End Using

            Using stift As New Pen(Color.Gray, 1)
                e.Graphics.DrawRectangle(stift, New Rectangle(x, y, w, h))
            End Using

        End With

    End Sub

End Class
