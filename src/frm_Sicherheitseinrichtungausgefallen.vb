''' <summary>
''' Handles the dialog shown when the signature card is unavailable, and records in the shared flag
''' SignaturErneutPruefen how it was closed. Load sets the flag to False, sizes the window, builds
''' the configuration link from the saved IP and port, and increments both failure counters. Only
''' the retry button sets the flag to True, after restarting via EFR_Restart.
''' </summary>
Public Class frm_Sicherheitseinrichtungausgefallen
    Private Sub btn_EFSTAProtokoll_Click(sender As Object, e As EventArgs) Handles btn_EFSTAProtokoll.Click
        SignaturErneutPruefen = False
        Me.Close()
    End Sub

    Private Sub LinkLabel_EFSTADienst_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_EFSTADienst.LinkClicked
        OeffneMitStandardprogramm(LinkLabel_EFSTADienst.Text)
    End Sub

    Private Sub frm_Sicherheitseinrichtungausgefallen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btn_erneutpruefen.Text = "Signaturkarte erneut prüfen"
        Me.Height = 223
        Panel_Grundeinstellungen.Height = 223

        Me.Width = 640
        Panel_Grundeinstellungen.Width = 640

        ' With the main window visible, only the continue option is offered and the retry button
        ' is hidden.
        If Frm_Hauptfenster.Visible = True Then
            btn_EFSTAProtokoll.Text = "Beleg trotzdem erstellen"
            btn_erneutpruefen.Visible = False
        Else
            btn_EFSTAProtokoll.Text = "weiter ohne Signaturkarte"
            btn_erneutpruefen.Visible = True
        End If
        SignaturErneutPruefen = False

        ' The link label and the picture box both open this address.
        LinkLabel_EFSTADienst.Text = "http://" & My.Settings.EFSTA_IP & ":" & My.Settings.EFSTA_Port & "/config"
        My.Settings.EFSTA_STATE_AnzahlAusgefallen += 1
        My.Settings.EFSTA_STATE_AnzahlAusgefallenTotal += 1
    End Sub
    Private Sub btn_erneutpruefen_Click(sender As Object, e As EventArgs) Handles btn_erneutpruefen.Click
        btn_erneutpruefen.Text = "Bitte um 15 Sekunden Geduld!"
        Warte(0.1)
        ' From here on, errors from the restart or the waits are skipped, so the form is still
        ' re-enabled and closed.
        On Error Resume Next
        ' Disabling the form blocks further clicks during the roughly twelve-second wait.
        Me.Enabled = False
        EFR_Restart()

        Warte(12)
        SignaturErneutPruefen = True

        Me.Enabled = True
        Me.Close()
        On Error GoTo 0
        btn_erneutpruefen.Text = "Signaturkarte erneut prüfen"
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        OeffneMitStandardprogramm(LinkLabel_EFSTADienst.Text)
    End Sub
End Class
