Option Compare Text

Imports System.Text.RegularExpressions

Imports System.Data.OleDb
Imports System.Net.Mail
Imports WINCER_Tab



Partial Public Class GlobalVariable1
    '--------------For Ageing---------------

    Public Shared Function Ageingg() As String
        Dim query As String = Nothing
        Dim totalAmt As Double
        Dim con As OleDbConnection
        If gREeCAATDemo Then
            con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        con.Open()
        Try
            Dim sumQry As String = "Select (sum(" & gReSecFld & ")) FROM [" & tabname & "]" & gReActualcond & " "
            Dim cmd As New OleDbCommand(sumQry, con)
            cmd.CommandType = CommandType.Text
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            While reader.Read()
                If reader(0) Is DBNull.Value Then
                    resultqry = 0
                Else
                    resultqry = reader(0).ToString()
                End If
            End While
            reader.Close()
            cmd.Cancel()
        Finally
            con.Close()
        End Try

        Dim periodText As String
        Dim periodArr As String()
        Dim periodList As List(Of String)
        Dim idx As Integer
        Dim lastIdx As Integer
        Dim groupCols As String
        Dim fieldName As String
        Dim selCols As String

        Try
            totalAmt = CDbl(resultqry)
        Catch ex As Exception
            totalAmt = 0
        End Try

        periodText = ""
        periodText = gRePeriodType
        periodArr = periodText.Split(","c)
        periodList = New List(Of String)(periodArr)
        periodList.RemoveAll(Function(p) p = "")
        lastIdx = periodList.Count - 1

        Try
            gReGroupBy = gReGroupBy.TrimEnd(","c)
        Catch ex As Exception
        End Try

        groupCols = Nothing
        If gReGroupBy <> Nothing Then
            gReGroupByQry = Nothing
            Dim groupParts As String() = gReGroupBy.Split(","c)
            For gi As Integer = 0 To groupParts.Count() - 1
                Dim part As String = groupParts.GetValue(gi).ToString()
                If gReSecFld = groupParts.GetValue(gi).ToString() Then
                    part = part.Replace("[", "")
                    part = part.Replace("]", "")
                    groupCols = groupCols & groupParts.GetValue(gi).ToString() & ","
                    gReGroupByQry = gReGroupByQry & groupParts.GetValue(gi).ToString() & ","
                Else
                    part = part.Replace("[", "")
                    part = part.Replace("]", "")
                    groupCols = groupCols & groupParts.GetValue(gi).ToString() & ","
                    gReGroupByQry = gReGroupByQry & groupParts.GetValue(gi).ToString() & ","
                End If
            Next
            groupCols = groupCols.TrimEnd(","c)
            gReGroupBy = gReGroupBy.TrimEnd(","c)
            Try
                gReGroupByQry = gReGroupByQry.TrimEnd(","c)
            Catch ex As Exception
            End Try
        End If

        fieldName = gReSecFld
        fieldName = fieldName.TrimStart("["c)
        fieldName = fieldName.TrimEnd("]"c)
        fieldName = fieldName.TrimStart("'"c)

        selCols = Nothing
        Try
            For ku As Integer = 0 To gRESelFld_ToDis.Count - 1
                selCols = selCols & gRESelFld_ToDis(ku).ToString() & ","
            Next
            selCols = selCols.TrimEnd(","c)
        Catch ex As Exception
        End Try

        If LCase(gReintFld) = "details" Then
            If gReGroupBy = Nothing Then
                query = " Select " & selCols & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & periodList(0) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & periodList(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Union All "
                For idx = 1 To periodList.Count - 1
                    query = query & " Select " & selCols & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & periodList(idx) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & periodList(idx) & " and DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & periodList(idx - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Union All "
                Next
                query = query & "Select " & selCols & ", DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) >=" & periodList(periodList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " "
            Else
                query = " Select " & selCols & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & periodList(0) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & periodList(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Union All "
                For idx = 1 To periodList.Count - 1
                    query = query & " Select " & selCols & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & periodList(idx) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & periodList(idx) & " and DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & periodList(idx - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Union All "
                Next
                query = query & "Select " & selCols & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) >=" & periodList(periodList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " "
            End If
        ElseIf LCase(gReintFld) = LCase("summary") Then
            If gReGroupBy = Nothing Then
                For idx = 0 To periodList.Count - 2
                    If totalAmt = 0 Or totalAmt = CDbl("0") Then
                        query = query & "SELECT 'Period " & CStr(idx + 1) & " >= " & periodList(idx) & " and < " & periodList(idx + 1) & "' as Age_Period,  [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],'' as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & periodList(idx) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & periodList(idx + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " ) as a  Union All "
                    Else
                        query = query & "SELECT 'Period " & CStr(idx + 1) & " >= " & periodList(idx) & " and < " & periodList(idx + 1) & "' as Age_Period,  [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],((sum(" & gReSecFld & "))/" & totalAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & periodList(idx) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & periodList(idx + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " ) as a  Union All "
                    End If
                Next
            Else
                For idx = 0 To periodList.Count - 2
                    If totalAmt = 0 Or totalAmt = CDbl("0") Then
                        query = query & "SELECT 'Period " & CStr(idx + 1) & " >= " & periodList(idx) & " and < " & periodList(idx + 1) & "' as Age_Period, " & groupCols & ", [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select " & gReGroupByQry & ",COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],'' as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & periodList(idx) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & periodList(idx + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Group By " & gReGroupBy & " ) as a  Union All "
                    Else
                        query = query & "SELECT 'Period " & CStr(idx + 1) & " >= " & periodList(idx) & " and < " & periodList(idx + 1) & "' as Age_Period, " & groupCols & ", [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select " & gReGroupByQry & ",COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],((sum(" & gReSecFld & "))/" & totalAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & periodList(idx) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & periodList(idx + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Group By " & gReGroupBy & " ) as a  Union All "
                    End If
                Next
            End If

            If gReGroupBy = Nothing Then
                If totalAmt = 0 Or totalAmt = CDbl("0") Then
                    query = query & "SELECT 'Blanks' as Age_Period, [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],'' as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " ) as a  Union All "
                Else
                    query = query & "SELECT 'Blanks' as Age_Period, [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],((sum(" & gReSecFld & "))/" & totalAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " ) as a  Union All "
                End If
            Else
                If totalAmt = 0 Or totalAmt = CDbl("0") Then
                    query = query & "SELECT 'Blanks' as Age_Period," & groupCols & ", [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select " & gReGroupByQry & ",COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],'' as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Group By " & gReGroupBy & " ) as a  Union All "
                Else
                    query = query & "SELECT 'Blanks' as Age_Period," & groupCols & ", [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select " & gReGroupByQry & ",COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],((sum(" & gReSecFld & "))/" & totalAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Group By " & gReGroupBy & " ) as a  Union All "
                End If
            End If

            If gReGroupBy = Nothing Then
                If totalAmt = 0 Or totalAmt = CDbl("0") Then
                    query = query & "SELECT 'Lower Bound < " & periodList(0) & "' as Age_Period, [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],'' as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & periodList(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " ) as a  Union All "
                Else
                    query = query & "SELECT 'Lower Bound < " & periodList(0) & "' as Age_Period, [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],((sum(" & gReSecFld & "))/" & totalAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & periodList(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " ) as a  Union All "
                End If
            Else
                If totalAmt = 0 Or totalAmt = CDbl("0") Then
                    query = query & "SELECT 'Lower Bound < " & periodList(0) & "' as Age_Period," & groupCols & ", [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select " & gReGroupByQry & ",COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],'' as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & periodList(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Group By " & gReGroupBy & " ) as a  Union All "
                Else
                    query = query & "SELECT 'Lower Bound < " & periodList(0) & "' as Age_Period," & groupCols & ", [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select " & gReGroupByQry & ",COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],((sum(" & gReSecFld & "))/" & totalAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & periodList(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Group By " & gReGroupBy & " ) as a  Union All "
                End If
            End If

            If gReGroupBy = Nothing Then
                If totalAmt = 0 Or totalAmt = CDbl("0") Then
                    query = query & "SELECT 'Upper Bound >= " & periodList(periodList.Count - 1) & "' as Age_Period,  [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],'' as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & periodList(periodList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " ) as a "
                Else
                    query = query & "SELECT 'Upper Bound >= " & periodList(periodList.Count - 1) & "' as Age_Period,  [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],((sum(" & gReSecFld & "))/" & totalAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & periodList(periodList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " ) as a "
                End If
            Else
                If totalAmt = 0 Or totalAmt = CDbl("0") Then
                    query = query & "SELECT 'Upper Bound >= " & periodList(periodList.Count - 1) & "' as Age_Period, " & groupCols & ", [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select " & gReGroupByQry & ",COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],'' as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & periodList(periodList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Group By " & gReGroupBy & " ) as a "
                Else
                    query = query & "SELECT 'Upper Bound >= " & periodList(periodList.Count - 1) & "' as Age_Period, " & groupCols & ", [Cnt_" & fieldName & "],[Sum_" & fieldName & "],[PercentageOf" & fieldName & "]  FROM  (select " & gReGroupByQry & ",COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & fieldName & "],(sum(" & gReSecFld & ")) as [Sum_" & fieldName & "],((sum(" & gReSecFld & "))/" & totalAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & fieldName & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & periodList(periodList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " Group By " & gReGroupBy & " ) as a "
                End If
            End If
        End If

        Try
            query = query.TrimEnd(" "c)
            query = query.TrimEnd("l"c)
            query = query.TrimEnd("l"c)
            query = query.TrimEnd("A"c)
            query = query.TrimEnd(" "c)
            query = query.TrimEnd("n"c)
            query = query.TrimEnd("o"c)
            query = query.TrimEnd("i"c)
            query = query.TrimEnd("n"c)
            query = query.TrimEnd("U"c)
            query = query.TrimEnd(" "c)
        Catch ex As Exception
        End Try

        DrilFileName = tabname
        GFName = "Aging"
        Return query
    End Function

End Class
