Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Diagnostics.Process
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.IO.File
Imports System.Security.Cryptography
Imports System.IO.FileStream

Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Prisarex_PF.ClsUtils

Partial Public Class Server_Connection

    Public Shared Function ParetoAnalysis()
        Dim Pareto_str As String = Nothing

        Try

            Dim constr = Svr_ConnectionString
            Dim QFirstFld As String = EscapeIdentifier(gReFirstFld)
            Dim QSecFld As String = EscapeIdentifier(gReSecFld)
            Dim QTblNo As String = EscapeIdentifier(Svr_gReTblNo)
            Dim con = New SqlConnection()
            'Step 2: Define the connection
            con.ConnectionString = constr
            Dim FldCountSQL As String = Nothing
            If Not gReSecFld = "None" Then
                FldCountSQL = "Select count(*),Sum([" & QSecFld & "]) from [" & QTblNo & "] " & gReActualcond & Nothing
            Else
                FldCountSQL = "Select count(*) from [" & QTblNo & "] " & gReActualcond & Nothing
            End If
            Try
                'Step 3: Open connection and define select statement
                con.Open()
                Dim FldCmd As New SqlCommand(FldCountSQL, con)
                FldCmd.CommandType = CommandType.Text
                Dim FldRdr As SqlDataReader
                FldRdr = FldCmd.ExecuteReader()
                Do While FldRdr.Read()
                    Pareto_FldCount = CInt(FldRdr(0))
                    Try
                        Pareto_FldSum = CDbl(FldRdr(1))
                    Catch ex As Exception

                    End Try
                Loop
                FldRdr.Close()
                FldCmd.Cancel()
                con.Close()
            Catch ex As Exception
                con.Close()
                Return Nothing
            End Try

            If Not gReFirstFld = "None" And gReSecFld = "None" Then
                Pareto_ChkFlag = 1
                If gCFDate.Contains(gReFirstFld) Then
                    Pareto_str = "select FORMAT([" & QFirstFld & "],'dd/MM/yyyy') as [" & QFirstFld & "],  counts.cnt as [Count_" & QFirstFld & "],(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & QFirstFld & "] from(select count(*) as cnt, [" & QFirstFld & "] from [" & QTblNo & "] " & gReActualcond & " group by [" & QFirstFld & "])counts order by counts.cnt desc"
                Else
                    Pareto_str = "select [" & QFirstFld & "], counts.cnt as [Count_" & QFirstFld & "], (counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & QFirstFld & "] from(select count(*) as cnt, [" & QFirstFld & "] from [" & QTblNo & "] " & gReActualcond & " group by [" & QFirstFld & "])counts order by counts.cnt desc"
                End If
            ElseIf gReFirstFld = "None" And Not gReSecFld = "None" Then
                Pareto_ChkFlag = 2
                Pareto_str = "select [" & QSecFld & "], counts.Cnt as [Count_" & QSecFld & "],counts.Sum1 as [Sum_" & QSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & QSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & QSecFld & "]) is null,0,Sum([" & QSecFld & "])) as Sum1,  [" & QSecFld & "] from [" & QTblNo & "] " & gReActualcond & "  group by [" & QSecFld & "]) counts order by counts.Sum1 desc"
            Else
                Pareto_ChkFlag = 3
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        Pareto_str = "select FORMAT([" & QFirstFld & "],'dd/MM/yyyy') as [" & QFirstFld & "],[" & QSecFld & "], counts.Cnt as [Count_" & QSecFld & "],counts.Sum1 as [Sum_" & QSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & QSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & QSecFld & "]) is null,0,Sum([" & QSecFld & "])) as Sum1,[" & QFirstFld & "], [" & QSecFld & "] from [" & QTblNo & "] " & gReActualcond & "   group by [" & QSecFld & "] ,[" & QFirstFld & "]) counts order by counts.Sum1 desc"
                    Else
                        Pareto_str = "select [" & QFirstFld & "],[" & QSecFld & "], counts.Cnt as [Count_" & QSecFld & "],counts.Sum1 as [Sum_" & QSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & QSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & QSecFld & "]) is null,0,Sum([" & QSecFld & "])) as Sum1,[" & QFirstFld & "], [" & QSecFld & "] from [" & QTblNo & "] " & gReActualcond & "   group by [" & QSecFld & "] ,[" & QFirstFld & "]) counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    Pareto_str = "select  [" & QFirstFld & "] as [" & QFirstFld & "], COUNT(isnull([" & QFirstFld & "],1)) as [Count_" & QFirstFld & "], COUNT(isnull([" & QFirstFld & "],1))*100.00000/" & Pareto_FldCount & " as [Percentage_" & QFirstFld & "], IIF(sum([" & QSecFld & "]) is null,0,sum([" & QSecFld & "])) as [Sum_" & QSecFld & "], IIF(sum([" & QSecFld & "]) is null,0,sum([" & QSecFld & "])) *100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & QSecFld & "]  FROM [" & QTblNo & "] " & gReActualcond & "  group by [" & QFirstFld & "] order by  Sum([" & QSecFld & "]) Desc"
                End If
            End If


        Catch ex As Exception

        End Try
        Return Pareto_str
    End Function
End Class
