' Reads SQL Server schema information into shared fields that the rest of the program reads. The
' connection settings sit in shared fields. Fetch_Tables_From_Connected_Database builds a
' connection string from them according to Authenticate_Mode and fills Svr_Tablelist with the
' catalog's base-table names, skipping a fixed set of names. The two column methods open
' Svr_ConnectionString, sort each column of one table into the gCF lists by SQL data type, and
' store its row count in gCFTotalRows. Option Compare Text makes every = comparison between
' strings here case-insensitive.
Option Compare Text
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO.File
Imports System.Linq
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WINCER_Tab.CustomTabControl
Imports WINCER_25_11
Imports WINCER_PF
Imports WINCER_GRD
Imports System.Xml.Serialization
Imports System.Data.SqlClient.SqlException
Imports Newtonsoft.Json
Partial Public Class Server_Connection
    ''' <summary>
    ''' Connection settings read by the methods below; Nothing values become empty strings wherever
    ''' they are passed to the builder or to a query parameter.
    ''' </summary>
    Public Shared Svr_Con_Server_Name As String
    Public Shared Svr_Con_Initial_Catalog As String
    ''' <summary>
    ''' Only "Windows_Authentication" and "Sql_Authentication" are recognised; any other value
    ''' leaves the connection string Nothing, so opening fails and the table list stays empty.
    ''' </summary>
    Public Shared Authenticate_Mode As String
    Public Shared Svr_Con_UName As String
    Public Shared Svr_Con_Pwd As String
    ''' <summary>
    ''' Used as-is by both column methods; Fetch_Tables_From_Connected_Database builds its own
    ''' string and does not store it here.
    ''' </summary>
    Public Shared Svr_ConnectionString As String
    ''' <summary>
    ''' Table name read by Fetch_Columns_Details_For_Selected_Table.
    ''' </summary>
    Public Shared Svr_gReTblNo As String

    Public Shared gQrySQL As String
    Public Shared Svr_Tablelist As New ArrayList
    Public Shared PriTable As String = Nothing
    Public Shared SecTable As String = Nothing
    Public Shared ThirdTable As String = Nothing
    Public Shared Ser_Con_DB_Status As Boolean = True
    Public Shared Error_Type_Status As Boolean = False
    Public Shared gReSecTblNo As String = Nothing
    Public Shared gRERemoveUtilityType As Integer = 0
    Public Shared Svr_sCAAT_Active As Boolean = False
    Public Shared Diff_Option As String
    Public Shared Format_Option As Integer = 0
    Public Shared Convert_Type As Integer = 0
    Public Shared Save_As_Qry As String

    Public Shared Svr_sCAAT_Work_In_Background As Boolean = False

#Region "Connection"
    ''' <summary>
    ''' Lists the catalog's base tables into Svr_Tablelist; any exception is caught and the method
    ''' returns with whatever was added so far.
    ''' </summary>
    Public Shared Sub Fetch_Tables_From_Connected_Database()
        Try
            ' Cleared first so repeated calls do not accumulate names from an earlier connection.
            Svr_Tablelist.Clear()
            Dim sqlstatement As String = Nothing
            Dim oConnString As String = Nothing

            If Authenticate_Mode = "Windows_Authentication" Then
                oConnString = "Data Source=" & Svr_Con_Server_Name & ";Initial Catalog=" & Svr_Con_Initial_Catalog & ";Persist Security Info=True;Integrated Security=SSPI;"

            ElseIf Authenticate_Mode = "Sql_Authentication" Then
                ' The builder quotes values containing separators such as ';', so a password with
                ' such characters still yields one valid key.
                Dim csb As New SqlConnectionStringBuilder()
                csb.DataSource = If(Svr_Con_Server_Name, "")
                csb.InitialCatalog = If(Svr_Con_Initial_Catalog, "")
                csb.PersistSecurityInfo = True
                csb.UserID = If(Svr_Con_UName, "")
                csb.Password = If(Svr_Con_Pwd, "")
                oConnString = csb.ConnectionString

            End If

            Dim conn As New SqlConnection(oConnString)

            Using conn
                conn.Open()
                sqlstatement = Nothing

                ' Catalog is passed as a parameter; views are excluded by the BASE TABLE filter.
                sqlstatement = "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE = 'BASE TABLE' AND TABLE_CATALOG=@Catalog"

                Dim cmd As New SqlCommand(sqlstatement)
                Using cmd
                    cmd.Connection = conn
                    cmd.Parameters.AddWithValue("@Catalog", If(Svr_Con_Initial_Catalog, ""))

                    Dim dread As SqlDataReader
                    dread = cmd.ExecuteReader()

                    While dread.Read

                        ' Skips these names without regard to case under Option Compare Text, so
                        ' "runtot" is skipped as well as "RunTOT".
                        If dread(0) = "Template_Creation_TrendLine" Or dread(0) = "Template_RerunMst" Or dread(0) = "Template_Creation" Or dread(0) = "ReRunMst" Or dread(0) = "sCAAT_Temp_Aging2Fields" Or dread(0) = "RunTOT" Then
                            Continue While
                        End If
                        Svr_Tablelist.Add(dread(0))

                    End While
                    dread.Close()

                End Using
                conn.Close()

            End Using
        Catch ex As Exception

        End Try

    End Sub

#End Region
#Region "Select Connected Database Tables"

    ''' <summary>
    ''' Classifies the columns of the table named in Svr_gReTblNo and counts its rows. It only
    ''' appends to the gCF lists, so a caller must reset them first or earlier columns remain.
    ''' </summary>
    Public Shared Sub Fetch_Columns_Details_For_Selected_Table()
        Try
            Dim sqlstatement As String = Nothing

            Using conn As New SqlConnection(Svr_ConnectionString)
                conn.Open()
                sqlstatement = Nothing
                sqlstatement = "SELECT column_Name,Data_Type FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG=@Catalog and Table_Name = @TableName"

                Dim cmd As New SqlCommand(sqlstatement)
                Using cmd
                    cmd.Connection = conn
                    cmd.Parameters.AddWithValue("@Catalog", If(Svr_Con_Initial_Catalog, ""))
                    cmd.Parameters.AddWithValue("@TableName", If(Svr_gReTblNo, ""))

                    Dim dread As SqlDataReader
                    dread = cmd.ExecuteReader()

                    While dread.Read

                        ' A column goes to at most one type list but always to the all-fields and
                        ' order lists; types not named here, such as decimal or bit, appear only
                        ' in those two.
                        If dread(1) = "datetime" Then
                            gCFDate.Add(dread(0))
                        ElseIf dread(1) = "float" Or dread(1) = "int" Or dread(1) = "bigint" Then
                            gCFNum.Add(dread(0))
                        ElseIf dread(1) = "nvarchar" Or dread(1) = "varchar" Then
                            gCFStr.Add(dread(0))
                        ElseIf dread(1) = "money" Then
                            gCFMoney.Add(dread(0))
                        End If
                        gCFAllFields.Add(dread(0))
                        gCFOrderFields.Add(dread(0))
                    End While
                    dread.Close()

                    sqlstatement = Nothing
                    ' A table name cannot be a query parameter, so it is bracket-quoted with any ]
                    ' doubled: a]b becomes [a]]b].
                    sqlstatement = "Select Count (*) from [" & If(Svr_gReTblNo, "").Replace("]", "]]") & "]"
                End Using

                ' Runs only after the first reader is closed, since one connection serves one open
                ' reader at a time unless multiple active result sets are enabled.
                Using cmdCount As New SqlCommand(sqlstatement)
                    cmdCount.Connection = conn
                    Dim dread As SqlDataReader
                    dread = cmdCount.ExecuteReader()

                    While dread.Read
                        ' In VB a string compared = Nothing is also true for "", so an empty value
                        ' sets 0; otherwise the count is converted into gCFTotalRows.
                        If dread(0).ToString = Nothing Then
                            gCFTotalRows = 0
                        Else
                            gCFTotalRows = dread(0)
                        End If
                    End While
                End Using
                conn.Close()
            End Using
        Catch ex As Exception
            ' Rethrows unchanged, so callers see the failure, unlike the table listing above,
            ' which returns silently.
            Throw

        End Try

    End Sub
    ''' <summary>
    ''' Same as Fetch_Columns_Details_For_Selected_Table, but for the table passed in TablName, and
    ''' the gCF lists are rebuilt rather than appended to.
    ''' </summary>
    Public Shared Sub Fetch_Columns_Details_For_Selected_Table_sC_Template(ByVal TablName As String)
        Try

            ' Fresh lists replace the previous ones, so afterwards they describe only TablName's
            ' columns.
            gCFDate = New ArrayList
            gCFNum = New ArrayList
            gCFStr = New ArrayList
            gCFMoney = New ArrayList
            gCFAllFields = New ArrayList
            gCFOrderFields = New ArrayList

            Dim sqlstatement As String = Nothing
            Using conn As New SqlConnection(Svr_ConnectionString)
                conn.Open()
                sqlstatement = Nothing
                sqlstatement = "SELECT column_Name,Data_Type FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG=@Catalog and Table_Name = @TableName"

                Dim cmd As New SqlCommand(sqlstatement)
                Using cmd
                    cmd.Connection = conn
                    cmd.Parameters.AddWithValue("@Catalog", If(Svr_Con_Initial_Catalog, ""))
                    cmd.Parameters.AddWithValue("@TableName", If(TablName, ""))

                    Dim dread As SqlDataReader
                    dread = cmd.ExecuteReader()

                    While dread.Read

                        If dread(1) = "datetime" Then
                            gCFDate.Add(dread(0))
                        ElseIf dread(1) = "float" Or dread(1) = "int" Or dread(1) = "bigint" Then
                            gCFNum.Add(dread(0))
                        ElseIf dread(1) = "nvarchar" Or dread(1) = "varchar" Then
                            gCFStr.Add(dread(0))
                        ElseIf dread(1) = "money" Then
                            gCFMoney.Add(dread(0))
                        End If
                        gCFAllFields.Add(dread(0))
                        gCFOrderFields.Add(dread(0))
                    End While
                    dread.Close()

                    sqlstatement = Nothing
                    ' Same bracket quoting as above, applied to the argument.
                    sqlstatement = "Select Count (*) from [" & If(TablName, "").Replace("]", "]]") & "]"
                End Using

                Using cmdCount As New SqlCommand(sqlstatement)
                    cmdCount.Connection = conn
                    Dim dread As SqlDataReader
                    dread = cmdCount.ExecuteReader()

                    While dread.Read
                        If dread(0).ToString = Nothing Then
                            gCFTotalRows = 0
                        Else
                            gCFTotalRows = dread(0)
                        End If
                    End While
                End Using
                conn.Close()
            End Using
        Catch ex As Exception
            Throw

        End Try

    End Sub

#End Region

End Class
