<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_PROFunktionen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_PROFunktionen))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.Button_Verlassen = New System.Windows.Forms.Button()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.TextBox_Modulaktivierung = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button_KundenanzeigeTestenSpeichern = New System.Windows.Forms.Button()
        Me.Button_KundenAnzeigeComportTest = New System.Windows.Forms.Button()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.ComboBox_hardware = New System.Windows.Forms.ComboBox()
        Me.textbox_KundenanzeigeZeile2 = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.textbox_KundenanzeigeZeile1 = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.ComboBox_KundenAnzeigeCom = New System.Windows.Forms.ComboBox()
        Me.CheckBox_KundenanzeigeAktiv = New System.Windows.Forms.CheckBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox_KassenLadeaktiv = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_Bondrucker = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Button_Verlassen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.TextBox_Modulaktivierung)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 317)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(742, 102)
        Me.Panel_Grundeinstellungen.TabIndex = 55
        '
        'Button_Verlassen
        '
        Me.Button_Verlassen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_Verlassen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_Verlassen.Location = New System.Drawing.Point(531, 17)
        Me.Button_Verlassen.Name = "Button_Verlassen"
        Me.Button_Verlassen.Size = New System.Drawing.Size(154, 34)
        Me.Button_Verlassen.TabIndex = 14
        Me.Button_Verlassen.Text = "verlassen"
        Me.Button_Verlassen.UseVisualStyleBackColor = True
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(12, 22)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'TextBox_Modulaktivierung
        '
        Me.TextBox_Modulaktivierung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Modulaktivierung.Location = New System.Drawing.Point(393, 22)
        Me.TextBox_Modulaktivierung.MaxLength = 7
        Me.TextBox_Modulaktivierung.Name = "TextBox_Modulaktivierung"
        Me.TextBox_Modulaktivierung.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox_Modulaktivierung.Size = New System.Drawing.Size(75, 24)
        Me.TextBox_Modulaktivierung.TabIndex = 502
        Me.TextBox_Modulaktivierung.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(256, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 19)
        Me.Label1.TabIndex = 501
        Me.Label1.Text = "Modulaktivierung:"
        '
        'Button_KundenanzeigeTestenSpeichern
        '
        Me.Button_KundenanzeigeTestenSpeichern.BackColor = System.Drawing.Color.GreenYellow
        Me.Button_KundenanzeigeTestenSpeichern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_KundenanzeigeTestenSpeichern.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_KundenanzeigeTestenSpeichern.Image = My.Resources.Resources.aktualisieren
        Me.Button_KundenanzeigeTestenSpeichern.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_KundenanzeigeTestenSpeichern.Location = New System.Drawing.Point(222, 180)
        Me.Button_KundenanzeigeTestenSpeichern.Name = "Button_KundenanzeigeTestenSpeichern"
        Me.Button_KundenanzeigeTestenSpeichern.Size = New System.Drawing.Size(313, 35)
        Me.Button_KundenanzeigeTestenSpeichern.TabIndex = 498
        Me.Button_KundenanzeigeTestenSpeichern.Text = " testen und speichern"
        Me.Button_KundenanzeigeTestenSpeichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_KundenanzeigeTestenSpeichern.UseVisualStyleBackColor = False
        '
        'Button_KundenAnzeigeComportTest
        '
        Me.Button_KundenAnzeigeComportTest.BackColor = System.Drawing.Color.White
        Me.Button_KundenAnzeigeComportTest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_KundenAnzeigeComportTest.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_KundenAnzeigeComportTest.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_KundenAnzeigeComportTest.Location = New System.Drawing.Point(323, 87)
        Me.Button_KundenAnzeigeComportTest.Name = "Button_KundenAnzeigeComportTest"
        Me.Button_KundenAnzeigeComportTest.Size = New System.Drawing.Size(212, 27)
        Me.Button_KundenAnzeigeComportTest.TabIndex = 497
        Me.Button_KundenAnzeigeComportTest.Text = " COM-Ports Test"
        Me.Button_KundenAnzeigeComportTest.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_KundenAnzeigeComportTest.UseVisualStyleBackColor = False
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label83.Location = New System.Drawing.Point(20, 57)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(54, 19)
        Me.Label83.TabIndex = 496
        Me.Label83.Text = "Modell:"
        '
        'ComboBox_hardware
        '
        Me.ComboBox_hardware.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_hardware.FormattingEnabled = True
        Me.ComboBox_hardware.Items.AddRange(New Object() {"EPSON mode 1", "EPSON mode 2", "Spezial"})
        Me.ComboBox_hardware.Location = New System.Drawing.Point(222, 54)
        Me.ComboBox_hardware.Name = "ComboBox_hardware"
        Me.ComboBox_hardware.Size = New System.Drawing.Size(313, 27)
        Me.ComboBox_hardware.TabIndex = 495
        Me.ComboBox_hardware.Text = "EPSON mode 1"
        '
        'textbox_KundenanzeigeZeile2
        '
        Me.textbox_KundenanzeigeZeile2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.textbox_KundenanzeigeZeile2.Location = New System.Drawing.Point(222, 150)
        Me.textbox_KundenanzeigeZeile2.MaxLength = 20
        Me.textbox_KundenanzeigeZeile2.Name = "textbox_KundenanzeigeZeile2"
        Me.textbox_KundenanzeigeZeile2.Size = New System.Drawing.Size(313, 24)
        Me.textbox_KundenanzeigeZeile2.TabIndex = 494
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label84.Location = New System.Drawing.Point(20, 152)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(164, 19)
        Me.Label84.TabIndex = 493
        Me.Label84.Text = "Zweite Zeile (20 Zeichen):"
        '
        'textbox_KundenanzeigeZeile1
        '
        Me.textbox_KundenanzeigeZeile1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.textbox_KundenanzeigeZeile1.Location = New System.Drawing.Point(222, 120)
        Me.textbox_KundenanzeigeZeile1.MaxLength = 20
        Me.textbox_KundenanzeigeZeile1.Name = "textbox_KundenanzeigeZeile1"
        Me.textbox_KundenanzeigeZeile1.Size = New System.Drawing.Size(313, 24)
        Me.textbox_KundenanzeigeZeile1.TabIndex = 492
        Me.textbox_KundenanzeigeZeile1.Text = "Herzlich Willkommen"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label85.Location = New System.Drawing.Point(20, 123)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(154, 19)
        Me.Label85.TabIndex = 491
        Me.Label85.Text = "Erste Zeile (20 Zeichen):"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label86.Location = New System.Drawing.Point(20, 89)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(77, 19)
        Me.Label86.TabIndex = 490
        Me.Label86.Text = "COM-Port:"
        '
        'ComboBox_KundenAnzeigeCom
        '
        Me.ComboBox_KundenAnzeigeCom.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_KundenAnzeigeCom.FormattingEnabled = True
        Me.ComboBox_KundenAnzeigeCom.Location = New System.Drawing.Point(222, 87)
        Me.ComboBox_KundenAnzeigeCom.Name = "ComboBox_KundenAnzeigeCom"
        Me.ComboBox_KundenAnzeigeCom.Size = New System.Drawing.Size(95, 27)
        Me.ComboBox_KundenAnzeigeCom.TabIndex = 489
        '
        'CheckBox_KundenanzeigeAktiv
        '
        Me.CheckBox_KundenanzeigeAktiv.AutoSize = True
        Me.CheckBox_KundenanzeigeAktiv.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_KundenanzeigeAktiv.Location = New System.Drawing.Point(222, 25)
        Me.CheckBox_KundenanzeigeAktiv.Name = "CheckBox_KundenanzeigeAktiv"
        Me.CheckBox_KundenanzeigeAktiv.Size = New System.Drawing.Size(184, 23)
        Me.CheckBox_KundenanzeigeAktiv.TabIndex = 488
        Me.CheckBox_KundenanzeigeAktiv.Text = "Kundenanzeige aktivieren"
        Me.CheckBox_KundenanzeigeAktiv.UseVisualStyleBackColor = True
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = My.Resources.Resources.Kundenanzeige
        Me.PictureBox14.Location = New System.Drawing.Point(3, -8)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(128, 180)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox14.TabIndex = 487
        Me.PictureBox14.TabStop = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Microsoft YaHei UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(19, 19)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(176, 28)
        Me.Label38.TabIndex = 485
        Me.Label38.Text = "Kundenanzeige"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox14)
        Me.Panel1.Location = New System.Drawing.Point(541, 54)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(144, 161)
        Me.Panel1.TabIndex = 499
        '
        'CheckBox_KassenLadeaktiv
        '
        Me.CheckBox_KassenLadeaktiv.AutoSize = True
        Me.CheckBox_KassenLadeaktiv.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_KassenLadeaktiv.Location = New System.Drawing.Point(222, 238)
        Me.CheckBox_KassenLadeaktiv.Name = "CheckBox_KassenLadeaktiv"
        Me.CheckBox_KassenLadeaktiv.Size = New System.Drawing.Size(265, 23)
        Me.CheckBox_KassenLadeaktiv.TabIndex = 500
        Me.CheckBox_KassenLadeaktiv.Text = "Kassenlade über Bondrucker aktivieren"
        Me.CheckBox_KassenLadeaktiv.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 232)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 28)
        Me.Label2.TabIndex = 503
        Me.Label2.Text = "Kassenlade"
        '
        'TextBox_Bondrucker
        '
        Me.TextBox_Bondrucker.Enabled = False
        Me.TextBox_Bondrucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Bondrucker.Location = New System.Drawing.Point(222, 267)
        Me.TextBox_Bondrucker.MaxLength = 255
        Me.TextBox_Bondrucker.Name = "TextBox_Bondrucker"
        Me.TextBox_Bondrucker.Size = New System.Drawing.Size(313, 24)
        Me.TextBox_Bondrucker.TabIndex = 505
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(20, 270)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 19)
        Me.Label3.TabIndex = 504
        Me.Label3.Text = "Lade an Bondrucker:"
        '
        'FRM_PROFunktionen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(709, 387)
        Me.Controls.Add(Me.TextBox_Bondrucker)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBox_KassenLadeaktiv)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button_KundenanzeigeTestenSpeichern)
        Me.Controls.Add(Me.Button_KundenAnzeigeComportTest)
        Me.Controls.Add(Me.Label83)
        Me.Controls.Add(Me.ComboBox_hardware)
        Me.Controls.Add(Me.textbox_KundenanzeigeZeile2)
        Me.Controls.Add(Me.Label84)
        Me.Controls.Add(Me.textbox_KundenanzeigeZeile1)
        Me.Controls.Add(Me.Label85)
        Me.Controls.Add(Me.Label86)
        Me.Controls.Add(Me.ComboBox_KundenAnzeigeCom)
        Me.Controls.Add(Me.CheckBox_KundenanzeigeAktiv)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_PROFunktionen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio - PRO-Funktionen"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents Panel_Grundeinstellungen As System.Windows.Forms.Panel
    Friend WithEvents Button_Verlassen As System.Windows.Forms.Button
    Friend WithEvents pic_xXunten1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button_KundenanzeigeTestenSpeichern As System.Windows.Forms.Button
    Friend WithEvents Button_KundenAnzeigeComportTest As System.Windows.Forms.Button
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_hardware As System.Windows.Forms.ComboBox
    Friend WithEvents textbox_KundenanzeigeZeile2 As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents textbox_KundenanzeigeZeile1 As System.Windows.Forms.TextBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_KundenAnzeigeCom As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_KundenanzeigeAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox_KassenLadeaktiv As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Modulaktivierung As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Bondrucker As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
