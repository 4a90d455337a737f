' Stand-in for the maker's update server, from which Frm_update.vb downloads the setup
' (http://www.updates.example/download/ObsaLioSetup.exe). It is reached as the HTTP proxy of the
' program (http_proxy=http://127.0.0.1:5619), so a request line carries the full URL; the plain
' path form is answered too. GET /download/ObsaLioSetup.exe answers 200 with the file's bytes and
' its Content-Length; anything else (other paths, other methods) gets 404. The program asks over
' https: CONNECT www.updates.example:443 opens a tunnel in which the same request is answered over
' TLS with the certificate given by --cert (a .pfx without password, which the client must trust);
' CONNECT to any other host gets 404.
' The Windows installer is not rebuilt: the file served is the stand-in of stubs/WindowsProgramm.
' Usage: mono UpdateServer.exe [--port 5619] [--file ObsaLioSetup.exe] [--cert FILE.pfx]   (listens on 127.0.0.1 only)
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

Module UpdateServer

    Sub Main(args As String())
        Dim Port = 5619
        Dim Datei = "ObsaLioSetup.exe"
        Dim Zertifikat As X509Certificate2 = Nothing
        For i = 0 To args.Length - 2
            If args(i) = "--port" Then Port = CInt(args(i + 1))
            If args(i) = "--file" Then Datei = args(i + 1)
            If args(i) = "--cert" Then Zertifikat = New X509Certificate2(args(i + 1), "")
        Next
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Console.WriteLine("Update server listening on 127.0.0.1:" & Port & ", serving " & Path.GetFullPath(Datei))
        Do
            Using Client = Listener.AcceptTcpClient()
                Try
                    Beantworte(Client.GetStream(), Datei, Zertifikat)
                Catch ex As Exception
                    Console.WriteLine("Error: " & ex.Message)
                End Try
            End Using
        Loop
    End Sub

    ''' <summary>Reads one request (line and headers) and answers it; the connection is then closed.</summary>
    Sub Beantworte(Strom As Stream, Datei As String, Zertifikat As X509Certificate2)
        Dim Zeile = LiesZeile(Strom)
        Do While LiesZeile(Strom) <> ""
        Loop
        Console.WriteLine(Zeile)
        Dim Teile = Zeile.Split(" "c)
        Dim Pfad = If(Teile.Length > 1, Teile(1), "")
        If Teile(0) = "CONNECT" AndAlso Pfad = "www.updates.example:443" AndAlso Zertifikat IsNot Nothing Then
            Dim Tunnel = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
            Strom.Write(Tunnel, 0, Tunnel.Length)
            Using Tls As New SslStream(Strom)
                Tls.AuthenticateAsServer(Zertifikat)
                Beantworte(Tls, Datei, Nothing)
            End Using
            Exit Sub
        End If
        Dim Adresse As Uri = Nothing
        If Uri.TryCreate(Pfad, UriKind.Absolute, Adresse) AndAlso Adresse.Scheme = Uri.UriSchemeHttp Then Pfad = Adresse.AbsolutePath
        Dim Inhalt As Byte()
        Dim Kopf As String
        If Teile(0) = "GET" AndAlso Pfad = "/download/ObsaLioSetup.exe" Then
            Inhalt = File.ReadAllBytes(Datei)
            Kopf = "HTTP/1.1 200 OK" & vbCrLf & "Content-Type: application/octet-stream"
        Else
            Inhalt = Encoding.ASCII.GetBytes("Not found")
            Kopf = "HTTP/1.1 404 Not Found" & vbCrLf & "Content-Type: text/plain"
        End If
        Dim Antwort = Encoding.ASCII.GetBytes(Kopf & vbCrLf & "Content-Length: " & Inhalt.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        Strom.Write(Antwort, 0, Antwort.Length)
        Strom.Write(Inhalt, 0, Inhalt.Length)
    End Sub

    Function LiesZeile(Strom As Stream) As String
        Dim Zeile As New StringBuilder()
        Do
            Dim b = Strom.ReadByte()
            If b < 0 OrElse b = 10 Then Exit Do
            If b <> 13 Then Zeile.Append(ChrW(b))
        Loop
        Return Zeile.ToString()
    End Function

End Module
