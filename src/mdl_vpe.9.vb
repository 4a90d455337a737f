' Draws the closing block of an A4 form page and prints a receipt-width list of cancellation
' entries, both on a VpeControl, and also declares the status codes and native entry points of the
' "lc" library. Both print routines place every text box through the shared vertical cursor
' RenderHoehe. The footer starts it at 27 and walks it upward, stacking optional texts above the
' page-number line. The cancellation list starts it at 1 and walks it downward row by row. The
' footer also advances the shared page counter Seitenzaehler and reads IstLetzteSeite, so that
' flag must be set before a page's footer is drawn.
Option Explicit On
Option Strict Off

Imports IDEALSoftware.VpeEnhanced
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Partial Module mdl_vpe
    ''' <summary>
    ''' DruckFormular(df) supplies the footer font and the three on/off flags;
    ''' RTFTexteFuerRechnungen indices 4, 5 and 1 supply the texts.
    ''' </summary>
    Public Sub SchreibeA4Footer(ByVal rep As VpeControl, ByVal df As Integer)
        RenderHoehe = 27
        With mdl_Hauptmodul.DruckFormular(df).SchriftartFuss
            ' The page-number line uses the footer font two points smaller; CInt rounds a
            ' fractional size before the subtraction.
            rep.SetFont(.Name, CInt(.Size) - 2)
            rep.TextBold = .Bold
            rep.TextItalic = .Italic
        End With
        rep.TextAlignment = TextAlignment.Left
        ' Both page-number boxes share the same y and width, so the left- and right-aligned texts
        ' sit on one line.
        rep.WriteBox(2, RenderHoehe, 20, VpeControl.VFREE, "Seite " & Seitenzaehler.ToString)
        ' The counter advances before the right-hand marker, so that marker shows the next page's
        ' number, e.g. "Seite 4 >>" on page 3.
        Seitenzaehler += 1
        If IstLetzteSeite = False Then
            rep.TextAlignment = TextAlignment.Right
            rep.WriteBox(2, RenderHoehe, 20, VpeControl.VFREE, "Seite " & Seitenzaehler.ToString & " >>")
        End If
        ' Moves the cursor up by the height of the page-number line; the blocks below use this as
        ' their base.
        RenderHoehe -= rep.nHeight
        With mdl_Hauptmodul.DruckFormular(df).SchriftartFuss
            rep.SetFont(.Name, CInt(.Size))
            rep.TextBold = .Bold
            rep.TextItalic = .Italic
        End With
        rep.TextAlignment = TextAlignment.Center
        If mdl_Hauptmodul.DruckFormular(df).Infotext1 = True Then
            ' RenderBox only measures the text; line feeds become spaces so the text reflows
            ' across the 20-wide box.
            rep.RenderBox(2, RenderHoehe, 20, VpeControl.VFREE, mdl_Hauptmodul.RTFTexteFuerRechnungen(4).Replace(Chr(10), " "))
            ' nHeight still holds the last written box's height, so adding it back returns to that
            ' box's top, and subtracting the measured nRenderHeight makes this block end exactly
            ' there. Example: a 0.5-high page line at 27 leaves 26.5; a 1.2-high text gives 26.5 +
            ' 0.5 - 1.2 = 25.8, spanning 25.8 to 27.
            RenderHoehe += rep.nHeight - rep.nRenderHeight
            rep.WriteBox(2, RenderHoehe, 20, VpeControl.VFREE, mdl_Hauptmodul.RTFTexteFuerRechnungen(4).Replace(Chr(10), " "))
            ' This is the same upward shift as after the page number, so the next block's add-back
            ' cancels it. The blocks stack upward as Infotext1, Infotext2, Fusstext.
            RenderHoehe -= rep.nHeight
        End If
        If mdl_Hauptmodul.DruckFormular(df).Infotext2 = True Then
            rep.RenderBox(2, RenderHoehe, 20, VpeControl.VFREE, mdl_Hauptmodul.RTFTexteFuerRechnungen(5).Replace(Chr(10), " "))
            RenderHoehe += rep.nHeight - rep.nRenderHeight
            rep.WriteBox(2, RenderHoehe, 20, VpeControl.VFREE, mdl_Hauptmodul.RTFTexteFuerRechnungen(5).Replace(Chr(10), " "))
            RenderHoehe -= rep.nHeight
        End If
        If mdl_Hauptmodul.DruckFormular(df).Fusstext = True Then
            rep.RenderBox(2, RenderHoehe, 20, VpeControl.VFREE, mdl_Hauptmodul.RTFTexteFuerRechnungen(1).Replace(Chr(10), " "))
            RenderHoehe += rep.nHeight - rep.nRenderHeight
            rep.WriteBox(2, RenderHoehe, 20, VpeControl.VFREE, mdl_Hauptmodul.RTFTexteFuerRechnungen(1).Replace(Chr(10), " "))
            RenderHoehe -= rep.nHeight
        End If
        ' Short strokes near the left edge at heights 10.5, 15 and 21, drawn on the same page as
        ' the texts.
        rep.Line(0.4, 10.5, 0.7, 10.5)
        rep.Line(0.4, 15, 0.6, 15)
        rep.Line(0.4, 21, 0.7, 21)  'Falz- und Lochmarken

    End Sub

    ''' <summary>
    ''' Both dates are passed through as strings, into the heading and into the query.
    ''' </summary>
    Public Sub DruckeAlleStornisImZeitraum(ByVal Stornovon As String, ByVal stornobis As String, ByVal Stornotitel As String, ByVal Stornountertitel As String, ByVal StornoDrucker As String)
        Dim myvpe As New VpeControl()  'VpeControl wird als neues Objekt erstellt
        Dim anzahlseiten As Integer = 1
        myvpe.ExternalWindow = False    'VPE-Steuerelement als Fensterobjekt
        myvpe.Left = 1
        myvpe.Top = 1
        myvpe.Rulers = False
        myvpe.ToolBar = True
        myvpe.tbClose = False
        myvpe.tbGrid = False
        myvpe.tbOpen = False
        myvpe.tbPrintSetup = True
        myvpe.tbPrint = False
        myvpe.tbScale = True
        myvpe.tbSave = True
        myvpe.tbHelp = False
        myvpe.tbNavigate = False
        myvpe.tbAbout = False
        myvpe.StatusBar = True
        myvpe.PageScroller = True
        myvpe.GridVisible = False
        myvpe.BorderStyle = BorderStyle.None
        myvpe.Text = "Storno_ObsaLio"   'Der Text wird als Titel der Toolbox hinzugefügt
        myvpe.OpenDoc() ' Dokument wird geöffnet und Daten initialisiert
        myvpe.SaveFileName = "Storno_ObsaLio.pdf"
        myvpe.DevCopies = 1   'Anzahl Drucke
        myvpe.Device = StornoDrucker
        ' The receipt page is 7.2 wide on 7.6-wide paper. 297 is only a starting length, cut down
        ' to the used height before printing.
        myvpe.PageFormat = PageFormat.UserDefined
        myvpe.PageWidth = 7.2
        myvpe.PageHeight = 297
        myvpe.DevPaperWidth = 7.6
        myvpe.DevPaperHeight = 297
        myvpe.StatusText = "80 mm Bon"   'Textzeile
        myvpe.PrintOptions = CType(20, PrintOptions)
        myvpe.PerformAutoScale()
        ' The cursor starts near the top; each box advances it by nHeight plus a spacing gap.
        RenderHoehe = 1
        myvpe.PenSize = 0
        myvpe.SetFont("Arial", 10)
        myvpe.TextBold = False
        myvpe.TextItalic = False
        myvpe.TextAlignment = TextAlignment.Center
        ' The first header line is RTFTexteFuerRechnungen(0), from the same text array the A4
        ' footer uses.
        myvpe.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, RTFTexteFuerRechnungen(0))
        RenderHoehe += myvpe.nHeight
        RenderHoehe += 1 'Zeilenabstand
        myvpe.SetFont("Arial", 14)
        myvpe.TextBold = True
        myvpe.TextAlignment = TextAlignment.Center
        myvpe.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, Stornotitel)
        RenderHoehe += myvpe.nHeight
        RenderHoehe += 0.2 'Zeilenabstand
        myvpe.SetFont("Arial", 12)
        myvpe.TextBold = True
        myvpe.TextAlignment = TextAlignment.Center
        myvpe.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, Stornountertitel)
        RenderHoehe += myvpe.nHeight
        RenderHoehe += 0.4 'Zeilenabstand
        myvpe.SetFont("Arial", 10)
        myvpe.TextBold = False
        myvpe.TextAlignment = TextAlignment.Center
        myvpe.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, Stornovon & " - " & stornobis)
        RenderHoehe += myvpe.nHeight
        RenderHoehe += 0.4 'Zeilenabstand
        myvpe.SetFont("Arial", 10)
        myvpe.TextBold = False
        myvpe.TextAlignment = TextAlignment.Center
        myvpe.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, "gedruckt am: " & Now().ToShortDateString & " " & Now().ToShortTimeString)
        RenderHoehe += myvpe.nHeight
        RenderHoehe += 1 'Zeilenabstand
        Dim dbverbindung As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & mdl_Hauptmodul.ObsaLio_Datenverzeichnis & "protokoll.mdb; Jet OLEDB:Database Password=" & mdl_Hauptmodul.DatenbankPasswort & ";")
        Dim dbbefehl As New OleDbCommand
        dbbefehl.Connection = dbverbindung
        ' OLE DB binds ? markers by position, so the order of the two AddWithValue calls must
        ' match the BETWEEN bounds; the parameter names are ignored.
        dbbefehl.CommandText = "SELECT * FROM Protokoll WHERE Datum BETWEEN ? AND ? AND Eintragart=11"
        dbbefehl.Parameters.AddWithValue("?", Stornovon)
        dbbefehl.Parameters.AddWithValue("?", stornobis)
        dbverbindung.Open()
        Dim dbleser As OleDbDataReader
        dbleser = dbbefehl.ExecuteReader
        myvpe.SetFont("Arial", 8)
        myvpe.TextBold = False
        myvpe.TextAlignment = TextAlignment.Left
        Do While dbleser.Read
            ' Option Strict Off lets these late-bound calls run on the Object the reader returns.
            ' A DBNull Datum has no such member and raises an exception.
            myvpe.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, dbleser("Datum").ToShortDateString + " " + dbleser("Datum").ToShortTimeString + ": " + dbleser("Menge").ToString + "x " + dbleser("Bezeichnung").ToString + " " + dbleser("Bediener").ToString)
            RenderHoehe += myvpe.nHeight
            ' The break check follows each row, so a page can run slightly past 150. Example: a
            ' row ending at 150.3 raises anzahlseiten from 1 to 2, writes "Fortsetzung auf der
            ' Seite 2" at 151.3, breaks, and writes "von Seite 1" at the top of the new page.
            If RenderHoehe > 150 Then
                anzahlseiten += 1
                RenderHoehe += 1
                myvpe.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, " ------ Fortsetzung auf der Seite " & anzahlseiten.ToString & " ------")
                myvpe.PageBreak()
                RenderHoehe = 1
                myvpe.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, " ------ Fortsetzung von Seite " & (anzahlseiten - 1).ToString & " ------")
                ' Rows on the new page resume at 2.5, below the continuation note.
                RenderHoehe = 2.5
            End If
        Loop
        ' The reader is closed before the connection because an open reader keeps the connection
        ' busy.
        dbleser.Close()
        dbverbindung.Close()
        dbbefehl.Dispose()
        RenderHoehe += 1 'Zeilenabstand
        myvpe.SetFont("Arial", 10)
        myvpe.TextBold = False
        myvpe.TextAlignment = TextAlignment.Center
        myvpe.WriteBox(0, RenderHoehe, 7.2, VpeControl.VFREE, " -- Ende Stornoliste --")
        RenderHoehe += myvpe.nHeight
        RenderHoehe += 1 'Zeilenabstand
        ' Sets the page length to the used height plus 1, so the printer does not feed the full
        ' 297.
        myvpe.PageHeight = RenderHoehe + 1  'Länge
        ' False prints without a setup dialog; CloseDoc then releases the document.
        myvpe.PrintDoc(False)
        myvpe.CloseDoc()
    End Sub


End Module

''' <summary>
''' Maps the native "lc" library. LC_open yields a handle through its ByRef argument, and every
''' other call except LC_get_software_info takes that handle.
''' </summary>
Module lc

    ''' <summary>
    ''' Status codes run from 0 to 12, with 0 meaning success; the functions return Integer, so
    ''' comparisons widen these Short values.
    ''' </summary>
    Public Const LC_SUCCESS As Short = 0
    Public Const LC_OPEN_DEVICE_FAILED As Short = 1
    Public Const LC_FIND_DEVICE_FAILED As Short = 2
    Public Const LC_INVALID_PARAMETER As Short = 3
    Public Const LC_INVALID_BLOCK_NUMBER As Short = 4
    Public Const LC_HARDWARE_COMMUNICATE_ERROR As Short = 5
    Public Const LC_INVALID_PASSWORD As Short = 6
    Public Const LC_ACCESS_DENIED As Short = 7
    Public Const LC_ALREADY_OPENED As Short = 8
    Public Const LC_ALLOCATE_MEMORY_FAILED As Short = 9
    Public Const LC_INVALID_UPDATE_PACKAGE As Short = 10
    Public Const LC_SYN_ERROR As Short = 11
    Public Const LC_OTHER_ERROR As Short = 12

    Public Structure LC_software_info
        Dim version As Integer
        Dim reservation As Integer
    End Structure
    Public Structure LC_hardware_info
        Dim developerNumber As Integer
        ''' <summary>
        ''' ByValArray with SizeConst 8 lays the serial number out as 8 bytes inline in the
        ''' structure, not as a pointer.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Dim serialNumber() As Byte
        Dim setDate As Integer
        Dim reservation As Integer
    End Structure


    Declare Function LC_open Lib "lc" (ByVal vendor As Integer, ByVal index As Integer, ByRef handle As Integer) As Integer
    Declare Function LC_close Lib "lc" (ByVal handle As Integer) As Integer
    ''' <summary>
    ''' A Declare without a charset keyword marshals String arguments as ANSI.
    ''' </summary>
    Declare Function LC_passwd Lib "lc" (ByVal handle As Integer, ByVal flag As Integer, ByVal passwd As String) As Integer
    ''' <summary>
    ''' ByRef Byte passes the address of one byte, so moving a whole block needs the first element
    ''' of a large enough byte array.
    ''' </summary>
    Declare Function LC_read Lib "lc" (ByVal handle As Integer, ByVal block As Integer, ByRef buffer As Byte) As Integer

    Declare Function LC_write Lib "lc" (ByVal handle As Integer, ByVal block As Integer, ByRef buffer As Byte) As Integer

    ''' <summary>
    ''' The plaintext and ciphertext buffers follow the same one-byte-address rule as LC_read.
    ''' </summary>
    Declare Function LC_encrypt Lib "lc" (ByVal handle As Integer, ByRef plaintext As Byte, ByRef ciphertext As Byte) As Integer
    Declare Function LC_decrypt Lib "lc" (ByVal handle As Integer, ByRef ciphertext As Byte, ByRef plaintext As Byte) As Integer

    Declare Function LC_set_passwd Lib "lc" (ByVal handle As Integer, ByVal flag As Integer, ByVal newpasswd As String, ByVal reties As Integer) As Integer
    Declare Function LC_change_passwd Lib "lc" (ByVal handle As Integer, ByVal flag As Integer, ByVal oldpasswd As String, ByVal newpasswd As String) As Integer

    Declare Function LC_get_hardware_info Lib "lc" (ByVal handle As Integer, ByRef info As LC_hardware_info) As Integer
    Declare Function LC_get_software_info Lib "lc" (ByRef info As LC_software_info) As Integer


End Module
