' Talks over HTTP to an EFSTA register at the address in My.Settings.EFSTA_IP. SendEFSTA_V2 posts
' receipt XML to /register, GetEFSTA_STATE_V2 reads /state, EfstaDEPExport downloads an export
' into a folder, and EFR_Restart posts to /shutdown. Replies are taken apart by LeseWertAusItem
' (plain text search) and LeseWertAusXML (XPath), and their values land in module-wide EFSTA_TRAC_
' and EFSTA_STATE_ fields, where they stay until the next call overwrites them. Traffic is echoed
' into the RichTextBox of frm_EFSTA_Ausgabefenster, which is shown only when
' EFSTA_StatusFensterAnzeigen is set. Option Compare Text makes the =, InStr and Select Case
' string tests below case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.IO.Compression
Imports System.Xml
Imports System.Text

Module mdl_EFSTA
    ''' <summary>
    ''' Shared by every LeseWertAusXML call, which replaces it with a freshly parsed document each
    ''' time, so it only holds the last parsed reply.
    ''' </summary>
    Public objXML As XmlDocument

    ''' <summary>
    ''' Posts Datenstring to /register and returns the register's Result RC on an HTTP 200 reply, or
    ''' "ERROR" otherwise; every path sets all six EFSTA_TRAC_ fields, so no value from a previous
    ''' receipt survives.
    ''' </summary>
    Public Function SendEFSTA_V2(Datenstring) As String

        ' DoEvents after Show lets the window paint before the blocking network call holds up the
        ' UI thread.
        If My.Settings.EFSTA_StatusFensterAnzeigen = True Then frm_EFSTA_Ausgabefenster.Show() : System.Windows.Forms.Application.DoEvents()

        Dim bytes As Byte() = StrToByteArray(Datenstring)

        With frm_EFSTA_Ausgabefenster.RichTextBox1
            .Text += "OUTGOING XML:" + vbNewLine + Datenstring + vbNewLine
            Application.DoEvents()

            .Text += "Zielregister: http://" & My.Settings.EFSTA_IP & ":5618/register" & vbNewLine

        End With

        Application.DoEvents()

        ' The port is fixed at 5618 here, while EfstaDEPExport takes it from
        ' My.Settings.EFSTA_Port.
        Dim req As WebRequest = WebRequest.Create("http://" & My.Settings.EFSTA_IP & ":5618/register")

        ' The timeout is 20000 ms, twice the /state timeout; a register that does not answer in
        ' time raises an exception, which the Catch reports as ER002.
        req.Timeout = 20000
        req.ContentType = "application/vnd.efsta.efr.v1+xml; encoding='utf-8'"
        ' ContentLength has to equal the number of bytes written below, otherwise writing or
        ' closing the request stream fails.
        req.ContentLength = bytes.Length
        req.Method = "POST"

        Try
            Dim s = req.GetRequestStream()
            s.Write(bytes, 0, bytes.Length)
            s.Close()

            ' HttpWebRequest throws a WebException for 4xx and 5xx statuses, so those end in the
            ' Catch, and the Else branch only sees non-error codes other than 200.
            Dim resp As HttpWebResponse = req.GetResponse

            If resp.StatusCode = HttpStatusCode.OK Then

                Dim resStream As IO.Stream
                resStream = resp.GetResponseStream
                Dim reader As StreamReader = New StreamReader(resStream)
                Dim file As String = reader.ReadToEnd()
                resp.Close()

                With frm_EFSTA_Ausgabefenster.RichTextBox1
                    .Text += vbNewLine & "RECEIVE: " & vbNewLine & file & vbNewLine
                End With

                ' Result RC is read by text search, not XPath. The /TraC paths give "" when the
                ' node is absent, and a reply that is not well-formed XML throws into the Catch.
                EFSTA_TRAC_ResultRC = LeseWertAusItem(file, "Result RC")
                EFSTA_TRAC_Link = LeseWertAusXML(file, "/TraC/Fis/Link")
                EFSTA_TRAC_Code = LeseWertAusXML(file, "/TraC/Fis/Code")
                EFSTA_TRAC_Label = LeseWertAusXML(file, "/TraC/Fis/Tag")
                EFSTA_TRAC_UserMessage = LeseWertAusXML(file, "/TraC/Result/UserMessage")

                ' A signature code without a link still gets a readable Link text.
                If EFSTA_TRAC_Link = "" And EFSTA_TRAC_Code <> "" Then
                    EFSTA_TRAC_Link = "Beleg digital signiert"
                End If

                ' The failure phrase is searched in the whole raw reply, so it sets the label even
                ' when it appears outside /TraC/Fis/Tag.
                If InStr(file, "Sicherheitseinrichtung ausgefallen") <> 0 Then EFSTA_TRAC_Label = "Sicherheitseinrichtung ausgefallen"

                EFSTA_TRAC_Warning = LeseWertAusXML(file, "/TraC/Result/Warning")

                ' A failed security device opens a modal dialog and leaves the failure counter in
                ' My.Settings unchanged; any other reply resets it to 0.
                If EFSTA_TRAC_Label = "Sicherheitseinrichtung ausgefallen" Then
                    frm_Sicherheitseinrichtungausgefallen.ShowDialog()
                Else
                    My.Settings.EFSTA_STATE_AnzahlAusgefallen = 0
                End If

                SendEFSTA_V2 = EFSTA_TRAC_ResultRC

            Else
                ' Counts non-200 replies in My.Settings; only a later reply without the failure
                ' label sets it back to 0.
                My.Settings.EFSTA_STATE_AnzahlAusgefallen += 1

                frm_EFSTA_Ausgabefenster.RichTextBox1.Text += "ERROR: " & resp.StatusCode & vbNewLine

                MessageBox.Show("Register konnte nicht korrekt angesprochen werden", "EFSTA-Register Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                EFSTA_TRAC_ResultRC = ""
                EFSTA_TRAC_Link = ""
                EFSTA_TRAC_Code = ""
                EFSTA_TRAC_Label = "Sicherheitseinrichtung ausgefallen"
                EFSTA_TRAC_Warning = "ER001: Register antwortet nicht"
                EFSTA_TRAC_UserMessage = ""
                Return "ERROR"
            End If

        Catch ex As Exception
            ' Connection errors, timeouts, HTTP error statuses and unparsable replies all arrive
            ' here and are reported as ER002.
            frm_EFSTA_Ausgabefenster.RichTextBox1.Text += "CATCH ERROR: " & ex.Message & vbNewLine

            MessageBox.Show("Registeradresse: " & My.Settings.EFSTA_IP &
                            vbNewLine & "Fehler: " & ex.Message, "EFSTA-Register Fehler",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

            EFSTA_TRAC_ResultRC = ""
            EFSTA_TRAC_Link = ""
            EFSTA_TRAC_Code = ""
            EFSTA_TRAC_Label = "Sicherheitseinrichtung ausgefallen"
            EFSTA_TRAC_Warning = "ER002: Register nicht erreichbar"
            EFSTA_TRAC_UserMessage = ""
            Return "ERROR"
        End Try

    End Function


    ''' <summary>
    ''' Reads /state with a 10-second timeout, copies the known nodes into the EFSTA_STATE_ fields
    ''' and returns text for display. EFSTA_NichtGefunden becomes True when the reply lacks the word
    ''' STATE or the request fails, and "NOEFSTA" is returned only when an exception occurs.
    ''' </summary>
    Public Function GetEFSTA_STATE_V2() As String
        If My.Settings.EFSTA_StatusFensterAnzeigen = True Then frm_EFSTA_Ausgabefenster.Show() : System.Windows.Forms.Application.DoEvents()

        frm_EFSTA_Ausgabefenster.RichTextBox1.Text += "Zielregister: http://" & My.Settings.EFSTA_IP & ":5618/state" & vbNewLine
        If My.Settings.EFSTA_StatusFensterAnzeigen = True Then System.Windows.Forms.Application.DoEvents()


        Try
            Dim req As HttpWebRequest = WebRequest.Create("http://" & My.Settings.EFSTA_IP & ":5618/state")
            req.Timeout = 10000
            req.ContentType = "application/xml"
            Dim resp As HttpWebResponse = req.GetResponse

            Dim resStream As IO.Stream
            resStream = resp.GetResponseStream
            Dim reader As StreamReader = New StreamReader(resStream)
            Dim file As String = reader.ReadToEnd()

            frm_EFSTA_Ausgabefenster.RichTextBox1.Text += file & vbNewLine

            reader.Close()
            resStream.Close()
            reader = Nothing
            resStream = Nothing
            req = Nothing
            resp = Nothing

            ' Plausibility test before parsing: UCase together with Option Compare Text lets any
            ' casing pass, such as a root element named State.
            If InStr(UCase(file), "STATE") <> 0 Then

                EFSTA_STATE_version = LeseWertAusXML(file, "/State/version")
                EFSTA_STATE_SC = LeseWertAusXML(file, "/State/SC")
                EFSTA_STATE_Recorder = LeseWertAusXML(file, "/State/Recorder")
                EFSTA_STATE_Online = LeseWertAusXML(file, "/State/Online")
                EFSTA_STATE_RN = LeseWertAusXML(file, "/State/RN")
                ' Removes "def" and trims the spaces around it, so "def 1" becomes "1".
                EFSTA_STATE_RN = Trim(Replace(EFSTA_STATE_RN, "def", ""))
                EFSTA_STATE_RNcloud = LeseWertAusXML(file, "/State/EFR")
                ' An empty or blank EFR value is shown as a dash.
                If Trim(EFSTA_STATE_RNcloud) = "" Then EFSTA_STATE_RNcloud = "-"

                EFSTA_NichtGefunden = False

                GetEFSTA_STATE_V2 = "EFSTA Register IP: " & My.Settings.EFSTA_IP & vbNewLine & vbNewLine & file
            Else
                EFSTA_NichtGefunden = True
                GetEFSTA_STATE_V2 = "EFSTA Register nicht erreichbar bzw. falsche Rückmeldung vom Register:" & vbNewLine & vbNewLine & file
            End If


        Catch ex As Exception
            EFSTA_NichtGefunden = True

            MessageBox.Show("Registeradresse: http://" & My.Settings.EFSTA_IP & "/state" &
                            vbNewLine & "Fehler: " & ex.Message, "EFSTA-Register STATE-Abfrage Fehler",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return "NOEFSTA"
        End Try

    End Function

    ''' <summary>
    ''' Cuts out the quoted value that directly follows SuchString=. For &lt;Result RC="OK" /&gt;
    ''' (18 characters), InStr finds the match at 2, Right keeps 18-2-9-1 = 6 characters, OK" /&gt;,
    ''' and Left stops before the next quote, giving OK. The extra 1 skips the opening quote, so the
    ''' value must start with a quote right after the equals sign.
    ''' </summary>
    Public Function LeseWertAusItem(ByVal AlleZeichen As String, ByVal SuchString As String) As String

        AlleZeichen = Trim(AlleZeichen)
        Dim LinkString As String = ""

        Dim intsuchen As Integer = InStr(AlleZeichen, SuchString & "=", vbTextCompare)
        Dim TEMPString As String = Right(AlleZeichen, AlleZeichen.Length - intsuchen - SuchString.Length - 1)
        Dim Zuende As Integer = InStr(TEMPString, Chr(34), vbTextCompare)
        LinkString = Left(TEMPString, Zuende - 1)

        Return LinkString

    End Function

    ''' <summary>
    ''' Parses the whole string on every call and returns the InnerText of the first node that
    ''' matches the XPath in XMLTeil, or "" when none matches; LoadXml throws on text that is not
    ''' well-formed XML.
    ''' </summary>
    Public Function LeseWertAusXML(ByVal KompletterXMLString As String, ByVal XMLTeil As String) As String

        objXML = New XmlDocument()
        ' With no resolver, DTDs and external entities named in the reply are not fetched.
        objXML.XmlResolver = Nothing
        objXML.LoadXml(KompletterXMLString)

        Dim sNode As Xml.XmlNode = objXML.SelectSingleNode(XMLTeil)

        If Not sNode Is Nothing Then
            Return sNode.InnerText
        Else
            Return ""
        End If

    End Function


    ''' <summary>
    ''' Downloads a DEP export for the register number in EFSTA_Kassennummer and writes it into
    ''' Zielordner. The whole body is buffered in memory first, so a failed download leaves the
    ''' folder untouched, and a write error is reported separately.
    ''' </summary>
    Public Sub EfstaDEPExport(ByVal Zielordner As String)

        Dim rawData As Byte()
        Dim url As String
        url = "http://" & My.Settings.EFSTA_IP &
            ":" & My.Settings.EFSTA_Port &
            "/control/export?from=01.02.2021&RN=" & My.Settings.EFSTA_Kassennummer & "&Open=off"
        Dim Extension As String = ""
        Dim DateiName As String = ""

        Try
            Dim request As HttpWebRequest = HttpWebRequest.Create(url)
            Dim response As HttpWebResponse = request.GetResponse()


            Dim contenttype As String = response.ContentType


            ' The match is against the full header value, so a type that carries parameters such
            ' as a charset falls through to .json.
            Select Case contenttype
                Case "application/zip"
                    Extension = ".zip"
                Case "application/json"
                    Extension = ".json"
                Case "text/json"
                    Extension = ".json"
                Case "application/csv"
                    Extension = ".csv"
                Case "application/xml"
                    Extension = ".xml"
                Case Else
                    Extension = ".json"
            End Select

            DateiName = "DEP_" & My.Settings.EFSTA_Kassennummer & Extension

            'Aus Response Headers Dateinamen aus Attachment auslesen
            For i As Integer = 0 To response.Headers.Count() - 1
                ' Each header value is checked for the attachment;filename= text; the first match
                ' ends the loop even if its name is rejected, which keeps the DEP_ default.
                If InStr(response.Headers(i).ToString, "attachment;filename=") <> 0 Then
                    Dim AttachmentName As String = response.Headers(i).ToString.Replace("attachment;filename=", "")
                    ' GetInvalidFileNameChars includes the path separators, so an accepted name
                    ' has no directory part; . and .. are refused explicitly.
                    If AttachmentName <> "" AndAlso AttachmentName <> "." AndAlso AttachmentName <> ".." AndAlso
                       AttachmentName.IndexOfAny(Path.GetInvalidFileNameChars()) < 0 Then
                        DateiName = AttachmentName
                    End If
                    Exit For
                End If
            Next

            Dim responseStream As Stream = response.GetResponseStream()

            Dim buffer As Byte() = New Byte(4096) {}
            Dim bytesRead As Integer

            Dim ms As MemoryStream = New MemoryStream()

            Do
                ' Read returns 0 only at the end of the stream, which ends the loop; partial reads
                ' are copied by their actual length.
                bytesRead = responseStream.Read(buffer, 0, 4096)

                If bytesRead > 0 Then
                    ms.Write(buffer, 0, bytesRead)
                End If
            Loop While bytesRead > 0

            responseStream.Close()
            response.Close()

            rawData = ms.ToArray()

        Catch ex As Exception
            MessageBox.Show("Fehler beim Exportieren der JSON Daten: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dim ms As MemoryStream = New MemoryStream()

            rawData = ms.ToArray()
            ' Nothing is written, so an earlier export in Zielordner stays.
            Exit Sub
        End Try

        Try
            ' Overwrites any existing file of the same name.
            File.WriteAllBytes(Path.Combine(Zielordner, DateiName), rawData)
        Catch ex As Exception
            MessageBox.Show("Auf den Registerpfad '" & url & "' kann nicht zugegriffen werden!" & vbNewLine & vbNewLine & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Posts an empty body to /shutdown. There is no Try here, so a failed request propagates to
    ''' the caller and the log line below is skipped.
    ''' </summary>
    Public Sub EFR_Restart()
        Dim request As WebRequest = WebRequest.Create("http://" & My.Settings.EFSTA_IP & ":5618/shutdown")
        request.Method = "POST"
        request.ContentLength = 0
        Dim response As WebResponse = request.GetResponse()
        response.Close()

        frm_EFSTA_Ausgabefenster.RichTextBox1.Text += "EFR-Neustart: http://" & My.Settings.EFSTA_IP & ":5618/shutdown" & vbNewLine
        If My.Settings.EFSTA_StatusFensterAnzeigen = True Then System.Windows.Forms.Application.DoEvents()

    End Sub

End Module
