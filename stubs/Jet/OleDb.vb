' Stands in for the Jet 4.0 OLE DB provider (Microsoft.Jet.OLEDB.4.0) behind System.Data.OleDb,
' which Mono does not implement. Only the members the program calls exist. The work goes to
' SQLite through Mono.Data.Sqlite: the Data Source (the .mdb name) is the SQLite file; Provider,
' password and Mode are dropped.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Implements IDisposable

        Private _db As SqliteConnection
        Private _schema As JetSchema

        ' Mono.Data.Sqlite binds registered functions to each connection it opens. Its own search of
        ' the loaded assemblies may already have found them; registering twice does no harm.
        Shared Sub New()
            For Each f In {GetType(JetNoCase), GetType(JetLike), GetType(JetIsNumeric), GetType(JetString), GetType(JetLen)}
                SqliteFunction.RegisterFunction(f)
            Next
        End Sub

        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            If _db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim file = JetSql.DataSourceOf(ConnectionString)
            If Not IO.File.Exists(file) Then
                ' Jet finds the file whatever the case of its name (for example "protokoll.mdb").
                Dim dir = Path.GetDirectoryName(Path.GetFullPath(file))
                If Directory.Exists(dir) Then
                    For Each f In Directory.GetFiles(dir)
                        If String.Equals(Path.GetFileName(f), Path.GetFileName(file), StringComparison.OrdinalIgnoreCase) Then file = f : Exit For
                    Next
                End If
            End If
            If Not IO.File.Exists(file) Then Throw New FileNotFoundException("Could not find file '" & file & "'.", file)
            Dim db As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = file, .FailIfMissing = True}.ToString())
            db.Open()
            _db = db
        End Sub

        Public Sub Close()
            If _db IsNot Nothing Then _db.Dispose()
            _db = Nothing
            _schema = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ' SQLite keeps one transaction per connection, so every command on it takes part.
        Public Function BeginTransaction() As OleDbTransaction
            If _db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Return New OleDbTransaction(_db.BeginTransaction())
        End Function

        Friend ReadOnly Property IsOpen As Boolean
            Get
                Return _db IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Translates and runs a command. The whole result is read at once, so no SQLite statement
        ''' (and no lock on the file) outlives the call, even when a reader is never closed.
        ''' Returns Nothing for a statement that SQLite does not need (ALTER DATABASE PASSWORD).
        ''' </summary>
        Friend Function Execute(command As OleDbCommand) As OleDbDataReader
            If _db Is Nothing Then Throw New InvalidOperationException("The command requires an open and available connection.")
            If _schema Is Nothing Then _schema = LoadSchema()
            Dim st = JetSql.Translate(command.CommandText, _schema)
            If st.ChangesSchema Then _schema = Nothing
            If st.NoOp Then Return Nothing
            Using cmd As New SqliteCommand(st.Sql, _db)
                ' Jet binds parameters by position; their names do not matter.
                For n = 0 To st.ParamTypes.Count - 1
                    If n >= command.Parameters.Items.Count Then Throw New InvalidOperationException("No value given for one or more required parameters.")
                    Dim p = command.Parameters.Items(n)
                    Dim v = p.Value
                    If p.OleDbType = OleDbType.Integer AndAlso Not JetLike.IsNull(v) Then v = Convert.ToInt32(v)
                    cmd.Parameters.Add(New SqliteParameter With {.Value = JetSql.ToColumnValue(v, st.ParamTypes(n))})
                Next
                Using r = cmd.ExecuteReader()
                    Return New OleDbDataReader(r)
                End Using
            End Using
        End Function

        Private Function LoadSchema() As JetSchema
            Dim s As New JetSchema
            Dim tables As New List(Of String)
            Using c As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite%'", _db), r = c.ExecuteReader()
                While r.Read() : tables.Add(r.GetString(0)) : End While
            End Using
            For Each t In tables
                Using c As New SqliteCommand("PRAGMA table_info(""" & t.Replace("""", """""") & """)", _db), r = c.ExecuteReader()
                    While r.Read() : s.Add(t, r.GetString(1), r.GetString(2)) : End While
                End Using
            Next
            Return s
        End Function
    End Class

    Public NotInheritable Class OleDbTransaction
        Private ReadOnly _tx As SqliteTransaction

        Friend Sub New(tx As SqliteTransaction)
            _tx = tx
        End Sub

        Public Sub Commit()
            _tx.Commit()
        End Sub

        Public Sub Rollback()
            _tx.Rollback()
        End Sub
    End Class

    Public Enum OleDbType
        [Integer] = 3
    End Enum

    Public NotInheritable Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
        ''' <summary>
        ''' The type stays Nothing unless it is set through Add, whereas the real OleDbParameter
        ''' infers a type from Value. The only type that changes binding here is OleDbType.Integer,
        ''' which converts the value with Convert.ToInt32 before it is bound.
        ''' </summary>
        Public Property OleDbType As OleDbType?
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Items.Add(p)
            Return p
        End Function

        Public Function Add(parameterName As String, oleDbType As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .OleDbType = oleDbType}
            Items.Add(p)
            Return p
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub
    End Class

    Public NotInheritable Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        ''' <summary>
        ''' The Transaction property is stored but never read. The real OleDbCommand throws
        ''' InvalidOperationException when its connection has a pending transaction that is not
        ''' assigned here. In this stub, every command on the connection joins the SQLite
        ''' transaction anyway.
        ''' </summary>
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Private Function Run() As OleDbDataReader
            If Connection Is Nothing Then Throw New InvalidOperationException("The command has no connection.")
            Return Connection.Execute(Me)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim r = Run()
            If r Is Nothing Then Throw New InvalidOperationException("The statement returns no rows.")
            Return r
        End Function

        Public Function ExecuteNonQuery() As Integer
            Dim r = Run()
            Return If(r Is Nothing, 0, r.RecordsAffected)
        End Function

        ''' <summary>The first column of the first row; Nothing when there is none (as for UPDATE).</summary>
        Public Function ExecuteScalar() As Object
            Dim r = Run()
            If r Is Nothing OrElse r.FieldCount = 0 OrElse Not r.Read() Then Return Nothing
            Return r(0)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public NotInheritable Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly _names As New List(Of String)
        Private ReadOnly _types As New List(Of String)
        Private ReadOnly _ordinals As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _rows As New List(Of Object())
        Private _row As Integer = -1
        Friend ReadOnly RecordsAffected As Integer

        ''' <summary>Reads all rows, with the values as Jet returns them: Date, Boolean, Double, Integer, String or DBNull.</summary>
        Friend Sub New(r As SqliteDataReader)
            For i = 0 To r.FieldCount - 1
                _names.Add(r.GetName(i))
                _types.Add(r.GetDataTypeName(i))
                If Not _ordinals.ContainsKey(r.GetName(i)) Then _ordinals(r.GetName(i)) = i
            Next
            While r.Read()
                Dim row(r.FieldCount - 1) As Object
                For i = 0 To row.Length - 1
                    Dim v As Object = DBNull.Value
                    If Not r.IsDBNull(i) Then
                        Try
                            v = r.GetValue(i)
                        Catch ex As FormatException
                            v = r.GetString(i)
                        End Try
                    End If
                    row(i) = JetSql.FromColumnValue(v, _types(i))
                Next
                _rows.Add(row)
            End While
            r.Close()
            RecordsAffected = r.RecordsAffected
        End Sub

        Public Function Read() As Boolean
            ' Close only moves the position past the last row, so Read after Close returns False.
            ' The real OleDbDataReader throws InvalidOperationException on a closed reader.
            If _row < _rows.Count Then _row += 1
            Return _row < _rows.Count
        End Function

        Public Sub Close()
            _row = _rows.Count
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>The value of a column by name, ignoring case.</summary>
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Dim i As Integer
                If Not _ordinals.TryGetValue(name, i) Then Throw New IndexOutOfRangeException(name)
                Return Item(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                If _row < 0 OrElse _row >= _rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return _rows(_row)(ordinal)
            End Get
        End Property

        ''' <summary>
        ''' FieldCount, GetName and GetFieldType are Friend here, so only the stub's own classes can
        ''' call them. On the real OleDbDataReader they are public.
        ''' </summary>
        Friend ReadOnly Property FieldCount As Integer
            Get
                Return _names.Count
            End Get
        End Property

        Friend Function GetName(ordinal As Integer) As String
            Return _names(ordinal)
        End Function

        Friend Function GetFieldType(ordinal As Integer) As Type
            Return JetSql.FieldType(_types(ordinal))
        End Function

        ''' <summary>One row per column with ColumnName, ColumnOrdinal and DataType.</summary>
        Public Function GetSchemaTable() As DataTable
            ' The real provider's schema table also has further columns such as ColumnSize and
            ' AllowDBNull. Code that reads those columns finds them missing here.
            Dim t As New DataTable("SchemaTable")
            t.Columns.Add("ColumnName", GetType(String))
            t.Columns.Add("ColumnOrdinal", GetType(Integer))
            t.Columns.Add("DataType", GetType(Type))
            For i = 0 To FieldCount - 1
                t.Rows.Add(GetName(i), i, If(GetFieldType(i), GetType(Object)))
            Next
            Return t
        End Function
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly _cmd As OleDbCommand

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            _cmd = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ''' <summary>Adds the result's columns and rows to the table; opens and closes a closed connection.</summary>
        Public Function Fill(dataTable As DataTable) As Integer
            Dim opened = Not _cmd.Connection.IsOpen
            If opened Then _cmd.Connection.Open()
            Dim r As OleDbDataReader
            Try
                r = _cmd.ExecuteReader()
            Finally
                If opened Then _cmd.Connection.Close()
            End Try
            Dim names As New List(Of String)
            For i = 0 To r.FieldCount - 1
                ' Repeated names get a number, as in "Datum", "Datum1".
                Dim name = r.GetName(i), k = 0
                While names.Contains(name, StringComparer.OrdinalIgnoreCase)
                    k += 1 : name = r.GetName(i) & k
                End While
                names.Add(name)
            Next
            Dim rows As New List(Of Object())
            While r.Read()
                rows.Add(Enumerable.Range(0, names.Count).Select(Function(i) r(i)).ToArray())
            End While
            For i = 0 To names.Count - 1
                If dataTable.Columns.Contains(names(i)) Then Continue For
                ' An expression column takes the type of its values.
                Dim ty = r.GetFieldType(i)
                If ty Is Nothing Then
                    For Each row In rows
                        If TypeOf row(i) Is DBNull Then Continue For
                        ty = If(ty Is Nothing OrElse ty Is row(i).GetType(), row(i).GetType(), GetType(Object))
                    Next
                End If
                dataTable.Columns.Add(names(i), If(ty, GetType(String)))
            Next
            dataTable.BeginLoadData()
            For Each row In rows
                Dim dr = dataTable.NewRow()
                For i = 0 To names.Count - 1 : dr(names(i)) = row(i) : Next
                dataTable.Rows.Add(dr)
            Next
            dataTable.EndLoadData()
            Return rows.Count
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
