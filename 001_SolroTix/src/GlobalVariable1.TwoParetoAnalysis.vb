Option Compare Text

Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class GlobalVariable1

#Region "TwoParetoAnalysis"
    '============================================================================================
    'Purpose    :   To get the Query of Pareto Analysis for Two Stratification
    'Date       :   14-Jun-2012
    '=============================================================================================

    Public Shared Function TwoParetoAnalysis()
        Dim ParetoAnalysisStr As String = Nothing
        Try
            Dim MyConnection As OleDbConnection = Nothing
            Dim SqlCommand As String = Nothing
            If (gReSecFld <> "None") Then
                If gReFirstFld = "None" Then
                    SqlCommand = "Select count(*),Sum([" & gReSecFld & "]) from [" & tabname & "] " & gReActualcond & ""
                Else
                    SqlCommand = "Select count(*),Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) from [" & tabname & "] " & gReActualcond & ""
                End If
            Else
                SqlCommand = "Select count(*) from [" & tabname & "] " & gReActualcond & ""
            End If
            Try
                If gREeCAATDemo Then
                    MyConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    MyConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                MyConnection.Open()
                Dim DataReader As OleDbDataReader = Nothing
                Dim myCommand As OleDbCommand = New OleDbCommand(SqlCommand, MyConnection)
                myCommand.CommandType = Data.CommandType.Text
                DataReader = myCommand.ExecuteReader()
                While DataReader.Read()
                    Pareto_FldCount = DataReader(0)
                    Try
                        Pareto_FldSum = DataReader(1)
                    Catch ex As Exception
                    End Try
                End While
                DataReader.Close()
                myCommand.Cancel()
                MyConnection.Close()
            Catch ex As Exception
                If MyConnection IsNot Nothing Then MyConnection.Close()
                Throw
            End Try
            If gReFirstFld <> "None" And gReSecFld = "None" Then
                Pareto_ChkFlag = 1
                If gReGroupBy = Nothing Then
                    If gCFDate.Contains(gReFirstFld) Then
                        ParetoAnalysisStr = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],  counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "])counts" & " order by counts.cnt desc"
                    Else
                        ParetoAnalysisStr = "select [" & gReFirstFld & "], counts.cnt as [Count_" & gReFirstFld & "], (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "])counts" & " order by counts.cnt desc"
                    End If
                Else
                    If gCFDate.Contains(gReFirstFld) Then
                        ParetoAnalysisStr = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " , counts.cnt as [Count_" & gReFirstFld & "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & "  from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " )counts" & " order by counts.cnt desc"
                    Else
                        ParetoAnalysisStr = "select [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " , counts.cnt as [Count_" & gReFirstFld & "], (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" & gReFirstFld & "] from(select count(*) as cnt, [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & "  from [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " )counts" & " order by counts.cnt desc"
                    End If
                End If

            ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
                Pareto_ChkFlag = 2
                If gReGroupBy = Nothing Then
                    ParetoAnalysisStr = "select [" & gReSecFld & "], counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReSecFld & "]) counts order by counts.Sum1 desc"
                Else
                    ParetoAnalysisStr = "select [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " , counts.Cnt as [Count_" & gReSecFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & "  from [" & tabname & "] " & gReActualcond & "  group by [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " ) counts order by counts.Sum1 desc"
                End If
            Else
                Pareto_ChkFlag = 3
                If gReGroupBy = Nothing Then
                    If gRePeriodType = "Details" Then
                        If gCFDate.Contains(gReFirstFld) Then
                            ParetoAnalysisStr = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                        Else
                            ParetoAnalysisStr = "select [" & gReFirstFld & "],[" & gReSecFld & "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "] from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]) counts order by counts.Sum1 desc"
                        End If
                    ElseIf gRePeriodType = "Summary" Then
                        ParetoAnalysisStr = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) *100.00000/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & tabname & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReFirstFld & "] order by  Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) Desc"
                    End If
                Else
                    If gRePeriodType = "Details" Then
                        If gCFDate.Contains(gReFirstFld) Then
                            ParetoAnalysisStr = "select FORMAT([" & gReFirstFld & "],'dd/MM/yyyy') as [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                        Else
                            ParetoAnalysisStr = "select [" & gReFirstFld & "],[" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" & gReSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & gReSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,Sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" & gReSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & tabname & "] " & gReActualcond & "   group by [" & gReMinVal & "], [" & gReSecFld & "] ,[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                        End If
                    ElseIf gRePeriodType = "Summary" Then
                        ParetoAnalysisStr = "select  [" & gReFirstFld & "] as [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) as [Sum_" & gReSecFld & "], IIF(sum([" & gReFirstFld & "] * [" & gReSecFld & "]) is null,0,sum([" & gReFirstFld & "] * [" & gReSecFld & "])) *100.00000/" & Convert.ToString(Pareto_FldSum, CultureInfo.InvariantCulture) & " as [Percentage_" & gReSecFld & "]  FROM [" & tabname & "] " & gReActualcond & "  group by [" & gReMinVal & "], [" & gReFirstFld & "]," & gReGroupBy.TrimEnd(",") & " order by  Sum([" & gReFirstFld & "] * [" & gReSecFld & "]) Desc"
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Return ParetoAnalysisStr
    End Function
#End Region

End Class
