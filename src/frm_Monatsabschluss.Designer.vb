<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Monatsabschluss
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Monatsabschluss))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.ComboBox_Nachdruck = New System.Windows.Forms.ComboBox()
        Me.btn_schließen = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel_vorschau = New System.Windows.Forms.Panel()
        Me.CheckBox_Bondrucker = New System.Windows.Forms.CheckBox()
        Me.ComboBox_drucker = New System.Windows.Forms.ComboBox()
        Me.btn_drucken = New System.Windows.Forms.Button()
        Me.btn_PDF = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_vonTag = New System.Windows.Forms.ComboBox()
        Me.ComboBox_bisTag = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn_erstellen = New System.Windows.Forms.Button()
        Me.Panel_MonAbAusgabe = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox_bon = New System.Windows.Forms.ComboBox()
        Me.ComboBox_A4 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_DruckPDF = New System.Windows.Forms.Button()
        Me.btn_DruckBondrucker = New System.Windows.Forms.Button()
        Me.btn_DruckA4 = New System.Windows.Forms.Button()
        Me.btn_DruckAbbruch = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.ComboBox_MaxZeichenAmBericht = New System.Windows.Forms.ComboBox()
        Me.checkbox_keineArtikel = New System.Windows.Forms.CheckBox()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_MonAbAusgabe.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.ComboBox_Nachdruck)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_schließen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label1)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label8)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 430)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(820, 82)
        Me.Panel_Grundeinstellungen.TabIndex = 102
        '
        'ComboBox_Nachdruck
        '
        Me.ComboBox_Nachdruck.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_Nachdruck.FormattingEnabled = True
        Me.ComboBox_Nachdruck.Location = New System.Drawing.Point(486, 30)
        Me.ComboBox_Nachdruck.Name = "ComboBox_Nachdruck"
        Me.ComboBox_Nachdruck.Size = New System.Drawing.Size(203, 27)
        Me.ComboBox_Nachdruck.TabIndex = 123
        '
        'btn_schließen
        '
        Me.btn_schließen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_schließen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_schließen.Location = New System.Drawing.Point(712, 25)
        Me.btn_schließen.Name = "btn_schließen"
        Me.btn_schließen.Size = New System.Drawing.Size(68, 33)
        Me.btn_schließen.TabIndex = 8
        Me.btn_schließen.Text = "Ok"
        Me.btn_schließen.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(482, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 19)
        Me.Label1.TabIndex = 124
        Me.Label1.Text = "Nachdruck:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label8.Location = New System.Drawing.Point(231, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(249, 19)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Wochen-, Monats- oder Saisonbericht "
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(16, 25)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(195, 25)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Periodischer Bericht"
        '
        'Panel_vorschau
        '
        Me.Panel_vorschau.BackColor = System.Drawing.Color.White
        Me.Panel_vorschau.Location = New System.Drawing.Point(12, 76)
        Me.Panel_vorschau.Name = "Panel_vorschau"
        Me.Panel_vorschau.Size = New System.Drawing.Size(785, 290)
        Me.Panel_vorschau.TabIndex = 103
        '
        'CheckBox_Bondrucker
        '
        Me.CheckBox_Bondrucker.AutoSize = True
        Me.CheckBox_Bondrucker.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Bondrucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Bondrucker.Location = New System.Drawing.Point(12, 372)
        Me.CheckBox_Bondrucker.Name = "CheckBox_Bondrucker"
        Me.CheckBox_Bondrucker.Size = New System.Drawing.Size(99, 23)
        Me.CheckBox_Bondrucker.TabIndex = 108
        Me.CheckBox_Bondrucker.Text = "Bondrucker"
        Me.CheckBox_Bondrucker.UseVisualStyleBackColor = False
        '
        'ComboBox_drucker
        '
        Me.ComboBox_drucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_drucker.FormattingEnabled = True
        Me.ComboBox_drucker.Location = New System.Drawing.Point(76, 395)
        Me.ComboBox_drucker.Name = "ComboBox_drucker"
        Me.ComboBox_drucker.Size = New System.Drawing.Size(209, 27)
        Me.ComboBox_drucker.TabIndex = 106
        '
        'btn_drucken
        '
        Me.btn_drucken.BackColor = System.Drawing.Color.White
        Me.btn_drucken.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_drucken.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_drucken.Location = New System.Drawing.Point(591, 372)
        Me.btn_drucken.Name = "btn_drucken"
        Me.btn_drucken.Size = New System.Drawing.Size(98, 52)
        Me.btn_drucken.TabIndex = 105
        Me.btn_drucken.Text = "Ansicht drucken"
        Me.btn_drucken.UseVisualStyleBackColor = False
        '
        'btn_PDF
        '
        Me.btn_PDF.BackColor = System.Drawing.Color.White
        Me.btn_PDF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_PDF.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_PDF.Location = New System.Drawing.Point(695, 372)
        Me.btn_PDF.Name = "btn_PDF"
        Me.btn_PDF.Size = New System.Drawing.Size(102, 52)
        Me.btn_PDF.TabIndex = 104
        Me.btn_PDF.Text = "Als PDF anzeigen"
        Me.btn_PDF.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(9, 398)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 19)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Drucker:"
        '
        'ComboBox_vonTag
        '
        Me.ComboBox_vonTag.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_vonTag.FormattingEnabled = True
        Me.ComboBox_vonTag.Location = New System.Drawing.Point(392, 10)
        Me.ComboBox_vonTag.Name = "ComboBox_vonTag"
        Me.ComboBox_vonTag.Size = New System.Drawing.Size(405, 27)
        Me.ComboBox_vonTag.TabIndex = 116
        '
        'ComboBox_bisTag
        '
        Me.ComboBox_bisTag.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_bisTag.FormattingEnabled = True
        Me.ComboBox_bisTag.Location = New System.Drawing.Point(392, 41)
        Me.ComboBox_bisTag.Name = "ComboBox_bisTag"
        Me.ComboBox_bisTag.Size = New System.Drawing.Size(405, 27)
        Me.ComboBox_bisTag.TabIndex = 117
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(325, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 19)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "von Tag:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(331, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 19)
        Me.Label4.TabIndex = 119
        Me.Label4.Text = "bis Tag:"
        '
        'btn_erstellen
        '
        Me.btn_erstellen.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_erstellen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_erstellen.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_erstellen.Location = New System.Drawing.Point(291, 372)
        Me.btn_erstellen.Name = "btn_erstellen"
        Me.btn_erstellen.Size = New System.Drawing.Size(294, 52)
        Me.btn_erstellen.TabIndex = 120
        Me.btn_erstellen.Text = "Periodischen Bericht erstellen und Periode speichern"
        Me.btn_erstellen.UseVisualStyleBackColor = False
        '
        'Panel_MonAbAusgabe
        '
        Me.Panel_MonAbAusgabe.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel_MonAbAusgabe.Controls.Add(Me.Label7)
        Me.Panel_MonAbAusgabe.Controls.Add(Me.ComboBox_bon)
        Me.Panel_MonAbAusgabe.Controls.Add(Me.ComboBox_A4)
        Me.Panel_MonAbAusgabe.Controls.Add(Me.Label6)
        Me.Panel_MonAbAusgabe.Controls.Add(Me.btn_DruckPDF)
        Me.Panel_MonAbAusgabe.Controls.Add(Me.btn_DruckBondrucker)
        Me.Panel_MonAbAusgabe.Controls.Add(Me.btn_DruckA4)
        Me.Panel_MonAbAusgabe.Controls.Add(Me.btn_DruckAbbruch)
        Me.Panel_MonAbAusgabe.Location = New System.Drawing.Point(999, 84)
        Me.Panel_MonAbAusgabe.Name = "Panel_MonAbAusgabe"
        Me.Panel_MonAbAusgabe.Size = New System.Drawing.Size(797, 428)
        Me.Panel_MonAbAusgabe.TabIndex = 87
        Me.Panel_MonAbAusgabe.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label7.Location = New System.Drawing.Point(80, 314)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(147, 19)
        Me.Label7.TabIndex = 78
        Me.Label7.Text = "Reportdrucker wählen:"
        '
        'ComboBox_bon
        '
        Me.ComboBox_bon.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_bon.FormattingEnabled = True
        Me.ComboBox_bon.Location = New System.Drawing.Point(418, 311)
        Me.ComboBox_bon.Name = "ComboBox_bon"
        Me.ComboBox_bon.Size = New System.Drawing.Size(177, 27)
        Me.ComboBox_bon.TabIndex = 60
        '
        'ComboBox_A4
        '
        Me.ComboBox_A4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_A4.FormattingEnabled = True
        Me.ComboBox_A4.Location = New System.Drawing.Point(233, 311)
        Me.ComboBox_A4.Name = "ComboBox_A4"
        Me.ComboBox_A4.Size = New System.Drawing.Size(177, 27)
        Me.ComboBox_A4.TabIndex = 59
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft YaHei UI", 24.0!)
        Me.Label6.Location = New System.Drawing.Point(185, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(444, 85)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Ausgabedrucker für den periodischen Abschluss:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_DruckPDF
        '
        Me.btn_DruckPDF.BackColor = System.Drawing.Color.White
        Me.btn_DruckPDF.BackgroundImage = CType(resources.GetObject("btn_DruckPDF.BackgroundImage"), System.Drawing.Image)
        Me.btn_DruckPDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DruckPDF.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_DruckPDF.Image = My.Resources.Resources.pdf_button
        Me.btn_DruckPDF.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_DruckPDF.Location = New System.Drawing.Point(50, 205)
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
        Me.btn_DruckBondrucker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DruckBondrucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_DruckBondrucker.Image = My.Resources.Resources.bon_button
        Me.btn_DruckBondrucker.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_DruckBondrucker.Location = New System.Drawing.Point(418, 206)
        Me.btn_DruckBondrucker.Name = "btn_DruckBondrucker"
        Me.btn_DruckBondrucker.Size = New System.Drawing.Size(177, 99)
        Me.btn_DruckBondrucker.TabIndex = 53
        Me.btn_DruckBondrucker.Text = "Bondrucker"
        Me.btn_DruckBondrucker.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_DruckBondrucker.UseVisualStyleBackColor = False
        '
        'btn_DruckA4
        '
        Me.btn_DruckA4.BackColor = System.Drawing.Color.White
        Me.btn_DruckA4.BackgroundImage = CType(resources.GetObject("btn_DruckA4.BackgroundImage"), System.Drawing.Image)
        Me.btn_DruckA4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DruckA4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_DruckA4.Image = My.Resources.Resources.A4_Button
        Me.btn_DruckA4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_DruckA4.Location = New System.Drawing.Point(233, 206)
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
        Me.btn_DruckAbbruch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DruckAbbruch.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_DruckAbbruch.Location = New System.Drawing.Point(604, 206)
        Me.btn_DruckAbbruch.Name = "btn_DruckAbbruch"
        Me.btn_DruckAbbruch.Size = New System.Drawing.Size(165, 99)
        Me.btn_DruckAbbruch.TabIndex = 51
        Me.btn_DruckAbbruch.Text = "Abbrechen"
        Me.btn_DruckAbbruch.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 342)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(785, 24)
        Me.ProgressBar1.TabIndex = 124
        Me.ProgressBar1.Visible = False
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.BackColor = System.Drawing.Color.Transparent
        Me.lbl8.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.lbl8.Location = New System.Drawing.Point(12, 46)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(201, 19)
        Me.lbl8.TabIndex = 126
        Me.lbl8.Text = "Max. Zeichenanzahl pro Artikel:"
        '
        'ComboBox_MaxZeichenAmBericht
        '
        Me.ComboBox_MaxZeichenAmBericht.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_MaxZeichenAmBericht.FormattingEnabled = True
        Me.ComboBox_MaxZeichenAmBericht.Items.AddRange(New Object() {"20", "50", "100", "255"})
        Me.ComboBox_MaxZeichenAmBericht.Location = New System.Drawing.Point(219, 43)
        Me.ComboBox_MaxZeichenAmBericht.Name = "ComboBox_MaxZeichenAmBericht"
        Me.ComboBox_MaxZeichenAmBericht.Size = New System.Drawing.Size(54, 27)
        Me.ComboBox_MaxZeichenAmBericht.TabIndex = 125
        '
        'checkbox_keineArtikel
        '
        Me.checkbox_keineArtikel.AutoSize = True
        Me.checkbox_keineArtikel.BackColor = System.Drawing.Color.Transparent
        Me.checkbox_keineArtikel.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.checkbox_keineArtikel.Location = New System.Drawing.Point(134, 372)
        Me.checkbox_keineArtikel.Name = "checkbox_keineArtikel"
        Me.checkbox_keineArtikel.Size = New System.Drawing.Size(105, 23)
        Me.checkbox_keineArtikel.TabIndex = 127
        Me.checkbox_keineArtikel.Text = "keine Details"
        Me.checkbox_keineArtikel.UseVisualStyleBackColor = False
        '
        'frm_Monatsabschluss
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(811, 506)
        Me.Controls.Add(Me.Panel_MonAbAusgabe)
        Me.Controls.Add(Me.btn_erstellen)
        Me.Controls.Add(Me.checkbox_keineArtikel)
        Me.Controls.Add(Me.lbl8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboBox_MaxZeichenAmBericht)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox_bisTag)
        Me.Controls.Add(Me.ComboBox_vonTag)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.Controls.Add(Me.Panel_vorschau)
        Me.Controls.Add(Me.CheckBox_Bondrucker)
        Me.Controls.Add(Me.ComboBox_drucker)
        Me.Controls.Add(Me.btn_drucken)
        Me.Controls.Add(Me.btn_PDF)
        Me.Controls.Add(Me.Label2)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Monatsabschluss"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio periodischer Bericht"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_MonAbAusgabe.ResumeLayout(False)
        Me.Panel_MonAbAusgabe.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Grundeinstellungen As System.Windows.Forms.Panel
    Friend WithEvents btn_schließen As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pic_xXunten1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_vorschau As System.Windows.Forms.Panel
    Friend WithEvents CheckBox_Bondrucker As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_drucker As System.Windows.Forms.ComboBox
    Friend WithEvents btn_drucken As System.Windows.Forms.Button
    Friend WithEvents btn_PDF As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_vonTag As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_bisTag As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_erstellen As System.Windows.Forms.Button
    Friend WithEvents ComboBox_Nachdruck As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel_MonAbAusgabe As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBox_bon As ComboBox
    Friend WithEvents ComboBox_A4 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents btn_DruckPDF As Button
    Friend WithEvents btn_DruckBondrucker As Button
    Friend WithEvents btn_DruckA4 As Button
    Friend WithEvents btn_DruckAbbruch As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lbl8 As Label
    Friend WithEvents ComboBox_MaxZeichenAmBericht As ComboBox
    Friend WithEvents checkbox_keineArtikel As CheckBox
End Class
