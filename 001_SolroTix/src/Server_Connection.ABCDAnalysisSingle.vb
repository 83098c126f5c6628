Option Compare Text

Imports System.Data
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Microsoft
Imports System.Guid
Imports System.Text.RegularExpressions
Imports Wincer_HtmlTextEditor.Wincer_HtmlEditor
Imports System.Math
Partial Public Class Server_Connection

    Public Shared Function ABCDAnalysisSingle()
        Dim Svr_SqlStr As String = Nothing
        Dim Svr_Con As String = Svr_ConnectionString
        Dim Svr_SQLConnect As SqlConnection = New SqlConnection()
        Svr_SQLConnect.ConnectionString = Svr_Con
        Dim Sql_action As String = Nothing
        If gReSecFld <> "None" Then
            Sql_action = "Select count(*),Sum([" & gReSecFld & "]) from [" & Svr_gReTblNo & "] " & gReActualcond & ""
        Else
            Sql_action = "Select count(*) from [" & Svr_gReTblNo & "] " & gReActualcond & ""
        End If

        Try
            Svr_SQLConnect.Open()
            Dim Cmd_command As SqlCommand = New SqlCommand(Sql_action, Svr_SQLConnect)
            Cmd_command.CommandType = CommandType.Text
            Dim Sql_read As SqlDataReader = Cmd_command.ExecuteReader
            While (Sql_read.Read)
                Pareto_FldCount = CInt(Sql_read.Item(0))
                Try
                    Pareto_FldSum = CDbl(Sql_read.Item(1))
                Catch ex As Exception

                End Try
            End While
            Sql_read.Close()
            Cmd_command.Cancel()
            Svr_SQLConnect.Close()
        Catch ex As Exception
            Svr_SQLConnect.Close()
            Return Nothing
        End Try
        If gReFirstFld <> "None" And gReSecFld = "None" Then
            Pareto_ChkFlag = 1
            If gReGroupBy = Nothing Then
                If gCFDate.Contains(gReFirstFld) Then
                    Svr_SqlStr = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "],[" & gReFirstFld & "])counts order by counts.cnt desc"
                Else
                    Svr_SqlStr = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],  (counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]) counts order by counts.cnt desc"
                End If
            Else
                If gCFDate.Contains(gReFirstFld) Then
                    Svr_SqlStr = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "],[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"
                Else
                    Svr_SqlStr = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ",  (counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"
                End If
            End If
        ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
            Pareto_ChkFlag = 2
            If gReGroupBy = Nothing Then
                Svr_SqlStr = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "], counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReSecFld & "]) counts order by counts.Sum1 desc"

            Else
                Svr_SqlStr = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
            End If

        Else
            Pareto_ChkFlag = 3
            If gReGroupBy = Nothing Then
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        Svr_SqlStr = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    Else
                        Svr_SqlStr = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"

                    End If
                ElseIf gRePeriodType = "Summary" Then

                    Svr_SqlStr = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0)) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "] order by  Sum([" & gReSecFld & "]) Desc"
                End If
            Else
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        Svr_SqlStr = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"

                    Else
                        Svr_SqlStr = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"

                    End If
                ElseIf gRePeriodType = "Summary" Then

                    Svr_SqlStr = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", COUNT(isnull([" & gReFirstFld & "],0)) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " order by  Sum([" & gReSecFld & "]) Desc"
                End If
            End If
        End If

        Return Svr_SqlStr
    End Function

End Class
