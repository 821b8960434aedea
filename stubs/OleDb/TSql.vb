' STAND-IN (part of stubs/OleDb): carries the T-SQL that the TurboDoc jobs send over to SQLite, with
' SQL Server's meaning, and gives SQLite the T-SQL functions they call. Only what the jobs use:
' TOP n, ISNULL, GETDATE(), CONVERT(type, d, style), CAST(... AS nvarchar(MAX)), YEAR/MONTH/DAY,
' PATINDEX, LEN, LEFT/RIGHT, + between strings, TRUNCATE TABLE, DELETE <table> WHERE, <db>.dbo.<table>,
' 'MM-dd-yyyy[ HH:mm:ss]' date literals, PRIMARY KEY CLUSTERED, text columns compared without case.
Namespace Global.System.Data.OleDb

    Friend Module TSqlTranslator

        Private ReadOnly rxToken As New Text.RegularExpressions.Regex(
            "'(?:[^']|'')*'|\[[^\]]*\]|""[^""]*""|[A-Za-z_@#][\w@#$]*|\d+(?:\.\d+)?|\s+|--[^\n]*|.",
            Text.RegularExpressions.RegexOptions.Compiled)
        Private ReadOnly rxDate As New Text.RegularExpressions.Regex(
            "^'(\d{1,2})-(\d{1,2})-(\d{4})(?: (\d{1,2})[:.](\d{2})(?:[:.](\d{2}))?)?'$")
        Private ReadOnly aTextTypes() As String = {"VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT", "NTEXT"}

        ''' <summary>Returns the SQLite text of sSql; the databases named as db.dbo.table go to lDatabases.</summary>
        Public Function Translate(ByVal sSql As String, ByVal lDatabases As List(Of String)) As String
            Dim t As New List(Of String)
            For Each m As Text.RegularExpressions.Match In rxToken.Matches(If(sSql, ""))
                t.Add(m.Value)
            Next
            Dim n As Integer = t.Count
            Dim depth(n) As Integer
            Dim d As Integer = 0
            For i As Integer = 0 To n - 1
                If t(i) = ")" Then d -= 1
                depth(i) = d
                If t(i) = "(" Then d += 1
            Next
            Dim suffix(n) As String
            Dim bCreateTable As Boolean = False
            QualifyOrderBy(t, depth)

            For i As Integer = 0 To n - 1
                Dim w As String = t(i).ToUpperInvariant()
                Dim p As Integer = Prev(t, i), nx As Integer = NextTok(t, i)
                Dim sPrev As String = If(p >= 0, t(p).ToUpperInvariant(), "")
                Dim sNext As String = If(nx < n, t(nx).ToUpperInvariant(), "")
                Select Case True
                    Case w = ";"
                        bCreateTable = False
                    Case w = "TABLE" AndAlso sPrev = "CREATE"
                        bCreateTable = True
                    Case w = "ISNULL" AndAlso sNext = "("
                        t(i) = "IFNULL"
                    Case (w = "LEFT" OrElse w = "RIGHT") AndAlso sNext = "("
                        ' LEFT and RIGHT are join words to SQLite: the functions go under another name.
                        t(i) = "TSQL_" & w
                    Case w = "TRUNCATE" AndAlso sNext = "TABLE"
                        t(i) = "DELETE" : t(nx) = "FROM"
                    Case w = "DELETE" AndAlso nx < n AndAlso sNext <> "FROM" AndAlso IsWord(t(nx))
                        t(i) = "DELETE FROM"
                    Case bCreateTable AndAlso w = "CONSTRAINT" AndAlso sPrev <> "," AndAlso sPrev <> "(" AndAlso
                         Array.IndexOf({"PRIMARY", "UNIQUE", "FOREIGN", "CHECK"}, t(NextTok(t, nx)).ToUpperInvariant()) >= 0
                        ' SQL Server takes a table constraint without the comma before it; SQLite needs it.
                        t(i) = ", CONSTRAINT"
                    Case w = "CLUSTERED" OrElse w = "NONCLUSTERED"
                        t(i) = ""
                    Case w = "N" AndAlso i + 1 < n AndAlso t(i + 1).StartsWith("'")
                        t(i) = ""
                    Case w = "CONVERT" AndAlso sNext = "("
                        ' The target type becomes a text argument of the CONVERT function.
                        Dim k As Integer = NextTok(t, nx)
                        If k < n AndAlso IsWord(t(k)) Then
                            Dim k2 As Integer = NextTok(t, k)
                            If k2 < n AndAlso t(k2) = "(" Then
                                Dim k3 As Integer = k2
                                Do While k3 < n AndAlso t(k3) <> ")"
                                    t(k) &= t(k3) : t(k3) = "" : k3 += 1
                                Loop
                                If k3 < n Then t(k) &= ")" : t(k3) = ""
                            End If
                            t(k) = "'" & t(k) & "'"
                        End If
                    Case w = "MAX" AndAlso sPrev = "(" AndAlso sNext = ")" AndAlso p > 0 AndAlso Array.IndexOf(aTextTypes, t(Prev(t, p)).ToUpperInvariant()) >= 0
                        t(p) = "" : t(i) = "" : t(nx) = ""
                    Case w = "TOP" AndAlso (sPrev = "SELECT" OrElse sPrev = "DISTINCT") AndAlso nx < n AndAlso IsNumeric(t(nx))
                        ' SELECT TOP n ... becomes SELECT ... LIMIT n, at the end of that SELECT.
                        Dim k As Integer = nx + 1
                        Do While k < n AndAlso Not (depth(k) < depth(i) OrElse (t(k) = ";" AndAlso depth(k) = depth(i)))
                            k += 1
                        Loop
                        suffix(k) &= " LIMIT " & t(nx) & " "
                        t(i) = "" : t(nx) = ""
                    Case w = "DBO" AndAlso sNext = "." AndAlso nx = i + 1
                        ' db.dbo.table becomes db.table (the database is attached), dbo.table becomes table.
                        If i >= 2 AndAlso t(i - 1) = "." AndAlso IsWord(t(i - 2)) Then
                            lDatabases.Add(t(i - 2).Trim("["c, "]"c))
                            t(i) = "" : t(i - 1) = ""
                        Else
                            t(i) = "" : t(nx) = ""
                        End If
                    ' The + sign becomes || only beside a string literal, END or CASE. Between two
                    ' text columns it stays +, which SQLite treats as numeric addition, whereas
                    ' SQL Server joins the two strings.
                    Case w = "+" AndAlso (sPrev.StartsWith("'") OrElse sNext.StartsWith("'") OrElse sPrev = "END" OrElse sNext = "CASE")
                        t(i) = "||"
                    Case w.StartsWith("'") AndAlso rxDate.IsMatch(t(i))
                        Dim m = rxDate.Match(t(i))
                        t(i) = "'" & m.Groups(3).Value & "-" & m.Groups(1).Value.PadLeft(2, "0"c) & "-" & m.Groups(2).Value.PadLeft(2, "0"c)
                        If m.Groups(4).Success Then t(i) &= " " & m.Groups(4).Value.PadLeft(2, "0"c) & ":" & m.Groups(5).Value & ":" & If(m.Groups(6).Success, m.Groups(6).Value, "00")
                        t(i) &= "'"
                    Case bCreateTable AndAlso Array.IndexOf(aTextTypes, w) >= 0 AndAlso sPrev <> "("
                        ' Text columns compare without case, as with SQL Server's default collation.
                        Dim k As Integer = i
                        If sNext = "(" Then
                            k = nx
                            Do While k < n - 1 AndAlso t(k) <> ")"
                                k += 1
                            Loop
                        End If
                        ' SQLite's NOCASE folds only ASCII letters, so accented letters still
                        ' compare with case, unlike a case-insensitive collation in SQL Server.
                        suffix(k + 1) = " COLLATE NOCASE" & suffix(k + 1)
                End Select
            Next

            Dim sb As New Text.StringBuilder()
            For i As Integer = 0 To n
                sb.Append(suffix(i))
                If i < n Then sb.Append(t(i))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' SQL Server binds a bare name in ORDER BY to the select list first: "SELECT D.NumProt ... ORDER BY
        ''' [NumProt]" sorts by D.NumProt even when another table of the FROM has a NumProt too.
        ''' </summary>
        Private Sub QualifyOrderBy(ByVal t As List(Of String), ByVal depth() As Integer)
            Dim iSelect As Integer = -1, iFrom As Integer = -1, iOrder As Integer = -1
            For i As Integer = 0 To t.Count - 1
                If depth(i) <> 0 Then Continue For
                Dim w As String = t(i).ToUpperInvariant()
                If w = ";" Then Exit For
                If w = "SELECT" AndAlso iSelect < 0 Then iSelect = i
                If w = "FROM" AndAlso iSelect >= 0 AndAlso iFrom < 0 Then iFrom = i
                If w = "ORDER" AndAlso iFrom >= 0 Then iOrder = i
            Next
            If iOrder < 0 Then Return
            Dim oNames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim lItem As New List(Of String)
            For i As Integer = iSelect + 1 To iFrom
                If i = iFrom OrElse (t(i) = "," AndAlso depth(i) = 0) Then
                    If lItem.Count = 3 AndAlso lItem(1) = "." Then oNames(lItem(2).Trim("["c, "]"c)) = String.Concat(lItem)
                    lItem.Clear()
                ElseIf t(i).Trim() <> "" Then
                    lItem.Add(t(i))
                End If
            Next
            For i As Integer = iOrder + 1 To t.Count - 1
                If t(i) = ";" Then Exit For
                Dim p As Integer = Prev(t, i), nx As Integer = NextTok(t, i)
                Dim sQualified As String = Nothing
                If IsWord(t(i)) AndAlso (p < 0 OrElse t(p) <> ".") AndAlso (nx >= t.Count OrElse (t(nx) <> "." AndAlso t(nx) <> "(")) AndAlso
                   oNames.TryGetValue(t(i).Trim("["c, "]"c), sQualified) Then t(i) = sQualified
            Next
        End Sub

        Private Function IsWord(ByVal s As String) As Boolean
            Return s.Length > 0 AndAlso (Char.IsLetter(s(0)) OrElse s(0) = "_"c OrElse s(0) = "["c)
        End Function

        Private Function Prev(ByVal t As List(Of String), ByVal i As Integer) As Integer
            i -= 1
            Do While i >= 0 AndAlso (t(i).Trim() = "")
                i -= 1
            Loop
            Return i
        End Function

        Private Function NextTok(ByVal t As List(Of String), ByVal i As Integer) As Integer
            i += 1
            Do While i < t.Count AndAlso (t(i).Trim() = "")
                i += 1
            Loop
            Return i
        End Function
    End Module

    ''' <summary>The T-SQL functions that SQLite lacks, registered for every connection.</summary>
    Friend Module TSqlFunctions
        Public Sub Register()
            For Each oType As Type In {GetType(FnGetDate), GetType(FnLen), GetType(FnYear), GetType(FnMonth), GetType(FnDay), GetType(FnPatIndex), GetType(FnConvert), GetType(FnLeft), GetType(FnRight)}
                Mono.Data.Sqlite.SqliteFunction.RegisterFunction(oType)
            Next
        End Sub

        Friend Function ToDate(ByVal v As Object, ByRef dValue As Date) As Boolean
            If v Is Nothing OrElse IsDBNull(v) Then Return False
            If TypeOf v Is Date Then dValue = CDate(v) : Return True
            Return Date.TryParse(v.ToString(), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dValue)
        End Function
    End Module

    <Mono.Data.Sqlite.SqliteFunctionAttribute(Name:="GETDATE", Arguments:=0, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Public Class FnGetDate
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' Returns text to the second, without milliseconds, where SQL Server's GETDATE returns
            ' a datetime that has them.
            Return Now.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunctionAttribute(Name:="LEN", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Public Class FnLen
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Return CLng(Convert.ToString(args(0), Globalization.CultureInfo.InvariantCulture).TrimEnd(" "c).Length)
        End Function
    End Class

    Public MustInherit Class FnDatePart
        Inherits Mono.Data.Sqlite.SqliteFunction
        Protected MustOverride Function Part(ByVal d As Date) As Integer
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Date
            ' Text that is not a date gives NULL here, where SQL Server's YEAR, MONTH and DAY
            ' raise a conversion error.
            If Not ToDate(args(0), d) Then Return DBNull.Value
            Return CLng(Part(d))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunctionAttribute(Name:="YEAR", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Public Class FnYear
        Inherits FnDatePart
        Protected Overrides Function Part(ByVal d As Date) As Integer
            Return d.Year
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunctionAttribute(Name:="MONTH", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Public Class FnMonth
        Inherits FnDatePart
        Protected Overrides Function Part(ByVal d As Date) As Integer
            Return d.Month
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunctionAttribute(Name:="DAY", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Public Class FnDay
        Inherits FnDatePart
        Protected Overrides Function Part(ByVal d As Date) As Integer
            Return d.Day
        End Function
    End Class

    ''' <summary>LEFT(text, n) and RIGHT(text, n).</summary>
    Public MustInherit Class FnSide
        Inherits Mono.Data.Sqlite.SqliteFunction
        Protected MustOverride Function Side(ByVal s As String, ByVal n As Integer) As String
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            ' A NULL length throws here, since Convert.ToInt32 fails on DBNull, where SQL Server's
            ' LEFT and RIGHT return NULL.
            Return Side(args(0).ToString(), Convert.ToInt32(args(1)))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunctionAttribute(Name:="TSQL_LEFT", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Public Class FnLeft
        Inherits FnSide
        Protected Overrides Function Side(ByVal s As String, ByVal n As Integer) As String
            Return Microsoft.VisualBasic.Left(s, n)
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunctionAttribute(Name:="TSQL_RIGHT", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Public Class FnRight
        Inherits FnSide
        Protected Overrides Function Side(ByVal s As String, ByVal n As Integer) As String
            Return Microsoft.VisualBasic.Right(s, n)
        End Function
    End Class

    ''' <summary>PATINDEX('%pattern%', text): 1-based start of the first match, 0 when none; case is ignored.</summary>
    <Mono.Data.Sqlite.SqliteFunctionAttribute(Name:="PATINDEX", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Public Class FnPatIndex
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Dim sPattern As String = args(0).ToString()
            Dim sRx As New Text.StringBuilder()
            If Not sPattern.StartsWith("%") Then sRx.Append("^")
            For Each c As Char In sPattern.Trim("%"c)
                Select Case c
                    Case "%"c : sRx.Append(".*?")
                    Case "_"c : sRx.Append(".")
                    ' Brackets are escaped as literal characters, so this stub lacks the [set] and
                    ' [^set] wildcards of SQL Server's PATINDEX. Case is always ignored here,
                    ' whatever the collation.
                    Case Else : sRx.Append(Text.RegularExpressions.Regex.Escape(c))
                End Select
            Next
            If Not sPattern.EndsWith("%") Then sRx.Append("$")
            Dim m = Text.RegularExpressions.Regex.Match(args(1).ToString(), sRx.ToString(), Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
            Return If(m.Success, CLng(m.Index + 1), 0L)
        End Function
    End Class

    ''' <summary>CONVERT('type', value[, style]): text; style 3 gives dd/mm/yy and 103 dd/mm/yyyy for a date.</summary>
    <Mono.Data.Sqlite.SqliteFunctionAttribute(Name:="CONVERT", Arguments:=-1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Public Class FnConvert
        Inherits Mono.Data.Sqlite.SqliteFunction
        ''' <summary>
        ''' The target type in args(0) is ignored, and any non-NULL result is text, where SQL
        ''' Server's CONVERT returns the named type. Only date styles 3 and 103 are formatted; any
        ''' other style gives the value's invariant text.
        ''' </summary>
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args.Length < 2 OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Dim d As Date
            If args.Length > 2 AndAlso ToDate(args(1), d) Then
                Select Case Convert.ToInt32(args(2))
                    Case 3 : Return d.ToString("dd/MM/yy", Globalization.CultureInfo.InvariantCulture)
                    Case 103 : Return d.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
                End Select
            End If
            Return Convert.ToString(args(1), Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
