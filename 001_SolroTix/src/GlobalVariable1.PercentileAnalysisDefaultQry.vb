Option Compare Text

Imports System.Data.OleDb

Partial Public Class GlobalVariable1
    '--------------Re-Percentile analysis on 22nd June 2020---Start--------''
    Public Shared Function PercentileAnalysisDefaultQry() As Object

        Dim str1 As String
        Dim str2 As String
        Dim myConn1 As OleDbConnection
        myConn1 = Nothing

        If gReSecFld <> "None" Then
            str2 = "Select count(*),Sum([" & gReSecFld & "]) from [" & tabname & "] " & gReActualcond & ""
        Else
            str2 = "Select count(*) from [" & tabname & "] " & gReActualcond & ""
        End If
        Try
            If gREeCAATDemo = True Then
                myConn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                myConn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            myConn1.Open()
            Dim cmd As OleDbCommand = New OleDbCommand(str2, myConn1)
            cmd.CommandType = CommandType.Text
            Dim drs As OleDbDataReader = cmd.ExecuteReader()


            While drs.Read
                Pareto_FldCount = CInt(drs.Item(0))
                Try
                    Pareto_FldSum = CDbl(drs.Item(1))
                Catch ex As Exception

                End Try
            End While
            drs.Close()
            cmd.Cancel()
            myConn1.Close()


        Catch ex As Exception
            myConn1.Close()
        End Try
        If gReFirstFld <> "None" And gReSecFld = "None" Then
            Pareto_ChkFlag = 1
            If gReMinVal1 = Nothing Or gReMinVal1 = vbNullString Then


                If gReGroupBy = Nothing Or gReGroupBy = vbNullString Then
                    If gCFDate.Contains(gReFirstFld) Then
                        str1 = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by  [" & gReFirstFld & "])counts order by counts.cnt desc"

                    Else
                        str1 = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],  (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by   [" & gReFirstFld & "]) counts order by counts.cnt desc"

                    End If


                Else
                    If gCFDate.Contains(gReFirstFld) Then
                        str1 = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & ",counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by  [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"    '[08-May-2024 CAAT-261]

                    Else
                        str1 = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & ", (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by   [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"   '[08-May-2024 CAAT-261]

                    End If


                End If
            Else
                If Pertype = 0 Then

                    If gReGroupBy = Nothing Or gReGroupBy = vbNullString Then
                        If gCFDate.Contains(gReFirstFld) Then
                            str1 = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "],[" & gReFirstFld & "])counts order by counts.cnt desc"

                        Else
                            str1 = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],  (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]) counts order by counts.cnt desc"

                        End If

                    Else
                        If gCFDate.Contains(gReFirstFld) Then
                            str1 = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "],[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"    '[08-May-2024 CAAT-261]

                        Else
                            str1 = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & ", (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"   '[08-May-2024 CAAT-261]

                        End If
                    End If


                ElseIf Pertype = 1 Then
                    If gReGroupBy = Nothing Or gReGroupBy = vbNullString Then
                        If gCFDate.Contains(gReFirstFld) Then
                            str1 = "select [" & gReMinVal & "],FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "],[" & gReMinVal1 & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "],[" & gReFirstFld & "])counts order by counts.cnt desc"

                        Else
                            str1 = "select [" & gReMinVal & "],[" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],  (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "],[" & gReMinVal1 & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]) counts order by counts.cnt desc"

                        End If

                    Else
                        If gCFDate.Contains(gReFirstFld) Then
                            str1 = "select [" & gReMinVal & "],FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "],[" & gReMinVal1 & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "],[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"    '[08-May-2024 CAAT-261]

                        Else
                            str1 = "select [" & gReMinVal & "],[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt as [Count_" & gReFirstFld & "],  (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "],[" & gReMinVal1 & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"   '[08-May-2024 CAAT-261]

                        End If
                    End If

                End If
            End If

        ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
            Pareto_ChkFlag = 2
            If gReGroupBy = Nothing Or gReGroupBy = vbNullString Then
                str1 = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "], counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReSecFld & "]) counts order by counts.Sum1 desc"

            Else
                str1 = "select [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "], counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"    '[08-May-2024 CAAT-261]

            End If

        Else
            Pareto_ChkFlag = 3
            If gReGroupBy = Nothing Or gReGroupBy = vbNullString Then  'IDR 114 30-Jun-2022
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        str1 = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"

                    Else
                        str1 = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"

                    End If
                ElseIf gRePeriodType = "Summary" Then
                    str1 = "select [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & SelectFlds2Display & "  FROM [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "] " & SelectFlds2GroupBy & " order by  Sum([" & gReSecFld & "]) Desc" 'IDR 114 30-Jun-2022

                Else

                    If gCFDate.Contains(gReFirstFld) Then
                        str1 = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"

                    Else
                        str1 = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"

                    End If

                End If

            Else 'IDR 114 30-Jun-2022
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        str1 = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"    '[08-May-2024 CAAT-261]

                    Else
                        str1 = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"    '[08-May-2024 CAAT-261]

                    End If

                ElseIf gRePeriodType = "Summary" Then

                    str1 = "select [" & gReFirstFld & "] as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & SelectFlds2Display & "  FROM [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " order by  Sum([" & gReSecFld & "]) Desc"

                Else

                    If gCFDate.Contains(gReFirstFld) Then
                        str1 = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"    '[08-May-2024 CAAT-261]

                    Else
                        str1 = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"    '[08-May-2024 CAAT-261]

                    End If

                End If
            End If
        End If

        Return str1
    End Function
    '--------------Re-Percentile analysis on 22nd June 2020---End--------''


End Class
