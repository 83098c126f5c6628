Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.IO.Directory
Imports System.Management
Imports System.Data.SqlClient
Imports WINCER_GRD
Imports System.Math
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel.XlChartType
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools
Imports System.Windows.Forms.DataVisualization.Charting
Imports CtableAry = System.Collections.Concurrent.ConcurrentBag(Of SolroTix.GlobalVariable1.EnumData)
Imports SubsetAry = System.Collections.Generic.IEnumerable(Of SolroTix.GlobalVariable1.EnumData)
Imports WINCER_PF.CustomPrintForm
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Microsoft.Win32.TaskScheduler
Imports System.Text.RegularExpressions
Imports WINCER_Tab.CustomTabControl
Imports System.Data.SqlTypes


Partial Public Class GlobalVariable1


    Public Shared Function PeriodAnalysis() As String

        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection
        If gREeCAATDemo = True Then
            conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        conn.Open()
        Try
            Dim q As String
            q = "Select (sum(" & gReSecFld & ")) FROM [" & tabname & "]" & gReActualcond & " "
            cmd = New OleDbCommand(q, conn)
            cmd.CommandType = CommandType.Text
            Dim dreader As OleDbDataReader
            dreader = cmd.ExecuteReader
            While (dreader.Read())
                If (dreader(0) Is DBNull.Value) Then
                    resultqry = 0
                Else
                    'Show the data
                    resultqry = dreader(0).ToString()
                End If
            End While
            dreader.Close()
            cmd.Cancel()
        Finally
        conn.Close()
        End Try
        Dim totalanalysisbasefld As Double
        Try
            totalanalysisbasefld = resultqry
        Catch ex As Exception
            totalanalysisbasefld = 0.0
        End Try
        Dim tempcaseDaysStr As String
        tempcaseDaysStr = ""
        tempcaseDaysStr = gRePeriodType
        Dim wordList As String() = tempcaseDaysStr.Split(","c)
        Dim list As List(Of String) = New List(Of String)(wordList)
        list.RemoveAll(Function(p) p = "")
        Dim i As Integer
        Dim totlstCnt As Integer
        totlstCnt = list.Count
        totlstCnt = totlstCnt - 1
        Try
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception
        End Try
        Dim gReGroupBy1 As String = Nothing
        If Not gReGroupBy = Nothing Then
            gReGroupByQry = Nothing
            Dim elements() As String
            elements = gReGroupBy.Split(",")
            For i = 0 To elements.Count - 1
                Dim Rename_CntFld As String = elements.GetValue(i).ToString
                If gReSecFld = elements.GetValue(i).ToString Then
                    Rename_CntFld = Rename_CntFld.Replace("[", "")
                    Rename_CntFld = Rename_CntFld.Replace("]", "")
                    gReGroupBy1 = gReGroupBy1 & elements.GetValue(i).ToString & ",[Cnt_" & Rename_CntFld & "1],"
                    gReGroupByQry = gReGroupByQry & elements.GetValue(i).ToString & ",(Count(isnull(" & elements.GetValue(i).ToString & "))) as [Cnt_" & Rename_CntFld & "1],"
                Else
                    Rename_CntFld = Rename_CntFld.Replace("[", "")
                    Rename_CntFld = Rename_CntFld.Replace("]", "")
                    gReGroupBy1 = gReGroupBy1 & elements.GetValue(i).ToString & ",[Cnt_" & Rename_CntFld & "],"
                    gReGroupByQry = gReGroupByQry & elements.GetValue(i).ToString & ",(Count(isnull(" & elements.GetValue(i).ToString & "))) as [Cnt_" & Rename_CntFld & "],"
                End If
            Next
            gReGroupBy1 = gReGroupBy1.TrimEnd(",")
            gReGroupBy = gReGroupBy.TrimEnd(",")
            Try
                gReGroupByQry = gReGroupByQry.TrimEnd(",")
            Catch ex As Exception
            End Try

        End If
        Dim cntfld As String
        cntfld = gReSecFld
        cntfld = cntfld.TrimStart("[")
        cntfld = cntfld.TrimEnd("]")
        cntfld = cntfld.TrimStart("'")
        If LCase(gReintFld) = "details" Then
            If gReGroupBy = Nothing Then
                PeriodAnalysis = " Select * , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & list(0) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & list(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Union All "
                For i = 1 To list.Count - 1
                    PeriodAnalysis = PeriodAnalysis & " Select * , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & list(i) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & list(i) & " and DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & list(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Union All "
                Next
                PeriodAnalysis = PeriodAnalysis & "Select *, DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) >=" & list(list.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "

            Else
                PeriodAnalysis = " Select * , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & list(0) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & list(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Union All "
                For i = 1 To list.Count - 1
                    PeriodAnalysis = PeriodAnalysis & " Select * , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & list(i) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & list(i) & " and DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & list(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Union All "
                Next
                PeriodAnalysis = PeriodAnalysis & "Select *, DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) >=" & list(list.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "

            End If

        ElseIf LCase(gReintFld) = LCase("summary") Then
            If gReGroupBy = Nothing Then
                For i = 0 To list.Count - 2

                    PeriodAnalysis = PeriodAnalysis & "SELECT 'Period " & i + 1 & " >= " & list(i) & " and < " & list(i + 1) & "' as Period_Analysis,  [Cnt_" & cntfld & "],[Sum_" & cntfld & "],[PercOf" & cntfld & "]  FROM " &
                        " (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & cntfld & "],(sum(" & gReSecFld & ")) as [Sum_" & cntfld & "],((sum(" & gReSecFld & "))/" & Convert.ToString(totalanalysisbasefld, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercOf" & cntfld & "]   FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & list(i) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & list(i + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a  Union All "
                Next
            Else
                For i = 0 To list.Count - 2

                    PeriodAnalysis = PeriodAnalysis & "SELECT 'Period " & i + 1 & " >= " & list(i) & " and < " & list(i + 1) & "' as Period_Analysis,  [Cnt_" & cntfld & "],[Sum_" & cntfld & "],[PercOf" & cntfld & "] ," & gReGroupBy1 & " FROM " &
                                               " (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & cntfld & "],(sum(" & gReSecFld & ")) as [Sum_" & cntfld & "],((sum(" & gReSecFld & "))/" & Convert.ToString(totalanalysisbasefld, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercOf" & cntfld & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & list(i) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & list(i + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "Group By " & gReGroupBy & " ) as a  Union All "

                Next
            End If

            If gReGroupBy = Nothing Then
                PeriodAnalysis = PeriodAnalysis & "SELECT 'Blanks' as Period_Analysis, [Cnt_" & cntfld & "],[Sum_" & cntfld & "],[PercOf" & cntfld & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & cntfld & "],(sum(" & gReSecFld & ")) as [Sum_" & cntfld & "],((sum(" & gReSecFld & "))/" & Convert.ToString(totalanalysisbasefld, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercOf" & cntfld & "]   FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a  Union All "
            Else
                PeriodAnalysis = PeriodAnalysis & "SELECT 'Blanks' as Period_Analysis, [Cnt_" & cntfld & "],[Sum_" & cntfld & "],[PercOf" & cntfld & "] ," & gReGroupBy1 & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & cntfld & "],(sum(" & gReSecFld & ")) as [Sum_" & cntfld & "],((sum(" & gReSecFld & "))/" & Convert.ToString(totalanalysisbasefld, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercOf" & cntfld & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "Group By " & gReGroupBy & " ) as a  Union All "
            End If

            If gReGroupBy = Nothing Then
                PeriodAnalysis = PeriodAnalysis & "SELECT 'Lower Bound < " & list(0) & "' as Period_Analysis, [Cnt_" & cntfld & "],[Sum_" & cntfld & "],[PercOf" & cntfld & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & cntfld & "],(sum(" & gReSecFld & ")) as [Sum_" & cntfld & "],((sum(" & gReSecFld & "))/" & Convert.ToString(totalanalysisbasefld, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercOf" & cntfld & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & list(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a  Union All "
            Else
                PeriodAnalysis = PeriodAnalysis & "SELECT 'Lower Bound < " & list(0) & "' as Period_Analysis, [Cnt_" & cntfld & "],[Sum_" & cntfld & "],[PercOf" & cntfld & "] ," & gReGroupBy1 & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & cntfld & "],(sum(" & gReSecFld & ")) as [Sum_" & cntfld & "],((sum(" & gReSecFld & "))/" & Convert.ToString(totalanalysisbasefld, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercOf" & cntfld & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & list(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "Group By " & gReGroupBy & " ) as a  Union All "
            End If

            If gReGroupBy = Nothing Then
                PeriodAnalysis = PeriodAnalysis & "SELECT 'Upper Bound >= " & list(list.Count - 1) & "' as Period_Analysis,  [Cnt_" & cntfld & "],[Sum_" & cntfld & "],[PercOf" & cntfld & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & cntfld & "],(sum(" & gReSecFld & ")) as [Sum_" & cntfld & "],((sum(" & gReSecFld & "))/" & Convert.ToString(totalanalysisbasefld, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercOf" & cntfld & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & list(list.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a "
            Else
                PeriodAnalysis = PeriodAnalysis & "SELECT 'Upper Bound >= " & list(list.Count - 1) & "' as Period_Analysis,  [Cnt_" & cntfld & "],[Sum_" & cntfld & "],[PercOf" & cntfld & "] ," & gReGroupBy1 & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & cntfld & "],(sum(" & gReSecFld & ")) as [Sum_" & cntfld & "],((sum(" & gReSecFld & "))/" & Convert.ToString(totalanalysisbasefld, System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercOf" & cntfld & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & list(list.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "Group By " & gReGroupBy & " ) as a "
            End If

        End If

        Try
            PeriodAnalysis = PeriodAnalysis.TrimEnd(" ")
            PeriodAnalysis = PeriodAnalysis.TrimEnd("l")
            PeriodAnalysis = PeriodAnalysis.TrimEnd("l")
            PeriodAnalysis = PeriodAnalysis.TrimEnd("A")
            PeriodAnalysis = PeriodAnalysis.TrimEnd(" ")
            PeriodAnalysis = PeriodAnalysis.TrimEnd("n")
            PeriodAnalysis = PeriodAnalysis.TrimEnd("o")
            PeriodAnalysis = PeriodAnalysis.TrimEnd("i")
            PeriodAnalysis = PeriodAnalysis.TrimEnd("n")
            PeriodAnalysis = PeriodAnalysis.TrimEnd("U")
            PeriodAnalysis = PeriodAnalysis.TrimEnd(" ")
        Catch ex As Exception
        End Try

        DrilFileName = tabname
        GFName = "Period Analysis"
    End Function
End Class
