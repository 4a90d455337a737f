<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Rechnungslayout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Rechnungslayout))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.btn_schließen = New System.Windows.Forms.Button()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.RadioButton_klein = New System.Windows.Forms.RadioButton()
        Me.RadioButton_mittel = New System.Windows.Forms.RadioButton()
        Me.RadioButton_gross = New System.Windows.Forms.RadioButton()
        Me.TextBox_Logo = New System.Windows.Forms.TextBox()
        Me.btn_LogoAendern = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.label_fuss = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label_Schriftart3 = New System.Windows.Forms.Label()
        Me.label_mittelteil = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label_Schriftart2 = New System.Windows.Forms.Label()
        Me.label_kopf = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label_Schriftart1 = New System.Windows.Forms.Label()
        Me.panel_vorschau = New System.Windows.Forms.Panel()
        Me.ComboBox_Vorlage = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.RichTextBox_kopf = New System.Windows.Forms.RichTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RichTextBox_Fuss = New System.Windows.Forms.RichTextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.RichTextBox_Infotext1 = New System.Windows.Forms.RichTextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.RichTextBox_Infotext2 = New System.Windows.Forms.RichTextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.CheckBox_Infotext2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Infotext1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_EndsummeGroesser = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Einzelpreise = New System.Windows.Forms.CheckBox()
        Me.CheckBox_kassenkennung = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DatumUhrzeit = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Zusatztext = New System.Windows.Forms.CheckBox()
        Me.CheckBox_fusstext = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Kopftext = New System.Windows.Forms.CheckBox()
        Me.CheckBox_GrosserZeilenabstand = New System.Windows.Forms.CheckBox()
        Me.CheckBox_SteuerFlag = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.btn_pdf = New System.Windows.Forms.Button()
        Me.checkbox_Berichte_XOffset = New System.Windows.Forms.CheckBox()
        Me.checkbox_Rechnungs_XOffset = New System.Windows.Forms.CheckBox()
        Me.ComboBox_drucker = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btn_a4drucker = New System.Windows.Forms.Button()
        Me.btn_bondrucker = New System.Windows.Forms.Button()
        Me.TextBox_StattRechnung = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.Controls.Add(Me.TextBox_StattRechnung)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label4)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_schließen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 647)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(1024, 107)
        Me.Panel_Grundeinstellungen.TabIndex = 32
        '
        'btn_schließen
        '
        Me.btn_schließen.BackColor = System.Drawing.Color.White
        Me.btn_schließen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_schließen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_schließen.Location = New System.Drawing.Point(813, 23)
        Me.btn_schließen.Name = "btn_schließen"
        Me.btn_schließen.Size = New System.Drawing.Size(179, 39)
        Me.btn_schließen.TabIndex = 28
        Me.btn_schließen.Text = "Speichern && Schließen"
        Me.btn_schließen.UseVisualStyleBackColor = False
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(17, 26)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Image = My.Resources.Resources.abbruch_12
        Me.Button4.Location = New System.Drawing.Point(384, 208)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(28, 30)
        Me.Button4.TabIndex = 58
        Me.Button4.UseVisualStyleBackColor = False
        '
        'RadioButton_klein
        '
        Me.RadioButton_klein.AutoSize = True
        Me.RadioButton_klein.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_klein.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_klein.Location = New System.Drawing.Point(381, 240)
        Me.RadioButton_klein.Name = "RadioButton_klein"
        Me.RadioButton_klein.Size = New System.Drawing.Size(104, 23)
        Me.RadioButton_klein.TabIndex = 57
        Me.RadioButton_klein.Text = "Kleines Logo"
        Me.RadioButton_klein.UseVisualStyleBackColor = False
        '
        'RadioButton_mittel
        '
        Me.RadioButton_mittel.AutoSize = True
        Me.RadioButton_mittel.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_mittel.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_mittel.Location = New System.Drawing.Point(234, 241)
        Me.RadioButton_mittel.Name = "RadioButton_mittel"
        Me.RadioButton_mittel.Size = New System.Drawing.Size(140, 23)
        Me.RadioButton_mittel.TabIndex = 56
        Me.RadioButton_mittel.Text = "Mittelgroßes Logo"
        Me.RadioButton_mittel.UseVisualStyleBackColor = False
        '
        'RadioButton_gross
        '
        Me.RadioButton_gross.AutoSize = True
        Me.RadioButton_gross.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_gross.Checked = True
        Me.RadioButton_gross.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_gross.Location = New System.Drawing.Point(128, 241)
        Me.RadioButton_gross.Name = "RadioButton_gross"
        Me.RadioButton_gross.Size = New System.Drawing.Size(106, 23)
        Me.RadioButton_gross.TabIndex = 55
        Me.RadioButton_gross.TabStop = True
        Me.RadioButton_gross.Text = "Großes Logo"
        Me.RadioButton_gross.UseVisualStyleBackColor = False
        '
        'TextBox_Logo
        '
        Me.TextBox_Logo.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Logo.Location = New System.Drawing.Point(128, 208)
        Me.TextBox_Logo.Name = "TextBox_Logo"
        Me.TextBox_Logo.Size = New System.Drawing.Size(250, 24)
        Me.TextBox_Logo.TabIndex = 54
        '
        'btn_LogoAendern
        '
        Me.btn_LogoAendern.BackColor = System.Drawing.Color.White
        Me.btn_LogoAendern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_LogoAendern.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_LogoAendern.Location = New System.Drawing.Point(418, 208)
        Me.btn_LogoAendern.Name = "btn_LogoAendern"
        Me.btn_LogoAendern.Size = New System.Drawing.Size(73, 30)
        Me.btn_LogoAendern.TabIndex = 53
        Me.btn_LogoAendern.Text = "ändern"
        Me.btn_LogoAendern.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(19, 213)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 19)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Logo:"
        '
        'label_fuss
        '
        Me.label_fuss.BackColor = System.Drawing.Color.White
        Me.label_fuss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.label_fuss.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.label_fuss.Location = New System.Drawing.Point(128, 171)
        Me.label_fuss.Name = "label_fuss"
        Me.label_fuss.Size = New System.Drawing.Size(284, 28)
        Me.label_fuss.TabIndex = 50
        Me.label_fuss.Text = "Verdana 9,75"
        Me.label_fuss.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button3.Location = New System.Drawing.Point(418, 171)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(73, 30)
        Me.Button3.TabIndex = 49
        Me.Button3.Text = "ändern"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label_Schriftart3
        '
        Me.Label_Schriftart3.AutoSize = True
        Me.Label_Schriftart3.BackColor = System.Drawing.Color.Transparent
        Me.Label_Schriftart3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_Schriftart3.Location = New System.Drawing.Point(19, 176)
        Me.Label_Schriftart3.Name = "Label_Schriftart3"
        Me.Label_Schriftart3.Size = New System.Drawing.Size(80, 19)
        Me.Label_Schriftart3.TabIndex = 48
        Me.Label_Schriftart3.Text = "Schrift Fuß:"
        '
        'label_mittelteil
        '
        Me.label_mittelteil.BackColor = System.Drawing.Color.White
        Me.label_mittelteil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.label_mittelteil.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.label_mittelteil.Location = New System.Drawing.Point(128, 134)
        Me.label_mittelteil.Name = "label_mittelteil"
        Me.label_mittelteil.Size = New System.Drawing.Size(284, 28)
        Me.label_mittelteil.TabIndex = 47
        Me.label_mittelteil.Text = "Verdana 9,75"
        Me.label_mittelteil.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button2.Location = New System.Drawing.Point(418, 134)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(73, 30)
        Me.Button2.TabIndex = 46
        Me.Button2.Text = "ändern"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label_Schriftart2
        '
        Me.Label_Schriftart2.AutoSize = True
        Me.Label_Schriftart2.BackColor = System.Drawing.Color.Transparent
        Me.Label_Schriftart2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_Schriftart2.Location = New System.Drawing.Point(19, 139)
        Me.Label_Schriftart2.Name = "Label_Schriftart2"
        Me.Label_Schriftart2.Size = New System.Drawing.Size(82, 19)
        Me.Label_Schriftart2.TabIndex = 45
        Me.Label_Schriftart2.Text = "Schrift Pos.:"
        '
        'label_kopf
        '
        Me.label_kopf.BackColor = System.Drawing.Color.White
        Me.label_kopf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.label_kopf.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.label_kopf.Location = New System.Drawing.Point(128, 96)
        Me.label_kopf.Name = "label_kopf"
        Me.label_kopf.Size = New System.Drawing.Size(284, 28)
        Me.label_kopf.TabIndex = 44
        Me.label_kopf.Text = "Verdana 9,75"
        Me.label_kopf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button1.Location = New System.Drawing.Point(418, 96)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(73, 30)
        Me.Button1.TabIndex = 43
        Me.Button1.Text = "ändern"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label_Schriftart1
        '
        Me.Label_Schriftart1.AutoSize = True
        Me.Label_Schriftart1.BackColor = System.Drawing.Color.Transparent
        Me.Label_Schriftart1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_Schriftart1.Location = New System.Drawing.Point(19, 101)
        Me.Label_Schriftart1.Name = "Label_Schriftart1"
        Me.Label_Schriftart1.Size = New System.Drawing.Size(81, 19)
        Me.Label_Schriftart1.TabIndex = 42
        Me.Label_Schriftart1.Text = "Schrit Kopf:"
        '
        'panel_vorschau
        '
        Me.panel_vorschau.BackColor = System.Drawing.Color.White
        Me.panel_vorschau.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel_vorschau.Location = New System.Drawing.Point(503, 10)
        Me.panel_vorschau.Name = "panel_vorschau"
        Me.panel_vorschau.Size = New System.Drawing.Size(490, 631)
        Me.panel_vorschau.TabIndex = 39
        '
        'ComboBox_Vorlage
        '
        Me.ComboBox_Vorlage.FormattingEnabled = True
        Me.ComboBox_Vorlage.Location = New System.Drawing.Point(17, 75)
        Me.ComboBox_Vorlage.Name = "ComboBox_Vorlage"
        Me.ComboBox_Vorlage.Size = New System.Drawing.Size(76, 21)
        Me.ComboBox_Vorlage.TabIndex = 40
        Me.ComboBox_Vorlage.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 52)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Drucker" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wählen:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TabControl1.Location = New System.Drawing.Point(17, 491)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(382, 147)
        Me.TabControl1.TabIndex = 51
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.RichTextBox_kopf)
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(374, 115)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Kopftext"
        '
        'RichTextBox_kopf
        '
        Me.RichTextBox_kopf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox_kopf.DetectUrls = False
        Me.RichTextBox_kopf.Location = New System.Drawing.Point(6, 6)
        Me.RichTextBox_kopf.Name = "RichTextBox_kopf"
        Me.RichTextBox_kopf.Size = New System.Drawing.Size(360, 109)
        Me.RichTextBox_kopf.TabIndex = 0
        Me.RichTextBox_kopf.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.RichTextBox_Fuss)
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(374, 115)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Fußtext"
        '
        'RichTextBox_Fuss
        '
        Me.RichTextBox_Fuss.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox_Fuss.DetectUrls = False
        Me.RichTextBox_Fuss.Location = New System.Drawing.Point(6, 6)
        Me.RichTextBox_Fuss.Name = "RichTextBox_Fuss"
        Me.RichTextBox_Fuss.Size = New System.Drawing.Size(360, 109)
        Me.RichTextBox_Fuss.TabIndex = 1
        Me.RichTextBox_Fuss.Text = ""
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.RichTextBox_Infotext1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 28)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(374, 115)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Infotext 1"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'RichTextBox_Infotext1
        '
        Me.RichTextBox_Infotext1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox_Infotext1.DetectUrls = False
        Me.RichTextBox_Infotext1.Location = New System.Drawing.Point(6, 6)
        Me.RichTextBox_Infotext1.Name = "RichTextBox_Infotext1"
        Me.RichTextBox_Infotext1.Size = New System.Drawing.Size(360, 109)
        Me.RichTextBox_Infotext1.TabIndex = 2
        Me.RichTextBox_Infotext1.Text = ""
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.RichTextBox_Infotext2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 28)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(374, 115)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Infotext 2"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'RichTextBox_Infotext2
        '
        Me.RichTextBox_Infotext2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox_Infotext2.DetectUrls = False
        Me.RichTextBox_Infotext2.Location = New System.Drawing.Point(6, 6)
        Me.RichTextBox_Infotext2.Name = "RichTextBox_Infotext2"
        Me.RichTextBox_Infotext2.Size = New System.Drawing.Size(360, 109)
        Me.RichTextBox_Infotext2.TabIndex = 2
        Me.RichTextBox_Infotext2.Text = ""
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CheckBox_Infotext2
        '
        Me.CheckBox_Infotext2.AutoSize = True
        Me.CheckBox_Infotext2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Infotext2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Infotext2.Location = New System.Drawing.Point(397, 304)
        Me.CheckBox_Infotext2.Name = "CheckBox_Infotext2"
        Me.CheckBox_Infotext2.Size = New System.Drawing.Size(89, 23)
        Me.CheckBox_Infotext2.TabIndex = 23
        Me.CheckBox_Infotext2.Text = "Infotext 2"
        Me.CheckBox_Infotext2.UseVisualStyleBackColor = False
        '
        'CheckBox_Infotext1
        '
        Me.CheckBox_Infotext1.AutoSize = True
        Me.CheckBox_Infotext1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Infotext1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Infotext1.Location = New System.Drawing.Point(234, 304)
        Me.CheckBox_Infotext1.Name = "CheckBox_Infotext1"
        Me.CheckBox_Infotext1.Size = New System.Drawing.Size(89, 23)
        Me.CheckBox_Infotext1.TabIndex = 22
        Me.CheckBox_Infotext1.Text = "Infotext 1"
        Me.CheckBox_Infotext1.UseVisualStyleBackColor = False
        '
        'CheckBox_EndsummeGroesser
        '
        Me.CheckBox_EndsummeGroesser.AutoSize = True
        Me.CheckBox_EndsummeGroesser.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_EndsummeGroesser.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_EndsummeGroesser.Location = New System.Drawing.Point(23, 373)
        Me.CheckBox_EndsummeGroesser.Name = "CheckBox_EndsummeGroesser"
        Me.CheckBox_EndsummeGroesser.Size = New System.Drawing.Size(195, 23)
        Me.CheckBox_EndsummeGroesser.TabIndex = 20
        Me.CheckBox_EndsummeGroesser.Text = "Endsumme größer und fett"
        Me.CheckBox_EndsummeGroesser.UseVisualStyleBackColor = False
        '
        'CheckBox_Einzelpreise
        '
        Me.CheckBox_Einzelpreise.AutoSize = True
        Me.CheckBox_Einzelpreise.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Einzelpreise.Checked = True
        Me.CheckBox_Einzelpreise.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Einzelpreise.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Einzelpreise.Location = New System.Drawing.Point(23, 304)
        Me.CheckBox_Einzelpreise.Name = "CheckBox_Einzelpreise"
        Me.CheckBox_Einzelpreise.Size = New System.Drawing.Size(98, 23)
        Me.CheckBox_Einzelpreise.TabIndex = 16
        Me.CheckBox_Einzelpreise.Text = "Einzelpreise"
        Me.CheckBox_Einzelpreise.UseVisualStyleBackColor = False
        '
        'CheckBox_kassenkennung
        '
        Me.CheckBox_kassenkennung.AutoSize = True
        Me.CheckBox_kassenkennung.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_kassenkennung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_kassenkennung.Location = New System.Drawing.Point(234, 327)
        Me.CheckBox_kassenkennung.Name = "CheckBox_kassenkennung"
        Me.CheckBox_kassenkennung.Size = New System.Drawing.Size(208, 23)
        Me.CheckBox_kassenkennung.TabIndex = 14
        Me.CheckBox_kassenkennung.Text = "Kassenidentifikationsnummer"
        Me.CheckBox_kassenkennung.UseVisualStyleBackColor = False
        '
        'CheckBox_DatumUhrzeit
        '
        Me.CheckBox_DatumUhrzeit.AutoSize = True
        Me.CheckBox_DatumUhrzeit.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_DatumUhrzeit.Checked = True
        Me.CheckBox_DatumUhrzeit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_DatumUhrzeit.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_DatumUhrzeit.Location = New System.Drawing.Point(23, 281)
        Me.CheckBox_DatumUhrzeit.Name = "CheckBox_DatumUhrzeit"
        Me.CheckBox_DatumUhrzeit.Size = New System.Drawing.Size(121, 23)
        Me.CheckBox_DatumUhrzeit.TabIndex = 12
        Me.CheckBox_DatumUhrzeit.Text = "Datum, Uhrzeit"
        Me.CheckBox_DatumUhrzeit.UseVisualStyleBackColor = False
        '
        'CheckBox_Zusatztext
        '
        Me.CheckBox_Zusatztext.AutoSize = True
        Me.CheckBox_Zusatztext.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Zusatztext.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Zusatztext.Location = New System.Drawing.Point(23, 327)
        Me.CheckBox_Zusatztext.Name = "CheckBox_Zusatztext"
        Me.CheckBox_Zusatztext.Size = New System.Drawing.Size(135, 23)
        Me.CheckBox_Zusatztext.TabIndex = 11
        Me.CheckBox_Zusatztext.Text = "Artikel Zusatztext"
        Me.CheckBox_Zusatztext.UseVisualStyleBackColor = False
        '
        'CheckBox_fusstext
        '
        Me.CheckBox_fusstext.AutoSize = True
        Me.CheckBox_fusstext.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_fusstext.Checked = True
        Me.CheckBox_fusstext.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_fusstext.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_fusstext.Location = New System.Drawing.Point(397, 281)
        Me.CheckBox_fusstext.Name = "CheckBox_fusstext"
        Me.CheckBox_fusstext.Size = New System.Drawing.Size(75, 23)
        Me.CheckBox_fusstext.TabIndex = 9
        Me.CheckBox_fusstext.Text = "Fußtext"
        Me.CheckBox_fusstext.UseVisualStyleBackColor = False
        '
        'CheckBox_Kopftext
        '
        Me.CheckBox_Kopftext.AutoSize = True
        Me.CheckBox_Kopftext.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Kopftext.Checked = True
        Me.CheckBox_Kopftext.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Kopftext.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Kopftext.Location = New System.Drawing.Point(234, 281)
        Me.CheckBox_Kopftext.Name = "CheckBox_Kopftext"
        Me.CheckBox_Kopftext.Size = New System.Drawing.Size(81, 23)
        Me.CheckBox_Kopftext.TabIndex = 8
        Me.CheckBox_Kopftext.Text = "Kopftext"
        Me.CheckBox_Kopftext.UseVisualStyleBackColor = False
        '
        'CheckBox_GrosserZeilenabstand
        '
        Me.CheckBox_GrosserZeilenabstand.AutoSize = True
        Me.CheckBox_GrosserZeilenabstand.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_GrosserZeilenabstand.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_GrosserZeilenabstand.Location = New System.Drawing.Point(234, 350)
        Me.CheckBox_GrosserZeilenabstand.Name = "CheckBox_GrosserZeilenabstand"
        Me.CheckBox_GrosserZeilenabstand.Size = New System.Drawing.Size(263, 23)
        Me.CheckBox_GrosserZeilenabstand.TabIndex = 4
        Me.CheckBox_GrosserZeilenabstand.Text = "größeren Zeilenabstand bei Positionen"
        Me.CheckBox_GrosserZeilenabstand.UseVisualStyleBackColor = False
        '
        'CheckBox_SteuerFlag
        '
        Me.CheckBox_SteuerFlag.AutoSize = True
        Me.CheckBox_SteuerFlag.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_SteuerFlag.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_SteuerFlag.Location = New System.Drawing.Point(23, 350)
        Me.CheckBox_SteuerFlag.Name = "CheckBox_SteuerFlag"
        Me.CheckBox_SteuerFlag.Size = New System.Drawing.Size(177, 23)
        Me.CheckBox_SteuerFlag.TabIndex = 2
        Me.CheckBox_SteuerFlag.Text = "Steuersatz-Flags (ABCD)"
        Me.CheckBox_SteuerFlag.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button5.Location = New System.Drawing.Point(405, 542)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(86, 45)
        Me.Button5.TabIndex = 56
        Me.Button5.Text = "speichern"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button6.Location = New System.Drawing.Point(405, 491)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(86, 45)
        Me.Button6.TabIndex = 57
        Me.Button6.Text = "Testdruck"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'btn_pdf
        '
        Me.btn_pdf.BackColor = System.Drawing.Color.White
        Me.btn_pdf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_pdf.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_pdf.Location = New System.Drawing.Point(405, 593)
        Me.btn_pdf.Name = "btn_pdf"
        Me.btn_pdf.Size = New System.Drawing.Size(86, 45)
        Me.btn_pdf.TabIndex = 58
        Me.btn_pdf.Text = "PDF"
        Me.btn_pdf.UseVisualStyleBackColor = False
        '
        'checkbox_Berichte_XOffset
        '
        Me.checkbox_Berichte_XOffset.AutoSize = True
        Me.checkbox_Berichte_XOffset.BackColor = System.Drawing.Color.Transparent
        Me.checkbox_Berichte_XOffset.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.checkbox_Berichte_XOffset.Location = New System.Drawing.Point(23, 457)
        Me.checkbox_Berichte_XOffset.Name = "checkbox_Berichte_XOffset"
        Me.checkbox_Berichte_XOffset.Size = New System.Drawing.Size(278, 23)
        Me.checkbox_Berichte_XOffset.TabIndex = 56
        Me.checkbox_Berichte_XOffset.Text = "Berichte-X-Offset 0,4 (Epson, CTS-310II)"
        Me.checkbox_Berichte_XOffset.UseVisualStyleBackColor = False
        '
        'checkbox_Rechnungs_XOffset
        '
        Me.checkbox_Rechnungs_XOffset.AutoSize = True
        Me.checkbox_Rechnungs_XOffset.BackColor = System.Drawing.Color.Transparent
        Me.checkbox_Rechnungs_XOffset.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.checkbox_Rechnungs_XOffset.Location = New System.Drawing.Point(23, 435)
        Me.checkbox_Rechnungs_XOffset.Name = "checkbox_Rechnungs_XOffset"
        Me.checkbox_Rechnungs_XOffset.Size = New System.Drawing.Size(227, 23)
        Me.checkbox_Rechnungs_XOffset.TabIndex = 55
        Me.checkbox_Rechnungs_XOffset.Text = "Rechnungs-X-Offset 0,4 (Epson)"
        Me.checkbox_Rechnungs_XOffset.UseVisualStyleBackColor = False
        '
        'ComboBox_drucker
        '
        Me.ComboBox_drucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.ComboBox_drucker.FormattingEnabled = True
        Me.ComboBox_drucker.Location = New System.Drawing.Point(168, 406)
        Me.ComboBox_drucker.Name = "ComboBox_drucker"
        Me.ComboBox_drucker.Size = New System.Drawing.Size(323, 27)
        Me.ComboBox_drucker.TabIndex = 54
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(19, 409)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 19)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Rechnungsdrucker:"
        '
        'btn_a4drucker
        '
        Me.btn_a4drucker.BackColor = System.Drawing.Color.White
        Me.btn_a4drucker.BackgroundImage = My.Resources.Resources.weiss800x500
        Me.btn_a4drucker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_a4drucker.Image = My.Resources.Resources.A4_Button
        Me.btn_a4drucker.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_a4drucker.Location = New System.Drawing.Point(315, 10)
        Me.btn_a4drucker.Name = "btn_a4drucker"
        Me.btn_a4drucker.Size = New System.Drawing.Size(176, 70)
        Me.btn_a4drucker.TabIndex = 61
        Me.btn_a4drucker.Text = "A4-Drucker"
        Me.btn_a4drucker.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_a4drucker.UseVisualStyleBackColor = False
        '
        'btn_bondrucker
        '
        Me.btn_bondrucker.BackColor = System.Drawing.Color.White
        Me.btn_bondrucker.BackgroundImage = My.Resources.Resources.weiss800x500
        Me.btn_bondrucker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_bondrucker.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_bondrucker.ForeColor = System.Drawing.Color.Red
        Me.btn_bondrucker.Image = My.Resources.Resources.bon_button
        Me.btn_bondrucker.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_bondrucker.Location = New System.Drawing.Point(128, 10)
        Me.btn_bondrucker.Name = "btn_bondrucker"
        Me.btn_bondrucker.Size = New System.Drawing.Size(181, 70)
        Me.btn_bondrucker.TabIndex = 60
        Me.btn_bondrucker.Text = "Bondrucker"
        Me.btn_bondrucker.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_bondrucker.UseVisualStyleBackColor = False
        '
        'TextBox_StattRechnung
        '
        Me.TextBox_StattRechnung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_StattRechnung.Location = New System.Drawing.Point(484, 26)
        Me.TextBox_StattRechnung.Name = "TextBox_StattRechnung"
        Me.TextBox_StattRechnung.Size = New System.Drawing.Size(250, 24)
        Me.TextBox_StattRechnung.TabIndex = 56
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(365, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 19)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Statt Rechnung:"
        '
        'frm_Rechnungslayout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.panel_vorschau)
        Me.Controls.Add(Me.btn_a4drucker)
        Me.Controls.Add(Me.checkbox_Berichte_XOffset)
        Me.Controls.Add(Me.btn_bondrucker)
        Me.Controls.Add(Me.RadioButton_klein)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox_Vorlage)
        Me.Controls.Add(Me.checkbox_Rechnungs_XOffset)
        Me.Controls.Add(Me.ComboBox_drucker)
        Me.Controls.Add(Me.RadioButton_mittel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.Controls.Add(Me.RadioButton_gross)
        Me.Controls.Add(Me.CheckBox_Infotext2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.TextBox_Logo)
        Me.Controls.Add(Me.CheckBox_Infotext1)
        Me.Controls.Add(Me.btn_LogoAendern)
        Me.Controls.Add(Me.btn_pdf)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBox_EndsummeGroesser)
        Me.Controls.Add(Me.label_fuss)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.CheckBox_Einzelpreise)
        Me.Controls.Add(Me.Label_Schriftart3)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.label_mittelteil)
        Me.Controls.Add(Me.CheckBox_kassenkennung)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label_Schriftart2)
        Me.Controls.Add(Me.CheckBox_DatumUhrzeit)
        Me.Controls.Add(Me.label_kopf)
        Me.Controls.Add(Me.CheckBox_Zusatztext)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label_Schriftart1)
        Me.Controls.Add(Me.CheckBox_fusstext)
        Me.Controls.Add(Me.CheckBox_Kopftext)
        Me.Controls.Add(Me.CheckBox_GrosserZeilenabstand)
        Me.Controls.Add(Me.CheckBox_SteuerFlag)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Rechnungslayout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ObsaLio Rechnungslayout"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Grundeinstellungen As System.Windows.Forms.Panel
    Friend WithEvents btn_schließen As System.Windows.Forms.Button
    Friend WithEvents pic_xXunten1 As System.Windows.Forms.PictureBox
    Friend WithEvents panel_vorschau As System.Windows.Forms.Panel
    Friend WithEvents ComboBox_Vorlage As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_Schriftart1 As System.Windows.Forms.Label
    Friend WithEvents label_fuss As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label_Schriftart3 As System.Windows.Forms.Label
    Friend WithEvents label_mittelteil As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label_Schriftart2 As System.Windows.Forms.Label
    Friend WithEvents label_kopf As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox_kopf As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox_Fuss As System.Windows.Forms.RichTextBox
    Friend WithEvents btn_LogoAendern As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Logo As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RadioButton_klein As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_mittel As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_gross As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_Einzelpreise As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_kassenkennung As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DatumUhrzeit As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Zusatztext As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_fusstext As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Kopftext As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_GrosserZeilenabstand As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_SteuerFlag As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_EndsummeGroesser As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox_Infotext1 As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox_Infotext2 As System.Windows.Forms.RichTextBox
    Friend WithEvents CheckBox_Infotext2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Infotext1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents btn_pdf As System.Windows.Forms.Button
    Friend WithEvents checkbox_Berichte_XOffset As System.Windows.Forms.CheckBox
    Friend WithEvents checkbox_Rechnungs_XOffset As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_drucker As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_bondrucker As System.Windows.Forms.Button
    Friend WithEvents btn_a4drucker As System.Windows.Forms.Button
    Friend WithEvents TextBox_StattRechnung As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
