' Stand-in for Microsoft.VisualBasic.Interaction.InputBox, whose Mono version shows only the first
' line of its prompt, unwrapped. Compiled into the program: as a module member of the root
' namespace it is found before the imported Microsoft.VisualBasic, so the program's unqualified
' InputBox calls reach it unchanged.
Imports System.Drawing
Imports System.Windows.Forms

Public Module InputBoxStandIn

    ' Shows Prompt, wrapped, above a text field that holds DefaultResponse. Returns the text on OK
    ' and "" on Cancel. XPos and YPos place the window's corner in twips; -1 centres it.
    Public Function InputBox(Prompt As String, Optional Title As String = "", Optional DefaultResponse As String = "", Optional XPos As Integer = -1, Optional YPos As Integer = -1) As String
        Using Fenster As New Form With {.Text = Title, .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False,
                                        .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterScreen}
            Dim Hoehe = TextRenderer.MeasureText(Prompt, Fenster.Font, New Size(360, 0), TextFormatFlags.WordBreak).Height
            Dim Hinweis As New Label With {.Text = Prompt, .Location = New Point(12, 12), .Size = New Size(360, Hoehe)}
            Dim Feld As New TextBox With {.Text = DefaultResponse, .Location = New Point(12, Hinweis.Bottom + 10), .Width = 360}
            Dim Ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(216, Feld.Bottom + 12)}
            Dim Abbrechen As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Location = New Point(297, Feld.Bottom + 12)}
            Fenster.Controls.AddRange({Hinweis, Feld, Ok, Abbrechen})
            Fenster.AcceptButton = Ok
            Fenster.CancelButton = Abbrechen
            Fenster.ClientSize = New Size(384, Ok.Bottom + 12)
            If XPos <> -1 OrElse YPos <> -1 Then
                Fenster.StartPosition = FormStartPosition.Manual
                Fenster.Location = New Point(Math.Max(XPos, 0) \ 15, Math.Max(YPos, 0) \ 15)
            End If
            Return If(Fenster.ShowDialog() = DialogResult.OK, Feld.Text, "")
        End Using
    End Function

End Module
