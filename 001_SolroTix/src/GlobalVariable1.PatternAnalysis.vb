Option Compare Text
Imports System.Data.OleDb
Partial Public Class GlobalVariable1

    Public Shared Function PatternAnalysis()
        Dim strquery As String = Nothing
        Dim Con As OleDb.OleDbConnection = Nothing
        Dim str As String = Nothing
        If gReSecFld <> "None" Then
            str = "Select count(*),Sum([" & gReSecFld & "]) from [" & tabname & "] " & gReActualcond & ""
        Else
            str = "Select count(*) from [" & tabname & "] " & gReActualcond & ""
        End If
        Try
            If gREeCAATDemo Then
                Con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                Con = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            Con.Open()
            Dim Command2 As New OleDb.OleDbCommand(str, Con)
            Command2.CommandType = CommandType.Text
            Dim dr2 As OleDbDataReader = Command2.ExecuteReader
            While dr2.Read()
                Pareto_FldCount = CInt(dr2(0))
                Try
                    Pareto_FldSum = CDbl(dr2(1))
                Catch ex As Exception
                End Try
            End While
            dr2.Close()
            Command2.Cancel()
            Con.Close()
        Catch ex As Exception
            Con.Close()
        End Try
        If gReFirstFld <> "None" And gReSecFld = "None" Then
            Pareto_ChkFlag = 1
            If gReGroupBy = Nothing Then
                If gCFDate.Contains(gReFirstFld) Then
                    strquery = "select " & "FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], " &
                      "counts.cnt as [Count_" & gReFirstFld & "]," & _
                      "(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] " & _
                      "from(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "],[" & gReFirstFld & "])counts " & _
                      "order by counts.cnt desc"
                Else
                    strquery = "select [" & gReFirstFld & "], " &
                       "counts.cnt as [Count_" & gReFirstFld & "], " &
                       " (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] " &
                       "from (select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]) counts " &
                       "order by counts.cnt desc"
                End If
            Else
                If gCFDate.Contains(gReFirstFld) Then
                    strquery = "select " & "FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", " &
                      "counts.cnt as [Count_" & gReFirstFld & "]," & _
                      "(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] " & _
                      "from(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "],[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts " & _
                      "order by counts.cnt desc"
                Else
                    strquery = "select [" & gReFirstFld & "], " &
                       "counts.cnt as [Count_" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", " &
                       " (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] " &
                       "from (select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & " group by [" & gReMinVal & "], [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts " &
                       "order by counts.cnt desc"
                End If

            End If

        ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
            Pareto_ChkFlag = 2
            If gReGroupBy = Nothing Then
                strquery = "select [" & gReSecFld & "], " &
                    "counts.Cnt as [Count_" & gReSecFld & "], " &
                    "counts.Sum1 as [Sum_" & gReSecFld & "]," &
                    "(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " &
                    "from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "] " & _
                    "from [" & tabname & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReSecFld & "]) counts " & _
                    "order by counts.Sum1 desc"
            Else
                strquery = "select [" & gReSecFld & "], " &
                    "counts.Cnt as [Count_" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", " &
                    "counts.Sum1 as [Sum_" & gReSecFld & "]," &
                    "(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " &
                    "from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " " & _
                    "from [" & tabname & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ") counts " & _
                    "order by counts.Sum1 desc"
            End If
        Else
            Pareto_ChkFlag = 3
            If gReGroupBy = Nothing Then
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        strquery = "select " & "FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], " &
                            "counts.Cnt as [Count_" & gReFirstFld & "]," &
                            "counts.Sum1 as [Sum_" & gReSecFld & "]," &
                            "(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " & SelectFlds2GroupBy & " " &
                            "from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] " & SelectFlds2Display & " " & _
                                    "from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "] " & SelectFlds2GroupBy & ") counts " & _
                            "order by counts.Sum1 desc"
                    Else
                        strquery = "select [" & gReFirstFld & "],[" & gReSecFld & "], " &
                          "counts.Cnt as [Count_" & gReFirstFld & "]," &
                          "counts.Sum1 as [Sum_" & gReSecFld & "]," &
                          "(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " & SelectFlds2GroupBy & " " &
                          "from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] " & SelectFlds2Display & " " & _
                                  "from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "] " & SelectFlds2GroupBy & ") counts " & _
                          "order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    strquery = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "], " &
                       "COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], " &
                       "COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], " &
                       " IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "], " &
                       "IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "]))*100.00000/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & SelectFlds2Display & " " &
                       " FROM [" & tabname & "] " & gReActualcond & " " & _
                                " group by [" & gReMinVal & "], [" & gReFirstFld & "] " & SelectFlds2GroupBy & " order by " & _
                                " Sum([" & gReSecFld & "]) Desc"
                End If
            Else
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        strquery = "select " & "FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", " &
                            "counts.Cnt as [Count_" & gReFirstFld & "]," &
                            "counts.Sum1 as [Sum_" & gReSecFld & "]," &
                            "(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " & SelectFlds2GroupBy & " " &
                            "from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2Display & " " & _
                                    "from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ") counts " & _
                            "order by counts.Sum1 desc"
                    Else
                        strquery = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", " &
                            "counts.Cnt as [Count_" & gReFirstFld & "]," &
                            "counts.Sum1 as [Sum_" & gReSecFld & "]," &
                            "(counts.Sum1/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " & SelectFlds2GroupBy & " " &
                            "from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2Display & " " & _
                                    "from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & ") counts " & _
                            "order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    strquery = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", " &
                       "COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], " &
                       "COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], " &
                       " IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "], " &
                       "IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "]))*100.00000/" & Pareto_FldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & SelectFlds2Display & " " &
                       " FROM [" & tabname & "] " & gReActualcond & " " & _
                                " group by [" & gReMinVal & "], [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " order by " & _
                                " Sum([" & gReSecFld & "]) Desc"
                End If

            End If
        End If
        Return strquery
    End Function
End Class
