Option Compare Text
Imports System.Drawing.Text
Imports System
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlClient
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Collections.Generic
Imports ExpandableGridView
Imports System.Linq
Partial Public Class GlobalVariable1


    Public Shared Function TransposewithGrpBy(ByVal tableGrpBy As DataTable, ByVal colnameGrpBy As String, ByVal grpCol As String) As System.Data.DataTable
        Dim dtx As New DataTable
        dtx.Columns.AddRange((From dr As DataRow In tableGrpBy.Select _
                                 Select New DataColumn).ToArray)
        dtx.Rows.Add((From dr As DataRow In tableGrpBy.Select _
                                 Select dr(2)).ToArray)

        Dim dtGrpBy As DataTable = tableGrpBy
        Dim tblDist As DataTable = dtGrpBy.DefaultView.ToTable(True, colnameGrpBy)
        'Create column for the grouping item(s) from the original data table.
        Dim newCol As New DataColumn(colnameGrpBy, GetType(String))
        For Each dr As DataRow In tblDist.Rows
            newCol.DefaultValue = dr(colnameGrpBy)
        Next
        Dim tblDist1 As DataTable = dtGrpBy.DefaultView.ToTable(True, grpCol)
        Dim newCol1 As New DataColumn(grpCol, GetType(String))
        For Each dr As DataRow In tblDist1.Rows
            newCol1.DefaultValue = dr(grpCol)
        Next
        dtx.Columns.Add(newCol)
        dtx.Columns.Add(newCol1)
        Return dtx
    End Function

    Public Shared Sub DatatableToExcel(ByVal dtTemp As DataTable)
        Globals.ThisAddIn.Application.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveSheet)

        ResultsheetName = ""
        If GFName = "Data Percentile Analysis Default" Then
            ResultsheetName = ListOfSheetNames("TL_Percentiles")
        ElseIf GFName = "Percentile Analysis Default" Then
            ResultsheetName = ListOfSheetNames("TL_Percentile")
        Else
            ResultsheetName = ListOfSheetNames("TL_" & GFName)
        End If
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultsheetName
        Catch ex As Exception

        End Try

        Dim dt As DataTable
        Dim column As DataColumn
        Dim row As DataRow
        Dim columnindex As Integer = 0
        Dim rowIndex As Integer = 0
        dt = dtTemp
        For Each row In dt.Rows
            rowIndex += 1
            columnindex = 0

            For Each column In dt.Columns
                columnindex += 1
                Globals.ThisAddIn.Application.ActiveSheet.Cells(rowIndex + 1, columnindex) = row(column.ColumnName)
            Next
        Next

        Globals.ThisAddIn.Application.ActiveSheet.Rows(1).EntireRow.Delete()
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

    End Sub


    Public Shared Sub Insert_Functionlog_To_Database(ByVal Prim_Orderby As String, ByVal Sec_OrderbY As String, ByVal TemplateType As String, ByVal TemplateHead As String, ByVal Workbookpath As String, ByVal Count As Integer, ByVal Variance As Integer,
                                       ByVal PeriodType As String, ByVal SummaryField As String, ByVal ChartOption As String, ByVal ChartWorkSheetOption As String, ByVal ChartWorkSheetPosition As String,
                                       ByVal TrendLineCount As Boolean,
                                       ByVal TrendLinesum As Boolean,
                                       ByVal TrendLineavg As Boolean,
                                       ByVal TrendLinemin As Boolean,
                                       ByVal TrendLinemax As Boolean,
                                       ByVal TrendLinemvf As Boolean, ByVal TrendLineSparkLineOption As String)

        Dim OriginalTemplateName As String = Nothing
        OriginalTemplateName = "TrenDLine_" & GFName

        For i As Integer = 0 To temp_Insert_Template_Datatable.Rows.Count - 1
            temp_Insert_Template_Datatable.Rows(i)("Template Name") = OriginalTemplateName
            temp_Insert_Template_Datatable.Rows(i)("Template_Type") = TemplateType
            temp_Insert_Template_Datatable.Rows(i)("Template_Heading") = TemplateHead
        Next
        Dim PerformedDate As DateTime
        PerformedDate = DateTime.Now.Date

        Dim con1 As OleDb.OleDbConnection

        con1 = New OleDb.OleDbConnection
        con1.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"

        con1.Open()
        Try
            Dim sql As String = Nothing

            sql = Nothing
            sql = "Insert Into [Template_Creation] ([Template_Name],[Template_Type],[Template_Heading],[Performed_Date],[File_Info],[Enterprise_Info],[Index_Sheet],[Test_Type],[Result_WorkBook_Path],[Result_WorkBook_Open_Status],[TrendLine_Status]) " &
                  "values (?,'By Menu','Analyse','" & PerformedDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "',0,0,0,1,?,1,1)"
            Using cmd As New OleDb.OleDbCommand(sql)
                Using da As New OleDb.OleDbDataAdapter()
                    cmd.Connection = con1
                    cmd.Parameters.AddWithValue("?", If(OriginalTemplateName, ""))
                    cmd.Parameters.AddWithValue("?", If(Workbookpath, ""))
                    cmd.ExecuteNonQuery()
                End Using
            End Using

            Dim reader As OleDb.OleDbDataReader = Nothing
            sql = Nothing
            sql = "Select max(Temp_ID) from [Template_Creation] where [Template_Name] = ? and [Template_Type] = 'By Menu' and [Template_Heading] = 'Analyse' and [Performed_Date] = cdate('" & PerformedDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "') and [Test_Type] = '1' "
            Dim sqlcmd2 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql)
            Try
                sqlcmd2.Connection = con1
                sqlcmd2.Parameters.AddWithValue("?", If(OriginalTemplateName, ""))

                reader = sqlcmd2.ExecuteReader()

                While reader.Read

                    Temp_ID = reader.Item(0)

                End While
                reader.Close()
            Finally
                If reader IsNot Nothing Then reader.Close()
                If (sqlcmd2 IsNot Nothing) Then
                    sqlcmd2.Dispose()
                End If
            End Try


            sql = Nothing
            sql = "Insert Into [Template_Creation_TrendLine] ([Temp_ID],[Count],[Variance],[PeriodType],[SummaryField],[DrawOption],[ChartWrkSheetOption],[ChartWrkSheetPosition]" &
                    ",[PriMaryFldOrderby],[SecMaryFldOrderby],[Result_TabName],[TrendLine_Count],[TrendLine_Sum],[TrendLine_Average],[TrendLine_Min],[TrendLine_Max],[TrendLine_MVF],[TrendLine_SparklineOption])" &
                  " values ('" & Temp_ID & "'," & Count & "," & Variance & " ,?,?,?,?,?,?,?,?," & TrendLineCount &
                     "," & TrendLinesum &
                     "," & TrendLineavg &
                     "," & TrendLinemin &
                     "," & TrendLinemax &
                     "," & TrendLinemvf &
                       ",?)"

            Using cmd As New OleDb.OleDbCommand(sql)
                Using da As New OleDb.OleDbDataAdapter()
                    cmd.Connection = con1
                    cmd.Parameters.AddWithValue("?", If(PeriodType, ""))
                    cmd.Parameters.AddWithValue("?", If(SummaryField, ""))
                    cmd.Parameters.AddWithValue("?", If(ChartOption, ""))
                    cmd.Parameters.AddWithValue("?", If(ChartWorkSheetOption, ""))
                    cmd.Parameters.AddWithValue("?", If(ChartWorkSheetPosition, ""))
                    cmd.Parameters.AddWithValue("?", If(Prim_Orderby, ""))
                    cmd.Parameters.AddWithValue("?", If(Sec_OrderbY, ""))
                    cmd.Parameters.AddWithValue("?", If(BG_TrendLine_ResultTabNAme, ""))
                    cmd.Parameters.AddWithValue("?", If(TrendLineSparkLineOption, ""))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            BG_TrendLine_ResultTabNAme = Nothing

            For L = 0 To temp_Insert_Template_Datatable.Rows.Count - 1
                sql = Nothing
                sql = "INSERT INTO [Template_ReRunMst] " &
"([Temp_ID],[TemplateName],[FilePath],[TblNo]" &
 "  ,[ReviewNo]" &
                    "  ,[TaskNo]" &
                    ",[chkFunc]" &
                    ",[typofFunc]" &
                    ",[FirstFld]" &
                    ",[SecFld]" &
                    ",[MinVal]" &
                    ",[MaxVal]" &
                    ",[IncrVal]" &
                    ",[PeriodType]" &
                    ",[CondtoDisp]" &
                    ",[Actualcond]" &
                    ",[RngFrom]" &
                    ",[RngTo]" &
                    ",[ResultType]" &
                    ",[TblName]" &
                    ",[ActualTblName]" &
                    ",[ActualFuncName]" &
                    ",[GroupBy]" &
                    ",[TaskDate]" &
                    ",[intFld]" &
                    ",[gTopSummaryChk]" &
                    ",[gRESelFld_ToDis]" &
                    ",[gLowerBound]" &
                    ",[gUpperBound]" &
                    ",[Template_FuncName]" &
                    ",[Template_Type]" &
                    ",[Template_Heading]" &
                    ",[T_ID]" &
                    ",[AID]" &
                    ",[Test_ID])" &
" VALUES    (" & Temp_ID & ",?,?,?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                     ",?" &
                      ",?" &
                        ",?" &
                        ",?)"
                Using cmd As New OleDb.OleDbCommand(sql)
                    Using da As New OleDb.OleDbDataAdapter()
                        cmd.Connection = con1
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("Template Name").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("FilePath").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("TblNo").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("ReviewNo").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("TaskNo").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("chkFunc").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("typofFunc").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("FirstFld").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("SecFld").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("MinVal").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("MaxVal").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("IncrVal").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("PeriodType").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("CondtoDisp").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("Actualcond").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("RngFrom").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("RngTo").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("ResultType").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("TblName").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("ActualTblName").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("ActualFuncName").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("GroupBy").ToString)
                        cmd.Parameters.AddWithValue("?", CStr("" & temp_Insert_Template_Datatable.Rows(L)("TaskDate")))
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("intFld").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("gTopSummaryChk").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("gRESelFld_ToDis").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("gLowerBound").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("gUpperBound").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("Template_FuncName").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("Template_Type").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("Template_Heading").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("T_ID").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("AID").ToString)
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(L)("Test_ID").ToString)
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            Next
        Finally
            con1.Close()
        End Try
    End Sub

    Public Shared Sub Empty_Gridview_on_page_Load()
        Try
            temp_sheetnames.Clear()
            T_ID = Nothing
            AID = Nothing
            Test_ID = Nothing
            Temp_ID = 0
            Empty_Template_Variables()
            temp_Insert_Template_Datatable.Rows.Clear()
            temp_Insert_Template_Datatable.Columns.Clear()
            temp_Insert_Template_Datatable.Columns.AddRange(New DataColumn() {New DataColumn("Template Name", GetType(String)),
                                                             New DataColumn("FilePath", GetType(String)),
                                                             New DataColumn("ActualTblName", GetType(String)),
                                                             New DataColumn("Template_FuncName", GetType(String)),
                                                             New DataColumn("ResultType", GetType(String)),
                                                             New DataColumn("TaskDate", GetType(DateTime)),
                                                             New DataColumn("TblNo", GetType(String)),
                                                             New DataColumn("ReviewNo", GetType(String)),
                                                             New DataColumn("TaskNo", GetType(String)),
                                                             New DataColumn("chkFunc", GetType(String)),
                                                             New DataColumn("typofFunc", GetType(String)),
                                                             New DataColumn("FirstFld", GetType(String)),
                                                             New DataColumn("SecFld", GetType(String)),
                                                             New DataColumn("MinVal", GetType(String)),
                                                             New DataColumn("MaxVal", GetType(String)),
                                                             New DataColumn("IncrVal", GetType(String)),
                                                             New DataColumn("PeriodType", GetType(String)),
                                                             New DataColumn("CondtoDisp", GetType(String)),
                                                             New DataColumn("Actualcond", GetType(String)),
                                                             New DataColumn("RngFrom", GetType(String)),
                                                             New DataColumn("RngTo", GetType(String)),
                                                             New DataColumn("TblName", GetType(String)),
                                                             New DataColumn("ActualFuncName", GetType(String)),
                                                             New DataColumn("GroupBy", GetType(String)),
                                                             New DataColumn("intFld", GetType(String)),
                                                             New DataColumn("gTopSummaryChk", GetType(String)),
                                                             New DataColumn("gRESelFld_ToDis", GetType(String)),
                                                             New DataColumn("gLowerBound", GetType(String)),
                                                             New DataColumn("gUpperBound", GetType(String)),
                                                             New DataColumn("Template_Type", GetType(String)),
                                                             New DataColumn("Template_Heading", GetType(String)),
                                                             New DataColumn("T_ID", GetType(String)),
                                                              New DataColumn("AID", GetType(String)),
                                                             New DataColumn("Test_ID", GetType(String))
                    })
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Insert_Functionlog_To_DataTable_For_eC_Template(ByVal Prim_Orderby As String, ByVal Sec_OrderbY As String, ByVal TemplateType As String, ByVal TemplateHead As String, ByVal Workbookpath As String, ByVal Count As Integer, ByVal Variance As Integer,
                                                           ByVal PeriodType As String, ByVal SummaryField As String, ByVal ChartOption As String, ByVal ChartWorkSheetOption As String, ByVal ChartWorkSheetPosition As String,
                                       ByVal TrendLineCount As Boolean,
                                       ByVal TrendLinesum As Boolean,
                                       ByVal TrendLineavg As Boolean,
                                       ByVal TrendLinemin As Boolean,
                                       ByVal TrendLinemax As Boolean,
                                       ByVal TrendLinemvf As Boolean, ByVal TrendLineSparkLineOption As String)

        Dim OriginalTemplateName As String = Nothing
        OriginalTemplateName = "TrenDLine_" & GFName

        Try
            temp_TrenLine_Insert_Template_Datatable.Rows.Add(Count, Variance, PeriodType, SummaryField, ChartOption, ChartWorkSheetOption, ChartWorkSheetPosition,
                                                                Prim_Orderby, Sec_OrderbY, BG_TrendLine_ResultTabNAme,
                                                                TrendLineCount,
                                                                TrendLinesum,
                                                                TrendLineavg,
                                                                TrendLinemin,
                                                                TrendLinemax,
                                                                TrendLinemvf,
                                                                TrendLineSparkLineOption
                                                                )

        Catch ex As Exception

        End Try

    End Sub


    Public Shared Sub Load_Trenline_Variables_to_Empty()
        Try
            temp_TrenLine_Insert_Template_Datatable.Rows.Clear()
            temp_TrenLine_Insert_Template_Datatable.Columns.Clear()
            temp_TrenLine_Insert_Template_Datatable.Columns.AddRange(New DataColumn() {New DataColumn("Count", GetType(String)),
                                                             New DataColumn("Variance", GetType(String)),
                                                             New DataColumn("PeriodType", GetType(String)),
                                                             New DataColumn("SummaryField", GetType(String)),
                                                             New DataColumn("DrawOption", GetType(String)),
                                                             New DataColumn("ChartWrkSheetOption", GetType(String)),
                                                             New DataColumn("ChartWrkSheetPosition", GetType(String)),
                                                             New DataColumn("PriMaryFldOrderby", GetType(String)),
                                                             New DataColumn("SecMaryFldOrderby", GetType(String)),
                                                             New DataColumn("Result_TabName", GetType(String)),
                                                             New DataColumn("TrendLine_Count", GetType(String)),
                                                             New DataColumn("TrendLine_Sum", GetType(String)),
                                                             New DataColumn("TrendLine_Average", GetType(String)),
                                                             New DataColumn("TrendLine_Min", GetType(String)),
                                                             New DataColumn("TrendLine_Max", GetType(String)),
                                                             New DataColumn("TrendLine_MVF", GetType(String)),
                                                             New DataColumn("TrendLine_SparklineOption", GetType(String))
                    })
        Catch ex As Exception

        End Try
    End Sub


    Public Shared Function CompareTB() As String
        Dim MySqlQuery As String = Nothing
        Dim sf_FilteredFlagDetails As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as Sec_" & gReSecFld, Nothing)

        Select Case gReintFld
            Case "Records From Both the Files" 'intersecting records
                MySqlQuery = "SELECT DISTINCT " & AddSQLQuotes(sf_FilteredFlagDetails) & " from [" & tabname & "] pf, [" & setabname & "] sf where " & CompareTB_Cond & ""
            Case "All Primary Files" 'only primary dataset
                MySqlQuery = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & " FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & CompareTB_Cond & ")"
            Case "All Secondary Files" 'only secondary dataset
                MySqlQuery = "SELECT DISTINCT " & AddSQLQuotes(gReMaxVal) & " FROM [" & setabname & "] sf WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf WHERE " & CompareTB_Cond & ")"
            Case "All Records in Primary" 'all primary dataset
                MySqlQuery = "SELECT DISTINCT " & AddSQLQuotes(sf_FilteredFlagDetails) & " FROM [" & tabname & "] pf LEFT JOIN [" & setabname & "] sf ON " & CompareTB_Cond & ""
            Case "All Records in Secondary" 'all secondary dataset
                MySqlQuery = "SELECT DISTINCT " & AddSQLQuotes(sf_FilteredFlagDetails) & " FROM [" & tabname & "] pf RIGHT JOIN [" & setabname & "] sf ON " & CompareTB_Cond & ""
            Case "All Records in Primary/Secondary" 'full dataset
                Dim gReMinVal_comparion As String = Nothing
                gReMinVal_comparion = gReMinVal.Replace("pf.", "sf.")
                MySqlQuery = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ",'Fully Macthed' As Remarks from [" & tabname & "] pf, [" & setabname & "] sf where " & CompareTB_Cond & " Union All SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ",'Only In Primary' As Remarks FROM [" & tabname & "] pf WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE " & CompareTB_Cond & ") Union All SELECT DISTINCT " & AddSQLQuotes(gReMinVal_comparion) & ",'Only In Secondary' As Remarks FROM [" & setabname & "] sf WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf WHERE " & CompareTB_Cond & ")"
            Case "All Records in Both Files"
                MySqlQuery = " SELECT DISTINCT " & AddSQLQuotes(sf_FilteredFlagDetails) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & "  " _
                                       & "Union SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf   WHERE NOT EXISTS(SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") " _
                                       & "Union SELECT distinct " & gReMinVal1 & "," & AddSQLQuotes(gReMaxVal) & "  from [" & tabname & "] as [pf],[" & setabname & "] as [sf] WHERE NOT EXISTS(SELECT * FROM [" & tabname & "] pf WHERE sf." & gReSecFld & " = pf." & gReFirstFld & ")"

        End Select

        GFName = "CompareTB"
        Return MySqlQuery
    End Function
End Class
