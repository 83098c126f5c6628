' Stands in for the SQL dialect of the Access database engine (ACE OLEDB 12.0): translates the Access SQL that the
' code sends into SQLite SQL. Handled: [x] names, ['Sheet 1$'] quoting, "text" and #date# literals, ? and @name
' parameters (bound by position, as OLE DB does), & concatenation, / as real division, Mod, TOP n (LIMIT),
' DISTINCTROW, DELETE * FROM, IIF and Switch (CASE), the Access functions (renamed to the acc_* functions of
' AceFunctions.vb), SELECT ... INTO [T] and INTO [;database=x.mdb].[T] (done by AceSource), Access column names of
' unnamed expressions (Expr1000, SumOfX, CountOfX ...), Access column types in CREATE TABLE / ALTER TABLE (Text, Memo,
' Number, Long, Currency, YesNo, DateTime, Counter, AutoIncrement ...), ALTER TABLE ... ALTER COLUMN, and the sheet
' tables of a workbook ([Sheet1$], [Sheet1] after CREATE TABLE [Sheet1]).
Imports System
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic

Namespace Global.System.Data.OleDb

    Friend Enum AceTok
        Space
        Word
        Name
        Str
        Num
        Param
        Op
    End Enum

    Friend NotInheritable Class AceToken
        Friend Kind As AceTok
        Friend Text As String
        Friend Sub New(k As AceTok, t As String)
            Kind = k : Text = t
        End Sub
        Friend Function Is_(word As String) As Boolean
            Return (Kind = AceTok.Word OrElse Kind = AceTok.Op) AndAlso String.Equals(Text, word, StringComparison.OrdinalIgnoreCase)
        End Function
        ' The bare name of a [bracketed] or plain identifier.
        Friend ReadOnly Property Bare As String
            Get
                If Kind = AceTok.Name Then Return Text.Substring(1, Text.Length - 2)
                Return Text
            End Get
        End Property
    End Class

    ' The translation of one statement.
    Friend NotInheritable Class AceStatement
        Friend Sql As String
        Friend Kind As String = "sql"          ' sql | query | selectinto | altercolumn | noop | ddl
        Friend IntoTarget As String            ' SELECT ... INTO: target as SQLite text ([T] or ace_dbN.[T])
        Friend Target As String                ' table that the statement writes (bare name), for workbook write-back
        Friend TargetAttached As Boolean
        Friend TargetSchema As String          ' ace_dbN of an attached target
        Friend ParamCount As Integer
        Friend Attach As New List(Of String)   ' database paths named by [;database=...]
        Friend After As New List(Of String)    ' statements to run after Sql
        Friend AlterTable, AlterColumn, AlterType As String
    End Class

    Friend NotInheritable Class AceSql
        Private Shared ReadOnly Aggs As String() = {"Sum", "Count", "Avg", "Min", "Max", "First", "Last", "StDev", "StDevP", "Var", "VarP"}
        Private Shared ReadOnly Funcs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"format", "acc_format("}, {"format$", "acc_format("}, {"cdate", "acc_cdate("}, {"cvdate", "acc_cdate("},
            {"datevalue", "acc_datevalue("}, {"timevalue", "acc_timevalue("}, {"cint", "acc_cint("}, {"clng", "acc_cint("},
            {"cbyte", "acc_cint("}, {"cdbl", "acc_cdbl("}, {"csng", "acc_cdbl("}, {"ccur", "acc_cdbl("}, {"cdec", "acc_cdbl("},
            {"cstr", "acc_cstr("}, {"cbool", "acc_cbool("}, {"val", "acc_val("}, {"isnull", "acc_isnull("},
            {"isnumeric", "acc_isnumeric("}, {"isdate", "acc_isdate("}, {"mid", "acc_mid("}, {"mid$", "acc_mid("},
            {"left", "acc_left("}, {"left$", "acc_left("}, {"right", "acc_right("}, {"right$", "acc_right("},
            {"len", "acc_len("}, {"trim", "acc_trim("}, {"trim$", "acc_trim("}, {"ltrim", "acc_ltrim("},
            {"rtrim", "acc_rtrim("}, {"ucase", "acc_ucase("}, {"ucase$", "acc_ucase("}, {"lcase", "acc_lcase("},
            {"lcase$", "acc_lcase("}, {"instr", "acc_instr("}, {"space", "acc_space("}, {"chr", "acc_chr("},
            {"chr$", "acc_chr("}, {"chrw", "acc_chr("}, {"asc", "acc_asc("}, {"ascw", "acc_asc("}, {"int", "acc_int("},
            {"fix", "acc_fix("}, {"round", "acc_round("}, {"rnd", "acc_rnd("}, {"datepart", "acc_datepart("},
            {"weekday", "acc_weekday("}, {"weekdayname", "acc_weekdayname("}, {"monthname", "acc_monthname("},
            {"datediff", "acc_datediff("}, {"dateadd", "acc_dateadd("}, {"dateserial", "acc_dateserial("},
            {"first", "acc_first("}, {"last", "acc_last("}, {"now", "acc_now("}, {"date", "acc_now('date'"},
            {"time", "acc_now('time'"}, {"year", "acc_part('year',"}, {"month", "acc_part('month',"},
            {"day", "acc_part('day',"}, {"hour", "acc_part('hour',"}, {"minute", "acc_part('minute',"},
            {"second", "acc_part('second',"}, {"stdev", "acc_stat('stdev',"}, {"stdevp", "acc_stat('stdevp',"},
            {"var", "acc_stat('var',"}, {"varp", "acc_stat('varp',"}, {"sgn", "acc_math('sgn',"},
            {"sqr", "acc_math('sqr',"}, {"log", "acc_math('log',"}, {"exp", "acc_math('exp',"}}
        Private Shared ReadOnly ClauseEnd As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "FROM", "INTO", "WHERE", "GROUP", "ORDER", "HAVING", "UNION"}

        ' ---------------------------------------------------------------- tokens
        Friend Shared Function Tokenize(sql As String) As List(Of AceToken)
            Dim t As New List(Of AceToken)
            Dim i = 0
            While i < sql.Length
                Dim c = sql(i)
                Dim j = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                    t.Add(New AceToken(AceTok.Space, " "))
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim sb As New StringBuilder()
                    While j < sql.Length
                        If sql(j) = c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = c Then sb.Append(c) : j += 2 : Continue While
                            j += 1 : Exit While
                        End If
                        sb.Append(sql(j)) : j += 1
                    End While
                    t.Add(New AceToken(AceTok.Str, "'" & sb.ToString().Replace("'", "''") & "'"))
                ElseIf c = "["c OrElse c = "`"c Then
                    Dim e = sql.IndexOf(If(c = "["c, "]"c, "`"c), j)
                    If e < 0 Then e = sql.Length - 1
                    t.Add(New AceToken(AceTok.Name, "[" & sql.Substring(j, e - j) & "]"))
                    j = e + 1
                ElseIf c = "#"c AndAlso sql.IndexOf("#"c, j) > 0 AndAlso sql.IndexOf("#"c, j) - j < 40 AndAlso
                       AceValue.ToDate(sql.Substring(j, sql.IndexOf("#"c, j) - j)).HasValue Then
                    Dim e = sql.IndexOf("#"c, j)
                    ' #date# literals are in US order (m/d/y), whatever the locale.
                    Dim txt = sql.Substring(j, e - j)
                    Dim d As Date
                    If Not Date.TryParse(txt, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then d = AceValue.ToDate(txt).Value
                    t.Add(New AceToken(AceTok.Str, "'" & AceValue.DateOut(d) & "'"))
                    j = e + 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso j < sql.Length AndAlso Char.IsDigit(sql(j))) Then
                    While j < sql.Length AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c OrElse
                          ((sql(j) = "e"c OrElse sql(j) = "E"c) AndAlso j + 1 < sql.Length AndAlso (Char.IsDigit(sql(j + 1)) OrElse sql(j + 1) = "-"c OrElse sql(j + 1) = "+"c)) OrElse
                          ((sql(j) = "-"c OrElse sql(j) = "+"c) AndAlso (sql(j - 1) = "e"c OrElse sql(j - 1) = "E"c)))
                        j += 1
                    End While
                    t.Add(New AceToken(AceTok.Num, sql.Substring(i, j - i)))
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c) : j += 1 : End While
                    t.Add(New AceToken(AceTok.Word, sql.Substring(i, j - i)))
                ElseIf c = "?"c Then
                    t.Add(New AceToken(AceTok.Param, "?"))
                ElseIf c = "@"c AndAlso j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c) Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c) : j += 1 : End While
                    t.Add(New AceToken(AceTok.Param, "?"))
                ElseIf j < sql.Length AndAlso {"<>", "<=", ">=", "!=", "||"}.Contains(sql.Substring(i, 2)) Then
                    t.Add(New AceToken(AceTok.Op, sql.Substring(i, 2))) : j += 1
                Else
                    t.Add(New AceToken(AceTok.Op, c.ToString()))
                End If
                i = j
            End While
            Return t
        End Function

        Private Shared Function NextSolid(t As List(Of AceToken), i As Integer) As Integer
            While i < t.Count AndAlso t(i).Kind = AceTok.Space : i += 1 : End While
            Return i
        End Function

        Private Shared Function PrevSolid(t As List(Of AceToken), i As Integer) As Integer
            While i >= 0 AndAlso t(i).Kind = AceTok.Space : i -= 1 : End While
            Return i
        End Function

        ' Opening and closing parentheses of a token (rewritten tokens such as acc_x( or ) END) hold some).
        Private Shared Function Parens(x As AceToken) As String
            If x.Kind <> AceTok.Op AndAlso x.Kind <> AceTok.Word Then Return ""
            Return New String(x.Text.Where(Function(ch) ch = "("c OrElse ch = ")"c).ToArray())
        End Function

        ' Index of the token closing the group that holds position i (or t.Count).
        Private Shared Function ScopeEnd(t As List(Of AceToken), i As Integer) As Integer
            Dim depth = 0
            For k = i To t.Count - 1
                For Each ch In Parens(t(k))
                    If ch = "("c Then
                        depth += 1
                    ElseIf depth = 0 Then
                        Return k
                    Else
                        depth -= 1
                    End If
                Next
            Next
            Return t.Count
        End Function

        Private Shared Function MatchParen(t As List(Of AceToken), open As Integer) As Integer
            Return ScopeEnd(t, open + 1)
        End Function

        ' Index of the token that closes the group opened by token s (which may open more than one parenthesis).
        Private Shared Function GroupEnd(t As List(Of AceToken), s As Integer) As Integer
            Dim depth = 0
            For k = s To t.Count - 1
                For Each ch In Parens(t(k))
                    depth += If(ch = "("c, 1, -1)
                Next
                If depth <= 0 Then Return k
            Next
            Return t.Count - 1
        End Function

        Private Shared Function DepthDelta(x As AceToken) As Integer
            Dim p = Parens(x)
            Return p.Count(Function(ch) ch = "("c) - p.Count(Function(ch) ch = ")"c)
        End Function

        ' ---------------------------------------------------------------- translation
        Friend Shared Function Translate(sql As String, src As AceSource) As AceStatement
            Dim st As New AceStatement()
            Dim t = Tokenize(sql.Trim().TrimEnd(";"c))
            ' Jet's [SELECT ...]. AS x derived table -> (SELECT ...) AS x
            For k = t.Count - 2 To 0 Step -1
                If t(k).Kind = AceTok.Name AndAlso t(k + 1).Text = "." AndAlso Regex.IsMatch(t(k).Bare, "^\s*select\s", RegexOptions.IgnoreCase) Then
                    Dim inner = Tokenize(t(k).Bare)
                    t.RemoveRange(k, 2)
                    inner.Insert(0, New AceToken(AceTok.Op, "("))
                    inner.Add(New AceToken(AceTok.Op, ")"))
                    t.InsertRange(k, inner)
                End If
            Next
            Dim first = NextSolid(t, 0)
            While first < t.Count AndAlso t(first).Text = "(" : first = NextSolid(t, first + 1) : End While
            Dim verb = If(first < t.Count, t(first).Text.ToUpperInvariant(), "")

            ' [;database=x.mdb] / [MS Access;database=x.mdb] name another database; ['Sheet 1$'] is [Sheet 1$].
            For k = 0 To t.Count - 1
                If t(k).Kind <> AceTok.Name Then Continue For
                Dim m = Regex.Match(t(k).Bare, "^\s*(ms access)?\s*;.*?database\s*=\s*([^;]+)", RegexOptions.IgnoreCase)
                If m.Success Then
                    Dim p = m.Groups(2).Value.Trim()
                    If Not st.Attach.Contains(p) Then st.Attach.Add(p)
                    t(k) = New AceToken(AceTok.Word, "ace_db" & st.Attach.IndexOf(p))
                ElseIf t(k).Bare.Length > 1 AndAlso t(k).Bare.StartsWith("'") AndAlso t(k).Bare.EndsWith("'") Then
                    t(k) = New AceToken(AceTok.Name, "[" & t(k).Bare.Substring(1, t(k).Bare.Length - 2) & "]")
                End If
            Next

            If verb = "CREATE" OrElse verb = "ALTER" Then
                TranslateDdl(t, st, src)
                Return st
            End If

            NameSelectColumns(t)
            TableNames(t, st, src)
            Rewrite(t, st)

            If verb = "SELECT" Then
                ' SELECT ... INTO target FROM ...: the target is cut out; AceSource creates and fills it.
                Dim depth = 0
                For k = first To t.Count - 1
                    depth += DepthDelta(t(k))
                    If depth = 0 AndAlso t(k).Is_("INTO") Then
                        Dim e = NextSolid(t, k + 1)
                        Dim sb As New StringBuilder()
                        Dim last = e
                        While last < t.Count AndAlso (t(last).Kind = AceTok.Name OrElse t(last).Kind = AceTok.Word OrElse t(last).Text = ".") AndAlso Not t(last).Is_("FROM")
                            sb.Append(t(last).Text) : last += 1
                        End While
                        st.IntoTarget = sb.ToString()
                        st.Kind = "selectinto"
                        t.RemoveRange(k, last - k)
                        Exit For
                    End If
                    If depth = 0 AndAlso t(k).Is_("FROM") Then Exit For
                Next
                If st.Kind <> "selectinto" Then st.Kind = "query"
            ElseIf verb = "UPDATE" Then
                ' UPDATE [T] T1 SET T1.[x] = ... -> UPDATE [T] AS T1 SET [x] = ...
                Dim tn = NextSolid(t, first + 1)
                If tn + 2 < t.Count AndAlso t(tn + 1).Text = "." Then tn += 2
                Dim al = NextSolid(t, tn + 1)
                If al < t.Count AndAlso (t(al).Kind = AceTok.Word OrElse t(al).Kind = AceTok.Name) AndAlso Not t(al).Is_("SET") AndAlso Not t(al).Is_("AS") Then
                    Dim alias_ = t(al).Bare
                    t.Insert(al, New AceToken(AceTok.Word, "AS "))
                    Dim depth = 0
                    Dim k = al + 2
                    Dim inSet = False
                    While k < t.Count
                        depth += DepthDelta(t(k))
                        If depth = 0 AndAlso t(k).Is_("SET") Then inSet = True
                        If depth = 0 AndAlso t(k).Is_("WHERE") Then Exit While
                        If inSet AndAlso depth = 0 AndAlso (t(k).Is_("SET") OrElse t(k).Text = ",") Then
                            Dim c = NextSolid(t, k + 1)
                            If c + 2 < t.Count AndAlso t(c + 1).Text = "." AndAlso String.Equals(t(c).Bare, alias_, StringComparison.OrdinalIgnoreCase) Then t.RemoveRange(c, 2)
                        End If
                        k += 1
                    End While
                End If
            ElseIf verb = "DELETE" Then
                ' DELETE * FROM t / DELETE t.* FROM t
                Dim k = NextSolid(t, first + 1)
                Dim f = k
                While f < t.Count AndAlso Not t(f).Is_("FROM") : f += 1 : End While
                If f < t.Count AndAlso f > k Then t.RemoveRange(k, f - k)
            ElseIf verb = "TRANSFORM" OrElse verb = "PARAMETERS" Then
                Throw New OleDbException(verb & " is not supported by this engine.")
            End If
            st.Sql = String.Concat(t.Select(Function(x) x.Text))
            ' Access compares text without regard to case; SQLite does so for the NOCASE text columns, but not for what
            ' UCase/LCase return (e.g. LCASE(Party)='Acme' of the drill-downs).
            st.Sql = Text.RegularExpressions.Regex.Replace(st.Sql, "acc_[lu]case\((?:[^()']|'[^']*')*\)", "$0 COLLATE NOCASE")
            ' Access compares what DatePart/Year/Month... return with a text operand as numbers (DatePart('yyyy',d)='2024');
            ' SQLite does so only for an operand with numeric affinity, which a function's result lacks and a CAST gives.
            st.Sql = Text.RegularExpressions.Regex.Replace(st.Sql, "acc_(?:datepart|part)\((?:[^()']|'[^']*'|\((?:[^()']|'[^']*'|\((?:[^()']|'[^']*')*\))*\))*\)", "CAST($0 AS INTEGER)")
            Return st
        End Function

        ' Unnamed expression columns get Access' names: Agg(col) -> AggOfcol, others -> Expr1000 + position. TOP n -> LIMIT n.
        Private Shared Sub NameSelectColumns(t As List(Of AceToken))
            Dim selects = Enumerable.Range(0, t.Count).Where(Function(k) t(k).Is_("SELECT")).Reverse().ToList()
            For Each s As Integer In selects
                Dim sEnd As Integer = ScopeEnd(t, s + 1)
                Dim k = NextSolid(t, s + 1)
                Dim limit As String = Nothing
                Do
                    If k < sEnd AndAlso (t(k).Is_("DISTINCT") OrElse t(k).Is_("DISTINCTROW") OrElse t(k).Is_("ALL")) Then
                        k = NextSolid(t, k + 1)
                    ElseIf k < sEnd AndAlso t(k).Is_("TOP") Then
                        Dim n = NextSolid(t, k + 1)
                        limit = t(n).Text
                        Dim e = NextSolid(t, n + 1)
                        If e < t.Count AndAlso t(e).Is_("PERCENT") Then e += 1
                        t.RemoveRange(k, e - k)
                        sEnd -= e - k
                        k = NextSolid(t, k)
                    Else
                        Exit Do
                    End If
                Loop
                If limit IsNot Nothing Then
                    t.Insert(sEnd, New AceToken(AceTok.Word, " LIMIT " & limit))
                End If
                Dim items = SelectItems(t, k)
                If InlineAliases(t, items) Then items = SelectItems(t, k)
                For n = items.Count - 1 To 0 Step -1
                    Dim a = NextSolid(t, items(n).Item1), b = PrevSolid(t, items(n).Item2 - 1)
                    If a > b Then Continue For
                    Dim name = ColumnName(t, a, b)
                    If name Is Nothing Then Continue For
                    If name = "" Then name = "Expr" & (1000 + n)
                    t.Insert(b + 1, New AceToken(AceTok.Word, " AS [" & name & "]"))
                Next
            Next
        End Sub

        ' The select items (first token, end) from k up to FROM/INTO/... at this depth.
        Private Shared Function SelectItems(t As List(Of AceToken), k As Integer) As List(Of Tuple(Of Integer, Integer))
            Dim items As New List(Of Tuple(Of Integer, Integer))
            Dim depth = 0, start = k, p = k
            While p < t.Count
                Dim x = t(p)
                If x.Kind = AceTok.Op AndAlso x.Text = ")" AndAlso depth = 0 Then Exit While
                depth += DepthDelta(x)
                If depth = 0 AndAlso ((x.Kind = AceTok.Word AndAlso ClauseEnd.Contains(x.Text)) OrElse x.Text.StartsWith(" LIMIT ")) Then Exit While
                If depth = 0 AndAlso x.Kind = AceTok.Op AndAlso x.Text = "," Then items.Add(Tuple.Create(start, p)) : start = p + 1
                p += 1
            End While
            items.Add(Tuple.Create(start, p))
            Return items
        End Function

        ' Access lets a select item use the alias of an earlier item: ([A]-[B]) AS [D] after x AS [A], y AS [B] -> ((x)-(y)).
        ' Unqualified names only, and not in items holding a subquery. True when something was replaced.
        Private Shared Function InlineAliases(t As List(Of AceToken), items As List(Of Tuple(Of Integer, Integer))) As Boolean
            Dim aliases As New Dictionary(Of String, List(Of AceToken))(StringComparer.OrdinalIgnoreCase)
            Dim offset = 0, changed = False
            For Each it In items
                Dim a0 = it.Item1 + offset, b0 = it.Item2 + offset
                If Not t.Skip(a0).Take(b0 - a0).Any(Function(x) x.Is_("SELECT")) Then
                    Dim q = a0
                    While q < b0
                        Dim x = t(q)
                        Dim pq = PrevSolid(t, q - 1), nq = NextSolid(t, q + 1)
                        If (x.Kind = AceTok.Name OrElse x.Kind = AceTok.Word) AndAlso aliases.ContainsKey(x.Bare) AndAlso
                           Not (pq >= a0 AndAlso (t(pq).Text = "." OrElse t(pq).Is_("AS"))) AndAlso Not (nq < b0 AndAlso (t(nq).Text = "." OrElse t(nq).Text = "(")) Then
                            Dim repl As New List(Of AceToken) From {New AceToken(AceTok.Op, "(")}
                            repl.AddRange(aliases(x.Bare))
                            repl.Add(New AceToken(AceTok.Op, ")"))
                            t.RemoveAt(q)
                            t.InsertRange(q, repl)
                            q += repl.Count : b0 += repl.Count - 1 : offset += repl.Count - 1
                            changed = True
                        Else
                            q += 1
                        End If
                    End While
                End If
                Dim a = NextSolid(t, a0), b = PrevSolid(t, b0 - 1)
                If a >= b Then Continue For
                Dim pb = PrevSolid(t, b - 1)
                If pb > a AndAlso t(pb).Is_("AS") AndAlso (t(b).Kind = AceTok.Name OrElse t(b).Kind = AceTok.Word) Then
                    Dim expr = t.GetRange(a, pb - a)
                    Dim solid = expr.Where(Function(x) x.Kind <> AceTok.Space).ToList()
                    If Not (solid.Count = 1 AndAlso String.Equals(solid(0).Bare, t(b).Bare, StringComparison.OrdinalIgnoreCase)) Then aliases(t(b).Bare) = expr
                End If
            Next
            Return changed
        End Function

        ' Nothing = keep as is (a column, *, already named); "" = Expr100n; else the Access name.
        Private Shared Function ColumnName(t As List(Of AceToken), a As Integer, b As Integer) As String
            Dim pb = PrevSolid(t, b - 1)
            If pb >= a AndAlso t(pb).Is_("AS") Then Return Nothing
            If t(b).Text = "*" Then Return Nothing
            If IsColumnRef(t, a, b) Then Return Nothing
            If t(a).Text = "(" AndAlso t(b).Text = ")" AndAlso MatchParen(t, a) = b AndAlso IsColumnRef(t, NextSolid(t, a + 1), PrevSolid(t, b - 1)) Then
                Return t(PrevSolid(t, b - 1)).Bare
            End If
            If t(a).Kind = AceTok.Word Then
                Dim agg = Aggs.FirstOrDefault(Function(g) String.Equals(g, t(a).Text, StringComparison.OrdinalIgnoreCase))
                Dim o = NextSolid(t, a + 1)
                If agg IsNot Nothing AndAlso o < b AndAlso t(o).Text = "(" AndAlso MatchParen(t, o) = b Then
                    Dim ia = NextSolid(t, o + 1), ib = PrevSolid(t, b - 1)
                    If ia <= ib AndAlso IsColumnRef(t, ia, ib) Then Return agg & "Of" & t(ib).Bare
                End If
            End If
            Return ""
        End Function

        Private Shared Function IsColumnRef(t As List(Of AceToken), a As Integer, b As Integer) As Boolean
            If a > b Then Return False
            For k = a To b
                Dim want = (k - a) Mod 2 = 0
                If want AndAlso Not (t(k).Kind = AceTok.Name OrElse (t(k).Kind = AceTok.Word AndAlso Not {"NULL", "TRUE", "FALSE", "NOW"}.Contains(t(k).Text.ToUpperInvariant()))) Then Return False
                If Not want AndAlso t(k).Text <> "." Then Return False
            Next
            Return (b - a) Mod 2 = 0
        End Function

        ' Table positions (after FROM, JOIN, INTO, UPDATE, TABLE and commas of a FROM list): the statement's target,
        ' and in a workbook [Name] for the sheet table [Name$].
        Private Shared Sub TableNames(t As List(Of AceToken), st As AceStatement, src As AceSource)
            Dim inFrom = False
            Dim depthFrom = -1, depth = 0
            For k = 0 To t.Count - 1
                Dim x = t(k)
                depth += DepthDelta(x)
                If depth < depthFrom Then inFrom = False
                Dim isPos = False
                If x.Is_("FROM") OrElse x.Is_("JOIN") OrElse x.Is_("INTO") OrElse x.Is_("UPDATE") OrElse x.Is_("TABLE") Then
                    isPos = True
                    inFrom = x.Is_("FROM") : depthFrom = depth
                ElseIf inFrom AndAlso depth = depthFrom AndAlso x.Text = "," Then
                    isPos = True
                ElseIf x.Kind = AceTok.Word AndAlso {"WHERE", "GROUP", "ORDER", "HAVING", "UNION", "ON", "SET", "VALUES", "SELECT"}.Contains(x.Text.ToUpperInvariant()) Then
                    If depth = depthFrom Then inFrom = False
                End If
                If Not isPos Then Continue For
                Dim n = NextSolid(t, k + 1)
                If n >= t.Count OrElse (t(n).Kind <> AceTok.Name AndAlso t(n).Kind <> AceTok.Word) Then Continue For
                If t(n).Is_("SELECT") Then Continue For
                Dim attached = n + 1 < t.Count AndAlso t(n + 1).Text = "." AndAlso t(n).Text.StartsWith("ace_db")
                Dim tn = If(attached, n + 2, n)
                If tn >= t.Count Then Continue For
                If Not attached AndAlso src IsNot Nothing AndAlso src.Workbook IsNot Nothing Then
                    Dim bare = t(tn).Bare
                    If Not bare.EndsWith("$") AndAlso Not src.HasTable(bare) AndAlso (src.HasTable(bare & "$") OrElse
                       x.Is_("TABLE") OrElse x.Is_("INTO")) Then t(tn) = New AceToken(AceTok.Name, "[" & bare & "$]")
                End If
                If st.Target Is Nothing AndAlso (x.Is_("INTO") OrElse x.Is_("UPDATE") OrElse x.Is_("TABLE") OrElse
                   (x.Is_("FROM") AndAlso t(NextSolid(t, 0)).Is_("DELETE"))) Then
                    st.Target = t(tn).Bare : st.TargetAttached = attached
                    If attached Then st.TargetSchema = t(n).Text
                End If
            Next
        End Sub

        ' Parameters, functions, IIF/Switch, &, /, Mod, DISTINCTROW, Now.
        Private Shared Sub Rewrite(t As List(Of AceToken), st As AceStatement)
            Dim stack As New Stack(Of Object())   ' {kind, commas}
            Dim k = 0
            While k < t.Count
                Dim x = t(k)
                Dim prev = PrevSolid(t, k - 1)
                Dim afterDot = prev >= 0 AndAlso t(prev).Text = "."
                Select Case x.Kind
                    Case AceTok.Param
                        st.ParamCount += 1
                    Case AceTok.Word
                        Dim n = NextSolid(t, k + 1)
                        Dim call_ = n < t.Count AndAlso t(n).Text = "(" AndAlso Not afterDot
                        Dim f As String = Nothing
                        If call_ AndAlso (x.Is_("IIF") OrElse x.Is_("SWITCH")) Then
                            t(k) = New AceToken(AceTok.Word, "(CASE WHEN (")
                            t.RemoveRange(k + 1, n - k)
                            stack.Push(New Object() {x.Text.ToUpperInvariant(), 0})
                        ElseIf call_ AndAlso Funcs.TryGetValue(x.Text, f) Then
                            Dim c = NextSolid(t, n + 1)
                            ' name(  -> acc_x(   ; name() with extra first argument -> acc_x('p')
                            If f.EndsWith(",") AndAlso c < t.Count AndAlso t(c).Text = ")" Then f = f.TrimEnd(","c)
                            t(k) = New AceToken(AceTok.Word, f)
                            t.RemoveRange(k + 1, n - k)
                            stack.Push(New Object() {"F", 0})
                        ElseIf call_ Then
                            ' other function or a group: track its parens
                        ElseIf x.Is_("DISTINCTROW") Then
                            t(k) = New AceToken(AceTok.Word, "DISTINCT")
                        ElseIf x.Is_("MOD") Then
                            t(k) = New AceToken(AceTok.Op, "%")
                        ElseIf x.Is_("NOW") AndAlso Not afterDot Then
                            t(k) = New AceToken(AceTok.Word, "acc_now()")
                        End If
                    Case AceTok.Op
                        Select Case x.Text
                            Case "(" : stack.Push(New Object() {"P", 0})
                            Case ","
                                If stack.Count > 0 Then
                                    Dim top = stack.Peek()
                                    top(1) = CInt(top(1)) + 1
                                    If CStr(top(0)) = "IIF" Then
                                        t(k) = New AceToken(AceTok.Op, If(CInt(top(1)) = 1, ") THEN (", ") ELSE ("))
                                    ElseIf CStr(top(0)) = "SWITCH" Then
                                        t(k) = New AceToken(AceTok.Op, If(CInt(top(1)) Mod 2 = 1, ") THEN (", ") WHEN ("))
                                    End If
                                End If
                            Case ")"
                                If stack.Count > 0 Then
                                    Dim top = stack.Pop()
                                    If CStr(top(0)) = "IIF" OrElse CStr(top(0)) = "SWITCH" Then t(k) = New AceToken(AceTok.Op, ") END)")
                                End If
                            Case "/" : t(k) = New AceToken(AceTok.Op, "*1.0/")
                            Case "&"
                                ' a & b -> IFNULL(a,'')||IFNULL(b,'') (Access joins Null as empty text)
                                Dim pe = PrevSolid(t, k - 1), ps = PrimaryStart(t, pe)
                                Dim ns = NextSolid(t, k + 1), ne = PrimaryEnd(t, ns)
                                t.Insert(ne + 1, New AceToken(AceTok.Word, "),'')"))
                                t.Insert(ns, New AceToken(AceTok.Word, "IFNULL(acc_cstr("))
                                t(k) = New AceToken(AceTok.Op, "||")
                                t.Insert(pe + 1, New AceToken(AceTok.Word, "),'')"))
                                t.Insert(ps, New AceToken(AceTok.Word, "IFNULL(acc_cstr("))
                                k += 2
                            Case "+", "-"
                                ' a + b -> acc_add(a, b), a - b -> acc_sub(a, b): Access adds days to dates and joins texts with +.
                                Dim pe = PrevSolid(t, k - 1)
                                Dim ns = NextSolid(t, k + 1)
                                If pe >= 0 AndAlso ns < t.Count AndAlso IsOperandEnd(t(pe)) AndAlso t(ns).Text <> "-" AndAlso t(ns).Text <> "+" Then
                                    Dim ps = PrimaryStart(t, pe), ne = PrimaryEnd(t, ns)
                                    Dim before = PrevSolid(t, ps - 1), after = NextSolid(t, ne + 1)
                                    Dim tight = {"*", "/", "*1.0/", "%", "^", "-", "+"}
                                    If Not (before >= 0 AndAlso tight.Contains(t(before).Text)) AndAlso
                                       Not (after < t.Count AndAlso (tight.Take(5).Contains(t(after).Text) OrElse t(after).Is_("MOD"))) Then
                                        t.Insert(ne + 1, New AceToken(AceTok.Word, ")"))
                                        t(k) = New AceToken(AceTok.Op, ",")
                                        t.Insert(ps, New AceToken(AceTok.Word, If(x.Text = "+", "acc_add(", "acc_sub(")))
                                        k += 1
                                    End If
                                End If
                        End Select
                End Select
                k += 1
            End While
        End Sub

        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SELECT", "WHERE", "AND", "OR", "NOT", "THEN", "WHEN", "ELSE", "CASE", "BY", "ON", "AS", "FROM", "HAVING", "BETWEEN",
            "IN", "LIKE", "IS", "SET", "VALUES", "RETURN", "DISTINCT", "TOP", "UNION", "ALL", "LIMIT"}

        Private Shared Function IsOperandEnd(x As AceToken) As Boolean
            If x.Kind = AceTok.Name OrElse x.Kind = AceTok.Str OrElse x.Kind = AceTok.Num OrElse x.Kind = AceTok.Param Then Return True
            If Parens(x).EndsWith(")") Then Return True
            Return x.Kind = AceTok.Word AndAlso Not Keywords.Contains(x.Text) AndAlso Not x.Text.StartsWith(" ")
        End Function

        ' The first token of the operand that ends at e (a name chain, literal, or a call / group).
        Private Shared Function PrimaryStart(t As List(Of AceToken), e As Integer) As Integer
            Dim k = e
            If Parens(t(k)).EndsWith(")") Then
                Dim depth = 0
                While k >= 0
                    For Each ch In Parens(t(k)).Reverse()
                        depth += If(ch = ")"c, 1, -1)
                    Next
                    If depth <= 0 Then Exit While
                    k -= 1
                End While
                Dim p = PrevSolid(t, k - 1)
                If t(k).Text = "(" AndAlso p >= 0 AndAlso t(p).Kind = AceTok.Word Then k = p
                Return k
            End If
            While k - 2 >= 0 AndAlso t(k - 1).Text = "." : k -= 2 : End While
            Return k
        End Function

        Private Shared Function PrimaryEnd(t As List(Of AceToken), s As Integer) As Integer
            Dim k = s
            Dim n = NextSolid(t, k + 1)
            If t(k).Kind = AceTok.Word AndAlso n < t.Count AndAlso t(n).Text = "(" Then k = n
            If Parens(t(k)).EndsWith("(") Then Return GroupEnd(t, k)
            While k + 2 < t.Count AndAlso t(k + 1).Text = "." : k += 2 : End While
            Return k
        End Function

        ' ---------------------------------------------------------------- DDL
        ' Access column type -> SQLite declared type (the engine reads values back by it).
        Friend Shared Function MapType(word As String) As String
            Select Case word.ToUpperInvariant()
                Case "TEXT", "VARCHAR", "CHAR", "NVARCHAR", "NCHAR", "STRING", "VARWCHAR", "CHARACTER", "ALPHANUMERIC", "GUID", "UNIQUEIDENTIFIER"
                    Return "TEXT COLLATE NOCASE"
                Case "MEMO", "LONGTEXT", "LONGCHAR", "NOTE", "NTEXT", "HYPERLINK" : Return "LONGTEXT COLLATE NOCASE"
                Case "NUMBER", "DOUBLE", "FLOAT", "FLOAT8", "IEEEDOUBLE" : Return "DOUBLE"
                Case "SINGLE", "REAL", "FLOAT4", "IEEESINGLE" : Return "FLOAT"
                Case "CURRENCY", "MONEY" : Return "CURRENCY"
                Case "INTEGER", "LONG", "INT", "INTEGER4", "COUNTER", "AUTOINCREMENT", "IDENTITY" : Return "INTEGER"
                Case "SHORT", "SMALLINT", "INTEGER2" : Return "SMALLINT"
                Case "BYTE", "TINYINT", "INTEGER1" : Return "TINYINT"
                Case "BIGINT" : Return "BIGINT"
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP", "SMALLDATETIME" : Return "ACEDATE"
                Case "YESNO", "BIT", "BOOLEAN", "LOGICAL", "LOGICAL1" : Return "YESNO"
                Case "NUMERIC", "DECIMAL", "DEC" : Return "NUMERIC"
                Case "BINARY", "VARBINARY", "LONGBINARY", "IMAGE", "OLEOBJECT", "GENERAL" : Return "BLOB"
            End Select
            Return Nothing
        End Function

        ' One column definition: name type[(n)] [constraints]. Returns SQLite text; counter -> auto numbered.
        Private Shared Function ColumnDef(t As List(Of AceToken), ByRef counter As Boolean, pkElsewhere As Boolean) As String
            Dim a = NextSolid(t, 0)
            If a >= t.Count Then Return ""
            If {"CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK"}.Contains(t(a).Text.ToUpperInvariant()) Then Return String.Concat(t.Select(Function(x) x.Text))
            Dim sb As New StringBuilder(t(a).Text)
            Dim k = NextSolid(t, a + 1)
            counter = False
            If k < t.Count AndAlso t(k).Kind = AceTok.Word Then
                Dim ty = t(k).Text
                Dim m = MapType(ty)
                counter = {"COUNTER", "AUTOINCREMENT", "IDENTITY"}.Contains(ty.ToUpperInvariant())
                k += 1
                Dim n = NextSolid(t, k)
                If n < t.Count AndAlso t(n).Text = "(" Then k = ScopeEnd(t, n + 1) + 1
                sb.Append(" ").Append(If(m, ty))
                Dim rest = String.Concat(t.Skip(k).Select(Function(x) x.Text))
                If Regex.IsMatch(rest, "\b(identity|autoincrement)\b", RegexOptions.IgnoreCase) Then counter = True
                rest = Regex.Replace(rest, "\b(identity|autoincrement)\s*(\(\s*\d+\s*,\s*\d+\s*\))?|\bwith\s+comp(ression)?\b", "", RegexOptions.IgnoreCase)
                If counter Then
                    sb.Length = 0 : sb.Append(t(a).Text)
                    If pkElsewhere Then
                        sb.Append(" INTEGER")
                    Else
                        sb.Append(" INTEGER PRIMARY KEY AUTOINCREMENT")
                        rest = Regex.Replace(rest, "\bprimary\s+key\b", "", RegexOptions.IgnoreCase)
                    End If
                End If
                sb.Append(rest)
            Else
                sb.Append(String.Concat(t.Skip(k).Select(Function(x) x.Text)))
            End If
            Return sb.ToString()
        End Function

        Private Shared Sub TranslateDdl(t As List(Of AceToken), st As AceStatement, src As AceSource)
            TableNames(t, st, src)
            Dim first = NextSolid(t, 0)
            Dim second = NextSolid(t, first + 1)
            Dim text = String.Concat(t.Select(Function(x) x.Text))
            st.Sql = text
            If Not t(second).Is_("TABLE") Then Return     ' CREATE INDEX ... : as is
            Dim nameAt = NextSolid(t, second + 1)
            Dim tableText = t(nameAt).Text
            If nameAt + 2 < t.Count AndAlso t(nameAt + 1).Text = "." Then tableText &= "." & t(nameAt + 2).Text : nameAt += 2
            If t(first).Is_("CREATE") Then
                Dim open = NextSolid(t, nameAt + 1)
                If open >= t.Count OrElse t(open).Text <> "(" Then Return
                Dim close = ScopeEnd(t, open + 1)
                Dim defs As New List(Of List(Of AceToken))
                Dim cur As New List(Of AceToken)
                Dim depth = 0
                For k = open + 1 To close - 1
                    depth += DepthDelta(t(k))
                    If depth = 0 AndAlso t(k).Text = "," Then defs.Add(cur) : cur = New List(Of AceToken) : Continue For
                    cur.Add(t(k))
                Next
                defs.Add(cur)
                Dim pkElsewhere = defs.Any(Function(d) Not d.Any(Function(x) x.Is_("COUNTER") OrElse x.Is_("AUTOINCREMENT") OrElse x.Is_("IDENTITY")) AndAlso
                                                     Regex.IsMatch(String.Concat(d.Select(Function(x) x.Text)), "\bprimary\s+key\b", RegexOptions.IgnoreCase))
                Dim counter = False
                Dim hadCounter = False
                Dim cols As New List(Of String)
                For Each d In defs
                    Dim c = ColumnDef(d, counter, pkElsewhere OrElse hadCounter)
                    hadCounter = hadCounter OrElse counter
                    cols.Add(c)
                Next
                st.Sql = "CREATE TABLE " & tableText & " (" & String.Join(",", cols) & ")"
                st.Kind = "ddl"
                Return
            End If
            ' ALTER TABLE t ADD [COLUMN] def | ALTER [COLUMN] c type | DROP [COLUMN] c | ADD CONSTRAINT ...
            Dim op = NextSolid(t, nameAt + 1)
            Dim c2 = NextSolid(t, op + 1)
            If c2 < t.Count AndAlso t(c2).Is_("COLUMN") Then c2 = NextSolid(t, c2 + 1)
            If t(op).Is_("ADD") AndAlso (t(c2).Is_("CONSTRAINT") OrElse t(c2).Is_("PRIMARY")) Then st.Kind = "noop" : Return
            If t(op).Is_("ADD") Then
                Dim counter = False
                ' Access adds several columns at once: ADD a type, b type (each a statement here).
                Dim defs As New List(Of List(Of AceToken)) From {New List(Of AceToken)}
                Dim depth = 0
                For k = c2 To t.Count - 1
                    depth += DepthDelta(t(k))
                    If depth = 0 AndAlso t(k).Text = "," Then defs.Add(New List(Of AceToken)) Else defs.Last().Add(t(k))
                Next
                Dim def = ColumnDef(defs(0), counter, True)
                st.Sql = "ALTER TABLE " & tableText & " ADD COLUMN " & def
                st.Kind = "ddl"
                If counter Then st.After.Add("UPDATE " & tableText & " SET " & t(c2).Text & " = rowid")
                For Each d In defs.Skip(1)
                    st.After.Add("ALTER TABLE " & tableText & " ADD COLUMN " & ColumnDef(d, counter, True))
                Next
            ElseIf t(op).Is_("ALTER") Then
                Dim ty = NextSolid(t, c2 + 1)
                st.Kind = "altercolumn"
                st.AlterTable = tableText : st.AlterColumn = t(c2).Bare
                st.AlterType = If(MapType(t(ty).Text), t(ty).Text)
            ElseIf t(op).Is_("DROP") Then
                st.Sql = "ALTER TABLE " & tableText & " DROP COLUMN " & t(c2).Text
            End If
        End Sub

    End Class

End Namespace
