Option Compare Text

Imports WINCER_GRD.basGRD
Imports Wincer_HtmlTextEditor
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Office.Core
Imports WINCER_PF.PivotData
Imports WINCER_PF.frmMain
Imports WINCER_GRD
Imports Microsoft.Office.Interop.Word
Imports System.Text.RegularExpressions

Imports Newtonsoft.Json


Partial Public Class Server_Connection
#Region "Summary Descriptive Statistics"
#Region "4.Numeric Stratification"
    Public Shared Function NumericStratification() As String
        Remove_Brackets_for_global_fields()

        Dim NumericStratificationquery As String
        Dim q As Long = 0
        Dim CountTotalRecords As Double
        Dim SUMTotalRecords As Double
        Dim n As Integer
        Dim str_Headerconn As String

        Dim gsConnectionString As String

        gsConnectionString = Svr_ConnectionString

        Dim sqlConnection1 As New System.Data.SqlClient.SqlConnection
        sqlConnection1.ConnectionString = gsConnectionString
        sqlConnection1.Open()

        Dim cmd_Headerconn As System.Data.SqlClient.SqlCommand
        Dim rows As System.Data.SqlClient.SqlDataReader

        Try
        str_Headerconn = " SELECT COUNT(isnull([" & gReFirstFld & "],1)) FROM [" & Svr_gReTblNo & "] " + gReActualcond
        cmd_Headerconn = New SqlCommand(str_Headerconn, sqlConnection1)
        rows = cmd_Headerconn.ExecuteReader()

        While rows.Read
            CountTotalRecords = CDbl(rows.Item(0))
        End While
        rows.Close()
        cmd_Headerconn.Cancel()
        Catch
            sqlConnection1.Dispose()
            Throw
        End Try

        Dim x As Long
        Try
            str_Headerconn = " SELECT cast(SUM([" & gReSecFld & "]) as bigint)  FROM [" & Svr_gReTblNo & "] " + gReActualcond
            cmd_Headerconn = New SqlCommand(str_Headerconn, sqlConnection1)
            rows = cmd_Headerconn.ExecuteReader()

            While rows.Read
                If Not IsDBNull(rows.Item(0)) Then
                    SUMTotalRecords = CDbl(rows.Item(0))
                End If
            End While
            rows.Close()
        Catch ex As Exception
            Throw
        Finally
            sqlConnection1.Dispose()
        End Try

        Dim RowsType As String

        x = 1

        Try
            If gReGroupBy <> Nothing Then
                gReGroupBy = gReGroupBy.TrimEnd(",")
            End If
        Catch ex As Exception
        End Try

        Dim upperbound3 As String = Nothing

        For n = 0 To gLowerBound.Count - 1
            upperbound3 = upperbound3 + "([" & gReFirstFld & "] not between " & gLowerBound(n) & " AND " & gUpperBound(n) & ") and "
        Next

        upperbound3 = upperbound3 & "[" & gReFirstFld & "]>" & gLowerBound(0) & " and "
        upperbound3 = upperbound3 & "[" & gReFirstFld & "]<" & gUpperBound(n - 1) & " "

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            RowsType = " SELECT [" & gReSecFld & "], CASE WHEN [" & gReFirstFld & "]<" & gLowerBound(q) & " THEN 'Lower Bound' "
        Else
            RowsType = " SELECT      [" & gReFirstFld & "],    [" & gReSecFld & "],  CASE WHEN   [" & gReFirstFld & "]<" & gLowerBound(q) & " THEN 'Lower Bound' "
        End If

        For n = 0 To gLowerBound.Count - 1
            x = n + 1
            RowsType = RowsType + " WHEN [" & gReFirstFld & "] >=" & gLowerBound(n) & " AND [" & gReFirstFld & "]<=" & gUpperBound(n) & " THEN 'Strata " & x & "   >=" & gLowerBound(n) & " to <= " & gUpperBound(n) & "' "

        Next

        If gReGroupBy = Nothing Then
            RowsType = RowsType + " WHEN [" & gReFirstFld & "]>" & gUpperBound(n - 1) & " THEN  'Upper Bound' WHEN  [" & gReFirstFld & "] is null THEN 'Blanks' WHEN " & upperbound3 & " THEN 'Out Of Range' END AS range FROM [" & Svr_gReTblNo & "] " + gReActualcond + ")  t GROUP BY t.range order by  cast (case when (PATINDEX('%[0-9]%',t.range))>0 then substring(t.range,(PATINDEX('%[0-9]%',t.range)),3 ) else 0 end as int)"
        Else
            RowsType = RowsType + " WHEN [" & gReFirstFld & "]>" & gUpperBound(n - 1) & " THEN  'Upper Bound' WHEN  [" & gReFirstFld & "] is null THEN 'Blanks' WHEN " & upperbound3 & " THEN 'Out Of Range' END AS range," & gReGroupBy & " FROM [" & Svr_gReTblNo & "] " + gReActualcond + ")  t GROUP BY " & gReGroupBy & ",t.range order by  cast (case when (PATINDEX('%[0-9]%',t.range))>0 then substring(t.range,(PATINDEX('%[0-9]%',t.range)),3 ) else 0 end as int)"
        End If

        If gReGroupBy = Nothing Then
            NumericStratificationquery = "SELECT t.range AS [Range],  COUNT(*) AS [Count_" + gReFirstFld + "],  cast(((COUNT(isnull([" + gReFirstFld + "],1))*100.00000)/" + CStr(CountTotalRecords) + ".00000) as decimal(31," + CStr(gpDecimalNumber) + ")) AS [PercentageOfCount_" + gReFirstFld + "],  cast(SUM([" + gReSecFld + "]) as bigint) AS [Sum_" + gReSecFld + "],  cast(((cast(SUM([" + gReSecFld + "]) as bigint)*100.00000)/NULLIF(" + CStr(SUMTotalRecords) + ".00000,0)) as decimal(31," + CStr(gpDecimalNumber) + ")) AS [PercentageOfSum_" + gReSecFld + "]  FROM  ( " + RowsType
        Else
            NumericStratificationquery = "SELECT t.range AS [Range],  COUNT(*) AS [Count_" + gReFirstFld + "],  cast(((COUNT(isnull([" + gReFirstFld + "],1))*100.00000)/" + CStr(CountTotalRecords) + ".00000) as decimal(31," + CStr(gpDecimalNumber) + ")) AS [PercentageOfCount_" + gReFirstFld + "],  cast(SUM([" + gReSecFld + "]) as bigint) AS [Sum_" + gReSecFld + "],  cast(((cast(SUM([" + gReSecFld + "]) as bigint)*100.00000)/NULLIF(" + CStr(SUMTotalRecords) + ".00000,0)) as decimal(31," + CStr(gpDecimalNumber) + ")) AS [PercentageOfSum_" + gReSecFld + "] ," + gReGroupByQry + " FROM  ( " + RowsType
        End If


        Return NumericStratificationquery.ToString()

    End Function
#End Region
#End Region
End Class
