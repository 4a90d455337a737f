<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_rechnungsnachdruck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_rechnungsnachdruck))
        Me.btn_RechnungDrucken = New System.Windows.Forms.Button()
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.ComboBox_Datenbank = New System.Windows.Forms.ComboBox()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.TextBox_Rechnungsnummer = New System.Windows.Forms.TextBox()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.listview_rechnungen = New System.Windows.Forms.ListView()
        Me.Panel_Rechnungsvorschau = New System.Windows.Forms.Panel()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_RechnungDrucken
        '
        Me.btn_RechnungDrucken.BackColor = System.Drawing.Color.White
        Me.btn_RechnungDrucken.Enabled = False
        Me.btn_RechnungDrucken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_RechnungDrucken.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_RechnungDrucken.Image = My.Resources.Resources.icon_drucker_weisserhintergrund
        Me.btn_RechnungDrucken.Location = New System.Drawing.Point(639, 26)
        Me.btn_RechnungDrucken.Name = "btn_RechnungDrucken"
        Me.btn_RechnungDrucken.Size = New System.Drawing.Size(219, 34)
        Me.btn_RechnungDrucken.TabIndex = 27
        Me.btn_RechnungDrucken.Text = " Rechnung nachdrucken"
        Me.btn_RechnungDrucken.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_RechnungDrucken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_RechnungDrucken.UseVisualStyleBackColor = False
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.ComboBox_Datenbank)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_ok)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_RechnungDrucken)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.TextBox_Rechnungsnummer)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 492)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(1024, 82)
        Me.Panel_Grundeinstellungen.TabIndex = 30
        '
        'ComboBox_Datenbank
        '
        Me.ComboBox_Datenbank.FormattingEnabled = True
        Me.ComboBox_Datenbank.Items.AddRange(New Object() {"Umsaetze.mdb", "Umsaetze_Archiv_2014"})
        Me.ComboBox_Datenbank.Location = New System.Drawing.Point(262, 16)
        Me.ComboBox_Datenbank.Name = "ComboBox_Datenbank"
        Me.ComboBox_Datenbank.Size = New System.Drawing.Size(137, 21)
        Me.ComboBox_Datenbank.TabIndex = 74
        Me.ComboBox_Datenbank.Text = "Umsaetze.mdb"
        Me.ComboBox_Datenbank.Visible = False
        '
        'btn_ok
        '
        Me.btn_ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ok.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_ok.Location = New System.Drawing.Point(864, 26)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(132, 34)
        Me.btn_ok.TabIndex = 28
        Me.btn_ok.Text = "Schließen"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'TextBox_Rechnungsnummer
        '
        Me.TextBox_Rechnungsnummer.BackColor = System.Drawing.Color.White
        Me.TextBox_Rechnungsnummer.Enabled = False
        Me.TextBox_Rechnungsnummer.Location = New System.Drawing.Point(362, 47)
        Me.TextBox_Rechnungsnummer.Name = "TextBox_Rechnungsnummer"
        Me.TextBox_Rechnungsnummer.Size = New System.Drawing.Size(76, 20)
        Me.TextBox_Rechnungsnummer.TabIndex = 0
        Me.TextBox_Rechnungsnummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox_Rechnungsnummer.Visible = False
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(12, 26)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'listview_rechnungen
        '
        Me.listview_rechnungen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.listview_rechnungen.FullRowSelect = True
        Me.listview_rechnungen.GridLines = True
        Me.listview_rechnungen.HideSelection = False
        Me.listview_rechnungen.Location = New System.Drawing.Point(9, 12)
        Me.listview_rechnungen.Name = "listview_rechnungen"
        Me.listview_rechnungen.Size = New System.Drawing.Size(601, 463)
        Me.listview_rechnungen.TabIndex = 34
        Me.listview_rechnungen.UseCompatibleStateImageBehavior = False
        Me.listview_rechnungen.View = System.Windows.Forms.View.Details
        '
        'Panel_Rechnungsvorschau
        '
        Me.Panel_Rechnungsvorschau.BackColor = System.Drawing.Color.White
        Me.Panel_Rechnungsvorschau.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Rechnungsvorschau.Location = New System.Drawing.Point(616, 12)
        Me.Panel_Rechnungsvorschau.Name = "Panel_Rechnungsvorschau"
        Me.Panel_Rechnungsvorschau.Size = New System.Drawing.Size(380, 460)
        Me.Panel_Rechnungsvorschau.TabIndex = 95
        '
        'frm_rechnungsnachdruck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1008, 571)
        Me.Controls.Add(Me.Panel_Rechnungsvorschau)
        Me.Controls.Add(Me.listview_rechnungen)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_rechnungsnachdruck"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio Rechnungsnachdruck"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_RechnungDrucken As System.Windows.Forms.Button
    Friend WithEvents Panel_Grundeinstellungen As System.Windows.Forms.Panel
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents pic_xXunten1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Rechnungsnummer As System.Windows.Forms.TextBox
    Friend WithEvents listview_rechnungen As System.Windows.Forms.ListView
    Friend WithEvents ComboBox_Datenbank As System.Windows.Forms.ComboBox
    Friend WithEvents Panel_Rechnungsvorschau As System.Windows.Forms.Panel
End Class
