' Holds the program-wide state of the till application and runs its start sequence. Main unpacks
' bundled resources, checks the licence, the clock, the battery and the fiscal signature status,
' creates or loads the data files and Jet databases, then shows the main window modally and ends
' the process when that window closes. A BackgroundWorker scans devices in parallel, and Main
' waits on its Device_Read_Ready flag before the licence step. Lists are kept as binary-serialized
' arrays in ObsaLio_Datenverzeichnis, and each load is followed by a .backup copy of what was
' read. Option Compare Text makes every string =, <>, Select Case and InStr without an explicit
' compare method here case-insensitive.
Option Compare Text

#Region "Imports"
Imports System.IO
Imports System.Threading
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports ObsaLio.mdl_AllgemeineFunktionen
Imports ObsaLio.mdl_Datenbank
Imports ObsaLio.mdl_Einstellungen
Imports System.Data.OleDb
Imports System.Net.Sockets
Imports System.Net
Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms
Imports Page = ObsaLio.mdl_Hauptmodul.DruckStructure
Imports System.Management
Imports ObsaLio.mdl_CSVExport

#End Region

''' <summary>
''' Every member of this module is shared by the whole program, so each field below is one global
''' value for the process.
''' </summary>
Public Module mdl_Hauptmodul

#Region "Variablendeklaration"

    ''' <summary>
    ''' ANSI variant of the Win32 window lookup; it returns IntPtr.Zero when no matching top-level
    ''' window exists.
    ''' </summary>
    Public Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (lpClassName As String, lpWindowName As String) As IntPtr

    ''' <summary>
    ''' Text listing of recognised devices, built by BGW_USB_DoWork on the worker thread and
    ''' complete only once Device_Read_Ready is True.
    ''' </summary>
    Public Device_Details As String
    ''' <summary>
    ''' Count summary in the form "(nT|nD|nR)", written once at the end of BGW_USB_DoWork.
    ''' </summary>
    Public Device_Menge As String
    ''' <summary>
    ''' Started at the top of Main so the device scan overlaps the rest of start-up. Cancellation
    ''' and progress are enabled, but DoWork reports no progress and checks for no cancellation.
    ''' </summary>
    Public WithEvents BGW_USB As New System.ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
    ''' <summary>
    ''' Cleared at the start and set at the end of BGW_USB_DoWork. Main polls it together with
    ''' IsBusy before the licence step, so readers must not trust Device_Details while it is False.
    ''' </summary>
    Public Device_Read_Ready As Boolean
    Public ZuLetztVerwendeteDatei As String = ""
    Public SignaturErneutPruefen As Boolean = False
    Public Seitennummer As Integer = 1
    Public Folgeartikelnichtbuchen As Boolean = False
    Public AnzahlTestSignaturen As Integer = 0
    Public SettingsNichtMehrSpeichern As Boolean = False
    Public IstInBeenden As Boolean = False
    Public NeueVersionVorhanden As Boolean = False
    Public AuchLagerStandAktualisieren As Boolean = False
    Public DataGridAusdruckNichtAnpassen As Boolean = False
    Public TempPanel As New Panel
    Public GlobalBildDatei As String
    Public GlobalerArtikelIndex As Integer = -1
    Public NeuesProduktBildNurDateiName As String
    Public Global_RechnungsGesamtsumme As Double
    Public GlobalTaste As Integer
    Public GlobalZuletztgespeichert As Date
    Public OnlineVerlaengertWievielJahre As Integer = 0
    Public JetztVerlaengern As Boolean
    Public SchonEinmal As Boolean = False
    Public VariableProduktVersion As String = "ObsaLio 08.04.2025"
    ''' <summary>
    ''' Appended into every Jet connection string in this module and passed to
    ''' ErstelleDatenbank/ErstelleDatenbankTabelle, so creation and later opening use the same
    ''' password.
    ''' </summary>
    Public DatenbankPasswort As String = "<DATENBANK_PASSWORT>"
    ''' <summary>
    ''' Assigned in Main before PruefeDongle runs. Both that function and Main compare Now against
    ''' it, Main also against it plus 30 days.
    ''' </summary>
    Public AblaufDatum As Date
    Public IstInNachdruck As Boolean = False
    Public NachdruckInfo As String = ""
    Public BenutzerJetztAbmelden As Boolean = False
    Public StartTools As Boolean = False
    Public FormularString As String = ""
    Public Druckervorwahlstring As String = ""
    Public Serveradresse As String
    Public EFSTA_NichtGefunden As Boolean = False
    Public EFSTA_Rechnungsnummer As String = ""
    Public EFSTA_TRAC_ResultRC As String = ""
    Public EFSTA_TRAC_Warning As String = ""
    Public EFSTA_TRAC_Link As String = ""
    Public EFSTA_TRAC_Code As String = ""
    Public EFSTA_TRAC_Label As String = ""
    Public EFSTA_TRAC_UserMessage As String = ""
    Public EFSTA_STATE_version As String
    Public EFSTA_STATE_SC As String
    Public EFSTA_STATE_Recorder As String
    Public EFSTA_STATE_Online As String
    Public EFSTA_STATE_RNcloud As String
    Public EFSTA_STATE_RN As String
    Public LizenzAbfrageIntervallZaehler As Integer = 0
    Public IstTerminalserver As Boolean = False
    Public RemoteKennung As String = ""
    Public BytesZuletztgesendet As Long = 0
    Public GlobalGesamtBerichtsSumme As Double = 0
    Public BelegsucheTitel As String = "Erweiterte Belegsuche"
    Public GlobalGesamtbetrag As Double
    Public GlobalRegistUrl As String
    Public KeinAutomatischerWiedereinstieg As Boolean = False
    Public LadeTischListeNachBackoffice As Boolean = False
    Public ExporteNichtAnzeigen As Boolean
    Public SucheNurVonLieferant As String
    Public UebergabeArtikel As String
    Public OnlineAktiviert As Boolean = False
    Public OnlineVerlaengert As Boolean = False
    Public AutomatischerWiedereinstiegTischnummer As Integer = 0
    Public TagabNeustart As Boolean = False
    Public DialogRueckgabe As Integer = 0
    Public NochmalStart As Boolean = False
    ''' <summary>
    ''' True means restricted demo operation. Assigned from PruefeDongle's return value and then
    ''' overridden by the remote-session and expired-licence checks in Main.
    ''' </summary>
    Public DemoModus As Boolean
    ''' <summary>
    ''' Must end with a directory separator, because several paths are built with plain string
    ''' concatenation (for example &amp; "Temp" or &amp; "Umsaetze.mdb") rather than Path.Combine.
    ''' </summary>
    Public ObsaLio_Datenverzeichnis As String = ""
    ''' <summary>
    ''' Six slots, 0 to 5. Main fills 0 to 4, and index 0 holds the value 99 paired with flag "X".
    ''' </summary>
    Public Steuersatz(5) As Double
    ''' <summary>
    ''' Parallel to Steuersatz by index: the flag at index n belongs to the rate at index n.
    ''' </summary>
    Public SteuerFlag(5) As String
    Public FensterGeladen As Boolean
    Public BildflaecheX As Long
    Public BildflaecheY As Long
    Public FensterModus As Integer = 1
    Public KeineDemoDatenErstellen As Boolean
    Public ManuelleTischNummernEingabeIn_txt_Tischnummer As Boolean
    Public AmEndeDerTischeAngekommen As Boolean
    Public LetzterAngezeigterTischAufListe As Integer = 1
    Public ErsterAngezeigterTischAufListe As Integer = 1

    ''' <summary>
    ''' Eleven slots, but only 0 to 5 are read from and written to the FTXT files.
    ''' </summary>
    Public RTFTexteFuerRechnungen(10) As String
    Public MaxKundenAnzahl As Integer
    Public GlobalSummeKundenkarte As Double
    Public GlobalKundennummer As String
    Public GlobalKundenname As String

    Public StandardDrucker As String
    Public GlobalOffeneTischSummen As Double = 0

    Public KundenanzeigeZeile1 As String = ""
    Public KundenanzeigeZeile2 As String = ""
    Public KundenAnzeigeZeile1Old As String = ""
    Public KundenAnzeigeZeile2Old As String = ""

    Public Backup_TagabNummer As Long
    Public Backup_StartTAZeit As Date
    Public Backup_EndTaZeit As Date
    Public Backup_Titel As String
    Public NachdruckTagabNr As Integer = 0
    Public Global_MonatAbSumme As Double = 0
    Public Global_MonatAbBarSumme As Double = 0
    Public Global_MonatAbUnBarSumme As Double = 0
    Public Rechnungskopie As Boolean = False
    Public MengenstaffelAktiv As Boolean = False

    Public GlobalPLUS_GutscheinBetrag As Double
    Public GlobalPLUS_GutscheinSteuer As Double
    Public GlobalPLUS_GutscheinNummer As String
    Public GlobalPLUS_GutscheinBezeichnung As String
    Public GlobalPLUS_GutscheinBehandlungsArt As Integer

    Public GLOBALPLUS_RabattAbsolut As Double
    Public GLOBALPLUS_RabattProzent As Double
    Public GLOBALPLUS_RabattSteuer As Double
    Public GLOBALPLUS_Gesamtbetrag As Double

    Public GlobalSuchArtikel As String = ""
    Public GlobalBatStand As Integer = 0

    ''' <summary>
    ''' Record type for the change log. An instance of it is passed to ErstelleDatenbank when
    ''' Protokoll.mdb is created.
    ''' </summary>
    <Serializable()>
    Public Structure AenderungsProtokollStructure
        Public Datum As Date
        Public PLU As String
        Public Bezeichnung As String
        Public Menge As Double
        Public Preis As Double
        Public Tisch As Integer
        Public Eintragart As Integer
        Public Summe As Double
        Public Bediener As String
        Public Logeintrag As String
        Public Buchungsnummer As String
        Public Rechnungsnummer As Long
    End Structure

    ''' <summary>
    ''' Product entry stored in artikel.dat. It is serializable so that the whole Artikel array can
    ''' go through Serialize/Deserialize in one call.
    ''' </summary>
    <Serializable()>
    Public Structure ArtikelStructure 'Structur für die Artikel Datei
        Public Artikelbezeichnung As String
        Public Tastenbeschriftung As String
        Public Produktbild As String
        Public Zusatztext As String
        Public Preis As Double
        Public Steuer As Double
        Public Menge As Double
        Public EAN As String
    End Structure
    ''' <summary>
    ''' Upper bound, not a count: arrays declared with it hold 5002 entries, 0 to 5001.
    ''' </summary>
    Public MaxAutoCompleteAnzahl As Integer = 5001

    Public EmailAutoComplete(MaxAutoCompleteAnzahl) As AutoCompleteStruct
    Public EmailAutoCompleteKunden(MaxAutoCompleteAnzahl) As AutoCompleteStruct

    ''' <summary>
    ''' Single-string wrapper, so the auto-complete lists are arrays of a serializable structure.
    ''' </summary>
    <Serializable()>
    Public Structure AutoCompleteStruct
        Public Text As String
    End Structure

    ''' <summary>
    ''' Used both to size Artikel and as the loop bound in LoescheVerwaisteBilder. After LadeArtikel
    ''' the array length comes from the file instead, so the two can differ.
    ''' </summary>
    Public MaxArtikelAnzahl As Integer = 150    'legt die max. Anzahl der Artikel fest

    ''' <summary>
    ''' Declared with MaxArtikelAnzahl + 2 entries. The demo data in LadeArtikel starts at index 1,
    ''' and index 0 is not filled there.
    ''' </summary>
    Public Artikel(MaxArtikelAnzahl + 1) As ArtikelStructure  'definiert eine Artikelliste
    Public ArtikelTemp(1) As ArtikelStructure 'temporären Artikelarray anlegen wird für NACH dem Laden benötigt

    Public MaxTischAnzahlEver As Integer = 5
    ''' <summary>
    ''' Six entries (0 to 5) until code elsewhere resizes it.
    ''' </summary>
    Public Tischliste(MaxTischAnzahlEver) As TischStructure     'Tischliste wird gespeichert
    Public TempTischStruct As TischStructure 'zum rüberkopieren der Struktur beim Sortieren und Switchen der Tische - dort werden aber immer alle Daten gelesen und benötigt
    Public ArtikelHistory(30) As HistoryStructure   'Historystruktur wird vorhalten
    Public ArtikelHistoryTemp(1) As HistoryStructure 'temporären Historyarray anlegen wird für NACH dem Laden benötigt
    Public Umsatzauswertung(1) As UmsaetzeAbschluss 'Umsatzauswertung Strucktur je TagesAbschluss
    Public UmsaetzeTagesAbschluesse As UmsaetzeTag
    Public UmsaetzeMonatsAbschluesse As UmsaetzeMonat
    Public AenderungsProtokoll As AenderungsProtokollStructure 'Struktur die alle Änderungen aufzeichnet!
    Public EFSTA_Datenbankstruktur As EFSTA_DatenbankstrukturStructure
    Public Umsaetze As UmsaetzeStructure
    Public UmsaetzeRechnungen As UmsaetzeRecStructure 'Umsätze aller Rechnungen
    Public UmsaetzeRechnungsnummer As UmsaetzeRecNrStructure
    Public MaxDruckFormularAnzahl As Integer = 3
    Public DruckFormular(MaxDruckFormularAnzahl) As DruckFormularStructure
    Public TempDruckFormularStruct As DruckFormularStructure
    ''' <summary>
    ''' The parameterized constructor ReDims DruckArtikel to 1001 entries (0 to 1000). A
    ''' DruckStructure created without it has DruckArtikel = Nothing.
    ''' </summary>
    Public DruckDaten As New DruckStructure(1000)

    Public MaxZahlungsartenAnzahl As Integer = 201

    ''' <summary>
    ''' 202 payment-type slots, 0 to 201.
    ''' </summary>
    Public Zahlungsarten(MaxZahlungsartenAnzahl) As ZahlungsartenStructure
    Public TempZahlungsartenStruct As ZahlungsartenStructure

    Public MaxArtikelAufTischEver As Integer = 100

    ''' <summary>
    ''' 101 article slots per table, 0 to 100.
    ''' </summary>
    Public TischArtikelListe(MaxArtikelAufTischEver) As TischArtikelStructure
    Public Programmseriennummer As SeriennumStruct

#End Region

#Region "Structuren"

    ''' <summary>
    ''' Configuration of one payment type: its printer, form, number of copies, cash/non-cash flag,
    ''' percentage deduction, and whether it opens the cash drawer or uses a card terminal.
    ''' </summary>
    <Serializable()>
    Public Structure ZahlungsartenStructure   '15 Zeichen

        Public Nummer As Integer
        Public Bezeichnung As String 'Clipper: Zahlungsart zum Drucken - Bar, Maestro, ec, visa und Großdruck für bar.
        Public Drucker As String
        Public Formular As String
        Public Exemplare As Integer
        Public BeschriftungAmBon As String
        Public Prefix As String
        Public Berechtigung As Integer
        Public unbar As Boolean
        Public aufZimmer As Boolean
        Public Prozentabzug As Double
        Public variableProzente As Boolean
        Public AusserHaus As Boolean
        Public GegebenRueckgeld As Boolean
        Public Kassenlade As Boolean
        Public Zahlungsterminal As String
        Public Infoprint As Boolean
        Public NichtLoeschbar As Boolean

    End Structure

    ''' <summary>
    ''' State of one table or bill, including which station holds it locked (Gesperrt/GesperrtDurch)
    ''' and the operator and customer attached to it.
    ''' </summary>
    <Serializable()>
    Public Structure TischStructure
        Public Buchungs_ID As String
        Public NameBildschirm As String
        Public Buttonindex As Integer 'zur Wiederfindung des PictureBoxes mit dem Bild
        Public Summe As Double
        Public BedienerIndex As Integer
        Public BedienerName As String
        Public LetzteAenderung As Date
        Public Erstellungsdatum As Date
        Public Gesperrt As Boolean
        Public GesperrtDurch As String 'Welcher PC hat diesen Tisch gesperrt!
        Public RegulaererTischImLokal As Boolean
        Public belegt As Boolean
        Public NichtAufrufbar As Boolean
        Public aktiv As Boolean
        Public IstStammgast As Boolean
        Public Kundennummer As String
        Public Kundenname As String
        Public MultiTisch As Boolean
        Public Ausgabenummer As Integer
        Public StammgastKundennummer As String

    End Structure

    ''' <summary>
    ''' Shape codes for floor-plan items; the explicit values fix the integers stored for each
    ''' shape.
    ''' </summary>
    Public Enum TableShapeTypes
        quadratisch = 0
        rechteckig_hoch = 1
        rechteckig_quer = 2
        pfeil_links = 3
        pfeil_rechts = 4
        pfeil_oben = 5
        pfeil_unten = 6
        pflanzen = 7
        strukturen = 8
        eigene = 9
        text = 10
    End Enum

    ''' <summary>
    ''' Window display modes; the integers match the FensterModus field, whose default of 1 is
    ''' FensterRahmenlos.
    ''' </summary>
    Public Enum FenstMod
        Vollbild = 0
        FensterRahmenlos = 1
        FensterMitRahmen = 2
    End Enum

    ''' <summary>
    ''' One ordered line on a table. MengeSchonGebucht sits next to Menge, so a line can carry both
    ''' the ordered and the already booked quantity.
    ''' </summary>
    <Serializable()>
    Public Structure TischArtikelStructure   '15 Zeichen

        Public Artikelnummer As String 'ARRAY: ist oft die externe artikelnummer
        Public InterneID As Integer
        Public InterneSubID As Integer
        Public Bezeichnung As String  'Bezeichnung des Artikels, die ausgedruckt wird
        Public Zusatztext As String 'Freier Text unter dem Artikel
        Public Artikelgruppe As String
        Public NormalBezeichnung As String
        Public Preis As Double 'Wenn Gutschein-> Gutscheinwert
        Public Normalpreis As Double
        Public Einkaufspreis As Double 'Wenn Gutschein -> Lose Quadratzahl
        Public Steuer As Double
        Public Normalsteuer As Double
        Public Menge As Double
        Public MengeSchonGebucht As Double
        Public Speisenfolge As String
        Public Untertisch As Integer
        Public BenutzerID As String
        Public Modifyer As Boolean
        Public IstNormalInfoartikel As Boolean
        Public Gutschein As Boolean
        Public AngezeigtTemp As Boolean
        Public Drucker1 As String
        Public Drucker2 As String
        Public HandschriftlichBildName As String

    End Structure

    ''' <summary>
    ''' Print-time copy of an article line. It has no Serializable attribute and holds a PictureBox
    ''' reference, so it is meant for in-memory use while printing.
    ''' </summary>
    Public Structure DruckArtikelStructure   '15 Zeichen

        Public Artikelnummer As String
        Public Artikelbezeichnung As String  'Bezeichnung des Artikels, die ausgedruckt wird
        Public Zusatztext As String 'Freier Text unter dem Artikel
        Public Menge As Double
        Public Preis As Double
        Public Normalpreis As Double
        Public Steuer As Double
        Public Speisenfolge As String
        Public Bild As PictureBox
        Public AngezeigtTemp As Boolean
        Public InterneSubID As Integer
        Public InterneID As Integer
        Public HandschriftlichBildName As String
        Public Untertisch As Integer
    End Structure

    ''' <summary>
    ''' All data for one printed receipt or invoice. The Imports alias Page refers to this
    ''' structure.
    ''' </summary>
    Public Structure DruckStructure

        Public DruckerFuerInternenBeleg As String
        Public FormularFuerInternenBeleg As String
        Public Bedienername As String
        Public Bedienernummer As Integer
        Public Datum As Date
        Public Checkindatum As Date
        Public Rechnungsnummer As Long
        Public Bonnummer As String
        Public RechnungsPrefix As String
        Public Tischnummer As Integer
        Public Kundennummer As String
        Public PunkteAbzug As Double
        Public KundenKartenAufladungVorwahl As Double
        Public PunkteAlt As Double
        Public PunkteNeu As Double
        Public Zahlart As String
        Public Zusatztextunten As String
        Public DruckArtikel() As DruckArtikelStructure
        Public Gastname As String 'Einzelperson Typ im Bezahlvorgang
        Public KartenDatenBankomatKredit As String
        Public Ausgabenummer As Integer 'Für Gastrosuite wichtig, da Ausgabe vom Tisch ebenfalls nummeriert wird.
        Public Sitzplatz As Integer 'Für Sitzplätze aufnehmen (Opernbetrieb)
        'Neu mit ObsaLio 2.06.2015:
        Public Zimmernummer As String 'für Hotelbetrieb und AUF ZIMMER Zahlart
        Public ZimmerBuchungsNummer As String 'Für AUF ZIMMER Zahlart zur Zuordnung zu einer Buchung bei PMS
        Public ZimmerGast As String 'Für AUF ZIMMER Zahlart zur Zuordnung einer Serviceperson bei PMS und als Kunde in der Rechnung

        ''' <summary>
        ''' ReDim with upper bound n gives n + 1 elements, so New DruckStructure(1000) yields
        ''' indices 0 to 1000.
        ''' </summary>
        Public Sub New(ByVal AnzahlDerArtikel As Integer)
            ReDim DruckArtikel(AnzahlDerArtikel)

        End Sub

    End Structure

    ''' <summary>
    ''' Layout switches for one print form. LadeDruckFormulare fills defaults for forms 1 and 2 and
    ''' persists the whole array to DruckFormulare.dat.
    ''' </summary>
    <Serializable()>
    Public Structure DruckFormularStructure
        Public Bezeichnung As String
        Public IndividuelleBezeichnung As String
        Public Logo As String
        Public Logogroesse As Integer
        Public SchriftartKopf As Font
        Public SchriftartMittelteil As Font
        Public SchriftartFuss As Font
        Public EsBedienteSie As Boolean
        Public EndsummeGroesser As Boolean
        Public Tischnummer As Boolean
        Public Datum As Boolean
        Public Belegnummer As Boolean
        Public Einzelpreise As Boolean
        Public Artikelnummern As Boolean
        Public ArtikelZusatztext As Boolean
        Public Steuer As Boolean
        Public Steuerflags As Boolean
        Public ZeilenabstandGroesser As Boolean
        Public Kopftext As Boolean
        Public Fusstext As Boolean
        Public Infotext1 As Boolean
        Public Infotext2 As Boolean
        Public Zimmerbuchunstext As Boolean
        Public Bewirtungstext As Boolean
        Public Kassenkennung As Boolean
        Public Barcode As Boolean
        Public Zahlungsterminal As Boolean
        Public Kundenadresse As Boolean
        Public DebitKredit As Boolean
        Public AusgabenummerDrucken As Boolean
    End Structure

    ''' <summary>
    ''' Holds a receipt number together with the request sent to and the answer received from the
    ''' fiscal signature service.
    ''' </summary>
    <Serializable()>
    Public Structure EFSTA_DatenbankstrukturStructure
        Public Rechnungsnummer As String
        Public EFSTA_Sendstringmemo As String
        Public EFSTA_Empfangsstringmemo As String
    End Structure

    ''' <summary>
    ''' Same shape as ArtikelStructure without EAN, kept in ArtikelHistory (31 entries) and
    ''' persisted to History.dat.
    ''' </summary>
    <Serializable()>
    Public Structure HistoryStructure
        Public Artikelbezeichnung As String
        Public Zusatztext As String
        Public Tastenbeschriftung As String
        Public Produktbild As String
        Public Preis As Double
        Public Steuer As Double
        Public Menge As Double
    End Structure

    ''' <summary>
    ''' Licence state filled by PruefeDongle. Prefix, dongle serial and check digits come from the
    ''' entered serial, and the day counts come from the date stored on the licence module.
    ''' </summary>
    Public Structure SeriennumStruct
        Public Seriennummer As String
        Public Prefix5Stellig As Integer
        Public DongleSeriennummer As Integer
        Public Pruefsumme As Integer
        Public Erstaktivierung As Date
        Public AnzahlBenutzterTage As Integer
        Public AnzahlVerbleibenderTage As Integer
        Public DongleSeriennummerAusHardware As Integer
        Public GenerelleLizenzdauerInTagen As Integer
        Public ZusatzinfoUeberLizenz As String
    End Structure

    ''' <summary>
    ''' Row type for the Rechnungsnummer table. Main inserts the first row with zeros when
    ''' Umsaetze.mdb is created.
    ''' </summary>
    <Serializable()>
    Public Structure UmsaetzeRecNrStructure
        Public Rechnungsnummer As Long
        Public AnzahlPersonen As Long
        Public LetzteStationImZugriff As String
        Public TagabNr As Integer
        Public MonatabNr As Integer
    End Structure

    ''' <summary>
    ''' Row type of the Umsaetze table, one sold article per row, with TagabNr tying it to a daily
    ''' closing.
    ''' </summary>
    <Serializable()>
    Public Structure UmsaetzeStructure
        Public Datum As Date 'Datum beim Clipper Verbuchung
        Public Rechnungsnummer As Long 'Rechnungsnummer
        Public Buchungsnummer As String 'Tisch-ID und Rechnungsnummer, die am Bon groß steht
        Public Tisch As Integer 'Tisch wo gerade gebucht wird!
        Public BedienerNummer As Integer 'Clipper: Debitoren Nummer
        Public PLU As String 'Artikelnummer
        Public Menge As Double
        Public Bezeichnung As String
        Public Einkaufspreis As Double 'Wareneingangspreis: Clipper: WareneingangsPreis/Erstpreis  'set beim Anlegen eines Artikels
        Public Normalpreis As Double 'Der Normalpreis im Berintrag oder im Clipper: Preis (rein, ohne steuer u. preis-suffix)
        Public Verkaufspreis As Double' Clipper: ARRAY: verkaufspreis bzw stufepreis bei menge 1
        Public Steuer As Double 'Steuersatz: Wenn Artikel gegeben ist MwSt. Wert diese beim Erfassen des Warenkorbs von diesem Artikel
        Public Artikelgruppe As String 'Flag für eine der 5 Statistikgruppen, diese werden vom Anwender festgelegt
        Public TagabNr As Integer 'Nummer des Tagesabschlusses
    End Structure

    ''' <summary>
    ''' Row type of the Rechnungen table. PruefeSystemzeitUndDatenbank reads MAX(Datum) from this
    ''' table.
    ''' </summary>
    <Serializable()>
    Public Structure UmsaetzeRecStructure
        Public Datum As Date 'Datum und Zeit bei der Rechnungserstellung
        Public Rechnungsnummer As Long 'ein technischer Wert, der bei der Erstellung einer Rechnung hochgezählt wird und eindeutig zuordenbar ist
        Public Buchungsnummer As String 'Tischnummer -Tagesung und Rechnungsnummer als Referenz für RechnungsID
        Public Tisch As Integer 'in welchem Tisch wurde die Rechnung erstellt
        Public BedienerNummer As Integer 'Clipper: Debitoren Nummer
        Public BedienerName As String 'entspricht Clipper Bedienername
        Public Zahlart As String 'entspricht Clipper ZahlungsArt: Klartext Bezeichnung der Zahlungsart. Programmintern wird nur die Zahlungsartnummer verwendet
        Public SummeBar As Double 'Summe bar
        Public SummeUnbar As Double 'Summe unbar
        Public Einkaufspreis As Double 'entspricht Clipper: ekpreis
        Public Normalpreis As Double 'entspricht Clipper: Normalpreis
        Public NormalpreisNetto As Double 'entspricht Clipper: preisn 'Der Preis ohne normalsteuer (netto)
        Public Gegeben As Double
        Public Rueckgeld As Double
        Public SummeA As Double 'entspricht Clipper: PA 'A Summe
        Public SummeB As Double 'entspricht Clipper: PB 'Summe B
        Public SummeC As Double 'entspricht Clipper: PC          'Summe C
        Public SummeD As Double 'entspricht Clipper: PD         'Summe D
        Public Pruefsumme As String 'entspricht Clipper: Pruefsum
        Public Kassenstation As String 'kennung die angibt welche Kassenstation die Transaktion erfasst hat und wer diese buchung gemacht hat
        Public Gast As String 'Gastname und andere Angaben! 'Gast im Zahlungsdialog eingegeben
        Public Info_memo As String 'Clipper: Info_memo  'Infotext beim RechnungsAbzug
        Public TagabNr As Integer 'Nummer des Tagesabschlusses

    End Structure

    ''' <summary>
    ''' Row type of the Tagesabschluesse table: one daily closing with its totals and the report
    ''' sections chosen for it.
    ''' </summary>
    <Serializable()>
    Public Structure UmsaetzeTag
        Public DatumDurchfuehrung As Date
        Public StartDatum As Date
        Public EndDatum As Date
        Public TagesEndeLautSystem As String 'Die Zeitangabe Wann wurde der Tagesabschluss tatsächlich gemacht (laut System)
        Public TagabNr As Long 'Tagesabschlussnummer!
        Public MonatAbNr As Long
        Public BedienerNummer As Integer 'Clipper: Debitoren Nummer
        Public BedienerName As String 'entspricht Clipper Bedienername
        Public Summe As Double 'entspricht Clipper PUA 'Gesamtsumme des Tagesabschlusses
        Public Summebar As Double 'entspricht Clipper PWA 'Gesamtsumme aller Rechnungen in bar
        Public SummeUnbar As Double 'entspricht Clipper PWB 'Gesamtsumme aller Rechnungen unbar
        Public AnzahlRechnungen As Integer 'entspricht Clipper Gesamtanzahl_N 'Anzahl Rechnungen des Tagesabschlusses
        Public Storni As Boolean 'Wurden Tische/Rechnungen storniert
        Public Artikelgruppen As Boolean
        Public Bedienersummen As Boolean
        Public Artikeldetails As Boolean
        Public Stationskennung As Boolean
        Public Zusatztitel As Boolean
        Public Zusatztiteltext As String
        Public Warenkorb As Boolean
        Public Tischstatistik As Boolean 'Statistik wieviele Gäste wieviele Tische besetzt waren
        Public Stundenauswertung As Boolean
        Public Option1 As Boolean
        Public Option2 As Boolean
        Public Option3 As Boolean
        Public Option4 As Boolean
        Public Option5 As Boolean

    End Structure

    ''' <summary>
    ''' Row type of the Monatsabschluesse table, spanning the daily closings ErsteTagAbNr to
    ''' LetzteTagAbNr.
    ''' </summary>
    <Serializable()>
    Public Structure UmsaetzeMonat
        Public DatumDurchfuehrung As Date
        Public ErsteTagAbNr As Long
        Public LetzteTagAbNr As Long
        Public MonatAbNr As Long
        Public BedienerNummer As Integer 'Clipper: Debitoren Nummer
        Public BedienerName As String 'entspricht Clipper Bedienername
        Public BarSumme As Double 'Summe aller Rechnungen in bar
        Public UnbarSumme As Double 'Summe aller Rechnungen unbar
        Public Summe As Double 'alles zusammen

    End Structure

    ''' <summary>
    ''' Per-article evaluation line of a closing, used through the Umsatzauswertung array.
    ''' </summary>
    <Serializable()>
    Public Structure UmsaetzeAbschluss
        Public Artikelnummer As String
        Public Artikelbezeichnung As String
        Public Menge As Double
        Public Verkaufspreis As Double    '(Für eventuelle Endsummenvergleiche)
        Public Einkaufspreis As Double 'Einkaufspreis
        Public Normalpreis As Double  'NORMALPREIS Netto Preis Einkaufspreis ohne Steuer, NICHT Normaleinkaufspreis!
        Public Steuer As Double
        Public Artikelgruppe As Integer
        'Neu vom 31.07.2014
        Public Bedienernummer As Integer
        Public Rechnungsnummer As Long
    End Structure

#End Region

#Region "Hauptprogramm"

    ''' <summary>
    ''' Entry point. The order matters: settings are repaired before anything reads My.Settings,
    ''' databases are created before PruefeSystemzeitUndDatenbank queries them, articles are loaded
    ''' before orphaned images are deleted, and the USB scan must finish before licence data is
    ''' sent. Several checks end the process with End instead of returning.
    ''' </summary>
    Public Sub Main()

        ' Started before anything else so the device query runs in parallel. The wait loop further
        ' down depends on this call having been made.
        If BGW_USB.IsBusy() = False Then BGW_USB.RunWorkerAsync()

        ' A bundled remote-support executable is written to the desktop only when it is not
        ' already there, so a user's copy is not overwritten on each start.
        If Not System.IO.File.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "AnyDesk Fernwartung.exe")) Then

            System.IO.File.WriteAllBytes(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "AnyDesk Fernwartung.exe"), My.Resources.fernwartung1)

        End If

        Dim answer As DialogResult

        Dim ortFromModem As String

        ' Parsed with the thread culture in force at this point, because CurrentCulture is only
        ' switched to de-DE on the following line.
        AblaufDatum = Date.Parse("31.12.2030") 'Datum wann Programm ausläuft

        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE") 'Programmspracheinstellung Deutsch

        ' Under Linux the path is relative to the working directory, and the separator must be the
        ' system's, so that "& name" and Path.Combine lead to the same files.
        ObsaLio_Datenverzeichnis = "C:\ObsaLio\".Replace("\"c, Path.DirectorySeparatorChar) 'Default Wert für das Datenverzeichnis

        ' Copies the fixed data directory into the settings, so the stored value follows this path
        ' on every start.
        My.Settings.ObsaLio_Datenverzeichnis = ObsaLio_Datenverzeichnis

        If Not Directory.Exists(ObsaLio_Datenverzeichnis) Then Directory.CreateDirectory(ObsaLio_Datenverzeichnis)
        If Not Directory.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder")) Then Directory.CreateDirectory(Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder"))

        ' ToUpper makes the comparison case-insensitive. Any base directory containing \DEBUG
        ' skips the question, so debug builds start from anywhere.
        If AppDomain.CurrentDomain.BaseDirectory.ToUpper() <> "C:\OBSALIO\" And Not AppDomain.CurrentDomain.BaseDirectory.ToUpper().Contains("\DEBUG") Then

            answer = MessageBox.Show("ACHTUNG: ObsaLio sollte ausschließlich aus dem Ordner C:\ObsaLio\ gestartet werden (direkt oder per Verknüpfung). Andernfalls werden die Grundeinstellungen nicht übernommen." & vbNewLine & vbNewLine & "Trotzdem starten?", ".EXE Datei liegt in falschem Ordner", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            If answer = System.Windows.Forms.DialogResult.No Then

                End

            End If

        End If

        ' Despite its name, ortFromModem only holds the target path of the print logo.
        ortFromModem = Path.Combine(ObsaLio_Datenverzeichnis, "PLUSLogo.jpg")

        ' Rewritten on every start, so a changed PLUSLogo.jpg in the data directory is replaced by
        ' the bundled one.
        File.WriteAllBytes(ortFromModem, My.Resources.drucklogo)

        ' The two DLLs are unpacked from resources only when missing. The check further down warns
        ' if they are still absent afterwards, for example when the program folder is not
        ' writable.
        If Not File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IdealSoftware.VpeEnhanced.dll")) Then

            File.WriteAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IdealSoftware.VpeEnhanced.dll"), My.Resources.IDEALSoftware_VpeEnhanced)

        End If

        If Not File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Bytescout.BarCode.dll")) Then

            File.WriteAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Bytescout.BarCode.dll"), My.Resources.Bytescout_BarCode)

        End If

        ' Run before settings and databases are touched. If another process with the same name
        ' started less than 5 seconds ago, this waits 5 seconds so a restarting instance can exit
        ' first.
        PruefenObAnwendunglauft(System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName)

        ' Must run before any further My.Settings read, because a damaged user.config makes
        ' settings access throw. CheckUserConfig either backs the file up or restores it and ends
        ' the process.
        CheckUserConfig()

        If WeichtWindowsZeitVonTimeServerAb() = True Then MessageBox.Show("Bitte Windows Uhrzeit prüfen. Diese weicht über eine Minute von der Internetzeit ab!", "Uhrzeit stellen", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        If Not File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Bytescout.BarCode.dll")) Or Not File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IDEALSoftware.VpeEnhanced.dll")) Then

            MessageBox.Show("Wichtige .dll Dateien im Programmverzeichnis fehlen:" & vbNewLine & vbNewLine & "Bytescout.BarCode.dll" & vbNewLine & "IDEALSoftware.VpeEnhanced.dll", "Dateien fehlen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If

        Serveradresse = GetCurrentIpV4AddressString()

        My.Settings.ProduktVersion = VariableProduktVersion

        Application.EnableVisualStyles()

        'SCHAUEN OB SERIENNUMMER EINGEGEBEN WURDE
        Programmseriennummer.Seriennummer = My.Settings.Programmseriennummer
        ' An empty serial or the placeholder serial opens the entry dialog before the licence
        ' module is checked, so PruefeDongle reads whatever was entered there.
        If Programmseriennummer.Seriennummer = "" Or Programmseriennummer.Seriennummer = "11111-11111111-11" Then

            frm_SeriennummerEingabe.ShowDialog()

        End If

        ' PruefeDongle returns True for demo operation. The checks below can still change the
        ' result.
        DemoModus = PruefeDongle()

        frm_about.Show()
        Application.DoEvents()
        frm_about.ProgressBar1.Value += 1
        frm_about.Label_Ausgabe.Text = "Initialisiere Arbeitsumgebung ..." & vbNewLine
        frm_about.ProgressBar1.Value += 1

        IstTerminalserver = False

        ' Only skipped for the placeholder serial, so a demo install is not forced into
        ' maintenance mode.
        If Programmseriennummer.Seriennummer <> "11111-11111111-11" Then

            RemoteKennung = System.Environment.GetEnvironmentVariable("SESSIONNAME")

            ' SESSIONNAME contains "RDP" for Remote Desktop sessions. A value such as "RDP-Tcp#3"
            ' sets demo mode, while "Console" or a name ending in "#0" does not.
            If InStr(RemoteKennung, "RDP", CompareMethod.Text) <> 0 And Right(RemoteKennung, 2) <> "#0" Then

                IstTerminalserver = True
                DemoModus = True
                MessageBox.Show("ACHTUNG WARTUNGSMODUS - Produktivbetrieb nicht möglich!" & vbNewLine & vbNewLine & "Das USB-Lizenzmodul wird bei Zugriff über 'Remote Desktop' oder 'Terminalserver' aus Lizenzgründen nicht abgefragt!" & vbNewLine & vbNewLine & "Verwenden Sie für die Fernsteuerung Ihrer Kasse externe Programme wie z.B. 'Teamviewer', 'VNC' oder ähnliche!", "Betriebsmodus 'Windows Remotedesktop' verhindert Produktivbetrieb", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If

        End If

        ' More than 30 days past AblaufDatum the update dialog is shown and End follows, so the
        ' statement after End is never executed.
        If Now > AblaufDatum.AddDays(30) Then

            MessageBox.Show("Diese Programmversion ist bereits veraltet. Bitte machen Sie ein kostenloses Update.", "Versionsprüfung ergab: Out of Date", MessageBoxButtons.OK, MessageBoxIcon.Error)
            frm_update.ShowDialog()

            End

            If Programmseriennummer.AnzahlVerbleibenderTage < 3650 Then End

        End If

        ' Within the 30 days after AblaufDatum only a warning and the update dialog appear, and
        ' start-up continues.
        If Now > AblaufDatum Then

            MessageBox.Show("Diese Programmversion wurde schon länger nicht mehr aktualisiert." & vbNewLine & vbNewLine & "ObsaLio läuft noch bis " & AblaufDatum.AddDays(30).ToString("dd. MMMM yyyy") & "! Bitte führen Sie ein kostenloses Update durch um die Software weiterhin in vollem Umfang nutzen zu können.", "Alte Programmversion", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            frm_update.ShowDialog()

        End If

        ' Warns only while 1 to 14 days remain. Zero or negative remaining days are handled by the
        ' next block.
        If Programmseriennummer.AnzahlVerbleibenderTage > 0 And Programmseriennummer.AnzahlVerbleibenderTage < 15 And Programmseriennummer.Seriennummer <> "11111" Then

            ErrorLog("Hinweis auf Lizenzverlängerung angezeigt und mit OK vom Kunden bestätigt.")
            MessageBox.Show("Die Gültigkeitsdauer Ihrer Lizenz läuft in " & Programmseriennummer.AnzahlVerbleibenderTage.ToString & " Tagen ab." & vbNewLine & "Bestellen Sie bitte rechtzeitig eine Lizenzverlängerung!", "Lizenz läuft demnächst ab", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

        If Programmseriennummer.AnzahlVerbleibenderTage < 0 And Programmseriennummer.Seriennummer <> "11111" Then

            ' Equals 30 + remaining days. With AnzahlVerbleibenderTage = -12, restliche = 30 - 12
            ' = 18 days of grace. At -30 or below it is 0 or less, and demo mode is forced.
            Dim restliche As Integer = 30 - (Programmseriennummer.AnzahlVerbleibenderTage * -1)

            If restliche > 0 Then
                MessageBox.Show("Die Gültigkeitsdauer Ihrer Lizenz ist bereits abgelaufen." & vbNewLine & "Erwerben Sie eine Lizenzverlängerung!" & vbNewLine & "Sie können die Software nur noch " & restliche.ToString & " Tage verwenden!", "Lizenz abgelaufen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                DemoModus = False
            Else
                MessageBox.Show("Die Gültigkeitsdauer Ihrer Lizenz ist bereits abgelaufen." & vbNewLine & "Erwerben Sie eine Lizenzverlängerung!" & vbNewLine & "Sie können die Software nur noch als Demoversion verwenden!", "Lizenz abgelaufen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                DemoModus = True
            End If

        End If

        ' PruefeBatteriestand returns the battery level in percent; anything under 15 produces a
        ' warning but does not stop start-up.
        GlobalBatStand = PruefeBatteriestand()

        If GlobalBatStand < 15 Then

            MessageBox.Show("Achtung, der Akkustand hat bereits einen kritischen Wert erreicht. Sie sollten das Gerät umgehend an die Stromversorgung anschließen!", "Akkustand bei " & GlobalBatStand.ToString() & "%", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

        frm_about.Label_Ausgabe.Text = "Lade System ..." & vbNewLine
        frm_about.ProgressBar1.Value += 1
        InstalliereVPEdll()

        frm_about.lbl_Pfad.Text = "Lese: " & ObsaLio_Datenverzeichnis

        ' Set to True here and only reset to False after the main window closes normally, so it
        ' remains True after a crash or power loss.
        My.Settings.nichtbeendet = True

        ' Plain concatenation works only because ObsaLio_Datenverzeichnis ends with a separator.
        If Not Directory.Exists(ObsaLio_Datenverzeichnis & "Temp") Then Directory.CreateDirectory(ObsaLio_Datenverzeichnis & "Temp")
        If Not Directory.Exists(ObsaLio_Datenverzeichnis & "PDF") Then Directory.CreateDirectory(ObsaLio_Datenverzeichnis & "PDF")

        Try

            ' The first file that cannot be deleted leaves the loop through the Catch, so later
            ' files in Temp stay as well and one warning is shown.
            For Each foundFile As String In Directory.GetFiles(Path.Combine(ObsaLio_Datenverzeichnis, "Temp"))

                File.Delete(foundFile)

            Next

        Catch

            MessageBox.Show("Eine oder mehrere Dateien im Ordner " & Path.Combine(ObsaLio_Datenverzeichnis, "Temp") & " konnten nicht entfernt werden. Bitte löschen Sie diese manuell!", "Dateifehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)


        End Try

        Dim SendZapDatei As String
        Dim FreeVKIniPfad As String

        ' An on-screen keyboard executable and its ini file are unpacked next to the program only
        ' when missing, so edited copies survive.
        SendZapDatei = Path.Combine(My.Application.Info.DirectoryPath, "Tastatur.exe")

        If File.Exists(SendZapDatei) = False Then

            File.WriteAllBytes(SendZapDatei, My.Resources.Tastatur)

        End If

        FreeVKIniPfad = Path.Combine(My.Application.Info.DirectoryPath, "FreeVK.ini")

        If File.Exists(FreeVKIniPfad) = False Then

            File.WriteAllBytes(FreeVKIniPfad, My.Resources.FreeVK)

        End If

        'Initialisiert den Steuerzwischenspeicher

        Steuersatz(1) = My.Settings.Steuersatz1
        ' Slots 1 to 4 come from the settings. The block below replaces all four only when slot 1
        ' is 0, which treats an unset first rate as unset settings.
        Steuersatz(2) = My.Settings.Steuersatz2
        Steuersatz(3) = My.Settings.Steuersatz3
        Steuersatz(4) = My.Settings.Steuersatz4
        Steuersatz(0) = 99

        ' Default rates when no settings exist: slot 1 = 10, slot 2 = 20, slot 3 = 0, slot 4 = 13.
        If Steuersatz(1) = 0 Then
            Steuersatz(1) = 10
            Steuersatz(2) = 20
            Steuersatz(3) = 0
            Steuersatz(4) = 13
        End If

        ' Flag letters do not follow the slot order: slot 1 is "B", slot 2 "A", slot 3 "D", slot 4
        ' "C".
        SteuerFlag(0) = "X"
        SteuerFlag(1) = "B"
        SteuerFlag(2) = "A"
        SteuerFlag(3) = "D"
        SteuerFlag(4) = "C"


        ' Both loaders create their default files when missing, so the footer texts and print
        ' forms exist before any printing.
        LadeRTFTexteFuerRechnungen()

        LadeDruckFormulare()
        Dim Datenbank8 As String

        Datenbank8 = Path.Combine(ObsaLio_Datenverzeichnis, "Protokoll.mdb")

        ' The change-log database is created only once. Later starts reuse the existing file and
        ' never alter its tables here.
        If File.Exists(Datenbank8) = False Then

            ErstelleDatenbank(Datenbank8, DatenbankPasswort, AenderungsProtokoll, "Protokoll")

            Application.DoEvents()

        End If

        Dim Datenbank9 As String

        Datenbank9 = Path.Combine(ObsaLio_Datenverzeichnis, "Umsaetze.mdb")

        ' On first start Umsaetze.mdb is created with five tables, and a single row with number 0
        ' is inserted into Rechnungsnummer so later code finds a counter row to read.
        If File.Exists(Datenbank9) = False Then

            frm_about.Label_Ausgabe.Text = "Erstelle " & Datenbank9
            Application.DoEvents()

            ErstelleDatenbank(Datenbank9, DatenbankPasswort, Umsaetze, "Umsaetze")
            ErstelleDatenbankTabelle(Datenbank9, DatenbankPasswort, UmsaetzeRechnungen, "Umsaetze", "Rechnungen")
            ErstelleDatenbankTabelle(Datenbank9, DatenbankPasswort, UmsaetzeRechnungsnummer, "Umsaetze", "Rechnungsnummer")
            ErstelleDatenbankTabelle(Datenbank9, DatenbankPasswort, UmsaetzeTagesAbschluesse, "Umsaetze", "Tagesabschluesse")
            ErstelleDatenbankTabelle(Datenbank9, DatenbankPasswort, UmsaetzeMonatsAbschluesse, "Umsaetze", "Monatsabschluesse")

            ' The path is concatenated directly onto ObsaLio_Datenverzeichnis, which depends on
            ' its trailing separator.
            Dim UmsaetzeVerbindung As New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Umsaetze.mdb; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")

            UmsaetzeVerbindung.Open()

            Dim sqlString As String = "INSERT INTO Rechnungsnummer (Rechnungsnummer, AnzahlPersonen) values (0, 0);"

            Dim sqlBefehl As New OleDbCommand(sqlString, UmsaetzeVerbindung)

            sqlBefehl.ExecuteNonQuery()

            UmsaetzeVerbindung.Close()

        End If

        frm_about.Label_Ausgabe.Text = "Prüfe Systemzeit ..."
        Application.DoEvents()

        ' Must follow the database creation above, because it queries the Rechnungen table of
        ' Umsaetze.mdb.
        PruefeSystemzeitUndDatenbank()

        frm_about.Label_Ausgabe.Text = "Ermittle Version ..."
        Application.DoEvents()

        VersionsNummerAusSettingsErmitteln("")

        ' When artikel.dat is missing, a bundled demo archive is written and extracted into the
        ' data directory before LadeArtikel, so the demo articles and pictures get loaded.
        If File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "artikel.dat")) = False Then

            frm_about.Label_Ausgabe.Text = "Erstelle Demoartikel ..." & vbNewLine
            Application.DoEvents()

            File.WriteAllBytes(Path.Combine(ObsaLio_Datenverzeichnis, "DemoSchuhe.zip"), My.Resources.DemoSchuhe)

            System.IO.Compression.ZipFile.ExtractToDirectory(Path.Combine(ObsaLio_Datenverzeichnis, "DemoSchuhe.zip"), ObsaLio_Datenverzeichnis)

        End If

        frm_about.Label_Ausgabe.Text = "Lade Artikel ..." & vbNewLine
        frm_about.ProgressBar1.Value += 1
        Application.DoEvents()
        ' Fills Artikel. LoescheVerwaisteBilder relies on this having run, otherwise every product
        ' picture would count as unused.
        LadeArtikel()

        frm_about.Label_Ausgabe.Text = "Überprüfe Netzwerk und Internet ..." & vbNewLine
        frm_about.ProgressBar1.Value += 1
        Application.DoEvents()

        ' InStr with "indows 10" matches regardless of the first letter's case, and "IOT" matches
        ' IoT editions. The check runs only when fiscal signing is enabled.
        If (InStr(My.Computer.Info.OSFullName, "indows 10", CompareMethod.Text) <> 0 Or InStr(My.Computer.Info.OSFullName, "IOT", CompareMethod.Text) <> 0) And My.Settings.EFSTA_active = True Then

            PruefeHyberboot()

        End If

        If My.Settings.EFSTA_active = True Then

            frm_about.Label_Ausgabe.Text = "Überprüfe EFSTA Fiskalstatus ..." & vbNewLine
            Application.DoEvents()

            ' Holds the status text returned by GetEFSTA_STATE_V2. Its first 255 characters go
            ' into the change log.
            Dim Datenbank10 As String = GetEFSTA_STATE_V2()

            SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, Left(Datenbank10, 255), "", 0)

            ' "NOEFSTA" means fiscal signing is switched on without a usable configuration: the
            ' configuration dialog is shown and the process ends either way.
            If Datenbank10 = "NOEFSTA" Then

                frm_EFSTAKonfig.ShowDialog()

                End

            End If

            frm_EFSTA_Ausgabefenster.Visible = False


            ' EFSTA_NichtGefunden is read after the status call. When set, the status text is
            ' shown and logged, and no test signature is attempted.
            If EFSTA_NichtGefunden = True Then

                MessageBox.Show(Datenbank10, "EFSTA Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ErrorLog(Datenbank10)

            Else
                If My.Settings.TestSignaturBeiProgrammstart = True Then

' Retry loop: the flag is cleared before each attempt, so the loop repeats, with a 2-second pause,
' only when something during that attempt sets SignaturErneutPruefen back to True.
Wiederholen:
                    SignaturErneutPruefen = False
                    TestSignaturBeiStartDurchfuehren()
                    If SignaturErneutPruefen = True Then
                        Warte(2)
                        GoTo Wiederholen
                    End If

                End If

            End If

        End If

        frm_about.Label_Ausgabe.Text = "Prüfe USB Geräte ..."
        frm_about.Label_Ausgabe.Refresh()
        ' Blocks the UI thread in 50 ms steps until the device scan has finished or set its ready
        ' flag, so Device_Details and Device_Menge are complete for the licence transmission that
        ' follows.
        While BGW_USB.IsBusy = True And Not Device_Read_Ready
            Thread.Sleep(50)
        End While

        frm_about.Label_Ausgabe.Text = "Überprüfe Lizenzstatus ..." & vbNewLine
        frm_about.ProgressBar1.Value += 1
        Application.DoEvents()

        UebermittleLizenzdaten()
        frm_about.Label_Ausgabe.Text = "Gleiche Lizenzdaten ab ...."
        frm_about.Label_Ausgabe.Refresh()

        UebermittleAPILizenzdaten()

        frm_about.Label_Ausgabe.Text = "Lösche nicht verwendete Produktbilder ..." & vbNewLine
        frm_about.ProgressBar1.Value += 1
        Application.DoEvents()

        ' Runs after LadeArtikel so that the Produktbild names of all loaded articles are known.
        LoescheVerwaisteBilder()

        frm_about.Close()

        ' The assembly name is used for the single-instance test below, whereas
        ' PruefenObAnwendunglauft uses the main module's file name.
        Dim ProzessDateiName As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name

        ' A station with fiscal signing disabled must not work on a database that already holds
        ' signed bookings. Both branches show a dialog and then end the process.
        If My.Settings.EFSTA_active = False And PruefeObBereitsEFSTABuchungenVorhandenSind() = True Then

            MessageBox.Show("Sie greifen auf eine Datenbank mit aktivierter Signatureinheit zu. Es ist erforderlich diesen Rechner ebenfalls für EFSTA zu konfigurieren (nur in der Vollversion mit angestecktem Dongle und eingegebener Seriennummer möglich)." & vbNewLine & vbNewLine & "######## ACHTUNG ########" & vbNewLine & "Achten Sie auf korrekte Kassen-ID!", "EFSTA Konfiguration erforderlich!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If DemoModus = True Then

                frm_SeriennummerEingabe.ShowDialog()

                End

            Else

                frm_EFSTAKonfig.ShowDialog()

                End

            End If

        Else

            ' Any second process with the same name ends this one. Because PruefenObAnwendunglauft
            ' already waited for a fresh instance, this mainly catches an instance that keeps
            ' running.
            If Process.GetProcessesByName(ProzessDateiName).Length > 1 Then

                MessageBox.Show("Anwendung läuft bereits!", "Anwendung läuft bereits!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End

            End If

            LadeHistory()

            ' Shown modally, so Main only continues when the main window is closed, and the
            ' shutdown steps below then run in order.
            Frm_Hauptfenster.ShowDialog()

            ' Cleared before saving so the persisted settings record a normal shutdown. If Save
            ' fails, only a warning is shown.
            My.Settings.nichtbeendet = False

            Try

                My.Settings.Save()

            Catch

                MessageBox.Show("Beim laden oder speichern der .NET Einstellungen ist ein Fehler aufgetreten. Prüfen Sie ob Sie genügend Rechte für die Ausführung von ObsaLio besitzen!", "Windows Rechte prüfen!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Try

            ' ExportModus 2 with a non-empty path writes a periodic CSV/XML export of both
            ' databases on every normal exit. CreateDirectory does nothing when the folder already
            ' exists.
            If My.Settings.ExportModus = 2 And My.Settings.ExportPfad <> "" Then

                IO.Directory.CreateDirectory(Path.Combine(My.Settings.ExportPfad, "ObsaLio_Finanzexport_periodisch"))
                ExportiereAusgewaehlteDatenCSVXML(Path.Combine(My.Settings.ExportPfad, "ObsaLio_Finanzexport_periodisch"), "", "Umsaetze.mdb", "Protokoll.mdb")

            End If

            End

        End If

    End Sub

#End Region

#Region "Funktionen"

    ''' <summary>
    ''' Returns True for demo operation and False for a valid licence. It validates the check digits
    ''' of the entered serial, locates the licence module whose hardware serial matches, and reads
    ''' the first activation date stored on it to compute used and remaining days. Along the way it
    ''' fills Programmseriennummer and may write a new date to the module. Any step that fails
    ''' returns True.
    ''' </summary>
    Public Function PruefeDongle() As Boolean

        ' Ends the process as soon as AblaufDatum is passed, without the 30-day grace that Main
        ' allows.
        If Now > AblaufDatum Then

            MessageBox.Show("Ihre Programmversion ist veraltet. " & vbNewLine & vbNewLine & "Bitte machen Sie ein kostenloses Update um von den neuesten Funktionen zu profitieren und weiterhin finanzkonform zu arbeiten.", "Versionsprüfung ergab: Out of Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            frm_update.ShowDialog()

            End

        End If

        'Seriennummer auslesen
        Programmseriennummer.Seriennummer = My.Settings.Programmseriennummer


        'Ersten 5 Ziffern werden mit der Dongleseriennummer verrechnet
        'Rest ist die Prüfsumme
        'XXXXX-ZZZZZZZZ-NN  Der Kettenstrich nach der 5. und 14. Stelle

        'ZZZZZZZZ ist die Dongleseriennummer
        'NN ist die Prüfsumme = letzte 2 Ziffern von ZZZZZZZZ Mod XXXXX

        If Programmseriennummer.Seriennummer = "" Then

            ' An empty serial goes straight to demo, without touching any hardware.
            Return True 'ACHTUNG True wird zurückgegeben wenn das Programm als Demo weiterlaufen soll

        End If

        'Auf Demo setzen
        Programmseriennummer.ZusatzinfoUeberLizenz = "Demoversion"
        ' Reset before any check, so a failed run does not leave a hardware serial from an earlier
        ' call.
        Programmseriennummer.DongleSeriennummerAusHardware = 0

        Programmseriennummer.Prefix5Stellig = CInt(Left(Programmseriennummer.Seriennummer, 5))
        Programmseriennummer.DongleSeriennummer = CInt(Mid(Programmseriennummer.Seriennummer, 7, 8))
        Programmseriennummer.Pruefsumme = CInt(Mid(Programmseriennummer.Seriennummer, 16, 2))

        ' Example: for serial 61234-12345678-44, 12345678 Mod 61234 = 37644, Right(…, 2) gives
        ' "44", which matches. A mismatch returns demo before any hardware access.
        Dim PruefsummeBerechnet As Integer = CInt(Right(Programmseriennummer.DongleSeriennummer Mod Programmseriennummer.Prefix5Stellig, 2))

        If PruefsummeBerechnet <> Programmseriennummer.Pruefsumme Then

            Return True 'Seriennummer nicht gültig Programmstart als Demoversion

        Else

            '*******************************************************************************

            'Ab hier Überprüfung mit Seriennummer des angesteckten Dongles

            '*******************************************************************************

            Dim ErrorCode As Integer
            Dim handle As Integer = 0
            Dim DongleProduktID As Integer = 960901444

            'Seriennummer als Parameter übergeben - wichtig für PC mit mehreren USB Lizenzmodulen

            Dim i As Integer
            Dim ersterDongleGefundenPort As Integer = 0

            ' Tries indices 0 to 9. The loop never exits early, so a later matching index
            ' overwrites an earlier one, and index 0 is used when none matches.
            For i = 0 To 9

                Dim retValue As Integer
                Dim devnum As Integer
                retValue = lc.LC_open(DongleProduktID, i, devnum)

                If retValue = 0 Then

                    Dim hardwareInfo As lc.LC_hardware_info = New lc.LC_hardware_info()
                    retValue = lc.LC_get_hardware_info(devnum, hardwareInfo)

                    ' The module's serial bytes are decoded with the system default encoding and
                    ' converted with CInt before being compared with the middle block of the
                    ' serial.
                    If Programmseriennummer.DongleSeriennummer = CInt(Encoding.Default.GetString(hardwareInfo.serialNumber)) Then

                        ersterDongleGefundenPort = i

                        retValue = lc.LC_close(devnum)

                    Else

                        retValue = lc.LC_close(devnum)

                    End If

                End If

            Next i

            Dim PasswortStimmt As Boolean = True

            ' Reopened at the chosen index with handle, which is used for every later call and
            ' closed at the end of the function. A non-zero result means demo.
            ErrorCode = lc.LC_open(DongleProduktID, ersterDongleGefundenPort, handle)

            If ErrorCode <> 0 Then

                ' No message is shown for prefix 0 or the placeholder prefix 11111, so demo
                ' installs start silently.
                If Programmseriennummer.Prefix5Stellig <> 0 And Programmseriennummer.Prefix5Stellig <> 11111 Then

                    MessageBox.Show("USB Lizenzmodul wurde nicht gefunden. ObsaLio wird im Demomodus gestartet!", "USB Lizenzmodul nicht gefunden!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If

                Return True 'Wenn der Dongle nicht gefunden wird dann bitte als DEMO anlaufen lassen

            End If

            Dim hardwareInfo1 As lc.LC_hardware_info = New lc.LC_hardware_info()

            ErrorCode = lc.LC_get_hardware_info(handle, hardwareInfo1)

            If ErrorCode = 0 Then

                Programmseriennummer.DongleSeriennummerAusHardware = CInt(Encoding.Default.GetString(hardwareInfo1.serialNumber))

                ' Only a matching hardware serial clears PasswortStimmt, and only then is licence
                ' data on the module read or written below.
                If Programmseriennummer.DongleSeriennummer = Programmseriennummer.DongleSeriennummerAusHardware Then

                    PasswortStimmt = False

                End If

            Else

                Return True

            End If

            ' Prefixes from 61001 to 69999 give a 365-day licence. For other prefixes
            ' GenerelleLizenzdauerInTagen is not set here.
            If Programmseriennummer.Prefix5Stellig > 61000 And Programmseriennummer.Prefix5Stellig < 70000 Then

                Programmseriennummer.GenerelleLizenzdauerInTagen = 365
                Programmseriennummer.ZusatzinfoUeberLizenz = "1 Jahres Lizenz"

            End If


            Dim hStore As Integer = handle
            Dim byte_user As Integer = 1
            Dim upw As String = "12345678"

            ' Only a result of 0 leads to reading the stored data; any other result shows the
            ' error code and returns demo.
            ErrorCode = lc.LC_passwd(hStore, byte_user, upw)

            If ErrorCode = 0 Then

                If PasswortStimmt = False Then

                    Dim userData As String = LeseDatenVonDongle(handle)

                    ' Stored data has the form "#FlexX" followed by a 10-character date
                    ' (dd.MM.yyyy under the de-DE culture set in Main), which is the first
                    ' activation date.
                    If Left(userData, 6) = "#FlexX" Then

                        Programmseriennummer.Erstaktivierung = CDate(Mid(userData, 7, 10))

                        ' Example: activation 400 days ago with a duration of 365 gives 400 used
                        ' and -35 remaining days, and since -35 < -30 the result is demo.
                        Programmseriennummer.AnzahlBenutzterTage = CInt(DateDiff(DateInterval.Day, Programmseriennummer.Erstaktivierung, Now))
                        Programmseriennummer.AnzahlVerbleibenderTage = Programmseriennummer.GenerelleLizenzdauerInTagen - Programmseriennummer.AnzahlBenutzterTage
                        If Programmseriennummer.AnzahlVerbleibenderTage < -30 Then PasswortStimmt = True

                        ' And binds tighter than Or, so the dialog opens either when the licence
                        ' is overdue, the serial matches and the main window is hidden, or
                        ' whenever JetztVerlaengern is True.
                        If Programmseriennummer.AnzahlVerbleibenderTage < 0 And Programmseriennummer.DongleSeriennummerAusHardware = Programmseriennummer.DongleSeriennummer And Not Frm_Hauptfenster.Visible Or JetztVerlaengern = True Then

                            frm_LizenzverlaengerungOnline.ShowDialog()

                            If OnlineVerlaengert = True Then

                                Dim Ablaufdatum2 As Date

                                ' The extension is stored by moving the activation date forward:
                                ' one year gives activation + 365, so the next start computes
                                ' remaining days from that new date. The process then ends so the
                                ' new date is read on restart.
                                Ablaufdatum2 = Programmseriennummer.Erstaktivierung.AddDays(OnlineVerlaengertWievielJahre * 365)
                                SchreibeDatenAufDongle("#FlexX" & Ablaufdatum2.ToShortDateString, handle)

                                If OnlineVerlaengertWievielJahre > 1 Then
                                    MsgBox("Die Lizenz Ihrer ObsaLio wurde online um " & OnlineVerlaengertWievielJahre.ToString & " Jahre verlängert. Bitte starten Sie ObsaLio neu um die Änderungen anzuwenden!", vbInformation, "Lizenz wurde erneuert")
                                Else
                                    MsgBox("Die Lizenz Ihre ObsaLio wurde online um 1 Jahr ab " & Programmseriennummer.Erstaktivierung.AddDays(365).ToShortDateString() & " verlängert. Bitte starten Sie ObsaLio neu um die Änderungen anzuwenden!", vbInformation, "Lizenz wurde erneuert")
                                End If


                                End

                            Else

                                ' Days left of the 30-day reserve. For example, -8 remaining days
                                ' gives 22.
                                Dim restliche As Integer = 30 + Programmseriennummer.AnzahlVerbleibenderTage

                                If JetztVerlaengern = False Then

                                    'ACHTUNG die Reserve 30 Tage startet mit Ablauf der Lizenz!
                                    If Programmseriennummer.AnzahlVerbleibenderTage > -30 Then
                                        MessageBox.Show("Die Gültigkeitsdauer Ihrer Lizenz ist vor einigen Tagen abgelaufen." & vbNewLine & "Erwerben Sie bitte bei Ihrem Händler eine Lizenzverlängerung!" & vbNewLine & vbNewLine & "Um einen unterbrechungsfreien Betrieb zu gewährleisten, haben wir das erste Monat der Verlängerung für Sie bereits aktiviert." & vbNewLine & vbNewLine & "Sie haben noch " & restliche.ToString & " Tage Zeit die Lizenzverlängerung bei Ihrem Händler zu bestellen und zu aktivieren!", "Lizenz abgelaufen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Else
                                        PasswortStimmt = True
                                        MessageBox.Show("Die Gültigkeitsdauer Ihrer Lizenz und unsere 30 Tage Reserverlaufzeit sind bereits abgelaufen." & vbNewLine & "Erwerben Sie bitte bei Ihrem Händler eine Lizenzverlängerung!" & vbNewLine & "Sie können die Software nur noch als Demoversion verwenden!", "Lizenz abgelaufen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End If
                                End If
                            End If


                        End If
                    Else
                        ' Data without the "#FlexX" prefix marks a first activation, so today's
                        ' date is stored. From then on, days are counted from that date.
                        SchreibeDatenAufDongle("#FlexX" & Now.ToShortDateString, handle)
                    End If

                End If

            Else

                MsgBox("Dongle Userpasswort inkorrekt! ERROR CODE : " & Str(ErrorCode))
                PasswortStimmt = True

            End If

            ErrorCode = lc.LC_close(handle)
            ' Cleared so that a later call only opens the extension dialog when it is asked for
            ' again.
            JetztVerlaengern = False

            Return PasswortStimmt

        End If

    End Function
    ''' <summary>
    ''' Converts the text with TextStringToByteArray and passes its first element and offset 0 to
    ''' lc.LC_write. A non-zero result only shows a message, and the caller gets no failure signal.
    ''' </summary>
    Public Sub SchreibeDatenAufDongle(Daten As String, Handle As Integer)

        Dim retValue_ As Object
        Dim tempBytes As Byte() = TextStringToByteArray(Daten)
        retValue_ = lc.LC_write(Handle, 0, tempBytes(0))

        If CShort(retValue_) <> 0 Then
            MsgBox("USB Lizenzmodul konnte nicht beschrieben werden! ERROR CODE : " & Str(retValue_))
        End If

    End Sub
    ''' <summary>
    ''' Reads into a 512-byte buffer. On a non-zero result it returns the text "ERROR", which
    ''' PruefeDongle then sees as data without the "#FlexX" prefix.
    ''' </summary>
    Public Function LeseDatenVonDongle(Handle As Integer) As String

        Dim retValue_ As Object
        Dim tempBytes(511) As Byte
        retValue_ = lc.LC_read(Handle, 0, tempBytes(0))

        If CShort(retValue_) = 0 Then
            Return ByteArrayToTextString(tempBytes)
        Else
            MsgBox("Vom USB Lizenzmodul konnte nicht gelesen werden! ERROR CODE : " & Str(retValue_))
            Return "ERROR"
        End If

    End Function
    ''' <summary>
    ''' Creates the default forms on first run and saves them, otherwise replaces DruckFormular with
    ''' the array stored in DruckFormulare.dat. Its length then comes from the file, not from
    ''' MaxDruckFormularAnzahl.
    ''' </summary>
    Public Sub LadeDruckFormulare()

        ' Resets the array to slots 0 to 3. Only slots 1 and 2 get defaults below, and slots 0 and
        ' 3 stay empty when saved.
        ReDim DruckFormular(MaxDruckFormularAnzahl)

        If File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "DruckFormulare.dat")) = False Then

            'Default 80mm Bon formular

            DruckFormular(1).Bezeichnung = "80mm Bon    "
            ' Names are padded with spaces to 12 characters, the same width as the entry above.
            DruckFormular(2).Bezeichnung = "A4  Blatt   "

            Dim n As Integer
            For n = 1 To 2

                DruckFormular(n).SchriftartKopf = New System.Drawing.Font("Verdana", 10.0F, FontStyle.Bold)
                DruckFormular(n).SchriftartMittelteil = New System.Drawing.Font("Verdana", 9.0F, FontStyle.Regular)
                DruckFormular(n).SchriftartFuss = New System.Drawing.Font("Verdana", 9.0F, FontStyle.Regular)
                DruckFormular(n).Kopftext = True
                DruckFormular(n).Fusstext = True
                DruckFormular(n).ArtikelZusatztext = True
                DruckFormular(n).EndsummeGroesser = True
                DruckFormular(n).Datum = True
                DruckFormular(n).Steuer = True
                DruckFormular(n).Belegnummer = True
                DruckFormular(n).Einzelpreise = True
                DruckFormular(n).Steuerflags = False
                DruckFormular(n).Kundenadresse = True
                DruckFormular(n).Barcode = False
                DruckFormular(n).Kassenkennung = True
                DruckFormular(n).Logogroesse = 2
                DruckFormular(n).Logo = Path.Combine(ObsaLio_Datenverzeichnis, "PLUSLogo.jpg")

            Next
            SpeichereDruckFormulare()

        Else

            ' Set before deserializing, so if the read throws, ZuLetztVerwendeteDatei names the
            ' file that failed.
            ZuLetztVerwendeteDatei = "Druckformulare.dat"

            Dim reader As New FileStream(Path.Combine(ObsaLio_Datenverzeichnis, "DruckFormulare.dat"), FileMode.Open, FileAccess.Read)
            DruckFormular = Deserialize(Of DruckFormularStructure())(reader)
            reader.Dispose()
            ' The cash-register ID is forced on for forms 1 and 2 in memory only. The file keeps
            ' whatever was stored, unless it is saved later.
            If My.Settings.EFSTA_active = True Then
                DruckFormular(1).Kassenkennung = True
                DruckFormular(2).Kassenkennung = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' FileMode.Create truncates an existing file, so the whole DruckFormular array replaces the
    ''' previous contents.
    ''' </summary>
    Public Sub SpeichereDruckFormulare()

        Dim writer As New FileStream(Path.Combine(ObsaLio_Datenverzeichnis, "DruckFormulare.dat"), FileMode.Create, FileAccess.Write)
        Serialize(writer, DruckFormular)
        writer.Dispose()

    End Sub
    ''' <summary>
    ''' Ensures History.dat exists by writing the current in-memory array, then loads it and writes
    ''' History.dat.backup as an exact copy of what was read.
    ''' </summary>
    Public Sub LadeHistory()

        If File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "History.dat")) = False Then

            SpeichereHistory()

        End If

        ZuLetztVerwendeteDatei = "History.dat"

        Dim reader As New FileStream(Path.Combine(ObsaLio_Datenverzeichnis, "History.dat"), FileMode.Open, FileAccess.Read)
        ' Replaces the array, so its length afterwards comes from the file and not from the
        ' declared 31 entries.
        ArtikelHistory = Deserialize(Of HistoryStructure())(reader)
        reader.Dispose()

        'die kopie spiegelt die geladene Datei wieder

        SpeichereHistory(True)

    End Sub
    ''' <summary>
    ''' IstBackup chooses between History.dat and History.dat.backup. Each target is truncated and
    ''' fully rewritten, and GlobalZuletztgespeichert is updated in both cases.
    ''' </summary>
    Public Sub SpeichereHistory(Optional IstBackup As Boolean = False)

        If IstBackup = True Then

            Dim writer_backup As New FileStream(Path.Combine(ObsaLio_Datenverzeichnis, "History.dat.backup"), FileMode.Create, FileAccess.Write)
            Serialize(writer_backup, ArtikelHistory)
            writer_backup.Dispose()

        Else

            Dim writer As New FileStream(Path.Combine(ObsaLio_Datenverzeichnis, "History.dat"), FileMode.Create, FileAccess.Write)
            Serialize(writer, ArtikelHistory)
            writer.Dispose()

        End If

        GlobalZuletztgespeichert = Now

    End Sub

    ''' <summary>
    ''' Seeds ten demo articles when artikel.dat is missing, then loads the file and mirrors it to
    ''' artikel.dat.backup. Later edits work on Artikel and are persisted with SpeichereArtikel.
    ''' </summary>
    Public Sub LadeArtikel()

        If File.Exists(Path.Combine(ObsaLio_Datenverzeichnis, "artikel.dat")) = False Then

            ReDim Artikel(MaxArtikelAnzahl + 1)

            ' Demo entries use indices 1 to 10. For i = 3, the price is 3, the picture "3.jpg" and
            ' the EAN "1000" & "3" = "10003", while i = 10 gives "100010".
            For i = 1 To 10

                Artikel(i).Artikelbezeichnung = "Artikel auf Beleg " + i.ToString
                Artikel(i).Tastenbeschriftung = "Artikel auf Taste " + i.ToString
                Artikel(i).Menge = 1
                Artikel(i).Preis = i
                Artikel(i).Produktbild = i.ToString + ".jpg"
                Artikel(i).Steuer = 20
                Artikel(i).Zusatztext = "Zusatztext " + i.ToString
                Artikel(i).EAN = "1000" + i.ToString

            Next

            SpeichereArtikel()

        End If

        ZuLetztVerwendeteDatei = "artikel.dat"

        Dim reader As New FileStream(Path.Combine(ObsaLio_Datenverzeichnis, "artikel.dat"), FileMode.Open, FileAccess.Read)
        ' The array length after loading comes from the file, so code that indexes up to
        ' MaxArtikelAnzahl relies on the file holding at least that many entries.
        Artikel = Deserialize(Of ArtikelStructure())(reader)
        reader.Dispose()

        'ALLE ARTIKEL BEARBEITUNGEN ERFOLGEN AUF Artikel(n) der geladenen Datei
        'die kopie spiegelt die geladene Datei wieder

        SpeichereArtikel(True)

    End Sub

    ''' <summary>
    ''' Same scheme as SpeichereHistory: artikel.dat or artikel.dat.backup is truncated and
    ''' rewritten from Artikel, and the save time is recorded.
    ''' </summary>
    Public Sub SpeichereArtikel(Optional IstBackup As Boolean = False)

        If IstBackup = True Then

            Dim writer_backup As New FileStream(Path.Combine(ObsaLio_Datenverzeichnis, "artikel.dat.backup"), FileMode.Create, FileAccess.Write)
            Serialize(writer_backup, Artikel)
            writer_backup.Dispose()

        Else

            Dim writer As New FileStream(Path.Combine(ObsaLio_Datenverzeichnis, "artikel.dat"), FileMode.Create, FileAccess.Write)
            Serialize(writer, Artikel)
            writer.Dispose()

        End If

        GlobalZuletztgespeichert = Now

    End Sub

    ''' <summary>
    ''' Writes default texts when FTXT0.dat is missing, then reads FTXT0.dat to FTXT5.dat into slots
    ''' 0 to 5. The existence test looks only at FTXT0, so a missing later file makes ReadAllText
    ''' throw.
    ''' </summary>
    Public Sub LadeRTFTexteFuerRechnungen()

        Dim Ladedatei As String = Path.Combine(ObsaLio_Datenverzeichnis, "FTXT0.dat")

        If File.Exists(Ladedatei) = False Then

            RTFTexteFuerRechnungen(0) = "ObsaLio" & vbNewLine & "Musterstraße 1" & vbNewLine & "1234 Musterstadt"
            RTFTexteFuerRechnungen(1) = "Ust.-ID-Nr.: ATU 12345678" & vbNewLine & "Vielen Dank für Ihren Besuch!"
            RTFTexteFuerRechnungen(3) = ""
            RTFTexteFuerRechnungen(4) = "Hinweis: umsatzsteuerbefreit" & vbNewLine & "Kleinunternehmer gem." & vbNewLine & "§ 6 Abs. 1 Z 27 UStG"
            RTFTexteFuerRechnungen(5) = "Mit diesem Gutschein erhalten Sie" & vbNewLine & vbNewLine & "vom 15. - 18. April" & vbNewLine & "auf alle Produkte" & vbNewLine & "-15 %" & vbNewLine & vbNewLine

            SchreibeRTFTexteFuerRechnungen()

        End If

        For n As Integer = 0 To 5

            ' Slot n maps to the file "FTXT" & n & ".dat", for example slot 4 to FTXT4.dat.
            RTFTexteFuerRechnungen(n) = My.Computer.FileSystem.ReadAllText(Path.Combine(ObsaLio_Datenverzeichnis, "FTXT" + n.ToString + ".dat"))

        Next n

    End Sub

    ''' <summary>
    ''' Overwrites (append = False) all six text files from slots 0 to 5.
    ''' </summary>
    Public Sub SchreibeRTFTexteFuerRechnungen()

        For n As Integer = 0 To 5

            My.Computer.FileSystem.WriteAllText(Path.Combine(ObsaLio_Datenverzeichnis, "FTXT" + n.ToString + ".dat"), RTFTexteFuerRechnungen(n), False)

        Next n

    End Sub

    ''' <summary>
    ''' Warns when the newest invoice in Rechnungen is more than 300 seconds later than the local
    ''' clock, which points to a clock running behind. An empty table skips the test.
    ''' </summary>
    Public Sub PruefeSystemzeitUndDatenbank()

        Dim UmsaetzeVerbindung As New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Umsaetze.mdb; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")

        'Prüfen wie lange die letzte Buchung der letzten Rechnung her ist

        UmsaetzeVerbindung.Open()

        Dim sqlString As String
        Dim sqlBefehl As OleDbCommand

        sqlString = "SELECT MAX(Datum) FROM Rechnungen"
        sqlBefehl = New OleDbCommand(sqlString, UmsaetzeVerbindung)

        ' MAX over an empty table returns DBNull, whose ToString is an empty string, which is what
        ' the check below tests for.
        Dim letzterEintragInDB As String = sqlBefehl.ExecuteScalar().ToString()

        ' Formatted and parsed with the same thread culture, de-DE after Main, and this drops the
        ' fractional seconds of Now.
        Dim today As String = Now.ToString

        If letzterEintragInDB <> "" Then '(Noch keine Rechnung erstellt)

            Dim buchungszeit1 As Date = Date.Parse(letzterEintragInDB)
            Dim buchungszeit2 As Date = Date.Parse(today)

            ' DateDiff(second, now, last) is last minus now. For example, last entry at 10:06:00
            ' and now 10:00:00 gives 360 > 300 and a warning, while a past entry gives a negative
            ' value.
            Dim difference As Long = DateDiff(DateInterval.Second, buchungszeit2, buchungszeit1)

            If difference > 300 Then

                MessageBox.Show("###################### ACHTUNG ######################" & vbNewLine & vbNewLine & "Bitte überprüfen Sie die Uhrzeit Ihrer Rechner im Netzwerk. Die lokale Uhrzeit liegt vor einem Datumseintrag in der Rechnungsdatenbank! Womöglich geht Ihre Uhr nach." & vbNewLine & vbNewLine & "Wenn Sie mit falscher Uhrzeit weiterarbeiten, dann führt das zu Dateninkonsistenzen. Bitte sofort Zeit kontrollieren und ggf. den Support kontaktieren BEVOR Sie eine Rechnung erstellen." & vbNewLine & vbNewLine & "###################### ACHTUNG ######################", "Bitte Uhrzeit prüfen", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        End If

        UmsaetzeVerbindung.Close()
        sqlBefehl.Dispose()

    End Sub

    ''' <summary>
    ''' Sends a zero-amount test receipt through SendEFSTA_V2 and records the result in the change
    ''' log. Only the answers "ERROR", "BAD", "NO" and "OK" are handled, and any other answer is
    ''' neither shown nor logged. Afterwards the TRAC result fields are cleared for the next
    ''' request.
    ''' </summary>
    Public Sub TestSignaturBeiStartDurchfuehren()

        Dim punktlinks2 As String = ""

        ' Custom .NET date formats copy the unrecognised character T literally, producing a value
        ' such as '2031-01-02T08:15:00' wrapped in single quotes for the XML attribute.
        Dim aktuellesDatum1 As String = "'" & Format(Now, "yyyy-MM-ddTHH:mm:ss") & "'"

        ' Combining a fixed prefix with the time to the second gives each start its own
        ' transaction number, as long as two starts do not fall in the same second.
        Dim RechnungsnummerBerechnet As String = "Programmstartsignatur" & Format(Now, "yyMMddHHmmss")

        punktlinks2 = "<Tra><ESR D=" & aktuellesDatum1 & " TT='" & My.Settings.EFSTA_Kassennummer & "' TN='" & RechnungsnummerBerechnet & "' T='0.00'><TaxA><Tax TaxG='D' Prc='0' Net='0.00' TAmt='0.00' Amt='0.00'/></TaxA></ESR></Tra>"

        Dim AntwortVonEFSTA As String = SendEFSTA_V2(punktlinks2)

        Select Case AntwortVonEFSTA

            Case "ERROR"

                MessageBox.Show("EFSTA Register konnte nicht erreicht werden oder lieferte einen Fehler zurück.", "Test-Ergebnis", MessageBoxButtons.OK, MessageBoxIcon.Information)
                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "EFSTA " & RechnungsnummerBerechnet & " 0,00 ERROR", "0", 0)

            Case "BAD"

                MessageBox.Show("EFSTA lieferte einen Fehler zurück (BAD)." & vbNewLine & vbNewLine &
                                AntwortVonEFSTA & vbNewLine &
                                EFSTA_TRAC_Warning & vbNewLine &
                                EFSTA_TRAC_Link & vbNewLine &
                                EFSTA_TRAC_Label & vbNewLine & vbNewLine &
                                EFSTA_TRAC_Code, "Test-Ergebnis", MessageBoxButtons.OK, MessageBoxIcon.Information)
                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "EFSTA " & RechnungsnummerBerechnet & " 0,00 BAD", "0", 0)

            Case "NO"

                MessageBox.Show("EFSTA lieferte einen Fehler zurück (NO)." & vbNewLine & vbNewLine &
                    AntwortVonEFSTA & vbNewLine &
                    EFSTA_TRAC_Warning & vbNewLine &
                    EFSTA_TRAC_Link & vbNewLine &
                    EFSTA_TRAC_Label & vbNewLine & vbNewLine &
                    EFSTA_TRAC_Code, "Test-Ergebnis", MessageBoxButtons.OK, MessageBoxIcon.Information)
                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "EFSTA " & RechnungsnummerBerechnet & " 0,00 NO", "0", 0)


            Case "OK"

                SchreibeAenderungsProtokollEintrag(0, 0, 0, 0, "EFSTA " & RechnungsnummerBerechnet & " 0,00 OK", "0", 0)

        End Select

        ' The user message is shown unless it is empty or equals the text for a failed signature
        ' device. It is not cleared together with the fields below.
        If EFSTA_TRAC_UserMessage <> "" And EFSTA_TRAC_UserMessage <> "Sicherheitseinrichtung ausgefallen" Then MessageBox.Show(EFSTA_TRAC_UserMessage, EFSTA_TRAC_UserMessage, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        EFSTA_TRAC_ResultRC = ""
        EFSTA_TRAC_Link = ""
        EFSTA_TRAC_Code = ""
        EFSTA_TRAC_Label = ""
        EFSTA_TRAC_Warning = ""

    End Sub

    ''' <summary>
    ''' Locates the per-user settings file in a fixed subfolder of the local AppData and probes it
    ''' by reading one setting. If the read works, the file is copied to a "…user.configbackup"
    ''' file. If it fails, the backup is copied back and the process ends so the next start reads
    ''' the restored file.
    ''' </summary>
    Public Sub CheckUserConfig()

        Dim uc_pfad As String = ""

        Dim config_dat_backup As String = ""

        Dim BackupDatei As String = ""

        Dim enviroment As String

        Dim Fehler As Boolean = False

        enviroment = Environ("USERPROFILE")

        uc_pfad = enviroment & "\AppData\Local\torlevia.at_Software_OG" 'Pfad bis  C:\Users\Username\AppData\Local

        Try

            ' Takes the first *.config found in any subfolder. If none exists, the index access
            ' throws and the method returns without a backup or check.
            uc_pfad = Directory.GetFiles(uc_pfad, "*.config", SearchOption.AllDirectories)(0) ' Methode zum Suchen nach allen Dateien mit der Endung .config

            ' Removes the last 11 characters, the length of "user.config", to get the folder, then
            ' rebuilds the full path. The backup name simply appends "backup" to it.
            config_dat_backup = Path.Combine(uc_pfad.Substring(0, uc_pfad.Length - 11), "user.config")

            '### Backup Name festlegen ###

            BackupDatei = config_dat_backup & "backup"

        Catch ex As Exception

            Exit Sub

        End Try

        Try

            ' The probe: reading any setting throws when the settings file cannot be parsed, and
            ' that case is treated as damage.
            FensterModus = My.Settings.Fenstermodus

        Catch ex As Exception

            Fehler = True

        End Try

        If Fehler = True Then

            Try

                'Kopiert die Datei

                File.Delete(config_dat_backup)
                File.Copy(BackupDatei, config_dat_backup) 'Backup wiederherstellen



                MessageBox.Show("Der Computer wurde bei laufender Anwendung heruntergefahren!!! Die .NET Konfigurationsdaten wurden beschädigt." & vbNewLine & vbNewLine & "Ein Backup der Daten wurde automatisch wiederhergestellt! Starten Sie die Anwendung neu.", "user.config beschädigt", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Catch

                MessageBox.Show("Der Computer wurde bei laufender Anwendung heruntergefahren!!! Die .NET Konfigurationsdaten wurden beschädigt." & vbNewLine & vbNewLine & "Es konnte KEIN Backup wiederhergestellt werden. Löschen Sie diese Datei manuell!", "user.config beschädigt", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

            End


        Else

            Try

                ' The old backup is deleted first for the same reason, since File.Copy would not
                ' overwrite it.
                File.Delete(BackupDatei) 'Löscht das alte Backup
                File.Copy(config_dat_backup, BackupDatei) 'Backup erstellen 

            Catch

                MessageBox.Show("Es konnte kein Backup der user.config erstellt werden!", "Backup fehlgeschlagen", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Gives a just-started second instance time to finish. If more than one process with this name
    ''' exists and the first one returned started less than 5 seconds ago, it waits 5 seconds. All
    ''' errors, such as denied access to StartTime, are ignored.
    ''' </summary>
    Public Sub PruefenObAnwendunglauft(Dateiname As String)

        Try

            Dim ProzessDateiName As String = System.IO.Path.GetFileNameWithoutExtension(Dateiname)

            If Diagnostics.Process.GetProcessesByName(ProzessDateiName).Length > 1 Then

                Dim Prozess As Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(ProzessDateiName)(0)
                Dim ProzessStartzeit As Date = Prozess.StartTime
                Dim Dauer As Integer = CInt(DateDiff(DateInterval.Second, ProzessStartzeit, Now))

                If Dauer < 5 Then Warte(5)

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first IPv4 address resolved for the local host name, or Nothing when only IPv6
    ''' or no addresses are found.
    ''' </summary>
    Public Function GetCurrentIpV4Address() As IPAddress
        Dim lst = Dns.GetHostEntry(Dns.GetHostName()).AddressList
        Return lst.FirstOrDefault(Function(ip) ip.AddressFamily = AddressFamily.InterNetwork)
    End Function

    ''' <summary>
    ''' Maps a missing IPv4 address to an empty string, so Serveradresse is never Nothing.
    ''' </summary>
    Public Function GetCurrentIpV4AddressString() As String
        Dim ipAdresse As IPAddress = GetCurrentIpV4Address()
        If ipAdresse Is Nothing Then Return ""
        Return ipAdresse.ToString()
    End Function

    ''' <summary>
    ''' Deletes every file in Produktbilder whose name is not the Produktbild of an article at index
    ''' 1 to MaxArtikelAnzahl. Option Compare Text makes the name match case-insensitive, and files
    ''' that cannot be deleted are left in place silently.
    ''' </summary>
    Public Sub LoescheVerwaisteBilder()

        Dim Datei As String
        Dim Verwendet As Boolean

        For Each CurrentFile As String In Directory.GetFiles(Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder"))

            Datei = Path.GetFileName(CurrentFile)
            Verwendet = False

            For n As Integer = 1 To MaxArtikelAnzahl

                If Artikel(n).Produktbild = Datei Then

                    Verwendet = True
                    Exit For

                End If

            Next n

            If Verwendet = False Then

                Try

                    File.Delete(Path.Combine(ObsaLio_Datenverzeichnis, "Produktbilder", Datei))

                Catch
                End Try

            End If

        Next

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It scans all devices from GetUSBDevices, appends a description
    ''' line and counts T, L and R per recognised pattern, and builds Device_Menge last. Only after
    ''' that does it set Device_Read_Ready.
    ''' </summary>
    Public Sub BGW_USB_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGW_USB.DoWork

        Device_Read_Ready = False
        Device_Details = ""
        Dim T As Integer
        Dim L As Integer
        Dim R As Integer
        Dim USBDevicse As List(Of USBDeviceInfo)

        USBDevicse = GetUSBDevices()

        For Each usbDeviceInfo In USBDevicse

            ' Matching on substrings of the device ID. One physical device can appear as two
            ' entries, which is why the notes added below say so.
            If usbDeviceInfo.DeviceID.ToUpper().Contains("6&2FB") Then 'Diebold Nixdorf TSE

                Device_Details = Device_Details & "Diebold Nixdorf TSE*" & vbNewLine &
                      vbNewLine

                T = T + 1

            End If

            If usbDeviceInfo.DeviceID.ToUpper().Contains("9F1D") Then

                ' Puts the last 8 characters of the device ID into the middle block of a
                ' serial-shaped text.
                Device_Details = Device_Details & $"USB Lizenzmodul rot XXXXX-{Microsoft.VisualBasic.Right(usbDeviceInfo.DeviceID, 8)}-XX" & vbNewLine & vbNewLine

                L = L + 1

            End If

            If usbDeviceInfo.DeviceID.ToUpper().Contains("PID_5220") And usbDeviceInfo.Description.ToUpper().Contains("USB") Then

                Device_Details = Device_Details & "USB Lizenzmodul türkis mini" & vbNewLine &
                      vbNewLine

                L = L + 1

            End If

            If usbDeviceInfo.Name.ToUpper().Contains("USBCCID") Then

                Device_Details = Device_Details & "USB Smartcard Reader*" & vbNewLine & vbNewLine
                R = R + 1

            End If

            If usbDeviceInfo.Name.ToUpper().Contains("GEMALTO") Then

                Device_Details = Device_Details & "GEMALTO USB Smartcard Reader (THALES)*" & vbNewLine & vbNewLine
                R = R + 1

            End If

        Next

        ' The footnotes are added once after the loop, and only when a device of that kind was
        ' counted.
        If T > 0 Then

            Device_Details = Device_Details & "*Diebold Nixdorf TSE hat immer 2 Einträge"

        End If

        If R > 0 Then

            Device_Details = Device_Details & "*USB Card Reader hat immer 2 Einträge"

        End If

        ' L is shown with the letter D. For example T = 2, L = 1 and R = 0 gives "(2T|1D|0R)".
        Device_Menge = "(" & T.ToString & "T|" & L.ToString & "D|" & R.ToString & "R)"

        Device_Read_Ready = True

    End Sub

    ''' <summary>
    ''' Queries every CIM_LogicalDevice through WMI, not only USB devices, and wraps each one's
    ''' DeviceID, Description and Name in a USBDeviceInfo. Both Using blocks release the WMI objects
    ''' even if the loop throws.
    ''' </summary>
    Public Function GetUSBDevices() As List(Of USBDeviceInfo)
        Dim results As List(Of USBDeviceInfo) = New List(Of USBDeviceInfo)()

        Using searcher As ManagementObjectSearcher = New ManagementObjectSearcher("Select * From CIM_LogicalDevice")
            Using collection As ManagementObjectCollection = searcher.[Get]()
                For Each device As ManagementBaseObject In collection
                    Dim deviceInfo As USBDeviceInfo = New USBDeviceInfo(CStr(device.GetPropertyValue("DeviceID")), CStr(device.GetPropertyValue("Description")), CStr(device.GetPropertyValue("Name")))
                    results.Add(deviceInfo)
                Next
            End Using
        End Using

        Return results
    End Function

#End Region

End Module
