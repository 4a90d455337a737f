' Paints the form background as a horizontal gradient from its back color toward white on every
' Paint event.
Imports System.Drawing.Drawing2D
Public Class frm_about
    Private Sub frm_about_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Farbverlauf_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Code, um Farbverlauf des Formulars zu ermöglichen
        Dim Width As Integer = CType(sender, Control).Width - 1
        Dim Height As Integer = CType(sender, Control).Height - 1
        Dim x As Integer = 0
        Dim y As Integer = 0
        ' The gradient ends at twice the drawn width, so the right edge only gets about halfway to
        ' white; a 400-pixel form gives a gradient from 0 to 798.
        Using brush As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(x, y), New Point(x + Width * 2, y), CType(sender, Control).BackColor, Color.White)
            e.Graphics.FillRectangle(brush, x, y, Width, Height)
        End Using
    End Sub


    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub


End Class
