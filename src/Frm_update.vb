''' <summary>
''' Downloads the setup file into the temp folder on first activation, shows progress in
''' ProgressBar1, then starts it elevated with /quiet, saves settings and ends the application.
''' SchonDagewesen, reset on Load, stops later Activated events from starting more downloads. Both
''' the activation handler and the completion handler build the same temp path, so the two must stay
''' identical.
''' </summary>
Public Class frm_update
    Public Event DownloadProgressChanged As Net.DownloadProgressChangedEventHandler
    Private SchonDagewesen As Boolean = False
    Private Sub frm_update_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If SchonDagewesen = True Then Exit Sub
        SchonDagewesen = True
        Warte(0.1)
        Dim documentspath As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "_ObsaLioSetup.exe")
        Dim Download As New Net.WebClient
        AddHandler Download.DownloadProgressChanged, AddressOf client_ProgressChanged
        AddHandler Download.DownloadFileCompleted, AddressOf client_DownloadCompleted
        Download.DownloadFileAsync(New Uri("https://www.updates.example/download/ObsaLioSetup.exe"), documentspath)
    End Sub

    Private Sub frm_update_Load(sender As Object, e As EventArgs) Handles Me.Load
        SchonDagewesen = False
    End Sub

    Private Sub client_ProgressChanged(sender As Object, e As Net.DownloadProgressChangedEventArgs)
        ' Converting to Double avoids integer division, so 512000 of 2048000 bytes gives 25.
        Dim empfangen As Double = e.BytesReceived
        Dim gesamt As Double = e.TotalBytesToReceive
        ' TotalBytesToReceive is -1 when the size is unknown, so progress is skipped instead of
        ' dividing by it.
        If gesamt <= 0 Then Exit Sub
        Dim prozentual As Double = empfangen / gesamt * 100
        ProgressBar1.Value = CInt(Math.Truncate(prozentual))
    End Sub

    Private Sub client_DownloadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        ' A failed or cancelled download leaves the form open and starts nothing.
        If e.Error IsNot Nothing OrElse e.Cancelled Then Exit Sub
        Dim documentspath As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "_ObsaLioSetup.exe")

        Dim Starter As New System.Diagnostics.Process
        With Starter.StartInfo
            .FileName = documentspath
            .CreateNoWindow = False
            .Arguments = "/quiet"
            .RedirectStandardInput = False
            .RedirectStandardOutput = False
            .RedirectStandardError = False
            ' The runas verb only asks for elevation when the shell starts the process.
            .UseShellExecute = True
            .Verb = "runas"
        End With
        Starter.Start()
        ' End stops the process at once, skipping normal shutdown, so settings are saved here
        ' first.
        My.Settings.Save()
        End

    End Sub

End Class
