Option Compare Text

Imports SolroTix.GlobalVariable1
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class GlobalVariable1

    Public Shared Function ParetoAnalysis()
        Dim qry_decimal As String = Nothing
        Try

            Dim conn As OleDbConnection = Nothing
            Dim sql As String = Nothing

            If gReSecFld <> "None" Then
                sql = "Select count(*),Sum([" & gReSecFld & "]) from [" & tabname & "] " & gReActualcond & ""
            Else
                sql = "Select count(*) from [" & tabname & "] " & gReActualcond & ""
            End If
            Try
                If gREeCAATDemo = True Then
                    conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                conn.Open()
                Dim cmd As OleDbCommand
                cmd = New OleDbCommand(sql, conn)
                cmd.CommandType = CommandType.Text
                Dim rd As OleDbDataReader
                rd = cmd.ExecuteReader

                While rd.Read()
                    Pareto_FldCount = rd.Item(0)
                    Try
                        Pareto_FldSum = rd.Item(1)
                    Catch ex As Exception

                    End Try

                End While

                rd.Close()

                cmd.Cancel()
                conn.Close()

            Catch ex As Exception
                conn.Close()
                Return Nothing
            End Try

            If gReFirstFld <> "None" And gReSecFld = "None" Then
                Pareto_ChkFlag = 1
                If gReGroupBy = Nothing Then
                    If gCFDate.Contains(gReFirstFld) Then
                        qry_decimal = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], " & _
                                     " counts.cnt as [Count_" & gReFirstFld & "]," & _
                                     "(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from" & _
                                     "(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "])" & _
                                     "counts order by counts.cnt desc"
                    Else
                        qry_decimal = "select [" & gReFirstFld & "]," & _
                                   " counts.cnt as [Count_" & gReFirstFld & "], (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from" & _
                                   "(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "])" & _
                                   "counts order by counts.cnt desc"
                    End If

                Else
                    If gCFDate.Contains(gReFirstFld) Then
                        qry_decimal = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " ," & _
                                 " counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from" & _
                                 "(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & "  from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " )" & _
                                 "counts order by counts.cnt desc"
                    Else
                        qry_decimal = "select [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " ," & _
                       " counts.cnt as [Count_" & gReFirstFld & "], (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from" & _
                       "(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & "  from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " )" & _
                       "counts order by counts.cnt desc"
                    End If

                End If
            ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
                Pareto_ChkFlag = 2
                If gReGroupBy = Nothing Then
                    qry_decimal = "select [" & gReSecFld & "]," & _
                       " counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from " & _
                       "(select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "  group by [" & gReSecFld & "]) " & _
                       "counts order by counts.Sum1 desc"
                Else

                    qry_decimal = "select [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " ," & _
                 " counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from " & _
                 "(select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & "  from [" & tabname & "] " & gReActualcond & "  group by [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " ) " & _
                 "counts order by counts.Sum1 desc"
                End If
            Else
                Pareto_ChkFlag = 3
                If gReGroupBy = Nothing Then
                    If gRePeriodType = "Details" Then
                        If gCFDate.Contains(gReFirstFld) Then
                            qry_decimal = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & _
                   " counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " & SelectFlds2GroupBy & " from " & _
                   "(select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] " & SelectFlds2Display & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "] " & SelectFlds2GroupBy & ") " & _
                   "counts order by counts.Sum1 desc"
                        Else
                            qry_decimal = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & _
                         " counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " & SelectFlds2GroupBy & " from " & _
                        "(select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] " & SelectFlds2Display & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "] " & SelectFlds2GroupBy & ") " & _
                        "counts order by counts.Sum1 desc"
                        End If


                    ElseIf gRePeriodType = "Summary" Then
                        qry_decimal = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) *100.00000/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & SelectFlds2Display & "  FROM [" & tabname & "] " & gReActualcond & "  group by [" & gReFirstFld & "] " & SelectFlds2GroupBy & " order by  Sum([" & gReSecFld & "]) Desc"

                    End If
                Else
                    If gRePeriodType = "Details" Then
                        If gCFDate.Contains(gReFirstFld) Then
                            qry_decimal = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & "," & _
                             " counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " & SelectFlds2GroupBy & " from " & _
                             "(select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & _
                             gReGroupBy.TrimEnd(",") & " " & SelectFlds2Display & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]," & _
                             gReGroupBy.TrimEnd(",") & SelectFlds2GroupBy & ") " & _
                             "counts order by counts.Sum1 desc"
                        Else
                            qry_decimal = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & "," & _
                  " counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] " & SelectFlds2GroupBy & " from " & _
                  "(select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & _
                  gReGroupBy.TrimEnd(",") & " " & SelectFlds2Display & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]," & _
                  gReGroupBy.TrimEnd(",") & SelectFlds2GroupBy & ") " & _
                  "counts order by counts.Sum1 desc"
                        End If

                    ElseIf gRePeriodType = "Summary" Then

                        qry_decimal = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) *100.00000/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "] " & SelectFlds2Display & "  FROM [" & tabname & "] " & gReActualcond & "  group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " " & SelectFlds2GroupBy & " order by  Sum([" & gReSecFld & "]) Desc"

                    End If

                End If
            End If

        Catch Ex As Exception
        End Try
        Return qry_decimal
    End Function

End Class
