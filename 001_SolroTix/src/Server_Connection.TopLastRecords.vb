Option Compare Text

Imports System.Data.OleDb
Imports WINCER_PF


Partial Public Class Server_Connection

    Public Shared Function TopLastRecords() As String
        Dim strSQLstring As String = Nothing
        Try
            Dim strSortOrder As String = Nothing

            If gReIncrVal = "Top" Then
                strSortOrder = " Desc"
            ElseIf gReIncrVal = "Bottom" Then
                strSortOrder = " Asc"
            End If

            TopLast_Datatable.Columns.Clear()
            TopLast_Datatable.Clear()

            If TopLastGrpBy = "True" Then
                Try

                    If gReActualcond = Nothing Then
                    Else
                        gReActualcond = Replace(gReActualcond, "WHERE", "AND", 1, 1, CompareMethod.Binary)
                    End If

                    Dim strSelectFields As String = Nothing
                    Dim strFirstColumn As String = Nothing
                    If TopLastDistinct = "Distinct" Then
                        Try
                            For k = 0 To gRESelFld_ToDis.Count - 1
                                strSelectFields += "First([" & tabname & "].[" & gRESelFld_ToDis.Item(k).ToString & "]) As [" & gRESelFld_ToDis.Item(k).ToString & "],"
                            Next
                        Catch ex As Exception
                        End Try
                        strSelectFields = strSelectFields.TrimEnd(",")
                        strFirstColumn = "[" & tabname & "]." & gReFirstFld & ""
                    Else
                        Try
                            For k = 0 To gRESelFld_ToDis.Count - 1
                                strSelectFields += "[" & gRESelFld_ToDis.Item(k).ToString & "],"
                            Next
                            strSelectFields = strSelectFields.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                    End If

                    Using objConnection As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        objConnection.Open()

                        ' Grouping code begin
                        If gCFTopLastOptions = "Details" Then
                            For iBound = 0 To gUpperBound.Count - 1
                                processThread.Show("Grouping """ & gUpperBound.Item(iBound).ToString & """ related data...Please Wait")

                                If TopLastDistinct = "Distinct" Then
                                    strSQLstring = "SELECT Top " & gReMaxVal & " " & strSelectFields & " FROM [" & tabname & "] Where [" & tabname & "].[" & gReMinVal & "] = '" & gUpperBound.Item(iBound).ToString.Replace("'", "''") & "' " & gReActualcond & " Group By " & strFirstColumn & ",[" & tabname & "].[" & gReMinVal & "] Order By [" & tabname & "].[" & gReMinVal & "]," & strFirstColumn & " " & strSortOrder & ""
                                Else
                                    strSQLstring = "SELECT Top " & gReMaxVal & " " & strSelectFields & " FROM [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound.Item(iBound).ToString.Replace("'", "''") & "' " & gReActualcond & " Order By " & gReMinVal & "," & gReFirstFld & " " & strSortOrder & ""
                                End If

                                Dim myDataSet As New DataSet
                                Dim da As New OleDbDataAdapter(strSQLstring, objConnection)

                                da.Fill(myDataSet, "MyTable")

                                If IsNothing(TopLast_Datatable) Then
                                    TopLast_Datatable = myDataSet.Tables(0)
                                Else
                                    TopLast_Datatable.Merge(myDataSet.Tables(0))
                                End If

                                EndProgressBar()
                            Next
                        ElseIf gCFTopLastOptions = "Summary" Then

                            For iBound = 0 To gUpperBound.Count - 1
                                processThread.Show("Grouping """ & gUpperBound.Item(iBound).ToString & """ related data...Please Wait")
                                strSQLstring = "Select Top " & gReMaxVal & " " & "" & gReMinVal & "," & gReFirstFld & ", Count(" & gReFirstFld & ") As NumberOfOccurrence From [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound.Item(iBound).ToString.Replace("'", "''") & "' " & gReActualcond & " Group By " & gReMinVal & "," & gReFirstFld & " Having (Count(" & gReFirstFld & ")>=1) Order By " & gReMinVal & ", " & gReFirstFld & " " & strSortOrder & ""
                                Dim myDataSet As New DataSet
                                Dim da As New OleDbDataAdapter(strSQLstring, objConnection)

                                da.Fill(myDataSet, "MyTable")

                                If IsNothing(TopLast_Datatable) Then
                                    TopLast_Datatable = myDataSet.Tables(0)
                                Else
                                    TopLast_Datatable.Merge(myDataSet.Tables(0))
                                End If

                                EndProgressBar()

                            Next
                        End If
                    End Using
                Catch ex As Exception
                    strSQLstring = Nothing
                    TopLast_Datatable.Clear()
                End Try
                ' Grouping code end

            Else
                Dim strSelectFields As String = Nothing
                Dim strFirstColumn As String = Nothing
                If TopLastDistinct = "Distinct" Then
                    Try
                        For k = 0 To gRESelFld_ToDis.Count - 1
                            strSelectFields += "First([" & tabname & "].[" & gRESelFld_ToDis.Item(k).ToString & "]) as [" & gRESelFld_ToDis.Item(k).ToString & "],"
                        Next
                    Catch ex As Exception
                    End Try
                    strSelectFields = strSelectFields.TrimEnd(",")
                    strFirstColumn = "[" & tabname & "]." & gReFirstFld & ""
                Else
                    Try
                        For k = 0 To gRESelFld_ToDis.Count - 1
                            strSelectFields += "[" & gRESelFld_ToDis.Item(k).ToString & "],"
                        Next
                        strSelectFields = strSelectFields.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                End If

                If gCFTopLastOptions = "Details" Then
                    If TopLastDistinct = "Distinct" Then
                        strSQLstring = "SELECT Top " & gReMaxVal & " " & strSelectFields & " FROM [" & tabname & "]  " & gReActualcond & " Group by " & strFirstColumn & " Order By " & strFirstColumn & "" & strSortOrder & ""
                    Else
                        strSQLstring = " SELECT Top " & gReMaxVal & " " & strSelectFields & " FROM [" & tabname & "] " & gReActualcond & " ORDER BY " & gReFirstFld & " " & strSortOrder & ""
                    End If

                ElseIf gCFTopLastOptions = "Summary" Then
                    strSQLstring = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfOccurrence  FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " " & strSortOrder & ""
                End If
            End If
        Catch ex As Exception
        End Try
        Return strSQLstring
    End Function
    Public Shared Function Ageing() As String
        Dim strsql As String = Nothing
        Dim dblTotal As Double
        Dim sumsql = "Select cast(sum(" & gReSecFld & ") as bigint) FROM [" & Svr_gReTblNo & "] " & gReActualcond
        Dim dr As IDataReader = ExecuteReader(sumsql, CommandType.Text, Nothing)

        Try
            While dr.Read
                If Not IsDBNull(dr(0)) Then dblTotal = dr(0)
            End While
        Finally
            dr.Close()
        End Try
        Dim list As String = ""

        list = gRePeriodType

        Dim words() As String = list.Split(New Char() {","c})
        Dim list1 As List(Of String) = New List(Of String)(words)

        list1.RemoveAll(Function(p) p = "")
        Dim i As Integer
        Dim intLastIndex As Integer = list1.Count - 1
        Dim strAliasSecField As String

        Try
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception
        End Try
        Dim strGroupByAges As String = Nothing
        If gReGroupBy = Nothing Then
        Else
            gReGroupByQry = Nothing
            Dim strArrGroup() As String = gReGroupBy.Split(",")
            For iAgeg = 0 To strArrGroup.Count - 1
                Dim strAgeGrp As String = strArrGroup.GetValue(iAgeg).ToString()
                If gReSecFld = strArrGroup.GetValue(iAgeg).ToString() Then
                    strAgeGrp = strAgeGrp.Replace("[", "")
                    strAgeGrp = strAgeGrp.Replace("]", "")
                    strGroupByAges += strArrGroup.GetValue(iAgeg).ToString() & ",[Cnt_" & strAgeGrp & "1],"
                    gReGroupByQry += strArrGroup.GetValue(iAgeg).ToString() & ",(Count(isnull(" & strArrGroup.GetValue(iAgeg).ToString() & ",0))) as [Cnt_" & strAgeGrp & "1],"
                Else
                    strAgeGrp = strAgeGrp.Replace("[", "")
                    strAgeGrp = strAgeGrp.Replace("]", "")
                    strGroupByAges += strArrGroup.GetValue(iAgeg).ToString() & ",[Cnt_" & strAgeGrp & "],"
                    gReGroupByQry += strArrGroup.GetValue(iAgeg).ToString() & ",(Count(isnull(" & strArrGroup.GetValue(iAgeg).ToString() & ",0))) as [Cnt_" & strAgeGrp & "],"
                End If
            Next
            strGroupByAges = strGroupByAges.TrimEnd(",")
            gReGroupBy = gReGroupBy.TrimEnd(",")
            Try
                gReGroupByQry = gReGroupByQry.TrimEnd(",")
            Catch ex As Exception
            End Try
        End If
        strAliasSecField = gReSecFld
        strAliasSecField = strAliasSecField.TrimStart("[")
        strAliasSecField = strAliasSecField.TrimEnd("]")
        strAliasSecField = strAliasSecField.TrimStart("'")
        Try
            gReFirstFld = gReFirstFld.TrimStart("[")
            gReFirstFld = gReFirstFld.TrimEnd("]")
        Catch ex As Exception
        End Try
        If LCase(gReintFld) = "details" Then
            strsql = "Select " & AddSQLQuotes(GetCurrentFileFIeldsWithoutSC_NO()) & _
            ",DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) as AgedDays,case"
            For i = 0 To list1.Count - 2
                strsql = strsql + " When  DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) < " & list1(i) & " then '" & list1(i) & "'"
            Next
            strsql = strsql & " end as AgeInt from [" & Svr_gReTblNo & "] " & gReActualcond
        ElseIf LCase(gReintFld) = LCase("summary") Then
            Dim i1 As Integer = 0
            Dim secfld As String = Nothing
            If gReGroupBy = Nothing Then
                For i = 0 To list1.Count - 2
                    strsql = strsql & "SELECT 'Period " & i + 1 & " >= " & list1(i) & " and < " & list1(i + 1) & "' as Age_Period, " & "" & " [Cnt_" & strAliasSecField & "],[Sum_" & strAliasSecField & "],[PercentageOf" & strAliasSecField & "] " & "" & " FROM  (select COUNT(isnull(" & gReSecFld & ",1)) as [Cnt_" & strAliasSecField & "],cast(sum(" & gReSecFld & ") as bigint) as [Sum_" & strAliasSecField & "],(cast(sum(" & gReSecFld & ") as decimal(31,5))/nullif(" & dblTotal & ",0))*100 as [PercentageOf" & strAliasSecField & "]   FROM [" & Svr_gReTblNo & "] WHERE DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) >=" & list1(i) & " and (DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) <" & list1(i + 1) & ")" & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " ) as a   Union All "
                Next
            Else
                For i = 0 To list1.Count - 2
                    strsql = strsql & "SELECT 'Period " & i + 1 & " >= " & list1(i) & " and < " & list1(i + 1) & "' as Age_Period, " & "" & " [Cnt_" & strAliasSecField & "],[Sum_" & strAliasSecField & "],[PercentageOf" & strAliasSecField & "] ," & strGroupByAges & "" & " FROM  (select COUNT(isnull(" & gReSecFld & ",1)) as [Cnt_" & strAliasSecField & "],cast(sum(" & gReSecFld & ") as bigint) as [Sum_" & strAliasSecField & "],(cast(sum(" & gReSecFld & ") as decimal(31,5))/nullif(" & dblTotal & ",0))*100 as [PercentageOf" & strAliasSecField & "] ," & gReGroupByQry & "  FROM [" & Svr_gReTblNo & "] WHERE DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) >=" & list1(i) & " and (DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) <" & list1(i + 1) & ")" & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "Group By " & gReGroupBy & " ) as a   Union All "
                Next
            End If

            If gReGroupBy = Nothing Then
                strsql = strsql & "SELECT 'Lower Bound < " & list1(0) & "' as Age_Period," & " " & "[Cnt_" & strAliasSecField & "],[Sum_" & strAliasSecField & "],[PercentageOf" & strAliasSecField & "] " & "" & " FROM  (select COUNT(isnull(" & gReSecFld & ",1)) as [Cnt_" & strAliasSecField & "],cast(sum(" & gReSecFld & ") as bigint) as [Sum_" & strAliasSecField & "],(cast(sum(" & gReSecFld & ") as decimal(31,5))/nullif(" & dblTotal & ",0))*100 as [PercentageOf" & strAliasSecField & "]   FROM [" & Svr_gReTblNo & "] WHERE  ([" & gReFirstFld & "] IS NULL OR DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) <" & list1(0) & ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " ) as a  Union All "
            Else
                strsql = strsql & "SELECT 'Lower Bound < " & list1(0) & "' as Age_Period," & " " & "[Cnt_" & strAliasSecField & "],[Sum_" & strAliasSecField & "],[PercentageOf" & strAliasSecField & "] ," & strGroupByAges & "" & " FROM  (select COUNT(isnull(" & gReSecFld & ",1)) as [Cnt_" & strAliasSecField & "],cast(sum(" & gReSecFld & ") as bigint) as [Sum_" & strAliasSecField & "],(cast(sum(" & gReSecFld & ") as decimal(31,5))/nullif(" & dblTotal & ",0))*100 as [PercentageOf" & strAliasSecField & "] ," & gReGroupByQry & "  FROM [" & Svr_gReTblNo & "] WHERE  ([" & gReFirstFld & "] IS NULL OR DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) <" & list1(0) & ") " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "Group By " & gReGroupBy & " ) as a  Union All "
            End If

            If gReGroupBy = Nothing Then
                strsql = strsql & "SELECT 'Upper Bound >= " & list1(list1.Count - 1) & "' as Age_Period, " & " [Cnt_" & strAliasSecField & "],[Sum_" & strAliasSecField & "],[PercentageOf" & strAliasSecField & "]  FROM  (select COUNT(isnull(" & gReSecFld & ",1)) as [Cnt_" & strAliasSecField & "],cast(sum(" & gReSecFld & ") as bigint) as " & "[Sum_" & strAliasSecField & "],(cast(sum(" & gReSecFld & ") as decimal(31,5))/nullif(" & dblTotal & ",0))*100 as [PercentageOf" & strAliasSecField & "]   FROM [" & Svr_gReTblNo & "] WHERE  DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) >=" & list1(list1.Count - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " ) as a "
            Else
                strsql = strsql & "SELECT 'Upper Bound >= " & list1(list1.Count - 1) & "' as Age_Period, " & " [Cnt_" & strAliasSecField & "],[Sum_" & strAliasSecField & "],[PercentageOf" & strAliasSecField & "] ," & strGroupByAges & "" & " FROM  (select COUNT(isnull(" & gReSecFld & ",1)) as [Cnt_" & strAliasSecField & "],cast(sum(" & gReSecFld & ") as bigint) as " & "[Sum_" & strAliasSecField & "],(cast(sum(" & gReSecFld & ") as decimal(31,5))/nullif(" & dblTotal & ",0))*100 as [PercentageOf" & strAliasSecField & "] ," & gReGroupByQry & "  FROM [" & Svr_gReTblNo & "] WHERE  DateDiff(" & """d""" & "," & gReFirstFld & ",convert(datetime,'" & gReIncrVal & "',106)) >=" & list1(list1.Count - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "Group By " & gReGroupBy & " ) as a "
            End If

        End If
        Return strsql.ToString()

    End Function
End Class
