''' <summary>
''' Lists the .txt files in the top level of ObsaLio_Datenverzeichnis, shows the chosen one as plain
''' text and deletes the selected files. Both the load handler and the delete handler rebuild the
''' list through LogDateienListen, then show the last listed file and enable the delete button only
''' if the list is not empty. Changing the selection loads the selected file and sets the button
''' caption to match the number of selected items. Every deleted file also gets a change protocol
''' entry through SchreibeAenderungsProtokollEintrag.
''' </summary>
Public Class frm_Logfiles

    Private Sub Btn_schließen_Click(sender As Object, e As EventArgs) Handles btn_schließen.Click
        Me.Close()
    End Sub
    Sub LogDateienListen()
        ListBox1.Items.Clear()
        For Each datei As String In My.Computer.FileSystem.GetFiles(ObsaLio_Datenverzeichnis, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.txt")
            ListBox1.Items.Add(datei)
        Next
    End Sub

    Private Sub Frm_Logfiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The button starts disabled so that an empty folder leaves it off.
        btn_delete.Enabled = False
        LogDateienListen()
        If ListBox1.Items.Count > 0 Then
            btn_delete.Enabled = True
            ' The last item in the order GetFiles returned is shown, not a selected one.
            Label1.Text = ListBox1.Items(ListBox1.Items.Count - 1).ToString
            RichTextBox1.LoadFile(ListBox1.Items(ListBox1.Items.Count - 1).ToString, RichTextBoxStreamType.PlainText)
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, for example after Items.Clear in
        ' LogDateienListen.
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        RichTextBox1.LoadFile(ListBox1.Items(ListBox1.SelectedIndex).ToString, RichTextBoxStreamType.PlainText)
        Label1.Text = ListBox1.Items(ListBox1.SelectedIndex).ToString
        ' With several items selected, SelectedIndex is the first of them, so only that file is
        ' shown while the caption counts them all, e.g. three selected gives "(3)".
        If ListBox1.SelectedItems.Count = 1 Then
            btn_delete.Text = "Gewähltes Logfile löschen"
        Else
            btn_delete.Text = "Gewählte Logfiles löschen (" + ListBox1.SelectedItems.Count.ToString + ")"
        End If
    End Sub

    Private Sub btn_delete_Click(sender As Object, e As EventArgs) Handles btn_delete.Click
        ' The list is not touched until the loop ends, so the indices stay valid while files are
        ' deleted.
        For i As Integer = 0 To ListBox1.Items.Count - 1
            If ListBox1.GetSelected(i) = True Then
                System.IO.File.Delete(ListBox1.Items(i).ToString)
                Call SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "Logfile gelöscht: " + ListBox1.Items(i).ToString, "", 0)
            End If
        Next
        btn_delete.Enabled = False
        LogDateienListen()
        If ListBox1.Items.Count > 0 Then
            btn_delete.Enabled = True
            Label1.Text = ListBox1.Items(ListBox1.Items.Count - 1).ToString
            RichTextBox1.LoadFile(ListBox1.Items(ListBox1.Items.Count - 1).ToString, RichTextBoxStreamType.PlainText)
        End If
        ' The rebuilt list has no selection, so the caption goes back to the singular form.
        btn_delete.Text = "Gewähltes Logfile löschen"
    End Sub
End Class
