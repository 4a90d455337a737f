<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Steuersatz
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Steuersatz))
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.btn_schließen = New System.Windows.Forms.Button()
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox_Steuer4 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Steuer3 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_Steuer2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Steuer1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        Me.SuspendLayout()
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(29, 17)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'btn_schließen
        '
        Me.btn_schließen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_schließen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_schließen.Location = New System.Drawing.Point(434, 17)
        Me.btn_schließen.Name = "btn_schließen"
        Me.btn_schließen.Size = New System.Drawing.Size(100, 34)
        Me.btn_schließen.TabIndex = 28
        Me.btn_schließen.Text = "Ok"
        Me.btn_schließen.UseVisualStyleBackColor = True
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_schließen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 154)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(751, 82)
        Me.Panel_Grundeinstellungen.TabIndex = 32
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label10.Location = New System.Drawing.Point(286, 81)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 19)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "13% (Österreich) "
        '
        'TextBox_Steuer4
        '
        Me.TextBox_Steuer4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Steuer4.Location = New System.Drawing.Point(200, 78)
        Me.TextBox_Steuer4.MaxLength = 32000
        Me.TextBox_Steuer4.Name = "TextBox_Steuer4"
        Me.TextBox_Steuer4.Size = New System.Drawing.Size(68, 24)
        Me.TextBox_Steuer4.TabIndex = 65
        Me.TextBox_Steuer4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label11.Location = New System.Drawing.Point(25, 81)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(139, 19)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "Sondersteuersatz (C):"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label6.Location = New System.Drawing.Point(286, 107)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(248, 19)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "0% (z.B. Gutscheine oder steuerbefreit)"
        '
        'TextBox_Steuer3
        '
        Me.TextBox_Steuer3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Steuer3.Location = New System.Drawing.Point(200, 104)
        Me.TextBox_Steuer3.MaxLength = 32000
        Me.TextBox_Steuer3.Name = "TextBox_Steuer3"
        Me.TextBox_Steuer3.Size = New System.Drawing.Size(68, 24)
        Me.TextBox_Steuer3.TabIndex = 62
        Me.TextBox_Steuer3.Text = "0"
        Me.TextBox_Steuer3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label7.Location = New System.Drawing.Point(25, 107)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(158, 19)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "Steuerfreie Umsätze (D):"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(286, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 19)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "20% (Österreich) "
        '
        'TextBox_Steuer2
        '
        Me.TextBox_Steuer2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Steuer2.Location = New System.Drawing.Point(200, 26)
        Me.TextBox_Steuer2.MaxLength = 32000
        Me.TextBox_Steuer2.Name = "TextBox_Steuer2"
        Me.TextBox_Steuer2.Size = New System.Drawing.Size(68, 24)
        Me.TextBox_Steuer2.TabIndex = 59
        Me.TextBox_Steuer2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(25, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(141, 19)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "Normalsteuersatz (A):"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(286, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 19)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "10% (Österreich) "
        '
        'TextBox_Steuer1
        '
        Me.TextBox_Steuer1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Steuer1.Location = New System.Drawing.Point(200, 52)
        Me.TextBox_Steuer1.MaxLength = 32000
        Me.TextBox_Steuer1.Name = "TextBox_Steuer1"
        Me.TextBox_Steuer1.Size = New System.Drawing.Size(68, 24)
        Me.TextBox_Steuer1.TabIndex = 54
        Me.TextBox_Steuer1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(25, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(167, 19)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "Ermäßigter Steuersatz (B):"
        '
        'frm_Steuersatz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(565, 219)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox_Steuer4)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox_Steuer3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox_Steuer2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_Steuer1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Steuersatz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio Steuersätze"
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pic_xXunten1 As PictureBox
    Friend WithEvents btn_schließen As Button
    Friend WithEvents Panel_Grundeinstellungen As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBox_Steuer4 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox_Steuer3 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox_Steuer2 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox_Steuer1 As TextBox
    Friend WithEvents Label3 As Label
End Class
