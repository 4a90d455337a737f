' Stands in for the Jet 4.0 OLE DB provider (Microsoft.Jet.OLEDB.4.0): the Jet functions and text
' rules that SQLite lacks. Mono.Data.Sqlite binds every class marked with SqliteFunction in the
' loaded assemblies to each connection it opens.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>Jet compares text without case, for all letters (SQLite's own NOCASE folds ASCII only).</summary>
    <SqliteFunction(Name:="NOCASE", FuncType:=FunctionType.Collation)>
    Friend NotInheritable Class JetNoCase
        Inherits SqliteFunction
        Public Overrides Function Compare(param1 As String, param2 As String) As Integer
            Return String.Compare(param1, param2, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    ''' <summary>LIKE without case for all letters, with %, _ and [list] as in Jet's ANSI-92 mode.</summary>
    <SqliteFunction(Name:="LIKE", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLike
        Inherits SqliteFunction
        Private ReadOnly Patterns As New Dictionary(Of String, Regex)

        Public Overrides Function Invoke(args() As Object) As Object
            If IsNull(args(0)) OrElse IsNull(args(1)) Then Return Nothing
            Dim pattern = Convert.ToString(args(0), CultureInfo.InvariantCulture)
            Dim rx As Regex = Nothing
            If Not Patterns.TryGetValue(pattern, rx) Then
                Dim sb As New Text.StringBuilder("^")
                Dim i = 0
                While i < pattern.Length
                    Dim c = pattern(i)
                    Dim close = If(c = "["c, pattern.IndexOf("]"c, i + 1), -1)
                    If c = "%"c Then
                        sb.Append(".*")
                    ElseIf c = "_"c Then
                        sb.Append(".")
                    ElseIf close > i Then
                        Dim body = pattern.Substring(i + 1, close - i - 1).Replace("\", "\\")
                        If body.StartsWith("!") Then body = "^" & body.Substring(1)
                        sb.Append("[").Append(body).Append("]")
                        i = close
                    Else
                        sb.Append(Regex.Escape(c.ToString()))
                    End If
                    i += 1
                End While
                rx = New Regex(sb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant Or RegexOptions.Singleline)
                Patterns(pattern) = rx
            End If
            Return If(rx.IsMatch(Convert.ToString(args(1), CultureInfo.CurrentCulture)), 1, 0)
        End Function

        Friend Shared Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function
    End Class

    ''' <summary>ISNUMERIC(x) as VB's IsNumeric in the current culture.</summary>
    <SqliteFunction(Name:="ISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetIsNumeric
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return If(Microsoft.VisualBasic.Information.IsNumeric(args(0)), 1, 0)
        End Function
    End Class

    ''' <summary>STRING(n, c): n times the first character of c (or the character with code c).</summary>
    <SqliteFunction(Name:="STRING", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetString
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If JetLike.IsNull(args(0)) OrElse JetLike.IsNull(args(1)) Then Return Nothing
            Dim c = If(TypeOf args(1) Is String, CStr(args(1))(0), ChrW(Convert.ToInt32(args(1))))
            Return New String(c, Convert.ToInt32(args(0)))
        End Function
    End Class

    ''' <summary>LEN(x): number of characters; Null stays Null.</summary>
    <SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLen
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If JetLike.IsNull(args(0)) Then Return Nothing
            Return Convert.ToString(args(0), CultureInfo.CurrentCulture).Length
        End Function
    End Class

End Namespace
