Option Compare Text
Option Explicit On
''' <summary>
''' Collects and validates a three-part licence number of the form NNNNN-NNNNNNNN-NN, kept in the
''' shared Programmseriennummer object and persisted to My.Settings. On load it runs PruefeDongle,
''' splits the stored number into three text boxes and shows the hardware dongle number. Key-up
''' handlers move focus from box to box as each group fills, and Enter in the last box triggers
''' activation. Activation joins the groups and runs three checks, ending in a checksum test, before
''' it saves and closes; the demo button instead stores a fixed number without any checks.
''' </summary>
Public Class frm_SeriennummerEingabe
    Private Sub btn_demo_Click(sender As Object, e As EventArgs) Handles Button_Demo.Click
        ' This fixed number is the one the activation check rejects outright, so the demo button
        ' is the only way it gets saved.
        Programmseriennummer.Seriennummer = "11111-11111111-11"
        My.Settings.Programmseriennummer = Programmseriennummer.Seriennummer
        My.Settings.Save()
        Me.Close()
    End Sub
    Private Sub frm_SeriennummerEingabe_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        TextBox_1.Focus()
    End Sub

    Private Sub Farbverlauf_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' One pixel is subtracted so the gray border drawn below fits inside the client area.
        Dim width As Integer = CType(sender, Control).Width - 1
        Dim height As Integer = CType(sender, Control).Height - 1
        Dim x As Integer = 0
        Dim y As Integer = 0
        ' The gradient runs over twice the width, so the right edge only gets about halfway from
        ' BackColor toward white.
        Using pinsel As New Drawing2D.LinearGradientBrush(New Point(x, y), New Point(x + width * 2, y), CType(sender, Control).BackColor, Color.White)
            e.Graphics.FillRectangle(pinsel, x, y, width, height)
        End Using
        Using stift As New Pen(Color.Gray, 1)
            e.Graphics.DrawRectangle(stift, New Rectangle(x, y, width, height))
        End Using
    End Sub

    Private Sub frm_SeriennummerEingabe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PruefeDongle()
        ' The start positions 1, 7 and 16 skip the dashes at positions 6 and 15 of the
        ' 17-character layout.
        TextBox_1.Text = Mid(Programmseriennummer.Seriennummer, 1, 5)
        TextBox_2.Text = Mid(Programmseriennummer.Seriennummer, 7, 8)
        TextBox_3.Text = Mid(Programmseriennummer.Seriennummer, 16, 2)
        ' Pads with zeros to eight digits, so 123 is shown as 00000123.
        lbl_DongleNummer.Text = Strings.Right("0000000" & Programmseriennummer.DongleSeriennummerAusHardware.ToString, 8)
    End Sub

    Private Sub TextBox_1_Click(sender As Object, e As EventArgs)
        TextBox_1.SelectionStart = 0
        TextBox_1.SelectionLength = TextBox_1.TextLength

    End Sub

    Private Sub TextBox_1_KeyUp(sender As Object, e As KeyEventArgs)
        If Len(TextBox_1.Text) = 5 Then
            TextBox_2.Focus()
            TextBox_2.SelectionStart = 0
            TextBox_2.SelectionLength = TextBox_2.TextLength
        End If
    End Sub

    Private Sub TextBox_2_KeyUp(sender As Object, e As KeyEventArgs)
        If Len(TextBox_2.Text) = 8 Then
            TextBox_3.Focus()
            TextBox_3.SelectionStart = 0
            TextBox_3.SelectionLength = TextBox_3.TextLength
        End If
    End Sub

    Private Sub TextBox_3_KeyUp(sender As Object, e As KeyEventArgs)
        If Len(TextBox_3.Text) = 2 Then
            btn_Lizenzaktivieren.Focus()
        End If
    End Sub

    Private Sub btn_Lizenzaktivieren_Click(sender As Object, e As EventArgs) Handles btn_Lizenzaktivieren.Click
        ' The length test below only passes when the groups hold 5, 8 and 2 characters, giving 17
        ' with the two dashes.
        Programmseriennummer.Seriennummer = TextBox_1.Text + "-" + TextBox_2.Text + "-" + TextBox_3.Text
        '--------------------------------------------------------------------------------------------------------
        '-- Plausib 1. Stufe
        '--------------------------------------------------------------------------------------------------------
        If Programmseriennummer.Seriennummer = "11111-11111111-11" Or Programmseriennummer.Seriennummer.Length <> 17 Then
            MsgBox("Die eingegebene Nutzungslizenznummer ist falsch!")
            Exit Sub
        End If
        '--------------------------------------------------------------------------------------------------------
        '-- Plausib 2. Stufe
        '--------------------------------------------------------------------------------------------------------
        If Not IsNumeric(TextBox_1.Text) OrElse Not IsNumeric(TextBox_2.Text) OrElse Not IsNumeric(TextBox_3.Text) Then
            MsgBox("Die eingegebene Nutzungslizenznummer ist falsch!")
            Exit Sub
        End If
        ' Keeping the first group at 10001 or above also keeps the Mod divisor used below from
        ' being zero.
        If CInt(TextBox_1.Text) < 10001 Or CInt(TextBox_1.Text) > 99999 Then
            MsgBox("Die eingegebene Nutzungslizenznummer ist falsch!")
            Exit Sub
        End If
        '--------------------------------------------------------------------------------------------------------
        '-- Plausib 3. Stufe
        '--------------------------------------------------------------------------------------------------------
        Programmseriennummer.Prefix5Stellig = CInt(Strings.Left(Programmseriennummer.Seriennummer, 5))
        ' Reads the groups again from the joined string, using the same positions as the load
        ' handler.
        Programmseriennummer.DongleSeriennummer = CInt(Mid(Programmseriennummer.Seriennummer, 7, 8))
        Programmseriennummer.Pruefsumme = CInt(Mid(Programmseriennummer.Seriennummer, 16, 2))
        ' The check digits are the last two digits of middle Mod first. For 12345-00098765, 98765
        ' Mod 12345 = 5, "5" stays "5", so the third group must be "05".
        Dim Produktsumme As Integer = CInt(Strings.Right(CStr((Programmseriennummer.DongleSeriennummer Mod Programmseriennummer.Prefix5Stellig)), 2))
        If Produktsumme <> Programmseriennummer.Pruefsumme Then
            MsgBox("Die eingegebene Nutzungslizenznummer ist falsch!")
            Exit Sub
        End If
        ' Reached only after all three checks pass, so only a number that meets them is stored.
        My.Settings.Programmseriennummer = Programmseriennummer.Seriennummer
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub TextBox_3_KeyUp1(sender As Object, e As KeyEventArgs) Handles TextBox_3.KeyUp
        ' Enter only activates once the last group holds two characters.
        If TextBox_3.TextLength = 2 And e.KeyCode = Keys.Enter Then
            btn_Lizenzaktivieren.PerformClick()
        End If
    End Sub

    Private Sub TextBox_3_TextChanged(sender As Object, e As EventArgs) Handles TextBox_3.TextChanged
    End Sub

    Private Sub TextBox_1_KeyUp1(sender As Object, e As KeyEventArgs) Handles TextBox_1.KeyUp
        If TextBox_1.TextLength = 5 Then
            ' The next group's text is selected first so that typing replaces it.
            TextBox_2.SelectAll()
            TextBox_2.Focus()
        End If
    End Sub

    Private Sub TextBox_1_TextChanged(sender As Object, e As EventArgs) Handles TextBox_1.TextChanged
    End Sub

    Private Sub TextBox_2_KeyUp1(sender As Object, e As KeyEventArgs) Handles TextBox_2.KeyUp
        If TextBox_2.TextLength = 8 Then
            TextBox_3.SelectAll()
            TextBox_3.Focus()
        End If
    End Sub

    Private Sub TextBox_2_TextChanged(sender As Object, e As EventArgs) Handles TextBox_2.TextChanged
    End Sub
End Class
