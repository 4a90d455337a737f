<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_tagesabschluss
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_tagesabschluss))
        Me.GroupBox_Aufgaben = New System.Windows.Forms.GroupBox()
        Me.btn_Nachdruck = New System.Windows.Forms.Button()
        Me.btn_Abschluss = New System.Windows.Forms.Button()
        Me.btn_Zwischenbericht = New System.Windows.Forms.Button()
        Me.lbl_demo = New System.Windows.Forms.Label()
        Me.CheckBox_Details = New System.Windows.Forms.CheckBox()
        Me.Panel_Details = New System.Windows.Forms.Panel()
        Me.ComboBox_drucker = New System.Windows.Forms.ComboBox()
        Me.CheckBox_Bondrucker = New System.Windows.Forms.CheckBox()
        Me.btn_pdf = New System.Windows.Forms.Button()
        Me.Panel_DetailPunkte = New System.Windows.Forms.Panel()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.ComboBox_MaxZeichenAmBericht = New System.Windows.Forms.ComboBox()
        Me.btn_detailstandard = New System.Windows.Forms.Button()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBox_Freifeld = New System.Windows.Forms.CheckBox()
        Me.CheckBox_storni = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Stundenauswertung = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Warenkorb = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Artikeldetails = New System.Windows.Forms.CheckBox()
        Me.TextBox_Zusatztitel = New System.Windows.Forms.TextBox()
        Me.CheckBox_Zusatztitel = New System.Windows.Forms.CheckBox()
        Me.btn_erstellen = New System.Windows.Forms.Button()
        Me.panel_vorschau = New System.Windows.Forms.Panel()
        Me.btn_drucken = New System.Windows.Forms.Button()
        Me.ComboBox_Nachdruck = New System.Windows.Forms.ComboBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Panel_Tagab = New System.Windows.Forms.Panel()
        Me.LBL_Nachträglich = New System.Windows.Forms.Label()
        Me.ComboBox_nachtraeglich = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.lbl_nachdruck = New System.Windows.Forms.Label()
        Me.lbl_roteschrift = New System.Windows.Forms.Label()
        Me.Panel_TagAbAusgabe = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox_bon = New System.Windows.Forms.ComboBox()
        Me.ComboBox_A4 = New System.Windows.Forms.ComboBox()
        Me.Label_ShowDaten = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_DruckPDF = New System.Windows.Forms.Button()
        Me.btn_DruckBondrucker = New System.Windows.Forms.Button()
        Me.btn_DruckA4 = New System.Windows.Forms.Button()
        Me.btn_DruckAbbruch = New System.Windows.Forms.Button()
        Me.Panel_weiss = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_verlassen = New System.Windows.Forms.Button()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.Panel_keineDaten = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox_Aufgaben.SuspendLayout()
        Me.Panel_Details.SuspendLayout()
        Me.Panel_DetailPunkte.SuspendLayout()
        Me.Panel_Tagab.SuspendLayout()
        Me.Panel_TagAbAusgabe.SuspendLayout()
        Me.Panel_weiss.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_keineDaten.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_Aufgaben
        '
        Me.GroupBox_Aufgaben.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_Aufgaben.Controls.Add(Me.btn_Nachdruck)
        Me.GroupBox_Aufgaben.Controls.Add(Me.btn_Abschluss)
        Me.GroupBox_Aufgaben.Controls.Add(Me.btn_Zwischenbericht)
        Me.GroupBox_Aufgaben.Controls.Add(Me.lbl_demo)
        Me.GroupBox_Aufgaben.Controls.Add(Me.CheckBox_Details)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Panel_Details)
        Me.GroupBox_Aufgaben.Controls.Add(Me.ComboBox_Nachdruck)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton3)
        Me.GroupBox_Aufgaben.Controls.Add(Me.Panel_Tagab)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton2)
        Me.GroupBox_Aufgaben.Controls.Add(Me.RadioButton1)
        Me.GroupBox_Aufgaben.Controls.Add(Me.lbl_nachdruck)
        Me.GroupBox_Aufgaben.Controls.Add(Me.lbl_roteschrift)
        Me.GroupBox_Aufgaben.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_Aufgaben.Name = "GroupBox_Aufgaben"
        Me.GroupBox_Aufgaben.Size = New System.Drawing.Size(984, 618)
        Me.GroupBox_Aufgaben.TabIndex = 27
        Me.GroupBox_Aufgaben.TabStop = False
        '
        'btn_Nachdruck
        '
        Me.btn_Nachdruck.BackColor = System.Drawing.Color.White
        Me.btn_Nachdruck.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Nachdruck.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nachdruck.Location = New System.Drawing.Point(831, 19)
        Me.btn_Nachdruck.Name = "btn_Nachdruck"
        Me.btn_Nachdruck.Size = New System.Drawing.Size(143, 52)
        Me.btn_Nachdruck.TabIndex = 90
        Me.btn_Nachdruck.Text = "Nachdruck"
        Me.btn_Nachdruck.UseVisualStyleBackColor = False
        '
        'btn_Abschluss
        '
        Me.btn_Abschluss.BackColor = System.Drawing.Color.White
        Me.btn_Abschluss.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Abschluss.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Abschluss.Location = New System.Drawing.Point(682, 19)
        Me.btn_Abschluss.Name = "btn_Abschluss"
        Me.btn_Abschluss.Size = New System.Drawing.Size(143, 52)
        Me.btn_Abschluss.TabIndex = 89
        Me.btn_Abschluss.Text = "Tagesabschluss"
        Me.btn_Abschluss.UseVisualStyleBackColor = False
        '
        'btn_Zwischenbericht
        '
        Me.btn_Zwischenbericht.BackColor = System.Drawing.Color.White
        Me.btn_Zwischenbericht.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Zwischenbericht.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Zwischenbericht.ForeColor = System.Drawing.Color.Black
        Me.btn_Zwischenbericht.Location = New System.Drawing.Point(520, 19)
        Me.btn_Zwischenbericht.Name = "btn_Zwischenbericht"
        Me.btn_Zwischenbericht.Size = New System.Drawing.Size(156, 52)
        Me.btn_Zwischenbericht.TabIndex = 88
        Me.btn_Zwischenbericht.Text = "Zwischenbericht"
        Me.btn_Zwischenbericht.UseVisualStyleBackColor = False
        '
        'lbl_demo
        '
        Me.lbl_demo.AutoSize = True
        Me.lbl_demo.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_demo.ForeColor = System.Drawing.Color.Red
        Me.lbl_demo.Location = New System.Drawing.Point(250, -5)
        Me.lbl_demo.Name = "lbl_demo"
        Me.lbl_demo.Size = New System.Drawing.Size(527, 19)
        Me.lbl_demo.TabIndex = 87
        Me.lbl_demo.Text = "In der Demoversion werden die Z-Nummer und die Gesamtsumme verfälscht!"
        Me.lbl_demo.Visible = False
        '
        'CheckBox_Details
        '
        Me.CheckBox_Details.AutoSize = True
        Me.CheckBox_Details.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Details.Location = New System.Drawing.Point(771, 77)
        Me.CheckBox_Details.Name = "CheckBox_Details"
        Me.CheckBox_Details.Size = New System.Drawing.Size(207, 23)
        Me.CheckBox_Details.TabIndex = 84
        Me.CheckBox_Details.Text = "mit geänderter Detailauswahl"
        Me.CheckBox_Details.UseVisualStyleBackColor = True
        Me.CheckBox_Details.Visible = False
        '
        'Panel_Details
        '
        Me.Panel_Details.Controls.Add(Me.ComboBox_drucker)
        Me.Panel_Details.Controls.Add(Me.CheckBox_Bondrucker)
        Me.Panel_Details.Controls.Add(Me.btn_pdf)
        Me.Panel_Details.Controls.Add(Me.Panel_DetailPunkte)
        Me.Panel_Details.Controls.Add(Me.btn_erstellen)
        Me.Panel_Details.Controls.Add(Me.panel_vorschau)
        Me.Panel_Details.Controls.Add(Me.btn_drucken)
        Me.Panel_Details.Location = New System.Drawing.Point(6, 182)
        Me.Panel_Details.Name = "Panel_Details"
        Me.Panel_Details.Size = New System.Drawing.Size(971, 416)
        Me.Panel_Details.TabIndex = 83
        Me.Panel_Details.Visible = False
        '
        'ComboBox_drucker
        '
        Me.ComboBox_drucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_drucker.FormattingEnabled = True
        Me.ComboBox_drucker.Location = New System.Drawing.Point(726, 350)
        Me.ComboBox_drucker.Name = "ComboBox_drucker"
        Me.ComboBox_drucker.Size = New System.Drawing.Size(242, 27)
        Me.ComboBox_drucker.TabIndex = 52
        '
        'CheckBox_Bondrucker
        '
        Me.CheckBox_Bondrucker.AutoSize = True
        Me.CheckBox_Bondrucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Bondrucker.Location = New System.Drawing.Point(726, 327)
        Me.CheckBox_Bondrucker.Name = "CheckBox_Bondrucker"
        Me.CheckBox_Bondrucker.Size = New System.Drawing.Size(99, 23)
        Me.CheckBox_Bondrucker.TabIndex = 51
        Me.CheckBox_Bondrucker.Text = "Bondrucker"
        Me.CheckBox_Bondrucker.UseVisualStyleBackColor = True
        '
        'btn_pdf
        '
        Me.btn_pdf.BackColor = System.Drawing.Color.White
        Me.btn_pdf.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_pdf.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_pdf.Location = New System.Drawing.Point(850, 383)
        Me.btn_pdf.Name = "btn_pdf"
        Me.btn_pdf.Size = New System.Drawing.Size(118, 30)
        Me.btn_pdf.TabIndex = 47
        Me.btn_pdf.Text = "PDF anzeigen"
        Me.btn_pdf.UseVisualStyleBackColor = False
        '
        'Panel_DetailPunkte
        '
        Me.Panel_DetailPunkte.Controls.Add(Me.lbl8)
        Me.Panel_DetailPunkte.Controls.Add(Me.ComboBox_MaxZeichenAmBericht)
        Me.Panel_DetailPunkte.Controls.Add(Me.btn_detailstandard)
        Me.Panel_DetailPunkte.Controls.Add(Me.btn_ok)
        Me.Panel_DetailPunkte.Controls.Add(Me.Label10)
        Me.Panel_DetailPunkte.Controls.Add(Me.CheckBox_Freifeld)
        Me.Panel_DetailPunkte.Controls.Add(Me.CheckBox_storni)
        Me.Panel_DetailPunkte.Controls.Add(Me.CheckBox_Stundenauswertung)
        Me.Panel_DetailPunkte.Controls.Add(Me.CheckBox_Warenkorb)
        Me.Panel_DetailPunkte.Controls.Add(Me.CheckBox_Artikeldetails)
        Me.Panel_DetailPunkte.Controls.Add(Me.TextBox_Zusatztitel)
        Me.Panel_DetailPunkte.Controls.Add(Me.CheckBox_Zusatztitel)
        Me.Panel_DetailPunkte.Location = New System.Drawing.Point(8, 3)
        Me.Panel_DetailPunkte.Name = "Panel_DetailPunkte"
        Me.Panel_DetailPunkte.Size = New System.Drawing.Size(227, 367)
        Me.Panel_DetailPunkte.TabIndex = 46
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.lbl8.Location = New System.Drawing.Point(6, 250)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(162, 19)
        Me.lbl8.TabIndex = 87
        Me.lbl8.Text = "Max. Zeichen pro Artikel:"
        '
        'ComboBox_MaxZeichenAmBericht
        '
        Me.ComboBox_MaxZeichenAmBericht.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_MaxZeichenAmBericht.FormattingEnabled = True
        Me.ComboBox_MaxZeichenAmBericht.Items.AddRange(New Object() {"20", "50", "100", "255"})
        Me.ComboBox_MaxZeichenAmBericht.Location = New System.Drawing.Point(170, 247)
        Me.ComboBox_MaxZeichenAmBericht.Name = "ComboBox_MaxZeichenAmBericht"
        Me.ComboBox_MaxZeichenAmBericht.Size = New System.Drawing.Size(54, 27)
        Me.ComboBox_MaxZeichenAmBericht.TabIndex = 86
        '
        'btn_detailstandard
        '
        Me.btn_detailstandard.BackColor = System.Drawing.Color.White
        Me.btn_detailstandard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_detailstandard.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_detailstandard.Location = New System.Drawing.Point(3, 288)
        Me.btn_detailstandard.Name = "btn_detailstandard"
        Me.btn_detailstandard.Size = New System.Drawing.Size(221, 30)
        Me.btn_detailstandard.TabIndex = 85
        Me.btn_detailstandard.Text = "Details als Standard speichern"
        Me.btn_detailstandard.UseVisualStyleBackColor = False
        '
        'btn_ok
        '
        Me.btn_ok.BackColor = System.Drawing.Color.White
        Me.btn_ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ok.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_ok.Location = New System.Drawing.Point(189, 145)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(35, 23)
        Me.btn_ok.TabIndex = 84
        Me.btn_ok.Text = "ok"
        Me.btn_ok.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(223, 21)
        Me.Label10.TabIndex = 83
        Me.Label10.Text = "Druckdetails für den Bericht"
        '
        'CheckBox_Freifeld
        '
        Me.CheckBox_Freifeld.AutoSize = True
        Me.CheckBox_Freifeld.Checked = True
        Me.CheckBox_Freifeld.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Freifeld.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Freifeld.Location = New System.Drawing.Point(3, 217)
        Me.CheckBox_Freifeld.Name = "CheckBox_Freifeld"
        Me.CheckBox_Freifeld.Size = New System.Drawing.Size(221, 23)
        Me.CheckBox_Freifeld.TabIndex = 50
        Me.CheckBox_Freifeld.Text = "Freifeld unterhalb des Berichtes"
        Me.CheckBox_Freifeld.UseVisualStyleBackColor = True
        '
        'CheckBox_storni
        '
        Me.CheckBox_storni.AutoSize = True
        Me.CheckBox_storni.Checked = True
        Me.CheckBox_storni.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_storni.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_storni.Location = New System.Drawing.Point(3, 99)
        Me.CheckBox_storni.Name = "CheckBox_storni"
        Me.CheckBox_storni.Size = New System.Drawing.Size(198, 23)
        Me.CheckBox_storni.TabIndex = 0
        Me.CheckBox_storni.Text = "Artikelrücknahmen drucken"
        Me.CheckBox_storni.UseVisualStyleBackColor = True
        '
        'CheckBox_Stundenauswertung
        '
        Me.CheckBox_Stundenauswertung.AutoSize = True
        Me.CheckBox_Stundenauswertung.Checked = True
        Me.CheckBox_Stundenauswertung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Stundenauswertung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Stundenauswertung.Location = New System.Drawing.Point(3, 194)
        Me.CheckBox_Stundenauswertung.Name = "CheckBox_Stundenauswertung"
        Me.CheckBox_Stundenauswertung.Size = New System.Drawing.Size(206, 23)
        Me.CheckBox_Stundenauswertung.TabIndex = 45
        Me.CheckBox_Stundenauswertung.Text = "Stundenauswertung drucken"
        Me.CheckBox_Stundenauswertung.UseVisualStyleBackColor = True
        '
        'CheckBox_Warenkorb
        '
        Me.CheckBox_Warenkorb.AutoSize = True
        Me.CheckBox_Warenkorb.Checked = True
        Me.CheckBox_Warenkorb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Warenkorb.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Warenkorb.Location = New System.Drawing.Point(3, 171)
        Me.CheckBox_Warenkorb.Name = "CheckBox_Warenkorb"
        Me.CheckBox_Warenkorb.Size = New System.Drawing.Size(234, 23)
        Me.CheckBox_Warenkorb.TabIndex = 43
        Me.CheckBox_Warenkorb.Text = "Warenkorb Durchschnitt drucken"
        Me.CheckBox_Warenkorb.UseVisualStyleBackColor = True
        '
        'CheckBox_Artikeldetails
        '
        Me.CheckBox_Artikeldetails.AutoSize = True
        Me.CheckBox_Artikeldetails.Checked = True
        Me.CheckBox_Artikeldetails.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Artikeldetails.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Artikeldetails.Location = New System.Drawing.Point(3, 76)
        Me.CheckBox_Artikeldetails.Name = "CheckBox_Artikeldetails"
        Me.CheckBox_Artikeldetails.Size = New System.Drawing.Size(160, 23)
        Me.CheckBox_Artikeldetails.TabIndex = 3
        Me.CheckBox_Artikeldetails.Text = "Artikeldetails drucken"
        Me.CheckBox_Artikeldetails.UseVisualStyleBackColor = True
        '
        'TextBox_Zusatztitel
        '
        Me.TextBox_Zusatztitel.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Zusatztitel.Location = New System.Drawing.Point(20, 145)
        Me.TextBox_Zusatztitel.Name = "TextBox_Zusatztitel"
        Me.TextBox_Zusatztitel.Size = New System.Drawing.Size(163, 24)
        Me.TextBox_Zusatztitel.TabIndex = 42
        '
        'CheckBox_Zusatztitel
        '
        Me.CheckBox_Zusatztitel.AutoSize = True
        Me.CheckBox_Zusatztitel.Checked = True
        Me.CheckBox_Zusatztitel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Zusatztitel.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Zusatztitel.Location = New System.Drawing.Point(3, 122)
        Me.CheckBox_Zusatztitel.Name = "CheckBox_Zusatztitel"
        Me.CheckBox_Zusatztitel.Size = New System.Drawing.Size(148, 23)
        Me.CheckBox_Zusatztitel.TabIndex = 41
        Me.CheckBox_Zusatztitel.Text = "Zusatztitel drucken:"
        Me.CheckBox_Zusatztitel.UseVisualStyleBackColor = True
        '
        'btn_erstellen
        '
        Me.btn_erstellen.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_erstellen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_erstellen.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_erstellen.Location = New System.Drawing.Point(245, 328)
        Me.btn_erstellen.Name = "btn_erstellen"
        Me.btn_erstellen.Size = New System.Drawing.Size(475, 85)
        Me.btn_erstellen.TabIndex = 48
        Me.btn_erstellen.Text = "Tagesabschluss starten"
        Me.btn_erstellen.UseVisualStyleBackColor = False
        Me.btn_erstellen.Visible = False
        '
        'panel_vorschau
        '
        Me.panel_vorschau.BackColor = System.Drawing.Color.White
        Me.panel_vorschau.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel_vorschau.Location = New System.Drawing.Point(245, 3)
        Me.panel_vorschau.Name = "panel_vorschau"
        Me.panel_vorschau.Size = New System.Drawing.Size(723, 318)
        Me.panel_vorschau.TabIndex = 39
        '
        'btn_drucken
        '
        Me.btn_drucken.BackColor = System.Drawing.Color.White
        Me.btn_drucken.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_drucken.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_drucken.Location = New System.Drawing.Point(726, 383)
        Me.btn_drucken.Name = "btn_drucken"
        Me.btn_drucken.Size = New System.Drawing.Size(118, 30)
        Me.btn_drucken.TabIndex = 20
        Me.btn_drucken.Text = "Ansicht drucken"
        Me.btn_drucken.UseVisualStyleBackColor = False
        '
        'ComboBox_Nachdruck
        '
        Me.ComboBox_Nachdruck.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_Nachdruck.FormattingEnabled = True
        Me.ComboBox_Nachdruck.Location = New System.Drawing.Point(308, 75)
        Me.ComboBox_Nachdruck.Name = "ComboBox_Nachdruck"
        Me.ComboBox_Nachdruck.Size = New System.Drawing.Size(368, 27)
        Me.ComboBox_Nachdruck.TabIndex = 78
        Me.ComboBox_Nachdruck.Text = "[0012] 10.07.2014 05:00 - 11.07.2014 05:00"
        Me.ComboBox_Nachdruck.Visible = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton3.ForeColor = System.Drawing.Color.Black
        Me.RadioButton3.Location = New System.Drawing.Point(12, 76)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(280, 23)
        Me.RadioButton3.TabIndex = 77
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Tagesabschluss Nachdruck (Nr. / Datum)"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Panel_Tagab
        '
        Me.Panel_Tagab.Controls.Add(Me.LBL_Nachträglich)
        Me.Panel_Tagab.Controls.Add(Me.ComboBox_nachtraeglich)
        Me.Panel_Tagab.Controls.Add(Me.Label5)
        Me.Panel_Tagab.Location = New System.Drawing.Point(14, 113)
        Me.Panel_Tagab.Name = "Panel_Tagab"
        Me.Panel_Tagab.Size = New System.Drawing.Size(964, 54)
        Me.Panel_Tagab.TabIndex = 76
        Me.Panel_Tagab.Visible = False
        '
        'LBL_Nachträglich
        '
        Me.LBL_Nachträglich.AutoSize = True
        Me.LBL_Nachträglich.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Nachträglich.Location = New System.Drawing.Point(3, 17)
        Me.LBL_Nachträglich.Name = "LBL_Nachträglich"
        Me.LBL_Nachträglich.Size = New System.Drawing.Size(283, 25)
        Me.LBL_Nachträglich.TabIndex = 81
        Me.LBL_Nachträglich.Text = "5 nicht abgeschlossene Tage:"
        '
        'ComboBox_nachtraeglich
        '
        Me.ComboBox_nachtraeglich.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_nachtraeglich.FormattingEnabled = True
        Me.ComboBox_nachtraeglich.Location = New System.Drawing.Point(421, 21)
        Me.ComboBox_nachtraeglich.Name = "ComboBox_nachtraeglich"
        Me.ComboBox_nachtraeglich.Size = New System.Drawing.Size(539, 27)
        Me.ComboBox_nachtraeglich.TabIndex = 80
        Me.ComboBox_nachtraeglich.Text = "11.07.2014 05:00 - 14.07.2014 05:00"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(418, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(285, 19)
        Me.Label5.TabIndex = 82
        Me.Label5.Text = "Z-Nummer | erste Buchung - letzte Buchung"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton2.ForeColor = System.Drawing.Color.Black
        Me.RadioButton2.Location = New System.Drawing.Point(12, 51)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(121, 23)
        Me.RadioButton2.TabIndex = 75
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Tagesabschluss"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton1.ForeColor = System.Drawing.Color.Black
        Me.RadioButton1.Location = New System.Drawing.Point(12, 27)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(428, 23)
        Me.RadioButton1.TabIndex = 74
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Tageszwischenbericht seit dem letzten Tagesabschluss (X-Bericht)"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'lbl_nachdruck
        '
        Me.lbl_nachdruck.AutoSize = True
        Me.lbl_nachdruck.Font = New System.Drawing.Font("Microsoft YaHei UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_nachdruck.Location = New System.Drawing.Point(9, 134)
        Me.lbl_nachdruck.Name = "lbl_nachdruck"
        Me.lbl_nachdruck.Size = New System.Drawing.Size(345, 31)
        Me.lbl_nachdruck.TabIndex = 85
        Me.lbl_nachdruck.Text = "Tagesabschluss nachdrucken"
        Me.lbl_nachdruck.Visible = False
        '
        'lbl_roteschrift
        '
        Me.lbl_roteschrift.AutoSize = True
        Me.lbl_roteschrift.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.lbl_roteschrift.ForeColor = System.Drawing.Color.Red
        Me.lbl_roteschrift.Location = New System.Drawing.Point(165, 53)
        Me.lbl_roteschrift.Name = "lbl_roteschrift"
        Me.lbl_roteschrift.Size = New System.Drawing.Size(300, 19)
        Me.lbl_roteschrift.TabIndex = 86
        Me.lbl_roteschrift.Text = "/     Tagesabschlüsse verbuchend (Z-Abschluss)"
        Me.lbl_roteschrift.Visible = False
        '
        'Panel_TagAbAusgabe
        '
        Me.Panel_TagAbAusgabe.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel_TagAbAusgabe.Controls.Add(Me.Label7)
        Me.Panel_TagAbAusgabe.Controls.Add(Me.ComboBox_bon)
        Me.Panel_TagAbAusgabe.Controls.Add(Me.ComboBox_A4)
        Me.Panel_TagAbAusgabe.Controls.Add(Me.Label_ShowDaten)
        Me.Panel_TagAbAusgabe.Controls.Add(Me.Label6)
        Me.Panel_TagAbAusgabe.Controls.Add(Me.btn_DruckPDF)
        Me.Panel_TagAbAusgabe.Controls.Add(Me.btn_DruckBondrucker)
        Me.Panel_TagAbAusgabe.Controls.Add(Me.btn_DruckA4)
        Me.Panel_TagAbAusgabe.Controls.Add(Me.btn_DruckAbbruch)
        Me.Panel_TagAbAusgabe.Location = New System.Drawing.Point(1045, 24)
        Me.Panel_TagAbAusgabe.Name = "Panel_TagAbAusgabe"
        Me.Panel_TagAbAusgabe.Size = New System.Drawing.Size(909, 492)
        Me.Panel_TagAbAusgabe.TabIndex = 86
        Me.Panel_TagAbAusgabe.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(157, 366)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(147, 19)
        Me.Label7.TabIndex = 78
        Me.Label7.Text = "Reportdrucker wählen:"
        '
        'ComboBox_bon
        '
        Me.ComboBox_bon.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_bon.FormattingEnabled = True
        Me.ComboBox_bon.Location = New System.Drawing.Point(495, 363)
        Me.ComboBox_bon.Name = "ComboBox_bon"
        Me.ComboBox_bon.Size = New System.Drawing.Size(177, 27)
        Me.ComboBox_bon.TabIndex = 60
        '
        'ComboBox_A4
        '
        Me.ComboBox_A4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_A4.FormattingEnabled = True
        Me.ComboBox_A4.Location = New System.Drawing.Point(310, 363)
        Me.ComboBox_A4.Name = "ComboBox_A4"
        Me.ComboBox_A4.Size = New System.Drawing.Size(177, 27)
        Me.ComboBox_A4.TabIndex = 59
        '
        'Label_ShowDaten
        '
        Me.Label_ShowDaten.BackColor = System.Drawing.Color.Transparent
        Me.Label_ShowDaten.Font = New System.Drawing.Font("Microsoft YaHei UI", 20.25!)
        Me.Label_ShowDaten.Location = New System.Drawing.Point(128, 386)
        Me.Label_ShowDaten.Name = "Label_ShowDaten"
        Me.Label_ShowDaten.Size = New System.Drawing.Size(727, 86)
        Me.Label_ShowDaten.TabIndex = 58
        Me.Label_ShowDaten.Text = "Z-Nummer 1 | zeit von - zeit bis"
        Me.Label_ShowDaten.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft YaHei UI", 24.0!)
        Me.Label6.Location = New System.Drawing.Point(127, 188)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(728, 52)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Ausgabedrucker für den Tagesabschluss:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_DruckPDF
        '
        Me.btn_DruckPDF.BackColor = System.Drawing.Color.White
        Me.btn_DruckPDF.BackgroundImage = CType(resources.GetObject("btn_DruckPDF.BackgroundImage"), System.Drawing.Image)
        Me.btn_DruckPDF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_DruckPDF.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_DruckPDF.Image = My.Resources.Resources.pdf_button
        Me.btn_DruckPDF.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_DruckPDF.Location = New System.Drawing.Point(127, 257)
        Me.btn_DruckPDF.Name = "btn_DruckPDF"
        Me.btn_DruckPDF.Size = New System.Drawing.Size(177, 99)
        Me.btn_DruckPDF.TabIndex = 54
        Me.btn_DruckPDF.Text = "PDF anzeigen   "
        Me.btn_DruckPDF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_DruckPDF.UseVisualStyleBackColor = False
        '
        'btn_DruckBondrucker
        '
        Me.btn_DruckBondrucker.BackColor = System.Drawing.Color.White
        Me.btn_DruckBondrucker.BackgroundImage = CType(resources.GetObject("btn_DruckBondrucker.BackgroundImage"), System.Drawing.Image)
        Me.btn_DruckBondrucker.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_DruckBondrucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_DruckBondrucker.Image = My.Resources.Resources.bon_button
        Me.btn_DruckBondrucker.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_DruckBondrucker.Location = New System.Drawing.Point(495, 258)
        Me.btn_DruckBondrucker.Name = "btn_DruckBondrucker"
        Me.btn_DruckBondrucker.Size = New System.Drawing.Size(177, 99)
        Me.btn_DruckBondrucker.TabIndex = 53
        Me.btn_DruckBondrucker.Text = "Bon- " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "drucker"
        Me.btn_DruckBondrucker.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_DruckBondrucker.UseVisualStyleBackColor = False
        '
        'btn_DruckA4
        '
        Me.btn_DruckA4.BackColor = System.Drawing.Color.White
        Me.btn_DruckA4.BackgroundImage = CType(resources.GetObject("btn_DruckA4.BackgroundImage"), System.Drawing.Image)
        Me.btn_DruckA4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_DruckA4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_DruckA4.Image = My.Resources.Resources.A4_Button
        Me.btn_DruckA4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_DruckA4.Location = New System.Drawing.Point(310, 258)
        Me.btn_DruckA4.Name = "btn_DruckA4"
        Me.btn_DruckA4.Size = New System.Drawing.Size(177, 99)
        Me.btn_DruckA4.TabIndex = 52
        Me.btn_DruckA4.Text = "A4 Drucker  "
        Me.btn_DruckA4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_DruckA4.UseVisualStyleBackColor = False
        '
        'btn_DruckAbbruch
        '
        Me.btn_DruckAbbruch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_DruckAbbruch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_DruckAbbruch.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_DruckAbbruch.Location = New System.Drawing.Point(678, 257)
        Me.btn_DruckAbbruch.Name = "btn_DruckAbbruch"
        Me.btn_DruckAbbruch.Size = New System.Drawing.Size(177, 99)
        Me.btn_DruckAbbruch.TabIndex = 51
        Me.btn_DruckAbbruch.Text = "Abbrechen"
        Me.btn_DruckAbbruch.UseVisualStyleBackColor = False
        '
        'Panel_weiss
        '
        Me.Panel_weiss.BackColor = System.Drawing.Color.White
        Me.Panel_weiss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_weiss.Controls.Add(Me.Label1)
        Me.Panel_weiss.Controls.Add(Me.btn_verlassen)
        Me.Panel_weiss.Controls.Add(Me.pic_xXunten1)
        Me.Panel_weiss.Location = New System.Drawing.Point(-1, 636)
        Me.Panel_weiss.Name = "Panel_weiss"
        Me.Panel_weiss.Size = New System.Drawing.Size(1024, 150)
        Me.Panel_weiss.TabIndex = 26
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(259, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(351, 19)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Tagesbericht (X-Bericht) / Tagesabschluss (Z-Abschluss)"
        '
        'btn_verlassen
        '
        Me.btn_verlassen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_verlassen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_verlassen.Location = New System.Drawing.Point(809, 16)
        Me.btn_verlassen.Name = "btn_verlassen"
        Me.btn_verlassen.Size = New System.Drawing.Size(180, 34)
        Me.btn_verlassen.TabIndex = 14
        Me.btn_verlassen.Text = "verlassen"
        Me.btn_verlassen.UseVisualStyleBackColor = True
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(18, 17)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'Panel_keineDaten
        '
        Me.Panel_keineDaten.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel_keineDaten.Controls.Add(Me.Label9)
        Me.Panel_keineDaten.Location = New System.Drawing.Point(12, 8)
        Me.Panel_keineDaten.Name = "Panel_keineDaten"
        Me.Panel_keineDaten.Size = New System.Drawing.Size(235, 20)
        Me.Panel_keineDaten.TabIndex = 87
        Me.Panel_keineDaten.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft YaHei UI", 24.0!)
        Me.Label9.Location = New System.Drawing.Point(128, 138)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(728, 52)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "Keine Daten für einen Bericht vorhanden!"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_tagesabschluss
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1008, 705)
        Me.Controls.Add(Me.Panel_TagAbAusgabe)
        Me.Controls.Add(Me.Panel_keineDaten)
        Me.Controls.Add(Me.GroupBox_Aufgaben)
        Me.Controls.Add(Me.Panel_weiss)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_tagesabschluss"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio tägliche Berichte"
        Me.GroupBox_Aufgaben.ResumeLayout(False)
        Me.GroupBox_Aufgaben.PerformLayout()
        Me.Panel_Details.ResumeLayout(False)
        Me.Panel_Details.PerformLayout()
        Me.Panel_DetailPunkte.ResumeLayout(False)
        Me.Panel_DetailPunkte.PerformLayout()
        Me.Panel_Tagab.ResumeLayout(False)
        Me.Panel_Tagab.PerformLayout()
        Me.Panel_TagAbAusgabe.ResumeLayout(False)
        Me.Panel_TagAbAusgabe.PerformLayout()
        Me.Panel_weiss.ResumeLayout(False)
        Me.Panel_weiss.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_keineDaten.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_Aufgaben As System.Windows.Forms.GroupBox
    Friend WithEvents Panel_weiss As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_verlassen As System.Windows.Forms.Button
    Friend WithEvents pic_xXunten1 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox_Nachdruck As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel_Tagab As System.Windows.Forms.Panel
    Friend WithEvents ComboBox_nachtraeglich As System.Windows.Forms.ComboBox
    Friend WithEvents Panel_Details As System.Windows.Forms.Panel
    Friend WithEvents CheckBox_Artikeldetails As System.Windows.Forms.CheckBox
    Friend WithEvents btn_drucken As System.Windows.Forms.Button
    Friend WithEvents panel_vorschau As System.Windows.Forms.Panel
    Friend WithEvents CheckBox_Details As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Zusatztitel As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_Zusatztitel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Stundenauswertung As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Warenkorb As System.Windows.Forms.CheckBox
    Friend WithEvents Panel_DetailPunkte As System.Windows.Forms.Panel
    Friend WithEvents btn_pdf As System.Windows.Forms.Button
    Friend WithEvents lbl_nachdruck As System.Windows.Forms.Label
    Friend WithEvents LBL_Nachträglich As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_Freifeld As System.Windows.Forms.CheckBox
    Friend WithEvents btn_erstellen As System.Windows.Forms.Button
    Friend WithEvents CheckBox_Bondrucker As System.Windows.Forms.CheckBox
    Friend WithEvents Panel_TagAbAusgabe As System.Windows.Forms.Panel
    Friend WithEvents btn_DruckPDF As System.Windows.Forms.Button
    Friend WithEvents btn_DruckBondrucker As System.Windows.Forms.Button
    Friend WithEvents btn_DruckA4 As System.Windows.Forms.Button
    Friend WithEvents btn_DruckAbbruch As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label_ShowDaten As System.Windows.Forms.Label
    Friend WithEvents ComboBox_drucker As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_bon As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_A4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_roteschrift As System.Windows.Forms.Label
    Friend WithEvents Panel_keineDaten As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_detailstandard As System.Windows.Forms.Button
    Friend WithEvents lbl_demo As System.Windows.Forms.Label
    Friend WithEvents btn_Nachdruck As System.Windows.Forms.Button
    Friend WithEvents btn_Abschluss As System.Windows.Forms.Button
    Friend WithEvents btn_Zwischenbericht As System.Windows.Forms.Button
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_MaxZeichenAmBericht As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_storni As System.Windows.Forms.CheckBox
End Class
