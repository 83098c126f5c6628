Option Compare Text

Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.SpreadsheetCommands
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Management
Imports System.Math
Imports WINCER_TextEditor
Imports Wincer_HtmlTextEditor
Imports System.Text.RegularExpressions

Imports iText.Kernel.Colors
Imports iText.IO.Source
Imports iText.Kernel.Pdf
Imports iText.Kernel.Pdf.Extgstate
Imports iText.Layout
Imports iText.Layout.Element
Imports iText.Kernel.Geom
Imports iText.Layout.Properties
Imports iText.Kernel.Font
Imports SautinSoft
Imports Microsoft.Win32.TaskScheduler

Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml.Drawing

Imports System.Management.Automation
Imports System.Management.Automation.Runspaces

Imports Newtonsoft.Json
Imports System.Web.WebSockets

Partial Public Class Server_Connection
    Public Shared Function ABCDAnalysisTwo()

        Dim ABCDTwoFldQuery As String = Nothing
        Dim ABCDTwoSumQuery As String = Nothing
        Dim ABCDTwoFirstFld As String = EscapeIdentifier(gReFirstFld)
        Dim ABCDTwoSecFld As String = EscapeIdentifier(gReSecFld)
        Dim ABCDTwoTblName As String = EscapeIdentifier(Svr_gReTblNo)

        If gReFirstFld = "None" And gReSecFld <> "None" Then
            ABCDTwoSumQuery = "Select count(*),Sum([" & ABCDTwoSecFld & "]) from [" & ABCDTwoTblName & "] " & gReActualcond & ""
        ElseIf gReSecFld <> "None" Then
            ABCDTwoSumQuery = "Select count(*),Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) from [" & ABCDTwoTblName & "] " & gReActualcond & ""
        Else
            ABCDTwoSumQuery = "Select count(*) from [" & ABCDTwoTblName & "] " & gReActualcond & ""
        End If

        Dim ABCDTwoFldconnection = Svr_ConnectionString
        Dim ABCDTwoFldSqlConnectionObj As New SqlConnection()
        ABCDTwoFldSqlConnectionObj.ConnectionString = ABCDTwoFldconnection

        Try
            ABCDTwoFldSqlConnectionObj.Open()
            Dim ABCDTwoFldCommand = New SqlCommand(ABCDTwoSumQuery, ABCDTwoFldSqlConnectionObj)
            ABCDTwoFldCommand.CommandType = CommandType.Text
            Dim Absreader As SqlDataReader = ABCDTwoFldCommand.ExecuteReader()
            While Absreader.Read
                Pareto_FldCount = Absreader(0)
                Try
                    Pareto_FldSum = Absreader(1)
                Catch ex As Exception

                End Try
            End While
            Absreader.Close()
            ABCDTwoFldCommand.Cancel()
            ABCDTwoFldSqlConnectionObj.Close()
        Catch ex As Exception
            ABCDTwoFldSqlConnectionObj.Close()
            Throw
        End Try

        '3 Cases
        If gReFirstFld <> "None" And gReSecFld = "None" Then
            Pareto_ChkFlag = 1

            If gReGroupBy = Nothing Then

                If gCFDate.Contains(gReFirstFld) Then
                    ABCDTwoFldQuery = "select FORMAT([" & ABCDTwoFirstFld & "],'dd/MM/yyyy') as [" & ABCDTwoFirstFld & "], counts.cnt as [Count_" & ABCDTwoFirstFld & "],(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & ABCDTwoFirstFld & "] from(select count(*) as cnt, [" & ABCDTwoFirstFld & "] from [" & ABCDTwoTblName & "] " & gReActualcond & " group by [" & ABCDTwoFirstFld & "])counts order by counts.cnt desc"
                Else
                    ABCDTwoFldQuery = "select [" & ABCDTwoFirstFld & "], counts.cnt as [Count_" & ABCDTwoFirstFld & "],  (counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & ABCDTwoFirstFld & "] from (select count(*) as cnt, [" & ABCDTwoFirstFld & "] from [" & ABCDTwoTblName & "] " & gReActualcond & " group by  [" & ABCDTwoFirstFld & "]) counts order by counts.cnt desc"
                End If
            Else

                If gCFDate.Contains(gReFirstFld) Then
                    ABCDTwoFldQuery = "select FORMAT([" & ABCDTwoFirstFld & "],'dd/MM/yyyy') as [" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.cnt as [Count_" & ABCDTwoFirstFld & "],(counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & ABCDTwoFirstFld & "] from(select count(*) as cnt, [" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & ABCDTwoTblName & "] " & gReActualcond & " group by [" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & ")counts order by counts.cnt desc"
                Else
                    ABCDTwoFldQuery = "select [" & ABCDTwoFirstFld & "], counts.cnt as [Count_" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & ",  (counts.cnt*1.0/" & Pareto_FldCount & ")*100 as [Percentage_" & ABCDTwoFirstFld & "] from (select count(*) as cnt, [" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & ABCDTwoTblName & "] " & gReActualcond & " group by  [" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.cnt desc"
                End If
            End If

        ElseIf gReFirstFld = "None" And gReSecFld <> "None" Then
            Pareto_ChkFlag = 2
            If gReGroupBy = Nothing Then

                ABCDTwoFldQuery = "select [" & ABCDTwoSecFld & "], counts.Cnt as [Count_" & ABCDTwoSecFld & "], counts.Sum1 as [Sum_" & ABCDTwoSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & ABCDTwoSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & ABCDTwoSecFld & "]) is null,0,Sum([" & ABCDTwoSecFld & "])) as Sum1,  [" & ABCDTwoSecFld & "] from [" & ABCDTwoTblName & "] " & gReActualcond & "  group by  [" & ABCDTwoSecFld & "]) counts order by counts.Sum1 desc"
            Else

                ABCDTwoFldQuery = "select [" & ABCDTwoSecFld & "], counts.Cnt as [Count_" & ABCDTwoSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Sum1 as [Sum_" & ABCDTwoSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & ABCDTwoSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & ABCDTwoSecFld & "]) is null,0,Sum([" & ABCDTwoSecFld & "])) as Sum1,  [" & ABCDTwoSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & ABCDTwoTblName & "] " & gReActualcond & "  group by  [" & ABCDTwoSecFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
            End If


        Else
            Pareto_ChkFlag = 3


            If gReGroupBy = Nothing Then
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        ABCDTwoFldQuery = "select FORMAT([" & ABCDTwoFirstFld & "],'dd/MM/yyyy') as [" & ABCDTwoFirstFld & "],[" & ABCDTwoSecFld & "], counts.Cnt as [Count_" & ABCDTwoFirstFld & "],counts.Sum1 as [Sum_" & ABCDTwoSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & ABCDTwoSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) is null,0,Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "])) as Sum1,[" & ABCDTwoFirstFld & "], [" & ABCDTwoSecFld & "] from [" & ABCDTwoTblName & "] " & gReActualcond & "   group by  [" & ABCDTwoSecFld & "] ,[" & ABCDTwoFirstFld & "]) counts order by counts.Sum1 desc"
                    Else
                        ABCDTwoFldQuery = "select [" & ABCDTwoFirstFld & "],[" & ABCDTwoSecFld & "], counts.Cnt as [Count_" & ABCDTwoFirstFld & "],counts.Sum1 as [Sum_" & ABCDTwoSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & ABCDTwoSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) is null,0,Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "])) as Sum1,[" & ABCDTwoFirstFld & "], [" & ABCDTwoSecFld & "] from [" & ABCDTwoTblName & "] " & gReActualcond & "   group by [" & ABCDTwoSecFld & "] ,[" & ABCDTwoFirstFld & "]) counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    ABCDTwoFldQuery = "select [" & ABCDTwoFirstFld & "] as [" & ABCDTwoFirstFld & "], COUNT(isnull([" & ABCDTwoFirstFld & "],0)) as [Count_" & ABCDTwoFirstFld & "], COUNT(isnull([" & ABCDTwoFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & ABCDTwoFirstFld & "],  IIF(sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) is null,0,sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "])) as [Sum_" & ABCDTwoSecFld & "], IIF(sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) is null,0,sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & ABCDTwoSecFld & "]  FROM [" & ABCDTwoTblName & "] " & gReActualcond & "  group by [" & ABCDTwoFirstFld & "] order by Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) Desc"
                End If


            Else
                If gRePeriodType = "Details" Then
                    If gCFDate.Contains(gReFirstFld) Then
                        ABCDTwoFldQuery = "select FORMAT([" & ABCDTwoFirstFld & "],'dd/MM/yyyy') as [" & ABCDTwoFirstFld & "],[" & ABCDTwoSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & ABCDTwoFirstFld & "],counts.Sum1 as [Sum_" & ABCDTwoSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & ABCDTwoSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) is null,0,Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "])) as Sum1,[" & ABCDTwoFirstFld & "], [" & ABCDTwoSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & ABCDTwoTblName & "] " & gReActualcond & "   group by [" & ABCDTwoSecFld & "] ,[" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    Else
                        ABCDTwoFldQuery = "select [" & ABCDTwoFirstFld & "],[" & ABCDTwoSecFld & "]," & gReGroupBy.TrimEnd(",") & ", counts.Cnt as [Count_" & ABCDTwoFirstFld & "],counts.Sum1 as [Sum_" & ABCDTwoSecFld & "],(counts.Sum1/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [Percentage_" & ABCDTwoSecFld & "] from (select Count(*) as Cnt,IIF(Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) is null,0,Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "])) as Sum1,[" & ABCDTwoFirstFld & "], [" & ABCDTwoSecFld & "]," & gReGroupBy.TrimEnd(",") & " from [" & ABCDTwoTblName & "] " & gReActualcond & "   group by [" & ABCDTwoSecFld & "] ,[" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & ") counts order by counts.Sum1 desc"
                    End If
                ElseIf gRePeriodType = "Summary" Then
                    ABCDTwoFldQuery = "select [" & ABCDTwoFirstFld & "] as [" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & ", COUNT(isnull([" & ABCDTwoFirstFld & "],0)) as [Count_" & ABCDTwoFirstFld & "], COUNT(isnull([" & ABCDTwoFirstFld & "],0))*100.00000/" & Pareto_FldCount & " as [Percentage_" & ABCDTwoFirstFld & "],  IIF(sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) is null,0,sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "])) as [Sum_" & ABCDTwoSecFld & "], IIF(sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) is null,0,sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]))*100.00000/" & Convert.ToString(Pareto_FldSum, System.Globalization.CultureInfo.InvariantCulture) & " as [Percentage_" & ABCDTwoSecFld & "]  FROM [" & ABCDTwoTblName & "] " & gReActualcond & "  group by [" & ABCDTwoFirstFld & "]," & gReGroupBy.TrimEnd(",") & " order by Sum([" & ABCDTwoFirstFld & "] * [" & ABCDTwoSecFld & "]) Desc"

                End If

            End If

        End If
        Return ABCDTwoFldQuery
    End Function

    Private Shared Function EscapeIdentifier(ByVal name As String) As String
        If name Is Nothing Then Return name
        Return name.Replace("]", "]]")
    End Function

End Class
