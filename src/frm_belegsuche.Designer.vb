<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_belegsuche
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_belegsuche))
        Me.TextBox_Rechnungsnummer = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label_enddatum = New System.Windows.Forms.Label()
        Me.Label_startdatum = New System.Windows.Forms.Label()
        Me.ComboBox_Jahr = New System.Windows.Forms.ComboBox()
        Me.RadioButton_mehrere = New System.Windows.Forms.RadioButton()
        Me.RadioButton_jahr = New System.Windows.Forms.RadioButton()
        Me.RadioButton_einzelner = New System.Windows.Forms.RadioButton()
        Me.RadioButton_komplett = New System.Windows.Forms.RadioButton()
        Me.btn_suchen = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSVExportAngezeigteDatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tabellenansicht11DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.TextBox_logeintrag = New System.Windows.Forms.TextBox()
        Me.Panel_Tabelle = New System.Windows.Forms.Panel()
        Me.DataGridView_Umsaetze = New System.Windows.Forms.DataGridView()
        Me.panel_summen = New System.Windows.Forms.Panel()
        Me.btn_Summenschliessen = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btn_TabelleArtikelumsaetze = New System.Windows.Forms.Button()
        Me.GroupBox_Aufgaben = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Listmodus = New System.Windows.Forms.CheckBox()
        Me.btn_TagabLeeren = New System.Windows.Forms.Button()
        Me.DateTimePicker_DateBis = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_DateVon = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_bis = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_von = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox_Tagab = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_SRechnungsnummer = New System.Windows.Forms.TextBox()
        Me.btn_TabelleRechnungen = New System.Windows.Forms.Button()
        Me.ComboBox_Datenbank = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_verlassen = New System.Windows.Forms.Button()
        Me.Panel_weiss = New System.Windows.Forms.Panel()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_suche = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn_EigeneSQLAbfrage = New System.Windows.Forms.Button()
        Me.btn_loeschen = New System.Windows.Forms.Button()
        Me.GroupBox_Druck = New System.Windows.Forms.GroupBox()
        Me.btn_Summen = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox_drucker = New System.Windows.Forms.ComboBox()
        Me.btn_drucken = New System.Windows.Forms.Button()
        Me.CheckBox_Bondrucker = New System.Windows.Forms.CheckBox()
        Me.btn_PDFBerichtErstellen = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel_Tabelle.SuspendLayout()
        CType(Me.DataGridView_Umsaetze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_summen.SuspendLayout()
        Me.GroupBox_Aufgaben.SuspendLayout()
        Me.Panel_weiss.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_suche.SuspendLayout()
        Me.GroupBox_Druck.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox_Rechnungsnummer
        '
        Me.TextBox_Rechnungsnummer.BackColor = System.Drawing.Color.White
        Me.TextBox_Rechnungsnummer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Rechnungsnummer.Location = New System.Drawing.Point(9, 32)
        Me.TextBox_Rechnungsnummer.Name = "TextBox_Rechnungsnummer"
        Me.TextBox_Rechnungsnummer.Size = New System.Drawing.Size(151, 24)
        Me.TextBox_Rechnungsnummer.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label7.Location = New System.Drawing.Point(161, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(173, 19)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Zahlart, Artikel oder Kunde"
        '
        'Label_enddatum
        '
        Me.Label_enddatum.AutoSize = True
        Me.Label_enddatum.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_enddatum.Location = New System.Drawing.Point(9, 514)
        Me.Label_enddatum.Name = "Label_enddatum"
        Me.Label_enddatum.Size = New System.Drawing.Size(30, 19)
        Me.Label_enddatum.TabIndex = 50
        Me.Label_enddatum.Text = "bis "
        '
        'Label_startdatum
        '
        Me.Label_startdatum.AutoSize = True
        Me.Label_startdatum.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_startdatum.Location = New System.Drawing.Point(9, 492)
        Me.Label_startdatum.Name = "Label_startdatum"
        Me.Label_startdatum.Size = New System.Drawing.Size(36, 19)
        Me.Label_startdatum.TabIndex = 49
        Me.Label_startdatum.Text = "von "
        '
        'ComboBox_Jahr
        '
        Me.ComboBox_Jahr.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_Jahr.FormattingEnabled = True
        Me.ComboBox_Jahr.Items.AddRange(New Object() {"2014", "2015", "2016", "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024"})
        Me.ComboBox_Jahr.Location = New System.Drawing.Point(123, 237)
        Me.ComboBox_Jahr.Name = "ComboBox_Jahr"
        Me.ComboBox_Jahr.Size = New System.Drawing.Size(86, 27)
        Me.ComboBox_Jahr.TabIndex = 48
        '
        'RadioButton_mehrere
        '
        Me.RadioButton_mehrere.AutoSize = True
        Me.RadioButton_mehrere.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_mehrere.Location = New System.Drawing.Point(12, 287)
        Me.RadioButton_mehrere.Name = "RadioButton_mehrere"
        Me.RadioButton_mehrere.Size = New System.Drawing.Size(208, 23)
        Me.RadioButton_mehrere.TabIndex = 47
        Me.RadioButton_mehrere.Text = "mehrere Tage (Datumspicker)"
        Me.RadioButton_mehrere.UseVisualStyleBackColor = True
        '
        'RadioButton_jahr
        '
        Me.RadioButton_jahr.AutoSize = True
        Me.RadioButton_jahr.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_jahr.Location = New System.Drawing.Point(12, 238)
        Me.RadioButton_jahr.Name = "RadioButton_jahr"
        Me.RadioButton_jahr.Size = New System.Drawing.Size(98, 23)
        Me.RadioButton_jahr.TabIndex = 46
        Me.RadioButton_jahr.Text = "ganzes Jahr"
        Me.RadioButton_jahr.UseVisualStyleBackColor = True
        '
        'RadioButton_einzelner
        '
        Me.RadioButton_einzelner.AutoSize = True
        Me.RadioButton_einzelner.Checked = True
        Me.RadioButton_einzelner.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_einzelner.Location = New System.Drawing.Point(12, 263)
        Me.RadioButton_einzelner.Name = "RadioButton_einzelner"
        Me.RadioButton_einzelner.Size = New System.Drawing.Size(204, 23)
        Me.RadioButton_einzelner.TabIndex = 45
        Me.RadioButton_einzelner.TabStop = True
        Me.RadioButton_einzelner.Text = "einzelner Tag (Datumspicker)"
        Me.RadioButton_einzelner.UseVisualStyleBackColor = True
        '
        'RadioButton_komplett
        '
        Me.RadioButton_komplett.AutoSize = True
        Me.RadioButton_komplett.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_komplett.Location = New System.Drawing.Point(12, 214)
        Me.RadioButton_komplett.Name = "RadioButton_komplett"
        Me.RadioButton_komplett.Size = New System.Drawing.Size(187, 23)
        Me.RadioButton_komplett.TabIndex = 43
        Me.RadioButton_komplett.Text = "kompletten Datenbestand"
        Me.RadioButton_komplett.UseVisualStyleBackColor = True
        '
        'btn_suchen
        '
        Me.btn_suchen.BackColor = System.Drawing.Color.White
        Me.btn_suchen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_suchen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_suchen.Location = New System.Drawing.Point(439, 23)
        Me.btn_suchen.Name = "btn_suchen"
        Me.btn_suchen.Size = New System.Drawing.Size(66, 32)
        Me.btn_suchen.TabIndex = 43
        Me.btn_suchen.Text = "suchen"
        Me.btn_suchen.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 24
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSVExportAngezeigteDatenToolStripMenuItem, Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem, Me.DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem, Me.Tabellenansicht11DruckenToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.ExportToolStripMenuItem.Text = "Datenexport"
        '
        'CSVExportAngezeigteDatenToolStripMenuItem
        '
        Me.CSVExportAngezeigteDatenToolStripMenuItem.Name = "CSVExportAngezeigteDatenToolStripMenuItem"
        Me.CSVExportAngezeigteDatenToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.CSVExportAngezeigteDatenToolStripMenuItem.Text = "Angezeigte Daten als CSV-Datei exportieren"
        '
        'AngezeigteDatenAlsPDFDruckenToolStripMenuItem
        '
        Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem.Name = "AngezeigteDatenAlsPDFDruckenToolStripMenuItem"
        Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem.Text = "Datenbank-Tabelle 'Rechnungen' exportieren"
        '
        'DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem
        '
        Me.DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem.Name = "DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem"
        Me.DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem.Text = "Datenbank-Tabelle 'Umsaetze' exportieren"
        '
        'Tabellenansicht11DruckenToolStripMenuItem
        '
        Me.Tabellenansicht11DruckenToolStripMenuItem.Name = "Tabellenansicht11DruckenToolStripMenuItem"
        Me.Tabellenansicht11DruckenToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.Tabellenansicht11DruckenToolStripMenuItem.Text = "Aktuelle Tabellenansicht 1:1 drucken (teilweise)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(6, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 19)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Rechnungsnummer"
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(10, 316)
        Me.MonthCalendar1.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.MonthCalendar1.MaxSelectionCount = 366
        Me.MonthCalendar1.MinDate = New Date(2014, 1, 1, 0, 0, 0, 0)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 35
        '
        'TextBox_logeintrag
        '
        Me.TextBox_logeintrag.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_logeintrag.Location = New System.Drawing.Point(164, 32)
        Me.TextBox_logeintrag.Name = "TextBox_logeintrag"
        Me.TextBox_logeintrag.Size = New System.Drawing.Size(228, 24)
        Me.TextBox_logeintrag.TabIndex = 50
        '
        'Panel_Tabelle
        '
        Me.Panel_Tabelle.BackColor = System.Drawing.Color.White
        Me.Panel_Tabelle.Controls.Add(Me.DataGridView_Umsaetze)
        Me.Panel_Tabelle.Location = New System.Drawing.Point(12, 90)
        Me.Panel_Tabelle.Name = "Panel_Tabelle"
        Me.Panel_Tabelle.Size = New System.Drawing.Size(781, 480)
        Me.Panel_Tabelle.TabIndex = 22
        '
        'DataGridView_Umsaetze
        '
        Me.DataGridView_Umsaetze.AllowUserToAddRows = False
        Me.DataGridView_Umsaetze.AllowUserToDeleteRows = False
        Me.DataGridView_Umsaetze.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView_Umsaetze.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DataGridView_Umsaetze.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView_Umsaetze.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Umsaetze.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Umsaetze.EnableHeadersVisualStyles = False
        Me.DataGridView_Umsaetze.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridView_Umsaetze.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_Umsaetze.MultiSelect = False
        Me.DataGridView_Umsaetze.Name = "DataGridView_Umsaetze"
        Me.DataGridView_Umsaetze.ReadOnly = True
        Me.DataGridView_Umsaetze.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_Umsaetze.ShowCellToolTips = False
        Me.DataGridView_Umsaetze.ShowEditingIcon = False
        Me.DataGridView_Umsaetze.Size = New System.Drawing.Size(781, 480)
        Me.DataGridView_Umsaetze.TabIndex = 16
        '
        'panel_summen
        '
        Me.panel_summen.BackColor = System.Drawing.Color.Gainsboro
        Me.panel_summen.Controls.Add(Me.btn_Summenschliessen)
        Me.panel_summen.Controls.Add(Me.RichTextBox1)
        Me.panel_summen.Controls.Add(Me.Label14)
        Me.panel_summen.Controls.Add(Me.Label15)
        Me.panel_summen.Location = New System.Drawing.Point(2, 248)
        Me.panel_summen.Name = "panel_summen"
        Me.panel_summen.Size = New System.Drawing.Size(454, 290)
        Me.panel_summen.TabIndex = 74
        Me.panel_summen.Visible = False
        '
        'btn_Summenschliessen
        '
        Me.btn_Summenschliessen.BackColor = System.Drawing.Color.White
        Me.btn_Summenschliessen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Summenschliessen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_Summenschliessen.Location = New System.Drawing.Point(360, 211)
        Me.btn_Summenschliessen.Name = "btn_Summenschliessen"
        Me.btn_Summenschliessen.Size = New System.Drawing.Size(82, 55)
        Me.btn_Summenschliessen.TabIndex = 120
        Me.btn_Summenschliessen.Text = "Schließen"
        Me.btn_Summenschliessen.UseVisualStyleBackColor = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(17, 65)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(329, 201)
        Me.RichTextBox1.TabIndex = 16
        Me.RichTextBox1.Text = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label14.Location = New System.Drawing.Point(14, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(389, 19)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Hier finden Sie eine Summenübersicht der Datenbankabfrage."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label15.Location = New System.Drawing.Point(12, 14)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(222, 19)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Summenübersicht aktuelle Ansicht"
        '
        'btn_TabelleArtikelumsaetze
        '
        Me.btn_TabelleArtikelumsaetze.BackColor = System.Drawing.Color.White
        Me.btn_TabelleArtikelumsaetze.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_TabelleArtikelumsaetze.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_TabelleArtikelumsaetze.Location = New System.Drawing.Point(12, 78)
        Me.btn_TabelleArtikelumsaetze.Name = "btn_TabelleArtikelumsaetze"
        Me.btn_TabelleArtikelumsaetze.Size = New System.Drawing.Size(197, 30)
        Me.btn_TabelleArtikelumsaetze.TabIndex = 34
        Me.btn_TabelleArtikelumsaetze.Text = "Tabelle Artikelumsätze"
        Me.btn_TabelleArtikelumsaetze.UseVisualStyleBackColor = False
        '
        'GroupBox_Aufgaben
        '
        Me.GroupBox_Aufgaben.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_Aufgaben.Controls.Add(Me.CheckBox_Listmodus)
        Me.GroupBox_Aufgaben.Controls.Add(Me.btn_TagabLeeren)
        Me.GroupBox_Aufgaben.Controls.Add(Me.DateTimePicker_DateBis)
        Me.GroupBox_Aufgaben.Controls.Add(Me.DateTimePicker_DateVon)
        Me.GroupBox_Aufgaben.Controls.Add(Me.DateTimePicker_bis)
        Me.GroupBox_Aufgaben.Controls.Add(Me.DateTimePicker_von)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Label8)
        Me.GroupBox_Aufgaben.Controls.Add(Me.ComboBox_Tagab)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Label9)
        Me.GroupBox_Aufgaben.Controls.Add(Me.TextBox_SRechnungsnummer)
        Me.GroupBox_Aufgaben.Controls.Add(Me.btn_TabelleRechnungen)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Label_enddatum)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Label_startdatum)
        Me.GroupBox_Aufgaben.Controls.Add(Me.ComboBox_Jahr)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton_mehrere)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton_jahr)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton_einzelner)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton_komplett)
        Me.GroupBox_Aufgaben.Controls.Add(Me.MonthCalendar1)
        Me.GroupBox_Aufgaben.Controls.Add(Me.btn_TabelleArtikelumsaetze)
        Me.GroupBox_Aufgaben.Location = New System.Drawing.Point(799, 27)
        Me.GroupBox_Aufgaben.Name = "GroupBox_Aufgaben"
        Me.GroupBox_Aufgaben.Size = New System.Drawing.Size(227, 618)
        Me.GroupBox_Aufgaben.TabIndex = 21
        Me.GroupBox_Aufgaben.TabStop = False
        '
        'CheckBox_Listmodus
        '
        Me.CheckBox_Listmodus.AutoSize = True
        Me.CheckBox_Listmodus.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Listmodus.Location = New System.Drawing.Point(12, 13)
        Me.CheckBox_Listmodus.Name = "CheckBox_Listmodus"
        Me.CheckBox_Listmodus.Size = New System.Drawing.Size(91, 23)
        Me.CheckBox_Listmodus.TabIndex = 56
        Me.CheckBox_Listmodus.Text = "Listmodus"
        Me.CheckBox_Listmodus.UseVisualStyleBackColor = True
        '
        'btn_TagabLeeren
        '
        Me.btn_TagabLeeren.BackColor = System.Drawing.Color.White
        Me.btn_TagabLeeren.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_TagabLeeren.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_TagabLeeren.Image = My.Resources.Resources.abbruch_12
        Me.btn_TagabLeeren.Location = New System.Drawing.Point(181, 172)
        Me.btn_TagabLeeren.Name = "btn_TagabLeeren"
        Me.btn_TagabLeeren.Size = New System.Drawing.Size(28, 27)
        Me.btn_TagabLeeren.TabIndex = 70
        Me.btn_TagabLeeren.UseVisualStyleBackColor = False
        '
        'DateTimePicker_DateBis
        '
        Me.DateTimePicker_DateBis.CustomFormat = "dd.MM.yyyy hh:mm:ss"
        Me.DateTimePicker_DateBis.Enabled = False
        Me.DateTimePicker_DateBis.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.DateTimePicker_DateBis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker_DateBis.Location = New System.Drawing.Point(43, 512)
        Me.DateTimePicker_DateBis.Name = "DateTimePicker_DateBis"
        Me.DateTimePicker_DateBis.Size = New System.Drawing.Size(90, 24)
        Me.DateTimePicker_DateBis.TabIndex = 69
        '
        'DateTimePicker_DateVon
        '
        Me.DateTimePicker_DateVon.CustomFormat = ""
        Me.DateTimePicker_DateVon.Enabled = False
        Me.DateTimePicker_DateVon.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.DateTimePicker_DateVon.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker_DateVon.Location = New System.Drawing.Point(43, 489)
        Me.DateTimePicker_DateVon.Name = "DateTimePicker_DateVon"
        Me.DateTimePicker_DateVon.Size = New System.Drawing.Size(90, 24)
        Me.DateTimePicker_DateVon.TabIndex = 68
        '
        'DateTimePicker_bis
        '
        Me.DateTimePicker_bis.CustomFormat = "dd.MM.yyyy hh:mm:ss"
        Me.DateTimePicker_bis.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.DateTimePicker_bis.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePicker_bis.Location = New System.Drawing.Point(132, 512)
        Me.DateTimePicker_bis.Name = "DateTimePicker_bis"
        Me.DateTimePicker_bis.ShowUpDown = True
        Me.DateTimePicker_bis.Size = New System.Drawing.Size(77, 24)
        Me.DateTimePicker_bis.TabIndex = 67
        '
        'DateTimePicker_von
        '
        Me.DateTimePicker_von.CustomFormat = ""
        Me.DateTimePicker_von.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.DateTimePicker_von.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePicker_von.Location = New System.Drawing.Point(132, 489)
        Me.DateTimePicker_von.Name = "DateTimePicker_von"
        Me.DateTimePicker_von.ShowUpDown = True
        Me.DateTimePicker_von.Size = New System.Drawing.Size(77, 24)
        Me.DateTimePicker_von.TabIndex = 66
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label8.Location = New System.Drawing.Point(9, 150)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(168, 19)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Zeige nur Tagesabschluss:"
        '
        'ComboBox_Tagab
        '
        Me.ComboBox_Tagab.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_Tagab.FormattingEnabled = True
        Me.ComboBox_Tagab.Location = New System.Drawing.Point(12, 172)
        Me.ComboBox_Tagab.Name = "ComboBox_Tagab"
        Me.ComboBox_Tagab.Size = New System.Drawing.Size(163, 27)
        Me.ComboBox_Tagab.TabIndex = 64
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label9.Location = New System.Drawing.Point(11, 118)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 19)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "RechNr.:"
        '
        'TextBox_SRechnungsnummer
        '
        Me.TextBox_SRechnungsnummer.BackColor = System.Drawing.Color.White
        Me.TextBox_SRechnungsnummer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_SRechnungsnummer.Location = New System.Drawing.Point(98, 115)
        Me.TextBox_SRechnungsnummer.Name = "TextBox_SRechnungsnummer"
        Me.TextBox_SRechnungsnummer.Size = New System.Drawing.Size(111, 24)
        Me.TextBox_SRechnungsnummer.TabIndex = 60
        '
        'btn_TabelleRechnungen
        '
        Me.btn_TabelleRechnungen.BackColor = System.Drawing.Color.White
        Me.btn_TabelleRechnungen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_TabelleRechnungen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_TabelleRechnungen.Location = New System.Drawing.Point(12, 42)
        Me.btn_TabelleRechnungen.Name = "btn_TabelleRechnungen"
        Me.btn_TabelleRechnungen.Size = New System.Drawing.Size(197, 30)
        Me.btn_TabelleRechnungen.TabIndex = 53
        Me.btn_TabelleRechnungen.Text = "Tabelle Rechnungen (BAO)"
        Me.btn_TabelleRechnungen.UseVisualStyleBackColor = False
        '
        'ComboBox_Datenbank
        '
        Me.ComboBox_Datenbank.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_Datenbank.FormattingEnabled = True
        Me.ComboBox_Datenbank.Items.AddRange(New Object() {"Umsaetze.mdb", "Umsaetze_Archiv_2014"})
        Me.ComboBox_Datenbank.Location = New System.Drawing.Point(615, 2)
        Me.ComboBox_Datenbank.Name = "ComboBox_Datenbank"
        Me.ComboBox_Datenbank.Size = New System.Drawing.Size(178, 27)
        Me.ComboBox_Datenbank.TabIndex = 72
        Me.ComboBox_Datenbank.Text = "Umsaetze.mdb"
        Me.ComboBox_Datenbank.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label13.Location = New System.Drawing.Point(546, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 19)
        Me.Label13.TabIndex = 73
        Me.Label13.Text = "Datenbank:"
        Me.Label13.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(256, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(235, 19)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Übersicht aller Rechnungsabschlüsse"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(254, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(214, 25)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Erweiterte Belegsuche"
        '
        'btn_verlassen
        '
        Me.btn_verlassen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_verlassen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_verlassen.Location = New System.Drawing.Point(808, 22)
        Me.btn_verlassen.Name = "btn_verlassen"
        Me.btn_verlassen.Size = New System.Drawing.Size(180, 34)
        Me.btn_verlassen.TabIndex = 14
        Me.btn_verlassen.Text = "verlassen"
        Me.btn_verlassen.UseVisualStyleBackColor = True
        '
        'Panel_weiss
        '
        Me.Panel_weiss.BackColor = System.Drawing.Color.White
        Me.Panel_weiss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_weiss.Controls.Add(Me.Label2)
        Me.Panel_weiss.Controls.Add(Me.Label1)
        Me.Panel_weiss.Controls.Add(Me.btn_verlassen)
        Me.Panel_weiss.Controls.Add(Me.pic_xXunten1)
        Me.Panel_weiss.Location = New System.Drawing.Point(2, 651)
        Me.Panel_weiss.Name = "Panel_weiss"
        Me.Panel_weiss.Size = New System.Drawing.Size(1024, 150)
        Me.Panel_weiss.TabIndex = 20
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(18, 26)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'GroupBox_suche
        '
        Me.GroupBox_suche.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_suche.Controls.Add(Me.Button1)
        Me.GroupBox_suche.Controls.Add(Me.btn_EigeneSQLAbfrage)
        Me.GroupBox_suche.Controls.Add(Me.TextBox_logeintrag)
        Me.GroupBox_suche.Controls.Add(Me.TextBox_Rechnungsnummer)
        Me.GroupBox_suche.Controls.Add(Me.Label4)
        Me.GroupBox_suche.Controls.Add(Me.btn_loeschen)
        Me.GroupBox_suche.Controls.Add(Me.btn_suchen)
        Me.GroupBox_suche.Controls.Add(Me.Label7)
        Me.GroupBox_suche.Location = New System.Drawing.Point(12, 27)
        Me.GroupBox_suche.Name = "GroupBox_suche"
        Me.GroupBox_suche.Size = New System.Drawing.Size(781, 57)
        Me.GroupBox_suche.TabIndex = 23
        Me.GroupBox_suche.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Image = My.Resources.Resources.abbruch_12
        Me.Button1.Location = New System.Drawing.Point(641, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(36, 32)
        Me.Button1.TabIndex = 55
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btn_EigeneSQLAbfrage
        '
        Me.btn_EigeneSQLAbfrage.BackColor = System.Drawing.Color.White
        Me.btn_EigeneSQLAbfrage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_EigeneSQLAbfrage.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_EigeneSQLAbfrage.Location = New System.Drawing.Point(512, 23)
        Me.btn_EigeneSQLAbfrage.Name = "btn_EigeneSQLAbfrage"
        Me.btn_EigeneSQLAbfrage.Size = New System.Drawing.Size(130, 32)
        Me.btn_EigeneSQLAbfrage.TabIndex = 54
        Me.btn_EigeneSQLAbfrage.Text = "eigene Abfrage"
        Me.btn_EigeneSQLAbfrage.UseVisualStyleBackColor = False
        '
        'btn_loeschen
        '
        Me.btn_loeschen.BackColor = System.Drawing.Color.White
        Me.btn_loeschen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_loeschen.Image = My.Resources.Resources.abbruch_12
        Me.btn_loeschen.Location = New System.Drawing.Point(398, 23)
        Me.btn_loeschen.Name = "btn_loeschen"
        Me.btn_loeschen.Size = New System.Drawing.Size(35, 32)
        Me.btn_loeschen.TabIndex = 44
        Me.btn_loeschen.UseVisualStyleBackColor = False
        '
        'GroupBox_Druck
        '
        Me.GroupBox_Druck.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_Druck.Controls.Add(Me.btn_Summen)
        Me.GroupBox_Druck.Controls.Add(Me.Label11)
        Me.GroupBox_Druck.Controls.Add(Me.ComboBox_drucker)
        Me.GroupBox_Druck.Controls.Add(Me.btn_drucken)
        Me.GroupBox_Druck.Controls.Add(Me.CheckBox_Bondrucker)
        Me.GroupBox_Druck.Controls.Add(Me.btn_PDFBerichtErstellen)
        Me.GroupBox_Druck.Location = New System.Drawing.Point(12, 582)
        Me.GroupBox_Druck.Name = "GroupBox_Druck"
        Me.GroupBox_Druck.Size = New System.Drawing.Size(781, 63)
        Me.GroupBox_Druck.TabIndex = 25
        Me.GroupBox_Druck.TabStop = False
        '
        'btn_Summen
        '
        Me.btn_Summen.BackColor = System.Drawing.Color.White
        Me.btn_Summen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Summen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_Summen.Location = New System.Drawing.Point(441, 26)
        Me.btn_Summen.Name = "btn_Summen"
        Me.btn_Summen.Size = New System.Drawing.Size(82, 30)
        Me.btn_Summen.TabIndex = 119
        Me.btn_Summen.Text = "Summen"
        Me.btn_Summen.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label11.Location = New System.Drawing.Point(3, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 19)
        Me.Label11.TabIndex = 116
        Me.Label11.Text = "Drucker:"
        '
        'ComboBox_drucker
        '
        Me.ComboBox_drucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_drucker.FormattingEnabled = True
        Me.ComboBox_drucker.Location = New System.Drawing.Point(67, 29)
        Me.ComboBox_drucker.Name = "ComboBox_drucker"
        Me.ComboBox_drucker.Size = New System.Drawing.Size(247, 27)
        Me.ComboBox_drucker.TabIndex = 115
        '
        'btn_drucken
        '
        Me.btn_drucken.BackColor = System.Drawing.Color.White
        Me.btn_drucken.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_drucken.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_drucken.Location = New System.Drawing.Point(526, 26)
        Me.btn_drucken.Name = "btn_drucken"
        Me.btn_drucken.Size = New System.Drawing.Size(120, 30)
        Me.btn_drucken.TabIndex = 113
        Me.btn_drucken.Text = "Bericht drucken"
        Me.btn_drucken.UseVisualStyleBackColor = False
        '
        'CheckBox_Bondrucker
        '
        Me.CheckBox_Bondrucker.AutoSize = True
        Me.CheckBox_Bondrucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Bondrucker.Location = New System.Drawing.Point(320, 33)
        Me.CheckBox_Bondrucker.Name = "CheckBox_Bondrucker"
        Me.CheckBox_Bondrucker.Size = New System.Drawing.Size(117, 23)
        Me.CheckBox_Bondrucker.TabIndex = 112
        Me.CheckBox_Bondrucker.Text = "ist Bondrucker"
        Me.CheckBox_Bondrucker.UseVisualStyleBackColor = True
        '
        'btn_PDFBerichtErstellen
        '
        Me.btn_PDFBerichtErstellen.BackColor = System.Drawing.Color.White
        Me.btn_PDFBerichtErstellen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_PDFBerichtErstellen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_PDFBerichtErstellen.Location = New System.Drawing.Point(649, 26)
        Me.btn_PDFBerichtErstellen.Name = "btn_PDFBerichtErstellen"
        Me.btn_PDFBerichtErstellen.Size = New System.Drawing.Size(91, 30)
        Me.btn_PDFBerichtErstellen.TabIndex = 109
        Me.btn_PDFBerichtErstellen.Text = "PDF Bericht"
        Me.btn_PDFBerichtErstellen.UseVisualStyleBackColor = False
        '
        'frm_belegsuche
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.panel_summen)
        Me.Controls.Add(Me.GroupBox_Druck)
        Me.Controls.Add(Me.ComboBox_Datenbank)
        Me.Controls.Add(Me.GroupBox_suche)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.GroupBox_Aufgaben)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Panel_Tabelle)
        Me.Controls.Add(Me.Panel_weiss)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_belegsuche"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ObsaLio Erweiterte Belegsuche"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel_Tabelle.ResumeLayout(False)
        CType(Me.DataGridView_Umsaetze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_summen.ResumeLayout(False)
        Me.panel_summen.PerformLayout()
        Me.GroupBox_Aufgaben.ResumeLayout(False)
        Me.GroupBox_Aufgaben.PerformLayout()
        Me.Panel_weiss.ResumeLayout(False)
        Me.Panel_weiss.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_suche.ResumeLayout(False)
        Me.GroupBox_suche.PerformLayout()
        Me.GroupBox_Druck.ResumeLayout(False)
        Me.GroupBox_Druck.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox_Rechnungsnummer As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label_enddatum As Label
    Friend WithEvents Label_startdatum As Label
    Friend WithEvents ComboBox_Jahr As ComboBox
    Friend WithEvents RadioButton_mehrere As RadioButton
    Friend WithEvents RadioButton_jahr As RadioButton
    Friend WithEvents RadioButton_einzelner As RadioButton
    Friend WithEvents RadioButton_komplett As RadioButton
    Friend WithEvents btn_loeschen As Button
    Friend WithEvents btn_suchen As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ExportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CSVExportAngezeigteDatenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AngezeigteDatenAlsPDFDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label4 As Label
    Friend WithEvents MonthCalendar1 As MonthCalendar
    Friend WithEvents TextBox_logeintrag As TextBox
    Friend WithEvents Panel_Tabelle As Panel
    Friend WithEvents DataGridView_Umsaetze As DataGridView
    Friend WithEvents btn_TabelleArtikelumsaetze As Button
    Friend WithEvents GroupBox_Aufgaben As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btn_verlassen As Button
    Friend WithEvents pic_xXunten1 As PictureBox
    Friend WithEvents Panel_weiss As Panel
    Friend WithEvents GroupBox_suche As GroupBox
    Friend WithEvents btn_TabelleRechnungen As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox_SRechnungsnummer As TextBox
    Friend WithEvents GroupBox_Druck As GroupBox
    Friend WithEvents btn_EigeneSQLAbfrage As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBox_Tagab As ComboBox
    Friend WithEvents DateTimePicker_bis As DateTimePicker
    Friend WithEvents DateTimePicker_von As DateTimePicker
    Friend WithEvents DateTimePicker_DateBis As DateTimePicker
    Friend WithEvents DateTimePicker_DateVon As DateTimePicker
    Friend WithEvents btn_TagabLeeren As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents ComboBox_Datenbank As ComboBox
    Friend WithEvents CheckBox_Listmodus As CheckBox
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents CheckBox_Bondrucker As CheckBox
    Friend WithEvents btn_PDFBerichtErstellen As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBox_drucker As ComboBox
    Friend WithEvents btn_drucken As Button
    Friend WithEvents DatenbankTabelleUmsaetzeAlsCSVDateiExportierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckBox_Artikelsortierung As CheckBox
    Friend WithEvents Tabellenansicht11DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btn_Summen As Button
    Friend WithEvents panel_summen As Panel
    Friend WithEvents btn_Summenschliessen As Button
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
End Class
