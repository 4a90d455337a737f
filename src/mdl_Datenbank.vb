Option Compare Text

Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' All connections use the Jet 4.0 OLE DB provider, which exists only as 32-bit, so the process
''' must run as x86.
''' </summary>
Module mdl_Datenbank
    ''' <summary>
    ''' Erstellt EINE neue Datenbanktabelle basierend auf einer DatenStruktur (Klasse) und einer existierenden Datenbasis (Parameter "Datenbank")
    ''' </summary>
    ''' <param name="sDatabasePath">Pfad zur Datenbank</param>
    ''' <param name="DatenBankPasswort">Passwort</param>
    ''' <param name="DatenStruktur">Klasse, anhand derer die Datenbanktabelle erstellt werden soll</param>
    ''' <param name="Datenbank">Zur Verfügung stehende Datenbank (wird automatisch ermittelt)</param>
    Public Sub ErstelleDatenbankTabelle(ByVal sDatabasePath As String, ByVal DatenBankPasswort As String, DatenStruktur As Object, Datenbank As String, Tabelle As String)
        ' The progress text is shown only while frm_about is visible. Refresh repaints it
        ' immediately, because this work blocks the UI thread.
        If frm_about.Visible Then
            frm_about.Label_Ausgabe.Text = "Erstelle TBL " & sDatabasePath & " ..."
            frm_about.Refresh()
        End If
        Dim connectionString As String
        ' The password parameter is used only for Umsaetze and Protokoll. The path is built from
        ' the data directory, which must end with a separator, plus the name plus ".mdb".
        ' sDatabasePath only feeds the progress label.
        If Datenbank = "Umsaetze" Or Datenbank = "Protokoll" Then
            connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & Datenbank & ".mdb; Jet OLEDB:Database Password=" & DatenBankPasswort & ";"
        Else
            connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & Datenbank & ".mdb; Jet OLEDB:Database Password=" & ";"
        End If
        ' Verbindung zur Datenbank öffnen
        Dim Verb As OleDbConnection = New OleDbConnection(connectionString)
        Verb.Open()
        ' Tabelle in Access erstellen
        Dim Befehl As OleDbCommand
        ' Every table gets an auto-increment ID primary key, so the class must not have its own
        ' field named ID.
        Dim TabellenDefinition As String = "CREATE TABLE " & Tabelle & "(ID COUNTER NOT NULL CONSTRAINT PK_ID_no PRIMARY KEY "
        Dim ftype As String
        Dim fname As String
        ' Alle Klassenfelder durchgehen und je nach Typ der Spaltendefinition hinzufügen
        For Each fi As Reflection.FieldInfo In DatenStruktur.GetType().GetFields()
            ftype = fi.FieldType.ToString
            fname = fi.Name
            Select Case ftype
                Case "System.String"
                    ' Under Option Compare Text the comparison ignores case, so fields ending in
                    ' "memo", "Memo" or "MEMO" all become Memo columns, which are not limited to
                    ' 255 characters.
                    If Right(fname, 4) = "memo" Then
                        TabellenDefinition &= ", " & fname & " Memo WITH COMPRESSION"
                    Else
                        TabellenDefinition &= ", " & fname & " Text(255) WITH COMPRESSION"
                    End If

                Case "System.Boolean"
                    TabellenDefinition &= ", " & fname & " YesNo"
                Case "System.Int32", "System.Int64"
                    TabellenDefinition &= ", " & fname & " Integer default 0"
                Case "System.Double"
                    TabellenDefinition &= ", " & fname & " Double default 0"
                Case "System.DateTime"
                    TabellenDefinition &= ", " & fname & " DATETIME"
            End Select
        Next
        TabellenDefinition &= ")"
        Befehl = New OleDbCommand(TabellenDefinition, Verb)
        ' This fails if the table already exists, and the exception goes to the caller.
        Try
            Befehl.ExecuteNonQuery()
        Finally
            Verb.Close()
            Befehl.Dispose()
        End Try
    End Sub


    '''<summary>Wird aufgerufen zum Erstellen einer neuen Access-Datenbank und deren Tabellen
    '''auf Basis eines Tabellenkopfes, der als Klasse übergeben wird</summary>
    Public Sub ErstelleDatenbank(ByVal sDatabasePath As String, ByVal DatenBankPasswort As String, DatenStruktur As Object, Tabelle As String)
        If frm_about.Visible Then
            frm_about.Label_Ausgabe.Text = "Erstelle " & sDatabasePath & " ..."
            frm_about.Refresh()
        End If
        Dim connectionString As String
        Dim ftype As String
        Dim fname As String
        Dim objCat = CreateObject("ADOX.Catalog")
        ' Create fails if the file already exists. Here the password applies to the given path.
        objCat.Create("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sDatabasePath & "; Jet OLEDB:Database Password=" & DatenBankPasswort & ";")
        objCat.ActiveConnection.Close()

        ' http://stackoverflow.com/questions/2876055/reading-class-member-variables-by-subscript-metaprogramming
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sDatabasePath & "; Jet OLEDB:Database Password=" & DatenBankPasswort & ";"
        Dim Verb As OleDbConnection = New OleDbConnection(connectionString)
        Verb.Open()
        Dim Befehl As OleDbCommand

        ' This type mapping must match the one in ErstelleDatenbankTabelle, so both create
        ' identical tables from the same class.
        Dim sProductQuery As String = "CREATE TABLE " & Tabelle & "(ID COUNTER NOT NULL CONSTRAINT PK_ID_no PRIMARY KEY "

        ' http://stackoverflow.com/questions/2935250/getting-definitions-of-fields-types-in-vb-net-using-reflection

        For Each fi As Reflection.FieldInfo In DatenStruktur.GetType().GetFields()
            ftype = fi.FieldType.ToString
            fname = fi.Name
            Select Case ftype
                Case "System.String"
                    If Right(fname, 4) = "memo" Then
                        sProductQuery &= ", " & fname & " Memo WITH COMPRESSION"
                    Else
                        sProductQuery &= ", " & fname & " Text(255) WITH COMPRESSION"
                    End If

                Case "System.Boolean"
                    sProductQuery &= ", " & fname & " YesNo"
                Case "System.Int32", "System.Int64"
                    sProductQuery &= ", " & fname & " Integer default 0"
                Case "System.Double"
                    sProductQuery &= ", " & fname & " Double default 0"
                Case "System.DateTime"
                    sProductQuery &= ", " & fname & " DATETIME"
            End Select
        Next
        sProductQuery = sProductQuery & ")"

        Befehl = New OleDbCommand(sProductQuery, Verb)
        Befehl.ExecuteNonQuery()
        Verb.Close()
        Befehl.Dispose()
    End Sub

    ''' <summary>
    ''' Holt aus einer vorhandenen BONiteasy Umsätze-Datenbank die letzte Rechnungsnummer heraus
    ''' </summary>
    Public Function GetLastRechNr(Optional DatenbankDatei As String = "Umsaetze.mdb") As Int64
        Dim rv As Int64
        Dim Verb As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & DatenbankDatei & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Verb.Open()
        Dim Befehl As OleDbCommand
        ' The first value of the single-row table is returned. An empty table gives Nothing, which
        ' converts to 0. A NULL value throws on conversion.
        Dim SQLstr = "SELECT Rechnungsnummer FROM Rechnungsnummer"

        Befehl = New OleDbCommand(SQLstr, Verb)
        rv = Befehl.ExecuteScalar
        Verb.Close()
        Befehl.Dispose()
        Return rv
    End Function

    ''' <summary>
    ''' Holt die nächste Rechnungsnummer aus der Spezialtabelle und fügt die Kennung der erzeugenden
    ''' Kasse in einem Anfügezugriff hinzu.
    ''' Dadurch wird die Auto-Zuweisung der gleichen Rechnungsnummer bei Mehrplatzbetrieb vermieden
    ''' </summary>
    Public Function GetNextRechNr() As Int64
        Dim rv As Int64 = 0

        Dim Verb As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Umsaetze.mdb; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Dim Befehl As OleDbCommand = New OleDbCommand()
        Dim SQLstr As String = ""
        Dim Kassennummer As String
        ' Änderung: Kennzahl nur noch Kassennummer + ss.mmm
        Kassennummer = My.Settings.EFSTA_Kassennummer & "_" & Now.ToString("ss.fff")
        Befehl.Connection = Verb
        ' If opening fails, it is retried once after the user confirms and a two-second wait. A
        ' second failure goes to the caller.
        Try
            Verb.Open()
        Catch
            MsgBox("1 - Datenbank beschäftigt. Bitte klicken Sie auf 'OK' um fortzufahren!", MsgBoxStyle.Information, "Datenbank beschäftigt")
            Warte(2)
            Verb.Open()
        End Try
        ' The UPDATE and the SELECT run in one transaction, so no other station can raise the
        ' number between them.
        Dim Transaktion As OleDbTransaction = Verb.BeginTransaction()
        ' Hochzählen der Rechnungsnummer und  hinzufügen der Kasse, von der der Datenzugriff stattgefunden hat (geht jetzt auch ohne Leerzeichen)
        SQLstr = "UPDATE Rechnungsnummer SET Rechnungsnummer = Rechnungsnummer +1 , LetzteStationImZugriff=?"
        Befehl = New OleDbCommand(SQLstr, Verb)
        Befehl.Transaction = Transaktion
        Befehl.Parameters.AddWithValue("@Station", Kassennummer)
        Befehl.ExecuteNonQuery()  'Nummer erhöhen

        'Hole die neue Rechnungsnummer anhand des Eintrags der eigenen Kasse
        SQLstr = "SELECT Rechnungsnummer FROM Rechnungsnummer WHERE LetzteStationImZugriff=?"
        Befehl = New OleDbCommand(SQLstr, Verb)
        Befehl.Transaction = Transaktion
        Befehl.Parameters.AddWithValue("@Station", Kassennummer)
        ' The retry here runs immediately, without waiting.
        Try
            rv = Befehl.ExecuteScalar()
        Catch
            MsgBox("2 - Datenbank beschäftigt. Bitte klicken Sie auf 'OK' um fortzufahren!", MsgBoxStyle.Information, "Datenbank beschäftigt")
            Try
                rv = Befehl.ExecuteScalar()
            Catch
                Verb.Close()
                Throw
            End Try
        End Try

        ' Zero means no row carries this station's key. The current number minus one is then used.
        If rv = 0 Then
            ' Um Irritationen beim Bediener zu vermeiden:
            ' Wenn Kassenkennung nicht korrekt den anderen Kassen zugewiesen war, kann es sein, dass kein Eintrag dieser Kasse in der
            ' Rechnungsnummern-Datei vorhanden ist. Daher hier manuell eintragen und Fehler des Verwenders vermeiden:
            SQLstr = "SELECT Rechnungsnummer FROM Rechnungsnummer"
            'Holen der letzten Nummer vor der Erhöhung:
            Befehl = New OleDbCommand(SQLstr, Verb)
            Befehl.Transaction = Transaktion
            rv = Befehl.ExecuteScalar()
            ' Rechnungsnummer 1 niedriger als die aktuell hochgesetzte zugewiesen:
            rv -= 1
            ErrorLog("Doppelter Datenbankzugriff auf Rechnungsnummer " & rv.ToString & " wurde zugewiesen")

        End If
        Transaktion.Commit()
        Verb.Close()
        Return rv
    End Function

    ''' <summary>
    ''' Fügt einen Datensatz in der Protokolldatenbank hinzu
    ''' </summary>
    ''' <param name="Eintragsart">Wird bestimmt anhand der Eintragsdefinition in BOX_ZeigeProdukte_Auswahl.VB</param>
    ''' <param name="Belegnummer">Ggfs. eine eindeutige Auswahl bei der Suche in der Rechnungsdatenbank</param>
    ''' <param name="Rechnungsnummer">RE-Nummer, falls bei der Änderung bereits eine vorhanden war. Sonst = 0</param>
    Public Sub SchreibeAenderungsProtokollEintrag(ByVal Eintragsart As Integer, ByVal Summe As Double, ByVal BedienerNr As Integer, ByVal Tisch As Integer, Logeintrag As String, Belegnummer As String, Rechnungsnummer As Int64)
        'Vorbereitung Datenbank
        Dim Eintragung As String
        Dim BedienerNrMitFloskel As String
        Dim Verb As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Protokoll.mdb; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        'Vorbereitung SQL-Befehl
        BedienerNrMitFloskel = "#" & BedienerNr.ToString
        Dim Befehl As OleDbCommand
        'SQL-Befehl
        Verb.Open()
        ' OLE DB parameters are positional. The three ? markers are bound in the order of the
        ' AddWithValue calls below, so that order must stay the same. The other values go in as
        ' quoted literals formatted by the current culture.
        Eintragung = "INSERT INTO Protokoll (Datum, Tisch, Eintragart, Summe, Bediener, Logeintrag, Buchungsnummer, Rechnungsnummer) values ('" & Now.ToString & "','" & Tisch.ToString & "','" & Eintragsart.ToString & "','" & Summe.ToString & "',?,?,?,'" & Rechnungsnummer.ToString & "');"
        Befehl = New OleDbCommand(Eintragung, Verb)
        Befehl.Parameters.AddWithValue("@Bediener", BedienerNrMitFloskel)
        ' A Nothing argument is stored as an empty string.
        Befehl.Parameters.AddWithValue("@Logeintrag", If(Logeintrag, ""))
        Befehl.Parameters.AddWithValue("@Buchungsnummer", If(Belegnummer, ""))
        ' Fehler abfangen, wenn gleichzeitig des SChreiben erfolgen
        Try
            Befehl.ExecuteNonQuery()
        Catch
            MsgBox("200 - Änderungsprotokoll-Datenbank beschäftigt. Bitte klicken Sie auf 'OK' um fortzufahren!", MsgBoxStyle.Information, "Datenbank beschäftigt")
            Warte(2)
            Try
                Befehl.ExecuteNonQuery()
            Catch
                Verb.Close()
                Befehl.Dispose()
                Throw
            End Try
        End Try
        Verb.Close()
        Befehl.Dispose()
    End Sub


    ''' <summary>
    ''' Fügt das Ergebnis bzw. die Fehlermeldung einer SQL-Abfrage in das Datengrid ein.
    ''' </summary>
    ''' <param name="DatenGrid">Das Datengrid, das aktualisiert werden soll</param>
    Public Sub PutSQLAbfrageInDataGridView(DatenbankName As String, SQLString As String, ByVal DatenGrid As DataGridView)
        Try
            ' Missing input returns without any message.
            If SQLString = "" Or DatenbankName = "" Or DatenGrid Is Nothing Then Exit Sub
            Dim Verb As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path.Combine(ObsaLio_Datenverzeichnis, DatenbankName) & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
            Dim Queryable As OleDbDataAdapter = New OleDbDataAdapter(SQLString, Verb)
            Dim MyTable As DataTable = New DataTable("TempTable")
            Queryable.Fill(MyTable)
            DatenGrid.DataSource = MyTable
            Verb.Close()
            Verb = Nothing
            Queryable.Dispose()
            ' This only drops the local reference. The grid keeps the table.
            MyTable = Nothing
        Catch
            Windows.Forms.MessageBox.Show("Diese Datenbankabfrage brachte einen Fehler, daher kann kein Ergebnis angezeigt werden!" & vbNewLine & vbNewLine & SQLString, "SQL-Fehler in der Abfrage", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Ermittelt die nächste Nummer eines Monatsabschlusses aus der Monatsabschlusstabelle. Rückgabe ist immer min 1
    ''' </summary>
    Public Function GetNextMonatAbNummer(Datenbank As String) As Long
        Dim Verb2b As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & Datenbank & "; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        ' MAX over an empty table gives NULL, and NULL + 1 stays NULL, which is returned as 1.
        ' Otherwise, for example, 7 gives 8. Datenbank here includes the file extension.
        Dim SQLstring As String = "SELECT MAX(MonatAbNr) + 1 AS maxVal FROM Monatsabschluesse"

        Dim Befehl As OleDbCommand = New OleDbCommand(SQLstring, Verb2b)
        Befehl.Connection.Open()
        Dim Rueckgabe As Object = Befehl.ExecuteScalar
        Befehl.Connection.Close()
        Befehl.Dispose()

        If IsDBNull(Rueckgabe) Then
            Return 1
        Else
            Return CType(Rueckgabe, Long)
        End If

    End Function
    'http://www.codeproject.com/Articles/13641/Getting-Access-Database-and-Table-properties
    Public Sub SpalteInDatenbankEinfuegen(DatenbankPfad As String, DBPassw As String, Tabellenname As String, SpaltenName As String, Datentyp As String)
        Dim SQL As String
        Dim Verb As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DatenbankPfad & "; Jet OLEDB:Database Password=" & DBPassw & ";")
        Verb.Open()
        ' Datentyp is Jet DDL text such as "Text(255)" or "YesNo". ALTER TABLE fails if the column
        ' already exists, and IstDatenbankTabelleVorhanden can check that beforehand.
        SQL = "ALTER Table " & Tabellenname & " ADD " & SpaltenName & " " & Datentyp & ";"
        Dim Befehl As New OleDbCommand(SQL, Verb)
        Befehl.ExecuteNonQuery()
        Verb.Close()
        Befehl.Dispose()
        Verb.Dispose()
    End Sub

    ''' <summary>
    ''' Prüft, ob bei einer angegebenen Tabelle in der Struktur eine bestimmte Spalte vorhanden ist.
    ''' Rückgabe Wahr oder Falsch
    ''' </summary>
    ''' <remarks>http://www.codeproject.com/Articles/13641/Getting-Access-Database-and-Table-properties</remarks>
    Public Function IstDatenbankTabelleVorhanden(DatenbankPfad As String, DBPassw As String, Tabellenname As String, SpaltenName As String) As Boolean
        Dim spaltenVorhanden As Boolean = False
        Dim verbindung As New OleDbConnection
        Dim MyCommand As New OleDbCommand

        verbindung.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DatenbankPfad & "; Jet OLEDB:Database Password=" & DBPassw & ";"
        verbindung.Open()
        MyCommand.Connection = verbindung
        ' The reader is used only for its schema, and no rows are read. A missing table throws
        ' instead of returning False.
        MyCommand.CommandText = "SELECT * FROM " & Tabellenname
        Dim dsTablStruktur As DataTable
        Dim oleDbDataReader As OleDbDataReader
        Try
            oleDbDataReader = MyCommand.ExecuteReader()
        Catch
            verbindung.Close()
            MyCommand.Dispose()
            Throw
        End Try

        dsTablStruktur = oleDbDataReader.GetSchemaTable
        Dim row As DataRow
        Dim column As DataColumn
        For Each row In dsTablStruktur.Rows
            For Each column In dsTablStruktur.Columns
                If column.ColumnName = "ColumnName" Then
                    ' Under Option Compare Text this match ignores case.
                    If row.Item(column).ToString = SpaltenName Then
                        spaltenVorhanden = True
                        ' This leaves only the inner loop. The outer loop keeps running, but the
                        ' result stays True.
                        Exit For
                    End If
                End If
            Next
        Next

        oleDbDataReader.Close()
        verbindung.Close()
        MyCommand.Dispose()
        Return (spaltenVorhanden)
    End Function

    Public Function PruefeObBereitsEFSTABuchungenVorhandenSind() As Boolean
        Dim rv As Object
        Dim Verb As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObsaLio_Datenverzeichnis & "Umsaetze.mdb; Jet OLEDB:Database Password=" & DatenbankPasswort & ";")
        Dim Befehl As New OleDbCommand
        Befehl.Connection = Verb
        ' NULL values fail the <> comparisons, so only non-empty checksums other than the two
        ' marker texts count.
        Befehl.CommandText = "SELECT Pruefsumme FROM Rechnungen WHERE Pruefsumme<>'' AND Pruefsumme<>'Sicherheitseinrichtung ausgefallen' AND Pruefsumme<>'Konfigurationstest'"
        Verb.Open()
        rv = Befehl.ExecuteReader

        Dim BooleanRV As Boolean = False
        ' A single matching row is enough to return True.
        While rv.Read()
            ' Rechnungsdatensatz (Umsaetze) mit echter EFSTA-Prüfsummer gefunden.
            Dim str As String = rv("Pruefsumme")
            BooleanRV = True
            Exit While
        End While
        rv.Close()
        Verb.Close()
        Befehl.Dispose()
        Return BooleanRV
    End Function

End Module
