<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_backoffice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_backoffice))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.Button_PROFunktionen = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatensicherungDurchführenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuchungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutovervollständigungInformationenLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArtikeldatenLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DemoartikelEinspielenSchuheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManagerBeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuswertungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TagesberichtXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonatsberichtZToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FehlerprotokollToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BelegnachdruckeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RechnungNachdruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RechnungslayoutDefinierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BewegungsdatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÄnderungsprotokollVorgangsprotokollToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineHandbuchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FernwartungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeriennummerÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProduktToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LizenzverlängerungSofortAbholenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.USBGeräteInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn_ErweiterteBelegsuche = New System.Windows.Forms.Button()
        Me.btn_Monatsabschluss = New System.Windows.Forms.Button()
        Me.btn_aenderungsprotokoll = New System.Windows.Forms.Button()
        Me.btn_Tagesabschluss = New System.Windows.Forms.Button()
        Me.btn_Finanzexport = New System.Windows.Forms.Button()
        Me.btn_EFSTA = New System.Windows.Forms.Button()
        Me.btn_steuersätze = New System.Windows.Forms.Button()
        Me.btn_Rechnungslayout = New System.Windows.Forms.Button()
        Me.lbl_Gueltigkeitsdauer = New System.Windows.Forms.Label()
        Me.btn_SeriennummerAendern = New System.Windows.Forms.Button()
        Me.lbl_Seriennummer = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_Lizenzstatus = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.lbl_Sicherungstext = New System.Windows.Forms.Label()
        Me.ProgressBar_Sicherung = New System.Windows.Forms.ProgressBar()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.SmartcardPrüfenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Button1)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 291)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(1024, 150)
        Me.Panel_Grundeinstellungen.TabIndex = 13
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button1.Location = New System.Drawing.Point(591, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(203, 34)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Backofficemodul beenden"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = Global.ObsaLio.My.Resources.Resources.ObsaLio200
        Me.pic_xXunten1.Location = New System.Drawing.Point(12, 22)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(200, 29)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'Button_PROFunktionen
        '
        Me.Button_PROFunktionen.BackColor = System.Drawing.Color.White
        Me.Button_PROFunktionen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_PROFunktionen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Button_PROFunktionen.Image = Global.ObsaLio.My.Resources.Resources.zahnrad
        Me.Button_PROFunktionen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_PROFunktionen.Location = New System.Drawing.Point(706, 219)
        Me.Button_PROFunktionen.Name = "Button_PROFunktionen"
        Me.Button_PROFunktionen.Size = New System.Drawing.Size(88, 34)
        Me.Button_PROFunktionen.TabIndex = 47
        Me.Button_PROFunktionen.Text = " PRO"
        Me.Button_PROFunktionen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_PROFunktionen.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.AuswertungenToolStripMenuItem, Me.BelegnachdruckeToolStripMenuItem, Me.BewegungsdatenToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(808, 24)
        Me.MenuStrip1.TabIndex = 18
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatensicherungDurchführenToolStripMenuItem, Me.ToolStripMenuItem9, Me.ManagerBeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "Datei"
        '
        'DatensicherungDurchführenToolStripMenuItem
        '
        Me.DatensicherungDurchführenToolStripMenuItem.Name = "DatensicherungDurchführenToolStripMenuItem"
        Me.DatensicherungDurchführenToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.DatensicherungDurchführenToolStripMenuItem.Text = "Datensicherung durchführen"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuchungenToolStripMenuItem, Me.AutovervollständigungInformationenLöschenToolStripMenuItem, Me.ArtikeldatenLöschenToolStripMenuItem, Me.DemoartikelEinspielenSchuheToolStripMenuItem})
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(226, 22)
        Me.ToolStripMenuItem9.Text = "Reset"
        '
        'BuchungenToolStripMenuItem
        '
        Me.BuchungenToolStripMenuItem.Name = "BuchungenToolStripMenuItem"
        Me.BuchungenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.BuchungenToolStripMenuItem.Text = "Buchungen löschen (scharf schalten)"
        '
        'AutovervollständigungInformationenLöschenToolStripMenuItem
        '
        Me.AutovervollständigungInformationenLöschenToolStripMenuItem.Name = "AutovervollständigungInformationenLöschenToolStripMenuItem"
        Me.AutovervollständigungInformationenLöschenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.AutovervollständigungInformationenLöschenToolStripMenuItem.Text = "Autovervollständigung zurücksetzen"
        '
        'ArtikeldatenLöschenToolStripMenuItem
        '
        Me.ArtikeldatenLöschenToolStripMenuItem.Name = "ArtikeldatenLöschenToolStripMenuItem"
        Me.ArtikeldatenLöschenToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.ArtikeldatenLöschenToolStripMenuItem.Text = "Artikeldaten löschen"
        '
        'DemoartikelEinspielenSchuheToolStripMenuItem
        '
        Me.DemoartikelEinspielenSchuheToolStripMenuItem.Name = "DemoartikelEinspielenSchuheToolStripMenuItem"
        Me.DemoartikelEinspielenSchuheToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.DemoartikelEinspielenSchuheToolStripMenuItem.Text = "Demoartikel einspielen (Schuhe)"
        '
        'ManagerBeendenToolStripMenuItem
        '
        Me.ManagerBeendenToolStripMenuItem.Name = "ManagerBeendenToolStripMenuItem"
        Me.ManagerBeendenToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.ManagerBeendenToolStripMenuItem.Text = "Backoffice beenden"
        '
        'AuswertungenToolStripMenuItem
        '
        Me.AuswertungenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TagesberichtXToolStripMenuItem, Me.MonatsberichtZToolStripMenuItem, Me.FehlerprotokollToolStripMenuItem})
        Me.AuswertungenToolStripMenuItem.Name = "AuswertungenToolStripMenuItem"
        Me.AuswertungenToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.AuswertungenToolStripMenuItem.Text = "Berichte"
        '
        'TagesberichtXToolStripMenuItem
        '
        Me.TagesberichtXToolStripMenuItem.Name = "TagesberichtXToolStripMenuItem"
        Me.TagesberichtXToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.TagesberichtXToolStripMenuItem.Text = "Tagesbericht X/Z"
        '
        'MonatsberichtZToolStripMenuItem
        '
        Me.MonatsberichtZToolStripMenuItem.Name = "MonatsberichtZToolStripMenuItem"
        Me.MonatsberichtZToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.MonatsberichtZToolStripMenuItem.Text = "Periodenbericht X/Z"
        '
        'FehlerprotokollToolStripMenuItem
        '
        Me.FehlerprotokollToolStripMenuItem.Name = "FehlerprotokollToolStripMenuItem"
        Me.FehlerprotokollToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.FehlerprotokollToolStripMenuItem.Text = "Internes Logfile / Ereignisprotokoll"
        '
        'BelegnachdruckeToolStripMenuItem
        '
        Me.BelegnachdruckeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RechnungNachdruckenToolStripMenuItem, Me.RechnungslayoutDefinierenToolStripMenuItem})
        Me.BelegnachdruckeToolStripMenuItem.Name = "BelegnachdruckeToolStripMenuItem"
        Me.BelegnachdruckeToolStripMenuItem.Size = New System.Drawing.Size(86, 20)
        Me.BelegnachdruckeToolStripMenuItem.Text = "Rechnungen"
        '
        'RechnungNachdruckenToolStripMenuItem
        '
        Me.RechnungNachdruckenToolStripMenuItem.Name = "RechnungNachdruckenToolStripMenuItem"
        Me.RechnungNachdruckenToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.RechnungNachdruckenToolStripMenuItem.Text = "Rechnung nachdrucken"
        '
        'RechnungslayoutDefinierenToolStripMenuItem
        '
        Me.RechnungslayoutDefinierenToolStripMenuItem.Name = "RechnungslayoutDefinierenToolStripMenuItem"
        Me.RechnungslayoutDefinierenToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.RechnungslayoutDefinierenToolStripMenuItem.Text = "Rechnungslayout definieren"
        '
        'BewegungsdatenToolStripMenuItem
        '
        Me.BewegungsdatenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÄnderungsprotokollVorgangsprotokollToolStripMenuItem, Me.ToolStripMenuItem11, Me.DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem, Me.UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem, Me.EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem, Me.NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem, Me.SmartcardPrüfenToolStripMenuItem})
        Me.BewegungsdatenToolStripMenuItem.Name = "BewegungsdatenToolStripMenuItem"
        Me.BewegungsdatenToolStripMenuItem.Size = New System.Drawing.Size(110, 20)
        Me.BewegungsdatenToolStripMenuItem.Text = "Bewegungsdaten"
        '
        'ÄnderungsprotokollVorgangsprotokollToolStripMenuItem
        '
        Me.ÄnderungsprotokollVorgangsprotokollToolStripMenuItem.Name = "ÄnderungsprotokollVorgangsprotokollToolStripMenuItem"
        Me.ÄnderungsprotokollVorgangsprotokollToolStripMenuItem.Size = New System.Drawing.Size(367, 22)
        Me.ÄnderungsprotokollVorgangsprotokollToolStripMenuItem.Text = "Änderungsprotokoll / Vorgangsprotokoll"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(367, 22)
        Me.ToolStripMenuItem11.Text = "Erweiterte Belegsuche"
        '
        'DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem
        '
        Me.DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem.Name = "DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem"
        Me.DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem.Size = New System.Drawing.Size(367, 22)
        Me.DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem.Text = "Datenträgerbereitstellung nach GDPdU/GoDB und RKSV"
        '
        'UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem
        '
        Me.UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem.Name = "UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem"
        Me.UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem.Size = New System.Drawing.Size(367, 22)
        Me.UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem.Text = "Umsatzdatenbank als Kopie exportieren"
        '
        'EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem
        '
        Me.EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem.Name = "EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem"
        Me.EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem.Size = New System.Drawing.Size(367, 22)
        Me.EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem.Text = "EFSTA technische Sicherheitseinrichtung"
        '
        'NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem
        '
        Me.NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem.Name = "NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem"
        Me.NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem.Size = New System.Drawing.Size(367, 22)
        Me.NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem.Text = "Startbeleg/Monatsbeleg/Jahresbeleg drucken"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OnlineHandbuchToolStripMenuItem, Me.UpdateToolStripMenuItem, Me.FernwartungToolStripMenuItem, Me.SeriennummerÄndernToolStripMenuItem, Me.ProduktToolStripMenuItem, Me.LizenzverlängerungSofortAbholenToolStripMenuItem, Me.USBGeräteInformationToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HilfeToolStripMenuItem.Text = "Hilfe"
        '
        'OnlineHandbuchToolStripMenuItem
        '
        Me.OnlineHandbuchToolStripMenuItem.Name = "OnlineHandbuchToolStripMenuItem"
        Me.OnlineHandbuchToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.OnlineHandbuchToolStripMenuItem.Text = "Online Handbuch"
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.UpdateToolStripMenuItem.Text = "Update"
        '
        'FernwartungToolStripMenuItem
        '
        Me.FernwartungToolStripMenuItem.Name = "FernwartungToolStripMenuItem"
        Me.FernwartungToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.FernwartungToolStripMenuItem.Text = "Fernwartung (kostenpflichtig)"
        '
        'SeriennummerÄndernToolStripMenuItem
        '
        Me.SeriennummerÄndernToolStripMenuItem.Name = "SeriennummerÄndernToolStripMenuItem"
        Me.SeriennummerÄndernToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.SeriennummerÄndernToolStripMenuItem.Text = "Seriennummer ändern"
        '
        'ProduktToolStripMenuItem
        '
        Me.ProduktToolStripMenuItem.Name = "ProduktToolStripMenuItem"
        Me.ProduktToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.ProduktToolStripMenuItem.Text = "Produktseite online"
        '
        'LizenzverlängerungSofortAbholenToolStripMenuItem
        '
        Me.LizenzverlängerungSofortAbholenToolStripMenuItem.Name = "LizenzverlängerungSofortAbholenToolStripMenuItem"
        Me.LizenzverlängerungSofortAbholenToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.LizenzverlängerungSofortAbholenToolStripMenuItem.Text = "Lizenzverlängerung sofort abholen"
        '
        'USBGeräteInformationToolStripMenuItem
        '
        Me.USBGeräteInformationToolStripMenuItem.Name = "USBGeräteInformationToolStripMenuItem"
        Me.USBGeräteInformationToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.USBGeräteInformationToolStripMenuItem.Text = "USB-Geräte Information"
        '
        'btn_ErweiterteBelegsuche
        '
        Me.btn_ErweiterteBelegsuche.BackColor = System.Drawing.Color.White
        Me.btn_ErweiterteBelegsuche.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_ErweiterteBelegsuche.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_ErweiterteBelegsuche.Image = Global.ObsaLio.My.Resources.Resources.line
        Me.btn_ErweiterteBelegsuche.Location = New System.Drawing.Point(12, 232)
        Me.btn_ErweiterteBelegsuche.Name = "btn_ErweiterteBelegsuche"
        Me.btn_ErweiterteBelegsuche.Size = New System.Drawing.Size(225, 34)
        Me.btn_ErweiterteBelegsuche.TabIndex = 25
        Me.btn_ErweiterteBelegsuche.Text = " Erweiterte Belegsuche"
        Me.btn_ErweiterteBelegsuche.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_ErweiterteBelegsuche.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_ErweiterteBelegsuche.UseVisualStyleBackColor = False
        '
        'btn_Monatsabschluss
        '
        Me.btn_Monatsabschluss.BackColor = System.Drawing.Color.White
        Me.btn_Monatsabschluss.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Monatsabschluss.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Monatsabschluss.Image = Global.ObsaLio.My.Resources.Resources.icon_drucker_weisserhintergrund
        Me.btn_Monatsabschluss.Location = New System.Drawing.Point(506, 52)
        Me.btn_Monatsabschluss.Name = "btn_Monatsabschluss"
        Me.btn_Monatsabschluss.Size = New System.Drawing.Size(291, 66)
        Me.btn_Monatsabschluss.TabIndex = 21
        Me.btn_Monatsabschluss.Text = " Periodischer Bericht X/Z"
        Me.btn_Monatsabschluss.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_Monatsabschluss.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_Monatsabschluss.UseVisualStyleBackColor = False
        '
        'btn_aenderungsprotokoll
        '
        Me.btn_aenderungsprotokoll.BackColor = System.Drawing.Color.White
        Me.btn_aenderungsprotokoll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_aenderungsprotokoll.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_aenderungsprotokoll.Image = Global.ObsaLio.My.Resources.Resources.line
        Me.btn_aenderungsprotokoll.Location = New System.Drawing.Point(12, 196)
        Me.btn_aenderungsprotokoll.Name = "btn_aenderungsprotokoll"
        Me.btn_aenderungsprotokoll.Size = New System.Drawing.Size(225, 34)
        Me.btn_aenderungsprotokoll.TabIndex = 23
        Me.btn_aenderungsprotokoll.Text = " Änderungsprotokoll"
        Me.btn_aenderungsprotokoll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_aenderungsprotokoll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_aenderungsprotokoll.UseVisualStyleBackColor = False
        '
        'btn_Tagesabschluss
        '
        Me.btn_Tagesabschluss.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_Tagesabschluss.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Tagesabschluss.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tagesabschluss.Image = Global.ObsaLio.My.Resources.Resources.icon_drucker_weisserhintergrund
        Me.btn_Tagesabschluss.Location = New System.Drawing.Point(243, 52)
        Me.btn_Tagesabschluss.Name = "btn_Tagesabschluss"
        Me.btn_Tagesabschluss.Size = New System.Drawing.Size(257, 66)
        Me.btn_Tagesabschluss.TabIndex = 19
        Me.btn_Tagesabschluss.Text = " Tagesbericht X/Z"
        Me.btn_Tagesabschluss.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_Tagesabschluss.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_Tagesabschluss.UseVisualStyleBackColor = False
        '
        'btn_Finanzexport
        '
        Me.btn_Finanzexport.BackColor = System.Drawing.Color.OrangeRed
        Me.btn_Finanzexport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Finanzexport.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_Finanzexport.ForeColor = System.Drawing.Color.White
        Me.btn_Finanzexport.Location = New System.Drawing.Point(12, 160)
        Me.btn_Finanzexport.Name = "btn_Finanzexport"
        Me.btn_Finanzexport.Size = New System.Drawing.Size(225, 34)
        Me.btn_Finanzexport.TabIndex = 46
        Me.btn_Finanzexport.Text = "Finanzexport (für Prüfung)"
        Me.btn_Finanzexport.UseVisualStyleBackColor = False
        '
        'btn_EFSTA
        '
        Me.btn_EFSTA.BackColor = System.Drawing.Color.White
        Me.btn_EFSTA.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_EFSTA.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_EFSTA.Image = Global.ObsaLio.My.Resources.Resources.SmartCard20
        Me.btn_EFSTA.Location = New System.Drawing.Point(12, 124)
        Me.btn_EFSTA.Name = "btn_EFSTA"
        Me.btn_EFSTA.Size = New System.Drawing.Size(225, 34)
        Me.btn_EFSTA.TabIndex = 38
        Me.btn_EFSTA.Text = " Fiskalkonfiguration"
        Me.btn_EFSTA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_EFSTA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_EFSTA.UseVisualStyleBackColor = False
        '
        'btn_steuersätze
        '
        Me.btn_steuersätze.BackColor = System.Drawing.Color.White
        Me.btn_steuersätze.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_steuersätze.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_steuersätze.Image = Global.ObsaLio.My.Resources.Resources.zahnrad1
        Me.btn_steuersätze.Location = New System.Drawing.Point(12, 88)
        Me.btn_steuersätze.Name = "btn_steuersätze"
        Me.btn_steuersätze.Size = New System.Drawing.Size(225, 34)
        Me.btn_steuersätze.TabIndex = 43
        Me.btn_steuersätze.Text = " Steuersätze"
        Me.btn_steuersätze.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_steuersätze.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_steuersätze.UseVisualStyleBackColor = False
        '
        'btn_Rechnungslayout
        '
        Me.btn_Rechnungslayout.BackColor = System.Drawing.Color.White
        Me.btn_Rechnungslayout.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Rechnungslayout.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_Rechnungslayout.Image = Global.ObsaLio.My.Resources.Resources.icon_drucker_weisserhintergrund
        Me.btn_Rechnungslayout.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_Rechnungslayout.Location = New System.Drawing.Point(12, 52)
        Me.btn_Rechnungslayout.Name = "btn_Rechnungslayout"
        Me.btn_Rechnungslayout.Size = New System.Drawing.Size(225, 34)
        Me.btn_Rechnungslayout.TabIndex = 37
        Me.btn_Rechnungslayout.Text = " Rechnungslayout"
        Me.btn_Rechnungslayout.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_Rechnungslayout.UseVisualStyleBackColor = False
        '
        'lbl_Gueltigkeitsdauer
        '
        Me.lbl_Gueltigkeitsdauer.AutoSize = True
        Me.lbl_Gueltigkeitsdauer.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Gueltigkeitsdauer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.lbl_Gueltigkeitsdauer.Location = New System.Drawing.Point(378, 243)
        Me.lbl_Gueltigkeitsdauer.Name = "lbl_Gueltigkeitsdauer"
        Me.lbl_Gueltigkeitsdauer.Size = New System.Drawing.Size(71, 19)
        Me.lbl_Gueltigkeitsdauer.TabIndex = 5
        Me.lbl_Gueltigkeitsdauer.Text = "unlimitiert"
        '
        'btn_SeriennummerAendern
        '
        Me.btn_SeriennummerAendern.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btn_SeriennummerAendern.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_SeriennummerAendern.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.btn_SeriennummerAendern.ForeColor = System.Drawing.Color.White
        Me.btn_SeriennummerAendern.Location = New System.Drawing.Point(609, 179)
        Me.btn_SeriennummerAendern.Name = "btn_SeriennummerAendern"
        Me.btn_SeriennummerAendern.Size = New System.Drawing.Size(185, 34)
        Me.btn_SeriennummerAendern.TabIndex = 6
        Me.btn_SeriennummerAendern.Text = "Seriennummer ändern"
        Me.btn_SeriennummerAendern.UseVisualStyleBackColor = False
        '
        'lbl_Seriennummer
        '
        Me.lbl_Seriennummer.AutoSize = True
        Me.lbl_Seriennummer.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Seriennummer.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.lbl_Seriennummer.Location = New System.Drawing.Point(378, 216)
        Me.lbl_Seriennummer.Name = "lbl_Seriennummer"
        Me.lbl_Seriennummer.Size = New System.Drawing.Size(90, 19)
        Me.lbl_Seriennummer.TabIndex = 3
        Me.lbl_Seriennummer.Text = "Demoversion"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(249, 243)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 19)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Gültigkeitsdauer:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(249, 216)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Seriennummer:"
        '
        'lbl_Lizenzstatus
        '
        Me.lbl_Lizenzstatus.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Lizenzstatus.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Lizenzstatus.ForeColor = System.Drawing.Color.Black
        Me.lbl_Lizenzstatus.Location = New System.Drawing.Point(248, 179)
        Me.lbl_Lizenzstatus.Name = "lbl_Lizenzstatus"
        Me.lbl_Lizenzstatus.Size = New System.Drawing.Size(355, 27)
        Me.lbl_Lizenzstatus.TabIndex = 8
        Me.lbl_Lizenzstatus.Text = "Lizenzstatus: Demo"
        Me.lbl_Lizenzstatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'lbl_Sicherungstext
        '
        Me.lbl_Sicherungstext.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Sicherungstext.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!)
        Me.lbl_Sicherungstext.Location = New System.Drawing.Point(243, 147)
        Me.lbl_Sicherungstext.Name = "lbl_Sicherungstext"
        Me.lbl_Sicherungstext.Size = New System.Drawing.Size(554, 21)
        Me.lbl_Sicherungstext.TabIndex = 13
        Me.lbl_Sicherungstext.Text = "Überprüfe freien Speicherplatz ..."
        Me.lbl_Sicherungstext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Sicherungstext.Visible = False
        '
        'ProgressBar_Sicherung
        '
        Me.ProgressBar_Sicherung.Location = New System.Drawing.Point(243, 125)
        Me.ProgressBar_Sicherung.Name = "ProgressBar_Sicherung"
        Me.ProgressBar_Sicherung.Size = New System.Drawing.Size(554, 19)
        Me.ProgressBar_Sicherung.TabIndex = 0
        Me.ProgressBar_Sicherung.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'SmartcardPrüfenToolStripMenuItem
        '
        Me.SmartcardPrüfenToolStripMenuItem.Name = "SmartcardPrüfenToolStripMenuItem"
        Me.SmartcardPrüfenToolStripMenuItem.Size = New System.Drawing.Size(367, 22)
        Me.SmartcardPrüfenToolStripMenuItem.Text = "Smartcard prüfen"
        '
        'frm_backoffice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(808, 363)
        Me.Controls.Add(Me.Button_PROFunktionen)
        Me.Controls.Add(Me.lbl_Gueltigkeitsdauer)
        Me.Controls.Add(Me.lbl_Lizenzstatus)
        Me.Controls.Add(Me.lbl_Seriennummer)
        Me.Controls.Add(Me.btn_SeriennummerAendern)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbl_Sicherungstext)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btn_ErweiterteBelegsuche)
        Me.Controls.Add(Me.ProgressBar_Sicherung)
        Me.Controls.Add(Me.btn_Monatsabschluss)
        Me.Controls.Add(Me.btn_aenderungsprotokoll)
        Me.Controls.Add(Me.btn_Tagesabschluss)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.Controls.Add(Me.btn_Finanzexport)
        Me.Controls.Add(Me.btn_Rechnungslayout)
        Me.Controls.Add(Me.btn_EFSTA)
        Me.Controls.Add(Me.btn_steuersätze)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_backoffice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ObsaLio Einstellungen und Backoffice"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Grundeinstellungen As Panel
    Friend WithEvents pic_xXunten1 As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DatensicherungDurchführenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ManagerBeendenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AuswertungenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BelegnachdruckeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BewegungsdatenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btn_ErweiterteBelegsuche As Button
    Friend WithEvents btn_aenderungsprotokoll As Button
    Friend WithEvents btn_Monatsabschluss As Button
    Friend WithEvents btn_Tagesabschluss As Button
    Friend WithEvents btn_SeriennummerAendern As Button
    Friend WithEvents lbl_Gueltigkeitsdauer As Label
    Friend WithEvents lbl_Seriennummer As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lbl_Lizenzstatus As Label
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents btn_Rechnungslayout As Button
    Friend WithEvents TagesberichtXToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MonatsberichtZToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RechnungNachdruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÄnderungsprotokollVorgangsprotokollToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DatenträgerbereitstellungNachGDPduUnd131BAOToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OnlineHandbuchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpdateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FernwartungToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SeriennummerÄndernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents btn_EFSTA As Button
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents BuchungenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FehlerprotokollToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btn_steuersätze As Button
    Friend WithEvents btn_Finanzexport As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ProduktToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RechnungslayoutDefinierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UmsatzdatenbankAlsAccessDatenbankdateiExportierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EFSTAKonfigurierenab2016VerfügbarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lbl_Sicherungstext As Label
    Friend WithEvents ProgressBar_Sicherung As ProgressBar
    Friend WithEvents NullbelegStartbelegMonatsbelegJahresbelegDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents AutovervollständigungInformationenLöschenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArtikeldatenLöschenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DemoartikelEinspielenSchuheToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button_PROFunktionen As Button
    Friend WithEvents LizenzverlängerungSofortAbholenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents USBGeräteInformationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SmartcardPrüfenToolStripMenuItem As ToolStripMenuItem
End Class
