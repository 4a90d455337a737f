' A settings form for a customer display on a COM port and a cash drawer, shown only through what
' it reads and writes in My.Settings. Load copies the stored values into the controls. An
' activation text is then compared with a code built from Programmseriennummer to enable or lock
' both hardware check boxes. The test buttons write values to the settings in memory and send
' output to the hardware. Only the leave button calls Save.
Option Compare Text

Public Class FRM_PROFunktionen

    Private Sub FRM_PROFunktionen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        FuelleComboBoxMitComSchnittstellen(ComboBox_KundenAnzeigeCom)

        ' Setting SelectedIndex from the stored number throws ArgumentOutOfRangeException if it is
        ' outside the list's range.
        ComboBox_hardware.SelectedIndex = My.Settings.KundenDisplayArt
        ComboBox_KundenAnzeigeCom.Text = My.Settings.KundenDisplayComPort
        textbox_KundenanzeigeZeile1.Text = My.Settings.KundenDisplayZeile1
        textbox_KundenanzeigeZeile2.Text = My.Settings.KundenDisplayZeile2
        CheckBox_KundenanzeigeAktiv.Checked = My.Settings.KundenDisplayAktiv

        CheckBox_KassenLadeaktiv.Checked = My.Settings.KassenLadeAktiv

        TextBox_Bondrucker.Text = My.Settings.Rechnungsdrucker

        TextBox_Modulaktivierung.Text = My.Settings.PROVersion

        ' The expected code is Pruefsumme's text followed by Prefix5Stellig's text. Because of
        ' Option Compare Text, this equality ignores case. On a mismatch both boxes are unchecked
        ' as well as disabled, so leaving the form then stores False for both.
        If Programmseriennummer.Pruefsumme.ToString + Programmseriennummer.Prefix5Stellig.ToString = My.Settings.PROVersion Then
            CheckBox_KundenanzeigeAktiv.Enabled = True
            CheckBox_KassenLadeaktiv.Enabled = True
        Else
            CheckBox_KundenanzeigeAktiv.Enabled = False
            CheckBox_KassenLadeaktiv.Enabled = False
            CheckBox_KundenanzeigeAktiv.Checked = False
            CheckBox_KassenLadeaktiv.Checked = False
        End If


    End Sub

    Private Sub Button_KundenanzeigeTestenSpeichern_Click(sender As Object, e As EventArgs) Handles Button_KundenanzeigeTestenSpeichern.Click

        ' The values change only in memory here. KundenDisplayAktiv is forced to True whatever the
        ' check box showed, and the check box is set to match.
        My.Settings.KundenDisplayArt = ComboBox_hardware.SelectedIndex
        My.Settings.KundenDisplayComPort = ComboBox_KundenAnzeigeCom.Text
        My.Settings.KundenDisplayZeile1 = textbox_KundenanzeigeZeile1.Text
        My.Settings.KundenDisplayZeile2 = textbox_KundenanzeigeZeile2.Text
        My.Settings.KundenDisplayAktiv = True
        CheckBox_KundenanzeigeAktiv.Checked = True

        ' Two lines of twenty zeros are sent before the entered text. The marker
        ' KundenAnzeigeZeile1Old is emptied first, as the port test also does before each output.
        KundenAnzeigeZeile1Old = ""
        KundenAnzeigeAusgabe("00000000000000000000", "00000000000000000000")
        KundenAnzeigeAusgabe(textbox_KundenanzeigeZeile1.Text, textbox_KundenanzeigeZeile2.Text)

        My.Settings.KassenLadeAktiv = CheckBox_KassenLadeaktiv.Checked

        ' The drawer opens only when its box is checked. KassenLadeTyp is set to 0 before the
        ' drawer is opened through the invoice printer setting.
        If My.Settings.KassenLadeAktiv = True Then

            My.Settings.KassenLadeTyp = 0

            'testen
            Call OpenCashDrawer(My.Settings.Rechnungsdrucker)


        End If


    End Sub

    ''' <summary>
    ''' Every control is written back before Save, so unsaved changes from the test buttons are
    ''' persisted here too.
    ''' </summary>
    Private Sub Button_Verlassen_Click(sender As Object, e As EventArgs) Handles Button_Verlassen.Click

        My.Settings.KundenDisplayArt = ComboBox_hardware.SelectedIndex
        My.Settings.KundenDisplayComPort = ComboBox_KundenAnzeigeCom.Text
        My.Settings.KundenDisplayZeile1 = textbox_KundenanzeigeZeile1.Text
        My.Settings.KundenDisplayZeile2 = textbox_KundenanzeigeZeile2.Text
        My.Settings.KundenDisplayAktiv = CheckBox_KundenanzeigeAktiv.Checked

        My.Settings.KassenLadeAktiv = CheckBox_KassenLadeaktiv.Checked

        My.Settings.KassenLadeTyp = 0

        ' Save is the only call in this form that persists the settings.
        My.Settings.Save()

        Me.Close()

    End Sub

    Private Sub Button_KundenAnzeigeComportTest_Click(sender As Object, e As EventArgs) Handles Button_KundenAnzeigeComportTest.Click

        Me.Cursor = Cursors.WaitCursor
        ' The button is disabled and DoEvents runs, so the cursor and label redraw before the
        ' blocking loop. This also keeps the loop from being started a second time.
        Button_KundenAnzeigeComportTest.Enabled = False
        Application.DoEvents()
        Dim GewaehlterPort As String = ComboBox_KundenAnzeigeCom.Text

        ' The port list is refilled before the ports returned by GetPortNames are tried. If there
        ' are no ports, the loop is skipped and only the chosen port is restored.
        FuelleComboBoxMitComSchnittstellen(ComboBox_KundenAnzeigeCom)

        Dim SerialPorts As String() = System.IO.Ports.SerialPort.GetPortNames() 'All COM Ports
        Dim PortName As String

        For Each PortName In SerialPorts
            Button_KundenAnzeigeComportTest.Text = " teste " + PortName + " ..."
            ' The settings are pointed at this port before output so the test text goes to it.
            ' The combo box shows the port under test; the chosen port is put back after the loop.
            My.Settings.KundenDisplayComPort = PortName
            ComboBox_KundenAnzeigeCom.Text = PortName
            My.Settings.KundenDisplayAktiv = True
            Application.DoEvents()

            KundenAnzeigeZeile1Old = ""
            KundenAnzeigeAusgabe(ComboBox_hardware.Text + " an", PortName + " angeschlossen")
            ' The settings are restored on every pass, so after the loop they match the chosen
            ' port and the check box.
            My.Settings.KundenDisplayComPort = GewaehlterPort
            My.Settings.KundenDisplayAktiv = CheckBox_KundenanzeigeAktiv.Checked
        Next
        ComboBox_KundenAnzeigeCom.Text = GewaehlterPort

        Button_KundenAnzeigeComportTest.Text = " COM-Ports Test"
        Button_KundenAnzeigeComportTest.Enabled = True
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub TextBox_Modulaktivierung_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Modulaktivierung.TextChanged
    End Sub

    Private Sub TextBox_Modulaktivierung_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Modulaktivierung.KeyUp
        ' Each key release stores the typed text in memory and checks it against the same code as
        ' Load.
        My.Settings.PROVersion = TextBox_Modulaktivierung.Text

        If Programmseriennummer.Pruefsumme.ToString + Programmseriennummer.Prefix5Stellig.ToString = My.Settings.PROVersion Then
            CheckBox_KundenanzeigeAktiv.Enabled = True
            CheckBox_KassenLadeaktiv.Enabled = True
        Else
            CheckBox_KundenanzeigeAktiv.Enabled = False
            CheckBox_KassenLadeaktiv.Enabled = False
            CheckBox_KundenanzeigeAktiv.Checked = False
            CheckBox_KassenLadeaktiv.Checked = False
        End If

    End Sub
End Class
