Option Compare Text

Imports System.Data.SqlClient

Partial Public Class Server_Connection
    Public Shared Function PercentileAnalysisDefaultQry()
        Dim PA_StrSQL As String = Nothing
        Dim PA_Svr_Conn As New SqlConnection With {.ConnectionString = Svr_ConnectionString}
        Dim PA_SumSQL As String = Nothing
        If (gReSecFld <> "None") Then
            PA_SumSQL = "Select count(*),Sum([" & gReSecFld & "]) from [" & Svr_gReTblNo & "] " & gReActualcond & ""
        Else
            PA_SumSQL = "Select count(*) from [" & Svr_gReTblNo & "] " & gReActualcond & ""
        End If

        Try
            PA_Svr_Conn.Open()
            Dim cmd As New SqlCommand(PA_SumSQL, PA_Svr_Conn)
            cmd.CommandType = CommandType.Text
            Dim rdr As SqlDataReader = cmd.ExecuteReader
            While rdr.Read
                Pareto_FldCount = rdr.Item(0)
                Try
                    Pareto_FldSum = rdr.Item(1)
                Catch ex As Exception

                End Try
            End While
            rdr.Close()
            cmd.Cancel()
            PA_Svr_Conn.Close()
        Catch ex As Exception
            PA_Svr_Conn.Close()
            Throw
        End Try

        If (gReFirstFld <> "None" And gReSecFld = "None") Then

            'Based on FirstField
            Pareto_ChkFlag = 1
            If (gReMinVal1 = Nothing) Then
                If (gReGroupBy = Nothing) Then
                    If gCFDate.Contains(gReFirstFld) Then
                        PA_StrSQL = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt " & _
                                    "as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select cast(count(*) as float) as cnt, " & _
                                    "[" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by  " & _
                                    "[" & gReFirstFld & "])counts order by counts.cnt desc"
                    Else
                        PA_StrSQL = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], " & _
                                    " (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select cast(count(*) as float) as cnt, " & _
                                    "[" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by  " & _
                                    " [" & gReFirstFld & "]) counts order by counts.cnt desc"
                    End If
                Else
                    If gCFDate.Contains(gReFirstFld) Then
                        PA_StrSQL = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & ",counts.cnt " & _
                                    "as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select cast(count(*) as float) as cnt, " & _
                                    "[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by  " & _
                                    "[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"
                    Else
                        PA_StrSQL = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & ", " & _
                                    "(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select cast(count(*) as float) as cnt, " & _
                                    "[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by  " & _
                                    " [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"
                    End If
                End If
            Else
                If Pertype = 0 Then
                    If (gReGroupBy = Nothing) Then
                        If gCFDate.Contains(gReFirstFld) Then
                            PA_StrSQL = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt " &
                                        "as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select cast(count(*) as float) as cnt, " &
                                        "[" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "]," & _
                                        "[" & gReFirstFld & "])counts order by counts.cnt desc"
                        Else
                            PA_StrSQL = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], " &
                                        " (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select cast(count(*) as float) as cnt, " &
                                        "[" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], " &
                                        "[" & gReFirstFld & "]) counts order by counts.cnt desc"
                        End If
                    Else
                        If gCFDate.Contains(gReFirstFld) Then
                            PA_StrSQL = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt " &
                                        "as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select cast(count(*) as float) as cnt, " &
                                        "[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "]," &
                                        "[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"
                        Else
                            PA_StrSQL = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & ", " &
                                        "(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select cast(count(*) as float) as cnt, " &
                                        "[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], " &
                                        "[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"
                        End If
                    End If
                ElseIf Pertype = 1 Then
                    If (gReGroupBy = Nothing) Then
                        If gCFDate.Contains(gReFirstFld) Then
                            PA_StrSQL = "select [" & gReMinVal & "],FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt " &
                                        "as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select cast(count(*) as float) as cnt, " &
                                        "[" & gReFirstFld & "],[" & gReMinVal1 & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "]," &
                                        "[" & gReFirstFld & "])counts order by counts.cnt desc"
                        Else
                            PA_StrSQL = "select [" & gReMinVal & "],[" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], " &
                                        " (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select cast(count(*) as float) as cnt, " &
                                        "[" & gReFirstFld & "],[" & gReMinVal1 & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], " &
                                        "[" & gReFirstFld & "]) counts order by counts.cnt desc"
                        End If
                    Else
                        If gCFDate.Contains(gReFirstFld) Then
                            PA_StrSQL = "select [" & gReMinVal & "],FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt " &
                                        "as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select cast(count(*) as float) as cnt, " &
                                        "[" & gReFirstFld & "],[" & gReMinVal1 & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "]," &
                                        "[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"
                        Else
                            PA_StrSQL = "select [" & gReMinVal & "],[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt as [Count_" & gReFirstFld & "], " &
                                        " (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select cast(count(*) as float) as cnt, " &
                                        "[" & gReFirstFld & "],[" & gReMinVal1 & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], " &
                                        "[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"
                        End If
                    End If

                End If
            End If
        ElseIf (gReFirstFld = "None" And gReSecFld <> "None") Then

            'Based on Second Field
            Pareto_ChkFlag = 2
            If (gReGroupBy = Nothing) Then
                PA_StrSQL = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "], counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                            "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                            " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1, " & _
                            " [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReSecFld & "]) counts order by counts.Sum1 desc"
            Else
                PA_StrSQL = "select [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "], counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                              "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                              " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1, " & _
                              " [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
            End If
        Else
            'Based on Two Field
            Pareto_ChkFlag = 3
            If (gReGroupBy = Nothing) Then
                If (gRePeriodType = "Details") Then
                    If gCFDate.Contains(gReFirstFld) Then
                        PA_StrSQL = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "]," & _
                                   "counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                                   "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                                   " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & _
                                   " group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    Else
                        PA_StrSQL = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "]," & _
                                    "counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                                    "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                                    " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & _
                                    " group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    End If
                ElseIf (gRePeriodType = "Summary") Then
                    PA_StrSQL = "select [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0)) as [Count_" & gReFirstFld & "]," & _
                          " COUNT(isnull([" & gReFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], " & _
                          " IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "]," & _
                          " IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & _
                          " FROM [" & Svr_gReTblNo & "] " & gReActualcond & _
                          " group by [" & gReMinVal & "], [" & gReFirstFld & "] order by  Sum([" & gReSecFld & "]) Desc"
                Else
                    If gCFDate.Contains(gReFirstFld) Then
                        PA_StrSQL = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "]," & _
                                    "counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                                    "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                                    " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & _
                                    " group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    Else
                        PA_StrSQL = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "]," & _
                                    "counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                                    "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                                    " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & _
                                   " group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    End If
                End If

            Else
                If (gRePeriodType = "Details") Then
                    If gCFDate.Contains(gReFirstFld) Then
                        PA_StrSQL = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "]," & _
                           "counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                           "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                          " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & _
                          " group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    Else
                        PA_StrSQL = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "]," & _
                           "counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                           "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                          " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & _
                          " group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    End If
                ElseIf (gRePeriodType = "Summary") Then
                    PA_StrSQL = "select [" & gReFirstFld & "] as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", COUNT(isnull([" & gReFirstFld & "],0)) as [Count_" & gReFirstFld & "]," & _
                             " COUNT(isnull([" & gReFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], " & _
                             " IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "]," & _
                             " IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & _
                             " FROM [" & Svr_gReTblNo & "] " & gReActualcond & _
                             " group by [" & gReMinVal & "], [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " order by  Sum([" & gReSecFld & "]) Desc"
                Else
                    If gCFDate.Contains(gReFirstFld) Then
                        PA_StrSQL = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "]," & _
                          "counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                          "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                         " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & _
                         " group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    Else
                        PA_StrSQL = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "]," & _
                          "counts.Sum1 as [Sum_" & gReSecFld & "]," & _
                          "(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "]" & _
                         " from (select cast(count(*) as float) as cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & _
                         " group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    End If
                End If

            End If
        End If

        Return PA_StrSQL
    End Function

End Class
