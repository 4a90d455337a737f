Option Compare Text

Imports System.Text

''' <summary>
''' Prüft Kartenleser und Signaturkarte über PC/SC (winscard). Handles und Längen sind als IntPtr
''' deklariert, damit die Aufrufe mit 32 und 64 Bit Längenangaben übereinstimmen.
''' </summary>
Module MDL_SmartCard

    ''' <summary>
    ''' Ergebnis der letzten Prüfung, ohne Anführungszeichen (wird in die Lizenzdaten übernommen).
    ''' </summary>
    Public SmartCardType As String = ""

    Private Declare Ansi Function SCardEstablishContext Lib "winscard.dll" (Bereich As IntPtr, Reserviert1 As IntPtr, Reserviert2 As IntPtr, ByRef Kontext As IntPtr) As Integer
    Private Declare Ansi Function SCardReleaseContext Lib "winscard.dll" (Kontext As IntPtr) As Integer
    Private Declare Ansi Function SCardListReaders Lib "winscard.dll" (Kontext As IntPtr, Gruppen As IntPtr, Leser As Byte(), ByRef Laenge As IntPtr) As Integer
    Private Declare Ansi Function SCardConnect Lib "winscard.dll" (Kontext As IntPtr, Leser As String, Modus As IntPtr, Protokolle As IntPtr, ByRef Karte As IntPtr, ByRef Protokoll As IntPtr) As Integer
    Private Declare Ansi Function SCardStatus Lib "winscard.dll" (Karte As IntPtr, Leser As Byte(), ByRef LeserLaenge As IntPtr, ByRef Zustand As IntPtr, ByRef Protokoll As IntPtr, Atr As Byte(), ByRef AtrLaenge As IntPtr) As Integer
    Private Declare Ansi Function SCardDisconnect Lib "winscard.dll" (Karte As IntPtr, Verhalten As IntPtr) As Integer

    ''' <summary>
    ''' Ermittelt Kartenleser und Karte (ATR) und setzt SmartCardType. Während des Programmstarts
    ''' (Startfenster sichtbar) ohne Meldung, sonst mit Ergebnisfenster.
    ''' </summary>
    Public Sub PruefeSmartCard()
        Try
            SmartCardType = LeseKarte()
        Catch ex As Exception
            SmartCardType = "kein Kartenleserdienst (PC/SC) vorhanden"
        End Try
        If Not frm_about.Visible Then MessageBox.Show("Smartcard: " & SmartCardType, "Smartcard prüfen", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Function LeseKarte() As String
        Dim Kontext As IntPtr
        ' Bereich 2 = System
        If SCardEstablishContext(New IntPtr(2), IntPtr.Zero, IntPtr.Zero, Kontext) <> 0 Then Return "kein Kartenleserdienst (PC/SC) vorhanden"
        Try
            Dim Puffer(1023) As Byte
            Dim Laenge As New IntPtr(Puffer.Length)
            If SCardListReaders(Kontext, IntPtr.Zero, Puffer, Laenge) <> 0 Then Return "kein Kartenleser gefunden"
            Dim Leser As String = Encoding.ASCII.GetString(Puffer).Split(Chr(0))(0)
            If Leser = "" Then Return "kein Kartenleser gefunden"
            Dim Karte, Protokoll As IntPtr
            ' Modus 2 = gemeinsam, Protokolle 3 = T0 oder T1
            If SCardConnect(Kontext, Leser, New IntPtr(2), New IntPtr(3), Karte, Protokoll) <> 0 Then Return Leser & ", keine Karte"
            Dim Atr(35) As Byte
            Dim AtrLaenge As New IntPtr(Atr.Length)
            Dim LeserLaenge As New IntPtr(Puffer.Length)
            Dim Zustand As IntPtr
            Dim Ergebnis As String = Leser & ", Karte erkannt"
            If SCardStatus(Karte, Puffer, LeserLaenge, Zustand, Protokoll, Atr, AtrLaenge) = 0 Then Ergebnis &= " ATR " & BitConverter.ToString(Atr, 0, AtrLaenge.ToInt32()).Replace("-", " ")
            SCardDisconnect(Karte, IntPtr.Zero)
            Return Ergebnis
        Finally
            SCardReleaseContext(Kontext)
        End Try
    End Function

End Module
