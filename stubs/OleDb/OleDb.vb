' Stands in for System.Data.OleDb with the Microsoft.ACE.OLEDB.12.0 provider (the Access database engine, a Windows
' DLL; Mono's System.Data.OleDb only throws): OleDbConnection, OleDbCommand, OleDbParameter(Collection),
' OleDbDataReader, OleDbDataAdapter, OleDbTransaction, OleDbException, OleDbType, OleDbSchemaGuid, with the members
' the code calls. Compiled as source into each project that uses OleDb, so these bind ahead of System.Data's.
' The work is done by AceSource (SQLite through Mono.Data.Sqlite) and AceSql (the Access SQL dialect).
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Linq

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Empty = 0
        SmallInt = 2
        [Integer] = 3
        [Single] = 4
        [Double] = 5
        Currency = 6
        [Date] = 7
        BSTR = 8
        [Boolean] = 11
        [Variant] = 12
        [Decimal] = 14
        TinyInt = 16
        UnsignedTinyInt = 17
        UnsignedSmallInt = 18
        UnsignedInt = 19
        BigInt = 20
        UnsignedBigInt = 21
        Guid = 72
        Binary = 128
        [Char] = 129
        WChar = 130
        Numeric = 131
        DBDate = 133
        DBTime = 134
        DBTimeStamp = 135
        VarChar = 200
        LongVarChar = 201
        VarWChar = 202
        LongVarWChar = 203
        VarBinary = 204
        LongVarBinary = 205
    End Enum

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
    End Class

    <Serializable>
    Public NotInheritable Class OleDbException
        Inherits DbException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection
        Implements ICloneable
        Private cs As String = ""
        Friend Source As AceSource

        Public Sub New()
        End Sub
        Public Sub New(connectionString As String)
            cs = If(connectionString, "")
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return cs
            End Get
            Set(value As String)
                cs = If(value, "")
            End Set
        End Property
        Public Overrides ReadOnly Property ConnectionTimeout As Integer
            Get
                Return 15
            End Get
        End Property
        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property
        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim v As String = Nothing
                AceSource.ParseConnectionString(cs).TryGetValue("Data Source", v)
                Return If(v, "")
            End Get
        End Property
        Public ReadOnly Property Provider As String
            Get
                Dim v As String = Nothing
                AceSource.ParseConnectionString(cs).TryGetValue("Provider", v)
                Return If(v, "")
            End Get
        End Property
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "12.00.0000"
            End Get
        End Property
        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Source Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Overrides Sub Open()
            If Source IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Source = AceSource.Open(cs)
        End Sub

        Public Overrides Sub Close()
            If Source Is Nothing Then Return
            Dim s = Source
            Source = Nothing
            s.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return CType(BeginDbTransaction(IsolationLevel.ReadCommitted), OleDbTransaction)
        End Function
        Public Shadows Function BeginTransaction(isolationLevel As IsolationLevel) As OleDbTransaction
            Return CType(BeginDbTransaction(isolationLevel), OleDbTransaction)
        End Function
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            If Source Is Nothing Then Throw New InvalidOperationException("BeginTransaction requires an open and available Connection.")
            Source.Transaction = Source.Db.BeginTransaction()
            Return New OleDbTransaction(Me, isolationLevel)
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function
        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        ' Tables: restrictions {catalog, schema, table, type}; Columns: {catalog, schema, table, column}.
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            If Source Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
            If schema = OleDbSchemaGuid.Tables Then Return Source.SchemaTables(restrictions)
            If schema = OleDbSchemaGuid.Columns Then Return Source.SchemaColumns(restrictions)
            Throw New ArgumentException("The schema rowset is not supported by this provider.")
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New OleDbConnection(cs)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction
        Private ReadOnly conn As OleDbConnection
        Private ReadOnly level As IsolationLevel
        Friend Sub New(c As OleDbConnection, l As IsolationLevel)
            conn = c : level = l
        End Sub
        Public Shadows ReadOnly Property Connection As OleDbConnection
            Get
                Return conn
            End Get
        End Property
        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return conn
            End Get
        End Property
        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return level
            End Get
        End Property
        Public Overrides Sub Commit()
            [End](True)
        End Sub
        Public Overrides Sub Rollback()
            [End](False)
        End Sub
        Private Sub [End](commit As Boolean)
            If conn.Source Is Nothing OrElse conn.Source.Transaction Is Nothing Then Return
            If commit Then conn.Source.Transaction.Commit() Else conn.Source.Transaction.Rollback()
            conn.Source.Transaction = Nothing
        End Sub
    End Class

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter
        Implements ICloneable
        Private name As String = ""
        Private type_ As OleDbType = OleDbType.VarWChar
        Private value_ As Object
        Private source As String = ""

        Public Sub New()
        End Sub
        Public Sub New(name As String, value As Object)
            Me.name = name : value_ = value
        End Sub
        Public Sub New(name As String, dataType As OleDbType)
            Me.name = name : type_ = dataType
        End Sub
        Public Sub New(name As String, dataType As OleDbType, size As Integer)
            Me.New(name, dataType) : Me.Size = size
        End Sub
        Public Sub New(name As String, dataType As OleDbType, size As Integer, sourceColumn As String)
            Me.New(name, dataType, size) : source = If(sourceColumn, "")
        End Sub

        Public Property OleDbType As OleDbType
            Get
                Return type_
            End Get
            Set(value As OleDbType)
                type_ = value
            End Set
        End Property
        Public Overrides Property DbType As DbType
            Get
                Select Case type_
                    Case OleDbType.Integer : Return DbType.Int32
                    Case OleDbType.Double : Return DbType.Double
                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp : Return DbType.DateTime
                    Case OleDbType.Boolean : Return DbType.Boolean
                    Case OleDbType.Currency : Return DbType.Currency
                    Case OleDbType.Decimal, OleDbType.Numeric : Return DbType.Decimal
                    Case Else : Return DbType.String
                End Select
            End Get
            Set(value As DbType)
                Select Case value
                    Case DbType.Int32, DbType.Int16, DbType.Int64 : type_ = OleDbType.Integer
                    Case DbType.Double, DbType.Single : type_ = OleDbType.Double
                    Case DbType.DateTime, DbType.Date : type_ = OleDbType.Date
                    Case DbType.Boolean : type_ = OleDbType.Boolean
                    Case DbType.Decimal, DbType.Currency : type_ = OleDbType.Decimal
                    Case Else : type_ = OleDbType.VarWChar
                End Select
            End Set
        End Property
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String
            Get
                Return name
            End Get
            Set(value As String)
                name = If(value, "")
            End Set
        End Property
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String
            Get
                Return source
            End Get
            Set(value As String)
                source = If(value, "")
            End Set
        End Property
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object
            Get
                Return value_
            End Get
            Set(v As Object)
                value_ = v
            End Set
        End Property
        Public Overrides Sub ResetDbType()
            type_ = OleDbType.VarWChar
        End Sub
        Public Function Clone() As Object Implements ICloneable.Clone
            Return New OleDbParameter(name, type_, Size, source) With {.Value = value_, .Direction = Direction}
        End Function
        Public Overrides Function ToString() As String
            Return name
        End Function
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection
        Private ReadOnly items As New List(Of OleDbParameter)

        Public Overloads Function Add(value As OleDbParameter) As OleDbParameter
            items.Add(value)
            Return value
        End Function
        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType))
        End Function
        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType, size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size))
        End Function
        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType, size As Integer, sourceColumn As String) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size, sourceColumn))
        End Function
        Public Overloads Overrides Function Add(value As Object) As Integer
            items.Add(CType(value, OleDbParameter))
            Return items.Count - 1
        End Function
        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function
        Public Overrides Sub AddRange(values As Array)
            For Each v In values
                Add(v)
            Next
        End Sub
        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return items(index)
            End Get
            Set(value As OleDbParameter)
                items(index) = value
            End Set
        End Property
        Default Public Shadows Property Item(parameterName As String) As OleDbParameter
            Get
                Return items(IndexOf(parameterName))
            End Get
            Set(value As OleDbParameter)
                items(IndexOf(parameterName)) = value
            End Set
        End Property
        Public Overrides ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property
        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return items
            End Get
        End Property
        Public Overrides Sub Clear()
            items.Clear()
        End Sub
        Public Overrides Function Contains(value As Object) As Boolean
            Return items.Contains(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(items, ICollection).CopyTo(array, index)
        End Sub
        Public Overrides Function GetEnumerator() As IEnumerator
            Return items.GetEnumerator()
        End Function
        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return items(index)
        End Function
        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return items(IndexOf(parameterName))
        End Function
        Public Overrides Function IndexOf(value As Object) As Integer
            Return items.IndexOf(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Overrides Sub Insert(index As Integer, value As Object)
            items.Insert(index, CType(value, OleDbParameter))
        End Sub
        Public Overrides Sub Remove(value As Object)
            items.Remove(CType(value, OleDbParameter))
        End Sub
        Public Overrides Sub RemoveAt(index As Integer)
            items.RemoveAt(index)
        End Sub
        Public Overrides Sub RemoveAt(parameterName As String)
            items.RemoveAt(IndexOf(parameterName))
        End Sub
        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            items(index) = CType(value, OleDbParameter)
        End Sub
        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            items(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub
        Friend Function Values() As List(Of Object)
            Return items.Where(Function(p) p.Direction <> ParameterDirection.ReturnValue).Select(Function(p) p.Value).ToList()
        End Function
    End Class

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand
        Implements ICloneable
        Private conn As OleDbConnection
        Private trans As OleDbTransaction
        Private ReadOnly prms As New OleDbParameterCollection()

        Public Sub New()
        End Sub
        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub
        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText : conn = connection
        End Sub
        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            Me.New(cmdText, connection) : trans = transaction
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean = True
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Public Shadows Property Connection As OleDbConnection
            Get
                Return conn
            End Get
            Set(value As OleDbConnection)
                conn = value
            End Set
        End Property
        Protected Overrides Property DbConnection As DbConnection
            Get
                Return conn
            End Get
            Set(value As DbConnection)
                conn = CType(value, OleDbConnection)
            End Set
        End Property
        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return prms
            End Get
        End Property
        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return prms
            End Get
        End Property
        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return trans
            End Get
            Set(value As OleDbTransaction)
                trans = value
            End Set
        End Property
        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return trans
            End Get
            Set(value As DbTransaction)
                trans = CType(value, OleDbTransaction)
            End Set
        End Property

        Public Overrides Sub Cancel()
        End Sub
        Public Overrides Sub Prepare()
        End Sub
        Public Shadows Function CreateParameter() As OleDbParameter
            Return New OleDbParameter()
        End Function
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return CreateParameter()
        End Function

        Private Function Run(wantRows As Boolean, what As String) As AceResult
            If conn Is Nothing OrElse conn.Source Is Nothing Then
                Throw New InvalidOperationException(what & " requires an open and available Connection. The connection's current state is closed.")
            End If
            Dim sql = If(CommandText, "")
            If CommandType = CommandType.TableDirect Then sql = "SELECT * FROM [" & sql.Trim("["c, "]"c) & "]"
            Return conn.Source.Execute(sql, prms.Values(), wantRows)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Run(False, "ExecuteNonQuery").RecordsAffected
        End Function
        Public Overrides Function ExecuteScalar() As Object
            Dim r = Run(True, "ExecuteScalar")
            If r.Rows.Count = 0 OrElse r.Names.Count = 0 Then Return Nothing
            Return r.Rows(0)(0)
        End Function
        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function
        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Return New OleDbDataReader(Run(True, "ExecuteReader"), If((behavior And CommandBehavior.CloseConnection) <> 0, conn, Nothing))
        End Function
        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim c As New OleDbCommand(CommandText, conn, trans) With {.CommandType = CommandType, .CommandTimeout = CommandTimeout}
            For Each p As OleDbParameter In prms
                c.Parameters.Add(CType(p.Clone(), OleDbParameter))
            Next
            Return c
        End Function
    End Class

    ' The rows of a statement, read whole when the command runs (so the reader stays usable after the connection closes).
    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader
        Private ReadOnly res As AceResult
        Private ReadOnly closeConn As OleDbConnection
        Private pos As Integer = -1
        Private closed As Boolean

        Friend Sub New(r As AceResult, closeConnection As OleDbConnection)
            res = r : closeConn = closeConnection
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return res.Names.Count
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return res.Rows.Count > 0
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return closed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return res.RecordsAffected
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            If closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            pos += 1
            Return pos < res.Rows.Count
        End Function
        Public Overrides Function NextResult() As Boolean
            pos = res.Rows.Count
            Return False
        End Function
        Public Overrides Sub Close()
            closed = True
            If closeConn IsNot Nothing Then closeConn.Close()
        End Sub
        Public Overrides Function GetName(ordinal As Integer) As String
            Return res.Names(ordinal)
        End Function
        Public Overrides Function GetOrdinal(name As String) As Integer
            Dim i = res.Names.IndexOf(name)
            If i < 0 Then i = res.Names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function
        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return res.Types(ordinal)
        End Function
        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return "DBTYPE_" & CType(AceSource.DataType(res.Decls(ordinal)), OleDbType).ToString().ToUpperInvariant()
        End Function
        Public Overrides Function GetValue(ordinal As Integer) As Object
            If pos < 0 OrElse pos >= res.Rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return res.Rows(pos)(ordinal)
        End Function
        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n = Math.Min(values.Length, FieldCount)
            For i = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function
        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function
        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function
        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Dim b = CType(GetValue(ordinal), Byte())
            If buffer Is Nothing Then Return b.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, b.Length - dataOffset)))
            Array.Copy(b, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function
        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return GetString(ordinal)(0)
        End Function
        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Dim s = GetString(ordinal)
            If buffer Is Nothing Then Return s.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, s.Length - dataOffset)))
            s.CopyTo(CInt(dataOffset), buffer, bufferOffset, n)
            Return n
        End Function
        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function
        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function
        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function
        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function
        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return New Guid(GetString(ordinal))
        End Function
        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function
        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function
        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function
        Public Overrides Function GetString(ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function
        Public Overrides Function GetSchemaTable() As DataTable
            Dim dt As New DataTable("SchemaTable")
            dt.Columns.Add("ColumnName", GetType(String))
            dt.Columns.Add("ColumnOrdinal", GetType(Integer))
            dt.Columns.Add("ColumnSize", GetType(Integer))
            dt.Columns.Add("NumericPrecision", GetType(Short))
            dt.Columns.Add("NumericScale", GetType(Short))
            dt.Columns.Add("DataType", GetType(Type))
            dt.Columns.Add("ProviderType", GetType(Integer))
            dt.Columns.Add("IsLong", GetType(Boolean))
            dt.Columns.Add("AllowDBNull", GetType(Boolean))
            dt.Columns.Add("IsReadOnly", GetType(Boolean))
            dt.Columns.Add("IsRowVersion", GetType(Boolean))
            dt.Columns.Add("IsUnique", GetType(Boolean))
            dt.Columns.Add("IsKey", GetType(Boolean))
            dt.Columns.Add("IsAutoIncrement", GetType(Boolean))
            dt.Columns.Add("BaseSchemaName", GetType(String))
            dt.Columns.Add("BaseCatalogName", GetType(String))
            dt.Columns.Add("BaseTableName", GetType(String))
            dt.Columns.Add("BaseColumnName", GetType(String))
            For i = 0 To FieldCount - 1
                dt.Rows.Add(res.Names(i), i, If(res.Types(i) Is GetType(String), 255, 8), DBNull.Value, DBNull.Value, res.Types(i),
                            AceSource.DataType(res.Decls(i)), False, True, False, False, False, False, False, Nothing, Nothing, Nothing, res.Names(i))
            Next
            Return dt
        End Function
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub
        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub
        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub
        Public Sub New(selectCommandText As String, selectConnectionString As String)
            Me.SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
        Public Shadows Property InsertCommand As OleDbCommand
            Get
                Return CType(MyBase.InsertCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.InsertCommand = value
            End Set
        End Property
        Public Shadows Property UpdateCommand As OleDbCommand
            Get
                Return CType(MyBase.UpdateCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property
        Public Shadows Property DeleteCommand As OleDbCommand
            Get
                Return CType(MyBase.DeleteCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property

        ' Fill from an ADODB.Recordset: its rows from the current one to the end.
        Public Overloads Function Fill(dataTable As DataTable, ADODBRecordSet As Object) As Integer
            Dim rs = TryCast(ADODBRecordSet, Global.ADODB.Recordset)
            If rs Is Nothing Then Throw New ArgumentException("Object is not an ADODB.RecordSet or an ADODB.Record.", NameOf(ADODBRecordSet))
            Dim f = rs.Fields
            For i = 0 To f.Count - 1
                If Not dataTable.Columns.Contains(f(i).Name) Then dataTable.Columns.Add(f(i).Name, f(i).NetType)
            Next
            Dim n = 0
            While Not rs.EOF
                Dim row = dataTable.NewRow()
                For i = 0 To f.Count - 1
                    row(f(i).Name) = If(f(i).Value, DBNull.Value)
                Next
                dataTable.Rows.Add(row)
                n += 1
                rs.MoveNext()
            End While
            Return n
        End Function
        Public Overloads Function Fill(dataSet As DataSet, ADODBRecordSet As Object, srcTable As String) As Integer
            If Not dataSet.Tables.Contains(srcTable) Then dataSet.Tables.Add(srcTable)
            Return Fill(dataSet.Tables(srcTable), ADODBRecordSet)
        End Function
    End Class

End Namespace
