' Settles the open article rows of table 1 as a finished invoice. Abrechnung totals the rows and
' can fold sub-article prices into their parent rows. It then draws an invoice number and, when
' enabled, reports the tax breakdown to the EFSTA fiscal service. Next it writes one Umsaetze row
' per article and one Rechnungen header row to the Jet database, updates the customer display and
' the change log, copies the rows into DruckDaten for the printed receipt and clears them from
' TischArtikelListe. Option Compare Text makes string comparisons in this file case-insensitive,
' including the check against "Error" and the empty-string tests.
Option Compare Text

Imports ObsaLio.mdl_EFSTA
Imports ObsaLio.mdl_vpe

Partial Public Class Frm_Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the shared TischArtikelListe, Tischliste, Steuersatz, DruckFormular and DruckDaten
    ''' state rather than on parameters. unbar only decides whether the total is stored as
    ''' SummeUnbar or SummeBar, and RecBez becomes the payment label, the receipt footer text and
    ''' the first display line. An early exit (no invoice number, EFSTA error) closes the form and
    ''' leaves the article rows in place.
    ''' </summary>
    Public Sub Abrechnung(ByVal unbar As Boolean, ByVal RecBez As String)

        'unbar -> Rechnung soll auf Gast gebucht werden
        'RecBez -> Rechnungsbezeichnung

        Dim Ausweisart As Integer = 1
        ' Kept at -1 throughout, so every "abholung = -1 Or ..." filter below passes for all rows,
        ' while the price merge only pairs rows whose Untertisch is -1.
        Dim abholung As Integer = -1 'abholung True -> nix Dienstleistung
        Dim Tisch As Integer = 1
        Dim RechNr As Long
        ' Recreates the array with slots 0 to 3 and drops any earlier entries; only slot 1
        ' (Ausweisart) is filled below.
        ReDim Zahlungsarten(3)

        ' Table 1 is reset before billing, so the operator, booking ID and Ausgabenummer later
        ' copied into the Umsaetze rows and into DruckDaten are the empty or zero values set here.
        Tischliste(Tisch).BedienerIndex = 0
        Tischliste(Tisch).BedienerName = ""
        Tischliste(Tisch).Erstellungsdatum = Now()
        Tischliste(Tisch).LetzteAenderung = Now()
        Tischliste(Tisch).Summe = 0
        Tischliste(Tisch).belegt = False
        Tischliste(Tisch).Gesperrt = False
        Tischliste(Tisch).Ausgabenummer = 0
        Tischliste(Tisch).Buchungs_ID = ""
        Tischliste(Tisch).GesperrtDurch = ""
        Tischliste(Tisch).MultiTisch = False

        If My.Settings.Systemzeitpruefung = True Then PruefeSystemzeitUndDatenbank()

        'Paramete für Zahlungsart

        Zahlungsarten(Ausweisart).Drucker = My.Settings.Rechnungsdrucker
        ' The two branches set identical values except the form: DruckFormular(2) for an A4
        ' invoice printer, DruckFormular(1) otherwise.
        If My.Settings.RechnungsdruckerIstA4 = True Then
            Zahlungsarten(Ausweisart).Formular = DruckFormular(2).Bezeichnung
            Zahlungsarten(Ausweisart).Bezeichnung = RecBez
            Zahlungsarten(Ausweisart).Exemplare = 1
            Zahlungsarten(Ausweisart).BeschriftungAmBon = RecBez
            Zahlungsarten(Ausweisart).Prefix = "Rechnung"
            Zahlungsarten(Ausweisart).Berechtigung = 0
            Zahlungsarten(Ausweisart).aufZimmer = False
            Zahlungsarten(Ausweisart).Prozentabzug = 0
            Zahlungsarten(Ausweisart).variableProzente = False
            Zahlungsarten(Ausweisart).AusserHaus = False
            Zahlungsarten(Ausweisart).GegebenRueckgeld = False
            Zahlungsarten(Ausweisart).Kassenlade = False
            Zahlungsarten(Ausweisart).Zahlungsterminal = ""
            Zahlungsarten(Ausweisart).Infoprint = False
            Zahlungsarten(Ausweisart).NichtLoeschbar = True
        Else
            Zahlungsarten(Ausweisart).Formular = DruckFormular(1).Bezeichnung
            Zahlungsarten(Ausweisart).Bezeichnung = RecBez
            Zahlungsarten(Ausweisart).Exemplare = 1
            Zahlungsarten(Ausweisart).BeschriftungAmBon = RecBez
            Zahlungsarten(Ausweisart).Prefix = "Rechnung"
            Zahlungsarten(Ausweisart).Berechtigung = 0
            Zahlungsarten(Ausweisart).aufZimmer = False
            Zahlungsarten(Ausweisart).Prozentabzug = 0
            Zahlungsarten(Ausweisart).variableProzente = False
            Zahlungsarten(Ausweisart).AusserHaus = False
            Zahlungsarten(Ausweisart).GegebenRueckgeld = False
            Zahlungsarten(Ausweisart).Kassenlade = False
            Zahlungsarten(Ausweisart).Zahlungsterminal = ""
            Zahlungsarten(Ausweisart).Infoprint = False
            Zahlungsarten(Ausweisart).NichtLoeschbar = True
        End If

        Dim GastZimmernummer As String = ""
        Dim KartenDaten As String = ""
        Dim Summe As Double = 0
        Dim zeile As Integer = 0

        ' Scans a fixed range of 100 rows; empty rows may sit between filled ones, so zeile ends
        ' as the index of the last row with a nonzero quantity, and later loops stop there. Summe
        ' covers all these rows and is the total sent to EFSTA, the display and the Bar/Unbar
        ' column.
        For zaehler = 1 To 100
            If Not TischArtikelListe(zaehler).Menge = 0 Then 'Zeile nicht leer
                Summe = Summe + TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis
                zeile = zaehler
            End If
        Next

        'Überprüfung auf Löschpositionen

        Dim KundenKartenMarkeLocal As Double = 0

        'automatisierte Minusberechnung beginnt hier
        If My.Settings.InfoArtikelAddieren = True Then
            ' Folds a sub-article's price into its parent: row zaehler1 is the parent when its
            ' InterneID equals row zaehler2's InterneSubID with the same tax and Untertisch -1.
            ' The total is preserved, e.g. parent 2 x 3.00 and sub 2 x 0.50 become 2 x 3.50 and 2
            ' x 0.00; with sub quantity -2 the parent becomes 2 x 2.50, matching 6.00 - 1.00.
            For zaehler1 = 1 To zeile
                For zaehler2 = 1 To zeile
                    If TischArtikelListe(zaehler1).InterneID = TischArtikelListe(zaehler2).InterneSubID And TischArtikelListe(zaehler1).Steuer = TischArtikelListe(zaehler2).Steuer And TischArtikelListe(zaehler1).Untertisch = TischArtikelListe(zaehler2).Untertisch And TischArtikelListe(zaehler1).Untertisch = abholung Then
                        If TischArtikelListe(zaehler1).Menge = TischArtikelListe(zaehler2).Menge Then
                            'ein Posten mit gleicher Menge gefunden
                            TischArtikelListe(zaehler1).Preis += TischArtikelListe(zaehler2).Preis
                            ' The zeroed sub row keeps its quantity, so it is still written to
                            ' Umsaetze and printed, only with price 0.
                            TischArtikelListe(zaehler2).Preis = 0
                        ElseIf TischArtikelListe(zaehler1).Menge = TischArtikelListe(zaehler2).Menge * -1 Then
                            TischArtikelListe(zaehler1).Preis += TischArtikelListe(zaehler2).Preis * -1
                            TischArtikelListe(zaehler2).Preis = 0
                        End If
                    End If
                Next
            Next
        End If

        ' RechNr is always 0 at this point, so a new number is always drawn; the room fields of
        ' the shared DruckDaten are emptied so none appear on this receipt.
        RechNr = 0
        DruckDaten.Zimmernummer = ""
        DruckDaten.ZimmerBuchungsNummer = ""
        DruckDaten.ZimmerGast = ""
        'Rechnungsnummer ermitteln

        If (RechNr = 0) Then
            ' A result of 0 is treated as failure: the form closes and the method ends before any
            ' EFSTA call or database write.
            RechNr = GetNextRechNr()
            If RechNr = 0 Then
                AutomatischerWiedereinstiegTischnummer = 0
                Me.Close()
                Exit Sub
            Else
                DruckDaten.Rechnungsnummer = RechNr
            End If
        End If

        Dim VKTAC As String 'Verkaufsdaten
        Dim TaxAameTemp As String = ""
        Dim SummeSteuerA As Double = 0
        Dim SummeSteuerB As Double = 0
        Dim SummeSteuerC As Double = 0
        Dim SummeSteuerD As Double = 0

        For zaehler = 1 To zeile
            If Not TischArtikelListe(zaehler).Menge = 0 Then 'Zeile nicht leer
                If abholung = -1 Or TischArtikelListe(zaehler).Untertisch = abholung Then 'ist die jew Zeile eine Abholung?
                    ' Select Case takes the first matching rate, so rows whose tax matches none of
                    ' the four rates are left out of every tax sum but are still in Summe. Mapping
                    ' for EFSTA: rate 1 feeds group B, rate 2 group A, rate 3 group D, rate 4
                    ' group C.
                    Select Case TischArtikelListe(zaehler).Steuer
                        Case Steuersatz(1)
                            SummeSteuerB = SummeSteuerB + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                        Case Steuersatz(2)
                            SummeSteuerA = SummeSteuerA + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                        Case Steuersatz(3)
                            SummeSteuerD = SummeSteuerD + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                        Case Steuersatz(4)
                            SummeSteuerC = SummeSteuerC + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                    End Select
                End If
            End If
        Next
        '### einfügen für Nullsteuer ###
        Dim NSteuerA As Double = SummeSteuerA / (100 + Steuersatz(2)) * Steuersatz(2)
        ' Tax is extracted from a gross amount as gross / (100 + rate) * rate, and net is gross
        ' minus tax; e.g. 119.00 at 19 gives 119 / 119 * 19 = 19.00 tax and 100.00 net. A
        ' zero-rate group gives 0 tax and net equal to gross.
        Dim NSteuerB As Double = SummeSteuerB / (100 + Steuersatz(1)) * Steuersatz(1)
        Dim NSteuerC As Double = SummeSteuerC / (100 + Steuersatz(4)) * Steuersatz(4)
        Dim NSteuerD As Double = SummeSteuerD / (100 + Steuersatz(3)) * Steuersatz(3)
        Dim Netto_A As Double = SummeSteuerA - NSteuerA
        Dim Netto_B As Double = SummeSteuerB - NSteuerB
        Dim Netto_C As Double = SummeSteuerC - NSteuerC
        Dim Netto_D As Double = SummeSteuerD - NSteuerD
        '### einfügen Nullsteuer ### Ende

        If My.Settings.EFSTA_active = True Then 'EFSTA aktiviert?

            'EFSTA-Nullsteuer Werte und TaxID

            VKTAC = ""

            ' Local time in a sortable date-time pattern, already wrapped in single quotes for the
            ' XML attribute.
            Dim ESRDatum As String = "'" & Format(Now, "yyyy-MM-ddTHH:mm:ss") & "'"

            ' Amounts go through Format(..., "f") (two decimals) and any comma is replaced by a
            ' dot, so a total of 12,5 becomes '12.50' whatever the decimal separator of the
            ' current culture. T carries Summe and TN the invoice number.
            VKTAC = "<Tra><ESR D=" & ESRDatum & " TT='" & My.Settings.EFSTA_Kassennummer & "' TN='" & RechNr.ToString & "' T='" & Replace(Format(Summe, "f"), ",", ".") & "'><TaxA>"

            ' Only groups with a nonzero gross get a Tax element.
            If Not SummeSteuerA = 0 Then
                VKTAC = VKTAC & "<Tax TaxG='A' Prc='" & Steuersatz(2).ToString & "' Net='" & Replace(Format(Netto_A, "f"), ",", ".") & "' TAmt='" & Replace(Format(NSteuerA, "f"), ",", ".") & "' Amt='" & Replace(Format(SummeSteuerA, "f"), ",", ".") & "'/>"
            End If
            If Not SummeSteuerB = 0 Then
                VKTAC = VKTAC & "<Tax TaxG='B' Prc='" & Steuersatz(1).ToString & "' Net='" & Replace(Format(Netto_B, "f"), ",", ".") & "' TAmt='" & Replace(Format(NSteuerB, "f"), ",", ".") & "' Amt='" & Replace(Format(SummeSteuerB, "f"), ",", ".") & "'/>"
            End If
            If Not SummeSteuerC = 0 Then
                VKTAC = VKTAC & "<Tax TaxG='C' Prc='" & Steuersatz(4).ToString & "' Net='" & Replace(Format(Netto_C, "f"), ",", ".") & "' TAmt='" & Replace(Format(NSteuerC, "f"), ",", ".") & "' Amt='" & Replace(Format(SummeSteuerC, "f"), ",", ".") & "'/>"
            End If
            ' Group D is also written when the whole Summe is 0, so a zero receipt still carries
            ' at least one Tax element, with all amounts 0.00 when there are no D rows.
            If Not SummeSteuerD = 0 Or Summe = 0 Then
                VKTAC = VKTAC & "<Tax TaxG='D' Prc='" & Steuersatz(3).ToString & "' Net='" & Replace(Format(Netto_D, "f"), ",", ".") & "' TAmt='" & Replace(Format(NSteuerD, "f"), ",", ".") & "' Amt='" & Replace(Format(SummeSteuerD, "f"), ",", ".") & "'/>"
            End If

            VKTAC = VKTAC & "</TaxA></ESR></Tra>"

            ' The invoice number is also put into the shared EFSTA_Rechnungsnummer ahead of the
            ' send; the send's return value is kept in TaxAameTemp.
            EFSTA_Rechnungsnummer = RechNr.ToString
            TaxAameTemp = SendEFSTA_V2(VKTAC)

        End If

        ' TaxAameTemp stays empty when EFSTA is off, so only a send that returned "Error" aborts
        ' here, after the invoice number was drawn and before anything is written to the database.
        ' Me.Close does not leave the method, so ErrorLog still runs before Exit Sub.
        If TaxAameTemp = "Error" Then
            MessageBox.Show("Ein Problem bei der Verbindung zum EFSTA Fiskaldienst ist aufgetreten. Bitte starten Sie ObsaLio erneut!", "EFSTA-Zugriffsproblem", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            AutomatischerWiedereinstiegTischnummer = 0
            Me.Close()
            ErrorLog("EFSTA Verbindung unterbrochen - Kasse")
            Exit Sub
        End If

        ' One timestamp is shared by every Umsaetze row, the Rechnungen row and the printed
        ' receipt.
        Dim Zeitpunkt As Date = Now()

        ' Jet 4.0 OLE DB connection to the password-protected Umsaetze.mdb;
        ' ObsaLio_Datenverzeichnis has to end with a path separator because the file name is
        ' appended directly.
        Dim Rechnungsverbindung As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Umsaetze.mdb; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Dim RechnungsBefehl As New OleDb.OleDbCommand
        Dim Rechnungsabfrage As String

        'Datenbank öffnen
        Try
            ' Opening is tried twice: after the first failure the user confirms a message and
            ' Warte(2) is called, and a second failure propagates out of the method uncaught.
            Rechnungsverbindung.Open()
        Catch
            MsgBox("134 - Datenbank beschäftigt. Bitte klicken Sie auf 'OK' um fortzufahren!", MsgBoxStyle.Information, "Datenbank beschäftigt")
            Warte(2)
            Rechnungsverbindung.Open()
        End Try

        ' The database tax totals use a different letter mapping than the EFSTA message: rate 1 to
        ' A, rate 2 to B, rate 3 to C, rate 4 to D.
        Dim BonSumA As Double = 0
        Dim BonSumB As Double = 0
        Dim BonSumC As Double = 0
        Dim BonSumD As Double = 0

        'TRAC-LESE
        Dim EKGesamt As Double = 0
        ' Cost and list-price totals for the Rechnungen row; they use Einkaufspreis and
        ' Normalpreis, not the charged Preis.
        Dim VKNetto As Double = 0
        Dim VKGesamt As Double = 0
        'TRAC-LESE ENDE

        For zaehler = 1 To zeile
            If Not TischArtikelListe(zaehler).Menge = 0 Then 'Zeile nicht leer
                If abholung = -1 Or TischArtikelListe(zaehler).Untertisch = abholung Then 'ist die jew Zeile eine Abholung?

                    'TRAC-LESE
                    EKGesamt = EKGesamt + TischArtikelListe(zaehler).Einkaufspreis * TischArtikelListe(zaehler).Menge
                    VKGesamt = VKGesamt + TischArtikelListe(zaehler).Normalpreis * TischArtikelListe(zaehler).Menge 'erzeugte Deckungsspanne
                    ' Net list price per unit is Normalpreis / (100 + Steuer) * 100, e.g. 11.90 at
                    ' 19 gives 10.00, then multiplied by the quantity.
                    VKNetto = VKNetto + TischArtikelListe(zaehler).Normalpreis / (100 + TischArtikelListe(zaehler).Steuer) * 100 * TischArtikelListe(zaehler).Menge
                    'TRAC-LESE ENDE

                    Select Case TischArtikelListe(zaehler).Steuer
                        Case Steuersatz(1)
                            BonSumA = BonSumA + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                        Case Steuersatz(2)
                            BonSumB = BonSumB + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                        Case Steuersatz(3)
                            BonSumC = BonSumC + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                        Case Steuersatz(4)
                            BonSumD = BonSumD + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                    End Select

                    'Datensatz für Datenbank erzeugen

                    Rechnungsabfrage = "INSERT INTO Umsaetze (Datum, Rechnungsnummer, Buchungsnummer, Tisch, BedienerNummer, PLU, Menge, Bezeichnung, Einkaufspreis, Normalpreis, Verkaufspreis, Steuer, Artikelgruppe) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?);"
                    ' A new command for each article row. OLE DB binds the ? markers by position,
                    ' so the AddWithValue calls must stay in the order of the column list and the
                    ' @ names carry no meaning; every value is passed as a string.
                    RechnungsBefehl = New OleDb.OleDbCommand(Rechnungsabfrage, Rechnungsverbindung)
                    With RechnungsBefehl.Parameters
                        .AddWithValue("@Datum", Zeitpunkt.ToString)
                        .AddWithValue("@Rechnungsnummer", DruckDaten.Rechnungsnummer.ToString)
                        ' If(value, "") passes an empty string when the field is Nothing.
                        .AddWithValue("@Buchungsnummer", If(Tischliste(Tisch).Buchungs_ID, ""))
                        .AddWithValue("@Tisch", Tisch.ToString)
                        .AddWithValue("@BedienerNummer", Tischliste(Tisch).BedienerIndex.ToString)
                        .AddWithValue("@PLU", If(TischArtikelListe(zaehler).Artikelnummer, ""))
                        .AddWithValue("@Menge", TischArtikelListe(zaehler).Menge.ToString)
                        ' Name and extra text are joined with a space, trimmed and cut to 255
                        ' characters.
                        .AddWithValue("@Bezeichnung", Microsoft.VisualBasic.Left(Trim(TischArtikelListe(zaehler).Bezeichnung & " " & TischArtikelListe(zaehler).Zusatztext), 255))
                        .AddWithValue("@Einkaufspreis", TischArtikelListe(zaehler).Einkaufspreis.ToString)
                        .AddWithValue("@Normalpreis", TischArtikelListe(zaehler).Normalpreis.ToString)
                        .AddWithValue("@Verkaufspreis", TischArtikelListe(zaehler).Preis.ToString)
                        .AddWithValue("@Steuer", TischArtikelListe(zaehler).Steuer.ToString)
                        .AddWithValue("@Artikelgruppe", TischArtikelListe(zaehler).Artikelgruppe.ToString)
                    End With

                    ' One retry after a message and Warte(2); a second failure closes the
                    ' connection and rethrows. Rows already inserted for earlier articles stay in
                    ' the table, as no transaction is used.
                    Try
                        RechnungsBefehl.ExecuteNonQuery()
                    Catch
                        MsgBox("135 - Datenbank beschäftigt. Bitte klicken Sie auf 'OK' um fortzufahren!", MsgBoxStyle.Information, "Datenbank beschäftigt")
                        Warte(2)
                        Try
                            RechnungsBefehl.ExecuteNonQuery()
                        Catch
                            Rechnungsverbindung.Close()
                            Rechnungsverbindung.Dispose()
                            Throw
                        End Try
                    End Try

                End If
            End If
        Next
        'Ende

        Dim SummeBarTemp As Double = 0
        Dim SummeUnbarTemp As Double = 0

        ' The full Summe goes to exactly one of the two columns; the other stays 0.
        If unbar = True Then
            SummeUnbarTemp = Summe
        Else
            SummeBarTemp = Summe
        End If

        'Datensatz für Datenbank erzeugen
        Dim KundenBonMarke As String = EFSTA_TRAC_Link
        ' The stored Pruefsumme is the EFSTA TRAC label when one is set, otherwise the TRAC link,
        ' cut to 50 characters.
        If Not EFSTA_TRAC_Label = "" Then KundenBonMarke = EFSTA_TRAC_Label

        ' One header row per invoice, written after all of its article rows.
        Rechnungsabfrage = "INSERT INTO Rechnungen (Datum, Rechnungsnummer, Buchungsnummer, Tisch, BedienerNummer, BedienerName, Zahlart, SummeBar, SummeUnbar, Einkaufspreis, Normalpreis, NormalpreisNetto, Gegeben, Rueckgeld, SummeA, SummeB, SummeC, SummeD, Pruefsumme, Kassenstation, Gast, Info_memo) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?);"

        RechnungsBefehl = New OleDb.OleDbCommand(Rechnungsabfrage, Rechnungsverbindung)
        With RechnungsBefehl.Parameters
            .AddWithValue("@Datum", Zeitpunkt.ToString)
            .AddWithValue("@Rechnungsnummer", DruckDaten.Rechnungsnummer.ToString)
            ' Buchungsnummer here repeats the invoice number, whereas the Umsaetze rows take the
            ' reset table booking ID. Operator is fixed to "1" and "#", and amount given and
            ' change to 0.
            .AddWithValue("@Buchungsnummer", DruckDaten.Rechnungsnummer.ToString)
            .AddWithValue("@Tisch", Tisch.ToString)
            .AddWithValue("@BedienerNummer", "1")
            .AddWithValue("@BedienerName", "#")
            .AddWithValue("@Zahlart", If(Zahlungsarten(Ausweisart).Bezeichnung, ""))
            .AddWithValue("@SummeBar", SummeBarTemp.ToString)
            .AddWithValue("@SummeUnbar", SummeUnbarTemp.ToString)
            .AddWithValue("@Einkaufspreis", EKGesamt.ToString)
            .AddWithValue("@Normalpreis", VKGesamt.ToString)
            .AddWithValue("@NormalpreisNetto", VKNetto.ToString)
            .AddWithValue("@Gegeben", 0.ToString)
            .AddWithValue("@Rueckgeld", 0.ToString)
            .AddWithValue("@SummeA", BonSumA.ToString)
            .AddWithValue("@SummeB", BonSumB.ToString)
            .AddWithValue("@SummeC", BonSumC.ToString)
            .AddWithValue("@SummeD", BonSumD.ToString)
            .AddWithValue("@Pruefsumme", Microsoft.VisualBasic.Left(KundenBonMarke, 50))
            .AddWithValue("@Kassenstation", If(My.Settings.EFSTA_Kassennummer, ""))
            .AddWithValue("@Gast", If(GlobalKundenname, ""))
            .AddWithValue("@Info_memo", "")
        End With
        ' Same single retry as the article inserts; if it fails too, the article rows already
        ' written remain without a header row.
        Try
            RechnungsBefehl.ExecuteNonQuery()
        Catch
            MsgBox("149 - Datenbank beschäftigt. Bitte klicken Sie auf 'OK' um fortzufahren!", MsgBoxStyle.Information, "Datenbank beschäftigt")
            Warte(2)
            Try
                RechnungsBefehl.ExecuteNonQuery()
            Catch
                Rechnungsverbindung.Close()
                Rechnungsverbindung.Dispose()
                Throw
            End Try
        End Try

        Rechnungsverbindung.Close()
        Rechnungsverbindung.Dispose()

        'Kundenanzeige aktualisieren
        KundenanzeigeZeile1 = RecBez
        ' Right(..., 11) keeps the last 11 characters of the space-padded text, right-aligning the
        ' amount; e.g. FormatNumber giving 12.50 yields two spaces followed by "EUR 12.50".
        KundenanzeigeZeile2 = "Gesamt:  " & Microsoft.VisualBasic.Right("        EUR " & FormatNumber(Summe, 2), 11)

        KundenAnzeigeAusgabe(KundenanzeigeZeile1, KundenanzeigeZeile2)
        '20 Sekunden reset
        Timer_Kundenanzeige.Interval = 20000
        ' The interval is 20000 ms, and the timer is restarted after every invoice.
        Timer_Kundenanzeige.Start()

        ' Change-log entry of type 3 with the total, the table, the payment label plus printer
        ' name, and the invoice number.
        Call SchreibeAenderungsProtokollEintrag(3, Summe, 0, Tisch, Trim(Zahlungsarten(Ausweisart).Bezeichnung & " " & My.Settings.Rechnungsdrucker), "", RechNr)

        'Ausdruck erstellen und drucken

        Dim gesamtsumme As Double = 0

        'Rechnung an Drucker senden
        If Not Zahlungsarten(Ausweisart).Formular = "" Or Not Zahlungsarten(Ausweisart).Drucker = "" Then

            ' The printing path is taken when either a form or a printer name is set; both were
            ' filled above from the settings and DruckFormular.
            With DruckDaten
                .Bedienername = Tischliste(Tisch).BedienerName
                .Bedienernummer = Tischliste(Tisch).BedienerIndex
                .Bonnummer = Tischliste(Tisch).Buchungs_ID
                .Datum = Zeitpunkt
                .KundenKartenAufladungVorwahl = KundenKartenMarkeLocal
                .RechnungsPrefix = Zahlungsarten(Ausweisart).Prefix & GastZimmernummer
                ' A nonempty StattRechnung setting replaces the whole prefix, dropping both
                ' "Rechnung" and the room number, which is empty here anyway.
                If Not My.Settings.StattRechnung = "" Then .RechnungsPrefix = My.Settings.StattRechnung & " "
                .Tischnummer = Tisch
                .Zahlart = ""
                .Zusatztextunten = Zahlungsarten(Ausweisart).BeschriftungAmBon
                .KartenDatenBankomatKredit = KartenDaten
                .Ausgabenummer = Tischliste(Tisch).Ausgabenummer
                ' Sitzplatz receives -1 here.
                .Sitzplatz = abholung

                ' ReDim without Preserve discards the previous receipt's items and gives slots 0
                ' to 1000; filling starts at slot 1.
                ReDim .DruckArtikel(1000)

                Dim ZaehlerDrucker As Integer = 1

                ' Each billed row is copied to the next DruckArtikel slot and then blanked in
                ' TischArtikelListe, so afterwards the table holds no billed rows. Fields not
                ' listed, such as Einkaufspreis and Artikelgruppe, keep their old values.
                For zaehler = 1 To zeile
                    If Not TischArtikelListe(zaehler).Menge = 0 Then 'Zeile nicht leer
                        If abholung = -1 Or TischArtikelListe(zaehler).Untertisch = abholung Then 'ist die jew Zeile eine Abholung?
                            gesamtsumme = gesamtsumme + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                            .DruckArtikel(ZaehlerDrucker).Artikelbezeichnung = TischArtikelListe(zaehler).Bezeichnung
                            .DruckArtikel(ZaehlerDrucker).Artikelnummer = TischArtikelListe(zaehler).Artikelnummer
                            .DruckArtikel(ZaehlerDrucker).Menge = TischArtikelListe(zaehler).Menge
                            .DruckArtikel(ZaehlerDrucker).Preis = TischArtikelListe(zaehler).Preis
                            .DruckArtikel(ZaehlerDrucker).Normalpreis = TischArtikelListe(zaehler).Normalpreis
                            .DruckArtikel(ZaehlerDrucker).Steuer = TischArtikelListe(zaehler).Steuer
                            .DruckArtikel(ZaehlerDrucker).Zusatztext = TischArtikelListe(zaehler).Zusatztext
                            .DruckArtikel(ZaehlerDrucker).InterneSubID = TischArtikelListe(zaehler).InterneSubID
                            .DruckArtikel(ZaehlerDrucker).InterneID = TischArtikelListe(zaehler).InterneID
                            .DruckArtikel(ZaehlerDrucker).Untertisch = TischArtikelListe(zaehler).Untertisch
                            ZaehlerDrucker = ZaehlerDrucker + 1

                            TischArtikelListe(zaehler).Bezeichnung = ""
                            TischArtikelListe(zaehler).Artikelnummer = ""
                            TischArtikelListe(zaehler).Menge = 0
                            TischArtikelListe(zaehler).Preis = 0
                            TischArtikelListe(zaehler).Normalpreis = 0
                            TischArtikelListe(zaehler).Steuer = 0
                            TischArtikelListe(zaehler).Zusatztext = ""
                            TischArtikelListe(zaehler).InterneSubID = 0
                            TischArtikelListe(zaehler).InterneID = 0
                            TischArtikelListe(zaehler).Untertisch = 0

                        End If
                    End If
                Next
            End With

            ' Builds the receipt in Report from the chosen form, target printer and DruckDaten.
            ErstelleRechnung(Report, TempPanel, Zahlungsarten(Ausweisart).Formular, False, Zahlungsarten(Ausweisart).Drucker, DruckDaten) 'Beleg erzeugen
            ' Copies are only set when above 1; otherwise Report keeps its current DevCopies
            ' value.
            If Zahlungsarten(Ausweisart).Exemplare > 1 Then Report.DevCopies = Zahlungsarten(Ausweisart).Exemplare
            ' Skips printing when KeinBelegUnter30 is on and Global_RechnungsGesamtsumme, which
            ' this method does not set, is below 35. The article rows are already cleared, and the
            ' method ends without the final rescan.
            If My.Settings.KeinBelegUnter30 = True And Global_RechnungsGesamtsumme < 35 Then
                Exit Sub
            Else
                Report.PrintDoc(False)
            End If

        Else
            ' With neither form nor printer set, the billed rows are only blanked, field for field
            ' as in the print loop.
            For zaehler = 1 To zeile
                If Not TischArtikelListe(zaehler).Menge = 0 Then 'Zeile nicht leer
                    If abholung = -1 Or TischArtikelListe(zaehler).Untertisch = abholung Then 'ist die jew Zeile eine Abholung?
                        TischArtikelListe(zaehler).Bezeichnung = ""
                        TischArtikelListe(zaehler).Artikelnummer = ""
                        TischArtikelListe(zaehler).Menge = 0
                        TischArtikelListe(zaehler).Preis = 0
                        TischArtikelListe(zaehler).Normalpreis = 0
                        TischArtikelListe(zaehler).Steuer = 0
                        TischArtikelListe(zaehler).Zusatztext = ""
                        TischArtikelListe(zaehler).InterneSubID = 0
                        TischArtikelListe(zaehler).InterneID = 0
                        TischArtikelListe(zaehler).Untertisch = 0
                    End If
                End If
            Next
        End If

        ' Rescans up to the old last row index; a row now counts only if both its quantity and
        ' price are nonzero, unlike the first scan, which checked the quantity alone.
        Dim zeileAlt As Integer = zeile
        zeile = 0
        Summe = 0

        For zaehler = 1 To zeileAlt
            If Not TischArtikelListe(zaehler).Menge = 0 And Not TischArtikelListe(zaehler).Preis = 0 Then 'Zeile nicht leer
                Summe = Summe + (TischArtikelListe(zaehler).Menge * TischArtikelListe(zaehler).Preis)
                zeile = zaehler
            End If
        Next

    End Sub

End Class
