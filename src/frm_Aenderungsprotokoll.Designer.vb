<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_Aenderungsprotokoll
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Aenderungsprotokoll))
        Me.Panel_weiss = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_verlassen = New System.Windows.Forms.Button()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_Aufgaben = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Listmodus = New System.Windows.Forms.CheckBox()
        Me.Label_enddatum = New System.Windows.Forms.Label()
        Me.Label_startdatum = New System.Windows.Forms.Label()
        Me.ComboBox_Jahr = New System.Windows.Forms.ComboBox()
        Me.RadioButton_mehrere = New System.Windows.Forms.RadioButton()
        Me.RadioButton_jahr = New System.Windows.Forms.RadioButton()
        Me.RadioButton_einzelner = New System.Windows.Forms.RadioButton()
        Me.RadioButton_komplett = New System.Windows.Forms.RadioButton()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.btn_Rechnungsnachdruck = New System.Windows.Forms.Button()
        Me.DataGridView_Protokoll = New System.Windows.Forms.DataGridView()
        Me.Panel_Tabelle = New System.Windows.Forms.Panel()
        Me.GroupBox_suche = New System.Windows.Forms.GroupBox()
        Me.TextBox_logeintrag = New System.Windows.Forms.TextBox()
        Me.TextBox_Rechnungsnummer = New System.Windows.Forms.TextBox()
        Me.TextBox_plu = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn_loeschen = New System.Windows.Forms.Button()
        Me.btn_suchen = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSVExportAngezeigteDatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ComboBox_Datenbank = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox_Druck = New System.Windows.Forms.GroupBox()
        Me.CheckBox_aufA4komprimieren = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox_drucker = New System.Windows.Forms.ComboBox()
        Me.btn_drucken = New System.Windows.Forms.Button()
        Me.Panel_weiss.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Aufgaben.SuspendLayout()
        CType(Me.DataGridView_Protokoll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Tabelle.SuspendLayout()
        Me.GroupBox_suche.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox_Druck.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_weiss
        '
        Me.Panel_weiss.BackColor = System.Drawing.Color.White
        Me.Panel_weiss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_weiss.Controls.Add(Me.Label2)
        Me.Panel_weiss.Controls.Add(Me.Label1)
        Me.Panel_weiss.Controls.Add(Me.btn_verlassen)
        Me.Panel_weiss.Controls.Add(Me.pic_xXunten1)
        Me.Panel_weiss.Location = New System.Drawing.Point(-1, 648)
        Me.Panel_weiss.Name = "Panel_weiss"
        Me.Panel_weiss.Size = New System.Drawing.Size(1024, 150)
        Me.Panel_weiss.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(236, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(459, 19)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Übersicht über alle Bonierungen, Rechnungen und Parameteränderungen"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(234, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 25)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Änderungsprotokoll"
        '
        'btn_verlassen
        '
        Me.btn_verlassen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_verlassen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_verlassen.Location = New System.Drawing.Point(833, 23)
        Me.btn_verlassen.Name = "btn_verlassen"
        Me.btn_verlassen.Size = New System.Drawing.Size(155, 34)
        Me.btn_verlassen.TabIndex = 14
        Me.btn_verlassen.Text = "verlassen"
        Me.btn_verlassen.UseVisualStyleBackColor = True
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = Global.ObsaLio.My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.InitialImage = Global.ObsaLio.My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(15, 26)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'GroupBox_Aufgaben
        '
        Me.GroupBox_Aufgaben.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_Aufgaben.Controls.Add(Me.CheckBox_Listmodus)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Label_enddatum)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Label_startdatum)
        Me.GroupBox_Aufgaben.Controls.Add(Me.ComboBox_Jahr)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton_mehrere)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton_jahr)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton_einzelner)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton_komplett)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Button6)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Button4)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Button2)
        Me.GroupBox_Aufgaben.Controls.Add(Me.MonthCalendar1)
        Me.GroupBox_Aufgaben.Controls.Add(Me.btn_Rechnungsnachdruck)
        Me.GroupBox_Aufgaben.Location = New System.Drawing.Point(796, 24)
        Me.GroupBox_Aufgaben.Name = "GroupBox_Aufgaben"
        Me.GroupBox_Aufgaben.Size = New System.Drawing.Size(227, 619)
        Me.GroupBox_Aufgaben.TabIndex = 15
        Me.GroupBox_Aufgaben.TabStop = False
        '
        'CheckBox_Listmodus
        '
        Me.CheckBox_Listmodus.AutoSize = True
        Me.CheckBox_Listmodus.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Listmodus.Location = New System.Drawing.Point(12, 19)
        Me.CheckBox_Listmodus.Name = "CheckBox_Listmodus"
        Me.CheckBox_Listmodus.Size = New System.Drawing.Size(91, 23)
        Me.CheckBox_Listmodus.TabIndex = 54
        Me.CheckBox_Listmodus.Text = "Listmodus"
        Me.CheckBox_Listmodus.UseVisualStyleBackColor = True
        '
        'Label_enddatum
        '
        Me.Label_enddatum.AutoSize = True
        Me.Label_enddatum.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_enddatum.Location = New System.Drawing.Point(9, 511)
        Me.Label_enddatum.Name = "Label_enddatum"
        Me.Label_enddatum.Size = New System.Drawing.Size(30, 19)
        Me.Label_enddatum.TabIndex = 50
        Me.Label_enddatum.Text = "bis "
        '
        'Label_startdatum
        '
        Me.Label_startdatum.AutoSize = True
        Me.Label_startdatum.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_startdatum.Location = New System.Drawing.Point(9, 489)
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
        Me.ComboBox_Jahr.Location = New System.Drawing.Point(123, 238)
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
        Me.RadioButton_mehrere.Size = New System.Drawing.Size(111, 23)
        Me.RadioButton_mehrere.TabIndex = 47
        Me.RadioButton_mehrere.Text = "mehrere Tage"
        Me.RadioButton_mehrere.UseVisualStyleBackColor = True
        '
        'RadioButton_jahr
        '
        Me.RadioButton_jahr.AutoSize = True
        Me.RadioButton_jahr.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_jahr.Location = New System.Drawing.Point(12, 239)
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
        Me.RadioButton_einzelner.Location = New System.Drawing.Point(12, 264)
        Me.RadioButton_einzelner.Name = "RadioButton_einzelner"
        Me.RadioButton_einzelner.Size = New System.Drawing.Size(107, 23)
        Me.RadioButton_einzelner.TabIndex = 45
        Me.RadioButton_einzelner.TabStop = True
        Me.RadioButton_einzelner.Text = "einzelner Tag"
        Me.RadioButton_einzelner.UseVisualStyleBackColor = True
        '
        'RadioButton_komplett
        '
        Me.RadioButton_komplett.AutoSize = True
        Me.RadioButton_komplett.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_komplett.Location = New System.Drawing.Point(12, 216)
        Me.RadioButton_komplett.Name = "RadioButton_komplett"
        Me.RadioButton_komplett.Size = New System.Drawing.Size(187, 23)
        Me.RadioButton_komplett.TabIndex = 43
        Me.RadioButton_komplett.Text = "kompletten Datenbestand"
        Me.RadioButton_komplett.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button6.Location = New System.Drawing.Point(12, 175)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(197, 30)
        Me.Button6.TabIndex = 40
        Me.Button6.Text = "Rechnungsabschlüsse [3]"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button4.Location = New System.Drawing.Point(12, 139)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(197, 30)
        Me.Button4.TabIndex = 38
        Me.Button4.Text = "Berichte, Abschlüsse [1]"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button2.Location = New System.Drawing.Point(12, 99)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(197, 34)
        Me.Button2.TabIndex = 36
        Me.Button2.Text = "Parameteränderungen [0]"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(10, 317)
        Me.MonthCalendar1.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.MonthCalendar1.MaxSelectionCount = 366
        Me.MonthCalendar1.MinDate = New Date(2014, 1, 1, 0, 0, 0, 0)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 35
        '
        'btn_Rechnungsnachdruck
        '
        Me.btn_Rechnungsnachdruck.BackColor = System.Drawing.Color.White
        Me.btn_Rechnungsnachdruck.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Rechnungsnachdruck.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_Rechnungsnachdruck.Location = New System.Drawing.Point(12, 63)
        Me.btn_Rechnungsnachdruck.Name = "btn_Rechnungsnachdruck"
        Me.btn_Rechnungsnachdruck.Size = New System.Drawing.Size(197, 30)
        Me.btn_Rechnungsnachdruck.TabIndex = 34
        Me.btn_Rechnungsnachdruck.Text = "komplettes Protokoll"
        Me.btn_Rechnungsnachdruck.UseVisualStyleBackColor = False
        '
        'DataGridView_Protokoll
        '
        Me.DataGridView_Protokoll.AllowUserToAddRows = False
        Me.DataGridView_Protokoll.AllowUserToDeleteRows = False
        Me.DataGridView_Protokoll.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView_Protokoll.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DataGridView_Protokoll.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView_Protokoll.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Protokoll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Protokoll.EnableHeadersVisualStyles = False
        Me.DataGridView_Protokoll.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridView_Protokoll.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_Protokoll.MultiSelect = False
        Me.DataGridView_Protokoll.Name = "DataGridView_Protokoll"
        Me.DataGridView_Protokoll.ReadOnly = True
        Me.DataGridView_Protokoll.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_Protokoll.ShowCellToolTips = False
        Me.DataGridView_Protokoll.ShowEditingIcon = False
        Me.DataGridView_Protokoll.Size = New System.Drawing.Size(781, 480)
        Me.DataGridView_Protokoll.TabIndex = 16
        '
        'Panel_Tabelle
        '
        Me.Panel_Tabelle.BackColor = System.Drawing.Color.White
        Me.Panel_Tabelle.Controls.Add(Me.DataGridView_Protokoll)
        Me.Panel_Tabelle.Location = New System.Drawing.Point(9, 87)
        Me.Panel_Tabelle.Name = "Panel_Tabelle"
        Me.Panel_Tabelle.Size = New System.Drawing.Size(781, 480)
        Me.Panel_Tabelle.TabIndex = 17
        '
        'GroupBox_suche
        '
        Me.GroupBox_suche.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_suche.Controls.Add(Me.TextBox_logeintrag)
        Me.GroupBox_suche.Controls.Add(Me.TextBox_Rechnungsnummer)
        Me.GroupBox_suche.Controls.Add(Me.TextBox_plu)
        Me.GroupBox_suche.Controls.Add(Me.Label7)
        Me.GroupBox_suche.Controls.Add(Me.Label4)
        Me.GroupBox_suche.Controls.Add(Me.Label3)
        Me.GroupBox_suche.Controls.Add(Me.btn_loeschen)
        Me.GroupBox_suche.Controls.Add(Me.btn_suchen)
        Me.GroupBox_suche.Location = New System.Drawing.Point(9, 24)
        Me.GroupBox_suche.Name = "GroupBox_suche"
        Me.GroupBox_suche.Size = New System.Drawing.Size(781, 57)
        Me.GroupBox_suche.TabIndex = 18
        Me.GroupBox_suche.TabStop = False
        '
        'TextBox_logeintrag
        '
        Me.TextBox_logeintrag.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_logeintrag.Location = New System.Drawing.Point(273, 32)
        Me.TextBox_logeintrag.Name = "TextBox_logeintrag"
        Me.TextBox_logeintrag.Size = New System.Drawing.Size(343, 24)
        Me.TextBox_logeintrag.TabIndex = 50
        '
        'TextBox_Rechnungsnummer
        '
        Me.TextBox_Rechnungsnummer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Rechnungsnummer.Location = New System.Drawing.Point(177, 32)
        Me.TextBox_Rechnungsnummer.Name = "TextBox_Rechnungsnummer"
        Me.TextBox_Rechnungsnummer.Size = New System.Drawing.Size(91, 24)
        Me.TextBox_Rechnungsnummer.TabIndex = 1
        '
        'TextBox_plu
        '
        Me.TextBox_plu.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_plu.Location = New System.Drawing.Point(6, 32)
        Me.TextBox_plu.Name = "TextBox_plu"
        Me.TextBox_plu.Size = New System.Drawing.Size(165, 24)
        Me.TextBox_plu.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label7.Location = New System.Drawing.Point(270, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 19)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Logeintrag"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(174, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 19)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Rech-Nr."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(6, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 19)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Artikel"
        '
        'btn_loeschen
        '
        Me.btn_loeschen.BackColor = System.Drawing.Color.White
        Me.btn_loeschen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_loeschen.Image = Global.ObsaLio.My.Resources.Resources.abbruch_12
        Me.btn_loeschen.Location = New System.Drawing.Point(622, 30)
        Me.btn_loeschen.Name = "btn_loeschen"
        Me.btn_loeschen.Size = New System.Drawing.Size(29, 27)
        Me.btn_loeschen.TabIndex = 44
        Me.btn_loeschen.UseVisualStyleBackColor = False
        '
        'btn_suchen
        '
        Me.btn_suchen.BackColor = System.Drawing.Color.White
        Me.btn_suchen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_suchen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_suchen.Location = New System.Drawing.Point(657, 30)
        Me.btn_suchen.Name = "btn_suchen"
        Me.btn_suchen.Size = New System.Drawing.Size(75, 27)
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
        Me.MenuStrip1.TabIndex = 19
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSVExportAngezeigteDatenToolStripMenuItem, Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.ExportToolStripMenuItem.Text = "Datenexport"
        '
        'CSVExportAngezeigteDatenToolStripMenuItem
        '
        Me.CSVExportAngezeigteDatenToolStripMenuItem.Name = "CSVExportAngezeigteDatenToolStripMenuItem"
        Me.CSVExportAngezeigteDatenToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.CSVExportAngezeigteDatenToolStripMenuItem.Text = "Angezeigte Daten als CSV-Datei exportieren"
        '
        'AngezeigteDatenAlsPDFDruckenToolStripMenuItem
        '
        Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem.Name = "AngezeigteDatenAlsPDFDruckenToolStripMenuItem"
        Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.AngezeigteDatenAlsPDFDruckenToolStripMenuItem.Text = "Komplettes Änderungsprotokoll exportieren"
        '
        'ComboBox_Datenbank
        '
        Me.ComboBox_Datenbank.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_Datenbank.FormattingEnabled = True
        Me.ComboBox_Datenbank.Location = New System.Drawing.Point(601, 2)
        Me.ComboBox_Datenbank.Name = "ComboBox_Datenbank"
        Me.ComboBox_Datenbank.Size = New System.Drawing.Size(189, 27)
        Me.ComboBox_Datenbank.TabIndex = 74
        Me.ComboBox_Datenbank.Text = "Protokoll.mdb"
        Me.ComboBox_Datenbank.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label13.Location = New System.Drawing.Point(528, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 19)
        Me.Label13.TabIndex = 75
        Me.Label13.Text = "Datenbank:"
        Me.Label13.Visible = False
        '
        'GroupBox_Druck
        '
        Me.GroupBox_Druck.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_Druck.Controls.Add(Me.CheckBox_aufA4komprimieren)
        Me.GroupBox_Druck.Controls.Add(Me.Label11)
        Me.GroupBox_Druck.Controls.Add(Me.ComboBox_drucker)
        Me.GroupBox_Druck.Controls.Add(Me.btn_drucken)
        Me.GroupBox_Druck.Location = New System.Drawing.Point(12, 579)
        Me.GroupBox_Druck.Name = "GroupBox_Druck"
        Me.GroupBox_Druck.Size = New System.Drawing.Size(781, 63)
        Me.GroupBox_Druck.TabIndex = 76
        Me.GroupBox_Druck.TabStop = False
        '
        'CheckBox_aufA4komprimieren
        '
        Me.CheckBox_aufA4komprimieren.AutoSize = True
        Me.CheckBox_aufA4komprimieren.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_aufA4komprimieren.Location = New System.Drawing.Point(654, 28)
        Me.CheckBox_aufA4komprimieren.Name = "CheckBox_aufA4komprimieren"
        Me.CheckBox_aufA4komprimieren.Size = New System.Drawing.Size(158, 23)
        Me.CheckBox_aufA4komprimieren.TabIndex = 117
        Me.CheckBox_aufA4komprimieren.Text = "auf A4 komprimieren"
        Me.CheckBox_aufA4komprimieren.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label11.Location = New System.Drawing.Point(3, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 19)
        Me.Label11.TabIndex = 116
        Me.Label11.Text = "Drucker (A4):"
        '
        'ComboBox_drucker
        '
        Me.ComboBox_drucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_drucker.FormattingEnabled = True
        Me.ComboBox_drucker.Location = New System.Drawing.Point(99, 25)
        Me.ComboBox_drucker.Name = "ComboBox_drucker"
        Me.ComboBox_drucker.Size = New System.Drawing.Size(210, 27)
        Me.ComboBox_drucker.TabIndex = 115
        '
        'btn_drucken
        '
        Me.btn_drucken.BackColor = System.Drawing.Color.White
        Me.btn_drucken.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_drucken.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_drucken.Location = New System.Drawing.Point(318, 23)
        Me.btn_drucken.Name = "btn_drucken"
        Me.btn_drucken.Size = New System.Drawing.Size(330, 30)
        Me.btn_drucken.TabIndex = 113
        Me.btn_drucken.Text = "Tabellenanzeige Vorschau / drucken (teilweise)"
        Me.btn_drucken.UseVisualStyleBackColor = False
        '
        'frm_Aenderungsprotokoll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.GroupBox_Druck)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.ComboBox_Datenbank)
        Me.Controls.Add(Me.GroupBox_suche)
        Me.Controls.Add(Me.Panel_Tabelle)
        Me.Controls.Add(Me.GroupBox_Aufgaben)
        Me.Controls.Add(Me.Panel_weiss)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Aenderungsprotokoll"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ObsaLio Änderungsprotokoll"
        Me.Panel_weiss.ResumeLayout(False)
        Me.Panel_weiss.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Aufgaben.ResumeLayout(False)
        Me.GroupBox_Aufgaben.PerformLayout()
        CType(Me.DataGridView_Protokoll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Tabelle.ResumeLayout(False)
        Me.GroupBox_suche.ResumeLayout(False)
        Me.GroupBox_suche.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox_Druck.ResumeLayout(False)
        Me.GroupBox_Druck.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_weiss As Panel
    Friend WithEvents btn_verlassen As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents pic_xXunten1 As PictureBox
    Friend WithEvents GroupBox_Aufgaben As GroupBox
    Friend WithEvents RadioButton_jahr As RadioButton
    Friend WithEvents RadioButton_einzelner As RadioButton
    Friend WithEvents RadioButton_komplett As RadioButton
    Friend WithEvents Button6 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents MonthCalendar1 As MonthCalendar
    Friend WithEvents btn_Rechnungsnachdruck As Button
    Friend WithEvents DataGridView_Protokoll As DataGridView
    Friend WithEvents Panel_Tabelle As Panel
    Friend WithEvents GroupBox_suche As GroupBox
    Friend WithEvents btn_loeschen As Button
    Friend WithEvents btn_suchen As Button
    Friend WithEvents TextBox_Rechnungsnummer As TextBox
    Friend WithEvents TextBox_plu As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox_logeintrag As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents RadioButton_mehrere As RadioButton
    Friend WithEvents ComboBox_Jahr As ComboBox
    Friend WithEvents Label_enddatum As Label
    Friend WithEvents Label_startdatum As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ExportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CSVExportAngezeigteDatenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AngezeigteDatenAlsPDFDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckBox_Listmodus As CheckBox
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ComboBox_Datenbank As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents GroupBox_Druck As GroupBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBox_drucker As ComboBox
    Friend WithEvents btn_drucken As Button
    Friend WithEvents CheckBox_aufA4komprimieren As CheckBox
End Class
