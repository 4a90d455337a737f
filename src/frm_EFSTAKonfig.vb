' Lets the user view and change the settings for the signing register connection, stores them in
' My.Settings, and offers a state query, a test signature, a zero receipt and a protocol export.
' Load copies the stored settings into the controls. Most checkbox Click handlers then write
' straight to My.Settings. Port, register number, IP and QR size are gathered by
' SpeichereEFSTAEinstellungen, which runs before each test and again on closing. Edits to the IP
' or register number fields, or to the enable box, set a flag that makes closing end the whole
' application so the new values take effect on restart.
Option Compare Text

Imports System.Net

Public Class frm_EFSTAKonfig
    ''' <summary>
    ''' Set once the in-use warning has been shown. The IP box and the register number box share it,
    ''' so only the first of the two to gain focus warns. Load resets it each time the form opens.
    ''' </summary>
    Private Gewarnt As Boolean = False
    ''' <summary>
    ''' Set by key presses in the IP or register number box, by leaving the IP box, or by a mouse-up
    ''' on the enable box, and nothing in this form clears it. While it is true, closing ends the
    ''' application and the zero-receipt button refuses to run.
    ''' </summary>
    Private EtwasInEfstaWurdeGeaendert As Boolean = False
    ''' <summary>
    ''' Admin mode needs both flags. This one is set by a right-click on PictureBox2 and the next by
    ''' a right-click on pic_xXunten1, in either order. Neither is cleared while the form is open.
    ''' </summary>
    Private kassenIDFreigabe1 As Boolean = False
    Private kassenIDFreigabe2 As Boolean = False


    Private Sub SpeichereEFSTAEinstellungen()
        My.Settings.EFSTA_Port = TextBox_Portnummer.Text
        If Trim(TextBox_Kassennummer.Text) = "" Then TextBox_Kassennummer.Text = "1"
        My.Settings.EFSTA_Kassennummer = TextBox_Kassennummer.Text

        If (TextBox_EFSTA_IP.Text <> "") Then
            Try
                Dim adresse As IPAddress = IPAddress.Parse(TextBox_EFSTA_IP.Text)
            Catch
                MessageBox.Show("Ungültige IP-Adresse!", "Ungültige IP", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TextBox_EFSTA_IP.Text = "127.0.0.1"
            End Try
        End If
        My.Settings.QRCodeSize = TrackBar1.Value
        My.Settings.EFSTA_IP = TextBox_EFSTA_IP.Text
        My.Settings.Save()
    End Sub

    'OK Button
    Private Sub btn_schließen_Click(sender As Object, e As EventArgs) Handles btn_schließen.Click
        Me.Close()
    End Sub

    'Port wurde verändert
    Private Sub TextBox_Portnummer_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Portnummer.TextChanged

    End Sub


    ''' <summary>
    ''' The check comes before saving, so a refused close leaves the form open with nothing saved.
    ''' Every close that passes the check saves and writes a change-log entry with the register
    ''' number, the IP and the active flag, even when nothing changed. If a parameter was edited,
    ''' End stops the whole application after the message rather than just closing the form.
    ''' </summary>
    Private Sub frm_EFSTAKonfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Example: signing enabled with both barcode and QR off cancels the close. Turning either
        ' option on lets it pass.
        If (CheckBox_EFSTAverwenden.Checked = True And CheckBox_Fiskalnummeralsbarcode.Checked = False And CheckBox_EFSTA_QRCode.Checked = False) Then
            MessageBox.Show("Aktivieren Sie entweder Barcode oder QR-Code wenn Sie EFSTA verwenden!", "Auswahl erforderlich!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
            Exit Sub
        End If
        SpeichereEFSTAEinstellungen()
        SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "EFSTA Konfig geändert: " + My.Settings.EFSTA_Kassennummer + ", " + My.Settings.EFSTA_IP + ", aktiv:" + My.Settings.EFSTA_active.ToString, CStr(0), 0)
        If EtwasInEfstaWurdeGeaendert Then
            MessageBox.Show("Da Parameter geändert wurden ist vor der Belegerstellung ein Neustart erforderlich!", "Neustart erforderlich!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        End If
    End Sub

    ''' <summary>
    ''' A stored QR size outside 1 to 5, such as 0, is reset to 3 before it reaches TrackBar1. This
    ''' keeps the slider from receiving a value outside that span.
    ''' </summary>
    Private Sub frm_EFSTAKonfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Gewarnt = False

        If (My.Settings.QRCodeSize < 1) Or (My.Settings.QRCodeSize > 5) Then
            My.Settings.QRCodeSize = 3
        End If
        TrackBar1.Value = My.Settings.QRCodeSize
        TextBox_Portnummer.Text = My.Settings.EFSTA_Port
        TextBox_Kassennummer.Text = My.Settings.EFSTA_Kassennummer
        CheckBox_EFSTAverwenden.Checked = My.Settings.EFSTA_active
        CheckBox_Belegerteilungspflicht.Checked = My.Settings.Belegerteilungspflicht
        CheckBox_Fiskalnummeralsbarcode.Checked = My.Settings.FiskalnummerAlsBarcode
        CheckBox_EFSTA_QRCode.Checked = My.Settings.EFSTA_QRCode
        CheckBox_Testsignatur.Checked = My.Settings.TestSignaturBeiProgrammstart
        CheckBox_StatusFenster.Checked = My.Settings.EFSTA_StatusFensterAnzeigen
        TextBox_EFSTA_IP.Text = My.Settings.EFSTA_IP

        ' When signing is off, the enable box starts locked. Only a successful state query unlocks
        ' it, and in demo mode that query locks it again while it is unchecked.
        If CheckBox_EFSTAverwenden.Checked = False Then CheckBox_EFSTAverwenden.Enabled = False
        lbl_node.Text = "Register " + EFSTA_STATE_RNcloud
        If DemoModus Then
            CheckBox_EFSTAverwenden.Text = "EFSTA in Demoversion nicht aktivierbar!"
        End If

        ' The clock check runs on every opening. A deviation only produces a warning and does not
        ' block the form.
        If (WeichtWindowsZeitVonTimeServerAb()) Then
            MessageBox.Show("Bitte Windows Uhrzeit prüfen. Diese weicht über eine Minute von der Internetzeit ab!", "Uhrzeit stellen", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If


    End Sub

    ''' <summary>
    ''' While signing is enabled, this box cannot be cleared. The Click event arrives after the
    ''' toggle, so the toggle is undone by forcing the box back to checked before the value is
    ''' stored.
    ''' </summary>
    Private Sub CheckBox_Belegerteilungspflicht_Click(sender As Object, e As EventArgs) Handles CheckBox_Belegerteilungspflicht.Click
        If CheckBox_EFSTAverwenden.Checked Then
            CheckBox_Belegerteilungspflicht.Checked = True
        End If
        My.Settings.Belegerteilungspflicht = CheckBox_Belegerteilungspflicht.Checked

    End Sub

    ''' <summary>
    ''' Turning barcode off also turns QR off, which keeps the rule that QR implies barcode. Setting
    ''' Checked in code raises CheckedChanged, not Click, so the QR handler does not run and its
    ''' setting is written here directly.
    ''' </summary>
    Private Sub CheckBox_Fiskalnummeralsbarcode_Click(sender As Object, e As EventArgs) Handles CheckBox_Fiskalnummeralsbarcode.Click
        My.Settings.FiskalnummerAlsBarcode = CheckBox_Fiskalnummeralsbarcode.Checked
        If CheckBox_Fiskalnummeralsbarcode.Checked = False Then
            CheckBox_EFSTA_QRCode.Checked = False
            My.Settings.EFSTA_QRCode = False
        End If
    End Sub

    Private Sub CheckBox_StatusFenster_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_StatusFenster.CheckedChanged

    End Sub

    ''' <summary>
    ''' Unlike the other boxes, this one saves My.Settings at once instead of waiting for the close.
    ''' </summary>
    Private Sub CheckBox_StatusFenster_Click(sender As Object, e As EventArgs) Handles CheckBox_StatusFenster.Click
        My.Settings.EFSTA_StatusFensterAnzeigen = CheckBox_StatusFenster.Checked
        My.Settings.Save()
    End Sub

    Private Sub CheckBox_Belegerteilungspflicht_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Belegerteilungspflicht.CheckedChanged

    End Sub

    Private Sub CheckBox_EFSTAverwenden_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_EFSTAverwenden.CheckedChanged

    End Sub
    'EFSTA Aktivieren / Deaktivieren
    Private Sub CheckBox_EFSTAverwenden_Click(sender As Object, e As EventArgs) Handles CheckBox_EFSTAverwenden.Click


        ' The stored setting, not the box, shows the previous state, so a true value means this
        ' click tries to switch signing off. That is refused once signed bookings exist, and the
        ' check mark is restored. Otherwise the receipt-duty box and the register number box are
        ' re-enabled.
        If My.Settings.EFSTA_active = True Then 'Soll deaktiviert werden
            PruefeHyberboot()
            If PruefeObBereitsEFSTABuchungenVorhandenSind() Then
                MessageBox.Show("Die technische Sicherheitseinrichtung kann nicht deaktiviert werden, da bereits signierte Buchungen vorhanden sind!", "Finanztechnisch nicht erlaubt!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckBox_EFSTAverwenden.Checked = True
                Exit Sub

            End If
            CheckBox_Belegerteilungspflicht.Enabled = True
            TextBox_Kassennummer.Enabled = True
        End If
        My.Settings.EFSTA_active = CheckBox_EFSTAverwenden.Checked

        ' Enabling always forces receipt duty on, in both the box and the setting. Disabling
        ' leaves it as it was.
        If CheckBox_EFSTAverwenden.Checked Then
            My.Settings.Belegerteilungspflicht = True
            CheckBox_Belegerteilungspflicht.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Any click, whether on or off, forces barcode on. So turning QR on implies barcode, while
    ''' turning QR off leaves barcode enabled.
    ''' </summary>
    Private Sub CheckBox_EFSTA_QRCode_Click(sender As Object, e As EventArgs) Handles CheckBox_EFSTA_QRCode.Click
        My.Settings.EFSTA_QRCode = CheckBox_EFSTA_QRCode.Checked
        My.Settings.FiskalnummerAlsBarcode = True
        CheckBox_Fiskalnummeralsbarcode.Checked = True

    End Sub

    Private Sub LinkLabel_EFSTADienst_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_EFSTADienst.LinkClicked
        OeffneMitStandardprogramm(LinkLabel_EFSTADienst.Text)
    End Sub

    ''' <summary>
    ''' Saves the settings first so that SendEFSTA_V2 uses the current IP and register number. The
    ''' form is disabled with a wait cursor until the reply arrives.
    ''' </summary>
    Private Sub Button_test_Click(sender As Object, e As EventArgs) Handles Button_test.Click
        Dim Antwort As String
        If (CheckBox_EFSTAverwenden.Checked = False) Then
            MessageBox.Show("EFSTA Funktion nicht aktiv.", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Enabled = False
        SpeichereEFSTAEinstellungen() 'Durchführung Testsingatur
        Dim InhaltDEP As String = ""
        ' The T in the pattern is not a format specifier and is copied literally. The single
        ' quotes delimit the D attribute value in the XML below.
        Dim eventdatum As String = "'" & Format(Now(), "yyyy-MM-ddTHH:mm:ss") & "'"
        ' Builds one transaction with a single tax line and all amounts at 0.00. NF marks it as a
        ' configuration test.
        InhaltDEP = "<Tra><ESR D=" & eventdatum & " TT='" & My.Settings.EFSTA_Kassennummer & "' NF='Konfigurationstest' TN='0' T='0.00'><TaxA><Tax TaxG='D' Prc='0' Net='0.00' TAmt='0.00' Amt='0.00'/></TaxA></ESR></Tra>"
        Antwort = SendEFSTA_V2(InhaltDEP)

        Me.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Option Compare Text makes these matches case-insensitive. Any other reply shows no
        ' message and writes no log entry.
        Select Case Antwort
            Case "ERROR"
                MessageBox.Show("EFSTA Register konnte nicht erreicht werden oder lieferte einen Fehler zurück.", "Test-Ergebnis", MessageBoxButtons.OK, MessageBoxIcon.Information)
                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "EFSTA Testsignatur ERROR", CStr(0), 0)
            Case "BAD"
                MessageBox.Show("EFSTA lieferte einen Fehler zurück (BAD)." & vbCrLf & vbCrLf & Antwort, "Test-Ergebnis", MessageBoxButtons.OK, MessageBoxIcon.Information)
                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "EFSTA Testsignatur BAD", CStr(0), 0)
            Case "NO"
                MessageBox.Show("EFSTA lieferte einen Fehler zurück (NO)." & vbCrLf & vbCrLf & Antwort, "Test-Ergebnis", MessageBoxButtons.OK, MessageBoxIcon.Information)
                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "EFSTA Testsignatur NO", CStr(0), 0)
            Case "OK"
                MessageBox.Show("EFSTA Signatur OK (OK)." & vbCrLf & vbCrLf & EFSTA_TRAC_Warning + vbCrLf + EFSTA_TRAC_Label, "Test-Ergebnis", MessageBoxButtons.OK, MessageBoxIcon.Information)
                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "EFSTA Testsignatur OK", CStr(0), 0)
        End Select
        'Zurücksetzen globaler Variablen
        EFSTA_TRAC_ResultRC = ""
        ' Clearing these shared values after each test keeps a later OK message from showing text
        ' left over from this one.
        EFSTA_TRAC_Link = ""
        EFSTA_TRAC_Code = ""
        EFSTA_TRAC_Label = ""
        EFSTA_TRAC_Warning = ""

    End Sub

    ''' <summary>
    ''' A blank IP is replaced by the local address and saved before the query, so GetEFSTA_STATE_V2
    ''' works from the stored settings. The form is disabled while the query runs.
    ''' </summary>
    Private Sub btn_statetest_Click(sender As Object, e As EventArgs) Handles btn_statetest.Click

        PruefeHyberboot()


        'EFSTA Status abfragen
        If Trim(TextBox_EFSTA_IP.Text) = "" Then
            TextBox_EFSTA_IP.Text = "127.0.0.1"
            LinkLabel_EFSTADienst.Text = "http://" + TextBox_EFSTA_IP.Text + ":5618/config"
        End If
        SpeichereEFSTAEinstellungen()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Enabled = False

        Dim Status As String
        Status = GetEFSTA_STATE_V2()


        ' Success is judged only by the reply containing "STATE" in any letter case. A successful
        ' reply also unlocks the enable box.
        If (InStr(UCase(Status), "STATE") <> 0) Then
            MessageBox.Show("Die Technische Sicherheitseinrichtung EFSTA ist erreichbar!" & vbCrLf & vbCrLf & Status, "EFR Register Test-Ergebnis", MessageBoxButtons.OK, MessageBoxIcon.Information)
            CheckBox_EFSTAverwenden.Enabled = True
        Else
            MessageBox.Show("EFSTA nicht gefunden!", "Test-Ergebnis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Me.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default

        If DemoModus Then
            If CheckBox_EFSTAverwenden.Checked = False Then
                CheckBox_EFSTAverwenden.Enabled = False
                CheckBox_EFSTAverwenden.Text = "EFSTA in Demoversion nicht aktivierbar!"
            End If
        End If
        ' The label is read again after the query, so it shows the value current at that point.
        lbl_node.Text = "Register " + EFSTA_STATE_RNcloud
    End Sub

    Private Sub TextBox_EFSTA_IP_GotFocus(sender As Object, e As EventArgs) Handles TextBox_EFSTA_IP.GotFocus
        If CheckBox_EFSTAverwenden.Checked = True And Gewarnt = False Then
            Gewarnt = True
            MessageBox.Show("Die technische Sicherheitseinrichtung ist bereits in Verwendung. Sie sollten keine Parameter mehr ändern!", "Finanztechnisch nicht erlaubt!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Any key counts as a change, including arrow keys or Tab.
    ''' </summary>
    Private Sub TextBox_EFSTA_IP_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_EFSTA_IP.KeyUp
        EtwasInEfstaWurdeGeaendert = True
    End Sub

    ''' <summary>
    ''' Leaving the box marks a change even when the text was not edited. So merely visiting this
    ''' field makes the close end the application.
    ''' </summary>
    Private Sub TextBox_EFSTA_IP_LostFocus(sender As Object, e As EventArgs) Handles TextBox_EFSTA_IP.LostFocus
        If Trim(TextBox_EFSTA_IP.Text) = "" Then
            TextBox_EFSTA_IP.Text = "127.0.0.1"
            LinkLabel_EFSTADienst.Text = "http://" + TextBox_EFSTA_IP.Text + ":5618/config"
        End If
        EtwasInEfstaWurdeGeaendert = True
    End Sub

    ''' <summary>
    ''' The link text is rebuilt on every edit. Both LinkLabel_EFSTADienst and a left-click on
    ''' PictureBox2 open this text.
    ''' </summary>
    Private Sub TextBox_EFSTA_IP_TextChanged(sender As Object, e As EventArgs) Handles TextBox_EFSTA_IP.TextChanged
        LinkLabel_EFSTADienst.Text = "http://" + TextBox_EFSTA_IP.Text + ":5618/config"
    End Sub

    ''' <summary>
    ''' The folder dialog starts at the stored backup path. The success message follows as soon as
    ''' EfstaDEPExport returns, without checking any result.
    ''' </summary>
    Private Sub btn_EFSTAProtokoll_Click(sender As Object, e As EventArgs) Handles btn_EFSTAProtokoll.Click
        If (CheckBox_EFSTAverwenden.Checked = False) Then
            MessageBox.Show("EFSTA Funktion nicht aktiv.", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.SelectedPath = My.Settings.DatensicherungsPfad
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            EfstaDEPExport(FolderBrowserDialog1.SelectedPath)
            MessageBox.Show("Das Datenerfassungsprotokoll 'DEP.json' wurde unter " + FolderBrowserDialog1.SelectedPath + " im JSON Format gespeichert.", "DEP Export vollständig", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CheckBox_Fiskalnummeralsbarcode_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Fiskalnummeralsbarcode.CheckedChanged


    End Sub

    Private Sub CheckBox_EFSTA_QRCode_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_EFSTA_QRCode.CheckedChanged

    End Sub

    ''' <summary>
    ''' The warning comes before any focus change, so the user still sees it when the box is then
    ''' left.
    ''' </summary>
    Private Sub TextBox_Kassennummer_GotFocus(sender As Object, e As EventArgs) Handles TextBox_Kassennummer.GotFocus

        If CheckBox_EFSTAverwenden.Checked = True And Gewarnt = False Then
            Gewarnt = True
            MessageBox.Show("Die technische Sicherheitseinrichtung ist bereits in Verwendung. Sie sollten keine Parameter mehr ändern!", "Finanztechnisch nicht erlaubt!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' With signed bookings present and admin mode off, focus is moved away from the register box.
        If Not (kassenIDFreigabe1 = True And kassenIDFreigabe2 = True) AndAlso PruefeObBereitsEFSTABuchungenVorhandenSind() Then
            btn_statetest.Focus()

        End If
        ' In admin mode, the startup test signature is switched off and its box locked, with the
        ' setting written directly. Focus is then set back to the register number box.
        If kassenIDFreigabe1 = True And kassenIDFreigabe2 = True Then
            CheckBox_Testsignatur.Checked = False
            CheckBox_Testsignatur.Enabled = False
            My.Settings.TestSignaturBeiProgrammstart = CheckBox_Testsignatur.Checked
            TextBox_Kassennummer.Focus()
        End If

    End Sub

    Private Sub TextBox_Kassennummer_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Kassennummer.KeyUp
        EtwasInEfstaWurdeGeaendert = True
    End Sub

    Private Sub TextBox_Kassennummer_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Kassennummer.TextChanged

    End Sub

    ''' <summary>
    ''' Refused after any parameter change in this session, because a restart is required first, and
    ''' also when signing is off. After a yes/no confirmation, frm_backoffice.ErstelleEFSTANullBeleg
    ''' creates the receipt.
    ''' </summary>
    Private Sub btn_Echtsignatur_Click(sender As Object, e As EventArgs) Handles btn_Echtsignatur.Click
        If EtwasInEfstaWurdeGeaendert Then
            MessageBox.Show("Da Parameter geändert wurden ist vor der Belegerstellung ein Neustart erforderlich!", "Neustart erforderlich!", MessageBoxButtons.OK)
            Exit Sub
        End If
        If (CheckBox_EFSTAverwenden.Checked = False) Then
            MessageBox.Show("EFSTA Funktion nicht aktiv.", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim Antwort As DialogResult
        Antwort = MessageBox.Show("Möchten Sie wirklich einen Startbeleg/Monatsbeleg/Jahresbeleg erstellen?", "Nullbeleg erstellen", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If (Antwort = DialogResult.No) Then Exit Sub
        frm_backoffice.ErstelleEFSTANullBeleg()
    End Sub

    Private Sub CheckBox_Testsignatur_Click(sender As Object, e As EventArgs) Handles CheckBox_Testsignatur.Click
        ' Turning the startup test signature on is allowed only once signed bookings exist.
        ' Turning it off is always stored.
        If (PruefeObBereitsEFSTABuchungenVorhandenSind() = False And CheckBox_Testsignatur.Checked = True) Then
            MessageBox.Show("Diese Funktion kann erst nach der ersten signierten Rechnung aktiviert werden!", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
            CheckBox_Testsignatur.Checked = False
        Else
            My.Settings.TestSignaturBeiProgrammstart = CheckBox_Testsignatur.Checked
        End If
    End Sub

    ''' <summary>
    ''' Runs node.exe -v, found through the search path, without a window and returns the first line
    ''' of its standard output. ReadLine gives Nothing if the process prints nothing. Any exception,
    ''' for example when the program cannot be started, returns the literal "Fehler".
    ''' </summary>
    Public Function GetNodeVersion() As String
        Try
            Using myProcess As New Process()
                Dim myProcessStartInfo As New ProcessStartInfo("node.exe")
                myProcessStartInfo.CreateNoWindow = True
                myProcessStartInfo.Arguments = "-v"
                myProcessStartInfo.RedirectStandardInput = True
                myProcessStartInfo.RedirectStandardOutput = True
                myProcessStartInfo.RedirectStandardError = True
                myProcessStartInfo.UseShellExecute = False
                myProcess.StartInfo = myProcessStartInfo

                myProcess.Start()

                ' Output is read before WaitForExit, so the child cannot block on a full output
                ' pipe while this side waits.
                Dim myStreamReader As System.IO.StreamReader = myProcess.StandardOutput
                Dim myString As String = myStreamReader.ReadLine()
                myProcess.WaitForExit()

                Return myString
            End Using
        Catch
            Return "Fehler" 'wird verwendet um zu erkennen, dass zuvor ein Fehler war
        End Try

    End Function

    ''' <summary>
    ''' Any mouse-up counts as a change, even when the Click handler then refuses the switch and
    ''' restores the check mark.
    ''' </summary>
    Private Sub CheckBox_EFSTAverwenden_MouseUp(sender As Object, e As MouseEventArgs) Handles CheckBox_EFSTAverwenden.MouseUp
        EtwasInEfstaWurdeGeaendert = True
    End Sub

    Private Sub lbl_node_Click(sender As Object, e As EventArgs) Handles lbl_node.Click


    End Sub

    Private Sub PictureBox2_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox2.MouseClick
        ' A right-click sets the first admin flag. Any other button opens the service link from
        ' LinkLabel_EFSTADienst in the default program.
        If e.Button = MouseButtons.Right Then
            kassenIDFreigabe1 = True
            If kassenIDFreigabe1 = True And kassenIDFreigabe2 = True Then
                MsgBox("Admin-Modus aktiv!")
            End If
        Else
            OeffneMitStandardprogramm(LinkLabel_EFSTADienst.Text)
        End If
    End Sub

    Private Sub pic_xXunten1_MouseClick(sender As Object, e As MouseEventArgs) Handles pic_xXunten1.MouseClick
        If e.Button = MouseButtons.Right Then
            kassenIDFreigabe2 = True
        End If
        ' This check runs for every button. So once both flags are set, even a left-click on this
        ' image repeats the message.
        If kassenIDFreigabe1 = True And kassenIDFreigabe2 = True Then
            MsgBox("Admin-Modus aktiv!")
        End If
    End Sub

    Private Sub btn_eas_Click(sender As Object, e As EventArgs) Handles btn_eas.Click
        ' Builds the address from My.Settings, not from the text boxes. Edits not yet saved are
        ' therefore not reflected.
        OeffneMitStandardprogramm("http://" + My.Settings.EFSTA_IP + ":5618/control/encryptkey?RN=" + My.Settings.EFSTA_Kassennummer)
    End Sub

    ''' <summary>
    ''' The value is stored only when the mouse is released. Keyboard changes reach the setting
    ''' through SpeichereEFSTAEinstellungen. Values 1 and 2 trigger the warning, whose text treats
    ''' the value as centimetres.
    ''' </summary>
    Private Sub TrackBar1_MouseUp(sender As Object, e As MouseEventArgs) Handles TrackBar1.MouseUp
        My.Settings.QRCodeSize = TrackBar1.Value
        If (TrackBar1.Value < 3) Then
            MessageBox.Show("QR-Codes kleiner als 3 cm können je nach Drucker u.U. nicht mehr gelesen werden. Bitte prüfen Sie nach dem Druck ob sich der QR-Code noch lesen lässt. Wenn nicht, dann wieder größer stellen, da Sie sonst gegen Finanzvorgaben verstoßen!", "QR-Code möglicherweise zu klein", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label11_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right And My.Computer.Keyboard.CtrlKeyDown() Then
            Dim myProcess As New Process()
            Dim myProcessStartInfo As New ProcessStartInfo("c:\programdata\EFR\nodejs\node.exe")
            myProcessStartInfo.CreateNoWindow = False
            myProcessStartInfo.Arguments = "c:\programdata\EFR\app\app.js"
            myProcessStartInfo.RedirectStandardInput = False
            myProcessStartInfo.RedirectStandardOutput = False
            myProcessStartInfo.RedirectStandardError = False
            myProcessStartInfo.UseShellExecute = True
            myProcess.StartInfo = myProcessStartInfo
            myProcess.Start()

        End If

    End Sub


    ''' <summary>
    ''' Paints the form background as a horizontal gradient from BackColor toward white, with a gray
    ''' frame. The brush ends at twice the width, so the fill shows only about half the colour
    ''' change. Example: a width of 401 gives 400, the brush spans x 0 to 800, and the right edge at
    ''' x 400 is roughly midway between BackColor and white.
    ''' </summary>
    Private Sub Farbverlauf_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

        Dim zielbereich_breite As Integer
        zielbereich_breite = DirectCast(sender, Control).Width - 1

        Dim zielbereich_hoehe As Integer
        zielbereich_hoehe = DirectCast(sender, Control).Height - 1

        'Startpunkt
        Dim koordx_start As Integer = 0
        Dim koordy_start As Integer = 0

        Dim endpunkt As New Point(koordx_start + zielbereich_breite * 2,
                                  koordy_start)
        Using verlaufspinsel As New System.Drawing.Drawing2D.LinearGradientBrush(
                                    New Point(koordx_start,
                                              koordy_start),
                                    endpunkt,
                                    DirectCast(sender, Control).BackColor,
                                    Color.White)

            e.Graphics.FillRectangle(verlaufspinsel,
                                     koordx_start,
                                     koordy_start,
                                     zielbereich_breite,
                                     zielbereich_hoehe)
        End Using

        Using rahmenstift As New Pen(Color.Gray, 1.0F)
            e.Graphics.DrawRectangle(rahmenstift,
                                     New Rectangle(koordx_start,
                                                   koordy_start,
                                                   zielbereich_breite,
                                                   zielbereich_hoehe))
        End Using

    End Sub

    ''' <summary>
    ''' Leaves the whole smart card check to MDL_SmartCard.PruefeSmartCard.
    ''' </summary>
    Private Sub Button_KartePruefen_Click(sender As Object, e As EventArgs) Handles Button_KartePruefen.Click
        MDL_SmartCard.PruefeSmartCard()
    End Sub
End Class
