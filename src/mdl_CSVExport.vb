Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports System.Text

''' <summary>
''' Exports query results to CSV and, when the setting is on, to XML, passing them through the
''' shared grid on frm_DatenGrid.
''' </summary>
Module mdl_CSVExport
    'Exportiert den Inhalt einer Datengridansicht in eine CSV-Textdatei
    Public Sub ExportDataGridContentToCSVFile(DatenContainer As Windows.Forms.DataGridView, Filename As String)
        Dim maxSpalte As Integer = DatenContainer.ColumnCount - 1
        Dim tabelle As DataTable = DatenContainer.DataSource
        Dim Trennzeichen As String = My.Settings.CSVTrennzeichen
        ' The setting value "Tab" stands for a tab character. Any other value is used as the
        ' separator exactly as written.
        If Trennzeichen = "Tab" Then Trennzeichen = vbTab
        Try
            'http://www.codeproject.com/Tips/418348/Export-DataGridView-content-easy
            Using sw As StreamWriter = New StreamWriter(Filename, False, Encoding.Unicode)
                'Write Headers
                For iterator As Integer = 0 To maxSpalte
                    sw.Write(DatenContainer.Columns(iterator).Name)
                    If iterator < maxSpalte Then sw.Write(Trennzeichen)
                Next
                sw.Write(sw.NewLine)

                ' Schreibt die Daten
                For Each dr As DataRow In tabelle.Rows
                    For iterator As Integer = 0 To maxSpalte
                        ' Wenn der Wert in einem Feld als NULL gespeichert war, wird nichts geschrieben,
                        ' wenn nicht, wird der Wert als String geschrieben:
                        If Not Convert.IsDBNull(dr(iterator)) Then
                            ' ToString follows the current culture, so numbers and dates appear in
                            ' regional format, e.g. 12,5 under a German culture.
                            Dim Wert As String = dr(iterator).ToString
                            If Wert.Contains(Trennzeichen) OrElse Wert.Contains("""") OrElse Wert.Contains(vbCr) OrElse Wert.Contains(vbLf) Then Wert = """" & Wert.Replace("""", """""") & """"
                            sw.Write(Wert)
                        End If
                        ' Wird nur ein Trennzeichen hinzugefügt, wenn das Feld-Nr < letztes Feld ist:
                        If iterator < maxSpalte Then sw.Write(Trennzeichen)
                    Next
                    'Zeilenumbruch nach jeder Datenzeile
                    sw.Write(sw.NewLine)
                Next
            End Using
        Catch ex As IOException
            ' Only IOException is handled here. Any other exception goes up to the caller.
            Windows.Forms.MessageBox.Show(ex.Message, "Exportfehler")
        End Try
    End Sub

    'Wird von der Sub "ExportiereAusgewaehlteDatenCSVXML" aufgerufen
    'Exportiert den Inhalt der übergebenen Tabelle nach CSV
    'Lädt das Ergebnis direkt in frm_DatenGrid.dataGridView1
    'Exportiert zusätzlich bei gesetzten Optionen den Inhalt der Tabelle direkt nach XML und verwendet als
    'Dateiname der XML-Datei die Daten der übergebenen CSV-Datei
    'Öffnet die CSV-Datei in der Textanzeige
    Public Sub ExportAccessTabelleinCSV(DatenbankName As String, SQLString As String, CSVDatei As String, dbPasswort As String, Optional Zusatzinfo As String = "BONiteasy")
        Try
            ' The connection is never opened explicitly, because Fill opens and closes it itself.
            Dim Verb As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DatenbankName & "; Jet OLEDB:Database Password=" & dbPasswort & ";")
            Dim Queryable As OleDbDataAdapter = New OleDbDataAdapter(SQLString, Verb)
            Dim MyTable As DataTable = New DataTable(Zusatzinfo)
            Dim ds As New DataSet()
            Queryable.Fill(MyTable)
            ' Tabelle in DataGridView hochladen
            frm_DatenGrid.DataGridView1.DataSource = MyTable
            'Wenn Auto-XML-Export ausgewählt wurde, Tabelle zusätzlich auch in XML-Datei exportieren
            If My.Settings.AutomatischerXMLExport = True Then
                ds.Tables.Add(MyTable)
                ' The data set name becomes the XML root element and carries the export time to
                ' the minute.
                ds.DataSetName = "BONiteasy_XML_Export_" & Now.ToString("dd.MM.yyyy_HH.mm")
                ds.Tables(0).TableName = Zusatzinfo
                ' Replace changes every lowercase "csv" anywhere in the file name, not just the
                ' extension, and it is case-sensitive. For example, Rechnungen.csv becomes
                ' Rechnungen.xml, but Rechnungen.CSV stays as it is.
                Dim XMLDatei As String = Path.Combine(Path.GetDirectoryName(CSVDatei), Path.GetFileName(CSVDatei).Replace("csv", "xml"))
                ' IgnoreSchema writes only the rows, without an inline XSD schema.
                ds.WriteXml(XMLDatei, System.Data.XmlWriteMode.IgnoreSchema)
            End If
            Verb.Close()
            ds.Dispose()
            MyTable.Dispose()
            Queryable.Dispose()
            Verb.Dispose()
            'Exportiere DatenGridView nach CSV
            ExportDataGridContentToCSVFile(frm_DatenGrid.DataGridView1, CSVDatei)

            ' Auto-Anzeige der Textdatei verhindern, wenn die Funktion als Teil des Email-Versands oder der Herstellung einer Sicherungskopie gerufen wurde.
            If ExporteNichtAnzeigen = False Then OeffneMitStandardprogramm(CSVDatei)
        Catch
            ' This catches every failure in the block, including writing the XML and starting the
            ' viewer, and always reports it as a query error showing the SQL text.
            Windows.Forms.MessageBox.Show("Diese Datenbankabfrage brachte einen Fehler, daher kann kein Ergebnis angezeigt werden!" & vbNewLine & vbNewLine & SQLString, "SQL-Fehler in der Abfrage", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Try
    End Sub

    'Exportiert ausgewählte Datentabellen nach CSV und XML (je nach Einstellungen) und übergibt diese in den Unterordner, der als Paramter übergeben wird
    'Verwendet den Auawahlbereich je nach dem, welche Datensätze bereits als Buchungsreihe exportiert werden sollen
    'Der Aufruf erfolgt entweder im Rahmen des Bereichsexports oder direkt als Buchungsreihen-Export
    Public Sub ExportiereAusgewaehlteDatenCSVXML(Ordnername As String, ZeitSpannenSQLString As String, Umsatzdatenbank As String, Protokolldatenbank As String)
        ' This stops each exported CSV from being opened. ExportAccessTabelleinCSV catches its own
        ' errors, so one failing table does not stop the others.
        ExporteNichtAnzeigen = True
        'Rechnungen exportieren
        If DemoModus = False Then
            ' ZeitSpannenSQLString is appended straight after the table name. It must be empty to
            ' export all rows, or start with a space, e.g. " WHERE ...".
            If My.Settings.Export_Rechnungen = True Then ExportAccessTabelleinCSV(Path.Combine(ObsaLio_Datenverzeichnis, Umsatzdatenbank), "SELECT * FROM Rechnungen" & ZeitSpannenSQLString, Path.Combine(Ordnername, "Rechnungen.csv"), DatenbankPasswort, "Rechnungen")
            'Umsätze exportieren
            If My.Settings.Export_Artikelumsaetze = True Then ExportAccessTabelleinCSV(Path.Combine(ObsaLio_Datenverzeichnis, Umsatzdatenbank), "SELECT * FROM Umsaetze" & ZeitSpannenSQLString, Path.Combine(Ordnername, "Artikelumsätze.csv"), DatenbankPasswort, "Umsaetze")
            'Tagesabschlüsse exportieren
            If My.Settings.Export_Tagab = True Then ExportAccessTabelleinCSV(Path.Combine(ObsaLio_Datenverzeichnis, Umsatzdatenbank), "SELECT * FROM Tagesabschluesse" & ZeitSpannenSQLString, Path.Combine(Ordnername, "Tagesabschlüsse.csv"), DatenbankPasswort, "Tagesabschluesse")
            'Monatsabschlüsse exportieren
            If My.Settings.Export_Periode = True Then ExportAccessTabelleinCSV(Path.Combine(ObsaLio_Datenverzeichnis, Umsatzdatenbank), "SELECT * FROM Monatsabschluesse" & ZeitSpannenSQLString, Path.Combine(Ordnername, "PeriodischeAbschlüsse.csv"), DatenbankPasswort, "Monatsabschluesse")
            'Änderungsprotokoll exportieren
            If My.Settings.Export_Protokoll = True Then ExportAccessTabelleinCSV(Path.Combine(ObsaLio_Datenverzeichnis, Protokolldatenbank), "SELECT * FROM Protokoll" & ZeitSpannenSQLString, Path.Combine(Ordnername, "Änderungsprotokoll.csv"), DatenbankPasswort, "Protokoll")
        Else
            ' In demo mode none of the five tables are exported, including the change log. The DEP
            ' export below still runs.
            MessageBox.Show("In der Demoversion werden nicht alle Datensätze exportiert." & vbNewLine & vbNewLine & "Umsatzdatenbanken wurden nicht exportiert!", "Demoversion", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        'DEP-Daten exportieren
        If My.Settings.Export_Efsta And My.Settings.EFSTA_active Then EfstaDEPExport(Ordnername)
        ExporteNichtAnzeigen = False
    End Sub

End Module
