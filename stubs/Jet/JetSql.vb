' Stands in for the Jet 4.0 OLE DB provider (Microsoft.Jet.OLEDB.4.0): translates the Jet SQL
' that the program sends into SQLite SQL, and converts values the way Jet does.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    ''' <summary>Column types of one SQLite file: table -> (column -> declared type).</summary>
    Friend NotInheritable Class JetSchema
        Public ReadOnly Tables As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        ' Column name -> type over all tables; Nothing where tables disagree.
        Public ReadOnly Columns As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub Add(table As String, column As String, declType As String)
            If Not Tables.ContainsKey(table) Then Tables(table) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Tables(table)(column) = declType
            If Columns.ContainsKey(column) AndAlso JetSql.TypeClass(Columns(column)) <> JetSql.TypeClass(declType) Then
                Columns(column) = Nothing
            ElseIf Not Columns.ContainsKey(column) Then
                Columns(column) = declType
            End If
        End Sub
    End Class

    ''' <summary>The result of translating one statement.</summary>
    Friend NotInheritable Class JetStatement
        Public Sql As String
        ' Declared type of the column each ? is compared with or stored into, Nothing if unknown.
        Public ParamTypes As New List(Of String)
        Public NoOp As Boolean
        Public ChangesSchema As Boolean
    End Class

    Friend NotInheritable Class JetSql

        Private Enum K
            Space
            Word
            Str
            DateLit
            Param
            Sym
        End Enum

        Private Class Tok
            Public Kind As K
            Public Text As String
            Public ParamNo As Integer = -1
        End Class

        Private Shared ReadOnly StringFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "STRING", "TRIM", "LTRIM", "RTRIM", "UPPER", "LOWER", "SUBSTR", "REPLACE"}
        Private Shared ReadOnly CompareOps As New HashSet(Of String) From {"=", "<>", "<", ">", "<=", ">=", "!="}
        Private Shared ReadOnly IsoDate As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")
        Friend Const IsoFormat As String = "yyyy-MM-dd HH:mm:ss"

        ''' <summary>
        ''' Sorts a declared type into D(ate), N(umber, Double), I(nteger, Jet Long), B(oolean), T(ext),
        ''' or Nothing.
        ''' </summary>
        Public Shared Function TypeClass(declType As String) As String
            If String.IsNullOrEmpty(declType) Then Return Nothing
            Dim t = declType.ToUpperInvariant()
            If t.Contains("INT") OrElse t.StartsWith("COUNTER") Then Return "I"
            If t.Contains("DATE") OrElse t.Contains("TIME") Then Return "D"
            ' CURRENCY falls under N, so its values are stored and read back as Double, whereas
            ' the Jet provider returns Decimal for a Currency column.
            If t.Contains("DOUB") OrElse t.Contains("REAL") OrElse t.Contains("FLOA") OrElse t.Contains("NUMERIC") OrElse t.Contains("DECIMAL") OrElse t.Contains("CURRENCY") Then Return "N"
            If t.Contains("YESNO") OrElse t.Contains("BIT") OrElse t.Contains("BOOL") OrElse t.Contains("LOGICAL") Then Return "B"
            If t.Contains("TEXT") OrElse t.Contains("CHAR") OrElse t.Contains("MEMO") OrElse t.Contains("CLOB") Then Return "T"
            Return Nothing
        End Function

        Private Shared Function Tokenize(sql As String) As List(Of Tok)
            Dim toks As New List(Of Tok)
            Dim i = 0
            Dim params = 0
            While i < sql.Length
                Dim c = sql(i)
                Dim j = i + 1
                Dim kind = K.Sym
                If Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                    kind = K.Space
                ElseIf c = "'"c OrElse c = """"c Then
                    ' A doubled quote inside the literal stands for one quote.
                    While j < sql.Length
                        If sql(j) = c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = c Then j += 1 Else Exit While
                        End If
                        j += 1
                    End While
                    j = Math.Min(j + 1, sql.Length)
                    kind = K.Str
                ElseIf c = "#"c AndAlso sql.IndexOf("#"c, j) > 0 Then
                    j = sql.IndexOf("#"c, j) + 1
                    kind = K.DateLit
                ElseIf c = "["c AndAlso sql.IndexOf("]"c, j) > 0 Then
                    j = sql.IndexOf("]"c, j) + 1
                    kind = K.Word
                ElseIf c = "?"c Then
                    kind = K.Param
                ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse (sql(j) = "."c AndAlso Char.IsDigit(c)))
                        j += 1
                    End While
                    kind = K.Word
                ElseIf j < sql.Length AndAlso {"<>", "<=", ">=", "!=", "||"}.Contains(sql.Substring(i, 2)) Then
                    j += 1
                End If
                Dim t As New Tok With {.Kind = kind, .Text = sql.Substring(i, j - i)}
                If kind = K.Param Then t.ParamNo = params : params += 1
                toks.Add(t)
                i = j
            End While
            Return toks
        End Function

        ''' <summary>Translates one Jet statement for SQLite. Throws where Jet would refuse it.</summary>
        Public Shared Function Translate(sql As String, schema As JetSchema) As JetStatement
            Dim st As New JetStatement
            Dim t = Tokenize(sql)
            Dim sig = Enumerable.Range(0, t.Count).Where(Function(n) t(n).Kind <> K.Space).ToList()
            Dim W = Function(n As Integer) If(n >= 0 AndAlso n < sig.Count AndAlso t(sig(n)).Kind = K.Word, t(sig(n)).Text.ToUpperInvariant(), "")
            For Each p In t.Where(Function(x) x.Kind = K.Param) : st.ParamTypes.Add(Nothing) : Next

            ' Jet runs exactly one statement; only a closing ";" may follow it.
            Dim semi = sig.FindIndex(Function(n) t(n).Text = ";")
            If semi >= 0 AndAlso semi < sig.Count - 1 Then Throw New InvalidOperationException("Characters found after end of SQL statement.")

            Dim first = W(0)
            If first = "ALTER" AndAlso W(1) = "DATABASE" Then
                ' ALTER DATABASE PASSWORD: the SQLite files have no password.
                st.NoOp = True
                Return st
            End If

            ' Literals: #date# and "text" become SQLite text literals.
            For Each x In t
                If x.Kind = K.DateLit Then
                    x.Text = Quote(ParseDate(x.Text.Trim("#"c), CultureInfo.InvariantCulture).ToString(IsoFormat, CultureInfo.InvariantCulture))
                    x.Kind = K.Str
                ElseIf x.Kind = K.Str AndAlso x.Text.StartsWith("""") Then
                    x.Text = Quote(x.Text.Substring(1, Math.Max(0, x.Text.Length - 2)).Replace("""""", """"))
                End If
            Next

            If first = "CREATE" OrElse first = "ALTER" OrElse first = "DROP" Then
                st.ChangesSchema = True
                If first = "CREATE" AndAlso W(1) = "TABLE" Then
                    ' Column definitions sit between the outer brackets, separated by commas.
                    Dim depth = 0, segStart = -1
                    For n = 0 To sig.Count - 1
                        Dim s = t(sig(n)).Text
                        If s = "(" Then
                            depth += 1
                            If depth = 1 Then segStart = n + 1
                        ElseIf s = ")" OrElse (s = "," AndAlso depth = 1) Then
                            If depth = 1 Then MapColumn(t, sig, segStart, n - 1)
                            If s = ")" Then depth -= 1 Else segStart = n + 1
                        End If
                    Next
                ElseIf first = "ALTER" AndAlso W(3) = "ADD" Then
                    MapColumn(t, sig, If(W(4) = "COLUMN", 5, 4), sig.Count - 1)
                End If
            End If

            ' SELECT [DISTINCT] TOP n ... -> SELECT [DISTINCT] ... LIMIT n
            If first = "SELECT" Then
                Dim n = If(W(1) = "DISTINCT" OrElse W(1) = "ALL", 2, 1)
                If W(n) = "TOP" AndAlso W(n + 1) <> "" AndAlso W(n + 1).All(AddressOf Char.IsDigit) Then
                    Dim count = W(n + 1)
                    ' Jet itself runs SELECT TOP n PERCENT and returns that share of the rows.
                    ' This translation has no LIMIT form for it, so it refuses the statement.
                    If W(n + 2) = "PERCENT" Then Throw New NotSupportedException("SELECT TOP n PERCENT is not supported.")
                    t(sig(n)).Text = "" : t(sig(n + 1)).Text = ""
                    Dim last = sig.Count - 1
                    While last > 0 AndAlso t(sig(last)).Text = ";" : last -= 1 : End While
                    t(sig(last)).Text &= " LIMIT " & count
                End If
            End If

            ' The main table of the statement decides the column types first.
            Dim mainTable As Dictionary(Of String, String) = Nothing
            Dim tableAt = If(first = "INSERT", 2, If(first = "UPDATE", 1, sig.FindIndex(Function(n) t(n).Kind = K.Word AndAlso t(n).Text.Equals("FROM", StringComparison.OrdinalIgnoreCase)) + 1))
            If tableAt > 0 AndAlso tableAt < sig.Count Then schema.Tables.TryGetValue(Unbracket(t(sig(tableAt)).Text), mainTable)
            Dim colType = Function(n As Integer) As String
                             If n < 0 OrElse n >= sig.Count OrElse t(sig(n)).Kind <> K.Word Then Return Nothing
                             Dim name = Unbracket(t(sig(n)).Text)
                             Dim ty As String = Nothing
                             If mainTable IsNot Nothing AndAlso mainTable.TryGetValue(name, ty) Then Return ty
                             schema.Columns.TryGetValue(name, ty)
                             Return ty
                         End Function
            Dim conv = Sub(n As Integer, declType As String)
                           If n >= 0 AndAlso n < sig.Count Then Coerce(t(sig(n)), declType, st)
                       End Sub

            ' INSERT INTO t (columns) VALUES (values): each value takes its column's type.
            If first = "INSERT" AndAlso mainTable IsNot Nothing AndAlso sig.Count > 3 AndAlso t(sig(3)).Text = "(" Then
                Dim cols As New List(Of String)
                Dim n = 4
                While n < sig.Count AndAlso t(sig(n)).Text <> ")"
                    If t(sig(n)).Kind = K.Word Then cols.Add(Unbracket(t(sig(n)).Text))
                    n += 1
                End While
                If W(n + 1) = "VALUES" AndAlso n + 2 < sig.Count AndAlso t(sig(n + 2)).Text = "(" Then
                    n += 3
                    Dim col = 0
                    While n < sig.Count AndAlso col < cols.Count
                        Dim ty As String = Nothing
                        ' Only a value that is a single literal or ? is converted.
                        If n + 1 < sig.Count AndAlso {",", ")"}.Contains(t(sig(n + 1)).Text) AndAlso mainTable.TryGetValue(cols(col), ty) Then conv(n, ty)
                        Dim depth = 0
                        While n < sig.Count AndAlso Not (depth = 0 AndAlso {",", ")"}.Contains(t(sig(n)).Text))
                            If t(sig(n)).Text = "(" Then depth += 1
                            If t(sig(n)).Text = ")" Then depth -= 1
                            n += 1
                        End While
                        n += 1
                        col += 1
                    End While
                End If
            End If

            For n = 0 To sig.Count - 1
                Dim x = t(sig(n))
                If x.Kind = K.Sym AndAlso CompareOps.Contains(x.Text) Then
                    ' column = value, value = column (also SET column = value)
                    Dim ty = colType(n - 1)
                    If ty IsNot Nothing Then
                        conv(n + 1, ty)
                    Else
                        ty = colType(n + 1)
                        If ty IsNot Nothing AndAlso n > 0 Then conv(n - 1, ty)
                    End If
                ElseIf x.Kind = K.Word AndAlso (x.Text.Equals("BETWEEN", StringComparison.OrdinalIgnoreCase) OrElse x.Text.Equals("IN", StringComparison.OrdinalIgnoreCase)) Then
                    Dim ty = colType(If(W(n - 1) = "NOT", n - 2, n - 1))
                    If ty IsNot Nothing AndAlso W(n) = "BETWEEN" AndAlso W(n + 2) = "AND" Then
                        conv(n + 1, ty) : conv(n + 3, ty)
                    ElseIf ty IsNot Nothing AndAlso W(n) = "IN" AndAlso n + 1 < sig.Count AndAlso t(sig(n + 1)).Text = "(" Then
                        Dim m = n + 2
                        While m < sig.Count AndAlso t(sig(m)).Text <> ")"
                            If t(sig(m)).Text <> "," Then conv(m, ty)
                            m += 1
                        End While
                    End If
                ElseIf x.Kind = K.Sym AndAlso x.Text = "&" Then
                    ' Jet's & joins text.
                    x.Text = "||"
                ElseIf x.Kind = K.Sym AndAlso x.Text = "+" AndAlso IsText(t, sig, n - 1, -1, colType) AndAlso IsText(t, sig, n + 1, 1, colType) Then
                    ' Jet's + joins two texts.
                    x.Text = "||"
                End If
            Next

            st.Sql = String.Concat(t.Select(Function(x) x.Text))
            Return st
        End Function

        ''' <summary>Maps the Jet type of one column definition (tokens sig(a)..sig(b)) to SQLite.</summary>
        Private Shared Sub MapColumn(t As List(Of Tok), sig As List(Of Integer), a As Integer, b As Integer)
            If b < a + 1 Then Return
            Dim name = t(sig(a)).Text.ToUpperInvariant()
            If {"CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN"}.Contains(name) Then Return
            Dim typ = t(sig(a + 1))
            Dim u = typ.Text.ToUpperInvariant()
            Dim isCounter = (u = "COUNTER" OrElse u = "AUTOINCREMENT")
            If isCounter Then
                ' Jet numbers COUNTER itself; SQLite does that for INTEGER PRIMARY KEY AUTOINCREMENT.
                typ.Text = "INTEGER PRIMARY KEY AUTOINCREMENT"
            ElseIf u = "LONG" Then
                typ.Text = "INTEGER"
            ElseIf {"TEXT", "MEMO", "LONGTEXT", "VARCHAR", "CHAR"}.Contains(u) Then
                ' Jet compares text without case.
                If u = "MEMO" OrElse u = "LONGTEXT" Then typ.Text = "TEXT"
                Dim last = a + 1
                If last + 1 <= b AndAlso t(sig(last + 1)).Text = "(" Then
                    While last < b AndAlso t(sig(last)).Text <> ")" : last += 1 : End While
                End If
                t(sig(last)).Text &= " COLLATE NOCASE"
            End If
            For n = a + 2 To b
                Dim w = t(sig(n)).Text.ToUpperInvariant()
                If w = "WITH" AndAlso n < b AndAlso t(sig(n + 1)).Text.ToUpperInvariant().StartsWith("COMP") Then
                    t(sig(n)).Text = "" : t(sig(n + 1)).Text = ""
                ElseIf isCounter AndAlso (w = "PRIMARY" OrElse w = "KEY") Then
                    t(sig(n)).Text = ""
                ElseIf isCounter AndAlso w = "CONSTRAINT" AndAlso n < b Then
                    t(sig(n)).Text = "" : t(sig(n + 1)).Text = ""
                End If
            Next
        End Sub

        ''' <summary>Whether the operand next to a + (dir -1: left, +1: right) is text.</summary>
        Private Shared Function IsText(t As List(Of Tok), sig As List(Of Integer), n As Integer, dir As Integer, colType As Func(Of Integer, String)) As Boolean
            If n < 0 OrElse n >= sig.Count Then Return False
            Dim x = t(sig(n))
            If x.Kind = K.Str Then Return True
            If x.Kind = K.Word Then
                If TypeClass(colType(n)) = "T" Then Return True
                Return dir > 0 AndAlso StringFunctions.Contains(x.Text) AndAlso n + 1 < sig.Count AndAlso t(sig(n + 1)).Text = "("
            End If
            If dir < 0 AndAlso x.Text = ")" Then
                ' Find the opening bracket and the function name before it.
                Dim depth = 0
                For m = n To 0 Step -1
                    If t(sig(m)).Text = ")" Then depth += 1
                    If t(sig(m)).Text = "(" Then depth -= 1
                    If depth = 0 Then Return m > 0 AndAlso StringFunctions.Contains(t(sig(m - 1)).Text)
                Next
            End If
            Return False
        End Function

        ''' <summary>A text literal becomes a literal of the column's type; a ? remembers the type.</summary>
        Private Shared Sub Coerce(x As Tok, declType As String, st As JetStatement)
            If x.Kind = K.Param Then
                st.ParamTypes(x.ParamNo) = declType
            ElseIf x.Kind = K.Str AndAlso x.Text.StartsWith("'") Then
                Dim v = ToColumnValue(x.Text.Substring(1, x.Text.Length - 2).Replace("''", "'"), declType)
                If TypeOf v Is Double Then
                    x.Text = CDbl(v).ToString("R", CultureInfo.InvariantCulture)
                ElseIf TypeOf v Is Integer Then
                    x.Text = CInt(v).ToString(CultureInfo.InvariantCulture)
                ElseIf TypeClass(declType) = "D" Then
                    x.Text = Quote(CStr(v))
                End If
            End If
        End Sub

        Private Shared Function Quote(s As String) As String
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        Private Shared Function Unbracket(s As String) As String
            Return s.TrimStart("["c).TrimEnd("]"c)
        End Function

        Private Shared Function Mismatch() As Exception
            Return New InvalidCastException("Data type mismatch in criteria expression.")
        End Function

        Private Shared Function ParseDate(s As String, culture As CultureInfo) As Date
            Dim d As Date
            If Date.TryParse(s.Trim(), culture, DateTimeStyles.None, d) OrElse Date.TryParse(s.Trim(), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            Throw Mismatch()
        End Function

        Private Shared Function ToNumber(v As Object) As Double
            If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
            If TypeOf v Is Date Then Return CDate(v).ToOADate()
            If TypeOf v Is String Then
                Dim s = CStr(v).Trim()
                Dim d As Double
                If Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then Return d
                If s.Equals("True", StringComparison.OrdinalIgnoreCase) Then Return -1
                If s.Equals("False", StringComparison.OrdinalIgnoreCase) Then Return 0
                Throw Mismatch()
            End If
            Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Converts a value as Jet does when it is stored into, or compared with, a column of the
        ''' given declared type. Strings are read in the current culture (de-DE: "1,5", "14.07.2025 10:00:00").
        ''' Dates become ISO text, Yes/No becomes 1/0, Long becomes Integer.
        ''' </summary>
        Public Shared Function ToColumnValue(v As Object, declType As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Select Case TypeClass(declType)
                Case "D"
                    Dim d As Date
                    If TypeOf v Is Date Then
                        d = CDate(v)
                    ElseIf TypeOf v Is String Then
                        d = ParseDate(CStr(v), CultureInfo.CurrentCulture)
                    Else
                        d = Date.FromOADate(ToNumber(v))
                    End If
                    Return d.ToString(IsoFormat, CultureInfo.InvariantCulture)
                Case "N"
                    Return ToNumber(v)
                Case "I"
                    Return CInt(Math.Round(ToNumber(v)))
                Case "B"
                    If TypeOf v Is String AndAlso CStr(v).Trim().Equals("False", StringComparison.OrdinalIgnoreCase) Then Return 0
                    Return If(ToNumber(v) <> 0, 1, 0)
                Case "T"
                    Return Convert.ToString(v, CultureInfo.CurrentCulture)
            End Select
            If TypeOf v Is Date Then Return CDate(v).ToString(IsoFormat, CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            If TypeOf v Is Single OrElse TypeOf v Is Decimal Then Return Convert.ToDouble(v)
            Return v
        End Function

        ''' <summary>Converts a value read from SQLite to what Jet returns for the declared type.</summary>
        Public Shared Function FromColumnValue(v As Object, declType As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Dim cls = TypeClass(declType)
            If TypeOf v Is Long AndAlso (cls = "I" OrElse cls Is Nothing) AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            If cls = "N" AndAlso (TypeOf v Is Long OrElse TypeOf v Is Integer) Then Return Convert.ToDouble(v)
            If cls = "B" AndAlso Not TypeOf v Is Boolean AndAlso Not TypeOf v Is String Then Return Convert.ToDouble(v) <> 0
            If TypeOf v Is String AndAlso (cls = "D" OrElse (cls Is Nothing AndAlso IsoDate.IsMatch(CStr(v)))) Then
                Dim d As Date
                If Date.TryParseExact(CStr(v), IsoFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            End If
            Return v
        End Function

        ''' <summary>The .NET type a column of the declared type reads as, Nothing if unknown.</summary>
        Public Shared Function FieldType(declType As String) As Type
            Select Case TypeClass(declType)
                Case "D" : Return GetType(Date)
                Case "N" : Return GetType(Double)
                Case "I" : Return GetType(Integer)
                Case "B" : Return GetType(Boolean)
                Case "T" : Return GetType(String)
            End Select
            Return Nothing
        End Function

        ''' <summary>The Data Source of an OLE DB connection string.</summary>
        Public Shared Function DataSourceOf(connectionString As String) As String
            Dim b As New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Dim v As Object = Nothing
            If Not b.TryGetValue("Data Source", v) Then Throw New ArgumentException("The connection string has no Data Source.")
            Return CStr(v)
        End Function
    End Class

End Namespace
