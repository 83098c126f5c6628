' Writes a template run log to SQL Server from the shared state in GlobalVariable1. Each method
' stamps the template name, type and heading onto every row of temp_Insert_Template_DataTable,
' then inserts one header row into Template_Creation. It reads that header's Temp_ID back into
' GlobalVariable1.Temp_ID and inserts one Template_ReRunMst row per DataTable row under that id.
' The trend-line variant also writes one Template_Creation_TrendLine row of chart and summary
' options when TrendLineStatus is set. The callers must fill GFName, TrendLineStatus and the
' DataTable before calling, and Temp_ID is left set afterwards.
Imports System.Data.SqlClient

Partial Public Class Server_Connection

#Region "Common Template Log (Created_Template)"
    ''' <summary>
    ''' Logs a run that may carry trend-line settings, and stores the new header's id in
    ''' GlobalVariable1.Temp_ID. The header row is written with Index_Sheet 0 and TrendLine_Status
    ''' 1. The trend-line option row is added only when GlobalVariable1.TrendLineStatus is True. If
    ''' GFName is "Sales" and TrendLineStatus is True, every row is logged under "TrenDLine_Sales".
    ''' </summary>
    Public Shared Sub Insert_Functionlog_To_Database_sCAAT_BackgroundWorker_With_TrendLine(ByVal Prim_Orderby As String, ByVal Sec_OrderbY As String, ByVal TemplateType As String, ByVal TemplateHead As String, ByVal Workbookpath As String, ByVal Count As Integer, ByVal Variance As Integer, ByVal PeriodType As String, ByVal SummaryField As String, ByVal ChartOption As String, ByVal ChartWorkSheetOption As String, ByVal ChartWorkSheetPosition As String, ByVal TrendLineCount As Boolean, ByVal TrendLinesum As Boolean, ByVal TrendLineavg As Boolean, ByVal TrendLinemin As Boolean, ByVal TrendLinemax As Boolean, ByVal TrendLinemvf As Boolean, ByVal TrendLineSparkLineOption As String)
        Dim SqlStr As String
        Dim Templatename As String
        If GlobalVariable1.TrendLineStatus = True Then
            Templatename = "TrenDLine_" & GlobalVariable1.GFName
        Else
            Templatename = GlobalVariable1.GFName
        End If

        ' The rows are stamped before any database work because the per-row insert below reads
        ' Template Name, Template_Type and Template_Heading back from these same rows. An empty
        ' table skips this loop and the per-row loop, but the header row is still inserted.
        For i As Integer = 0 To GlobalVariable1.temp_Insert_Template_Datatable.Rows.Count - 1
            GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("Template Name") = Templatename
            GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("Template_Type") = TemplateType
            GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("Template_Heading") = TemplateHead
        Next

        Dim PDate = Now.Date
        ''Inserting Log Datas
        Dim sqlreader As SqlDataReader
        Dim sqlconn As SqlConnection
        sqlconn = New SqlConnection
        sqlconn.ConnectionString = Server_Connection.Svr_ConnectionString
        ' The connection opens outside the Try, so if Open throws there is nothing for the Finally
        ' to close. Every command below shares this one connection, and none of them is wrapped in
        ' a transaction, so rows written before a failure stay in the database.
        sqlconn.Open()
        Try
            SqlStr = Nothing
            ' The header stores the literal values 'By Menu' and 'Analyse' whatever TemplateType
            ' and TemplateHead hold. Those two arguments reach the database only through the
            ' stamped DataTable rows. Null name and path arguments are sent as empty strings.
            SqlStr = "Insert Into [Template_Creation] ([Template_Name],[Template_Type],[Template_Heading],[Performed_Date],[File_Info],[Enterprise_Info],[Index_Sheet],[Test_Type],[Result_WorkBook_Path],[Result_WorkBook_Open_Status],[TrendLine_Status]) values (@Template_Name,'By Menu','Analyse',@Performed_Date,0,0,0,1,@Result_WorkBook_Path,1,1)"
            Using sqlcmd As SqlCommand = New SqlCommand(SqlStr)
                Using sqlAdapt As New SqlDataAdapter
                    sqlcmd.Connection = sqlconn
                    sqlcmd.Parameters.AddWithValue("@Template_Name", If(Templatename, ""))
                    ' The date is formatted with the invariant culture, so the text is the same on
                    ' any machine, for example 03/07/2024. The lookup below formats it the same
                    ' way so its filter matches what this insert wrote.
                    sqlcmd.Parameters.AddWithValue("@Performed_Date", PDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture))
                    sqlcmd.Parameters.AddWithValue("@Result_WorkBook_Path", If(Workbookpath, ""))
                    sqlcmd.ExecuteNonQuery()
                End Using
            End Using

            SqlStr = Nothing
            ' Finds the id of the header just inserted by matching the same name, date and literal
            ' values and taking the largest Temp_ID. If earlier runs on the same day used the same
            ' name, the largest id is expected to be this newest row.
            SqlStr = "Select max(Temp_ID) from [Template_Creation] where [Template_Name] = @Template_Name and [Template_Type] = 'By Menu' and [Template_Heading] = 'Analyse' and [Performed_Date] = @Performed_Date and [Test_Type] = '1' "

            Dim sqlcmd1 As New SqlCommand(SqlStr)
            Try
                sqlcmd1.Connection = sqlconn
                sqlcmd1.Parameters.AddWithValue("@Template_Name", If(Templatename, ""))
                sqlcmd1.Parameters.AddWithValue("@Performed_Date", PDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture))
                sqlreader = sqlcmd1.ExecuteReader()
                ' The aggregate returns a single row, so the loop assigns Temp_ID once. If the
                ' reader returned no row, Temp_ID would keep its value from an earlier call.
                While sqlreader.Read
                    GlobalVariable1.Temp_ID = CInt(sqlreader(0))
                End While
                sqlreader.Close()
            Finally
                If sqlcmd1 IsNot Nothing Then
                    CType(sqlcmd1, IDisposable).Dispose()
                End If
            End Try
            ' Option rows are linked to the header only through the Temp_ID read above, so this
            ' block must run after the lookup.
            If GlobalVariable1.TrendLineStatus = True Then
                SqlStr = Nothing
                SqlStr = "Insert Into [Template_Creation_TrendLine] ([Temp_ID],[Count],[Variance],[PeriodType],[SummaryField],[DrawOption],[ChartWrkSheetOption],[ChartWrkSheetPosition],[PriMaryFldOrderby],[SecMaryFldOrderby],[Result_TabName],[TrendLine_Count],[TrendLine_Sum],[TrendLine_Average],[TrendLine_Min],[TrendLine_Max],[TrendLine_MVF],[TrendLine_SparklineOption]) values (@Temp_ID,@Count,@Variance,@PeriodType,@SummaryField,@DrawOption,@ChartWrkSheetOption,@ChartWrkSheetPosition,@PriMaryFldOrderby,@SecMaryFldOrderby,@Result_TabName,@TrendLine_Count,@TrendLine_Sum,@TrendLine_Average,@TrendLine_Min,@TrendLine_Max,@TrendLine_MVF,@TrendLine_SparklineOption)"
                Using sqlcmd As SqlCommand = New SqlCommand(SqlStr)
                    Using sqlAdapt As New SqlDataAdapter
                        sqlcmd.Connection = sqlconn
                        ' Temp_ID is sent as text here, but the per-row insert below sends it as
                        ' an Integer.
                        sqlcmd.Parameters.AddWithValue("@Temp_ID", CStr(GlobalVariable1.Temp_ID))
                        sqlcmd.Parameters.AddWithValue("@Count", Count)
                        sqlcmd.Parameters.AddWithValue("@Variance", Variance)
                        sqlcmd.Parameters.AddWithValue("@PeriodType", If(PeriodType, ""))
                        sqlcmd.Parameters.AddWithValue("@SummaryField", If(SummaryField, ""))
                        sqlcmd.Parameters.AddWithValue("@DrawOption", If(ChartOption, ""))
                        sqlcmd.Parameters.AddWithValue("@ChartWrkSheetOption", If(ChartWorkSheetOption, ""))
                        sqlcmd.Parameters.AddWithValue("@ChartWrkSheetPosition", If(ChartWorkSheetPosition, ""))
                        sqlcmd.Parameters.AddWithValue("@PriMaryFldOrderby", If(Prim_Orderby, ""))
                        sqlcmd.Parameters.AddWithValue("@SecMaryFldOrderby", If(Sec_OrderbY, ""))
                        ' The result tab name comes from shared state, not from an argument, and a
                        ' null value is sent as an empty string.
                        sqlcmd.Parameters.AddWithValue("@Result_TabName", If(GlobalVariable1.BG_TrendLine_ResultTabNAme, ""))
                        ' CStr turns each Boolean into the text "True" or "False" before it is
                        ' stored.
                        sqlcmd.Parameters.AddWithValue("@TrendLine_Count", CStr(TrendLineCount))
                        sqlcmd.Parameters.AddWithValue("@TrendLine_Sum", CStr(TrendLinesum))
                        sqlcmd.Parameters.AddWithValue("@TrendLine_Average", CStr(TrendLineavg))
                        sqlcmd.Parameters.AddWithValue("@TrendLine_Min", CStr(TrendLinemin))
                        sqlcmd.Parameters.AddWithValue("@TrendLine_Max", CStr(TrendLinemax))
                        sqlcmd.Parameters.AddWithValue("@TrendLine_MVF", CStr(TrendLinemvf))
                        sqlcmd.Parameters.AddWithValue("@TrendLine_SparklineOption", If(TrendLineSparkLineOption, ""))
                        sqlcmd.ExecuteNonQuery()
                    End Using
                End Using

                ' The tab name is cleared after use. A later call that does not set it again
                ' therefore sends an empty string instead of this run's value.
                GlobalVariable1.BG_TrendLine_ResultTabNAme = Nothing
            End If

            ' Writes one Template_ReRunMst row per DataTable row, and every row carries the same
            ' Temp_ID. With 3 rows in the table, rowCount is 2 and three inserts run.
            Dim rowCount As Integer = GlobalVariable1.temp_Insert_Template_Datatable.Rows.Count - 1
            For i As Integer = 0 To rowCount
                SqlStr = Nothing
                SqlStr = "INSERT INTO [Template_ReRunMst] ([Temp_ID],[TemplateName],[FilePath],[TblNo],[ReviewNo],[TaskNo],[chkFunc],[typofFunc],[FirstFld],[SecFld],[MinVal],[MaxVal],[IncrVal],[PeriodType],[CondtoDisp],[Actualcond],[RngFrom],[RngTo],[ResultType],[TblName],[ActualTblName],[ActualFuncName],[GroupBy],[TaskDate],[intFld],[gTopSummaryChk],[gRESelFld_ToDis],[gLowerBound],[gUpperBound],[Template_FuncName],[Template_Type],[Template_Heading],[T_ID],[AID],[Test_ID]) " & _
                         "VALUES (@Temp_ID,@TemplateName,@FilePath,@TblNo,@ReviewNo,@TaskNo,@chkFunc,@typofFunc,@FirstFld,@SecFld,@MinVal,@MaxVal,@IncrVal,@PeriodType,@CondtoDisp,@Actualcond,@RngFrom,@RngTo,@ResultType,@TblName,@ActualTblName,@ActualFuncName,@GroupBy,@TaskDate,@intFld,@gTopSummaryChk,@gRESelFld_ToDis,@gLowerBound,@gUpperBound,@Template_FuncName,@Template_Type,@Template_Heading,@T_ID,@AID,@Test_ID)"

                Using sqlcmd As SqlCommand = New SqlCommand(SqlStr)
                    Using sqlAdapt As New SqlDataAdapter
                        sqlcmd.Connection = sqlconn
                        sqlcmd.Parameters.AddWithValue("@Temp_ID", GlobalVariable1.Temp_ID)
                        ' Template Name, with a space, is the column stamped above. It is a
                        ' different column from Template_FuncName, which is copied in the loop
                        ' below.
                        sqlcmd.Parameters.AddWithValue("@TemplateName", GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("Template Name").ToString)
                        ' TaskDate is passed as the raw cell object rather than as text, so it
                        ' keeps its type. A DBNull cell is sent to SQL Server as NULL.
                        sqlcmd.Parameters.AddWithValue("@TaskDate", GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("TaskDate"))
                        ' Each name in this array is both the DataTable column and the parameter
                        ' name after the "@" prefix, so a column added here must also appear in
                        ' the INSERT text. ToString sends a DBNull cell as an empty string.
                        For Each colName As String In New String() {"FilePath", "TblNo", "ReviewNo", "TaskNo", "chkFunc", "typofFunc", "FirstFld", "SecFld", "MinVal", "MaxVal", "IncrVal", "PeriodType", "CondtoDisp", "Actualcond", "RngFrom", "RngTo", "ResultType", "TblName", "ActualTblName", "ActualFuncName", "GroupBy", "intFld", "gTopSummaryChk", "gRESelFld_ToDis", "gLowerBound", "gUpperBound", "Template_FuncName", "Template_Type", "Template_Heading", "T_ID", "AID", "Test_ID"}
                            sqlcmd.Parameters.AddWithValue("@" & colName, GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)(colName).ToString)
                        Next
                        sqlcmd.ExecuteNonQuery()
                    End Using
                End Using
            Next
        Finally
            ' Closes the shared connection whether the inserts succeed or throw.
            sqlconn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Logs a run without trend-line options. The header row is written with Index_Sheet 1 and
    ''' TrendLine_Status 0. Otherwise it follows the same steps as the method above: stamp the rows,
    ''' insert the header, read back Temp_ID, then insert one rerun row per DataTable row.
    ''' </summary>
    Public Shared Sub Insert_Functionlog_To_Database_sCAAT_BackgroundWorker(ByVal TemplateType As String, ByVal TemplateHead As String, ByVal Workbookpath As String)
        Dim SqlStr As String
        Dim Templatename As String
        ' The "TrenDLine_" prefix still depends on the global flag, even though this method writes
        ' TrendLine_Status 0 in the header.
        If GlobalVariable1.TrendLineStatus = True Then
            Templatename = "TrenDLine_" & GlobalVariable1.GFName
        Else
            Templatename = GlobalVariable1.GFName
        End If

        ' The stamping has to happen before the per-row insert, which reads these three columns
        ' back from the same rows.
        For i As Integer = 0 To GlobalVariable1.temp_Insert_Template_Datatable.Rows.Count - 1
            GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("Template Name") = Templatename
            GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("Template_Type") = TemplateType
            GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("Template_Heading") = TemplateHead
        Next

        Dim PDate = Now.Date
        ''Inserting Log Datas
        Dim sqlreader As SqlDataReader
        Dim sqlconn As SqlConnection
        sqlconn = New SqlConnection
        sqlconn.ConnectionString = Server_Connection.Svr_ConnectionString
        sqlconn.Open()
        Try
            SqlStr = Nothing
            ' The literal 'By Menu' and 'Analyse' values here must stay the same as those in the
            ' Temp_ID lookup below, or the lookup will not find this row.
            SqlStr = "Insert Into [Template_Creation] ([Template_Name],[Template_Type],[Template_Heading],[Performed_Date],[File_Info],[Enterprise_Info],[Index_Sheet],[Test_Type],[Result_WorkBook_Path],[Result_WorkBook_Open_Status],[TrendLine_Status]) values (@Template_Name,'By Menu','Analyse',@Performed_Date,0,0,1,1,@Result_WorkBook_Path,1,0)"
            Using sqlcmd As SqlCommand = New SqlCommand(SqlStr)
                Using sqlAdapt As New SqlDataAdapter
                    sqlcmd.Connection = sqlconn
                    sqlcmd.Parameters.AddWithValue("@Template_Name", If(Templatename, ""))
                    sqlcmd.Parameters.AddWithValue("@Performed_Date", PDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture))
                    sqlcmd.Parameters.AddWithValue("@Result_WorkBook_Path", If(Workbookpath, ""))
                    sqlcmd.ExecuteNonQuery()
                End Using
            End Using
            SqlStr = Nothing
            ' Takes the largest matching Temp_ID, so the newest header with this name and date
            ' wins. The date is formatted exactly as in the insert.
            SqlStr = "Select max(Temp_ID) from [Template_Creation] where [Template_Name] = @Template_Name and [Template_Type] = 'By Menu' and [Template_Heading] = 'Analyse' and [Performed_Date] = @Performed_Date and [Test_Type] = '1' "

            Dim sqlcmd1 As New SqlCommand(SqlStr)
            Try
                sqlcmd1.Connection = sqlconn
                sqlcmd1.Parameters.AddWithValue("@Template_Name", If(Templatename, ""))
                sqlcmd1.Parameters.AddWithValue("@Performed_Date", PDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture))
                sqlreader = sqlcmd1.ExecuteReader()
                ' The aggregate yields one row, so Temp_ID is assigned once. If no row came back,
                ' Temp_ID would keep the value from an earlier call.
                While sqlreader.Read
                    GlobalVariable1.Temp_ID = CInt(sqlreader(0))
                End While
                sqlreader.Close()
            Finally
                If sqlcmd1 IsNot Nothing Then
                    CType(sqlcmd1, IDisposable).Dispose()
                End If
            End Try


            Dim rowCount As Integer = GlobalVariable1.temp_Insert_Template_Datatable.Rows.Count - 1
            ' Every rerun row is linked to the header through the Temp_ID read above. This loop
            ' runs zero times when the table is empty.
            For i As Integer = 0 To rowCount
                SqlStr = Nothing
                SqlStr = "INSERT INTO [Template_ReRunMst] ([Temp_ID],[TemplateName],[FilePath],[TblNo]  ,[ReviewNo]  ,[TaskNo],[chkFunc],[typofFunc],[FirstFld],[SecFld],[MinVal],[MaxVal],[IncrVal],[PeriodType],[CondtoDisp],[Actualcond],[RngFrom],[RngTo],[ResultType],[TblName],[ActualTblName],[ActualFuncName],[GroupBy],[TaskDate],[intFld],[gTopSummaryChk],[gRESelFld_ToDis],[gLowerBound],[gUpperBound],[Template_FuncName],[Template_Type],[Template_Heading],[T_ID],[AID],[Test_ID]) " & _
                         "VALUES    (@Temp_ID,@TemplateName,@FilePath,@TblNo,@ReviewNo,@TaskNo,@chkFunc,@typofFunc,@FirstFld,@SecFld,@MinVal,@MaxVal,@IncrVal,@PeriodType,@CondtoDisp,@Actualcond,@RngFrom,@RngTo,@ResultType,@TblName,@ActualTblName,@ActualFuncName,@GroupBy,@TaskDate,@intFld,@gTopSummaryChk,@gRESelFld_ToDis,@gLowerBound,@gUpperBound,@Template_FuncName,@Template_Type,@Template_Heading,@T_ID,@AID,@Test_ID)"

                Using sqlcmd As SqlCommand = New SqlCommand(SqlStr)
                    Using sqlAdapt As New SqlDataAdapter
                        sqlcmd.Connection = sqlconn
                        sqlcmd.Parameters.AddWithValue("@Temp_ID", GlobalVariable1.Temp_ID)
                        sqlcmd.Parameters.AddWithValue("@TemplateName", GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("Template Name").ToString)
                        ' TaskDate keeps its cell type. A DBNull cell is sent to SQL Server as
                        ' NULL, while the columns in the loop below turn DBNull into an empty
                        ' string.
                        sqlcmd.Parameters.AddWithValue("@TaskDate", GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)("TaskDate"))
                        ' These column names double as parameter names with "@" added, so this
                        ' list must match the INSERT text above.
                        For Each colName As String In New String() {"FilePath", "TblNo", "ReviewNo", "TaskNo", "chkFunc", "typofFunc", "FirstFld", "SecFld", "MinVal", "MaxVal", "IncrVal", "PeriodType", "CondtoDisp", "Actualcond", "RngFrom", "RngTo", "ResultType", "TblName", "ActualTblName", "ActualFuncName", "GroupBy", "intFld", "gTopSummaryChk", "gRESelFld_ToDis", "gLowerBound", "gUpperBound", "Template_FuncName", "Template_Type", "Template_Heading", "T_ID", "AID", "Test_ID"}
                            sqlcmd.Parameters.AddWithValue("@" & colName, GlobalVariable1.temp_Insert_Template_Datatable.Rows(i)(colName).ToString)
                        Next
                        sqlcmd.ExecuteNonQuery()
                    End Using
                End Using
            Next
        Finally
            ' The shared connection is closed even if an insert in the loop throws.
            sqlconn.Close()
        End Try

    End Sub

#End Region

End Class
