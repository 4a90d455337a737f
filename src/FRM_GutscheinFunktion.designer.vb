<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_GutscheinFunktion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_GutscheinFunktion))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.Button_Verkaufen = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Button_Einloesen = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Bezeichnung = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Nummer = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_Betrag = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Steuer = New System.Windows.Forms.TextBox()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Button_Verkaufen)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.PictureBox2)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Button_Einloesen)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-2, 214)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(650, 105)
        Me.Panel_Grundeinstellungen.TabIndex = 26
        '
        'Button_Verkaufen
        '
        Me.Button_Verkaufen.BackColor = System.Drawing.Color.White
        Me.Button_Verkaufen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Verkaufen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_Verkaufen.Location = New System.Drawing.Point(288, 17)
        Me.Button_Verkaufen.Name = "Button_Verkaufen"
        Me.Button_Verkaufen.Size = New System.Drawing.Size(165, 39)
        Me.Button_Verkaufen.TabIndex = 4
        Me.Button_Verkaufen.Text = "Gutschein verkaufen"
        Me.Button_Verkaufen.UseVisualStyleBackColor = False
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
        'Button_Einloesen
        '
        Me.Button_Einloesen.BackColor = System.Drawing.Color.White
        Me.Button_Einloesen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Einloesen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_Einloesen.Location = New System.Drawing.Point(459, 17)
        Me.Button_Einloesen.Name = "Button_Einloesen"
        Me.Button_Einloesen.Size = New System.Drawing.Size(153, 39)
        Me.Button_Einloesen.TabIndex = 5
        Me.Button_Einloesen.Text = "Gutschein einlösen"
        Me.Button_Einloesen.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(22, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(607, 77)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'TextBox_Bezeichnung
        '
        Me.TextBox_Bezeichnung.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Bezeichnung.Location = New System.Drawing.Point(200, 100)
        Me.TextBox_Bezeichnung.MaxLength = 75
        Me.TextBox_Bezeichnung.Name = "TextBox_Bezeichnung"
        Me.TextBox_Bezeichnung.Size = New System.Drawing.Size(411, 24)
        Me.TextBox_Bezeichnung.TabIndex = 2
        Me.TextBox_Bezeichnung.Text = "Gutschein"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(22, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(156, 19)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Gutschein Bezeichnung:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(22, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 19)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Gutschein Nummer:"
        '
        'TextBox_Nummer
        '
        Me.TextBox_Nummer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Nummer.Location = New System.Drawing.Point(200, 130)
        Me.TextBox_Nummer.MaxLength = 50
        Me.TextBox_Nummer.Name = "TextBox_Nummer"
        Me.TextBox_Nummer.Size = New System.Drawing.Size(411, 24)
        Me.TextBox_Nummer.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(22, 163)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 19)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Betrag:"
        '
        'TextBox_Betrag
        '
        Me.TextBox_Betrag.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Betrag.Location = New System.Drawing.Point(200, 160)
        Me.TextBox_Betrag.MaxLength = 7
        Me.TextBox_Betrag.Name = "TextBox_Betrag"
        Me.TextBox_Betrag.Size = New System.Drawing.Size(108, 24)
        Me.TextBox_Betrag.TabIndex = 1
        Me.TextBox_Betrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(314, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 19)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "(immer positiv)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label6.Location = New System.Drawing.Point(482, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 19)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "MWST %:"
        '
        'TextBox_Steuer
        '
        Me.TextBox_Steuer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_Steuer.Location = New System.Drawing.Point(560, 160)
        Me.TextBox_Steuer.MaxLength = 7
        Me.TextBox_Steuer.Name = "TextBox_Steuer"
        Me.TextBox_Steuer.Size = New System.Drawing.Size(51, 24)
        Me.TextBox_Steuer.TabIndex = 51
        Me.TextBox_Steuer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FRM_GutscheinFunktion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(635, 287)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox_Steuer)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox_Betrag)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_Nummer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_Bezeichnung)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_GutscheinFunktion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio Gutschein verkaufen oder einlösen"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel_Grundeinstellungen As Panel
    Friend WithEvents Button_Verkaufen As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Button_Einloesen As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox_Bezeichnung As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox_Nummer As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox_Betrag As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox_Steuer As TextBox
End Class
