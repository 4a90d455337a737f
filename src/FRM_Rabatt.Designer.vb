<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Rabatt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_Rabatt))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_Absolut = New System.Windows.Forms.TextBox()
        Me.Label_Gesamt = New System.Windows.Forms.Label()
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Button_RabattBuchen = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_Prozente = New System.Windows.Forms.Label()
        Me.TextBox_Prozente = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Steuer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label_Positionsrabatt = New System.Windows.Forms.Label()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(368, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(141, 19)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "(Werte immer positiv)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(23, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(202, 19)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Absoluter Rabattbetrag in Euro:"
        '
        'TextBox_Absolut
        '
        Me.TextBox_Absolut.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Absolut.Location = New System.Drawing.Point(243, 90)
        Me.TextBox_Absolut.MaxLength = 7
        Me.TextBox_Absolut.Name = "TextBox_Absolut"
        Me.TextBox_Absolut.Size = New System.Drawing.Size(108, 24)
        Me.TextBox_Absolut.TabIndex = 51
        Me.TextBox_Absolut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_Gesamt
        '
        Me.Label_Gesamt.BackColor = System.Drawing.Color.Transparent
        Me.Label_Gesamt.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_Gesamt.Location = New System.Drawing.Point(21, 24)
        Me.Label_Gesamt.Name = "Label_Gesamt"
        Me.Label_Gesamt.Size = New System.Drawing.Size(535, 69)
        Me.Label_Gesamt.TabIndex = 53
        Me.Label_Gesamt.Text = "Geben Sie hier einen Prozentsatz oder einen absoluten Wert für den Rabatt an. Der" &
    " Prozentsatz wird von der Höhe aller bisher gebuchten Produkte abgezogen. Achten" &
    " Sie auf den korrekten Steuersatz."
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.PictureBox2)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Button_RabattBuchen)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-3, 200)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(650, 105)
        Me.Panel_Grundeinstellungen.TabIndex = 52
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = My.Resources.Resources.ObsaLio200
        Me.PictureBox2.Location = New System.Drawing.Point(27, 23)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(200, 29)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 42
        Me.PictureBox2.TabStop = False
        '
        'Button_RabattBuchen
        '
        Me.Button_RabattBuchen.BackColor = System.Drawing.Color.White
        Me.Button_RabattBuchen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_RabattBuchen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_RabattBuchen.Location = New System.Drawing.Point(393, 19)
        Me.Button_RabattBuchen.Name = "Button_RabattBuchen"
        Me.Button_RabattBuchen.Size = New System.Drawing.Size(153, 39)
        Me.Button_RabattBuchen.TabIndex = 5
        Me.Button_RabattBuchen.Text = "Rabatt buchen"
        Me.Button_RabattBuchen.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(368, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 19)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "(0-100%)"
        '
        'Label_Prozente
        '
        Me.Label_Prozente.AutoSize = True
        Me.Label_Prozente.BackColor = System.Drawing.Color.Transparent
        Me.Label_Prozente.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_Prozente.Location = New System.Drawing.Point(23, 123)
        Me.Label_Prozente.Name = "Label_Prozente"
        Me.Label_Prozente.Size = New System.Drawing.Size(130, 19)
        Me.Label_Prozente.TabIndex = 57
        Me.Label_Prozente.Text = "Prozente von € xxx:"
        '
        'TextBox_Prozente
        '
        Me.TextBox_Prozente.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Prozente.Location = New System.Drawing.Point(243, 120)
        Me.TextBox_Prozente.MaxLength = 3
        Me.TextBox_Prozente.Name = "TextBox_Prozente"
        Me.TextBox_Prozente.Size = New System.Drawing.Size(108, 24)
        Me.TextBox_Prozente.TabIndex = 56
        Me.TextBox_Prozente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label6.Location = New System.Drawing.Point(23, 153)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 19)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "MWST %:"
        '
        'TextBox_Steuer
        '
        Me.TextBox_Steuer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Steuer.Location = New System.Drawing.Point(243, 150)
        Me.TextBox_Steuer.MaxLength = 7
        Me.TextBox_Steuer.Name = "TextBox_Steuer"
        Me.TextBox_Steuer.Size = New System.Drawing.Size(51, 24)
        Me.TextBox_Steuer.TabIndex = 59
        Me.TextBox_Steuer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(368, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 19)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "(Achtung artikelabhängig)"
        '
        'Label_Positionsrabatt
        '
        Me.Label_Positionsrabatt.BackColor = System.Drawing.Color.Transparent
        Me.Label_Positionsrabatt.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label_Positionsrabatt.Location = New System.Drawing.Point(23, 30)
        Me.Label_Positionsrabatt.Name = "Label_Positionsrabatt"
        Me.Label_Positionsrabatt.Size = New System.Drawing.Size(535, 44)
        Me.Label_Positionsrabatt.TabIndex = 62
        Me.Label_Positionsrabatt.Text = "Geben Sie hier einen Prozentsatz oder einen absoluten Wert für den Rabatt für den" &
    " gewählten Artikel an."
        '
        'FRM_Rabatt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(568, 276)
        Me.Controls.Add(Me.Label_Positionsrabatt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox_Steuer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_Prozente)
        Me.Controls.Add(Me.TextBox_Prozente)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox_Absolut)
        Me.Controls.Add(Me.Label_Gesamt)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_Rabatt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio Zwischensummenrabatt"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox_Absolut As TextBox
    Friend WithEvents Label_Gesamt As Label
    Friend WithEvents Panel_Grundeinstellungen As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Button_RabattBuchen As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label_Prozente As Label
    Friend WithEvents TextBox_Prozente As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox_Steuer As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label_Positionsrabatt As Label
End Class
