' Dialog that takes a discount on the current total, as an absolute amount or a percentage, plus a
' tax value. On load it shows the total from GLOBALPLUS_Gesamtbetrag and restores the last tax
' input from settings. The booking button turns all three inputs into numbers, stores them in the
' GLOBALPLUS_Rabatt globals and closes the form.
Option Compare Text

Public Class FRM_Rabatt

    Private Sub FRM_Rabatt_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Label_Prozente.Text = "Prozentabzug von € " & FormatNumber(GLOBALPLUS_Gesamtbetrag, 2) & ":"
        TextBox_Absolut.Text = ""
        TextBox_Prozente.Text = ""

        ' A percentage of a zero total is always zero, so the percent input and its labels are
        ' disabled.
        If GLOBALPLUS_Gesamtbetrag = 0 Then
            Label_Prozente.Enabled = False
            TextBox_Prozente.Enabled = False
            Label1.Enabled = False
        Else
            Label_Prozente.Enabled = True
            TextBox_Prozente.Enabled = True
            Label1.Enabled = True
        End If

        TextBox_Steuer.Text = My.Settings.RabattSteuerString

    End Sub

    Private Sub Farbverlauf_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim Breite As Integer = DirectCast(sender, Control).Width - 1
        Dim Hoehe As Integer = DirectCast(sender, Control).Height - 1
        Dim PosX As Integer = 0
        Dim PosY As Integer = 0

        ' The gradient ends at twice the width, so the form fades only about halfway to white. For
        ' a width of 201, Breite is 200, the gradient ends at x=400, and the right edge at x=200
        ' sits at the midpoint.
        Using Farbwechsler As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(PosX, PosY), New Point(PosX + Breite * 2, PosY), DirectCast(sender, Control).BackColor, Color.White)

            e.Graphics.FillRectangle(Farbwechsler, PosX, PosY, Breite, Hoehe)

        End Using

        Using Rahmen As New Pen(Color.Gray, 1)
            e.Graphics.DrawRectangle(Rahmen, New Rectangle(PosX, PosY, Breite, Hoehe))
        End Using

    End Sub

    Private Sub Button_RabattBuchen_Click(sender As Object, e As EventArgs) Handles Button_RabattBuchen.Click

        ' Empty or non-numeric text becomes "0" so the CDbl calls below cannot fail.
        If TextBox_Steuer.Text = "" Then TextBox_Steuer.Text = "0"
        If IsNumeric(TextBox_Steuer.Text) = False Then TextBox_Steuer.Text = "0"
        My.Settings.RabattSteuerString = TextBox_Steuer.Text


        If TextBox_Prozente.Text = "" Then TextBox_Prozente.Text = "0"
        If TextBox_Absolut.Text = "" Then TextBox_Absolut.Text = "0"

        If IsNumeric(TextBox_Prozente.Text) = False Then TextBox_Prozente.Text = "0"
        If IsNumeric(TextBox_Absolut.Text) = False Then TextBox_Absolut.Text = "0"

        ' These globals are set only here, so closing the form another way leaves them untouched.
        GLOBALPLUS_RabattAbsolut = CDbl(TextBox_Absolut.Text)
        GLOBALPLUS_RabattProzent = CDbl(TextBox_Prozente.Text)
        GLOBALPLUS_RabattSteuer = CDbl(TextBox_Steuer.Text)

        Close()

    End Sub

End Class
