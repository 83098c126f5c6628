Option Compare Text
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Management
Imports WINCER_GRD.ExpandableGridView.Extensions
Imports WINCER_GRD.ExpandableGridView
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Imports System.Xml.XPath
Imports itextsharp.text.pdf
Imports itextsharp.text
Imports System.Net.Mail
Imports System.Windows.Forms.Ribbon
Imports System.Linq
Imports System.Collections
Imports Microsoft.Win32.TaskScheduler
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Security.Cryptography
Imports Newtonsoft.Json.Linq
Partial Public Class GlobalVariable1

    Public Shared Function Sum_PatternAnalysis() As Object
        'Pattern Analysis

        Dim dbconp As OleDbConnection = Nothing


        Dim gReFldSql As String = Nothing

        Dim SumQ As String = Nothing


        If gReFirstFld = "None" And gReSecFld <> "None" Then
            gReFldSql = "Select count(*),Sum([" & gReSecFld & "]) from [" & tabname & "] " & gReActualcond & ""
        ElseIf gReSecFld <> "None" Then

            gReFldSql = "Select count(*),Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) from [" & tabname & "] " & gReActualcond & ""

        Else
            gReFldSql = "Select count(*) from [" & tabname & "] " & gReActualcond & ""
        End If
        Try
            If gREeCAATDemo = True Then
                dbconp = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                dbconp = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            dbconp.Open()
            Dim cmd As OleDbCommand = New OleDbCommand(gReFldSql, dbconp)
            cmd.CommandType = CommandType.Text
            Dim dr As OleDbDataReader = cmd.ExecuteReader()
            While dr.Read()
                Pareto_FldCount = CInt(dr(0))
                Try
                    Pareto_FldSum = CDbl(dr(1))
                Catch ex As Exception

                End Try
            End While

            dr.Close()
            cmd.Cancel()
            dbconp.Close()
        Catch ex As Exception
            dbconp.Close()
        End Try

        If gReFirstFld <> "None" And gReSecFld = "None" Then
            Pareto_ChkFlag = 1
            If gReGroupBy = Nothing Then
                If gCFDate.Contains(gReFirstFld) Then
                    SumQ = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "])counts order by counts.cnt desc"
                Else
                    SumQ = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],  (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by  [" & gReFirstFld & "]) counts order by counts.cnt desc"
                End If
            Else
                If gCFDate.Contains(gReFirstFld) Then
                    SumQ = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"
                Else
                    SumQ = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ",  (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by  [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"
                End If
            End If
        ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
            Pareto_ChkFlag = 2
            If gReGroupBy = Nothing Then
                SumQ = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "], counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "  group by  [" & gReSecFld & "]) counts order by counts.Sum1 desc"
            Else
                SumQ = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "  group by  [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
            End If
        Else
            Pareto_ChkFlag = 3
            If gReGroupBy = Nothing Then
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        SumQ = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "   group by  [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    Else
                        SumQ = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    SumQ = "select [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "]))*100.00000/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & tabname & "] " & gReActualcond & "  group by [" & gReFirstFld & "] order by Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) Desc"
                End If
            Else
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        SumQ = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    Else
                        SumQ = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    End If

                ElseIf gRePeriodType = "Summary" Then
                    SumQ = "select [" & gReFirstFld & "] as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "]))*100.00000/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & tabname & "] " & gReActualcond & "  group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " order by Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) Desc"
                End If

            End If
        End If
        Return SumQ
    End Function

End Class
