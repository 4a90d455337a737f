' Stand-in for the EFSTA fiscal register (EFR), the local service that ObsaLio's mdl_EFSTA.vb talks to
' over HTTP. Written from those callers, it answers the four requests the program sends:
'   GET  /state           a <State> document (version, SC, Recorder, Online, RN, EFR)
'   POST /register        signs a <Tra><ESR> receipt and answers <TraC><Result RC="..."> with <Fis>
'   POST /shutdown        answers, then closes and re-opens its listener (a restart)
'   GET  /control/export  the journal as JSON (DEP_<RN>.json), filtered by ?from=dd.MM.yyyy&RN=...
' Every receipt is numbered and chained: its hash is SHA-256 over the previous receipt's hash and its
' own data. The journal is journal.jsonl (one JSON object a line) in the data folder.
' Usage: mono EfstaRegister.exe [--port 5618] [--data FOLDER]   (listens on 127.0.0.1 only)
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web.Script.Serialization
Imports System.Xml
Imports System.Xml.Linq

Module EfstaRegister

    Const Version As String = "EfstaRegister stand-in 1.0"
    ReadOnly Json As New JavaScriptSerializer()
    ReadOnly Invariant As CultureInfo = CultureInfo.InvariantCulture
    Dim JournalDatei As String
    Dim RegisterId As String
    Dim Anzahl As Integer
    Dim LetzterHash As String
    Dim LetzteKasse As String
    Dim Neustart As Boolean

    Sub Main(args As String())
        Dim Port = 5618
        Dim Ordner = Directory.GetCurrentDirectory()
        For i = 0 To args.Length - 2
            If args(i) = "--port" Then Port = CInt(args(i + 1))
            If args(i) = "--data" Then Ordner = args(i + 1)
        Next
        Directory.CreateDirectory(Ordner)
        JournalDatei = Path.Combine(Path.GetFullPath(Ordner), "journal.jsonl")
        ' A register id that stays the same for one machine and data folder.
        RegisterId = Sha256Hex(Environment.MachineName & "|" & JournalDatei).Substring(0, 8).ToUpperInvariant()
        Do
            LadeJournal()
            Dim Listener As New HttpListener()
            Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
            Listener.Start()
            Console.WriteLine("EFR " & RegisterId & " listening on 127.0.0.1:" & Port & ", journal " & JournalDatei & " (" & Anzahl & " receipts)")
            Neustart = False
            Do Until Neustart
                Beantworte(Listener.GetContext())
            Loop
            Listener.Close()
            Console.WriteLine("Restart")
        Loop
    End Sub

    ''' <summary>Reads the receipt count, the last hash and the last till number from the journal.</summary>
    Sub LadeJournal()
        Anzahl = 0
        LetzterHash = New String("0"c, 64)
        LetzteKasse = ""
        If Not File.Exists(JournalDatei) Then Return
        For Each Zeile In File.ReadAllLines(JournalDatei)
            If Zeile.Trim() = "" Then Continue For
            Dim Eintrag = Json.Deserialize(Of Dictionary(Of String, Object))(Zeile)
            Anzahl = CInt(Eintrag("Nr"))
            LetzterHash = CStr(Eintrag("Hash"))
            LetzteKasse = CStr(Eintrag("TT"))
        Next
    End Sub

    Sub Beantworte(Ctx As HttpListenerContext)
        Dim Anfrage = Ctx.Request
        Dim Antwort = Ctx.Response
        Dim Status = 200
        Dim Typ = "application/xml"
        Dim Inhalt = ""
        Dim Ziel = Anfrage.HttpMethod & " " & Anfrage.Url.AbsolutePath.TrimEnd("/"c).ToLowerInvariant()
        Try
            Select Case Ziel
                Case "GET /state"
                    Inhalt = Zustand().ToString()
                Case "POST /register"
                    Using Leser As New StreamReader(Anfrage.InputStream, Encoding.UTF8)
                        Inhalt = Registriere(Leser.ReadToEnd()).ToString()
                    End Using
                Case "POST /shutdown"
                    Typ = "text/plain"
                    Neustart = True
                Case "GET /control/export"
                    Dim Kasse = If(Anfrage.QueryString("RN"), "")
                    Typ = "application/json"
                    Antwort.AddHeader("Content-Disposition", "attachment;filename=DEP_" & Kasse & ".json")
                    Inhalt = Export(Anfrage.QueryString("from"), Kasse)
                Case Else
                    Status = 404
                    Typ = "text/plain"
                    Inhalt = "not found: " & Ziel
            End Select
        Catch ex As Exception
            Status = 500
            Typ = "text/plain"
            Inhalt = ex.Message
        End Try
        Console.WriteLine(Ziel & " -> " & Status)
        Dim Bytes = New UTF8Encoding(False).GetBytes(Inhalt)
        Try
            Antwort.StatusCode = Status
            Antwort.ContentType = Typ
            Antwort.ContentLength64 = Bytes.Length
            Antwort.OutputStream.Write(Bytes, 0, Bytes.Length)
            Antwort.Close()
        Catch ex As ObjectDisposedException
            ' Mono's listener has already answered a POST without Content-Length with 411 (as Mono's
            ' WebRequest sends for EFR_Restart) but still hands it on; the restart is carried out.
        End Try
    End Sub

    Function Zustand() As XElement
        Return New XElement("State",
            New XElement("version", Version),
            New XElement("SC", "SHA-256 chain " & LetzterHash.Substring(0, 16)),
            New XElement("Recorder", "Journal " & Anzahl & " Belege"),
            New XElement("Online", "offline"),
            New XElement("RN", If(LetzteKasse = "", "", "def " & LetzteKasse)),
            New XElement("EFR", RegisterId))
    End Function

    ''' <summary>
    ''' Signs one receipt. An unreadable request gets RC="BAD" with the reason in UserMessage; a
    ''' journal that cannot be written gets RC="NO" and "Sicherheitseinrichtung ausgefallen".
    ''' </summary>
    Function Registriere(Text As String) As XElement
        Dim Beleg As Dictionary(Of String, Object)
        Dim Warnung = ""
        Try
            Beleg = LiesBeleg(Text, Warnung)
        Catch ex As Exception
            Return Ergebnis("BAD", "Beleg nicht lesbar: " & ex.Message, "", Nothing)
        End Try
        Dim Nr = Anzahl + 1
        Dim Eintrag As New Dictionary(Of String, Object) From {{"Nr", Nr}, {"Zeit", Date.Now.ToString("yyyy-MM-ddTHH:mm:ss")}}
        For Each Paar In Beleg
            Eintrag(Paar.Key) = Paar.Value
        Next
        Eintrag("Vorher") = LetzterHash
        Dim Hash = Sha256Hex(LetzterHash & "|" & Json.Serialize(Eintrag))
        Dim HashBytes = Enumerable.Range(0, 32).Select(Function(i) Convert.ToByte(Hash.Substring(i * 2, 2), 16)).ToArray()
        Dim Tag = RegisterId & "/" & Nr & "/" & Hash.Substring(0, 8).ToUpperInvariant()
        Dim Code = String.Join("_", "", "EFR", RegisterId, Beleg("TT"), Beleg("TN"), Beleg("D"), Beleg("T"),
                               Gruppe(Beleg, "A"), Gruppe(Beleg, "B"), Gruppe(Beleg, "C"), Gruppe(Beleg, "D"),
                               Nr, LetzterHash.Substring(0, 16), Convert.ToBase64String(HashBytes))
        Dim Link = Hash.Substring(0, 20).ToUpperInvariant()
        Eintrag("Hash") = Hash
        Eintrag("Tag") = Tag
        Eintrag("Code") = Code
        Eintrag("Link") = Link
        Try
            File.AppendAllText(JournalDatei, Json.Serialize(Eintrag) & vbLf)
        Catch ex As Exception
            Return Ergebnis("NO", "Sicherheitseinrichtung ausgefallen", "Journal nicht schreibbar: " & ex.Message,
                            New XElement("Fis", New XElement("Tag", "Sicherheitseinrichtung ausgefallen")))
        End Try
        Anzahl = Nr
        LetzterHash = Hash
        LetzteKasse = CStr(Beleg("TT"))
        Return Ergebnis("OK", "", Warnung, New XElement("Fis", New XElement("Tag", Tag), New XElement("Code", Code), New XElement("Link", Link)))
    End Function

    Function Ergebnis(RC As String, Meldung As String, Warnung As String, Fis As XElement) As XElement
        Return New XElement("TraC",
            New XElement("Result", New XAttribute("RC", RC),
                If(Meldung = "", Nothing, New XElement("UserMessage", Meldung)),
                If(Warnung = "", Nothing, New XElement("Warning", Warnung))),
            Fis)
    End Function

    ''' <summary>
    ''' Reads &lt;Tra&gt;&lt;ESR D TT TN [T] [NF] [NFS]&gt;&lt;TaxA&gt;&lt;Tax TaxG Prc Net TAmt Amt/&gt;...
    ''' Amounts must carry a dot as the decimal sign.
    ''' </summary>
    Function LiesBeleg(Text As String, ByRef Warnung As String) As Dictionary(Of String, Object)
        Dim Doc As New XmlDocument() With {.XmlResolver = Nothing}
        Doc.LoadXml(Text)
        Dim Esr = TryCast(Doc.SelectSingleNode("/Tra/ESR"), XmlElement)
        If Esr Is Nothing Then Throw New FormatException("<Tra><ESR> fehlt")
        Dim Datum As Date
        If Not Date.TryParseExact(Esr.GetAttribute("D"), "yyyy-MM-ddTHH:mm:ss", Invariant, DateTimeStyles.None, Datum) Then
            Throw New FormatException("D='" & Esr.GetAttribute("D") & "' ist kein Datum yyyy-MM-ddTHH:mm:ss")
        End If
        For Each Name In {"TT", "TN"}
            If Esr.GetAttribute(Name).Trim() = "" Then Throw New FormatException(Name & " fehlt")
        Next
        Dim Beleg As New Dictionary(Of String, Object) From {
            {"D", Esr.GetAttribute("D")}, {"TT", Esr.GetAttribute("TT")}, {"TN", Esr.GetAttribute("TN")},
            {"T", Betrag(Esr, "T", True)}, {"NF", Esr.GetAttribute("NF")}, {"NFS", Esr.GetAttribute("NFS")}}
        Dim Steuern As New List(Of Dictionary(Of String, Object))
        Dim Summe As Decimal = 0
        For Each Tax As XmlElement In Esr.SelectNodes("TaxA/Tax")
            Dim G = Tax.GetAttribute("TaxG")
            If G.Length <> 1 OrElse "ABCD".IndexOf(G, StringComparison.Ordinal) < 0 Then Throw New FormatException("TaxG='" & G & "' ist keine der Gruppen A-D")
            Steuern.Add(New Dictionary(Of String, Object) From {{"TaxG", G}, {"Prc", Betrag(Tax, "Prc", False)},
                {"Net", Betrag(Tax, "Net", False)}, {"TAmt", Betrag(Tax, "TAmt", False)}, {"Amt", Betrag(Tax, "Amt", False)}})
            Summe += Decimal.Parse(CStr(Steuern.Last()("Amt")), Invariant)
        Next
        Beleg("Tax") = Steuern
        If Steuern.Count > 0 AndAlso Summe <> Decimal.Parse(CStr(Beleg("T")), Invariant) Then
            Warnung = "Summe der Steuergruppen " & Summe.ToString("0.00", Invariant) & " ungleich T " & CStr(Beleg("T"))
        End If
        Return Beleg
    End Function

    ''' <summary>An amount attribute as text with two decimals; a missing optional one is 0.00.</summary>
    Function Betrag(E As XmlElement, Name As String, Fehlt0 As Boolean) As String
        Dim Wert As Decimal
        Dim Text = E.GetAttribute(Name)
        If Text = "" AndAlso Fehlt0 Then Return "0.00"
        If Not Decimal.TryParse(Text, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, Invariant, Wert) Then
            Throw New FormatException(Name & "='" & Text & "' ist keine Zahl")
        End If
        Return Wert.ToString("0.00", Invariant)
    End Function

    ''' <summary>The gross amount of one tax group of a receipt, 0.00 when it has none.</summary>
    Function Gruppe(Beleg As Dictionary(Of String, Object), G As String) As String
        Dim Summe As Decimal = 0
        For Each Tax As Dictionary(Of String, Object) In Beleg("Tax")
            If CStr(Tax("TaxG")) = G Then Summe += Decimal.Parse(CStr(Tax("Amt")), Invariant)
        Next
        Return Summe.ToString("0.00", Invariant)
    End Function

    ''' <summary>The journal's receipts of till Kasse (all when empty) dated on or after Von (dd.MM.yyyy).</summary>
    Function Export(Von As String, Kasse As String) As String
        Dim Ab As Date = Date.MinValue
        If Von <> "" AndAlso Not Date.TryParseExact(Von, "dd.MM.yyyy", Invariant, DateTimeStyles.None, Ab) Then
            Throw New FormatException("from='" & Von & "' ist kein Datum dd.MM.yyyy")
        End If
        Dim Belege As New List(Of String)
        If File.Exists(JournalDatei) Then
            For Each Zeile In File.ReadAllLines(JournalDatei)
                If Zeile.Trim() = "" Then Continue For
                Dim Eintrag = Json.Deserialize(Of Dictionary(Of String, Object))(Zeile)
                If Kasse <> "" AndAlso CStr(Eintrag("TT")) <> Kasse Then Continue For
                If Date.ParseExact(CStr(Eintrag("D")), "yyyy-MM-ddTHH:mm:ss", Invariant) < Ab Then Continue For
                Belege.Add(Zeile)
            Next
        End If
        Return "{""EFR"":" & Json.Serialize(RegisterId) & ",""RN"":" & Json.Serialize(Kasse) & ",""from"":" & Json.Serialize(If(Von, "")) &
               ",""Belege"":[" & vbLf & String.Join("," & vbLf, Belege) & vbLf & "]}" & vbLf
    End Function

    Function Sha256Hex(Text As String) As String
        Using Sha As SHA256 = SHA256.Create()
            Return String.Concat(Sha.ComputeHash(Encoding.UTF8.GetBytes(Text)).Select(Function(B) B.ToString("x2")))
        End Using
    End Function

End Module
