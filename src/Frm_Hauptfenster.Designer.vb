Partial Class Frm_Hauptfenster
    Inherits System.Windows.Forms.Form

    '  HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    '  Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    '  Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Hauptfenster))
        Me.btn_tastatur = New System.Windows.Forms.Button()
        Me.btn_backoffice = New System.Windows.Forms.Button()
        Me.picturebox_obsaLio = New System.Windows.Forms.PictureBox()
        Me.ListView_Buchung = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip_Buchungszeile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PositionBearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeileLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RabattFürDiesePositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Artikelbezeichnung = New System.Windows.Forms.TextBox()
        Me.TextBox_Zusatztext = New System.Windows.Forms.TextBox()
        Me.TextBox_Preis = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_Menge = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_Kunde = New System.Windows.Forms.TextBox()
        Me.btn_steuer3 = New System.Windows.Forms.Button()
        Me.btn_steuer2 = New System.Windows.Forms.Button()
        Me.btn_steuer1 = New System.Windows.Forms.Button()
        Me.ComboBox_Steuersatz = New System.Windows.Forms.ComboBox()
        Me.btn_buchen = New System.Windows.Forms.Button()
        Me.Panel_weiss_oben = New System.Windows.Forms.Panel()
        Me.Panel_Schalter_oben = New System.Windows.Forms.Panel()
        Me.Button_Nachdruck = New System.Windows.Forms.Button()
        Me.Button_Gutschein = New System.Windows.Forms.Button()
        Me.Button_Rabatt = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lbl_auswahl = New System.Windows.Forms.Label()
        Me.btn_kartenzahlung = New System.Windows.Forms.Button()
        Me.btn_barzahlung = New System.Windows.Forms.Button()
        Me.btn_ueberweisung = New System.Windows.Forms.Button()
        Me.btn_steuer4 = New System.Windows.Forms.Button()
        Me.ListView_Artikel = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip_Artikel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ArtikeltasteKonfigurierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArtikeltasteLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeueArtikeltasteErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NachVorVerschiebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NachHintenVerschiebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KompletteHistoryLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label_Gesamtsumme = New System.Windows.Forms.Label()
        Me.Panel_Zahlarten = New System.Windows.Forms.Panel()
        Me.PictureBox_Suche = New System.Windows.Forms.PictureBox()
        Me.TextBox_Suche = New System.Windows.Forms.TextBox()
        Me.Button_Artikel = New System.Windows.Forms.Button()
        Me.Button_History = New System.Windows.Forms.Button()
        Me.PictureBox_Kundensuche = New System.Windows.Forms.PictureBox()
        Me.Label_Info = New System.Windows.Forms.Label()
        Me.PictureBox_Papierkorb = New System.Windows.Forms.PictureBox()
        Me.TextBox_GastSuche = New System.Windows.Forms.TextBox()
        Me.PictureBox_Preise = New System.Windows.Forms.PictureBox()
        Me.Timer_Kundenanzeige = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBox_KeinBelegUnter30 = New System.Windows.Forms.CheckBox()
        CType(Me.picturebox_obsaLio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_Buchungszeile.SuspendLayout()
        Me.Panel_weiss_oben.SuspendLayout()
        Me.Panel_Schalter_oben.SuspendLayout()
        Me.ContextMenuStrip_Artikel.SuspendLayout()
        Me.Panel_Zahlarten.SuspendLayout()
        CType(Me.PictureBox_Suche, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Kundensuche, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Papierkorb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Preise, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_tastatur
        '
        Me.btn_tastatur.BackColor = System.Drawing.Color.White
        Me.btn_tastatur.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_tastatur.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_tastatur.Image = My.Resources.Resources.keyboard
        Me.btn_tastatur.Location = New System.Drawing.Point(473, 3)
        Me.btn_tastatur.Name = "btn_tastatur"
        Me.btn_tastatur.Size = New System.Drawing.Size(114, 34)
        Me.btn_tastatur.TabIndex = 21
        Me.btn_tastatur.Text = " Tastatur"
        Me.btn_tastatur.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_tastatur.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_tastatur.UseVisualStyleBackColor = False
        '
        'btn_backoffice
        '
        Me.btn_backoffice.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btn_backoffice.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_backoffice.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_backoffice.ForeColor = System.Drawing.Color.White
        Me.btn_backoffice.Image = My.Resources.Resources.zahnrad_invertiert
        Me.btn_backoffice.Location = New System.Drawing.Point(350, 3)
        Me.btn_backoffice.Name = "btn_backoffice"
        Me.btn_backoffice.Size = New System.Drawing.Size(117, 34)
        Me.btn_backoffice.TabIndex = 20
        Me.btn_backoffice.Text = " Backoffice"
        Me.btn_backoffice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_backoffice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_backoffice.UseVisualStyleBackColor = False
        '
        'picturebox_obsaLio
        '
        Me.picturebox_obsaLio.Image = My.Resources.Resources.ObsaLio200
        Me.picturebox_obsaLio.InitialImage = My.Resources.Resources.ObsaLio200
        Me.picturebox_obsaLio.Location = New System.Drawing.Point(12, 13)
        Me.picturebox_obsaLio.Name = "picturebox_obsaLio"
        Me.picturebox_obsaLio.Size = New System.Drawing.Size(200, 29)
        Me.picturebox_obsaLio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picturebox_obsaLio.TabIndex = 3
        Me.picturebox_obsaLio.TabStop = False
        '
        'ListView_Buchung
        '
        Me.ListView_Buchung.AllowDrop = True
        Me.ListView_Buchung.ContextMenuStrip = Me.ContextMenuStrip_Buchungszeile
        Me.ListView_Buchung.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListView_Buchung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ListView_Buchung.FullRowSelect = True
        Me.ListView_Buchung.GridLines = True
        Me.ListView_Buchung.HideSelection = False
        Me.ListView_Buchung.Location = New System.Drawing.Point(512, 88)
        Me.ListView_Buchung.Name = "ListView_Buchung"
        Me.ListView_Buchung.Size = New System.Drawing.Size(479, 204)
        Me.ListView_Buchung.TabIndex = 16
        Me.ListView_Buchung.TabStop = False
        Me.ListView_Buchung.UseCompatibleStateImageBehavior = False
        Me.ListView_Buchung.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStrip_Buchungszeile
        '
        Me.ContextMenuStrip_Buchungszeile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PositionBearbeitenToolStripMenuItem, Me.ZeileLöschenToolStripMenuItem, Me.RabattFürDiesePositionToolStripMenuItem})
        Me.ContextMenuStrip_Buchungszeile.Name = "ContextMenuStrip_Buchungszeile"
        Me.ContextMenuStrip_Buchungszeile.Size = New System.Drawing.Size(203, 70)
        '
        'PositionBearbeitenToolStripMenuItem
        '
        Me.PositionBearbeitenToolStripMenuItem.Name = "PositionBearbeitenToolStripMenuItem"
        Me.PositionBearbeitenToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.PositionBearbeitenToolStripMenuItem.Text = "Position bearbeiten"
        Me.PositionBearbeitenToolStripMenuItem.Visible = False
        '
        'ZeileLöschenToolStripMenuItem
        '
        Me.ZeileLöschenToolStripMenuItem.Name = "ZeileLöschenToolStripMenuItem"
        Me.ZeileLöschenToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ZeileLöschenToolStripMenuItem.Text = "Position löschen"
        Me.ZeileLöschenToolStripMenuItem.Visible = False
        '
        'RabattFürDiesePositionToolStripMenuItem
        '
        Me.RabattFürDiesePositionToolStripMenuItem.Name = "RabattFürDiesePositionToolStripMenuItem"
        Me.RabattFürDiesePositionToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.RabattFürDiesePositionToolStripMenuItem.Text = "Rabatt für diese Position"
        Me.RabattFürDiesePositionToolStripMenuItem.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(14, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 19)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Artikel / Barcode:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(10, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(119, 19)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Artikel Zusatztext:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(45, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 19)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Preis brutto:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox_Artikelbezeichnung
        '
        Me.TextBox_Artikelbezeichnung.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBox_Artikelbezeichnung.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBox_Artikelbezeichnung.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_Artikelbezeichnung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Artikelbezeichnung.Location = New System.Drawing.Point(148, 88)
        Me.TextBox_Artikelbezeichnung.MaxLength = 75
        Me.TextBox_Artikelbezeichnung.Name = "TextBox_Artikelbezeichnung"
        Me.TextBox_Artikelbezeichnung.Size = New System.Drawing.Size(349, 24)
        Me.TextBox_Artikelbezeichnung.TabIndex = 2
        '
        'TextBox_Zusatztext
        '
        Me.TextBox_Zusatztext.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBox_Zusatztext.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBox_Zusatztext.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Zusatztext.Location = New System.Drawing.Point(148, 115)
        Me.TextBox_Zusatztext.MaxLength = 75
        Me.TextBox_Zusatztext.Name = "TextBox_Zusatztext"
        Me.TextBox_Zusatztext.Size = New System.Drawing.Size(349, 24)
        Me.TextBox_Zusatztext.TabIndex = 3
        '
        'TextBox_Preis
        '
        Me.TextBox_Preis.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_Preis.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Preis.Location = New System.Drawing.Point(148, 143)
        Me.TextBox_Preis.Name = "TextBox_Preis"
        Me.TextBox_Preis.Size = New System.Drawing.Size(70, 24)
        Me.TextBox_Preis.TabIndex = 4
        Me.TextBox_Preis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(377, 146)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 19)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Menge:"
        '
        'TextBox_Menge
        '
        Me.TextBox_Menge.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_Menge.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Menge.Location = New System.Drawing.Point(442, 143)
        Me.TextBox_Menge.MaxLength = 10
        Me.TextBox_Menge.Name = "TextBox_Menge"
        Me.TextBox_Menge.Size = New System.Drawing.Size(55, 24)
        Me.TextBox_Menge.TabIndex = 5
        Me.TextBox_Menge.Text = "1"
        Me.TextBox_Menge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(53, 175)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 19)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Steuersatz:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(46, 207)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 57)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Kunde /" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Rechnungs-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "empfänger:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox_Kunde
        '
        Me.TextBox_Kunde.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Kunde.Location = New System.Drawing.Point(148, 204)
        Me.TextBox_Kunde.MaxLength = 255
        Me.TextBox_Kunde.Multiline = True
        Me.TextBox_Kunde.Name = "TextBox_Kunde"
        Me.TextBox_Kunde.Size = New System.Drawing.Size(349, 103)
        Me.TextBox_Kunde.TabIndex = 11
        '
        'btn_steuer3
        '
        Me.btn_steuer3.BackColor = System.Drawing.Color.White
        Me.btn_steuer3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_steuer3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_steuer3.Location = New System.Drawing.Point(383, 171)
        Me.btn_steuer3.Name = "btn_steuer3"
        Me.btn_steuer3.Size = New System.Drawing.Size(55, 27)
        Me.btn_steuer3.TabIndex = 9
        Me.btn_steuer3.Text = "0%"
        Me.btn_steuer3.UseVisualStyleBackColor = False
        '
        'btn_steuer2
        '
        Me.btn_steuer2.BackColor = System.Drawing.Color.White
        Me.btn_steuer2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_steuer2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_steuer2.Location = New System.Drawing.Point(265, 171)
        Me.btn_steuer2.Name = "btn_steuer2"
        Me.btn_steuer2.Size = New System.Drawing.Size(55, 27)
        Me.btn_steuer2.TabIndex = 8
        Me.btn_steuer2.Text = "0%"
        Me.btn_steuer2.UseVisualStyleBackColor = False
        '
        'btn_steuer1
        '
        Me.btn_steuer1.BackColor = System.Drawing.Color.White
        Me.btn_steuer1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_steuer1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_steuer1.Location = New System.Drawing.Point(324, 171)
        Me.btn_steuer1.Name = "btn_steuer1"
        Me.btn_steuer1.Size = New System.Drawing.Size(55, 27)
        Me.btn_steuer1.TabIndex = 7
        Me.btn_steuer1.Text = "0%"
        Me.btn_steuer1.UseVisualStyleBackColor = False
        '
        'ComboBox_Steuersatz
        '
        Me.ComboBox_Steuersatz.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox_Steuersatz.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_Steuersatz.FormattingEnabled = True
        Me.ComboBox_Steuersatz.Location = New System.Drawing.Point(148, 171)
        Me.ComboBox_Steuersatz.Name = "ComboBox_Steuersatz"
        Me.ComboBox_Steuersatz.Size = New System.Drawing.Size(70, 27)
        Me.ComboBox_Steuersatz.TabIndex = 6
        Me.ComboBox_Steuersatz.Text = "20"
        '
        'btn_buchen
        '
        Me.btn_buchen.BackColor = System.Drawing.Color.White
        Me.btn_buchen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_buchen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_buchen.Image = My.Resources.Resources.aktualisieren1
        Me.btn_buchen.Location = New System.Drawing.Point(148, 312)
        Me.btn_buchen.Name = "btn_buchen"
        Me.btn_buchen.Size = New System.Drawing.Size(349, 49)
        Me.btn_buchen.TabIndex = 12
        Me.btn_buchen.Text = " Artikel buchen"
        Me.btn_buchen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_buchen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_buchen.UseVisualStyleBackColor = False
        '
        'Panel_weiss_oben
        '
        Me.Panel_weiss_oben.BackColor = System.Drawing.Color.White
        Me.Panel_weiss_oben.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_weiss_oben.Controls.Add(Me.Panel_Schalter_oben)
        Me.Panel_weiss_oben.Controls.Add(Me.picturebox_obsaLio)
        Me.Panel_weiss_oben.Location = New System.Drawing.Point(-1, -1)
        Me.Panel_weiss_oben.Name = "Panel_weiss_oben"
        Me.Panel_weiss_oben.Size = New System.Drawing.Size(1144, 61)
        Me.Panel_weiss_oben.TabIndex = 38
        '
        'Panel_Schalter_oben
        '
        Me.Panel_Schalter_oben.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Schalter_oben.Controls.Add(Me.Button_Nachdruck)
        Me.Panel_Schalter_oben.Controls.Add(Me.Button_Gutschein)
        Me.Panel_Schalter_oben.Controls.Add(Me.Button_Rabatt)
        Me.Panel_Schalter_oben.Controls.Add(Me.btn_tastatur)
        Me.Panel_Schalter_oben.Controls.Add(Me.btn_backoffice)
        Me.Panel_Schalter_oben.Location = New System.Drawing.Point(383, 5)
        Me.Panel_Schalter_oben.Name = "Panel_Schalter_oben"
        Me.Panel_Schalter_oben.Size = New System.Drawing.Size(604, 45)
        Me.Panel_Schalter_oben.TabIndex = 47
        '
        'Button_Nachdruck
        '
        Me.Button_Nachdruck.BackColor = System.Drawing.Color.White
        Me.Button_Nachdruck.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_Nachdruck.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_Nachdruck.Image = My.Resources.Resources.icon_drucker_weisserhintergrund
        Me.Button_Nachdruck.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Nachdruck.Location = New System.Drawing.Point(3, 3)
        Me.Button_Nachdruck.Name = "Button_Nachdruck"
        Me.Button_Nachdruck.Size = New System.Drawing.Size(123, 34)
        Me.Button_Nachdruck.TabIndex = 17
        Me.Button_Nachdruck.Text = " Nachdruck"
        Me.Button_Nachdruck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Nachdruck.UseVisualStyleBackColor = False
        '
        'Button_Gutschein
        '
        Me.Button_Gutschein.BackColor = System.Drawing.Color.White
        Me.Button_Gutschein.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_Gutschein.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_Gutschein.Image = My.Resources.Resources.Button_neuefunktionen
        Me.Button_Gutschein.Location = New System.Drawing.Point(132, 3)
        Me.Button_Gutschein.Name = "Button_Gutschein"
        Me.Button_Gutschein.Size = New System.Drawing.Size(106, 34)
        Me.Button_Gutschein.TabIndex = 18
        Me.Button_Gutschein.Text = " Gutschein"
        Me.Button_Gutschein.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Gutschein.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Gutschein.UseVisualStyleBackColor = False
        '
        'Button_Rabatt
        '
        Me.Button_Rabatt.BackColor = System.Drawing.Color.White
        Me.Button_Rabatt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_Rabatt.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_Rabatt.Image = My.Resources.Resources.stern
        Me.Button_Rabatt.Location = New System.Drawing.Point(244, 3)
        Me.Button_Rabatt.Name = "Button_Rabatt"
        Me.Button_Rabatt.Size = New System.Drawing.Size(100, 34)
        Me.Button_Rabatt.TabIndex = 19
        Me.Button_Rabatt.Text = " Rabatt"
        Me.Button_Rabatt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Rabatt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Rabatt.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(508, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(159, 19)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Aktuell gebuchte Artikel:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_auswahl
        '
        Me.lbl_auswahl.AutoSize = True
        Me.lbl_auswahl.BackColor = System.Drawing.Color.Transparent
        Me.lbl_auswahl.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.lbl_auswahl.ForeColor = System.Drawing.Color.Black
        Me.lbl_auswahl.Location = New System.Drawing.Point(934, 66)
        Me.lbl_auswahl.Name = "lbl_auswahl"
        Me.lbl_auswahl.Size = New System.Drawing.Size(60, 19)
        Me.lbl_auswahl.TabIndex = 41
        Me.lbl_auswahl.Text = "Auswahl"
        Me.lbl_auswahl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl_auswahl.Visible = False
        '
        'btn_kartenzahlung
        '
        Me.btn_kartenzahlung.BackColor = System.Drawing.Color.White
        Me.btn_kartenzahlung.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_kartenzahlung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_kartenzahlung.Image = My.Resources.Resources.icon_drucker_weisserhintergrund
        Me.btn_kartenzahlung.Location = New System.Drawing.Point(165, 2)
        Me.btn_kartenzahlung.Name = "btn_kartenzahlung"
        Me.btn_kartenzahlung.Size = New System.Drawing.Size(158, 39)
        Me.btn_kartenzahlung.TabIndex = 14
        Me.btn_kartenzahlung.Text = " Kartenzahlung"
        Me.btn_kartenzahlung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_kartenzahlung.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_kartenzahlung.UseVisualStyleBackColor = False
        '
        'btn_barzahlung
        '
        Me.btn_barzahlung.BackColor = System.Drawing.Color.White
        Me.btn_barzahlung.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_barzahlung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_barzahlung.Image = My.Resources.Resources.icon_drucker_weisserhintergrund
        Me.btn_barzahlung.Location = New System.Drawing.Point(3, 2)
        Me.btn_barzahlung.Name = "btn_barzahlung"
        Me.btn_barzahlung.Size = New System.Drawing.Size(158, 39)
        Me.btn_barzahlung.TabIndex = 13
        Me.btn_barzahlung.Text = " Barzahlung"
        Me.btn_barzahlung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_barzahlung.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_barzahlung.UseVisualStyleBackColor = False
        '
        'btn_ueberweisung
        '
        Me.btn_ueberweisung.BackColor = System.Drawing.Color.White
        Me.btn_ueberweisung.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_ueberweisung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_ueberweisung.Image = My.Resources.Resources.icon_drucker_weisserhintergrund
        Me.btn_ueberweisung.Location = New System.Drawing.Point(327, 2)
        Me.btn_ueberweisung.Name = "btn_ueberweisung"
        Me.btn_ueberweisung.Size = New System.Drawing.Size(158, 39)
        Me.btn_ueberweisung.TabIndex = 15
        Me.btn_ueberweisung.Text = " Überweisung"
        Me.btn_ueberweisung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_ueberweisung.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_ueberweisung.UseVisualStyleBackColor = False
        '
        'btn_steuer4
        '
        Me.btn_steuer4.BackColor = System.Drawing.Color.White
        Me.btn_steuer4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_steuer4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_steuer4.Location = New System.Drawing.Point(442, 171)
        Me.btn_steuer4.Name = "btn_steuer4"
        Me.btn_steuer4.Size = New System.Drawing.Size(55, 27)
        Me.btn_steuer4.TabIndex = 10
        Me.btn_steuer4.Text = "0%"
        Me.btn_steuer4.UseVisualStyleBackColor = False
        '
        'ListView_Artikel
        '
        Me.ListView_Artikel.AllowDrop = True
        Me.ListView_Artikel.BackColor = System.Drawing.Color.White
        Me.ListView_Artikel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView_Artikel.CausesValidation = False
        Me.ListView_Artikel.ContextMenuStrip = Me.ContextMenuStrip_Artikel
        Me.ListView_Artikel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListView_Artikel.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ListView_Artikel.HideSelection = False
        Me.ListView_Artikel.LargeImageList = Me.ImageList1
        Me.ListView_Artikel.Location = New System.Drawing.Point(14, 371)
        Me.ListView_Artikel.MultiSelect = False
        Me.ListView_Artikel.Name = "ListView_Artikel"
        Me.ListView_Artikel.Size = New System.Drawing.Size(977, 182)
        Me.ListView_Artikel.TabIndex = 43
        Me.ListView_Artikel.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip_Artikel
        '
        Me.ContextMenuStrip_Artikel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArtikeltasteKonfigurierenToolStripMenuItem, Me.ArtikeltasteLöschenToolStripMenuItem, Me.NeueArtikeltasteErstellenToolStripMenuItem, Me.NachVorVerschiebenToolStripMenuItem, Me.NachHintenVerschiebenToolStripMenuItem, Me.KompletteHistoryLöschenToolStripMenuItem})
        Me.ContextMenuStrip_Artikel.Name = "ContextMenuStrip_Artikel"
        Me.ContextMenuStrip_Artikel.Size = New System.Drawing.Size(266, 136)
        '
        'ArtikeltasteKonfigurierenToolStripMenuItem
        '
        Me.ArtikeltasteKonfigurierenToolStripMenuItem.Name = "ArtikeltasteKonfigurierenToolStripMenuItem"
        Me.ArtikeltasteKonfigurierenToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ArtikeltasteKonfigurierenToolStripMenuItem.Text = "konfigurieren"
        '
        'ArtikeltasteLöschenToolStripMenuItem
        '
        Me.ArtikeltasteLöschenToolStripMenuItem.Name = "ArtikeltasteLöschenToolStripMenuItem"
        Me.ArtikeltasteLöschenToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ArtikeltasteLöschenToolStripMenuItem.Text = "löschen"
        '
        'NeueArtikeltasteErstellenToolStripMenuItem
        '
        Me.NeueArtikeltasteErstellenToolStripMenuItem.Name = "NeueArtikeltasteErstellenToolStripMenuItem"
        Me.NeueArtikeltasteErstellenToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.NeueArtikeltasteErstellenToolStripMenuItem.Text = "neu"
        '
        'NachVorVerschiebenToolStripMenuItem
        '
        Me.NachVorVerschiebenToolStripMenuItem.Name = "NachVorVerschiebenToolStripMenuItem"
        Me.NachVorVerschiebenToolStripMenuItem.ShortcutKeys = CType((((System.Windows.Forms.Keys.LButton Or System.Windows.Forms.Keys.MButton) _
            Or System.Windows.Forms.Keys.Space) _
            Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.NachVorVerschiebenToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.NachVorVerschiebenToolStripMenuItem.Text = "nach links verschieben"
        '
        'NachHintenVerschiebenToolStripMenuItem
        '
        Me.NachHintenVerschiebenToolStripMenuItem.Name = "NachHintenVerschiebenToolStripMenuItem"
        Me.NachHintenVerschiebenToolStripMenuItem.ShortcutKeys = CType(((((System.Windows.Forms.Keys.LButton Or System.Windows.Forms.Keys.RButton) _
            Or System.Windows.Forms.Keys.MButton) _
            Or System.Windows.Forms.Keys.Space) _
            Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me.NachHintenVerschiebenToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.NachHintenVerschiebenToolStripMenuItem.Text = "nach rechts verschieben"
        '
        'KompletteHistoryLöschenToolStripMenuItem
        '
        Me.KompletteHistoryLöschenToolStripMenuItem.Name = "KompletteHistoryLöschenToolStripMenuItem"
        Me.KompletteHistoryLöschenToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.KompletteHistoryLöschenToolStripMenuItem.Text = "Komplette History löschen"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label_Gesamtsumme
        '
        Me.Label_Gesamtsumme.AutoSize = True
        Me.Label_Gesamtsumme.BackColor = System.Drawing.Color.Transparent
        Me.Label_Gesamtsumme.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Gesamtsumme.ForeColor = System.Drawing.Color.Black
        Me.Label_Gesamtsumme.Location = New System.Drawing.Point(508, 295)
        Me.Label_Gesamtsumme.Name = "Label_Gesamtsumme"
        Me.Label_Gesamtsumme.Size = New System.Drawing.Size(121, 19)
        Me.Label_Gesamtsumme.TabIndex = 44
        Me.Label_Gesamtsumme.Text = "Gesamt 0,00 EUR"
        Me.Label_Gesamtsumme.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel_Zahlarten
        '
        Me.Panel_Zahlarten.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Zahlarten.Controls.Add(Me.btn_kartenzahlung)
        Me.Panel_Zahlarten.Controls.Add(Me.btn_barzahlung)
        Me.Panel_Zahlarten.Controls.Add(Me.btn_ueberweisung)
        Me.Panel_Zahlarten.Location = New System.Drawing.Point(506, 320)
        Me.Panel_Zahlarten.Name = "Panel_Zahlarten"
        Me.Panel_Zahlarten.Size = New System.Drawing.Size(487, 46)
        Me.Panel_Zahlarten.TabIndex = 45
        '
        'PictureBox_Suche
        '
        Me.PictureBox_Suche.Image = My.Resources.Resources.lupegross
        Me.PictureBox_Suche.Location = New System.Drawing.Point(960, 382)
        Me.PictureBox_Suche.Name = "PictureBox_Suche"
        Me.PictureBox_Suche.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox_Suche.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Suche.TabIndex = 48
        Me.PictureBox_Suche.TabStop = False
        '
        'TextBox_Suche
        '
        Me.TextBox_Suche.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBox_Suche.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBox_Suche.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_Suche.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Suche.Location = New System.Drawing.Point(791, 379)
        Me.TextBox_Suche.MaxLength = 75
        Me.TextBox_Suche.Name = "TextBox_Suche"
        Me.TextBox_Suche.Size = New System.Drawing.Size(163, 24)
        Me.TextBox_Suche.TabIndex = 49
        Me.TextBox_Suche.Visible = False
        '
        'Button_Artikel
        '
        Me.Button_Artikel.BackColor = System.Drawing.Color.White
        Me.Button_Artikel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_Artikel.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Artikel.Location = New System.Drawing.Point(14, 349)
        Me.Button_Artikel.Name = "Button_Artikel"
        Me.Button_Artikel.Size = New System.Drawing.Size(60, 23)
        Me.Button_Artikel.TabIndex = 22
        Me.Button_Artikel.Text = "Artikel"
        Me.Button_Artikel.UseVisualStyleBackColor = False
        '
        'Button_History
        '
        Me.Button_History.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_History.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_History.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_History.Location = New System.Drawing.Point(73, 349)
        Me.Button_History.Name = "Button_History"
        Me.Button_History.Size = New System.Drawing.Size(69, 23)
        Me.Button_History.TabIndex = 23
        Me.Button_History.Text = "History"
        Me.Button_History.UseVisualStyleBackColor = False
        '
        'PictureBox_Kundensuche
        '
        Me.PictureBox_Kundensuche.Image = My.Resources.Resources.lupegross
        Me.PictureBox_Kundensuche.InitialImage = My.Resources.Resources.ObsaLio200
        Me.PictureBox_Kundensuche.Location = New System.Drawing.Point(471, 212)
        Me.PictureBox_Kundensuche.Name = "PictureBox_Kundensuche"
        Me.PictureBox_Kundensuche.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox_Kundensuche.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Kundensuche.TabIndex = 52
        Me.PictureBox_Kundensuche.TabStop = False
        '
        'Label_Info
        '
        Me.Label_Info.AutoSize = True
        Me.Label_Info.BackColor = System.Drawing.Color.Transparent
        Me.Label_Info.Font = New System.Drawing.Font("Microsoft YaHei UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Info.ForeColor = System.Drawing.Color.Gray
        Me.Label_Info.Location = New System.Drawing.Point(14, 547)
        Me.Label_Info.Name = "Label_Info"
        Me.Label_Info.Size = New System.Drawing.Size(304, 16)
        Me.Label_Info.TabIndex = 53
        Me.Label_Info.Text = "Max. Artikel: 150 | Vollversion | Kassen-ID: 00000451245.1"
        '
        'PictureBox_Papierkorb
        '
        Me.PictureBox_Papierkorb.Image = My.Resources.Resources.papierkorbschwarz16hoch
        Me.PictureBox_Papierkorb.Location = New System.Drawing.Point(477, 92)
        Me.PictureBox_Papierkorb.Name = "PictureBox_Papierkorb"
        Me.PictureBox_Papierkorb.Size = New System.Drawing.Size(14, 16)
        Me.PictureBox_Papierkorb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Papierkorb.TabIndex = 54
        Me.PictureBox_Papierkorb.TabStop = False
        '
        'TextBox_GastSuche
        '
        Me.TextBox_GastSuche.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBox_GastSuche.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBox_GastSuche.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_GastSuche.Location = New System.Drawing.Point(157, 209)
        Me.TextBox_GastSuche.MaxLength = 75
        Me.TextBox_GastSuche.Name = "TextBox_GastSuche"
        Me.TextBox_GastSuche.Size = New System.Drawing.Size(308, 24)
        Me.TextBox_GastSuche.TabIndex = 55
        Me.TextBox_GastSuche.Visible = False
        '
        'PictureBox_Preise
        '
        Me.PictureBox_Preise.Image = My.Resources.Resources.Button_neuefunktionen
        Me.PictureBox_Preise.Location = New System.Drawing.Point(961, 408)
        Me.PictureBox_Preise.Name = "PictureBox_Preise"
        Me.PictureBox_Preise.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox_Preise.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Preise.TabIndex = 56
        Me.PictureBox_Preise.TabStop = False
        '
        'Timer_Kundenanzeige
        '
        Me.Timer_Kundenanzeige.Interval = 20000
        '
        'CheckBox_KeinBelegUnter30
        '
        Me.CheckBox_KeinBelegUnter30.AutoSize = True
        Me.CheckBox_KeinBelegUnter30.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_KeinBelegUnter30.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_KeinBelegUnter30.Location = New System.Drawing.Point(671, 295)
        Me.CheckBox_KeinBelegUnter30.Name = "CheckBox_KeinBelegUnter30"
        Me.CheckBox_KeinBelegUnter30.Size = New System.Drawing.Size(215, 23)
        Me.CheckBox_KeinBelegUnter30.TabIndex = 489
        Me.CheckBox_KeinBelegUnter30.Text = "Kein Belegdruck unter 35 Euro"
        Me.CheckBox_KeinBelegUnter30.UseVisualStyleBackColor = False
        '
        'Frm_Hauptfenster
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1008, 561)
        Me.Controls.Add(Me.CheckBox_KeinBelegUnter30)
        Me.Controls.Add(Me.PictureBox_Preise)
        Me.Controls.Add(Me.TextBox_GastSuche)
        Me.Controls.Add(Me.PictureBox_Papierkorb)
        Me.Controls.Add(Me.PictureBox_Kundensuche)
        Me.Controls.Add(Me.Button_History)
        Me.Controls.Add(Me.Button_Artikel)
        Me.Controls.Add(Me.TextBox_Suche)
        Me.Controls.Add(Me.PictureBox_Suche)
        Me.Controls.Add(Me.Panel_Zahlarten)
        Me.Controls.Add(Me.Label_Gesamtsumme)
        Me.Controls.Add(Me.ListView_Artikel)
        Me.Controls.Add(Me.ListView_Buchung)
        Me.Controls.Add(Me.btn_buchen)
        Me.Controls.Add(Me.btn_steuer4)
        Me.Controls.Add(Me.btn_steuer3)
        Me.Controls.Add(Me.btn_steuer2)
        Me.Controls.Add(Me.lbl_auswahl)
        Me.Controls.Add(Me.btn_steuer1)
        Me.Controls.Add(Me.ComboBox_Steuersatz)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox_Menge)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox_Preis)
        Me.Controls.Add(Me.Panel_weiss_oben)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox_Zusatztext)
        Me.Controls.Add(Me.TextBox_Kunde)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox_Artikelbezeichnung)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label_Info)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1024, 600)
        Me.Name = "Frm_Hauptfenster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ObsaLio - Kassensoftware"
        CType(Me.picturebox_obsaLio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_Buchungszeile.ResumeLayout(False)
        Me.Panel_weiss_oben.ResumeLayout(False)
        Me.Panel_weiss_oben.PerformLayout()
        Me.Panel_Schalter_oben.ResumeLayout(False)
        Me.ContextMenuStrip_Artikel.ResumeLayout(False)
        Me.Panel_Zahlarten.ResumeLayout(False)
        CType(Me.PictureBox_Suche, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Kundensuche, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Papierkorb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Preise, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
