' Shows a voucher's amount, number, name and tax in text boxes, filled from shared global fields
' when the form loads. Either button copies the edited values back into those globals and closes
' the form. Selling sets the mode flag to 1 and redeeming sets it to 2. The tax text is also
' stored in the settings, so the next load shows the last value typed.
Imports System.Drawing.Drawing2D

Public Class FRM_GutscheinFunktion

    Private Sub Farbverlauf_Paint(ByVal sender As Object, e As PaintEventArgs) Handles Me.Paint

        ' One pixel less than the size keeps the border's right and bottom edges inside the
        ' drawable area.
        Dim pw As Integer = DirectCast(sender, Control).Width - 1
        Dim ph As Integer = DirectCast(sender, Control).Height - 1

        Dim px As Integer = 0
        Dim py As Integer = 0

        ' The gradient ends at twice the width, so the right edge is only about halfway to white.
        ' With a width of 401, pw is 400, the gradient ends at x=800, and x=400 is the midpoint.
        Using verlaufPinsel As New LinearGradientBrush(New Point(px, py), New Point(px + (pw * 2), py), DirectCast(sender, Control).BackColor, Color.White)
            e.Graphics.FillRectangle(verlaufPinsel, px, py, pw, ph)
        End Using
        Using rahmenStift As New Pen(Color.Gray, 1.0!)
            e.Graphics.DrawRectangle(rahmenStift, New Rectangle(px, py, pw, ph))
        End Using
    End Sub

    Private Sub FRM_GutscheinFunktion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        TextBox_Betrag.Text = GlobalPLUS_GutscheinBetrag.ToString
        TextBox_Nummer.Text = GlobalPLUS_GutscheinNummer
        TextBox_Bezeichnung.Text = GlobalPLUS_GutscheinBezeichnung
        TextBox_Steuer.Text = My.Settings.GutscheinSteuerString
    End Sub

    Private Sub Button_Verkaufen_Click(sender As Object, e As EventArgs) Handles Button_Verkaufen.Click

        ' A non-numeric entry is replaced by "0" in the box itself, so the CDbl calls below get a
        ' number.
        If IsNumeric(TextBox_Betrag.Text) = False Then TextBox_Betrag.Text = "0"
        If IsNumeric(TextBox_Steuer.Text) = False Then TextBox_Steuer.Text = "0"

        GlobalPLUS_GutscheinSteuer = CDbl(TextBox_Steuer.Text)


        GlobalPLUS_GutscheinBetrag = CDbl(TextBox_Betrag.Text)
        GlobalPLUS_GutscheinNummer = TextBox_Nummer.Text
        GlobalPLUS_GutscheinBezeichnung = TextBox_Bezeichnung.Text
        ' 1 marks a sale, while Button_Einloesen_Click sets 2 for a redemption.
        GlobalPLUS_GutscheinBehandlungsArt = 1

        Me.Close()
    End Sub

    Private Sub Button_Einloesen_Click(sender As Object, e As EventArgs) Handles Button_Einloesen.Click

        If IsNumeric(TextBox_Betrag.Text) = False Then TextBox_Betrag.Text = "0"
        If IsNumeric(TextBox_Steuer.Text) = False Then TextBox_Steuer.Text = "0"

        GlobalPLUS_GutscheinSteuer = CDbl(TextBox_Steuer.Text)
        GlobalPLUS_GutscheinBetrag = CDbl(TextBox_Betrag.Text)
        GlobalPLUS_GutscheinNummer = TextBox_Nummer.Text
        GlobalPLUS_GutscheinBezeichnung = TextBox_Bezeichnung.Text
        GlobalPLUS_GutscheinBehandlungsArt = 2
        Me.Close()
    End Sub

    Private Sub TextBox_Steuer_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Steuer.TextChanged

    End Sub

    Private Sub TextBox_Steuer_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox_Steuer.KeyUp

        ' Runs on each key release, so typed edits reach the setting that Load reads.
        My.Settings.GutscheinSteuerString = TextBox_Steuer.Text

    End Sub
End Class
