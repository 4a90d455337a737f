Imports System.Reflection

''' <summary>Jobs of the register window (jobs.md J1-J14).</summary>
Public Class KasseTests

    Public Sub New()
        Starte()
    End Sub

    Private Shared Function Beleg(Fenster As Frm_Hauptfenster) As String
        Dim Report = CType(GetType(Frm_Hauptfenster).GetField("Report", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Fenster), IDEALSoftware.VpeEnhanced.VpeControl)
        Dim Datei = Path.Combine(ObsaLio_Datenverzeichnis, "beleg.txt")
        Report.WriteDoc(Datei)
        Return File.ReadAllText(Datei)
    End Function

    <Fact>
    Public Sub Barzahlung_bucht_Rechnung_Umsaetze_Protokoll_und_druckt_Beleg()
        Dim Fenster = Formulare.Frm_Hauptfenster
        Fenster.Show()
        Pause()
        Fenster.TextBox_Artikelbezeichnung.Text = "Laufschuh Runner"
        Fenster.TextBox_Preis.Text = "119"
        Fenster.TextBox_Menge.Text = "2"
        Fenster.ComboBox_Steuersatz.Text = "20"
        Fenster.btn_buchen.PerformClick()
        Fenster.TextBox_Artikelbezeichnung.Text = "Schuhcreme schwarz"
        Fenster.TextBox_Preis.Text = "6,90"
        Fenster.ComboBox_Steuersatz.Text = "10"
        Fenster.btn_buchen.PerformClick()

        Fenster.btn_barzahlung.PerformClick()

        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM Rechnungen")))
        Assert.Equal(244.9, CDbl(Sql("SELECT SummeBar FROM Rechnungen WHERE Rechnungsnummer = 1")), 2)
        Assert.Equal(2L, CLng(Sql("SELECT COUNT(*) FROM Umsaetze WHERE Rechnungsnummer = 1")))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM Protokoll WHERE Eintragart = 3 AND Rechnungsnummer = 1", "Protokoll.mdb")))
        Assert.Equal("Artikel für Rechnung 2", Fenster.Label10.Text)
        Dim Text = Beleg(Fenster)
        Assert.Contains("Laufschuh Runner", Text)
        Assert.Contains("Schuhcreme schwarz", Text)
        Assert.Contains("DEMO", Text)
    End Sub

End Class
