Option Compare Text

Partial Public Class Server_Connection

    'Retrieval Pareto Analysis Function
    Public Shared Function TwoParetoAnalysis()

        Dim P_Query As String = Nothing
        Try

            Dim Pareto_TotalCountQry As String = Nothing

            If gReSecFld = "None" Then
                Pareto_TotalCountQry = "Select count(*) from [" & Svr_gReTblNo & "] " & gReActualcond & ""
            Else
                Pareto_TotalCountQry = "Select count(*),Sum(" & If(gReFirstFld = "None", "[" & gReSecFld & "]", "[" & gReFirstFld & "] * [" & gReSecFld & "]") & ") from [" & Svr_gReTblNo & "] " & gReActualcond & ""
            End If


            Try
                Dim sqlDatareader1 As IDataReader = ExecuteReader(Pareto_TotalCountQry, CommandType.Text, Nothing)
                While sqlDatareader1.Read
                    Pareto_FldCount = sqlDatareader1(0)
                    Try
                        Pareto_FldSum = sqlDatareader1(1)
                    Catch ex2 As Exception

                    End Try
                End While
                sqlDatareader1.Close()

            Catch ex As Exception
                Return Nothing
            End Try

            If gReFirstFld <> "None" And gReSecFld = "None" Then
                Pareto_ChkFlag = 1

                If gReGroupBy = Nothing Then

                    If gCFDate.Contains(gReFirstFld) Then
                        P_Query = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], " & " counts.cnt as " & "[Count_" & gReFirstFld & "]" & "," & "(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "]" & " from" & "(select count(*) as cnt, " & "[" & gReFirstFld & "] " & "from [" & Svr_gReTblNo & "] " & gReActualcond & " " & "group by [" & gReFirstFld & "])counts " & "order by counts.cnt desc"
                    Else
                        P_Query = "select " & "[" & gReFirstFld & "]," & " counts.cnt as " & "[Count_" & gReFirstFld & "]" & ", " & "(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "]" & " from" & "(select count(*) as cnt, " & "[" & gReFirstFld & "] " & "from [" & Svr_gReTblNo & "] " & gReActualcond & " " & "group by [" & gReFirstFld & "])counts " & "order by counts.cnt desc"
                    End If
                Else

                    If gCFDate.Contains(gReFirstFld) Then
                        P_Query = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + " , " & "counts.cnt as " & "[Count_" & gReFirstFld & "]" & "," & "(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "]" & " from" & "(select count(*) as cnt, " & "[" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + "  " & "from [" & Svr_gReTblNo & "] " & gReActualcond & " " & "group by [" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + " " & ")counts " & "order by counts.cnt desc"
                    Else
                        P_Query = "select " & "[" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + " , " & "counts.cnt as " & "[Count_" & gReFirstFld & "]" & ", " & "(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "]" & " from" & "(select count(*) as cnt, " & "[" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + "  " & "from [" & Svr_gReTblNo & "] " & gReActualcond & " " & "group by [" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + " " & ")counts " & "order by counts.cnt desc"
                    End If
                End If

            ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
                Pareto_ChkFlag = 2

                If gReGroupBy = Nothing Then
                    P_Query = "select [" & gReSecFld & "]," & " counts.Cnt " & "as [Count_" & gReSecFld & "]" & "," & "counts.Sum1" & " as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from " & "(select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1, " & " [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & "group by [" & gReMinVal & "], [" & gReSecFld & "]) counts " & "order by counts.Sum1 desc"
                Else
                    P_Query = "select [" & gReSecFld & "]," & gReGroupBy.TrimEnd(CType(",", Char)) + " , " & "counts.Cnt " & "as [Count_" & gReSecFld & "]" & "," & "counts.Sum1" & " as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from " & "(select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1, " & " [" & gReSecFld & "]" & "," & gReGroupBy.TrimEnd(CType(",", Char)) + "  from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & "group by [" & gReSecFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + " ) counts " & "order by counts.Sum1 desc"
                End If
            Else
                Pareto_ChkFlag = 3

                If gReGroupBy = Nothing Then
                    If gRePeriodType = "Details" Then
                        If gCFDate.Contains(gReFirstFld) Then
                            P_Query = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & " counts.Cnt " & "as [Count_" & gReFirstFld & "]" & "," & "counts.Sum1" & " as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from " & "(select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "]," & " [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & " " & "group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts " & "order by counts.Sum1 desc"
                        Else
                            P_Query = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & " counts.Cnt " & "as [Count_" & gReFirstFld & "]" & "," & "counts.Sum1" & " as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from " & "(select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "]," & " [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & " " & "group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts " & "order by counts.Sum1 desc"
                        End If

                    ElseIf gRePeriodType = "Summary" Then
                        P_Query = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0)) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) *100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "] order by  Sum([" & gReSecFld & "]) Desc"
                    End If

                Else
                    If gRePeriodType = "Details" Then
                        If gCFDate.Contains(gReFirstFld) Then
                            P_Query = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + "," & " counts.Cnt " & "as [Count_" & gReFirstFld & "]" & "," & "counts.Sum1" & " as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from " & "(select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "]," & " [" & gReSecFld & "]" & "," & gReGroupBy.TrimEnd(CType(",", Char)) + " from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & " " & "group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + ") counts " & "order by counts.Sum1 desc"
                        Else
                            P_Query = "select [" & gReFirstFld & "],[" & gReSecFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + "," & " counts.Cnt " & "as [Count_" & gReFirstFld & "]" & "," & "counts.Sum1" & " as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from " & "(select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "]," & " [" & gReSecFld & "]" & "," & gReGroupBy.TrimEnd(CType(",", Char)) + " from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & " " & "group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + ") counts " & "order by counts.Sum1 desc"
                        End If

                    ElseIf gRePeriodType = "Summary" Then
                        P_Query = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + ", COUNT(isnull([" & gReFirstFld & "],0)) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) *100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]," + gReGroupBy.TrimEnd(CType(",", Char)) + " order by  Sum([" & gReSecFld & "]) Desc"
                    End If

                End If

            End If
        Catch ex As Exception
        End Try

        Return P_Query
    End Function

End Class
