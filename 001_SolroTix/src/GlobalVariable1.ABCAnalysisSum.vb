Option Compare Text
Imports System.Data.OleDb
Imports SolroTix.FILTER_1
Imports SolroTix.SCREENS
Imports System.Math
Imports System.Threading.Thread
Imports SolroTix.AAS_Tables
Partial Public Class GlobalVariable1

    Public Shared Function ABCAnalysisSum() As Object
        Dim newQuery As String = Nothing
        Dim objConnection As OleDbConnection = Nothing
        Dim SQLStr2 As String = Nothing
        If gReSecFld <> "None" Then
            SQLStr2 = "Select count(*),Sum(" & If(gReFirstFld = "None", "[" & gReSecFld & "]", "[" & gReFirstFld & "] * [" & gReSecFld & "]") & ") from [" & tabname & "] " + gReActualcond + ""
        Else
            SQLStr2 = "Select count(*) from [" & tabname & "] " + gReActualcond + ""
        End If
        Try
            If gREeCAATDemo Then
                objConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                objConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            objConnection.Open()
            Dim cmd As New OleDbCommand(SQLStr2, objConnection)
            cmd.CommandType = CommandType.Text
            Dim rs As OleDbDataReader = cmd.ExecuteReader
            While rs.Read = True
                Pareto_FldCount = rs.Item(0)
                Try
                    Pareto_FldSum = rs.Item(1)
                Catch ex As Exception

                End Try

            End While
            rs.Close()
            cmd.Cancel()
            objConnection.Close()
        Catch ex As Exception
            If objConnection IsNot Nothing Then objConnection.Close()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Throw
        End Try

        If gReFirstFld <> "None" And gReSecFld = "None" Then
            Pareto_ChkFlag = 1
            If gReGroupBy = "" Then
                If gCFDate.Contains(gReFirstFld) Then
                    newQuery = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " + gReActualcond + " group by [" & gReFirstFld & "])counts order by counts.cnt desc"
                Else
                    newQuery = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "],  (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " + gReActualcond + " group by [" & gReFirstFld & "]) counts order by counts.cnt desc"
                End If

            Else
                If gCFDate.Contains(gReFirstFld) Then
                    newQuery = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" + gReFirstFld + "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " + gReActualcond + " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"
                Else
                    newQuery = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & ", (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from (select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " + gReActualcond + " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"
                End If

            End If

        ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
            Pareto_ChkFlag = 2
            If gReGroupBy = "" Then
                newQuery = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "], counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "] from [" & tabname & "] " + gReActualcond + "  group by [" & gReSecFld & "]) counts order by counts.Sum1 desc"
            Else
                newQuery = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " + gReActualcond + "  group by [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
            End If

        Else
            Pareto_ChkFlag = 3
            If gReGroupBy = "" Then
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        newQuery = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" + gReFirstFld + "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " + gReActualcond + "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    Else
                        newQuery = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " + gReActualcond + "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    newQuery = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & tabname & "] " + gReActualcond + "  group by [" & gReFirstFld & "] order by  Sum([" & gReSecFld & "]) Desc"
                End If
            Else
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        newQuery = "select FORMAT([" + gReFirstFld + "],'dd/MM/yyyy') as [" + gReFirstFld + "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " + gReActualcond + "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    Else
                        newQuery = "select [" & gReFirstFld & "],[" & gReSecFld & "], " & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " + gReActualcond + "   group by [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    newQuery = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & tabname & "] " + gReActualcond + "  group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " order by  Sum([" & gReSecFld & "]) Desc"
                End If
            End If
        End If
        Return newQuery
    End Function
End Class
