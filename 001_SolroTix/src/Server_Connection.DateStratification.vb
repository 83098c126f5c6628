Option Compare Text
Imports System.Data.SqlClient
Imports WINCER_GRD
Imports System.Text.RegularExpressions
Imports System.Math
Imports Microsoft.Office
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports eCAAT.Global_Procedures
Imports System.IO.Path
Imports eCAAT.ExcelSheetFunction
Imports Microsoft.Office.Interop.Excel
Imports WINCER_HTMLTextEditor
Imports System.Exception
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Partial Public Class Server_Connection


    Private Shared Function EscapeLiteral(ByVal value As Object) As String
        Dim s As String = CStr(value)
        If s Is Nothing Then Return s
        Return s.Replace("'", "''")
    End Function
    Public Shared Function DateStratification() As String
        Call Remove_Brackets_for_global_fields()
        Dim strQry As String
        Dim sDateTbl As String
        Dim lCount As Long
        Dim dSum As Long
        Dim sQry As String
        Dim SumQuery As String
        Dim iCount As Integer = 0
        Dim i As Long
        Dim lCommand As String
        Dim strConnection As String
        strConnection = Svr_ConnectionString
        Dim cnSales As New SqlClient.SqlConnection
        cnSales.ConnectionString = strConnection
        cnSales.Open()
        Try
            strQry = "SELECT COUNT(isnull([" & gReFirstFld & "],1)) FROM [" & Svr_gReTblNo & "] " & gReActualcond
            Dim cmSales As New SqlClient.SqlCommand(strQry, cnSales)
            Dim currentRow As SqlClient.SqlDataReader
            currentRow = cmSales.ExecuteReader()
            Do While currentRow.Read()
                lCount = currentRow.Item(0)
            Loop
            currentRow.Close()
            cmSales.Cancel()
            Try
                SumQuery = "SELECT cast(SUM([" & gReSecFld & "]) as bigint) FROM [" & Svr_gReTblNo & "] " & gReActualcond
                Dim cmSales1 As New SqlClient.SqlCommand(SumQuery, cnSales)
                currentRow = cmSales1.ExecuteReader()
                Do While currentRow.Read()
                    dSum = currentRow.Item(0)
                Loop

                currentRow.Close()
                cmSales1.Cancel()
                cnSales.Close()
            Catch ex As Exception
            End Try
        Finally
            cnSales.Close()
        End Try
        Try
            If gReGroupBy <> Nothing Then
                gReGroupBy = gReGroupBy.TrimEnd(","c)
            End If
        Catch ex As Exception
        End Try
        If gReSecFld <> Nothing Then
            sQry = Nothing
            Dim j As Long
            For j = 0 To gLowerBound.Count - 1
                sQry &= "([" & gReFirstFld & "] not between '" & EscapeLiteral(gLowerBound(j)) & "' AND '" & EscapeLiteral(gUpperBound(j)) & "') and "
            Next
            sQry = sQry & "[" & gReFirstFld & "]>'" & EscapeLiteral(gLowerBound(0)) & "' and [" & gReFirstFld & "]<'" & EscapeLiteral(gUpperBound(j - 1)) & "' "
            sDateTbl = "SELECT " & AddSQLQuotes(gReFirstFld) & ",[" & gReSecFld & "], CASE WHEN [" & gReFirstFld & "]< ( '" & EscapeLiteral(gLowerBound(iCount)) & "') THEN 'Lower Bound' "
            sDateTbl = sDateTbl & " WHEN " & sQry & " THEN 'Out Of Range' "
            For i = 0 To gLowerBound.Count - 1

                sDateTbl = sDateTbl & "WHEN [" & gReFirstFld & "] >=('" & EscapeLiteral(gLowerBound(i)) & "') AND [" & gReFirstFld & "]<=( '" & EscapeLiteral(gUpperBound(i)) & "') then 'Strata " & i + 1 & "   >=" & EscapeLiteral(gLowerBound(i)) & " - <= " & EscapeLiteral(gUpperBound(i)) & "' "
            Next
            If gReGroupBy = Nothing Then
                sDateTbl = sDateTbl & "WHEN [" & gReFirstFld & "] >=('" & EscapeLiteral(gUpperBound(gUpperBound.Count - 1)) & "') then 'Upper Bound' when [" & gReFirstFld & "] is null then 'Blanks' ELSE 'others' end AS range FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") t GROUP BY t.range  order by  cast (case when (PATINDEX('%[0-9]%',t.range))>0 then substring(t.range,(PATINDEX('%[0-9]%',t.range)),3 ) else 0 end as int)"
            Else
                sDateTbl = sDateTbl & "WHEN [" & gReFirstFld & "] >=('" & EscapeLiteral(gUpperBound(gUpperBound.Count - 1)) & "') then 'Upper Bound' when [" & gReFirstFld & "] is null then 'Blanks' ELSE 'others' end AS range," & gReGroupBy & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") t GROUP BY " & gReGroupBy & ",t.range  order by  cast (case when (PATINDEX('%[0-9]%',t.range))>0 then substring(t.range,(PATINDEX('%[0-9]%',t.range)),3 ) else 0 end as int)"
            End If
            If gReGroupBy = Nothing Then
                lCommand = "SELECT t.Range  AS [Range], COUNT(*) AS [Count_" & gReFirstFld & "], CAST(((COUNT(*)*100.00000)/" & lCount & ".00000) AS decimal(31," & gpDecimalNumber & ")) AS [PercentageOf_" & gReFirstFld & "],  cast(SUM([" & gReSecFld & "]) as bigint) AS [Sum_" & gReSecFld & "], CAST(((cast(SUM([" & gReSecFld & "]) as bigint)*100.00000)/" & dSum & ".00000) AS decimal(31," & gpDecimalNumber & ")) AS [PercentageOf_" & gReSecFld & "] FROM ( " & sDateTbl
            Else
                lCommand = "SELECT t.Range  AS [Range], COUNT(*) AS [Count_" & gReFirstFld & "], CAST(((COUNT(*)*100.00000)/" & lCount & ".00000) AS decimal(31," & gpDecimalNumber & ")) AS [PercentageOf_" & gReFirstFld & "],  cast(SUM([" & gReSecFld & "]) as bigint) AS [Sum_" & gReSecFld & "], CAST(((cast(SUM([" & gReSecFld & "]) as bigint)*100.00000)/" & dSum & ".00000) AS decimal(31," & gpDecimalNumber & ")) AS [PercentageOf_" & gReSecFld & "]," & gReGroupByQry & " FROM ( " & sDateTbl
            End If
        Else
            Dim sQry1 As String = Nothing
            Dim j As Long
            For j = 0 To gLowerBound.Count - 1
                sQry1 &= "([" & gReFirstFld & "] not between '" & EscapeLiteral(gLowerBound(j)) & "' AND '" & EscapeLiteral(gUpperBound(j)) & "') and "
            Next
            sQry1 = sQry1 & "[" & gReFirstFld & "]>'" & EscapeLiteral(gLowerBound(0)) & "' and [" & gReFirstFld & "]<'" & EscapeLiteral(gUpperBound(j - 1)) & "' "
            sDateTbl = "SELECT " & AddSQLQuotes(gReFirstFld) & ", CASE WHEN [" & gReFirstFld & "]< ( '" & EscapeLiteral(gLowerBound(iCount)) & "') THEN 'Lower Bound' "
            sDateTbl = sDateTbl & " WHEN " & sQry1 & " THEN 'Out Of Range' "
            For i = 0 To gLowerBound.Count - 1
                sDateTbl = sDateTbl & "WHEN [" & gReFirstFld & "] >=('" & EscapeLiteral(gLowerBound(i)) & "') AND [" & gReFirstFld & "]<=( '" & EscapeLiteral(gUpperBound(i)) & "') then 'Strata " & i + 1 & "   >=" & EscapeLiteral(gLowerBound(i)) & " - <= " & EscapeLiteral(gUpperBound(i)) & "' "
            Next

            If gReGroupBy = Nothing Then
                sDateTbl = sDateTbl & "WHEN [" & gReFirstFld & "] >=('" & EscapeLiteral(gUpperBound(gUpperBound.Count - 1)) & "') then 'Upper Bound' when [" & gReFirstFld & "] is null then 'Blanks' ELSE 'others' end AS range FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") t GROUP BY t.range  order by  cast (case when (PATINDEX('%[0-9]%',t.range))>0 then substring(t.range,(PATINDEX('%[0-9]%',t.range)),3 ) else 0 end as int)"
            Else
                gReGroupBy = gReGroupBy.TrimEnd(","c)
                sDateTbl = sDateTbl & "WHEN [" & gReFirstFld & "] >=('" & EscapeLiteral(gUpperBound(gUpperBound.Count - 1)) & "') then 'Upper Bound' when [" & gReFirstFld & "] is null then 'Blanks' ELSE 'others' end AS range," & gReGroupBy & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") t GROUP BY " & gReGroupBy & ",t.range  order by  cast (case when (PATINDEX('%[0-9]%',t.range))>0 then substring(t.range,(PATINDEX('%[0-9]%',t.range)),3 ) else 0 end as int)"
            End If
            If gReGroupBy = Nothing Then
                lCommand = "SELECT t.Range  AS [Range], COUNT(*) AS [Count_" & gReFirstFld & "], CAST(((COUNT(*)*100.00000)/" & lCount & ".00000) AS decimal(31," & gpDecimalNumber & ")) AS [PercentageOf_" & gReFirstFld & "]   FROM ( " & sDateTbl
            Else

                lCommand = "SELECT t.Range  AS [Range], COUNT(*) AS [Count_" & gReFirstFld & "], CAST(((COUNT(*)*100.00000)/" & lCount & ".00000) AS decimal(31," & gpDecimalNumber & ")) AS [PercentageOf_" & gReFirstFld & "] ," & gReGroupByQry & " FROM ( " & sDateTbl

            End If
        End If
        Return lCommand.ToString()
    End Function
End Class
