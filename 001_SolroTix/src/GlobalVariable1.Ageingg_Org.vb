Option Compare Text

Imports PRISAREX_PF.PrisaRexFunctionsModule
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Imports System.Net.Mail

Partial Public Class GlobalVariable1

    Public Shared Function Ageingg_Org() As String
        Dim Query As String = Nothing
        Dim SumOFResultQry As Double
        Dim constring As String
        Dim con As OleDbConnection
        Dim dc As OleDbCommand = Nothing
        Dim dr_r As OleDbDataReader
        If gREeCAATDemo = True Then
            constring = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            con = New OleDbConnection(constring)
        Else
            con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        con.Open()
        Try

            Dim qsumfname As String = "Select (sum(" & gReSecFld & ")) FROM [" & tabname & "]" & gReActualcond & " "
            dc = New OleDbCommand(qsumfname, con)
            dc.CommandType = CommandType.Text
            dr_r = dc.ExecuteReader
            While dr_r.Read
                If dr_r.Item(0) Is DBNull.Value Then
                    resultqry = 0
                Else
                    resultqry = dr_r.Item(0).ToString
                End If
            End While
            dr_r.Close()
            dc.Cancel()
        Finally
            con.Close()
        End Try

        Try
            SumOFResultQry = CDbl(resultqry)
        Catch ex As Exception
            SumOFResultQry = 0
        End Try

        Dim perdval1 As String
        perdval1 = ""
        perdval1 = gRePeriodType
        Dim words As String() = perdval1.Split(New [Char]() {","c})
        Dim MyList As List(Of String) = New List(Of String)(words)
        MyList.RemoveAll(Function(p) p = "")
        Dim lastPeriodIndex As Integer
        lastPeriodIndex = MyList.Count - 1
        Try
            gReGroupBy = gReGroupBy.TrimEnd(","c)
        Catch ex As Exception

        End Try
        Dim gReGroupByQryTootlTip As String = Nothing
        If gReGroupBy <> Nothing Then
            gReGroupByQry = Nothing
            Dim words2 As String() = gReGroupBy.Split(New [Char]() {","c})
            For dfg = 0 To words2.Count - 1 Step 1
                Dim GrpFrmName As String = words2.GetValue(dfg).ToString
                If gReSecFld = words2.GetValue(dfg).ToString Then
                    GrpFrmName = GrpFrmName.Replace("[", "")
                    GrpFrmName = GrpFrmName.Replace("]", "")
                    gReGroupByQryTootlTip = gReGroupByQryTootlTip + words2.GetValue(dfg).ToString + ",[Cnt_" + GrpFrmName + "1],"
                    gReGroupByQry = gReGroupByQry + words2.GetValue(dfg).ToString + ",(Count(isnull(" & words2.GetValue(dfg).ToString & "))) as [Cnt_" + GrpFrmName + "1],"
                Else
                    GrpFrmName = GrpFrmName.Replace("[", "")
                    GrpFrmName = GrpFrmName.Replace("]", "")
                    gReGroupByQryTootlTip = gReGroupByQryTootlTip + words2.GetValue(dfg).ToString + ",[Cnt_" + GrpFrmName + "],"
                    gReGroupByQry = gReGroupByQry + words2.GetValue(dfg).ToString + ",(Count(isnull(" & words2.GetValue(dfg).ToString & "))) as [Cnt_" + GrpFrmName + "],"
                End If
            Next
            gReGroupByQryTootlTip = gReGroupByQryTootlTip.TrimEnd(","c)
            gReGroupBy = gReGroupBy.TrimEnd(","c)
            Try
                gReGroupByQry = gReGroupByQry.TrimEnd(","c)
            Catch ex As Exception

            End Try

        End If

        Dim resultname As String
        resultname = gReSecFld
        resultname = resultname.TrimStart("[")
        resultname = resultname.TrimEnd("]")
        resultname = resultname.TrimStart("'")
        Dim Displayfld As String
        Displayfld = Nothing
        Try
            For i = 0 To gRESelFld_ToDis.Count - 1
                Displayfld = Displayfld + gRESelFld_ToDis.Item(i).ToString + ","
            Next
            Displayfld = Displayfld.TrimEnd(","c)
        Catch ex As Exception

        End Try


        If LCase(gReintFld) = "details" Then
            If gReGroupBy = Nothing Then

                Query = " Select " & Displayfld & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & MyList.Item(0) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & MyList.Item(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Union All "
                For i = 1 To MyList.Count - 1 Step 1
                    Query = Query & " Select " & Displayfld & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & MyList.Item(i) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & MyList.Item(i) & " and DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & MyList.Item(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Union All "

                Next
                Query = Query & "Select " & Displayfld & ", DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) >=" & MyList.Item(MyList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
            Else

                Query = " Select " & Displayfld & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & MyList.Item(0) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & MyList.Item(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Union All "
                For i = 1 To MyList.Count - 1 Step 1
                    Query = Query & " Select " & Displayfld & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, '" & MyList.Item(i) & "' as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) < " & MyList.Item(i) & " and DateDiff('d'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >= " & MyList.Item(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Union All "

                Next
                Query = Query & "Select " & Displayfld & " , DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgedDays, DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) as AgeInt from [" & tabname & "] where DateDiff('d'," & gReFirstFld & ", CDate('" & gReIncrVal & "')) >=" & MyList.Item(MyList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
            End If

        ElseIf LCase(gReintFld) = LCase("summary") Then

            If gReGroupBy = Nothing Then
                For i = 0 To MyList.Count - 2 Step 1

                    If SumOFResultQry = 0 Or SumOFResultQry = CDbl("0") Then
                        Query = Query & "SELECT 'Period " & i + 1 & " >= " & MyList.Item(i) & " and < " & MyList.Item(i + 1) & "' as Age_Period,  [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],'' as [PercentageOf" & resultname & "]   FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & MyList.Item(i) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & MyList.Item(i + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a  Union All "
                    Else
                        Query = Query & "SELECT 'Period " & i + 1 & " >= " & MyList.Item(i) & " and < " & MyList.Item(i + 1) & "' as Age_Period,  [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],((sum(" & gReSecFld & "))/" & SumOFResultQry.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & resultname & "]   FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & MyList.Item(i) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & MyList.Item(i + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a  Union All "
                    End If
                Next
            Else

                For i = 0 To MyList.Count - 2 Step 1

                    If SumOFResultQry = 0 Or SumOFResultQry = CDbl("0") Then
                        Query = Query & "SELECT 'Period " & i + 1 & " >= " & MyList.Item(i) & " and < " & MyList.Item(i + 1) & "' as Age_Period,  [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "] ," & gReGroupByQryTootlTip & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],'' as [PercentageOf" & resultname & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & MyList.Item(i) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & MyList.Item(i + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Group By " & gReGroupBy & " ) as a  Union All "
                    Else
                        Query = Query & "SELECT 'Period " & i + 1 & " >= " & MyList.Item(i) & " and < " & MyList.Item(i + 1) & "' as Age_Period,  [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "] ," & gReGroupByQryTootlTip & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],((sum(" & gReSecFld & "))/" & SumOFResultQry.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & resultname & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE (DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & MyList.Item(i) & " and DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & MyList.Item(i + 1) & ")" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Group By " & gReGroupBy & " ) as a  Union All "
                    End If
                Next

            End If

            If gReGroupBy = Nothing Then
                If SumOFResultQry = 0 Or SumOFResultQry = CDbl("0") Then
                    Query = Query & "SELECT 'Blanks' as Age_Period, [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],'' as [PercentageOf" & resultname & "]   FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a  Union All "
                Else
                    Query = Query & "SELECT 'Blanks' as Age_Period, [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],((sum(" & gReSecFld & "))/" & SumOFResultQry.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & resultname & "]   FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a  Union All "
                End If
            Else
                If SumOFResultQry = 0 Or SumOFResultQry = CDbl("0") Then
                    Query = Query & "SELECT 'Blanks' as Age_Period, [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "] ," & gReGroupByQryTootlTip & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],'' as [PercentageOf" & resultname & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Group By " & gReGroupBy & " ) as a  Union All "
                Else
                    Query = Query & "SELECT 'Blanks' as Age_Period, [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "] ," & gReGroupByQryTootlTip & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],((sum(" & gReSecFld & "))/" & SumOFResultQry.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & resultname & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE  isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Group By " & gReGroupBy & " ) as a  Union All "
                End If
            End If

            If gReGroupBy = Nothing Then
                If SumOFResultQry = 0 Or SumOFResultQry = CDbl("0") Then
                    Query = Query & "SELECT 'Lower Bound < " & MyList.Item(0) & "' as Age_Period, [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],'' as [PercentageOf" & resultname & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & MyList.Item(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a  Union All "
                Else
                    Query = Query & "SELECT 'Lower Bound < " & MyList.Item(0) & "' as Age_Period, [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],((sum(" & gReSecFld & "))/" & SumOFResultQry.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & resultname & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & MyList.Item(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a  Union All "
                End If
            Else
                If SumOFResultQry = 0 Or SumOFResultQry = CDbl("0") Then
                    Query = Query & "SELECT 'Lower Bound < " & MyList.Item(0) & "' as Age_Period, [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "] ," & gReGroupByQryTootlTip & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],'' as [PercentageOf" & resultname & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & MyList.Item(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Group By " & gReGroupBy & " ) as a  Union All "
                Else
                    Query = Query & "SELECT 'Lower Bound < " & MyList.Item(0) & "' as Age_Period, [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "] ," & gReGroupByQryTootlTip & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],((sum(" & gReSecFld & "))/" & SumOFResultQry.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & resultname & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) <" & MyList.Item(0) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Group By " & gReGroupBy & " ) as a  Union All "
                End If
            End If
            If gReGroupBy = Nothing Then
                If SumOFResultQry = 0 Or SumOFResultQry = CDbl("0") Then
                    Query = Query & "SELECT 'Upper Bound >= " & MyList.Item(MyList.Count - 1) & "' as Age_Period,  [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],'' as [PercentageOf" & resultname & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & MyList.Item(MyList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a "
                Else
                    Query = Query & "SELECT 'Upper Bound >= " & MyList.Item(MyList.Count - 1) & "' as Age_Period,  [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "]  FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],((sum(" & gReSecFld & "))/" & SumOFResultQry.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & resultname & "]   FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & MyList.Item(MyList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " ) as a "
                End If
            Else

                If SumOFResultQry = 0 Or SumOFResultQry = CDbl("0") Then
                    Query = Query & "SELECT 'Upper Bound >= " & MyList.Item(MyList.Count - 1) & "' as Age_Period,  [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "] ," & gReGroupByQryTootlTip & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],'' as [PercentageOf" & resultname & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & MyList.Item(MyList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Group By " & gReGroupBy & " ) as a "
                Else
                    Query = Query & "SELECT 'Upper Bound >= " & MyList.Item(MyList.Count - 1) & "' as Age_Period,  [Cnt_" & resultname & "],[Sum_" & resultname & "],[PercentageOf" & resultname & "] ," & gReGroupByQryTootlTip & " FROM  (select COUNT(isnull(" & gReSecFld & ")) as [Cnt_" & resultname & "],(sum(" & gReSecFld & ")) as [Sum_" & resultname & "],((sum(" & gReSecFld & "))/" & SumOFResultQry.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")*100 as [PercentageOf" & resultname & "] ," & gReGroupByQry & "  FROM [" & tabname & "] WHERE  DateDiff('y'," & gReFirstFld & ",CDate('" & gReIncrVal & "')) >=" & MyList.Item(MyList.Count - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " Group By " & gReGroupBy & " ) as a "
                End If
            End If

        End If
        Try
            Query = Query.TrimEnd(" "c)
            Query = Query.TrimEnd("l"c)
            Query = Query.TrimEnd("l"c)
            Query = Query.TrimEnd("A"c)
            Query = Query.TrimEnd(" "c)
            Query = Query.TrimEnd("n"c)
            Query = Query.TrimEnd("o"c)
            Query = Query.TrimEnd("i"c)
            Query = Query.TrimEnd("n"c)
            Query = Query.TrimEnd("U"c)
            Query = Query.TrimEnd(" "c)
        Catch ex As Exception

        End Try
        DrilFileName = tabname
        GFName = "Aging"
        Return Query

    End Function

End Class
