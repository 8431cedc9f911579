Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic
Imports Mono.Data.Sqlite

' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0): turns the Jet SQL the programs
' send into SQLite SQL as it passes, and gives SQLite the Jet functions and LIKE it lacks.
' Jet dates are kept as 'yyyy-MM-dd HH:mm:ss' text in DATETIME columns (read back as DateTime).
Namespace Global.System.Data.OleDb

    Friend Module JetSql
        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Private Const STORED_DATE As String = "yyyy-MM-dd HH:mm:ss"

        ' Outside string literals: TOP n -> LIMIT n, #date# -> 'yyyy-MM-dd HH:mm:ss' compared as a
        ' date (JETDATE), True/False -> 1/0, LEFT( RIGHT( ISNULL( -> JLEFT( JRIGHT( JISNULL( (SQLite
        ' keywords), ? -> @p1, @p2... (marks gets their count), and on a saved query (view)
        ' Table.Column -> its column.
        Friend Function Translate(ByVal sql As String, ByVal db As SqliteConnection, ByRef marks As Integer) As String
            Dim parts() As String = Regex.Split(sql, "('(?:[^']|'')*')")
            Dim viewCols As HashSet(Of String) = ViewColumns(String.Join(" ", parts.Where(Function(p, i) i Mod 2 = 0)), db)
            Dim n As Integer = 0
            Dim sLimit As String = ""
            Dim top As Match = Regex.Match(parts(0), "^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s+(\d+)\s", RegexOptions.IgnoreCase)
            If top.Success Then
                parts(0) = top.Groups(1).Value & parts(0).Substring(top.Length)
                sLimit = " LIMIT " & top.Groups(2).Value
            End If
            For i As Integer = 0 To parts.Length - 1 Step 2
                Dim s As String = parts(i)
                If viewCols IsNot Nothing Then
                    s = Regex.Replace(s, "(?<![\w.])([A-Za-z_]\w*)\.(\w+)", _
                        Function(m) If(viewCols.Contains(m.Value), """" & m.Value & """", m.Groups(2).Value))
                End If
                s = Regex.Replace(s, "#([^#]*)#", Function(m) "'" & Date.Parse(m.Groups(1).Value, Inv).ToString(STORED_DATE, Inv) & "' COLLATE JETDATE")
                s = Regex.Replace(s, "\b(LEFT|RIGHT|ISNULL)\s*\(", "J$1(", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bTrue\b", "1", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bFalse\b", "0", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\?", Function(m)
                                              n += 1
                                              Return "@p" & n
                                          End Function)
                parts(i) = s
            Next
            marks = n
            Return String.Concat(parts) & sLimit
        End Function

        ' Jet names the columns of a saved query by table (Table.Column) as well; for a statement
        ' reading one view, the columns of that view (Nothing otherwise).
        Private Function ViewColumns(ByVal code As String, ByVal db As SqliteConnection) As HashSet(Of String)
            Dim m As Match = Regex.Match(code, "\bFROM\s+([^\s,()]+)\s*(WHERE\b|ORDER\b|GROUP\b|$)", RegexOptions.IgnoreCase)
            If Not m.Success Then Return Nothing
            Dim cols As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using cmd As New SqliteCommand("SELECT c.name FROM sqlite_master v, pragma_table_info(v.name) c WHERE v.type = 'view' AND v.name = @v", db)
                cmd.Parameters.AddWithValue("@v", m.Groups(1).Value)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        cols.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Return If(cols.Count = 0, Nothing, cols)
        End Function

        ' A parameter value as stored: dates in the one date form, Booleans as 1/0 like True/False.
        Friend Function ToStored(ByVal v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is Date Then Return CDate(v).ToString(STORED_DATE, Inv)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            Return v
        End Function

        ' Jet's LIKE pattern (% _ [abc] [a-z] [!abc], case ignored) as a regular expression.
        Friend Function LikeRegex(ByVal p As String) As Regex
            Dim sb As New StringBuilder("^")
            Dim i As Integer = 0
            While i < p.Length
                Dim j As Integer = If(p(i) = "["c, p.IndexOf("]"c, i + 2), -1)
                If p(i) = "%"c Then
                    sb.Append(".*")
                ElseIf p(i) = "_"c Then
                    sb.Append(".")
                ElseIf j > 0 Then
                    Dim sClass As String = p.Substring(i + 1, j - i - 1)
                    sb.Append(If(sClass.StartsWith("!") AndAlso sClass.Length > 1, "[^" & Regex.Escape(sClass.Substring(1)), "[" & Regex.Escape(sClass)) & "]")
                    i = j
                Else
                    sb.Append(Regex.Escape(p(i)))
                End If
                i += 1
            End While
            Return New Regex(sb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End Function
    End Module

    ' x LIKE pattern, with Jet's patterns (SQLite's LIKE has no [..] classes).
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLike
        Inherits SqliteFunction
        Private Shared ReadOnly Patterns As New Dictionary(Of String, Regex)

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull OrElse TypeOf args(1) Is DBNull Then Return DBNull.Value
            Dim re As Regex = Nothing
            SyncLock Patterns
                If Not Patterns.TryGetValue(CStr(args(0)), re) Then
                    re = LikeRegex(CStr(args(0)))
                    Patterns(CStr(args(0))) = re
                End If
            End SyncLock
            Return If(re.IsMatch(Convert.ToString(args(1), CultureInfo.InvariantCulture)), 1, 0)
        End Function
    End Class

    ' Jet compares a text with a date literal by taking the text as a date (LEFT(Date,10) =
    ' #2017/05/10#): two texts that are both dates compare as dates, others as texts.
    <SqliteFunction(Name:="JETDATE", FuncType:=FunctionType.Collation)>
    Friend Class JetDate
        Inherits SqliteFunction
        Public Overrides Function Compare(ByVal param1 As String, ByVal param2 As String) As Integer
            Dim d1, d2 As Date
            If Date.TryParse(param1, CultureInfo.InvariantCulture, DateTimeStyles.None, d1) AndAlso _
               Date.TryParse(param2, CultureInfo.InvariantCulture, DateTimeStyles.None, d2) Then Return d1.CompareTo(d2)
            Return String.CompareOrdinal(param1, param2)
        End Function
    End Class

    ' LEFT, RIGHT, MID on the text of a value. Jet compares such text with a number by value, so
    ' digits cut from a number come back as a number (LEFT(Bunrui1,1)=3).
    Friend MustInherit Class JetPart
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Dim s As String = Part(Convert.ToString(args(0), CultureInfo.InvariantCulture), args)
            If Not TypeOf args(0) Is String AndAlso Regex.IsMatch(s, "^-?\d{1,18}$") Then Return CLng(s)
            Return s
        End Function

        Protected MustOverride Function Part(ByVal s As String, ByVal args() As Object) As String
    End Class

    <SqliteFunction(Name:="jleft", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLeft
        Inherits JetPart
        Protected Overrides Function Part(ByVal s As String, ByVal args() As Object) As String
            Return Strings.Left(s, CInt(args(1)))
        End Function
    End Class

    <SqliteFunction(Name:="jright", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetRight
        Inherits JetPart
        Protected Overrides Function Part(ByVal s As String, ByVal args() As Object) As String
            Return Strings.Right(s, CInt(args(1)))
        End Function
    End Class

    <SqliteFunction(Name:="mid", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class JetMid
        Inherits JetPart
        Protected Overrides Function Part(ByVal s As String, ByVal args() As Object) As String
            Return Strings.Mid(s, CInt(args(1)), CInt(args(2)))
        End Function
    End Class

    <SqliteFunction(Name:="len", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetLen
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Return Convert.ToString(args(0), CultureInfo.InvariantCulture).Length
        End Function
    End Class

    ' STR(n): the number's text, with a leading space when it is not negative.
    <SqliteFunction(Name:="str", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Dim s As String = Convert.ToString(args(0), CultureInfo.InvariantCulture)
            Return If(s.StartsWith("-"), s, " " & s)
        End Function
    End Class

    <SqliteFunction(Name:="cstr", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetCStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Return Convert.ToString(args(0), CultureInfo.InvariantCulture)
        End Function
    End Class

    ' ISNULL(x) of Jet is a function; in SQLite ISNULL is an operator.
    <SqliteFunction(Name:="jisnull", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetIsNull
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return If(TypeOf args(0) Is DBNull, 1, 0)
        End Function
    End Class

End Namespace
