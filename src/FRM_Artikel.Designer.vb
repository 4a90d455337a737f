<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Artikel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_Artikel))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.Button_Abbrechen = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btn_Speichern = New System.Windows.Forms.Button()
        Me.ComboBox_Steuersatz = New System.Windows.Forms.ComboBox()
        Me.TextBox_Menge = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_Preis = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Zusatztext = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_Artikelbezeichnung = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_Tastenbeschriftung = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_EAN = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button_BildSuchen = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button_keinBild = New System.Windows.Forms.Button()
        Me.Button_Farbe = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Button_Abbrechen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.PictureBox2)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_Speichern)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 239)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(874, 79)
        Me.Panel_Grundeinstellungen.TabIndex = 48
        '
        'Button_Abbrechen
        '
        Me.Button_Abbrechen.BackColor = System.Drawing.Color.White
        Me.Button_Abbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Abbrechen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_Abbrechen.Location = New System.Drawing.Point(382, 19)
        Me.Button_Abbrechen.Name = "Button_Abbrechen"
        Me.Button_Abbrechen.Size = New System.Drawing.Size(153, 39)
        Me.Button_Abbrechen.TabIndex = 8
        Me.Button_Abbrechen.Text = "Abbrechen"
        Me.Button_Abbrechen.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = Global.ObsaLio.My.Resources.Resources.ObsaLio200
        Me.PictureBox2.Location = New System.Drawing.Point(31, 23)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(200, 29)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 42
        Me.PictureBox2.TabStop = False
        '
        'btn_Speichern
        '
        Me.btn_Speichern.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_Speichern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Speichern.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_Speichern.Image = Global.ObsaLio.My.Resources.Resources.floppyicon16
        Me.btn_Speichern.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_Speichern.Location = New System.Drawing.Point(541, 19)
        Me.btn_Speichern.Name = "btn_Speichern"
        Me.btn_Speichern.Size = New System.Drawing.Size(153, 39)
        Me.btn_Speichern.TabIndex = 9
        Me.btn_Speichern.Text = " Speichern"
        Me.btn_Speichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_Speichern.UseVisualStyleBackColor = False
        '
        'ComboBox_Steuersatz
        '
        Me.ComboBox_Steuersatz.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox_Steuersatz.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_Steuersatz.FormattingEnabled = True
        Me.ComboBox_Steuersatz.Location = New System.Drawing.Point(169, 166)
        Me.ComboBox_Steuersatz.Name = "ComboBox_Steuersatz"
        Me.ComboBox_Steuersatz.Size = New System.Drawing.Size(70, 27)
        Me.ComboBox_Steuersatz.TabIndex = 6
        Me.ComboBox_Steuersatz.Text = "20"
        '
        'TextBox_Menge
        '
        Me.TextBox_Menge.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_Menge.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Menge.Location = New System.Drawing.Point(169, 197)
        Me.TextBox_Menge.MaxLength = 3
        Me.TextBox_Menge.Name = "TextBox_Menge"
        Me.TextBox_Menge.Size = New System.Drawing.Size(70, 24)
        Me.TextBox_Menge.TabIndex = 7
        Me.TextBox_Menge.Text = "1"
        Me.TextBox_Menge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(74, 170)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 19)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Steuersatz:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(95, 200)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 19)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Menge:"
        '
        'TextBox_Preis
        '
        Me.TextBox_Preis.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_Preis.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Preis.Location = New System.Drawing.Point(169, 138)
        Me.TextBox_Preis.MaxLength = 10
        Me.TextBox_Preis.Name = "TextBox_Preis"
        Me.TextBox_Preis.Size = New System.Drawing.Size(70, 24)
        Me.TextBox_Preis.TabIndex = 5
        Me.TextBox_Preis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(66, 141)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 19)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Preis brutto:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox_Zusatztext
        '
        Me.TextBox_Zusatztext.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBox_Zusatztext.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBox_Zusatztext.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Zusatztext.Location = New System.Drawing.Point(169, 81)
        Me.TextBox_Zusatztext.MaxLength = 120
        Me.TextBox_Zusatztext.Name = "TextBox_Zusatztext"
        Me.TextBox_Zusatztext.Size = New System.Drawing.Size(349, 24)
        Me.TextBox_Zusatztext.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(31, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(119, 19)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Artikel Zusatztext:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox_Artikelbezeichnung
        '
        Me.TextBox_Artikelbezeichnung.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBox_Artikelbezeichnung.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBox_Artikelbezeichnung.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_Artikelbezeichnung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Artikelbezeichnung.Location = New System.Drawing.Point(169, 53)
        Me.TextBox_Artikelbezeichnung.MaxLength = 75
        Me.TextBox_Artikelbezeichnung.Name = "TextBox_Artikelbezeichnung"
        Me.TextBox_Artikelbezeichnung.Size = New System.Drawing.Size(349, 24)
        Me.TextBox_Artikelbezeichnung.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(99, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 19)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Artikel:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox_Tastenbeschriftung
        '
        Me.TextBox_Tastenbeschriftung.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBox_Tastenbeschriftung.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBox_Tastenbeschriftung.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_Tastenbeschriftung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Tastenbeschriftung.Location = New System.Drawing.Point(169, 24)
        Me.TextBox_Tastenbeschriftung.MaxLength = 40
        Me.TextBox_Tastenbeschriftung.Name = "TextBox_Tastenbeschriftung"
        Me.TextBox_Tastenbeschriftung.Size = New System.Drawing.Size(349, 24)
        Me.TextBox_Tastenbeschriftung.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(20, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 19)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Tastenbeschriftung:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox_EAN
        '
        Me.TextBox_EAN.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TextBox_EAN.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TextBox_EAN.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_EAN.Location = New System.Drawing.Point(169, 110)
        Me.TextBox_EAN.MaxLength = 20
        Me.TextBox_EAN.Name = "TextBox_EAN"
        Me.TextBox_EAN.Size = New System.Drawing.Size(349, 24)
        Me.TextBox_EAN.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(75, 113)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 19)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "EAN Code:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = Global.ObsaLio.My.Resources.Resources.PlatzHalterLight
        Me.PictureBox1.Location = New System.Drawing.Point(542, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(152, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 63
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(541, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 84)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "Bild per Drag & Drop in das Fenster ziehen oder auf 'Bild suchen' klicken"
        '
        'Button_BildSuchen
        '
        Me.Button_BildSuchen.BackColor = System.Drawing.Color.White
        Me.Button_BildSuchen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_BildSuchen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_BildSuchen.Image = Global.ObsaLio.My.Resources.Resources.foto
        Me.Button_BildSuchen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_BildSuchen.Location = New System.Drawing.Point(372, 182)
        Me.Button_BildSuchen.Name = "Button_BildSuchen"
        Me.Button_BildSuchen.Size = New System.Drawing.Size(146, 39)
        Me.Button_BildSuchen.TabIndex = 65
        Me.Button_BildSuchen.Text = " Bild suchen ..."
        Me.Button_BildSuchen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_BildSuchen.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button_keinBild
        '
        Me.Button_keinBild.BackColor = System.Drawing.Color.White
        Me.Button_keinBild.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_keinBild.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_keinBild.Location = New System.Drawing.Point(289, 182)
        Me.Button_keinBild.Name = "Button_keinBild"
        Me.Button_keinBild.Size = New System.Drawing.Size(77, 39)
        Me.Button_keinBild.TabIndex = 67
        Me.Button_keinBild.Text = "kein Bild"
        Me.Button_keinBild.UseVisualStyleBackColor = False
        '
        'Button_Farbe
        '
        Me.Button_Farbe.BackColor = System.Drawing.Color.GreenYellow
        Me.Button_Farbe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Farbe.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_Farbe.ForeColor = System.Drawing.Color.White
        Me.Button_Farbe.Image = Global.ObsaLio.My.Resources.Resources.Farbverlauf
        Me.Button_Farbe.Location = New System.Drawing.Point(289, 138)
        Me.Button_Farbe.Name = "Button_Farbe"
        Me.Button_Farbe.Size = New System.Drawing.Size(229, 39)
        Me.Button_Farbe.TabIndex = 68
        Me.Button_Farbe.Text = "farbiger Hintergrund ..."
        Me.Button_Farbe.UseVisualStyleBackColor = False
        '
        'FRM_Artikel
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(718, 312)
        Me.Controls.Add(Me.Button_Farbe)
        Me.Controls.Add(Me.Button_keinBild)
        Me.Controls.Add(Me.Button_BildSuchen)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox_EAN)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox_Tastenbeschriftung)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox_Steuersatz)
        Me.Controls.Add(Me.TextBox_Menge)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox_Preis)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox_Zusatztext)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox_Artikelbezeichnung)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FRM_Artikel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio - Artikel bearbeiten"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Grundeinstellungen As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents btn_Speichern As Button
    Friend WithEvents ComboBox_Steuersatz As ComboBox
    Friend WithEvents TextBox_Menge As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox_Preis As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox_Zusatztext As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox_Artikelbezeichnung As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox_Tastenbeschriftung As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox_EAN As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Button_Abbrechen As Button
    Friend WithEvents Button_BildSuchen As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Button_keinBild As Button
    Friend WithEvents Button_Farbe As Button
    Friend WithEvents ColorDialog1 As ColorDialog
End Class
