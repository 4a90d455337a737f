''' <summary>
''' Hidden form that opens GlobalRegistUrl in WebBrowser2 on activation and closes once the page
''' finishes loading or the timer runs out.
''' </summary>
Public Class Frm_WebbrowserFormular

    Private Sub Frm_WebbrowserFormular_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A zero position and size keep the form out of sight while the page loads.
        Me.Left = 0
        Me.Top = 0
        Me.Height = 0
        Me.Width = 0
    End Sub

    Private Sub Frm_WebbrowserFormular_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated

        Timer1.Interval = 10000

        Timer1.Enabled = True

        WebBrowser2.Navigate(GlobalRegistUrl)


    End Sub

    Private Sub WebBrowser2_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser2.DocumentCompleted

        Timer1.Enabled = False
        Close()
        Exit Sub

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Interval also counts ticks: the first tick only bumps 10000 to 10001, so the second
        ' tick, about 20 seconds in, stops loading and closes.
        If Timer1.Interval = 10000 Then

            Timer1.Interval = 10001

        Else

            Timer1.Enabled = False
            WebBrowser2.Stop()
            Close()


        End If

    End Sub

End Class
