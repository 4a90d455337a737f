<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SeriennummerEingabe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_SeriennummerEingabe))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.Button_Demo = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btn_Lizenzaktivieren = New System.Windows.Forms.Button()
        Me.TextBox_2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_3 = New System.Windows.Forms.TextBox()
        Me.lbl_DongleNummer = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Button_Demo)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.PictureBox2)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_Lizenzaktivieren)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 139)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(650, 79)
        Me.Panel_Grundeinstellungen.TabIndex = 25
        '
        'Button_Demo
        '
        Me.Button_Demo.BackColor = System.Drawing.Color.White
        Me.Button_Demo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Demo.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_Demo.Location = New System.Drawing.Point(321, 17)
        Me.Button_Demo.Name = "Button_Demo"
        Me.Button_Demo.Size = New System.Drawing.Size(132, 39)
        Me.Button_Demo.TabIndex = 44
        Me.Button_Demo.Text = "Demo starten"
        Me.Button_Demo.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = My.Resources.Resources.ObsaLio200
        Me.PictureBox2.Location = New System.Drawing.Point(31, 23)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(200, 29)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 42
        Me.PictureBox2.TabStop = False
        '
        'btn_Lizenzaktivieren
        '
        Me.btn_Lizenzaktivieren.BackColor = System.Drawing.Color.White
        Me.btn_Lizenzaktivieren.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Lizenzaktivieren.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_Lizenzaktivieren.Location = New System.Drawing.Point(459, 17)
        Me.btn_Lizenzaktivieren.Name = "btn_Lizenzaktivieren"
        Me.btn_Lizenzaktivieren.Size = New System.Drawing.Size(153, 39)
        Me.btn_Lizenzaktivieren.TabIndex = 36
        Me.btn_Lizenzaktivieren.Text = "Lizenz verwenden"
        Me.btn_Lizenzaktivieren.UseVisualStyleBackColor = False
        '
        'TextBox_2
        '
        Me.TextBox_2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_2.Location = New System.Drawing.Point(117, 86)
        Me.TextBox_2.MaxLength = 8
        Me.TextBox_2.Name = "TextBox_2"
        Me.TextBox_2.Size = New System.Drawing.Size(100, 24)
        Me.TextBox_2.TabIndex = 38
        Me.TextBox_2.Text = "00000000"
        Me.TextBox_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(222, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 19)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "-"
        '
        'TextBox_1
        '
        Me.TextBox_1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_1.Location = New System.Drawing.Point(29, 86)
        Me.TextBox_1.MaxLength = 5
        Me.TextBox_1.Name = "TextBox_1"
        Me.TextBox_1.Size = New System.Drawing.Size(62, 24)
        Me.TextBox_1.TabIndex = 37
        Me.TextBox_1.Text = "99999"
        Me.TextBox_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(96, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 19)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "-"
        '
        'TextBox_3
        '
        Me.TextBox_3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.TextBox_3.Location = New System.Drawing.Point(243, 86)
        Me.TextBox_3.MaxLength = 2
        Me.TextBox_3.Name = "TextBox_3"
        Me.TextBox_3.Size = New System.Drawing.Size(34, 24)
        Me.TextBox_3.TabIndex = 39
        Me.TextBox_3.Text = "00"
        Me.TextBox_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_DongleNummer
        '
        Me.lbl_DongleNummer.BackColor = System.Drawing.Color.Transparent
        Me.lbl_DongleNummer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DongleNummer.ForeColor = System.Drawing.Color.Gray
        Me.lbl_DongleNummer.Location = New System.Drawing.Point(504, 109)
        Me.lbl_DongleNummer.Name = "lbl_DongleNummer"
        Me.lbl_DongleNummer.Size = New System.Drawing.Size(108, 18)
        Me.lbl_DongleNummer.TabIndex = 43
        Me.lbl_DongleNummer.Text = "Label4"
        Me.lbl_DongleNummer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(27, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(371, 38)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Bitte stecken Sie das USB-Lizenzmodul ein und geben Ihre " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nutzungslizenznummer von Ihre" &
    "r Lizenzkarte ein. "
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.dongleUSBEinstecken
        Me.PictureBox1.Location = New System.Drawing.Point(504, 29)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 79)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.TabStop = False
        '
        'frm_SeriennummerEingabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(639, 212)
        Me.Controls.Add(Me.lbl_DongleNummer)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.Controls.Add(Me.TextBox_1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SeriennummerEingabe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Seriennummer eingeben"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Grundeinstellungen As Panel
    Friend WithEvents lbl_DongleNummer As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox_3 As TextBox
    Friend WithEvents TextBox_2 As TextBox
    Friend WithEvents TextBox_1 As TextBox
    Friend WithEvents btn_Lizenzaktivieren As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Button_Demo As Button
End Class
