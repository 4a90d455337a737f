<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_EFSTAKonfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_EFSTAKonfig))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.btn_schließen = New System.Windows.Forms.Button()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.btn_EFSTAProtokoll = New System.Windows.Forms.Button()
        Me.btn_statetest = New System.Windows.Forms.Button()
        Me.Button_test = New System.Windows.Forms.Button()
        Me.CheckBox_EFSTAverwenden = New System.Windows.Forms.CheckBox()
        Me.TextBox_Portnummer = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Kassennummer = New System.Windows.Forms.TextBox()
        Me.CheckBox_Belegerteilungspflicht = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Fiskalnummeralsbarcode = New System.Windows.Forms.CheckBox()
        Me.CheckBox_StatusFenster = New System.Windows.Forms.CheckBox()
        Me.TextBox_EFSTA_IP = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox_EFSTA_QRCode = New System.Windows.Forms.CheckBox()
        Me.LinkLabel_EFSTADienst = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbl_node = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.CheckBox_Testsignatur = New System.Windows.Forms.CheckBox()
        Me.btn_eas = New System.Windows.Forms.Button()
        Me.btn_Echtsignatur = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Button_KartePruefen = New System.Windows.Forms.Button()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Button_KartePruefen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_schließen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 461)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(762, 90)
        Me.Panel_Grundeinstellungen.TabIndex = 94
        '
        'btn_schließen
        '
        Me.btn_schließen.BackColor = System.Drawing.Color.White
        Me.btn_schließen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_schließen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_schließen.Location = New System.Drawing.Point(560, 17)
        Me.btn_schließen.Name = "btn_schließen"
        Me.btn_schließen.Size = New System.Drawing.Size(68, 34)
        Me.btn_schließen.TabIndex = 28
        Me.btn_schließen.Text = "Ok"
        Me.btn_schließen.UseVisualStyleBackColor = False
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(12, 17)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'btn_EFSTAProtokoll
        '
        Me.btn_EFSTAProtokoll.BackColor = System.Drawing.Color.White
        Me.btn_EFSTAProtokoll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_EFSTAProtokoll.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_EFSTAProtokoll.Location = New System.Drawing.Point(30, 364)
        Me.btn_EFSTAProtokoll.Name = "btn_EFSTAProtokoll"
        Me.btn_EFSTAProtokoll.Size = New System.Drawing.Size(352, 75)
        Me.btn_EFSTAProtokoll.TabIndex = 30
        Me.btn_EFSTAProtokoll.Text = "Export Datenerfassungsprotokoll JSON (DEP)"
        Me.btn_EFSTAProtokoll.UseVisualStyleBackColor = False
        '
        'btn_statetest
        '
        Me.btn_statetest.BackColor = System.Drawing.Color.White
        Me.btn_statetest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_statetest.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_statetest.Location = New System.Drawing.Point(210, 86)
        Me.btn_statetest.Name = "btn_statetest"
        Me.btn_statetest.Size = New System.Drawing.Size(215, 38)
        Me.btn_statetest.TabIndex = 128
        Me.btn_statetest.Text = "EFR Register prüfen (/state)"
        Me.btn_statetest.UseVisualStyleBackColor = False
        '
        'Button_test
        '
        Me.Button_test.BackColor = System.Drawing.Color.White
        Me.Button_test.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_test.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_test.Location = New System.Drawing.Point(30, 324)
        Me.Button_test.Name = "Button_test"
        Me.Button_test.Size = New System.Drawing.Size(352, 34)
        Me.Button_test.TabIndex = 127
        Me.Button_test.Text = "Nonfiscal Testsignatur durchführen (EFR-Prüfung)"
        Me.Button_test.UseVisualStyleBackColor = False
        '
        'CheckBox_EFSTAverwenden
        '
        Me.CheckBox_EFSTAverwenden.AutoSize = True
        Me.CheckBox_EFSTAverwenden.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_EFSTAverwenden.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_EFSTAverwenden.Location = New System.Drawing.Point(14, 28)
        Me.CheckBox_EFSTAverwenden.Name = "CheckBox_EFSTAverwenden"
        Me.CheckBox_EFSTAverwenden.Size = New System.Drawing.Size(270, 23)
        Me.CheckBox_EFSTAverwenden.TabIndex = 95
        Me.CheckBox_EFSTAverwenden.Text = "EFSTA Sicherheitseinrichtung aktivieren"
        Me.CheckBox_EFSTAverwenden.UseVisualStyleBackColor = True
        '
        'TextBox_Portnummer
        '
        Me.TextBox_Portnummer.Enabled = False
        Me.TextBox_Portnummer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Portnummer.Location = New System.Drawing.Point(368, 29)
        Me.TextBox_Portnummer.MaxLength = 5
        Me.TextBox_Portnummer.Name = "TextBox_Portnummer"
        Me.TextBox_Portnummer.Size = New System.Drawing.Size(57, 24)
        Me.TextBox_Portnummer.TabIndex = 111
        Me.TextBox_Portnummer.Text = "5618"
        Me.TextBox_Portnummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(509, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 19)
        Me.Label1.TabIndex = 112
        Me.Label1.Text = "Kassen-ID:"
        '
        'TextBox_Kassennummer
        '
        Me.TextBox_Kassennummer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Kassennummer.Location = New System.Drawing.Point(513, 53)
        Me.TextBox_Kassennummer.MaxLength = 20
        Me.TextBox_Kassennummer.Name = "TextBox_Kassennummer"
        Me.TextBox_Kassennummer.Size = New System.Drawing.Size(103, 24)
        Me.TextBox_Kassennummer.TabIndex = 115
        Me.TextBox_Kassennummer.Text = "1"
        Me.TextBox_Kassennummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox_Belegerteilungspflicht
        '
        Me.CheckBox_Belegerteilungspflicht.AutoSize = True
        Me.CheckBox_Belegerteilungspflicht.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Belegerteilungspflicht.Location = New System.Drawing.Point(14, 53)
        Me.CheckBox_Belegerteilungspflicht.Name = "CheckBox_Belegerteilungspflicht"
        Me.CheckBox_Belegerteilungspflicht.Size = New System.Drawing.Size(160, 23)
        Me.CheckBox_Belegerteilungspflicht.TabIndex = 118
        Me.CheckBox_Belegerteilungspflicht.Text = "Belegerteilungspflicht"
        Me.CheckBox_Belegerteilungspflicht.UseVisualStyleBackColor = True
        '
        'CheckBox_Fiskalnummeralsbarcode
        '
        Me.CheckBox_Fiskalnummeralsbarcode.AutoSize = True
        Me.CheckBox_Fiskalnummeralsbarcode.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Fiskalnummeralsbarcode.Location = New System.Drawing.Point(14, 79)
        Me.CheckBox_Fiskalnummeralsbarcode.Name = "CheckBox_Fiskalnummeralsbarcode"
        Me.CheckBox_Fiskalnummeralsbarcode.Size = New System.Drawing.Size(181, 23)
        Me.CheckBox_Fiskalnummeralsbarcode.TabIndex = 119
        Me.CheckBox_Fiskalnummeralsbarcode.Text = "Fiskalnummer (Code128)"
        Me.CheckBox_Fiskalnummeralsbarcode.UseVisualStyleBackColor = True
        '
        'CheckBox_StatusFenster
        '
        Me.CheckBox_StatusFenster.AutoSize = True
        Me.CheckBox_StatusFenster.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_StatusFenster.Location = New System.Drawing.Point(14, 103)
        Me.CheckBox_StatusFenster.Name = "CheckBox_StatusFenster"
        Me.CheckBox_StatusFenster.Size = New System.Drawing.Size(310, 23)
        Me.CheckBox_StatusFenster.TabIndex = 120
        Me.CheckBox_StatusFenster.Text = "EFSTA Statusfenster anzeigen (debug-Modus)"
        Me.CheckBox_StatusFenster.UseVisualStyleBackColor = True
        '
        'TextBox_EFSTA_IP
        '
        Me.TextBox_EFSTA_IP.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_EFSTA_IP.Location = New System.Drawing.Point(210, 29)
        Me.TextBox_EFSTA_IP.MaxLength = 20
        Me.TextBox_EFSTA_IP.Name = "TextBox_EFSTA_IP"
        Me.TextBox_EFSTA_IP.Size = New System.Drawing.Size(152, 24)
        Me.TextBox_EFSTA_IP.TabIndex = 122
        Me.TextBox_EFSTA_IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(14, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(187, 19)
        Me.Label3.TabIndex = 121
        Me.Label3.Text = "IP-Adresse (127.0.0.1) / Port:"
        '
        'CheckBox_EFSTA_QRCode
        '
        Me.CheckBox_EFSTA_QRCode.AutoSize = True
        Me.CheckBox_EFSTA_QRCode.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_EFSTA_QRCode.Location = New System.Drawing.Point(239, 79)
        Me.CheckBox_EFSTA_QRCode.Name = "CheckBox_EFSTA_QRCode"
        Me.CheckBox_EFSTA_QRCode.Size = New System.Drawing.Size(85, 23)
        Me.CheckBox_EFSTA_QRCode.TabIndex = 123
        Me.CheckBox_EFSTA_QRCode.Text = "QR-Code"
        Me.CheckBox_EFSTA_QRCode.UseVisualStyleBackColor = True
        '
        'LinkLabel_EFSTADienst
        '
        Me.LinkLabel_EFSTADienst.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.LinkLabel_EFSTADienst.Location = New System.Drawing.Point(209, 62)
        Me.LinkLabel_EFSTADienst.Name = "LinkLabel_EFSTADienst"
        Me.LinkLabel_EFSTADienst.Size = New System.Drawing.Size(265, 21)
        Me.LinkLabel_EFSTADienst.TabIndex = 125
        Me.LinkLabel_EFSTADienst.TabStop = True
        Me.LinkLabel_EFSTADienst.Text = "http://127.0.0.1:5618/config"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(14, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 19)
        Me.Label5.TabIndex = 126
        Me.Label5.Text = "EFR Webservice:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.lbl_node)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.btn_statetest)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.LinkLabel_EFSTADienst)
        Me.GroupBox2.Controls.Add(Me.TextBox_EFSTA_IP)
        Me.GroupBox2.Controls.Add(Me.TextBox_Portnummer)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 21)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(634, 130)
        Me.GroupBox2.TabIndex = 132
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "EFSTA Register Grunddaten"
        '
        'lbl_node
        '
        Me.lbl_node.AutoSize = True
        Me.lbl_node.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.lbl_node.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lbl_node.Location = New System.Drawing.Point(14, 92)
        Me.lbl_node.Name = "lbl_node"
        Me.lbl_node.Size = New System.Drawing.Size(135, 19)
        Me.lbl_node.TabIndex = 130
        Me.lbl_node.Text = "Register: xxxxxxxxxx"
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = My.Resources.Resources.Signaturkarteklein
        Me.PictureBox2.Location = New System.Drawing.Point(471, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(152, 95)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 129
        Me.PictureBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.TrackBar1)
        Me.GroupBox3.Controls.Add(Me.CheckBox_Testsignatur)
        Me.GroupBox3.Controls.Add(Me.CheckBox_EFSTAverwenden)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.TextBox_Kassennummer)
        Me.GroupBox3.Controls.Add(Me.CheckBox_Belegerteilungspflicht)
        Me.GroupBox3.Controls.Add(Me.CheckBox_EFSTA_QRCode)
        Me.GroupBox3.Controls.Add(Me.CheckBox_Fiskalnummeralsbarcode)
        Me.GroupBox3.Controls.Add(Me.CheckBox_StatusFenster)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 156)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(633, 158)
        Me.GroupBox3.TabIndex = 133
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Einstellungen und Funktionsaktivierung"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(395, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 19)
        Me.Label7.TabIndex = 135
        Me.Label7.Text = "5 cm"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(395, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 19)
        Me.Label6.TabIndex = 134
        Me.Label6.Text = "2 cm"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(344, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 19)
        Me.Label2.TabIndex = 133
        Me.Label2.Text = "QR-Size"
        '
        'TrackBar1
        '
        Me.TrackBar1.BackColor = System.Drawing.Color.Gainsboro
        Me.TrackBar1.LargeChange = 1
        Me.TrackBar1.Location = New System.Drawing.Point(347, 48)
        Me.TrackBar1.Maximum = 5
        Me.TrackBar1.Minimum = 2
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar1.Size = New System.Drawing.Size(45, 104)
        Me.TrackBar1.TabIndex = 132
        Me.TrackBar1.Value = 4
        '
        'CheckBox_Testsignatur
        '
        Me.CheckBox_Testsignatur.AutoSize = True
        Me.CheckBox_Testsignatur.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Testsignatur.ForeColor = System.Drawing.Color.Black
        Me.CheckBox_Testsignatur.Location = New System.Drawing.Point(14, 132)
        Me.CheckBox_Testsignatur.Name = "CheckBox_Testsignatur"
        Me.CheckBox_Testsignatur.Size = New System.Drawing.Size(200, 23)
        Me.CheckBox_Testsignatur.TabIndex = 129
        Me.CheckBox_Testsignatur.Text = "Testsignatur Programmstart"
        Me.CheckBox_Testsignatur.UseVisualStyleBackColor = True
        '
        'btn_eas
        '
        Me.btn_eas.BackColor = System.Drawing.Color.White
        Me.btn_eas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_eas.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_eas.Location = New System.Drawing.Point(396, 324)
        Me.btn_eas.Name = "btn_eas"
        Me.btn_eas.Size = New System.Drawing.Size(232, 34)
        Me.btn_eas.TabIndex = 131
        Me.btn_eas.Text = "EAS-256"
        Me.btn_eas.UseVisualStyleBackColor = False
        '
        'btn_Echtsignatur
        '
        Me.btn_Echtsignatur.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_Echtsignatur.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Echtsignatur.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_Echtsignatur.Location = New System.Drawing.Point(396, 364)
        Me.btn_Echtsignatur.Name = "btn_Echtsignatur"
        Me.btn_Echtsignatur.Size = New System.Drawing.Size(233, 75)
        Me.btn_Echtsignatur.TabIndex = 128
        Me.btn_Echtsignatur.Text = "Start-, Monats-, Jahres- und Nullbeleg drucken"
        Me.btn_Echtsignatur.UseVisualStyleBackColor = False
        '
        'Button_KartePruefen
        '
        Me.Button_KartePruefen.BackColor = System.Drawing.Color.White
        Me.Button_KartePruefen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_KartePruefen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_KartePruefen.Image = My.Resources.Resources.SmartCard20
        Me.Button_KartePruefen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_KartePruefen.Location = New System.Drawing.Point(324, 13)
        Me.Button_KartePruefen.Name = "Button_KartePruefen"
        Me.Button_KartePruefen.Size = New System.Drawing.Size(150, 35)
        Me.Button_KartePruefen.TabIndex = 395
        Me.Button_KartePruefen.Text = " Karte prüfen"
        Me.Button_KartePruefen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_KartePruefen.UseVisualStyleBackColor = False
        '
        'frm_EFSTAKonfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(664, 522)
        Me.Controls.Add(Me.btn_EFSTAProtokoll)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btn_Echtsignatur)
        Me.Controls.Add(Me.btn_eas)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.Controls.Add(Me.Button_test)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_EFSTAKonfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio EFSTA Fiskalmodul konfigurieren"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel_Grundeinstellungen As Panel
    Friend WithEvents btn_schließen As Button
    Friend WithEvents pic_xXunten1 As PictureBox
    Friend WithEvents CheckBox_EFSTAverwenden As CheckBox
    Friend WithEvents TextBox_Portnummer As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox_Kassennummer As TextBox
    Friend WithEvents CheckBox_Belegerteilungspflicht As CheckBox
    Friend WithEvents CheckBox_Fiskalnummeralsbarcode As CheckBox
    Friend WithEvents CheckBox_StatusFenster As CheckBox
    Friend WithEvents TextBox_EFSTA_IP As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBox_EFSTA_QRCode As CheckBox
    Friend WithEvents LinkLabel_EFSTADienst As LinkLabel
    Friend WithEvents Label5 As Label
    Friend WithEvents Button_test As Button
    Friend WithEvents btn_statetest As Button
    Friend WithEvents btn_EFSTAProtokoll As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents btn_Echtsignatur As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents CheckBox_Testsignatur As CheckBox
    Friend WithEvents lbl_node As Label
    Friend WithEvents btn_eas As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents TrackBar1 As TrackBar
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Button_KartePruefen As Button
End Class
