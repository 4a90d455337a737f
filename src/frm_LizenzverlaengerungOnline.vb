Option Compare Text
''' <summary>
''' Asks the licence server for an extension and hands the outcome back through OnlineVerlaengert,
''' OnlineVerlaengertWievielJahre and OnlineAktiviert before closing itself.
''' </summary>
Public Class frm_LizenzverlaengerungOnline
    Private Sub frm_LizenzverlaengerungOnline_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Activated fires every time the form regains focus, so SchonEinmal makes sure the request
        ' is started only once while it stays set.
        If SchonEinmal = True Then Exit Sub
        SchonEinmal = True
        Label11.Text = "Verbindung zum Lizenzserver wird hergestellt ..."
        Call Warte(2)
        ' The interval of 10000 also marks the first tick: after about 10 seconds the form only
        ' shows a waiting message, and after another 10 seconds it gives up.
        Timer1.Interval = 10000
        Timer1.Enabled = True
        WebBrowser1.Navigate("https://lizenz.example/FlexXOnlineLizenzVerlaengerung.asp?sn=" + Programmseriennummer.Prefix5Stellig.ToString)

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The first tick sets the interval to 10001, so the next tick takes the else branch and
        ' ends with OnlineAktiviert set to False.
        If Timer1.Interval = 10000 Then
            Timer1.Interval = 10001
            Label11.Text = "Der Verbindungsaufbau dauert etwas länger ..."
            Exit Sub
        Else
            Timer1.Enabled = False
            WebBrowser1.Stop()
            OnlineAktiviert = False
            Label11.Text = "Lizenzserver wurde nicht erreicht ..."
            Call Warte(5)
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Dim ResponseText As String = Trim(WebBrowser1.Document.Body.InnerText)
        ' The server answer is the trimmed body text; "1" to "5" give that many years, and any
        ' other text, such as "0" or an error page, gives no extension and 0 years.
        If ResponseText = "1" Then
            OnlineVerlaengert = True
            OnlineVerlaengertWievielJahre = 1
            Label11.Text = "Lizenz wurde online um 1 Jahr verlängert ..."
        Else
            If ResponseText = "2" Then
                OnlineVerlaengert = True
                OnlineVerlaengertWievielJahre = 2
                Label11.Text = "Lizenz wurde online um 2 Jahre verlängert ..."
            Else
                If ResponseText = "3" Then
                    OnlineVerlaengert = True
                    OnlineVerlaengertWievielJahre = 3
                    Label11.Text = "Lizenz wurde online um 3 Jahre verlängert ..."
                Else
                    If ResponseText = "4" Then
                        OnlineVerlaengert = True
                        OnlineVerlaengertWievielJahre = 4
                        Label11.Text = "Lizenz wurde online um 4 Jahre verlängert ..."
                    Else
                        If ResponseText = "5" Then
                            OnlineVerlaengert = True
                            OnlineVerlaengertWievielJahre = 5
                            Label11.Text = "Lizenz wurde online um 5 Jahre verlängert ..."
                        Else
                            OnlineVerlaengert = False
                            Label11.Text = "Lizenz wurde nicht verlängert ..."
                            OnlineVerlaengertWievielJahre = 0
                        End If
                    End If
                End If
            End If
        End If
        Call Warte(4)
        On Error GoTo 0
        ' The timer is stopped here so that the timeout branch cannot close the form a second time
        ' after an answer has been handled.
        Timer1.Enabled = False
        Me.Close()
        Exit Sub

    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label11.Click

    End Sub

    Private Sub frm_LizenzverlaengerungOnline_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
