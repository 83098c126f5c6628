' Stands in for the COM libraries ADODB (Microsoft ActiveX Data Objects: Connection, Recordset, Fields, Field and their
' enums) and ADOX (Microsoft ADO Ext. for DDL: Catalog.Create, Tables, Columns), with the members the code calls,
' over the same engine as the System.Data.OleDb stand-in (AceSource: SQLite). ProgIds ADODB.Connection,
' ADODB.Recordset and ADOX.Catalog for CreateObject. A Recordset holds its rows in memory; Range.CopyFromRecordset
' reads it late-bound through Fields(i).Value, EOF and MoveNext.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.OleDb
Imports System.Linq
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum CursorLocationEnum
        adUseNone = 1
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum ConnectModeEnum
        adModeUnknown = 0
        adModeRead = 1
        adModeWrite = 2
        adModeReadWrite = 3
        adModeShareExclusive = 12
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum FieldAttributeEnum
        adFldUnspecified = -1
        adFldMayDefer = 2
        adFldUpdatable = 4
        adFldIsNullable = 32
        adFldMayBeNull = 64
    End Enum

    Public Enum DataTypeEnum
        adEmpty = 0
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adCurrency = 6
        adDate = 7
        adBSTR = 8
        adBoolean = 11
        adVariant = 12
        adDecimal = 14
        adTinyInt = 16
        adUnsignedTinyInt = 17
        adUnsignedSmallInt = 18
        adUnsignedInt = 19
        adBigInt = 20
        adUnsignedBigInt = 21
        adGUID = 72
        adBinary = 128
        adChar = 129
        adWChar = 130
        adNumeric = 131
        adDBDate = 133
        adDBTime = 134
        adDBTimeStamp = 135
        adVarChar = 200
        adLongVarChar = 201
        adVarWChar = 202
        adLongVarWChar = 203
        adVarBinary = 204
        adLongVarBinary = 205
    End Enum

    <ProgId("ADODB.Connection")>
    Public Class Connection
        Friend Ole As OleDbConnection
        Public Property ConnectionString As String = ""
        Public Property Mode As ConnectModeEnum = ConnectModeEnum.adModeUnknown
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property CommandTimeout As Integer = 30
        Public Property ConnectionTimeout As Integer = 15
        Public ReadOnly Property State As Integer
            Get
                Return If(Ole Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            If Not String.IsNullOrEmpty(ConnectionString) Then Me.ConnectionString = ConnectionString
            If Ole IsNot Nothing Then Throw New COMException("Operation is not allowed when the object is open.")
            Dim c As New OleDbConnection(Me.ConnectionString)
            c.Open()
            Ole = c
        End Sub

        Public Sub Close()
            If Ole IsNot Nothing Then Ole.Close() : Ole = Nothing
        End Sub

        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
            If Ole Is Nothing Then Throw New COMException("Operation is not allowed when the object is closed.")
            Dim rs As New Recordset()
            RecordsAffected = rs.Run(Ole, CommandText)
            Return rs
        End Function
    End Class

    <ProgId("ADODB.Recordset")>
    Public Class Recordset
        Friend ReadOnly Cols As New List(Of Field)
        Friend Rows As New List(Of Object())
        Friend Pos As Integer
        Private isOpen As Boolean
        Private ReadOnly fields_ As Fields

        Public Sub New()
            fields_ = New Fields(Me)
        End Sub

        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
        Public Property LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly
        Public Property ActiveConnection As Object
        Public Property Source As Object
        Public ReadOnly Property Fields As Fields
            Get
                Return fields_
            End Get
        End Property
        Public ReadOnly Property State As Integer
            Get
                Return If(isOpen, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property
        Public ReadOnly Property DataSource As Object
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property EOF As Boolean
            Get
                Return Pos >= Rows.Count
            End Get
        End Property
        Public ReadOnly Property BOF As Boolean
            Get
                Return Pos < 0 OrElse Rows.Count = 0
            End Get
        End Property
        ' -1 where ADO cannot count (a forward-only or dynamic cursor on the server).
        Public ReadOnly Property RecordCount As Integer
            Get
                If CursorLocation <> CursorLocationEnum.adUseClient AndAlso (CursorType = CursorTypeEnum.adOpenForwardOnly OrElse CursorType = CursorTypeEnum.adOpenDynamic) Then Return -1
                Return Rows.Count
            End Get
        End Property
        Public Property AbsolutePosition As Integer
            Get
                Return Pos + 1
            End Get
            Set(value As Integer)
                Pos = value - 1
            End Set
        End Property

        Private Shared Function Given(o As Object) As Boolean
            Return o IsNot Nothing AndAlso Not TypeOf o Is Missing AndAlso Not TypeOf o Is DBNull
        End Function

        ' Open(sql, connection string or Connection, cursor, lock); with no source: the fields appended before.
        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing,
                        Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified,
                        Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            If isOpen Then Throw New COMException("Operation is not allowed when the object is open.")
            If CursorType <> CursorTypeEnum.adOpenUnspecified Then Me.CursorType = CursorType
            If LockType <> LockTypeEnum.adLockUnspecified Then Me.LockType = LockType
            If Given(Source) Then Me.Source = Source
            If Given(ActiveConnection) Then Me.ActiveConnection = ActiveConnection
            If Not Given(Me.Source) Then
                Rows = New List(Of Object())
                Pos = 0 : isOpen = True
                Return
            End If
            Dim cn = TryCast(Me.ActiveConnection, Connection)
            If cn IsNot Nothing Then
                If cn.Ole Is Nothing Then Throw New COMException("Operation is not allowed when the object is closed.")
                Run(cn.Ole, CStr(Me.Source))
            Else
                Using c As New OleDbConnection(CStr(Me.ActiveConnection))
                    c.Open()
                    Run(c, CStr(Me.Source))
                End Using
            End If
        End Sub

        Friend Function Run(c As OleDbConnection, sql As String) As Integer
            Dim res = c.Source.Execute(sql, New List(Of Object), True)
            Cols.Clear()
            For i = 0 To res.Names.Count - 1
                Cols.Add(New Field(Me, i, res.Names(i), res.Types(i)))
            Next
            Rows = res.Rows
            Pos = 0
            isOpen = res.Names.Count > 0
            Return res.RecordsAffected
        End Function

        Public Sub Close()
            If Not isOpen Then Throw New COMException("Operation is not allowed when the object is closed.")
            isOpen = False
        End Sub

        Public Sub AddNew(Optional FieldList As Object = Nothing, Optional Values As Object = Nothing)
            Rows.Add(Enumerable.Repeat(Of Object)(DBNull.Value, Cols.Count).ToArray())
            Pos = Rows.Count - 1
            If Given(FieldList) AndAlso Given(Values) Then Update(FieldList, Values)
        End Sub

        Public Sub Update(Optional Fields As Object = Nothing, Optional Values As Object = Nothing)
            If Not Given(Fields) OrElse Not Given(Values) Then Return
            If TypeOf Fields Is Array Then
                Dim vs = CType(Values, Array)
                Dim i = 0
                For Each f In CType(Fields, Array)
                    fields_(f).Value = vs.GetValue(i) : i += 1
                Next
            Else
                fields_(Fields).Value = Values
            End If
        End Sub

        Public Sub MoveFirst()
            Pos = 0
        End Sub
        Public Sub MoveLast()
            Pos = Rows.Count - 1
        End Sub
        Public Sub MoveNext()
            If EOF Then Throw New COMException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Pos += 1
        End Sub
        Public Sub MovePrevious()
            If Pos >= 0 Then Pos -= 1
        End Sub

        ' Values as an array (field, row) from the current row on; the cursor ends after the last row read.
        Public Function GetRows(Optional Rows As Integer = -1, Optional Start As Object = Nothing, Optional Fields As Object = Nothing) As Object
            Dim n = Me.Rows.Count - Pos
            If Rows >= 0 Then n = Math.Min(n, Rows)
            Dim a(Cols.Count - 1, Math.Max(n, 1) - 1) As Object
            For r = 0 To n - 1
                For c = 0 To Cols.Count - 1
                    a(c, r) = Me.Rows(Pos + r)(c)
                Next
            Next
            Pos += n
            Return a
        End Function
    End Class

    Public Class Fields
        Implements IEnumerable
        Private ReadOnly rs As Recordset
        Friend Sub New(owner As Recordset)
            rs = owner
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return rs.Cols.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    Dim f = rs.Cols.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If f Is Nothing Then Throw New COMException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                    Return f
                End If
                Return rs.Cols(Convert.ToInt32(Index))
            End Get
        End Property
        Public Sub Append(Name As String, Type As DataTypeEnum, Optional DefinedSize As Integer = 0,
                          Optional Attrib As FieldAttributeEnum = FieldAttributeEnum.adFldUnspecified, Optional FieldValue As Object = Nothing)
            rs.Cols.Add(New Field(rs, rs.Cols.Count, Name, Field.NetTypeOf(Type)) With {.Type = Type, .DefinedSize = DefinedSize})
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return rs.Cols.GetEnumerator()
        End Function
    End Class

    Public Class Field
        Private ReadOnly rs As Recordset
        Private ReadOnly index As Integer
        Friend ReadOnly NetType As System.Type
        Friend Sub New(owner As Recordset, i As Integer, n As String, t As System.Type)
            rs = owner : index = i : Name = n : NetType = t
            Select Case System.Type.GetTypeCode(t)
                Case TypeCode.Int32 : Type = DataTypeEnum.adInteger
                Case TypeCode.Int16 : Type = DataTypeEnum.adSmallInt
                Case TypeCode.Int64 : Type = DataTypeEnum.adBigInt
                Case TypeCode.Double : Type = DataTypeEnum.adDouble
                Case TypeCode.Single : Type = DataTypeEnum.adSingle
                Case TypeCode.Decimal : Type = DataTypeEnum.adCurrency
                Case TypeCode.DateTime : Type = DataTypeEnum.adDate
                Case TypeCode.Boolean : Type = DataTypeEnum.adBoolean
                Case TypeCode.Byte : Type = DataTypeEnum.adUnsignedTinyInt
                Case Else : Type = DataTypeEnum.adVarWChar
            End Select
        End Sub
        Friend Shared Function NetTypeOf(t As DataTypeEnum) As System.Type
            Select Case t
                Case DataTypeEnum.adInteger, DataTypeEnum.adUnsignedSmallInt : Return GetType(Integer)
                Case DataTypeEnum.adSmallInt, DataTypeEnum.adUnsignedTinyInt, DataTypeEnum.adTinyInt : Return GetType(Short)
                Case DataTypeEnum.adBigInt, DataTypeEnum.adUnsignedInt, DataTypeEnum.adUnsignedBigInt : Return GetType(Long)
                Case DataTypeEnum.adDouble : Return GetType(Double)
                Case DataTypeEnum.adSingle : Return GetType(Single)
                Case DataTypeEnum.adCurrency, DataTypeEnum.adDecimal, DataTypeEnum.adNumeric : Return GetType(Decimal)
                Case DataTypeEnum.adDate, DataTypeEnum.adDBDate, DataTypeEnum.adDBTimeStamp, DataTypeEnum.adDBTime : Return GetType(Date)
                Case DataTypeEnum.adBoolean : Return GetType(Boolean)
                Case DataTypeEnum.adBinary, DataTypeEnum.adVarBinary, DataTypeEnum.adLongVarBinary : Return GetType(Byte())
                Case DataTypeEnum.adEmpty, DataTypeEnum.adVariant : Return GetType(Object)
                Case Else : Return GetType(String)
            End Select
        End Function
        Public ReadOnly Property Name As String
        Public Property Type As DataTypeEnum
        Public Property DefinedSize As Integer
        Public Property Value As Object
            Get
                If rs.BOF OrElse rs.EOF Then Throw New COMException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
                Return rs.Rows(rs.Pos)(index)
            End Get
            Set(v As Object)
                If rs.BOF OrElse rs.EOF Then Throw New COMException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
                rs.Rows(rs.Pos)(index) = If(v, DBNull.Value)
            End Set
        End Property
        Public ReadOnly Property ActualSize As Integer
            Get
                Dim v = Value
                Return If(TypeOf v Is DBNull, 0, Convert.ToString(v).Length)
            End Get
        End Property
    End Class

End Namespace

Namespace Global.ADOX

    <ProgId("ADOX.Catalog")>
    Public Class Catalog
        Private conn As Object

        ' Creates the database that the connection string names (an SQLite file, see AceSource.MapDatabase).
        Public Function Create(ConnectString As String) As Object
            Dim p = AceSource.ParseConnectionString(ConnectString)
            Dim ds As String = Nothing
            If Not p.TryGetValue("Data Source", ds) OrElse String.IsNullOrWhiteSpace(ds) Then Throw New COMException("No data source is named in the connection string.")
            AceSource.CreateDatabase(ds)
            Dim c As New Global.ADODB.Connection()
            c.Open(ConnectString)
            conn = c
            Return c
        End Function

        Public Property ActiveConnection As Object
            Get
                Return conn
            End Get
            Set(value As Object)
                conn = value
            End Set
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Dim c = TryCast(conn, Global.ADODB.Connection)
                If c Is Nothing Then
                    c = New Global.ADODB.Connection()
                    c.Open(CStr(conn))
                    conn = c
                End If
                If c.Ole Is Nothing Then Throw New COMException("Operation is not allowed when the object is closed.")
                Dim ts As New Tables()
                Dim cols = c.Ole.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, Nothing, Nothing})
                For Each r As DataRow In c.Ole.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Nothing}).Rows
                    Dim t As New Table() With {.Name = CStr(r("TABLE_NAME")), .Type = CStr(r("TABLE_TYPE"))}
                    For Each cr As DataRow In cols.Select("TABLE_NAME = '" & t.Name.Replace("'", "''") & "'", "ORDINAL_POSITION")
                        t.Columns.Add(New Column() With {.Name = CStr(cr("COLUMN_NAME")), .Type = CType(CInt(cr("DATA_TYPE")), Global.ADODB.DataTypeEnum)})
                    Next
                    ts.Add(t)
                Next
                Return ts
            End Get
        End Property
    End Class

    Public Class Tables
        Inherits List(Of Table)
        Default Public Overloads ReadOnly Property Item(Index As Object) As Table
            Get
                If TypeOf Index Is String Then Return Me.First(Function(t) String.Equals(t.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return MyBase.Item(Convert.ToInt32(Index))
            End Get
        End Property
    End Class

    Public Class Table
        Public Property Name As String
        Public Property Type As String
        Public ReadOnly Property Columns As New Columns()
    End Class

    Public Class Columns
        Inherits List(Of Column)
        Default Public Overloads ReadOnly Property Item(Index As Object) As Column
            Get
                If TypeOf Index Is String Then Return Me.First(Function(t) String.Equals(t.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return MyBase.Item(Convert.ToInt32(Index))
            End Get
        End Property
    End Class

    Public Class Column
        Public Property Name As String
        Public Property Type As Global.ADODB.DataTypeEnum
    End Class

End Namespace

' ADOR (the ADO Recordset library) is the same Recordset under another name.
Namespace Global.ADOR

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
        adLockOptimistic = 3
    End Enum

    Public Enum FieldAttributeEnum
        adFldUnspecified = -1
        adFldIsNullable = 32
    End Enum

    Public Class _Recordset
        Inherits Global.ADODB.Recordset
        Private ReadOnly f As Fields
        Public Sub New()
            f = New Fields(Me)
        End Sub
        Public Shadows ReadOnly Property Fields As Fields
            Get
                Return f
            End Get
        End Property
        ' Fields(i) read late-bound: with two properties named Fields the late binder does not go on to the default Item.
        Public Shadows ReadOnly Property Fields(Index As Object) As Global.ADODB.Field
            Get
                Return f(Index)
            End Get
        End Property
    End Class

    <ProgId("ADOR.Recordset")>
    Public Class Recordset
        Inherits _Recordset
    End Class

    Public Class Fields
        Inherits Global.ADODB.Fields
        Friend Sub New(owner As Global.ADODB.Recordset)
            MyBase.New(owner)
        End Sub
    End Class

End Namespace
