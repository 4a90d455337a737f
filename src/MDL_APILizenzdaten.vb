' Builds a status report about this till installation (licence, fiscal-service state, hardware,
' free disk space, running security tools, USB devices, receipt texts and last backup) and posts
' it as JSON over HTTPS. If the server's status is not "success", the reply is shown to the user.
' UebermittleAPILizenzdaten drives the flow. It first calls PreufeFremdAnwendungen, which refills
' the shared IsRunningString that the report reads, and it gets drive C's free space from
' GetFreeDiskSpace. The payload is written with single quotes and switched to double quotes just
' before sending, which is why several values have quote characters stripped first.
Option Compare Text
Imports System.Net.NetworkInformation.NetworkInterface
Imports System.Net

Imports System.IO.Compression
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports System.Management

Module MDL_APILizenzdaten
    ''' <summary>
    ''' Labels of detected process groups joined with no separator. The string is reset on each
    ''' PreufeFremdAnwendungen call and stays empty when nothing matches.
    ''' </summary>
    Public IsRunningString As String
    Public GlobalHDDSN As String
    ''' <summary>
    ''' Returns without sending anything when no network is available, in demo mode, or when the
    ''' serial prefix is 11111 or 0.
    ''' </summary>
    Public Sub UebermittleAPILizenzdaten()
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = False Then
            Exit Sub
        End If
        If DemoModus Then Exit Sub
        If Programmseriennummer.Prefix5Stellig = 11111 Or Programmseriennummer.Prefix5Stellig = 0 Then Exit Sub
        'Prüfe auf fremde Anwendungen
        PreufeFremdAnwendungen()
        Dim json As String = "{"

        '--------------------------------------------------------
        'Einsatzinfos

        json &= "'product_id': '7',"

        json &= "'product_version': '" & VariableProduktVersion & "',"
        json &= "'product_runtime': '" & Programmseriennummer.AnzahlVerbleibenderTage.ToString & "',"
        json &= "'product_runtime_date': '" & Programmseriennummer.Erstaktivierung.ToString("dd.MM.yyyy") & "',"

        json &= "'efsta_register': '" & EFSTA_STATE_RNcloud & "',"

        json &= "'efsta_kassenid': '" & My.Settings.EFSTA_Kassennummer & "',"
        json &= "'efsta_version': '" & EFSTA_STATE_version & "',"

        Dim datumEFSTA As New System.DateTime
        ' A fixed date is reported as the certificate validity and is formatted back into the same
        ' day-month-year form.
        datumEFSTA = System.DateTime.Parse("01.01.2099")
        json &= "'efsta_certvalidto': '" & datumEFSTA.ToString("dd.MM.yyyy") & "',"
        json &= "'efsta_anzahlausgefallen': '" & My.Settings.EFSTA_STATE_AnzahlAusgefallen.ToString() & "',"
        json &= "'efsta_anzahlausgefallentotal': '" & My.Settings.EFSTA_STATE_AnzahlAusgefallenTotal.ToString() & "',"

        json &= "'kasse_hddsn': '" & GlobalHDDSN & "',"

        json &= "'kasse_heartbeat': '" & Now.ToString("dd.MM.yyyy HH:mm:ss") & "',"
        ' The smart card check runs before SmartCardType is read below, so the hardware string
        ' reflects this check.
        MDL_SmartCard.PruefeSmartCard()
        Dim Computerstruktur As String = ComputerInfostring & _
        " [" & System.Environment.MachineName
        Computerstruktur = Computerstruktur & "]"
        Computerstruktur = Computerstruktur & " SmartCard:" & MDL_SmartCard.SmartCardType
        json &= "'kasse_hardware': '" & Computerstruktur & "',"
        json &= "'kasse_speed': '" & "0" & "',"

        Dim testbytes As Long = GetFreeDiskSpace("c")
        ' GetFreeDiskSpace returns -1 on failure, and any result below 1 is replaced by
        ' 204800000000 bytes. Divided three times by 1024, that gives 190.7348…, which
        ' FormatNumber renders as 190.73 once the comma is swapped for a dot.
        If testbytes < 1 Then testbytes = 204800000000
        Dim Byteintegerstring As Double = testbytes / 1024 / 1024 / 1024
        json &= "'kasse_platzauflaufwerkc': '" & FormatNumber(Byteintegerstring, 2).Replace(",", ".") & "',"

        json &= "'kasse_nogoapps': '" & IsRunningString & "',"

        ' Quotes are removed, CR is dropped and LF becomes <br>, so the multi-line device list
        ' stays inside one JSON string.
        json &= "'kasse_usbdevices': '" & Device_Details.Replace("""", "").Replace("'", "").Replace(vbCr, "").Replace(vbLf, "<br>").Replace(vbCrLf, "") & "',"

        'Einsatzumgebung
        Dim Einsatzumgebung As String = "Hauptkasse"
        ' The network status is sent as the constant "Einzelkasse".
        json &= "'kasse_networkstatus': '" & "Einzelkasse" & "',"

        'Angaben zur Rechnung
        json &= "'beleg_kopftext': '" & RTFTexteFuerRechnungen(0).Replace("""", "").Replace("'", "").Replace(vbCr, "").Replace(vbLf, "<br>").Replace(vbCrLf, "") & "',"
        json &= "'beleg_fusstext': '" & RTFTexteFuerRechnungen(1).Replace("""", "").Replace("'", "").Replace(vbCr, "").Replace(vbLf, "<br>").Replace(vbCrLf, "") & "',"

        'Angaben zur Datensicherung
        Dim Sicherungsinfodatei As String = Path.Combine(ObsaLio_Datenverzeichnis, "sicherungsinfos.dat")

        Dim SicherungsPfad As String = ""
        Dim DatumSicherungsdatei As New System.DateTime
        ' The file is expected to hold the backup path on its first line and the backup date on
        ' its second. With fewer than two lines the date keeps its default minimum value, which is
        ' never later than the stored setting, so nothing changes.
        If File.Exists(Sicherungsinfodatei) Then
            Dim txtSicherungsinfo() As String = IO.File.ReadAllLines(Sicherungsinfodatei)
            If txtSicherungsinfo.Length >= 2 Then
                SicherungsPfad = txtSicherungsinfo(0)
                DatumSicherungsdatei = Date.Parse(txtSicherungsinfo(1))
            End If
            ' The settings are updated only when the file reports a newer backup than the one
            ' already stored.
            If DatumSicherungsdatei > My.Settings.LetzteDatensicherung Then
                'Datei wurde erst nach letzter Datensicherung erstellt
                'Also neue Sicherung offenbar ausgeführt!
                'Muss nicht mehr messageboxxen, da dies von TorleViaRealease übernommen wird!
                My.Settings.LetzteDatensicherung = DatumSicherungsdatei
                My.Settings.DatensicherungsPfad = SicherungsPfad

            End If
        End If


        json &= "'backup_date': '" & My.Settings.LetzteDatensicherung.ToString("dd.MM.yyyy") & "',"
        ' Backslashes become forward slashes, so the path needs no JSON escaping.
        json &= "'backup_path': '" & My.Settings.DatensicherungsPfad.Replace("""", "").Replace("'", "").Replace("\", "/") & "',"

        json &= "'requesttype': 'push',"
        json &= "'license': '" & ObsaLio.Programmseriennummer.Seriennummer & "',"
        json &= "'token': 'YOUR_API_TOKEN'}"

        json = json.Replace("'", """")
        Try
            ' ServicePointManager is process-wide, so this forces TLS 1.2 for every later request
            ' in the application too.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            Dim sendekanal As String = "https://www.kassenlizenz.example/api.php"

            Dim request As HttpWebRequest = WebRequest.Create(sendekanal)
            request.Method = "POST"
            request.ContentType = "application/json"

            Dim bytes As Byte() = Encoding.UTF8.GetBytes(json)


            ' The length is the UTF-8 byte count, not the string length, so umlauts that take two
            ' bytes are counted correctly.
            request.ContentLength = bytes.Length

            Using requestStream As Stream = request.GetRequestStream()
                requestStream.Write(bytes, 0, bytes.Length)
            End Using

            ' GetResponse throws a WebException for HTTP error statuses as well as connection
            ' failures. Both end in the empty handler below with no message, so only a successful
            ' reply reaches the status check.
            Using response As HttpWebResponse = request.GetResponse()
                Using reader As StreamReader = New StreamReader(response.GetResponseStream())
                    Dim responseString As String = reader.ReadToEnd()
                    Dim deserializedUser As Dictionary(Of Object, Object)
                    Dim serializer As New Web.Script.Serialization.JavaScriptSerializer
                    deserializedUser = serializer.Deserialize(Of Dictionary(Of Object, Object))(responseString)

                    ' Only the "status" entry of the reply is read. Any value other than "success"
                    ' shows the raw reply text in an error box.
                    Select Case deserializedUser("status").ToString
                        Case "success"
                        Case Else
                            MessageBox.Show(responseString, "Negative Antwort vom Server", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Select
                End Using
            End Using
        Catch ex As WebException

        End Try
    End Sub
    ''' <summary>
    ''' Each check enumerates all processes again and matches a substring of the upper-cased name.
    ''' Several checks share a label, so a machine running both a NORTON and an N360 process
    ''' produces "NORTONNORTON".
    ''' </summary>
    Public Sub PreufeFremdAnwendungen()
        IsRunningString = ""
        '_kasse_nogoapps	Norton, avast
        'avast
        'NortonInternetSecurity
        'Norton
        'Norton360
        'Norton 360
        'Antivirus
        'veeam

        Dim blnIsRunning As Boolean

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("NORTON"))
        If blnIsRunning Then IsRunningString &= "NORTON"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("AVGNSX"))
        If blnIsRunning Then IsRunningString &= "AVG"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("N360"))
        If blnIsRunning Then IsRunningString &= "NORTON"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("MCAFEE"))
        If blnIsRunning Then IsRunningString &= "MCAFEE"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("MCSCAN"))
        If blnIsRunning Then IsRunningString &= "MCAFEE"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("ERAAGENT"))
        If blnIsRunning Then IsRunningString &= "ESET"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("AVAST"))
        If blnIsRunning Then IsRunningString &= "AVAST"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("AVIRA"))
        If blnIsRunning Then IsRunningString &= "AVIRA"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("KASPERSKY"))
        If blnIsRunning Then IsRunningString &= "KASPERSKY"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("AVP.EXE"))
        If blnIsRunning Then IsRunningString &= "KASPERSKY"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("KLNAGENT"))
        If blnIsRunning Then IsRunningString &= "KASPERSKY"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("CCLEANER"))
        If blnIsRunning Then IsRunningString &= "CCLEANER"

        blnIsRunning = Process.GetProcesses().Any(Function(x) x.ProcessName.ToUpper.Contains("ASIGN"))
        If blnIsRunning Then IsRunningString &= "A-SIGN"

    End Sub
    ''' <summary>
    ''' Returns the volume's total free bytes, ignoring per-user quotas, or -1 when the drive cannot
    ''' be queried. A bare letter such as "c" is accepted by DriveInfo.
    ''' </summary>
    Public Function GetFreeDiskSpace(ByVal DriveLetter As String) As Long
        Try
            Dim objDriveInfo As New IO.DriveInfo(DriveLetter)
            Return objDriveInfo.TotalFreeSpace
        Catch ex As Exception
            Return -1
        End Try
    End Function

End Module
