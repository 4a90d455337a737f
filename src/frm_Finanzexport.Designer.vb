<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Finanzexport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Finanzexport))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.btn_schließen = New System.Windows.Forms.Button()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox_efsta = New System.Windows.Forms.CheckBox()
        Me.btn_alledatenexportieren = New System.Windows.Forms.Button()
        Me.ComboBox_Protokoll = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Datenbank = New System.Windows.Forms.ComboBox()
        Me.CheckBox_Aenderungsprotokoll = New System.Windows.Forms.CheckBox()
        Me.CheckBox_PeriodischeAbschluesse = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Tagesabschluesse = New System.Windows.Forms.CheckBox()
        Me.CheckBox_rechnungen = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Artikelumsaetze = New System.Windows.Forms.CheckBox()
        Me.btn_gewaehltedatenExporieren = New System.Windows.Forms.Button()
        Me.btn_PfadAendern = New System.Windows.Forms.Button()
        Me.TextBox_Pfad = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButton_nie = New System.Windows.Forms.RadioButton()
        Me.RadioButton_10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_periodisch = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_schließen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 402)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(751, 82)
        Me.Panel_Grundeinstellungen.TabIndex = 107
        '
        'btn_schließen
        '
        Me.btn_schließen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_schließen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_schließen.Location = New System.Drawing.Point(629, 23)
        Me.btn_schließen.Name = "btn_schließen"
        Me.btn_schließen.Size = New System.Drawing.Size(68, 34)
        Me.btn_schließen.TabIndex = 13
        Me.btn_schließen.Text = "Ok"
        Me.btn_schließen.UseVisualStyleBackColor = True
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(21, 23)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'CheckBox_efsta
        '
        Me.CheckBox_efsta.AutoSize = True
        Me.CheckBox_efsta.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_efsta.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_efsta.Location = New System.Drawing.Point(30, 182)
        Me.CheckBox_efsta.Name = "CheckBox_efsta"
        Me.CheckBox_efsta.Size = New System.Drawing.Size(422, 23)
        Me.CheckBox_efsta.TabIndex = 150
        Me.CheckBox_efsta.Text = "EFSTA Kommunikationsprotokoll inklusive DEP im .JSON Format"
        Me.CheckBox_efsta.UseVisualStyleBackColor = False
        '
        'btn_alledatenexportieren
        '
        Me.btn_alledatenexportieren.BackColor = System.Drawing.Color.YellowGreen
        Me.btn_alledatenexportieren.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_alledatenexportieren.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_alledatenexportieren.Location = New System.Drawing.Point(506, 89)
        Me.btn_alledatenexportieren.Name = "btn_alledatenexportieren"
        Me.btn_alledatenexportieren.Size = New System.Drawing.Size(191, 50)
        Me.btn_alledatenexportieren.TabIndex = 145
        Me.btn_alledatenexportieren.Text = "Alle Daten exportieren"
        Me.btn_alledatenexportieren.UseVisualStyleBackColor = False
        '
        'ComboBox_Protokoll
        '
        Me.ComboBox_Protokoll.FormattingEnabled = True
        Me.ComboBox_Protokoll.Items.AddRange(New Object() {"Umsaetze.mdb", "Umsaetze_Archiv_2014"})
        Me.ComboBox_Protokoll.Location = New System.Drawing.Point(922, 342)
        Me.ComboBox_Protokoll.Name = "ComboBox_Protokoll"
        Me.ComboBox_Protokoll.Size = New System.Drawing.Size(128, 21)
        Me.ComboBox_Protokoll.TabIndex = 123
        Me.ComboBox_Protokoll.Text = "protokoll.mdb"
        '
        'ComboBox_Datenbank
        '
        Me.ComboBox_Datenbank.FormattingEnabled = True
        Me.ComboBox_Datenbank.Items.AddRange(New Object() {"Umsaetze.mdb", "Umsaetze_Archiv_2014"})
        Me.ComboBox_Datenbank.Location = New System.Drawing.Point(922, 369)
        Me.ComboBox_Datenbank.Name = "ComboBox_Datenbank"
        Me.ComboBox_Datenbank.Size = New System.Drawing.Size(271, 21)
        Me.ComboBox_Datenbank.TabIndex = 121
        Me.ComboBox_Datenbank.Text = "Umsaetze.mdb"
        '
        'CheckBox_Aenderungsprotokoll
        '
        Me.CheckBox_Aenderungsprotokoll.AutoSize = True
        Me.CheckBox_Aenderungsprotokoll.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Aenderungsprotokoll.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Aenderungsprotokoll.Location = New System.Drawing.Point(30, 158)
        Me.CheckBox_Aenderungsprotokoll.Name = "CheckBox_Aenderungsprotokoll"
        Me.CheckBox_Aenderungsprotokoll.Size = New System.Drawing.Size(150, 23)
        Me.CheckBox_Aenderungsprotokoll.TabIndex = 116
        Me.CheckBox_Aenderungsprotokoll.Text = "Änderungsprotokoll"
        Me.CheckBox_Aenderungsprotokoll.UseVisualStyleBackColor = False
        '
        'CheckBox_PeriodischeAbschluesse
        '
        Me.CheckBox_PeriodischeAbschluesse.AutoSize = True
        Me.CheckBox_PeriodischeAbschluesse.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_PeriodischeAbschluesse.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_PeriodischeAbschluesse.Location = New System.Drawing.Point(30, 135)
        Me.CheckBox_PeriodischeAbschluesse.Name = "CheckBox_PeriodischeAbschluesse"
        Me.CheckBox_PeriodischeAbschluesse.Size = New System.Drawing.Size(335, 23)
        Me.CheckBox_PeriodischeAbschluesse.TabIndex = 114
        Me.CheckBox_PeriodischeAbschluesse.Text = "Periodische Abschlüsse (*eine Zeile pro Abschluss)"
        Me.CheckBox_PeriodischeAbschluesse.UseVisualStyleBackColor = False
        '
        'CheckBox_Tagesabschluesse
        '
        Me.CheckBox_Tagesabschluesse.AutoSize = True
        Me.CheckBox_Tagesabschluesse.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Tagesabschluesse.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Tagesabschluesse.Location = New System.Drawing.Point(30, 112)
        Me.CheckBox_Tagesabschluesse.Name = "CheckBox_Tagesabschluesse"
        Me.CheckBox_Tagesabschluesse.Size = New System.Drawing.Size(294, 23)
        Me.CheckBox_Tagesabschluesse.TabIndex = 113
        Me.CheckBox_Tagesabschluesse.Text = "Tagesabschlüsse (*eine Zeile pro Abschluss)"
        Me.CheckBox_Tagesabschluesse.UseVisualStyleBackColor = False
        '
        'CheckBox_rechnungen
        '
        Me.CheckBox_rechnungen.AutoSize = True
        Me.CheckBox_rechnungen.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_rechnungen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_rechnungen.Location = New System.Drawing.Point(30, 89)
        Me.CheckBox_rechnungen.Name = "CheckBox_rechnungen"
        Me.CheckBox_rechnungen.Size = New System.Drawing.Size(356, 23)
        Me.CheckBox_rechnungen.TabIndex = 112
        Me.CheckBox_rechnungen.Text = "Alle Rechnungen laut BAO (*eine Zeile pro Rechnung)"
        Me.CheckBox_rechnungen.UseVisualStyleBackColor = False
        '
        'CheckBox_Artikelumsaetze
        '
        Me.CheckBox_Artikelumsaetze.AutoSize = True
        Me.CheckBox_Artikelumsaetze.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Artikelumsaetze.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.CheckBox_Artikelumsaetze.Location = New System.Drawing.Point(30, 66)
        Me.CheckBox_Artikelumsaetze.Name = "CheckBox_Artikelumsaetze"
        Me.CheckBox_Artikelumsaetze.Size = New System.Drawing.Size(261, 23)
        Me.CheckBox_Artikelumsaetze.TabIndex = 111
        Me.CheckBox_Artikelumsaetze.Text = "Artikelumsätze (*eine Zeile pro Artikel)"
        Me.CheckBox_Artikelumsaetze.UseVisualStyleBackColor = False
        '
        'btn_gewaehltedatenExporieren
        '
        Me.btn_gewaehltedatenExporieren.BackColor = System.Drawing.Color.White
        Me.btn_gewaehltedatenExporieren.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_gewaehltedatenExporieren.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_gewaehltedatenExporieren.Location = New System.Drawing.Point(506, 157)
        Me.btn_gewaehltedatenExporieren.Name = "btn_gewaehltedatenExporieren"
        Me.btn_gewaehltedatenExporieren.Size = New System.Drawing.Size(191, 50)
        Me.btn_gewaehltedatenExporieren.TabIndex = 110
        Me.btn_gewaehltedatenExporieren.Text = "ausgewählte Daten exportieren"
        Me.btn_gewaehltedatenExporieren.UseVisualStyleBackColor = False
        '
        'btn_PfadAendern
        '
        Me.btn_PfadAendern.BackColor = System.Drawing.Color.White
        Me.btn_PfadAendern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_PfadAendern.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_PfadAendern.Location = New System.Drawing.Point(506, 308)
        Me.btn_PfadAendern.Name = "btn_PfadAendern"
        Me.btn_PfadAendern.Size = New System.Drawing.Size(191, 34)
        Me.btn_PfadAendern.TabIndex = 15
        Me.btn_PfadAendern.Text = "Pfad ändern ..."
        Me.btn_PfadAendern.UseVisualStyleBackColor = False
        '
        'TextBox_Pfad
        '
        Me.TextBox_Pfad.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Pfad.Location = New System.Drawing.Point(127, 348)
        Me.TextBox_Pfad.Name = "TextBox_Pfad"
        Me.TextBox_Pfad.Size = New System.Drawing.Size(570, 24)
        Me.TextBox_Pfad.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(26, 348)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 19)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Exportpfad:"
        '
        'RadioButton_nie
        '
        Me.RadioButton_nie.AutoSize = True
        Me.RadioButton_nie.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_nie.Checked = True
        Me.RadioButton_nie.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_nie.Location = New System.Drawing.Point(30, 280)
        Me.RadioButton_nie.Name = "RadioButton_nie"
        Me.RadioButton_nie.Size = New System.Drawing.Size(45, 23)
        Me.RadioButton_nie.TabIndex = 2
        Me.RadioButton_nie.TabStop = True
        Me.RadioButton_nie.Text = "nie"
        Me.RadioButton_nie.UseVisualStyleBackColor = False
        '
        'RadioButton_10
        '
        Me.RadioButton_10.AutoSize = True
        Me.RadioButton_10.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_10.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_10.Location = New System.Drawing.Point(30, 322)
        Me.RadioButton_10.Name = "RadioButton_10"
        Me.RadioButton_10.Size = New System.Drawing.Size(249, 23)
        Me.RadioButton_10.TabIndex = 1
        Me.RadioButton_10.Text = "bei jedem Beenden von ObsaLio"
        Me.RadioButton_10.UseVisualStyleBackColor = False
        '
        'RadioButton_periodisch
        '
        Me.RadioButton_periodisch.AutoSize = True
        Me.RadioButton_periodisch.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_periodisch.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.RadioButton_periodisch.Location = New System.Drawing.Point(30, 301)
        Me.RadioButton_periodisch.Name = "RadioButton_periodisch"
        Me.RadioButton_periodisch.Size = New System.Drawing.Size(233, 23)
        Me.RadioButton_periodisch.TabIndex = 0
        Me.RadioButton_periodisch.Text = "bei jedem periodischen Abschluss"
        Me.RadioButton_periodisch.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(286, 25)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "Auswahl für den Finanzexport"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(25, 244)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(471, 25)
        Me.Label3.TabIndex = 152
        Me.Label3.Text = "Automatischer Export aller oben gewählten Daten"
        '
        'frm_Finanzexport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(723, 477)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_PfadAendern)
        Me.Controls.Add(Me.ComboBox_Protokoll)
        Me.Controls.Add(Me.TextBox_Pfad)
        Me.Controls.Add(Me.CheckBox_efsta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox_Datenbank)
        Me.Controls.Add(Me.RadioButton_nie)
        Me.Controls.Add(Me.RadioButton_10)
        Me.Controls.Add(Me.RadioButton_periodisch)
        Me.Controls.Add(Me.btn_alledatenexportieren)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.Controls.Add(Me.CheckBox_Artikelumsaetze)
        Me.Controls.Add(Me.CheckBox_Aenderungsprotokoll)
        Me.Controls.Add(Me.btn_gewaehltedatenExporieren)
        Me.Controls.Add(Me.CheckBox_PeriodischeAbschluesse)
        Me.Controls.Add(Me.CheckBox_rechnungen)
        Me.Controls.Add(Me.CheckBox_Tagesabschluesse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Finanzexport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ObsaLio Finanzexport"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Grundeinstellungen As System.Windows.Forms.Panel
    Friend WithEvents pic_xXunten1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_schließen As System.Windows.Forms.Button
    Friend WithEvents btn_PfadAendern As System.Windows.Forms.Button
    Friend WithEvents TextBox_Pfad As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_nie As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_periodisch As System.Windows.Forms.RadioButton
    Friend WithEvents btn_gewaehltedatenExporieren As System.Windows.Forms.Button
    Friend WithEvents CheckBox_Artikelumsaetze As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Aenderungsprotokoll As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_PeriodischeAbschluesse As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Tagesabschluesse As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_rechnungen As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_Protokoll As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Datenbank As System.Windows.Forms.ComboBox
    Friend WithEvents btn_alledatenexportieren As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CheckBox_efsta As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
