' Stands in for the data sources of the Access database engine (ACE OLEDB 12.0 / Jet): an open connection to
'  - a workbook (Data Source=<.xlsx>;Extended Properties="Excel 12.0;HDR=YES"): its sheets are read with ClosedXML into
'    an SQLite file (cached per workbook until the file changes) as tables [Sheet1$], the first row the column names,
'    each column typed by the most of its values (number, currency, date, yes/no, text); what the SQL writes into sheet
'    tables (CREATE TABLE / INSERT / UPDATE / SELECT INTO) is written back into the workbook on Close;
'  - an Access database (.mdb/.accdb): an SQLite file of the same name (extension .sqlite) under the folder named by the
'    environment variable ACE_SQLITE_FOLDER (default: <LocalApplicationData>/AceSqlite), a drive-letter path keeping its
'    folders below it (C:\ProgramData\X\a.mdb -> <folder>/ProgramData/X/a.sqlite). The database password is ignored.
' It runs the statements that AceSql translates, through Mono.Data.Sqlite, and gives their rows typed as Access would.
Imports System
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel
Imports Microsoft.VisualBasic
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ' The rows of one statement, read whole, with the column types Access gives.
    Friend NotInheritable Class AceResult
        Friend Names As New List(Of String)
        Friend Types As New List(Of Type)
        Friend Decls As New List(Of String)
        Friend Rows As New List(Of Object())
        Friend RecordsAffected As Integer = -1
    End Class

    Friend NotInheritable Class AceSource
        Friend Db As SqliteConnection
        Friend Workbook As String
        Friend Hdr As Boolean = True
        Friend Transaction As SqliteTransaction
        Private ReadOnly attached As New List(Of String)
        Private ReadOnly dirty As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Private tables As HashSet(Of String)
        Private Shared registered As Boolean
        Private Shared ReadOnly Gate As New Object()

        ' ------------------------------------------------------------ opening
        Friend Shared Function DbFolder() As String
            Dim f = Environment.GetEnvironmentVariable("ACE_SQLITE_FOLDER")
            If String.IsNullOrEmpty(f) Then f = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "AceSqlite")
            Return f
        End Function

        Private Shared ReadOnly CommonData As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).Replace("\"c, "/"c)

        ' The SQLite file that stands for an Access database path.
        Friend Shared Function MapDatabase(p As String) As String
            Dim q = p.Trim().Trim(""""c).Replace("\"c, "/"c)
            Dim m = Regex.Match(q, "^[A-Za-z]:/+(.*)$")
            If m.Success Then
                q = Path.Combine(DbFolder(), m.Groups(1).Value)
            ElseIf q.StartsWith(CommonData & "/") Then
                ' ProgramData as the running system names it (pfFolderPath) is the same folder as C:\ProgramData.
                q = Path.Combine(DbFolder(), "ProgramData", q.Substring(CommonData.Length + 1))
            ElseIf q.StartsWith("//") Then
                q = Path.Combine(DbFolder(), q.TrimStart("/"c))
            End If
            Return Path.ChangeExtension(q, ".sqlite")
        End Function

        Friend Shared Function ParseConnectionString(cs As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each m As Match In Regex.Matches(If(cs, ""), "\s*([^=;]+?)\s*=\s*(""([^""]*)""|'([^']*)'|[^;]*)\s*(;|$)")
                d(m.Groups(1).Value) = If(m.Groups(3).Success, m.Groups(3).Value, If(m.Groups(4).Success, m.Groups(4).Value, m.Groups(2).Value.Trim()))
            Next
            Return d
        End Function

        Friend Shared Function Open(connectionString As String) As AceSource
            SyncLock Gate
                If Not registered Then
                    Dim all As Type()
                    Try
                        all = GetType(AceSource).Assembly.GetTypes()
                    Catch ex As Reflection.ReflectionTypeLoadException
                        all = ex.Types
                    End Try
                    For Each ty In all
                        If ty IsNot Nothing AndAlso ty.Namespace = "System.Data.OleDb" AndAlso ty.IsSubclassOf(GetType(SqliteFunction)) AndAlso Not ty.IsAbstract Then SqliteFunction.RegisterFunction(ty)
                    Next
                    registered = True
                End If
            End SyncLock
            Dim p = ParseConnectionString(connectionString)
            Dim ds As String = Nothing
            If Not p.TryGetValue("Data Source", ds) Then p.TryGetValue("DBQ", ds)
            If String.IsNullOrWhiteSpace(ds) Then
                If p.ContainsKey("DSN") Then Throw New OleDbException("[Microsoft][ODBC Driver Manager] Data source name not found and no default driver specified")
                Throw New OleDbException("No data source is named in the connection string.")
            End If
            ds = ds.Trim()
            Dim ext = Path.GetExtension(ds).ToLowerInvariant()
            Dim ep As String = ""
            p.TryGetValue("Extended Properties", ep)
            Dim src As New AceSource()
            Dim file As String
            Dim drv As String = ""
            p.TryGetValue("Driver", drv)
            If ext.StartsWith(".xl") OrElse If(ep, "").IndexOf("excel", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
               If(drv, "").IndexOf("excel", StringComparison.OrdinalIgnoreCase) >= 0 Then
                src.Workbook = If(Path.DirectorySeparatorChar = "/"c, ds.Replace("\"c, "/"c), ds)
                ' C:\ProgramData is the folder the running system names ProgramData (pfFolderPath), as for databases.
                If Path.DirectorySeparatorChar = "/"c Then src.Workbook = Regex.Replace(src.Workbook, "^[A-Za-z]:/+ProgramData(?=/)", CommonData, RegexOptions.IgnoreCase)
                src.Hdr = Not Regex.IsMatch(If(ep, ""), "HDR\s*=\s*NO", RegexOptions.IgnoreCase)
                file = WorkbookCache(src.Workbook, src.Hdr)
            Else
                file = MapDatabase(ds)
                If Not IO.File.Exists(file) Then Throw New OleDbException("Could not find file '" & ds & "'.")
            End If
            src.Db = New SqliteConnection("Data Source=" & file & ";Version=3;")
            src.Db.Open()
            Return src
        End Function

        ' Creates an empty database for ADOX.Catalog.Create.
        Friend Shared Sub CreateDatabase(ds As String)
            Dim file = MapDatabase(ds)
            If IO.File.Exists(file) Then Throw New OleDbException("Database already exists.")
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(file)))
            SqliteConnection.CreateFile(file)
        End Sub

        Friend Sub Close()
            Try
                If Workbook IsNot Nothing AndAlso dirty.Count > 0 Then WriteBack()
            Finally
                dirty.Clear()
                If Db IsNot Nothing Then Db.Close() : Db.Dispose() : Db = Nothing
            End Try
        End Sub

        Friend Function HasTable(name As String) As Boolean
            If tables Is Nothing Then
                tables = New HashSet(Of String)(TableList().Select(Function(x) x.Item1), StringComparer.OrdinalIgnoreCase)
            End If
            Return tables.Contains(name)
        End Function

        ' User tables and views: (name, "TABLE"/"VIEW").
        Private Function TableList() As List(Of Tuple(Of String, String))
            Dim l As New List(Of Tuple(Of String, String))
            Using c = Db.CreateCommand()
                c.CommandText = "SELECT name, type FROM sqlite_master WHERE type IN ('table','view')"
                Using r = c.ExecuteReader()
                    While r.Read()
                        Dim n = r.GetString(0)
                        If n.StartsWith("sqlite_", StringComparison.OrdinalIgnoreCase) OrElse n.StartsWith("__ace") Then Continue While
                        l.Add(Tuple.Create(n, If(r.GetString(1) = "view", "VIEW", "TABLE")))
                    End While
                End Using
            End Using
            Return l
        End Function

        ' ------------------------------------------------------------ running statements
        Friend Function Execute(sql As String, prms As IList(Of Object), wantRows As Boolean) As AceResult
            Dim st As AceStatement
            Try
                st = AceSql.Translate(sql, Me)
            Catch ex As OleDbException
                Throw
            Catch ex As Exception
                Throw New OleDbException("Syntax error in query expression '" & sql & "'.", ex)
            End Try
            If st.ParamCount > prms.Count Then Throw New OleDbException("No value given for one or more required parameters.")
            Try
                For Each a In st.Attach
                    Dim f = MapDatabase(a)
                    If Not attached.Contains(f) Then
                        If Not IO.File.Exists(f) Then Throw New OleDbException("Could not find file '" & a & "'.")
                        Using c = Db.CreateCommand()
                            c.CommandText = "ATTACH DATABASE ? AS ace_db" & attached.Count
                            c.Parameters.Add(New SqliteParameter() With {.Value = f})
                            c.ExecuteNonQuery()
                        End Using
                        attached.Add(f)
                    End If
                Next
                ' ace_dbN of the statement -> the alias of that file on this connection
                Dim text = Regex.Replace(If(st.Sql, ""), "\bace_db(\d+)\b", Function(m) "ace_db" & attached.IndexOf(MapDatabase(st.Attach(CInt(m.Groups(1).Value)))))
                Dim into = If(st.IntoTarget Is Nothing, Nothing, Regex.Replace(st.IntoTarget, "\bace_db(\d+)\b", Function(m) "ace_db" & attached.IndexOf(MapDatabase(st.Attach(CInt(m.Groups(1).Value))))))
                Dim res As AceResult
                Select Case st.Kind
                    Case "noop"
                        res = New AceResult() With {.RecordsAffected = 0}
                    Case "altercolumn"
                        res = AlterColumn(st)
                    Case "selectinto"
                        res = Query(text, prms)
                        FillNewTable(into, res)
                        res = New AceResult() With {.RecordsAffected = res.Rows.Count}
                    Case Else
                        If wantRows AndAlso st.Kind = "query" Then
                            res = Query(text, prms)
                        Else
                            res = New AceResult()
                            Using c = Command(text, prms)
                                res.RecordsAffected = c.ExecuteNonQuery()
                            End Using
                            For Each a In st.After
                                Using c = Command(a, New List(Of Object))
                                    c.ExecuteNonQuery()
                                End Using
                            Next
                        End If
                End Select
                If st.Kind = "ddl" OrElse st.Kind = "selectinto" OrElse st.Kind = "altercolumn" Then
                    Dim schema = If(st.TargetSchema Is Nothing, "", Regex.Replace(st.TargetSchema, "\d+$", Function(m) CStr(attached.IndexOf(MapDatabase(st.Attach(CInt(m.Value)))))) & ".")
                    If st.Target IsNot Nothing Then DateTriggers(schema, st.Target)
                End If
                If st.Kind <> "query" Then
                    tables = Nothing
                    If st.Target IsNot Nothing AndAlso Not st.TargetAttached Then dirty.Add(st.Target)
                End If
                Return res
            Catch ex As SqliteException
                Throw New OleDbException(AccessMessage(ex.Message), ex)
            End Try
        End Function

        ' SQLite's message in the words of the Access engine, where the code may look for them.
        Private Shared Function AccessMessage(m As String) As String
            m = m.Replace("SQLite error", "").Trim()
            Dim x = Regex.Match(m, "no such table: (?:\w+\.)?(.+)$")
            If x.Success Then Return "The Microsoft Access database engine cannot find the input table or query '" & x.Groups(1).Value & "'. Make sure it exists and that its name is spelled correctly."
            If m.StartsWith("no such column") Then Return "No value given for one or more required parameters."
            x = Regex.Match(m, "table (.+) already exists")
            If x.Success Then Return "Table '" & x.Groups(1).Value.Trim("["c, "]"c, """"c) & "' already exists."
            x = Regex.Match(m, "no such function: (.+)$")
            If x.Success Then Return "Undefined function '" & x.Groups(1).Value & "' in expression."
            Return m
        End Function

        ' Date columns keep 'yyyy-MM-dd HH:mm:ss' text: triggers turn other text written into them (e.g. '01/02/2024') into that.
        Private Sub DateTriggers(schema As String, table As String)
            Dim cols As New List(Of String)
            Using c = Command("PRAGMA " & schema & "table_info([" & table & "])", New List(Of Object))
                Using r = c.ExecuteReader()
                    While r.Read()
                        If String.Equals(TryCast(r.GetValue(2), String), "ACEDATE", StringComparison.OrdinalIgnoreCase) Then cols.Add(r.GetString(1))
                    End While
                End Using
            End Using
            Const Iso = "'[0-9][0-9][0-9][0-9]-[0-9][0-9]-[0-9][0-9] [0-9][0-9]:[0-9][0-9]:[0-9][0-9]'"
            For Each col In cols
                Dim name = "__ace_d_" & table & "_" & col
                Dim body = " ON [" & table & "] WHEN NEW.[" & col & "] IS NOT NULL AND NEW.[" & col & "] NOT GLOB " & Iso &
                           " BEGIN UPDATE [" & table & "] SET [" & col & "] = acc_cdate(NEW.[" & col & "]) WHERE rowid = NEW.rowid; END"
                Run("CREATE TRIGGER IF NOT EXISTS " & schema & "[" & name & "_i] AFTER INSERT" & body)
                Run("CREATE TRIGGER IF NOT EXISTS " & schema & "[" & name & "_u] AFTER UPDATE OF [" & col & "]" & body)
            Next
        End Sub

        Private Function Command(sql As String, prms As IList(Of Object)) As SqliteCommand
            Dim c = Db.CreateCommand()
            c.CommandText = sql
            If Transaction IsNot Nothing Then c.Transaction = Transaction
            For Each v In prms
                c.Parameters.Add(New SqliteParameter() With {.Value = ToSqlite(v)})
            Next
            Return c
        End Function

        Friend Shared Function ToSqlite(v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If TypeOf v Is Date Then Return AceValue.DateOut(CDate(v))
            If TypeOf v Is DateTimeOffset Then Return AceValue.DateOut(CType(v, DateTimeOffset).DateTime)
            If TypeOf v Is TimeSpan Then Return AceValue.DateOut(New Date(1899, 12, 30) + CType(v, TimeSpan))
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v)
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v)
            If TypeOf v Is Char OrElse TypeOf v Is Guid Then Return v.ToString()
            Return v
        End Function

        Friend Function Query(sql As String, prms As IList(Of Object)) As AceResult
            Dim res As New AceResult()
            Using c = Command(sql, prms)
                Using r = c.ExecuteReader()
                    For i = 0 To r.FieldCount - 1
                        res.Names.Add(r.GetName(i))
                        Dim d = ""
                        Try
                            d = If(r.GetDataTypeName(i), "")
                        Catch
                        End Try
                        res.Decls.Add(d.Split(" "c)(0).ToUpperInvariant())
                    Next
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        For i = 0 To r.FieldCount - 1
                            Dim v As Object
                            Try
                                v = r.GetValue(i)
                            Catch
                                Try
                                    v = r.GetString(i)
                                Catch
                                    v = DBNull.Value
                                End Try
                            End Try
                            row(i) = v
                        Next
                        res.Rows.Add(row)
                    End While
                    res.RecordsAffected = r.RecordsAffected
                End Using
            End Using
            For i = 0 To res.Names.Count - 1
                res.Types.Add(TypeColumn(res, i))
            Next
            Return res
        End Function

        ' The .NET type of column i (from its declared type, or from its values), its values converted to it.
        Private Shared Function TypeColumn(res As AceResult, i As Integer) As Type
            Dim ty As Type = Nothing
            Select Case res.Decls(i)
                Case "TEXT", "LONGTEXT", "VARCHAR", "CHAR", "MEMO" : ty = GetType(String)
                Case "DOUBLE", "REAL", "NUMBER" : ty = GetType(Double)
                Case "FLOAT" : ty = GetType(Single)
                Case "CURRENCY", "NUMERIC", "DECIMAL" : ty = GetType(Decimal)
                Case "INTEGER", "INT", "LONG" : ty = GetType(Integer)
                Case "SMALLINT" : ty = GetType(Short)
                Case "TINYINT" : ty = GetType(Byte)
                Case "BIGINT" : ty = GetType(Long)
                Case "YESNO", "BIT", "BOOLEAN" : ty = GetType(Boolean)
                Case "ACEDATE", "DATETIME", "DATE" : ty = GetType(Date)
                Case "BLOB" : ty = GetType(Byte())
            End Select
            If ty Is Nothing Then
                Dim vals = res.Rows.Select(Function(r) r(i)).Where(Function(v) Not AceValue.IsNull(v)).ToList()
                If vals.Count = 0 Then
                    ty = GetType(String)
                ElseIf vals.All(Function(v) TypeOf v Is Long) Then
                    ty = If(vals.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), GetType(Integer), GetType(Long))
                ElseIf vals.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then
                    ty = GetType(Double)
                ElseIf vals.All(Function(v) AceValue.IsIsoDate(v)) Then
                    ty = GetType(Date)
                ElseIf vals.All(Function(v) TypeOf v Is Byte()) Then
                    ty = GetType(Byte())
                ElseIf vals.All(Function(v) TypeOf v Is Boolean) Then
                    ty = GetType(Boolean)
                Else
                    ty = GetType(String)
                End If
            End If
            For Each r In res.Rows
                r(i) = ConvertValue(r(i), ty)
            Next
            Return ty
        End Function

        Friend Shared Function ConvertValue(v As Object, ty As Type) As Object
            If AceValue.IsNull(v) Then Return DBNull.Value
            If v.GetType() Is ty Then Return v
            Try
                If ty Is GetType(String) Then Return AceValue.ToStr(v)
                If ty Is GetType(Date) Then
                    Dim d = AceValue.ToDate(v)
                    Return If(d.HasValue, CObj(d.Value), DBNull.Value)
                End If
                If ty Is GetType(Boolean) Then
                    Dim x = AceValue.ToDbl(v)
                    If x.HasValue Then Return x.Value <> 0
                    Return CBool(v)
                End If
                If ty Is GetType(Byte()) Then Return v
                Dim n = AceValue.ToDbl(v)
                If Not n.HasValue Then Return DBNull.Value
                Return Convert.ChangeType(If(ty Is GetType(Double) OrElse ty Is GetType(Single) OrElse ty Is GetType(Decimal), n.Value, Math.Round(n.Value)), ty, CultureInfo.InvariantCulture)
            Catch ex As Exception
                Return DBNull.Value
            End Try
        End Function

        Private Shared Function DeclFor(ty As Type, decl As String) As String
            Dim m = AceSql.MapType(If(decl, ""))
            If Not String.IsNullOrEmpty(decl) AndAlso m IsNot Nothing Then Return m
            If {"ACEDATE", "YESNO", "LONGTEXT", "CURRENCY"}.Contains(decl) Then Return If(decl = "LONGTEXT", "LONGTEXT COLLATE NOCASE", decl)
            If ty Is GetType(String) Then Return "TEXT COLLATE NOCASE"
            If ty Is GetType(Double) Then Return "DOUBLE"
            If ty Is GetType(Single) Then Return "FLOAT"
            If ty Is GetType(Decimal) Then Return "CURRENCY"
            If ty Is GetType(Integer) OrElse ty Is GetType(Short) OrElse ty Is GetType(Byte) Then Return "INTEGER"
            If ty Is GetType(Long) Then Return "BIGINT"
            If ty Is GetType(Boolean) Then Return "YESNO"
            If ty Is GetType(Date) Then Return "ACEDATE"
            Return "BLOB"
        End Function

        ' SELECT ... INTO target: a new table with the columns and rows of res.
        Private Sub FillNewTable(target As String, res As AceResult)
            Dim cols = Enumerable.Range(0, res.Names.Count).Select(Function(i) "[" & res.Names(i).Replace("]", ")") & "] " & DeclFor(res.Types(i), res.Decls(i)))
            Using c = Command("CREATE TABLE " & target & " (" & String.Join(", ", cols) & ")", New List(Of Object))
                c.ExecuteNonQuery()
            End Using
            InsertRows(target, res.Names.Count, res.Rows)
        End Sub

        Private Sub InsertRows(target As String, n As Integer, rows As IEnumerable(Of Object()))
            Dim own = If(Transaction Is Nothing, Db.BeginTransaction(), Nothing)
            Using c = Db.CreateCommand()
                c.CommandText = "INSERT INTO " & target & " VALUES (" & String.Join(",", Enumerable.Repeat("?", n)) & ")"
                Dim ps = Enumerable.Range(0, n).Select(Function(i) New SqliteParameter()).ToArray()
                c.Parameters.AddRange(ps)
                For Each r In rows
                    For i = 0 To n - 1
                        ps(i).Value = ToSqlite(r(i))
                    Next
                    c.ExecuteNonQuery()
                Next
            End Using
            If own IsNot Nothing Then own.Commit()
        End Sub

        ' ALTER TABLE t ALTER COLUMN c type: the table is made again with the new type (SQLite cannot alter a column).
        Private Function AlterColumn(st As AceStatement) As AceResult
            Dim tname = st.AlterTable.Trim("["c, "]"c)
            Dim defs As New List(Of String), names As New List(Of String)
            Using c = Command("PRAGMA table_info([" & tname & "])", New List(Of Object))
                Using r = c.ExecuteReader()
                    While r.Read()
                        Dim n = r.GetString(1)
                        Dim altered = String.Equals(n, st.AlterColumn, StringComparison.OrdinalIgnoreCase)
                        Dim ty = If(altered, st.AlterType, r.GetString(2))
                        names.Add(If(altered AndAlso ty.Contains("TEXT"), "acc_cstr([" & n & "])", If(altered AndAlso ty = "ACEDATE", "acc_cdate([" & n & "])", "[" & n & "]")))
                        If ty.StartsWith("TEXT") OrElse ty.StartsWith("LONGTEXT") Then ty = ty.Split(" "c)(0) & " COLLATE NOCASE"
                        defs.Add("[" & n & "] " & ty & If(Convert.ToInt64(r.GetValue(5)) = 1 AndAlso ty = "INTEGER", " PRIMARY KEY", ""))
                    End While
                End Using
            End Using
            If names.Count = 0 Then Throw New OleDbException("The Microsoft Access database engine cannot find the input table or query '" & tname & "'.")
            For Each s As String In {"CREATE TABLE [__ace_alter] (" & String.Join(", ", defs) & ")",
                           "INSERT INTO [__ace_alter] SELECT " & String.Join(", ", names) & " FROM [" & tname & "]",
                           "DROP TABLE [" & tname & "]", "ALTER TABLE [__ace_alter] RENAME TO [" & tname & "]"}
                Using c = Command(s, New List(Of Object))
                    c.ExecuteNonQuery()
                End Using
            Next
            Return New AceResult() With {.RecordsAffected = 0}
        End Function

        ' ------------------------------------------------------------ schema (GetOleDbSchemaTable)
        Private Function DisplayName(n As String) As String
            If Workbook IsNot Nothing AndAlso n.EndsWith("$") AndAlso (Regex.IsMatch(n, "[^\w$]") OrElse Char.IsDigit(n(0))) Then Return "'" & n & "'"
            Return n
        End Function

        Private Function Restricted(r As Object(), i As Integer) As String
            If r Is Nothing OrElse r.Length <= i OrElse AceValue.IsNull(r(i)) Then Return Nothing
            Dim s = CStr(r(i)).Trim()
            If s.Length > 1 AndAlso s.StartsWith("'") AndAlso s.EndsWith("'") Then s = s.Substring(1, s.Length - 2)
            Return s
        End Function

        Friend Function SchemaTables(restrictions As Object()) As DataTable
            Dim dt As New DataTable("Tables")
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE", "TABLE_GUID", "DESCRIPTION"}
                dt.Columns.Add(c, GetType(String))
            Next
            dt.Columns.Add("TABLE_PROPID", GetType(Long))
            dt.Columns.Add("DATE_CREATED", GetType(Date))
            dt.Columns.Add("DATE_MODIFIED", GetType(Date))
            Dim tn = Restricted(restrictions, 2), tt = Restricted(restrictions, 3)
            For Each t In TableList().OrderBy(Function(x) x.Item2).ThenBy(Function(x) x.Item1, StringComparer.OrdinalIgnoreCase)
                If tn IsNot Nothing AndAlso Not String.Equals(tn, t.Item1, StringComparison.OrdinalIgnoreCase) Then Continue For
                If tt IsNot Nothing AndAlso Not String.Equals(tt, t.Item2, StringComparison.OrdinalIgnoreCase) Then Continue For
                dt.Rows.Add(Nothing, Nothing, DisplayName(t.Item1), t.Item2)
            Next
            Return dt
        End Function

        Friend Function SchemaColumns(restrictions As Object()) As DataTable
            Dim dt As New DataTable("Columns")
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME"}
                dt.Columns.Add(c, GetType(String))
            Next
            dt.Columns.Add("ORDINAL_POSITION", GetType(Long))
            dt.Columns.Add("COLUMN_HASDEFAULT", GetType(Boolean))
            dt.Columns.Add("COLUMN_DEFAULT", GetType(String))
            dt.Columns.Add("IS_NULLABLE", GetType(Boolean))
            dt.Columns.Add("DATA_TYPE", GetType(Integer))
            dt.Columns.Add("CHARACTER_MAXIMUM_LENGTH", GetType(Long))
            dt.Columns.Add("NUMERIC_PRECISION", GetType(Integer))
            dt.Columns.Add("NUMERIC_SCALE", GetType(Short))
            dt.Columns.Add("DESCRIPTION", GetType(String))
            Dim tn = Restricted(restrictions, 2), cn = Restricted(restrictions, 3)
            If tn IsNot Nothing AndAlso Workbook IsNot Nothing AndAlso Not HasTable(tn) AndAlso HasTable(tn & "$") Then tn &= "$"
            For Each t In TableList().OrderBy(Function(x) x.Item1, StringComparer.OrdinalIgnoreCase)
                If tn IsNot Nothing AndAlso Not String.Equals(tn, t.Item1, StringComparison.OrdinalIgnoreCase) Then Continue For
                Using c = Command("PRAGMA table_info([" & t.Item1 & "])", New List(Of Object))
                    Using r = c.ExecuteReader()
                        While r.Read()
                            Dim name = r.GetString(1)
                            If cn IsNot Nothing AndAlso Not String.Equals(cn, name, StringComparison.OrdinalIgnoreCase) Then Continue While
                            Dim ty = If(TryCast(r.GetValue(2), String), "").Split(" "c)(0).ToUpperInvariant()
                            Dim code = DataType(ty)
                            dt.Rows.Add(Nothing, Nothing, DisplayName(t.Item1), name, Convert.ToInt64(r.GetValue(0)) + 1, Not AceValue.IsNull(r.GetValue(4)),
                                        If(AceValue.IsNull(r.GetValue(4)), Nothing, CStr(r.GetValue(4))), Convert.ToInt64(r.GetValue(3)) = 0, code,
                                        If(code = OleDbType.WChar, CObj(255L), If(code = OleDbType.LongVarWChar, CObj(536870910L), DBNull.Value)),
                                        If(code = OleDbType.Double, CObj(15), If(code = OleDbType.Integer, CObj(10), DBNull.Value)), DBNull.Value, Nothing)
                        End While
                    End Using
                End Using
            Next
            Return dt
        End Function

        ' OLE DB type code (OleDbType) of a declared column type.
        Friend Shared Function DataType(decl As String) As Integer
            Select Case decl
                Case "DOUBLE", "REAL", "NUMBER" : Return OleDbType.Double
                Case "FLOAT" : Return OleDbType.Single
                Case "CURRENCY" : Return OleDbType.Currency
                Case "ACEDATE", "DATETIME", "DATE" : Return OleDbType.Date
                Case "YESNO" : Return OleDbType.Boolean
                Case "INTEGER", "INT" : Return OleDbType.Integer
                Case "SMALLINT" : Return OleDbType.SmallInt
                Case "TINYINT" : Return OleDbType.UnsignedTinyInt
                Case "BIGINT" : Return OleDbType.BigInt
                Case "NUMERIC", "DECIMAL" : Return OleDbType.Numeric
                Case "LONGTEXT" : Return OleDbType.LongVarWChar
                Case "BLOB" : Return OleDbType.Binary
            End Select
            Return OleDbType.WChar
        End Function

        ' ------------------------------------------------------------ workbooks
        Private Shared ReadOnly Stamps As New Dictionary(Of String, String)

        ' The SQLite file that holds the sheets of the workbook; made again when the workbook has changed.
        Private Shared Function WorkbookCache(wbPath As String, hdr As Boolean) As String
            Dim fi As New FileInfo(wbPath)
            Dim key As String
            Using sha = Security.Cryptography.SHA1.Create()
                key = BitConverter.ToString(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(fi.FullName.ToLowerInvariant() & "|" & hdr))).Replace("-", "")
            End Using
            Dim folder = Path.Combine(DbFolder(), "xlcache")
            Directory.CreateDirectory(folder)
            Dim file = Path.Combine(folder, key & ".sqlite")
            Dim stamp = If(fi.Exists, fi.LastWriteTimeUtc.Ticks & ":" & fi.Length, "none")
            SyncLock Stamps
                Dim known As String = Nothing
                If IO.File.Exists(file) AndAlso Stamps.TryGetValue(file, known) AndAlso known = stamp Then Return file
                If IO.File.Exists(file) Then
                    Try
                        Using c As New SqliteConnection("Data Source=" & file & ";Version=3;")
                            c.Open()
                            Using cmd = c.CreateCommand()
                                cmd.CommandText = "SELECT v FROM __ace_meta WHERE k = 'stamp'"
                                known = TryCast(cmd.ExecuteScalar(), String)
                            End Using
                        End Using
                    Catch
                        known = Nothing
                    End Try
                    If known = stamp Then Stamps(file) = stamp : Return file
                End If
                Dim tmp = file & "." & Guid.NewGuid().ToString("N") & ".tmp"
                SqliteConnection.CreateFile(tmp)
                Using c As New SqliteConnection("Data Source=" & tmp & ";Version=3;")
                    c.Open()
                    Dim src As New AceSource() With {.Db = c, .Hdr = hdr, .Workbook = wbPath}
                    src.Run("CREATE TABLE __ace_meta (k TEXT PRIMARY KEY, v TEXT)")
                    src.Run("CREATE TABLE __ace_sheets (tbl TEXT PRIMARY KEY COLLATE NOCASE, r INTEGER, c INTEGER)")
                    If fi.Exists Then src.LoadWorkbook()
                    src.Run("INSERT INTO __ace_meta VALUES ('stamp', '" & stamp & "')")
                End Using
                If IO.File.Exists(file) Then IO.File.Delete(file)
                IO.File.Move(tmp, file)
                Stamps(file) = stamp
            End SyncLock
            Return file
        End Function

        Private Sub Run(sql As String)
            Using c = Command(sql, New List(Of Object))
                c.ExecuteNonQuery()
            End Using
        End Sub

        Private Sub LoadWorkbook()
            Dim wb As XLWorkbook
            Try
                wb = New XLWorkbook(Workbook)
            Catch ex As Exception
                Throw New OleDbException("External table is not in the expected format.", ex)
            End Try
            Using wb
                For Each ws In wb.Worksheets
                    LoadSheet(ws)
                Next
            End Using
        End Sub

        ' One sheet -> table [Name$]: used range from its first used cell, first row the names (F1, F2 ... when blank).
        Private Sub LoadSheet(ws As IXLWorksheet)
            Dim used = ws.RangeUsed(XLCellsUsedOptions.Contents)
            Dim tname = ws.Name & "$"
            If used Is Nothing Then
                Run("CREATE TABLE [" & tname & "] ([F1] TEXT COLLATE NOCASE)")
                Run("INSERT INTO __ace_sheets VALUES ('" & tname.Replace("'", "''") & "', 1, 1)")
                Return
            End If
            Dim r1 = used.FirstRow().RowNumber(), r2 = used.LastRow().RowNumber()
            Dim c1 = used.FirstColumn().ColumnNumber(), c2 = used.LastColumn().ColumnNumber()
            Dim n = c2 - c1 + 1
            Dim names As New List(Of String)
            For c = 0 To n - 1
                Dim h = If(Hdr, ws.Cell(r1, c1 + c).GetFormattedString().Trim(), "")
                If h = "" Then h = "F" & (c + 1)
                h = h.Replace(".", "#").Replace("[", "(").Replace("]", ")").Replace("!", "_")
                Dim u = h, k = 1
                While names.Contains(u, StringComparer.OrdinalIgnoreCase) : u = h & k : k += 1 : End While
                names.Add(u)
            Next
            Dim first = If(Hdr, r1 + 1, r1)
            Dim cells As New List(Of XLCellValue())
            For r = first To r2
                Dim row(n - 1) As XLCellValue
                For c = 0 To n - 1
                    row(c) = ws.Cell(r, c1 + c).Value
                Next
                cells.Add(row)
            Next
            Dim decls(n - 1) As String
            For c = 0 To n - 1
                Dim cc = c
                Dim nums = cells.Where(Function(x) x(cc).IsNumber).Count(), dates = cells.Where(Function(x) x(cc).IsDateTime OrElse x(cc).IsTimeSpan).Count()
                Dim texts = cells.Where(Function(x) x(cc).IsText AndAlso x(cc).GetText() <> "").Count(), bools = cells.Where(Function(x) x(cc).IsBoolean).Count()
                decls(c) = "TEXT COLLATE NOCASE"
                If nums > texts AndAlso nums >= dates AndAlso nums >= bools Then
                    decls(c) = "DOUBLE"
                    Dim fr = cells.FindIndex(Function(x) x(cc).IsNumber)
                    Dim nf = ws.Cell(first + fr, c1 + c).Style.NumberFormat
                    If {5, 6, 7, 8, 42, 44}.Contains(nf.NumberFormatId) OrElse Regex.IsMatch(If(nf.Format, ""), "[$€£₹¥]") Then decls(c) = "CURRENCY"
                ElseIf dates > texts AndAlso dates >= bools Then
                    decls(c) = "ACEDATE COLLATE ACEDATE"
                ElseIf bools > texts Then
                    decls(c) = "YESNO"
                End If
            Next
            Run("CREATE TABLE [" & tname & "] (" & String.Join(", ", Enumerable.Range(0, n).Select(Function(i) "[" & names(i) & "] " & decls(i))) & ")")
            Run("INSERT INTO __ace_sheets VALUES ('" & tname.Replace("'", "''") & "', " & r1 & ", " & c1 & ")")
            InsertRows("[" & tname & "]", n, cells.Select(Function(row) Enumerable.Range(0, n).Select(Function(i) CellToDb(row(i), decls(i))).ToArray()))
        End Sub

        Private Shared Function CellToDb(v As XLCellValue, decl As String) As Object
            If v.IsBlank OrElse v.IsError Then Return DBNull.Value
            Select Case decl.Split(" "c)(0)
                Case "DOUBLE", "CURRENCY"
                    If v.IsNumber Then Return v.GetNumber()
                    If v.IsDateTime Then Return v.GetDateTime().ToOADate()
                    If v.IsBoolean Then Return If(v.GetBoolean(), -1.0, 0.0)
                    If v.IsText Then
                        Dim x = AceValue.ToDbl(v.GetText())
                        Return If(x.HasValue, CObj(x.Value), DBNull.Value)
                    End If
                Case "ACEDATE"
                    If v.IsDateTime Then Return v.GetDateTime()
                    If v.IsTimeSpan Then Return New Date(1899, 12, 30) + v.GetTimeSpan()
                    If v.IsNumber Then Return Date.FromOADate(v.GetNumber())
                    If v.IsText Then
                        Dim d = AceValue.ToDate(v.GetText())
                        Return If(d.HasValue, CObj(d.Value), DBNull.Value)
                    End If
                Case "YESNO"
                    If v.IsBoolean Then Return v.GetBoolean()
                    If v.IsNumber Then Return v.GetNumber() <> 0
                Case Else
                    If v.IsText Then Return If(v.GetText() = "", CObj(DBNull.Value), v.GetText())
                    If v.IsNumber Then Return v.GetNumber().ToString(CultureInfo.CurrentCulture)
                    If v.IsBoolean Then Return If(v.GetBoolean(), "TRUE", "FALSE")
                    If v.IsDateTime Then Return If(v.GetDateTime().TimeOfDay = TimeSpan.Zero, v.GetDateTime().ToShortDateString(), v.GetDateTime().ToString())
                    If v.IsTimeSpan Then Return v.GetTimeSpan().ToString()
            End Select
            Return DBNull.Value
        End Function

        ' Sheet tables written by the statements of this connection go back into the workbook (new tables as new sheets).
        Private Sub WriteBack()
            Dim isNew = Not IO.File.Exists(Workbook)
            Using wb = If(isNew, New XLWorkbook(), New XLWorkbook(Workbook))
                For Each t In dirty
                    Dim sheet = If(t.EndsWith("$"), t.Substring(0, t.Length - 1), t)
                    Dim ws As IXLWorksheet = Nothing
                    If Not wb.TryGetWorksheet(sheet, ws) Then ws = wb.Worksheets.Add(sheet)
                    Dim r0 = 1, c0 = 1
                    Using c = Command("SELECT r, c FROM __ace_sheets WHERE tbl = ?", New List(Of Object) From {t})
                        Try
                            Using r = c.ExecuteReader()
                                If r.Read() Then r0 = CInt(r.GetValue(0)) : c0 = CInt(r.GetValue(1))
                            End Using
                        Catch ex As SqliteException
                        End Try
                    End Using
                    Dim old = ws.RangeUsed(XLCellsUsedOptions.Contents)
                    If old IsNot Nothing Then ws.Range(r0, c0, Math.Max(old.LastRow().RowNumber(), r0), Math.Max(old.LastColumn().ColumnNumber(), c0)).Clear(XLClearOptions.Contents)
                    If Not HasTable(t) Then Continue For
                    Dim res = Query("SELECT * FROM [" & t & "]", New List(Of Object))
                    Dim r1 = r0
                    If Hdr Then
                        For i = 0 To res.Names.Count - 1
                            ws.Cell(r0, c0 + i).Value = res.Names(i)
                        Next
                        r1 += 1
                    End If
                    For Each row In res.Rows
                        For i = 0 To row.Length - 1
                            Dim v = row(i)
                            Dim cell = ws.Cell(r1, c0 + i)
                            If AceValue.IsNull(v) Then
                                cell.Value = Blank.Value
                            ElseIf TypeOf v Is Date Then
                                cell.Value = CDate(v)
                            ElseIf TypeOf v Is Boolean Then
                                cell.Value = CBool(v)
                            ElseIf TypeOf v Is String Then
                                cell.Value = CStr(v)
                            Else
                                cell.Value = Convert.ToDouble(v)
                            End If
                        Next
                        r1 += 1
                    Next
                Next
                If isNew Then wb.SaveAs(Workbook) Else wb.Save()
            End Using
        End Sub

    End Class

End Namespace
