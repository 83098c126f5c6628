Option Compare Text

Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD
Imports Microsoft.Office.Interop
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports Microsoft.Office.Interop.Excel
Imports System.Math
Imports WINCER_PF
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop.Word
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports System.Net.Mail

Partial Public Class GlobalVariable1

    Public Shared Function KeyfieldStratification() As String
        Dim sResult As String = Nothing
        Dim i As Integer = 0
        Dim sCountQry As String
        Dim sSumQry As String
        Dim sStrataQry As String
        Dim lTotalCnt As Long
        Dim lTotalSum As Double
        Dim lStrataCnt As Integer

        Dim ConnectionCount As OleDbConnection
        If gREeCAATDemo = True Then
            ConnectionCount = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            ConnectionCount = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        ConnectionCount.Open()
        Try
            sCountQry = " SELECT COUNT(isnull(" & gReFirstFld & ")) FROM " & "[" & tabname & "]" & " " & gReActualcond & ""

            Dim cmdCount As OleDbCommand
            cmdCount = New OleDbCommand(sCountQry, ConnectionCount)
            Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader
            While readerCount.Read()
                lTotalCnt = CLng(readerCount(0))
            End While
            readerCount.Close()
            cmdCount.Cancel()

            sSumQry = " SELECT SUM(" & gReSecFld & ")  FROM " & "[" & tabname & "]" & " " & gReActualcond & ""

            Dim cmdSum As OleDbCommand
            cmdSum = New OleDbCommand(sSumQry, ConnectionCount)
            readerCount = cmdSum.ExecuteReader
            While readerCount.Read()
                If (readerCount(0) Is DBNull.Value) Then
                    lTotalSum = 0
                Else
                    lTotalSum = CDbl(readerCount(0))
                End If

            End While
            readerCount.Close()
            cmdSum.Cancel()

        Finally
            ConnectionCount.Close()
        End Try

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            sStrataQry = "SELECT " & gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from " & "[" & tabname & "]" & " where isnull(" & gReFirstFld & ") " & (UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))) & "  Union all"
        Else
            sStrataQry = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks' as range1 from " & "[" & tabname & "]" & " where isnull(" & gReFirstFld & ") " & (UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))) & "  Union all "
        End If

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            sStrataQry = sStrataQry & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Lower Bound' as range1 from " & "[" & tabname & "]" & " where " & gReFirstFld & " <" & gLowerBound(0) & "" & (UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))) & "  Union all"
        Else
            sStrataQry = sStrataQry & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as range1 from " & "[" & tabname & "]" & " where " & gReFirstFld & " <" & gLowerBound(0) & "" & (UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))) & "  Union all "
        End If

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            For i = 0 To gLowerBound.Count - 1
                lStrataCnt = i + 1
                '  array index is starting with 0 so add 1 to the string no. 
                sStrataQry = sStrataQry & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata " & lStrataCnt & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " union all"
            Next
            If gReGroupBy = Nothing Then
                sStrataQry = sStrataQry & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                sStrataQry = sStrataQry & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If

        If LCase(gReFirstFld) <> LCase(gReSecFld) Then
            For i = 0 To gLowerBound.Count - 1
                lStrataCnt = i + 1
                '  array index is starting with 0 so add 1 to the string no. 
                sStrataQry = sStrataQry & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & lStrataCnt & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " union all"
            Next
            If gReGroupBy = Nothing Then
                sStrataQry = sStrataQry & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                sStrataQry = sStrataQry & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If

        Dim bGroupFieldName As String
        Dim nGroupFieldName As String
        bGroupFieldName = gReFirstFld
        bGroupFieldName = bGroupFieldName.TrimStart(New Char() {"["c})
        bGroupFieldName = bGroupFieldName.TrimEnd(New Char() {"]"c})
        nGroupFieldName = gReSecFld
        nGroupFieldName = nGroupFieldName.TrimStart(New Char() {"["c})
        nGroupFieldName = nGroupFieldName.TrimEnd(New Char() {"]"c})

        If gReGroupBy = Nothing Then
            If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                If lTotalSum = 0 Or lTotalSum = "0" Then
                    sResult = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & bGroupFieldName & "], " & " round((((COUNT(" & gReFirstFld & ")*100)/" & lTotalCnt & ")),2) AS [PercentageOfCount_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "], " & " '' AS [PercentageOfSum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                Else
                    sResult = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & bGroupFieldName & "], " & " round((((COUNT(" & gReFirstFld & ")*100)/" & lTotalCnt & ")),2) AS [PercentageOfCount_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "], " & " round(((((SUM(" & gReSecFld & "))*100)/" & lTotalSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                End If
            ElseIf Stratify_CountStatus = "True" Then
                If lTotalSum = 0 Or lTotalSum = "0" Then
                    sResult = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                Else
                    sResult = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                End If

            ElseIf Stratify_PercentageStatus = "True" Then
                If lTotalSum = 0 Or lTotalSum = "0" Then
                    sResult = "SELECT t.range1 AS [Range], " & " round((((COUNT(" & gReFirstFld & ")*100)/" & lTotalCnt & ")),2) AS [PercentageOfCount_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "], " & " '' AS [PercentageOfSum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                Else
                    sResult = "SELECT t.range1 AS [Range], " & " round((((COUNT(" & gReFirstFld & ")*100)/" & lTotalCnt & ")),2) AS [PercentageOfCount_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "], " & " round(((((SUM(" & gReSecFld & "))*100)/" & lTotalSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                End If

            End If
        Else
            If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                If lTotalSum = 0 Or lTotalSum = "0" Then
                    sResult = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & bGroupFieldName & "], " & " round((((COUNT(" & gReFirstFld & ")*100)/" & lTotalCnt & ")),2) AS [PercentageOfCount_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "], " & " '' AS [PercentageOfSum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                Else
                    sResult = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & bGroupFieldName & "], " & " round((((COUNT(" & gReFirstFld & ")*100)/" & lTotalCnt & ")),2) AS [PercentageOfCount_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "], " & " round(((((SUM(" & gReSecFld & "))*100)/" & lTotalSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                End If
            ElseIf Stratify_CountStatus = "True" Then
                If lTotalSum = 0 Or lTotalSum = "0" Then
                    sResult = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                Else
                    sResult = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                End If

            ElseIf Stratify_PercentageStatus = "True" Then
                If lTotalSum = 0 Or lTotalSum = "0" Then
                    sResult = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", round((((COUNT(" & gReFirstFld & ")*100)/" & lTotalCnt & ")),2) AS [PercentageOfCount_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "], " & " '' AS [PercentageOfSum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                Else
                    sResult = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", round((((COUNT(" & gReFirstFld & ")*100)/" & lTotalCnt & ")),2) AS [PercentageOfCount_" & bGroupFieldName & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & nGroupFieldName & "], " & " round(((((SUM(" & gReSecFld & "))*100)/" & lTotalSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & nGroupFieldName & "] " & " FROM " & " ( " & sStrataQry
                End If
            End If
        End If

        GFName = "SKeyfield"
        Return sResult
    End Function

End Class
