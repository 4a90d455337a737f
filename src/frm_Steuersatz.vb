''' <summary>
''' Shows four rate values for editing: on load the boxes display Steuersatz entries 1 to 4, and on
''' closing each parseable box updates My.Settings, which is copied back into Steuersatz, saved and
''' logged. The form background is painted as a gradient with a gray border.
''' </summary>
Public Class frm_Steuersatz

    Private Sub btn_schließen_Click(sender As Object, e As EventArgs) Handles btn_schließen.Click

        Close()

    End Sub

    Private Sub frm_Steuersatz_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


        ' Text converts using the current culture; empty or non-numeric text keeps the saved rate.
        Dim wert As Double
        If Double.TryParse(TextBox_Steuer1.Text, wert) Then My.Settings.Steuersatz1 = wert
        If Double.TryParse(TextBox_Steuer2.Text, wert) Then My.Settings.Steuersatz2 = wert
        If Double.TryParse(TextBox_Steuer3.Text, wert) Then My.Settings.Steuersatz3 = wert
        If Double.TryParse(TextBox_Steuer4.Text, wert) Then My.Settings.Steuersatz4 = wert

        ' Steuersatz is refilled from the settings, not the text, so a box that failed to parse
        ' keeps its saved value.
        Steuersatz(1) = My.Settings.Steuersatz1
        Steuersatz(2) = My.Settings.Steuersatz2
        Steuersatz(3) = My.Settings.Steuersatz3
        Steuersatz(4) = My.Settings.Steuersatz4


        ' Runs on every close, including via the close button, after all four values are set.
        My.Settings.Save()

        SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "Steuersätze Setup: " & Steuersatz(1).ToString & " " & Steuersatz(2).ToString & " " & Steuersatz(3).ToString & " " & Steuersatz(4).ToString, "", 0)


    End Sub

    Private Sub frm_Steuersatz_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The boxes start from Steuersatz, not My.Settings.
        TextBox_Steuer1.Text = Steuersatz(1).ToString
        TextBox_Steuer2.Text = Steuersatz(2).ToString
        TextBox_Steuer3.Text = Steuersatz(3).ToString
        TextBox_Steuer4.Text = Steuersatz(4).ToString

    End Sub

    Private Sub Farbverlauf_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' One pixel less so the border drawn below stays inside the form.
        Dim ctrlBreite As Integer = CType(sender, Control).Width - 1 'Breite des Controls
        Dim ctrlHoehe As Integer = CType(sender, Control).Height - 1 'Höhe des Controls
        Dim posx As Integer = 0 'Startposition des Farbverlaufs in x-Richtung
        Dim posy As Integer = 0 'Startposition des Farbverlaufs in y-Richtung

        'Farbverlauf zeichnen
        Using pinsel As New Drawing2D.LinearGradientBrush(
                             New Point(posx, posy),
                             New Point(posx + ctrlBreite * 2, posy),
                             CType(sender, Control).BackColor, Color.White)
            ' The gradient ends at twice the width, so the fill only reaches about halfway to
            ' white.
            e.Graphics.FillRectangle(pinsel, posx, posy, ctrlBreite, ctrlHoehe)
        End Using

        'Rahmen einzeichnen
        Using stift As New Pen(Color.Gray, 1)
            e.Graphics.DrawRectangle(stift, New Rectangle(posx, posy, ctrlBreite, ctrlHoehe))
        End Using

    End Sub

End Class
