Option Compare Text
Imports System.Data.SqlClient
Partial Public Class Server_Connection

    Public Shared Function ABCAnalysis()

        Dim aa As String = Nothing
        Dim cn As String = Svr_ConnectionString
        Dim conn As New System.Data.SqlClient.SqlConnection
        conn.ConnectionString = cn
        Dim abcQry As String = Nothing

        If (gReSecFld <> "None") Then
            abcQry = "Select count(*),Sum([" & gReSecFld & "]) from [" & Svr_gReTblNo & "] " & gReActualcond & ""
        Else
            abcQry = "Select count(*) from [" & Svr_gReTblNo & "] " & gReActualcond & ""



        End If
        Try
            conn.Open()
            Dim cmd5 As New System.Data.SqlClient.SqlCommand(abcQry, conn)
            cmd5.CommandType = CommandType.Text
            Dim dr10 As System.Data.SqlClient.SqlDataReader = cmd5.ExecuteReader()
            Do While dr10.Read()
                Pareto_FldCount = CInt(dr10.Item(0)) 'count(*)value
                Try
                    Pareto_FldSum = CDbl(dr10.Item(1)) 'sum([x]) value
                Catch ex As Exception
                End Try

            Loop
            dr10.Close()
            cmd5.Cancel()
            conn.Close()
        Catch ex As Exception
            conn.Close()
            Throw
        End Try

        If (gReFirstFld <> "None" And gReSecFld = "None") Then
            Pareto_ChkFlag = 1
            If gCFDate.Contains(gReFirstFld) Then
                aa = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt as [Count_" + gReFirstFld + "],(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReFirstFld & "])counts order by counts.cnt desc"

            Else
                aa = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],  (counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" + gReFirstFld + "] from (select count(*) as cnt, [" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReFirstFld & "]) counts order by counts.cnt desc"

            End If
        ElseIf (gReFirstFld = "None" And gReSecFld <> "None") Then
            Pareto_ChkFlag = 2
            aa = "select [" & gReSecFld & "], counts.Cnt as [Count_" + gReSecFld & "], counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" + gReSecFld + "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" + gReSecFld + "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  group by [" & gReSecFld & "]) counts order by counts.Sum1 desc"

        Else
            Pareto_ChkFlag = 3
            If gRePeriodType = "Details" Then
                If gCFDate.Contains(gReFirstFld) Then
                    aa = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"

                Else
                    aa = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"

                End If
            ElseIf gRePeriodType = "Summary" Then

                aa = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],1)) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],1))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReSecFld & "]) is null,0,sum([" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReFirstFld & "] order by  Sum([" & gReSecFld & "]) Desc"


            End If

        End If
        Return aa
    End Function

    Public Shared Function MVF() As String
        Dim aa As String = Nothing

        If gReMinVal = "High" Then
            If gReGroupBy = Nothing Then
                aa = "SELECT [" & gReFirstFld & "], count(isnull([" & gReFirstFld & "],1)) as [CountOf_" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [Max_" & gReSecFld & "],MIN ([" & gReSecFld & "]) as [Min_" & gReSecFld & "],(Max([" & gReSecFld & "]) - Min([" & gReSecFld & "])) as [Max_Variance],IIF(MIN([" & gReSecFld & "]) <>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "]))),0) as MVF,IIF(MIN([" & gReSecFld & "])<>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "])))*100,0) as [MVF %] FROM [" & Svr_gReTblNo & "]  " & gReActualcond & " GROUP BY [" & gReFirstFld & "] order by [" & gReFirstFld & "] "
            Else
                aa = "SELECT [" & gReFirstFld & "], count(isnull([" & gReFirstFld & "],1)) as [CountOf_" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [Max_" & gReSecFld & "],MIN ([" & gReSecFld & "]) as [Min_" & gReSecFld & "],(Max([" & gReSecFld & "]) - Min([" & gReSecFld & "])) as [Max_Variance],IIF(MIN([" & gReSecFld & "]) <>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "]))),0) as MVF,IIF(MIN([" & gReSecFld & "])<>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "])))*100,0) as [MVF %]," & gReGroupByQry & " FROM [" & Svr_gReTblNo & "]  " & gReActualcond & " GROUP BY [" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & " order by  [" & gReFirstFld & "] "
            End If
        ElseIf gReMinVal = "Low" Then
            If gReGroupBy = Nothing Then
                aa = "SELECT [" & gReFirstFld & "], count(isnull([" & gReFirstFld & "],1)) as [CountOf_" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [Max_" & gReSecFld & "],MIN ([" & gReSecFld & "]) as [Min_" & gReSecFld & "],(Max([" & gReSecFld & "]) - Min([" & gReSecFld & "])) as [Max_Variance],IIF(MIN([" & gReSecFld & "]) <>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "]))),0) as MVF,IIF(MIN([" & gReSecFld & "])<>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "])))*100,0) as [MVF %] FROM [" & Svr_gReTblNo & "] WHERE [" & gReSecFld & "] < (SELECT MAX([" & gReSecFld & "]) FROM [" & Svr_gReTblNo & "]) " & Replace(gReActualcond, "where", "AND", 1, 1, CompareMethod.Text) & " GROUP BY [" & gReFirstFld & "] order by [" & gReFirstFld & "] "
            Else
                aa = "SELECT [" & gReFirstFld & "], count(isnull([" & gReFirstFld & "],1)) as [CountOf_" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [Max_" & gReSecFld & "],MIN ([" & gReSecFld & "]) as [Min_" & gReSecFld & "],(Max([" & gReSecFld & "]) - Min([" & gReSecFld & "])) as [Max_Variance],IIF(MIN([" & gReSecFld & "]) <>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "]))),0) as MVF,IIF(MIN([" & gReSecFld & "])<>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "])))*100,0) as [MVF %]," & gReGroupByQry & " FROM [" & Svr_gReTblNo & "] WHERE [" & gReSecFld & "] < (SELECT MAX([" & gReSecFld & "]) FROM [" & Svr_gReTblNo & "]) " & Replace(gReActualcond, "where", "AND", 1, 1, CompareMethod.Text) & " GROUP BY [" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & " order by  [" & gReFirstFld & "] "
            End If
        End If

        DrilFileName = tabname
        Return aa
    End Function

    'RSF need two input fields

    Public Shared Function RSF() As String
        Dim aa As String = Nothing

        If gReGroupBy = Nothing Then
            aa = "SELECT [" & gReFirstFld & "], count(isnull([" & gReFirstFld & "],1)) as [CountOf_" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [1stMax_" & gReSecFld & "] FROM [" & Svr_gReTblNo & "]  " & gReActualcond & " GROUP BY [" & gReFirstFld & "] "
        Else
            aa = "SELECT [" & gReFirstFld & "], count(isnull([" & gReFirstFld & "],1)) as [CountOf_" & gReFirstFld & "],MAX ([" & gReSecFld & "]) as [1stMax_" & gReSecFld & "] ," & gReGroupByQry & " FROM [" & Svr_gReTblNo & "]  " & gReActualcond & " GROUP BY [" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & " "
        End If
        DrilFileName = tabname
        Return aa
    End Function
End Class
