' Creates or refreshes a SQL Server database named sCAAT_Sample on the server of the current
' connection, fills it from the sheets of a sample Excel workbook, and then points the shared
' connection settings at that database. Create_Sample_DB_In_Current_Instance does the work. It
' checks for and creates the database through master, reconnects to the new database, and reads
' each sheet through the ACE OLE DB provider. It calls SavefromResources to extract the workbook
' and ADO_SQLServer_DataType_Enum_MappingDestination to pick column types. Shared variables carry
' the connection settings and the progress bar, which is started on entry and ended on every exit
' path. Validate_Row_Numbers separately reports whether a table in the current database has a
' sl_no column.
Option Compare Text

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft
Imports SolroTix.GlobalVariable1


Partial Public Class Server_Connection

    ''*******Test DB Creation


    Public Shared Sub Create_Sample_DB_In_Current_Instance(MsgStatus As Windows.Forms.DialogResult, sql_conn_str_1 As String)
        ' Declared outside the Try so the outer Catch can close whichever connection is open when
        ' an error is thrown.
        Dim sqlCon_master As SqlConnection = Nothing
        Try
            Call GlobalVariable1.STartProgressBar()
            ' Derives a master connection by swapping the current catalog name for "master". For
            ' example, a string containing "Initial Catalog=Sales" becomes "Initial
            ' Catalog=master", so CREATE DATABASE can run while the target database may not exist
            ' yet.
            Dim conn_str As String = Svr_ConnectionString
            Try
                conn_str = Replace(conn_str, Svr_Con_Initial_Catalog, "master")
            Catch ex As Exception

            End Try
            ' In Visual Basic, comparing a String to Nothing is also true for an empty string, so
            ' either case falls back to the connection string the caller supplied.
            If conn_str = Nothing Then
                conn_str = sql_conn_str_1
            End If

            sqlCon_master = New SqlConnection(conn_str)
            sqlCon_master.Open()

            ' Set to True when the sysdatabases query returns at least one row, meaning a database
            ' with the sample name is already on this server.
            Dim isDBexist As Boolean = False
            Using comm_checkConn As New SqlCommand()
                With comm_checkConn
                    .Connection = sqlCon_master
                    .CommandText = "SELECT * FROM master.dbo.sysdatabases WHERE name = 'sCAAT_Sample' "
                    Dim reader As SqlDataReader
                    reader = .ExecuteReader()
                    While reader.Read()
                        isDBexist = True
                    End While
                    reader.Close()
                    .Cancel()
                End With
            End Using

            Try
                ' Extracts the embedded workbook only when it is missing. SavefromResources
                ' appends, so writing over an existing file would add the bytes a second time.
                If System.IO.File.Exists(pfFolderPath + "\PRISAREX\eCAAT\eCAAT_Sample_Data.xlsx") = True Then

                Else
                    SavefromResources(pfFolderPath + "\PRISAREX\eCAAT\eCAAT_Sample_Data.xlsx", My.Resources.eCAAT_Sample_Data)
                End If
            Catch ex As Exception

            End Try

            ' Stays True on the Yes paths and on the No path with no database; it becomes False
            ' only when the user says No and the database already exists.
            Dim copySampleData As Boolean = True
            ' Yes with an existing database means refresh it: every base table is dropped and the
            ' workbook is then reloaded into the now empty database.
            If MsgStatus = Windows.Forms.DialogResult.Yes And isDBexist = True Then
                Using comm_delete_tbls As New SqlCommand()
                    With comm_delete_tbls
                        .Connection = sqlCon_master
                        Dim sqlQuerydeleteTable As String

                        ' Builds one batch of DROP TABLE statements from
                        ' INFORMATION_SCHEMA.TABLES, with schema and table names wrapped by
                        ' QUOTENAME, and runs it through sp_executesql. Views are excluded by the
                        ' BASE TABLE filter.
                        sqlQuerydeleteTable = "Use sCAAT_Sample;
 DECLARE @sql NVARCHAR(max)='' 
SELECT @sql += ' Drop table ' + QUOTENAME(TABLE_SCHEMA) + '.'+ QUOTENAME(TABLE_NAME) + '; '
FROM   INFORMATION_SCHEMA.TABLES
WHERE  TABLE_TYPE = 'BASE TABLE' 
 Exec Sp_executesql @sql "

                        .CommandText = sqlQuerydeleteTable
                        .ExecuteNonQuery()
                        .Cancel()
                    End With
                End Using
            Else
                ' The Yes and No branches are intentionally empty; only Cancel acts here, closing
                ' the connection and ending the progress bar before leaving without changes.
                If MsgStatus = Windows.Forms.DialogResult.Yes And isDBexist = False Then

                ElseIf MsgStatus = Windows.Forms.DialogResult.No And isDBexist = True Then
                ElseIf MsgStatus = Windows.Forms.DialogResult.No And isDBexist = False Then

                ElseIf MsgStatus = Windows.Forms.DialogResult.Cancel Then
                    sqlCon_master.Close()
                    Call GlobalVariable1.EndProgressBar()
                    Exit Sub
                End If

                ''''******Create Database in this instance.
                If isDBexist = False Then
                    ' Reached for Yes or No whenever the database is absent, so a fresh database
                    ' is created and then loaded.
                    Using comm_CrDb_in_current_instance As New SqlCommand()
                        With comm_CrDb_in_current_instance
                            .Connection = sqlCon_master
                            .CommandText = "Create Database [sCAAT_Sample];"
                            .ExecuteNonQuery()
                            .Cancel()
                        End With
                    End Using

                    ' The master connection is closed here because the copy step below reopens it
                    ' against the new database.
                    sqlCon_master.Close()
                Else
                    ' No with an existing database keeps its current contents, so loading is
                    ' skipped, but the connection settings are still switched to it at the end.
                    copySampleData = False
                End If
            End If

            ' The connection string is moved from master to sCAAT_Sample by text replacement, and
            ' the same variable is reopened so that every later SqlCommand and SqlBulkCopy targets
            ' the sample database.
            If copySampleData = True Then
                Dim Createtable_Sql As String
                Dim del_Sql As String

                ''''****change to DB sCAAT_Sample
                conn_str = Replace(conn_str, "master", "sCAAT_Sample")
                Try
                    sqlCon_master.Close()
                    sqlCon_master = New SqlConnection(conn_str)
                    sqlCon_master.Open()
                Catch ex As Exception

                End Try

                Dim path As String
                ' The workbook is read from this fixed path, not from the pfFolderPath location
                ' used when it was extracted.
                path = "C:\ProgramData\PRISAREX\eCAAT\eCAAT_Sample_Data.xlsx"

                Dim xlConn As System.Data.OleDb.OleDbConnection

                Dim fInfo As New System.IO.FileInfo(path)
                Dim sFileTitle As String = fInfo.ToString
                Dim sFileDir As String = fInfo.DirectoryName
                ''****Excel connection Creation code end
                ''*****
                Dim xlconn_str As String
                xlConn = New OleDb.OleDbConnection()
                ' HDR=YES takes the first sheet row as column names, and IMEX=1 tells the ACE
                ' provider to read mixed-type columns as text.
                xlconn_str = "Provider=Microsoft.ACE.OLEDB.12.0;"
                xlconn_str +=
                    "Data Source=" & sFileTitle & ";"
                xlconn_str += "Extended Properties="
                xlconn_str += Convert.ToChar(34).ToString
                xlconn_str += "Excel 12.0;HDR=YES;IMEX=1 "
                xlconn_str += Convert.ToChar(34).ToString
                xlConn.ConnectionString = xlconn_str


                Dim conn_str_new As String
                Try
                    xlConn.Open()
                    conn_str_new = xlConn.ConnectionString
                Catch ex As Exception
                    MessageBox.Show("Error2 : xlsx " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                Try
                    ' Lists the workbook's tables. Worksheets come back with a trailing $, such as
                    ' "Sales$", while named ranges have none.
                    Dim temp_tables As DataTable = xlConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

                    Dim numRows As Integer = 0
                    numRows = temp_tables.Rows.Count - 1

                    ' Each sheet becomes one SQL table. Any failure inside an iteration is caught
                    ' by that iteration's own handlers, so one bad sheet does not stop the rest.
                    For i = 0 To numRows
                        Dim tbl_OLD_NAME As String = temp_tables.Rows(i).ItemArray(2).ToString()

                        Dim tbl_NEW_NAME As String = temp_tables.Rows(i)("TABLE_NAME").ToString()


                        ''Copy only necessary Sheets of the Sample database
                        If tbl_NEW_NAME = "IndexSheet$" Or tbl_NEW_NAME = "FAQs$" Or tbl_NEW_NAME = "eCAATGuidelines$" Then
                            ' These three sheets are documentation pages and are not copied. Under
                            ' Option Compare Text, = matches their names without regard to case.
                            Continue For
                        End If

                        Dim is_sql_query As Boolean = False
                        Try
                            ' Only names ending in $ are kept, so named ranges are skipped.
                            ' Temp_tbl_name then keeps the $ form that the Excel provider needs in
                            ' FROM clauses.
                            If tbl_NEW_NAME.EndsWith("$") Then
                                tbl_NEW_NAME = tbl_NEW_NAME.TrimEnd("$")
                                is_sql_query = True
                            Else
                                Continue For
                            End If
                        Catch ex As Exception
                            is_sql_query = False
                        End Try
                        Dim Temp_tbl_name As String = tbl_NEW_NAME
                        Dim dr_schema As DataRow()
                        dr_schema = Nothing
                        If is_sql_query = True Then
                            Temp_tbl_name += "$"

                        End If

                        Dim schemaTableExcel_sheet As DataTable = Nothing
                        Try
                            ' Reads the sheet's column schema and sorts it by ORDINAL_POSITION, so
                            ' the generated column list follows the sheet's left-to-right order.
                            schemaTableExcel_sheet = xlConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, Temp_tbl_name, Nothing})
                            dr_schema = schemaTableExcel_sheet.Select(Nothing, "ORDINAL_POSITION", DataViewRowState.CurrentRows)
                        Catch ex As Exception

                        End Try

                        Dim sql_cmd_str As String
                        Dim colmn_names As String = Nothing
                        Dim new_colmnames_datatypes As String = Nothing

                        Dim alNames As ArrayList = New ArrayList
                        Dim alDatatypes As ArrayList = New ArrayList
                        Try
                            ' Collects, per column, the raw header text into alNames and a SQL
                            ' type into alDatatypes. The DATA_TYPE text is converted implicitly to
                            ' Integer for the mapping call.
                            For clms = 0 To dr_schema.Length - 1

                                Dim col_org_name As String = ReplaceSpecialCharacters(schemaTableExcel_sheet.Rows(clms)("COLUMN_NAME").ToString)
                                Dim ColmName As String = ReplaceSpecialCharacters(dr_schema(clms)("COLUMN_NAME").ToString)
                                If is_sql_query = True Then
                                    tbl_NEW_NAME = Temp_tbl_name.TrimEnd("$")
                                Else
                                    tbl_NEW_NAME = Temp_tbl_name
                                End If
                                alDatatypes.Add(ADO_SQLServer_DataType_Enum_MappingDestination(dr_schema(clms)("DATA_TYPE").ToString))
                                alNames.Add(dr_schema(clms)("COLUMN_NAME").ToString)
                                Try
                                    tbl_NEW_NAME += "$"
                                    If tbl_NEW_NAME.EndsWith("$'$") Then
                                        tbl_NEW_NAME = tbl_NEW_NAME.TrimEnd("$")
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                            colmn_names = Nothing
                            new_colmnames_datatypes = Nothing
                            ' Builds both lists in the same order. For example, headers Name (type
                            ' 130) and Amount (type 5) give "[Name],[Amount]" and "[Name]
                            ' varchar(255) ,[Amount] Float", once the trailing comma is trimmed.
                            For lp = 0 To alNames.Count - 1
                                colmn_names &= "[" & alNames(lp) & "]" & ","
                                new_colmnames_datatypes &= "[" & alNames(lp) & "]" & " " & alDatatypes(lp) & " " & ","
                            Next
                            Try
                                colmn_names = colmn_names.TrimEnd(",")
                                new_colmnames_datatypes = new_colmnames_datatypes.TrimEnd(",")
                            Catch ex12 As Exception

                            End Try


                        Catch ex11 As Exception

                        End Try


                        Try
                            ' The sheet's row count only chooses the bulk-copy batch size below.
                            Dim cmd As OleDbCommand = New OleDbCommand("SELECT COUNT(*) FROM [" & Temp_tbl_name & "] ;", xlConn)

                            Dim result As Int64
                            result = Convert.ToInt32(cmd.ExecuteScalar())
                            Dim sql_cmd_str_new As String = "SELECT " & colmn_names & " FROM [" & Temp_tbl_name & "] ;"
                            Dim cmdExcel_rw_cnts As OleDbCommand = New OleDbCommand("SELECT " & colmn_names & " FROM [" & Temp_tbl_name & "] ;", xlConn)

                            Dim oReader As OleDbDataReader = cmdExcel_rw_cnts.ExecuteReader()

                            Try
                                ' Errors from the drop and the create are written to the console
                                ' and swallowed, so the loop goes on to the bulk copy either way.
                                Dim comm_drop_table As New SqlCommand("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'" & Temp_tbl_name & "') AND type in (N'U')) DROP TABLE " & Temp_tbl_name & "" & "", sqlCon_master)
                                Try
                                    Dim assoc As String = comm_drop_table.ExecuteNonQuery().ToString
                                Catch IO_Exp_asoc_tbls As Exception
                                    System.Console.WriteLine(IO_Exp_asoc_tbls.InnerException)
                                End Try
                            Catch IO_Exp_drp_tbl As Exception
                            End Try
                            Try

                                Dim comm_create_table As Data.SqlClient.SqlCommand
                                Try
                                    ' The $ is removed here, so the SQL table, such as Sales, is
                                    ' created and bulk-loaded without it.
                                    If Temp_tbl_name.Contains("$") Then
                                        Temp_tbl_name = Temp_tbl_name.TrimEnd("$")
                                    End If
                                Catch ex2 As Exception

                                End Try
                                ' The column definitions come straight from
                                ' new_colmnames_datatypes, so the table's column names are the
                                ' sheet headers in brackets.
                                comm_create_table = New SqlCommand("Create Table " & Temp_tbl_name & "(" & new_colmnames_datatypes & ")", sqlCon_master)
                                Try

                                    Dim ass_masttbls As String = comm_create_table.ExecuteNonQuery().ToString
                                Catch IO_Exp_asoc_tbls As Exception
                                    System.Console.WriteLine(IO_Exp_asoc_tbls.InnerException)
                                End Try
                                Try
                                    Using bulkCopy As SqlBulkCopy = New SqlBulkCopy(sqlCon_master)
                                        bulkCopy.DestinationTableName = Temp_tbl_name
                                        Dim the_column_names() As String = New String() {}
                                        ' Both arrays hold the bracketed names in the same order.
                                        ' Each mapping pairs the bracket-stripped name as source
                                        ' with the bracketed name at the same index as
                                        ' destination.
                                        the_column_names = colmn_names.Split(",")

                                        Dim the_column_names1() As String = New String() {}
                                        the_column_names1 = colmn_names.Split(",")

                                        Dim ctrColNames As Integer = 0
                                        For Each staff In the_column_names
                                            Dim sftt As String = staff.ToString
                                            sftt = sftt.Replace("[", "")
                                            sftt = sftt.Replace("]", "")
                                            Dim mapColumn As SqlBulkCopyColumnMapping = New SqlBulkCopyColumnMapping(sftt, the_column_names1.ElementAt(ctrColNames).ToString())
                                            bulkCopy.ColumnMappings.Add(mapColumn)
                                            ctrColNames = ctrColNames + 1
                                        Next
                                        bulkCopy.BulkCopyTimeout = 10000

                                        ' Batch size grows with sheet size. For example, 2,500
                                        ' rows falls in the second tier, giving batches of 1,000
                                        ' and a notification every 10,000 rows. A count of zero
                                        ' keeps SqlBulkCopy's defaults.
                                        If result >= 1 And result < 1000 Then
                                            bulkCopy.BatchSize = 100
                                            bulkCopy.NotifyAfter = 100
                                        ElseIf result >= 1000 And result < 100000 Then
                                            bulkCopy.BatchSize = 1000
                                            bulkCopy.NotifyAfter = 10000
                                        ElseIf (result > 100000 And result < 1000000) Then
                                            bulkCopy.BatchSize = 5000
                                            bulkCopy.NotifyAfter = 100000
                                        ElseIf (result > 1000000) Then
                                            bulkCopy.BatchSize = 5000
                                            bulkCopy.NotifyAfter = 100000
                                        End If
                                        Try
                                            ' Streams rows directly from the Excel reader. A
                                            ' failure is only printed, and the reader is always
                                            ' closed so the next sheet can open its own.
                                            bulkCopy.WriteToServer(oReader)
                                        Catch ex As Exception
                                            Console.WriteLine(ex.Message)
                                        Finally
                                            oReader.Close()
                                        End Try
                                        bulkCopy.Close()

                                    End Using

                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try
                    Next
                    xlConn.Close()

                Catch ex1 As Exception

                End Try
            End If
            sqlCon_master.Close()

            Call GlobalVariable1.EndProgressBar()
            Try
                ' After any completed load, or after a skipped one, the shared settings are
                ' rebuilt so that later connections go to sCAAT_Sample under the same
                ' authentication mode.
                Svr_Con_Initial_Catalog = "sCAAT_Sample"
                ' Under Option Compare Text this match ignores case. A mode matching neither value
                ' leaves Svr_ConnectionString unchanged apart from the catalog variable.
                If Authenticate_Mode = "Windows_Authentication" Then
                    Svr_ConnectionString = "Data Source=" + Svr_Con_Server_Name + ";Initial Catalog=" + Svr_Con_Initial_Catalog + ";Persist Security Info=True;Integrated Security=SSPI;"
                ElseIf Authenticate_Mode = "Sql_Authentication" Then
                    ' SqlConnectionStringBuilder escapes each value, and a Nothing server, user or
                    ' password becomes an empty string instead of an error.
                    Dim csb As New SqlConnectionStringBuilder()
                    csb.DataSource = If(Svr_Con_Server_Name, "")
                    csb.InitialCatalog = If(Svr_Con_Initial_Catalog, "")
                    csb.PersistSecurityInfo = True
                    csb.UserID = If(Svr_Con_UName, "")
                    csb.Password = If(Svr_Con_Pwd, "")
                    Svr_ConnectionString = csb.ConnectionString
                End If
            Catch ex10 As Exception

            End Try
        Catch ex As Exception
            ' Connection failures and errors on the main path land here; the progress bar is
            ' always ended before the error is shown.
            If sqlCon_master IsNot Nothing Then
                sqlCon_master.Close()
            End If
            Call GlobalVariable1.EndProgressBar()
            MessageBox.Show("Error : " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ''******
    End Sub



    ''' <summary>
    ''' Casts the resource object to a byte array and writes it with append set to True, so the
    ''' caller must only call it when the file does not already exist.
    ''' </summary>
    Public Shared Sub SavefromResources(ByVal filepath As String, ByVal file As Object)
        Dim Barray() As Byte

        Barray = CType(file, Byte())
        My.Computer.FileSystem.WriteAllBytes(filepath, Barray, True)
    End Sub
    ''' <summary>
    ''' Returns the input with every character in deniedChars removed. If what remains is numeric,
    ''' it is prefixed with s_. For example, "Net Amt (%)" becomes "NetAmt", and "2019" becomes
    ''' "s_2019".
    ''' </summary>
    Public Shared Function ReplaceSpecialCharacters(ByVal p1 As String) As String

        Dim deniedChars() As Char =
            " ,:;-*.+/\%#?'!~^`><=&$@()[]{}|".ToCharArray()
        Dim original As String = p1
        Dim sb As StringBuilder = New StringBuilder()
        For Each c_Renamed As Char In original
            If Array.IndexOf(deniedChars, c_Renamed) = -1 Then
                sb.Append(c_Renamed)
            End If
        Next
        Dim result As String = sb.ToString()
        ' IsNumeric is False for an empty result, so input made only of denied characters returns
        ' an empty string without the prefix.
        If IsNumeric(result) Then
            result = "s_" + result
        End If
        Return result.ToString
    End Function
    ''' <summary>
    ''' Maps an integer type code to a SQL Server column type for CREATE TABLE. Several codes share
    ''' a type: 20, 3, 21 and 19 all give BigInt. Sized text types are fixed widths, so 202 gives
    ''' nvarchar(50) and 203 gives Varchar(Max).
    ''' </summary>
    Public Shared Function ADO_SQLServer_DataType_Enum_MappingDestination(ByVal ADOEnum As Integer) As String
        Select Case ADOEnum
            Case 20
                Return "BigInt"
            Case 128
                Return "Binary"
            Case 11
                Return "Bit"
            Case 8
                Return "Char"
            Case 136
                Return "Char"
            Case 129
                Return "Char"
            Case 6
                Return "Money"
            Case 7
                Return "DateTime"
            Case 133
                Return "DateTime"
            Case 137
                Return "DateTime"
            Case 134
                Return "DateTime"
            Case 135
                Return "DateTime"
            Case 14
                Return "Float"
            Case 5
                Return "Float"
            Case 0
                Return "Char"
            Case 10
                Return "Char"
            Case 64
                Return "DateTime"
            Case 72
                Return "Char"
            Case 9
                Return "Char"
            Case 3
                Return "BigInt"
            Case 13
                Return "Char"
            Case 205
                Return "Char"
            Case 201
                Return "Varchar(50)"
            Case 203
                Return "Varchar(Max)"
            Case 131
                Return "Decimal"
            Case 138
                Return "Char"
            Case 4
                Return "real"
            Case 2
                Return "smallint"
            Case 16
                Return "smallint"
            Case 21
                Return "BigInt"
            Case 19
                Return "BigInt"
            Case 18
                Return "smallint"
            Case 17
                Return "tinyint"
            Case 132
                Return "varchar(50)" '"User defined"
            Case 204
                Return "varbinary" 'byte()
            Case 200
                Return "varchar(50)"
            Case 12
                Return "varchar(50)"
            Case 139
                Return "numeric(18, 0)" 'System.Decimal
            Case 202
                Return "nvarchar(50)"
            Case 130
                Return "varchar(255)" 'System.String
        End Select
        ' Any code not listed, such as 999, falls through to varchar(255), so the caller always
        ' gets a usable type.
        Return "varchar(255)"
    End Function
    ''' <summary>
    ''' Returns True only when a table of the given name in the database of Svr_ConnectionString has
    ''' a column named sl_no. If the table or column is absent, or any error occurs, it returns
    ''' False.
    ''' </summary>
    Public Shared Function Validate_Row_Numbers(ByVal TableName As String) As Boolean
        Validate_Row_Numbers = False
        Try



            Using sqlCon As New SqlConnection()
                sqlCon.ConnectionString = Svr_ConnectionString
                sqlCon.Open()
                Using comm_checkSQ As New SqlCommand()
                    With comm_checkSQ
                        .Connection = sqlCon
                        ' The table name is passed as a parameter, and a Nothing name becomes an
                        ' empty string, which matches no table.
                        .CommandText = "select * from INFORMATION_SCHEMA.COLUMNS where TABLE_NAME = @TableName and COLUMN_NAME ='sl_no' "
                        .Parameters.AddWithValue("@TableName", If(TableName, String.Empty))
                        Dim reader As SqlDataReader
                        reader = .ExecuteReader()
                        ' Any returned row means the column exists; more than one row, such as
                        ' same-named tables in different schemas, still gives True.
                        While reader.Read()
                            Validate_Row_Numbers = True
                        End While
                        reader.Close()
                    End With
                End Using
            End Using
        Catch ex As Exception
            ' Connection or query failures are reported as False, so callers cannot tell a missing
            ' column from an unreachable server.
            Validate_Row_Numbers = False
        End Try
        Return Validate_Row_Numbers
    End Function

End Class
