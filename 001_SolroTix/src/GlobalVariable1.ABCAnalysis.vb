Option Compare Text

Imports System.Data.OleDb


Partial Public Class GlobalVariable1


    Public Shared Function ABCAnalysis()

        Dim sql As String = Nothing
        Dim objConn As OleDbConnection = Nothing
        Dim sqlCount As String = Nothing

        If gReSecFld <> "None" Then
            sqlCount = "Select count(*),Sum([" & gReSecFld & "]) from [" & tabname & "] " & gReActualcond & ""
        Else
            sqlCount = "Select count(*) from [" & tabname & "] " & gReActualcond & ""
        End If
        Try
            If gREeCAATDemo = True Then
                objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                objConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            objConn.Open()
            Dim dc_Command As OleDbCommand = New OleDbCommand(sqlCount, objConn)
            dc_Command.CommandType = CommandType.Text

            Dim dc_Reader As OleDbDataReader = dc_Command.ExecuteReader()
            Do While dc_Reader.Read
                Pareto_FldCount = dc_Reader(0)
                Try
                    Pareto_FldSum = dc_Reader(1)
                Catch ex As Exception
                End Try

            Loop
            dc_Reader.Close()
            dc_Command.Cancel()
            objConn.Close()
        Catch Ex As Exception
            If objConn IsNot Nothing Then objConn.Close()
            MessageBox.Show(Ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Throw
        End Try

        If gReFirstFld <> "None" And gReSecFld = "None" Then
            Pareto_ChkFlag = 1
            If gReGroupBy = Nothing Then
                If gCFDate.Contains(gReFirstFld) = True Then
                    sql = "select FORMAT([" + gReFirstFld + "],'dd/MM/yyyy') as [" + gReFirstFld + "], counts.cnt as [Count_" + gReFirstFld + "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" + gReFirstFld + "] from(select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & " group by [" + gReFirstFld + "])counts order by counts.cnt desc"
                Else
                    sql = "select [" + gReFirstFld + "], counts.cnt as [Count_" + gReFirstFld + "],  (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" + gReFirstFld + "] from (select count(*) as cnt, [" & gReFirstFld & "] from [" & tabname & "] " & gReActualcond & "" & " group by [" + gReFirstFld + "]) counts order by counts.cnt desc"
                End If
            Else
                If gCFDate.Contains(gReFirstFld) = True Then
                    sql = "select FORMAT([" + gReFirstFld + "],'dd/MM/yyyy') as [" + gReFirstFld + "]," & (gReGroupBy.TrimEnd(","c)) + ", counts.cnt as [Count_" + gReFirstFld + "],(counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" + gReFirstFld + "] from(select count(*) as cnt, [" & gReFirstFld & "]," & (gReGroupBy.TrimEnd(","c)) + " from [" & tabname & "] " & gReActualcond & " group by [" + gReFirstFld + "]," & (gReGroupBy.TrimEnd(","c)) + ")counts order by counts.cnt desc"
                Else
                    sql = "select [" + gReFirstFld + "], counts.cnt as [Count_" + gReFirstFld + "], " & (gReGroupBy.TrimEnd(","c)) + ", (counts.cnt/" & Pareto_FldCount & ")*100 as [Percentage_" + gReFirstFld + "] from (select count(*) as cnt, [" & gReFirstFld & "]," & (gReGroupBy.TrimEnd(","c)) + " from [" & tabname & "] " & gReActualcond & " group by [" + gReFirstFld + "]," & (gReGroupBy.TrimEnd(","c)) + ") counts order by counts.cnt desc"
                End If

            End If

        ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
            Pareto_ChkFlag = 2
            If gReGroupBy = Nothing Then
                sql = "select [" + gReSecFld + "], counts.Cnt as [Count_" & gReSecFld & "], counts.Sum1 as [Sum_" + gReSecFld + "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" + gReSecFld + "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" + gReSecFld + "] from [" & tabname & "] " & gReActualcond & "  group by [" + gReSecFld + "]) counts order by counts.Sum1 desc"
            Else
                sql = "select [" + gReSecFld + "], counts.Cnt as [Count_" & gReSecFld & "]," & (gReGroupBy.TrimEnd(","c)) + ", counts.Sum1 as [Sum_" + gReSecFld + "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" + gReSecFld + "] from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,  [" + gReSecFld + "]," & (gReGroupBy.TrimEnd(","c)) + " from [" & tabname & "] " & gReActualcond & "  group by [" + gReSecFld + "]," & (gReGroupBy.TrimEnd(","c)) + ") counts order by counts.Sum1 desc"
            End If


        Else
            Pareto_ChkFlag = 3
            If gReGroupBy = Nothing Then
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) = True Then
                        sql = "select FORMAT([" + gReFirstFld + "],'dd/MM/yyyy') as [" + gReFirstFld + "],[" + gReSecFld + "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" + gReSecFld + "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" + gReSecFld + "] " + SelectFlds2GroupBy + " from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" + gReSecFld + "] " & SelectFlds2Display & " from [" & tabname & "] " & gReActualcond & "   group by [" + gReSecFld + "] ,[" & gReFirstFld & "] " & SelectFlds2GroupBy & ") counts order by counts.Sum1 desc"
                    Else
                        sql = "select [" + gReFirstFld + "],[" + gReSecFld + "], counts.Cnt as [Count_" & gReFirstFld & "],counts.Sum1 as [Sum_" + gReSecFld + "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" + gReSecFld + "] " + SelectFlds2GroupBy + " from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" + gReSecFld + "] " & SelectFlds2Display & " from [" & tabname & "] " & gReActualcond & "   group by [" + gReSecFld + "] ,[" & gReFirstFld & "] " & SelectFlds2GroupBy & ") counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    sql = "select  [" + gReFirstFld + "] as [" + gReFirstFld + "], COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" + gReSecFld + "]) is null,0,sum([" + gReSecFld + "])) as [Sum_" + gReSecFld + "], IIF(sum([" + gReSecFld + "]) is null,0,sum([" + gReSecFld + "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" + gReSecFld + "] " + SelectFlds2Display + "  FROM [" & tabname & "] " & gReActualcond & "  group by [" + gReFirstFld + "] " + SelectFlds2GroupBy + " order by  Sum([" + gReSecFld + "]) Desc"
                End If
            Else
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) = True Then
                        sql = "select FORMAT([" + gReFirstFld + "],'dd/MM/yyyy') as [" + gReFirstFld + "],[" + gReSecFld + "]," + (gReGroupBy.TrimEnd(","c)) + ", counts.Cnt as [Count_" + gReFirstFld + "],counts.Sum1 as [Sum_" + gReSecFld + "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" + gReSecFld + "] " + SelectFlds2GroupBy + " from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" + gReSecFld + "]," + (gReGroupBy.TrimEnd(","c)) + " " & SelectFlds2Display & " from [" & tabname & "] " & gReActualcond & "   group by [" + gReSecFld + "] ,[" & gReFirstFld & "]," + (gReGroupBy.TrimEnd(","c)) + " " + SelectFlds2GroupBy + ") counts order by counts.Sum1 desc"
                    Else
                        sql = "select [" + gReFirstFld + "],[" + gReSecFld + "]," + (gReGroupBy.TrimEnd(","c)) + ", counts.Cnt as [Count_" + gReFirstFld + "],counts.Sum1 as [Sum_" + gReSecFld + "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" + gReSecFld + "] " + SelectFlds2GroupBy + " from (select Count(*) as Cnt,IIF(Sum([" & gReSecFld & "]) is null,0,Sum([" & gReSecFld & "])) as Sum1,[" & gReFirstFld & "], [" + gReSecFld + "]," + (gReGroupBy.TrimEnd(","c)) + " " & SelectFlds2Display & " from [" & tabname & "] " & gReActualcond & "   group by [" + gReSecFld + "] ,[" & gReFirstFld & "]," + (gReGroupBy.TrimEnd(","c)) + " " + SelectFlds2GroupBy + ") counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    sql = "select  [" + gReFirstFld + "] as [" + gReFirstFld + "]," & (gReGroupBy.TrimEnd(","c)) + ", COUNT(isnull([" & gReFirstFld & "])) as [Count_" & gReFirstFld & "], COUNT(isnull([" & gReFirstFld & "]))*100.00000/" & Pareto_FldCount & " as [Percentage_" & gReFirstFld & "],  IIF(sum([" + gReSecFld + "]) is null,0,sum([" + gReSecFld + "])) as [Sum_" + gReSecFld + "], IIF(sum([" + gReSecFld + "]) is null,0,sum([" + gReSecFld + "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" + gReSecFld + "] " + SelectFlds2Display + "  FROM [" & tabname & "] " & gReActualcond & "  group by [" + gReFirstFld + "]," & (gReGroupBy.TrimEnd(","c)) + " " + SelectFlds2GroupBy + " order by  Sum([" + gReSecFld + "]) Desc"
                End If

            End If
        End If

        Return sql

    End Function


End Class
