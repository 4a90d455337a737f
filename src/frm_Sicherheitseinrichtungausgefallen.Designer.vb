<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Sicherheitseinrichtungausgefallen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Sicherheitseinrichtungausgefallen))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbl_Nachricht = New System.Windows.Forms.Label()
        Me.btn_erneutpruefen = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LinkLabel_EFSTADienst = New System.Windows.Forms.LinkLabel()
        Me.btn_EFSTAProtokoll = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label7)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Panel1)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_erneutpruefen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label5)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.LinkLabel_EFSTADienst)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_EFSTAProtokoll)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(639, 238)
        Me.Panel_Grundeinstellungen.TabIndex = 95
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 176)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(622, 31)
        Me.Label7.TabIndex = 133
        Me.Label7.Text = resources.GetString("Label7.Text")
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Red
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.lbl_Nachricht)
        Me.Panel1.Location = New System.Drawing.Point(-1, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(722, 45)
        Me.Panel1.TabIndex = 131
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Font = New System.Drawing.Font("Microsoft YaHei UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(320, 197)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(306, 46)
        Me.Button1.TabIndex = 129
        Me.Button1.Text = "Signaturkarte erneut prüfen"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 128
        Me.Label2.Text = "EFR Webservice:"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(111, 121)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(196, 21)
        Me.LinkLabel1.TabIndex = 127
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://127.0.0.1:5618/config"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft YaHei UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(12, 197)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(303, 46)
        Me.Button2.TabIndex = 30
        Me.Button2.Text = "weiter ohne Signatur"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Signaturkarteklein
        Me.PictureBox2.Location = New System.Drawing.Point(538, 47)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(150, 93)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 96
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Signaturkarteklein
        Me.PictureBox1.Location = New System.Drawing.Point(562, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(73, 44)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 96
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(59, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(617, 42)
        Me.Label3.TabIndex = 130
        Me.Label3.Text = "Bitte stecken Sie den Smartcard-Reader erneut an und klicken auf ""Signaturkarte e" &
    "rneut prüfen"". Erhalten Sie diese Fehlermeldung weiterhin, dann starten Sie Win" &
    "dows bitte neu."
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(14, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(407, 49)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Bei Ausfall länger als 48 Stunden ist dies in Finanzonline zu melden bzw. meldet" &
    " dies das EFSTA Register im Onlinemodus automatisch. "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft YaHei UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(368, 28)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Sicherheitseinrichtung ausgefallen!"
        '
        'lbl_Nachricht
        '
        Me.lbl_Nachricht.AutoSize = True
        Me.lbl_Nachricht.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Nachricht.ForeColor = System.Drawing.Color.White
        Me.lbl_Nachricht.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Nachricht.Name = "lbl_Nachricht"
        Me.lbl_Nachricht.Size = New System.Drawing.Size(419, 29)
        Me.lbl_Nachricht.TabIndex = 11
        Me.lbl_Nachricht.Text = "Sicherheitseinrichtung ausgefallen"
        '
        'btn_erneutpruefen
        '
        Me.btn_erneutpruefen.BackColor = System.Drawing.Color.Red
        Me.btn_erneutpruefen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_erneutpruefen.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_erneutpruefen.ForeColor = System.Drawing.Color.White
        Me.btn_erneutpruefen.Location = New System.Drawing.Point(321, 123)
        Me.btn_erneutpruefen.Name = "btn_erneutpruefen"
        Me.btn_erneutpruefen.Size = New System.Drawing.Size(306, 46)
        Me.btn_erneutpruefen.TabIndex = 129
        Me.btn_erneutpruefen.Text = "Signaturkarte erneut prüfen"
        Me.btn_erneutpruefen.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(164, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(155, 13)
        Me.Label5.TabIndex = 128
        Me.Label5.Text = "EFR Webservice konfigurieren:"
        '
        'LinkLabel_EFSTADienst
        '
        Me.LinkLabel_EFSTADienst.Location = New System.Drawing.Point(325, 99)
        Me.LinkLabel_EFSTADienst.Name = "LinkLabel_EFSTADienst"
        Me.LinkLabel_EFSTADienst.Size = New System.Drawing.Size(250, 21)
        Me.LinkLabel_EFSTADienst.TabIndex = 127
        Me.LinkLabel_EFSTADienst.TabStop = True
        Me.LinkLabel_EFSTADienst.Text = "http://127.0.0.1:5618/config"
        '
        'btn_EFSTAProtokoll
        '
        Me.btn_EFSTAProtokoll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_EFSTAProtokoll.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_EFSTAProtokoll.Location = New System.Drawing.Point(12, 123)
        Me.btn_EFSTAProtokoll.Name = "btn_EFSTAProtokoll"
        Me.btn_EFSTAProtokoll.Size = New System.Drawing.Size(303, 46)
        Me.btn_EFSTAProtokoll.TabIndex = 30
        Me.btn_EFSTAProtokoll.Text = "weiter ohne Signatur"
        Me.btn_EFSTAProtokoll.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(14, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(617, 38)
        Me.Label1.TabIndex = 130
        Me.Label1.Text = "Smartcard nicht gefunden oder nicht erkannt. Erhalten Sie nach dem Klick auf ""Si" &
    "gnaturkarte erneut prüfen"" weiterhin diese Meldung, dann starten Sie Windows ne" &
    "u."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_Sicherheitseinrichtungausgefallen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 249)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Sicherheitseinrichtungausgefallen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TorleVia Easy Fiskal Benutzerhinweis"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel_Grundeinstellungen As System.Windows.Forms.Panel
    Friend WithEvents btn_EFSTAProtokoll As System.Windows.Forms.Button
    Friend WithEvents lbl_Nachricht As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel_EFSTADienst As System.Windows.Forms.LinkLabel
    Friend WithEvents btn_erneutpruefen As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Button2 As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
End Class
