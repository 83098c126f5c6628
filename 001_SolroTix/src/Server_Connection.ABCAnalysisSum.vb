Option Compare Text

Imports System.Management
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Data

Partial Public Class Server_Connection

    Public Shared Function ABCAnalysisSum()
        Dim str As String = Nothing
        Dim str1 As String
        If gReSecFld <> "None" Then
            str1 = "Select count(*),Sum(" & If(gReFirstFld = "None", "[" & gReSecFld & "]", "[" & gReFirstFld & "] * [" & gReSecFld & "]") & ") from [" & Svr_gReTblNo & "] " & gReActualcond & ""
        Else
            str1 = "Select count(*) from [" & Svr_gReTblNo & "] " & gReActualcond & ""
        End If
        Try
            Dim rec As IDataReader = Server_Connection.ExecuteReader(str1, CommandType.Text, Nothing)
            While rec.Read
                Pareto_FldCount = rec.Item(0)
                Try
                    Pareto_FldSum = rec.Item(1)
                Catch ex As Exception
                End Try
            End While
            rec.Close()
        Catch ex As Exception
            Return Nothing
        End Try

        If gReFirstFld <> "None" And gReSecFld = "None" Then
            Pareto_ChkFlag = 1
            If gReGroupBy = vbNullString Then
                If gCFDate.Contains(gReFirstFld) Then
                    str = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReFirstFld & "])counts order by counts.cnt desc"
                Else
                    str = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],  (counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReFirstFld & "]) counts order by counts.cnt desc"
                End If
            Else
                If gCFDate.Contains(gReFirstFld) Then
                    str = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"
                Else
                    str = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & ", (counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"
                End If
            End If
        ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
            Pareto_ChkFlag = 2
            If gReGroupBy = vbNullString Then
                str = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "], counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  group by [" & gReSecFld & "]) counts order by counts.Sum1 desc"
            Else
                str = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "  group by [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
            End If
        Else
            Pareto_ChkFlag = 3
            If gReGroupBy = vbNullString Then
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        str = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    Else
                        str = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    str = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0)) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], " & " IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReFirstFld & "] order by  Sum([" & gReSecFld & "]) Desc"
                End If
            Else
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        str = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    Else
                        str = "select [" & gReFirstFld & "],[" & gReSecFld & "], " & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & Svr_gReTblNo & "] " & gReActualcond & "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    str = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", COUNT(isnull([" & gReFirstFld & "],0)) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], " & " IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " order by  Sum([" & gReSecFld & "]) Desc"
                End If
            End If
        End If
        Return str
    End Function
    Public Shared Sub gValidTextBoxValidationAlphaNumericOnly(ByVal e)
        Try
            If Asc(e.KeyChar) < 48 Or (Asc(e.KeyChar) > 57 And Asc(e.KeyChar) < 65) Or (Asc(e.KeyChar) > 90 And Asc(e.KeyChar) < 97) Or Asc(e.KeyChar) > 122 Then
                e.Handled = True
            End If
            If Asc(e.KeyChar) = 8 Then
                e.Handled = False
            End If
            If Asc(e.KeyChar) = 32 Then
                e.Handled = False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

End Class
