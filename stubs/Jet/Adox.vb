' Stands in for ADOX.Catalog, the part of the Jet 4.0 OLE DB provider's tools that creates an empty
' .mdb database. Here the file is an empty SQLite database (SQLite takes an empty file as one).
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.ADOX

    ''' <summary>Found by CreateObject("ADOX.Catalog") through its ProgId.</summary>
    <ProgId("ADOX.Catalog")>
    Public Class Catalog
        ''' <summary>Creates the database named by the connection string's Data Source.</summary>
        Public Sub Create(connectString As String)
            Dim file = Global.System.Data.OleDb.JetSql.DataSourceOf(connectString)
            If IO.File.Exists(file) Then Throw New IOException("Database already exists.")
            IO.File.Create(file).Dispose()
            ActiveConnection = New Global.System.Data.OleDb.OleDbConnection(connectString)
            ActiveConnection.Open()
        End Sub

        ''' <summary>The connection to the new database that Create leaves open.</summary>
        Public Property ActiveConnection As Global.System.Data.OleDb.OleDbConnection
    End Class

End Namespace
