Option Compare Text

Imports System.Data.OleDb

Partial Public Class GlobalVariable1

    Public Shared Function TopLastRecords_1() As String
        Dim ssql As String = Nothing

        Try

            If TopLastGrpBy = "True" Then
                Dim strSelfield As String
                strSelfield = Nothing
                Try
                    'For Populating the Selected Field

                    For ii As Integer = 0 To gRESelFld_ToDis.Count - 1
                        strSelfield = strSelfield & "[" & gRESelFld_ToDis.Item(ii).ToString & "],"
                    Next
                    strSelfield = strSelfield.TrimEnd(",")

                Catch ex1 As Exception

                End Try

                If gCFTopLastOptions = "Details" Then
                    If gReIncrVal = "Bottom" Then

                    ElseIf gReIncrVal = "Top" Then
                        For i As Integer = 0 To gUpperBound.Count - 1
                            ssql = ssql & "SELECT Top " & gReMaxVal & " " & strSelfield & " FROM [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound(i).ToString.Replace("'", "''") & "' " & Strings.Replace(gReActualcond, "WHERE", "AND", 1, 1, CompareMethod.Text) & " Union All "
                        Next
                        ssql = ssql.TrimEnd(" ")
                        ssql = ssql.TrimEnd("l")
                        ssql = ssql.TrimEnd("l")
                        ssql = ssql.TrimEnd("A")
                        ssql = ssql.TrimEnd(" ")
                        ssql = ssql.TrimEnd("n")
                        ssql = ssql.TrimEnd("o")
                        ssql = ssql.TrimEnd("i")
                        ssql = ssql.TrimEnd("n")
                        ssql = ssql.TrimEnd("U")
                        ssql = ssql.TrimEnd(" ")
                        ssql = "Select * From (" & ssql & ") Temp Order By " & gReMinVal & "," & gReFirstFld & " Asc"
                    End If
                ElseIf gCFTopLastOptions = "Summary" Then

                    If gReIncrVal = "Bottom" Then
                        For i As Integer = 0 To gUpperBound.Count - 1
                            ssql = ssql & "Select Top " & gReMaxVal & " " & gReMinVal & "," & gReFirstFld & ", Count(" & gReFirstFld & ") As NumberOfOccurrence From [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound(i).ToString.Replace("'", "''") & "' Group By " & gReMinVal & "," & gReFirstFld & " Having (Count(" & gReFirstFld & ")>=1) Union All "
                        Next
                        ssql = ssql.TrimEnd(" ")
                        ssql = ssql.TrimEnd("l")
                        ssql = ssql.TrimEnd("l")
                        ssql = ssql.TrimEnd("A")
                        ssql = ssql.TrimEnd(" ")
                        ssql = ssql.TrimEnd("n")
                        ssql = ssql.TrimEnd("o")
                        ssql = ssql.TrimEnd("i")
                        ssql = ssql.TrimEnd("n")
                        ssql = ssql.TrimEnd("U")
                        ssql = ssql.TrimEnd(" ")
                        ssql = "Select * From (" & ssql & ") Temp1 Order By " & gReMinVal & ", " & gReFirstFld & " Desc"

                    ElseIf gReIncrVal = "Top" Then
                        For i As Integer = 0 To gUpperBound.Count - 1
                            ssql = ssql & "Select Top " & gReMaxVal & " " & gReMinVal & "," & gReFirstFld & ", Count(" & gReFirstFld & ") As NumberOfOccurrence From [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound(i).ToString.Replace("'", "''") & "' Group By " & gReMinVal & "," & gReFirstFld & " Having (Count(" & gReFirstFld & ")>=1) Union All "
                        Next
                        ssql = ssql.TrimEnd(" ")
                        ssql = ssql.TrimEnd("l")
                        ssql = ssql.TrimEnd("l")
                        ssql = ssql.TrimEnd("A")
                        ssql = ssql.TrimEnd(" ")
                        ssql = ssql.TrimEnd("n")
                        ssql = ssql.TrimEnd("o")
                        ssql = ssql.TrimEnd("i")
                        ssql = ssql.TrimEnd("n")
                        ssql = ssql.TrimEnd("U")
                        ssql = ssql.TrimEnd(" ")
                        ssql = "Select * From (" & ssql & ") Temp1 Order By " & gReMinVal & ", " & gReFirstFld & " Asc"

                    End If
                End If

                Return ssql

            Else

                Dim strselectfield As String
                Dim strSelfield As String
                Dim strfinal_selectfields As String

                strSelfield = Nothing

                strselectfield = Nothing
                strfinal_selectfields = Nothing

                If TopLastDistinct = "Distinct" Then
                    Try
                        For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                            strselectfield = strselectfield & "First([" & tabname & "].[" & gRESelFld_ToDis.Item(i).ToString & "]) as [" & gRESelFld_ToDis.Item(i).ToString & "],"
                        Next
                    Catch ex As Exception

                    End Try
                    strselectfield = strselectfield.TrimEnd(",")
                    strfinal_selectfields = "[" & tabname & "]." & gReFirstFld & "" 'if Grouping is not Done then final select field is determined here
                    If gReGroupBy = Nothing Then
                        ssql = "SELECT Top " & gReMaxVal & " " & strselectfield & " FROM [" & tabname & "]  " & gReActualcond & " Group by " & strfinal_selectfields & " Order By " & strfinal_selectfields & If(gReIncrVal = "Bottom", " Desc", " Asc") & ""

                    End If

                    Return ssql.ToString
                Else
                    Try
                        For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                            strSelfield = strSelfield & "[" & gRESelFld_ToDis.Item(i).ToString & "],"

                        Next
                        strSelfield = strSelfield.TrimEnd(",")

                    Catch ex As Exception

                    End Try

                    If gReGroupBy = Nothing Then
                        If gCFTopLastOptions = "Details" Then
                            If gReIncrVal = "Bottom" Then
                                ssql = " SELECT Top " & gReMaxVal & " " & strSelfield & "  FROM [" & tabname & "] " & gReActualcond & " ORDER BY " & gReFirstFld & " Desc  "
                            ElseIf gReIncrVal = "Top" Then
                                ssql = " SELECT " & TopLastDistinct & " Top " & gReMaxVal & " " & strSelfield & "  FROM [" & tabname & "] " & gReActualcond & " ORDER BY " & gReFirstFld & " Asc "
                            End If

                        ElseIf gCFTopLastOptions = "Summary" Then

                            If gReIncrVal = "Bottom" Then
                                ssql = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfOccurrence " & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " Desc "
                            ElseIf gReIncrVal = "Top" Then
                                ssql = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfOccurrence " & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " Asc "
                            End If

                        End If

                    Else
                        If gCFTopLastOptions = "Details" Then
                            If gReIncrVal = "Bottom" Then
                                ssql = " SELECT Top " & gReMaxVal & " " & strSelfield & "  FROM [" & tabname & "] " & gReActualcond & " GROUP BY " & gReGroupBy & "," & gReFirstFld & " ORDER BY " & gReFirstFld & " Desc  "

                            ElseIf gReIncrVal = "Top" Then
                                ssql = " SELECT Top " & gReMaxVal & " " & strSelfield & "  FROM [" & tabname & "] " & gReActualcond & " GROUP BY " & gReGroupBy & "," & gReFirstFld & " ORDER BY " & gReFirstFld & " Asc "

                            End If

                        ElseIf gCFTopLastOptions = "Summary" Then
                            If gReIncrVal = "Bottom" Then
                                ssql = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfOccurrence " & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReGroupBy & "," & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " Desc "
                            ElseIf gReIncrVal = "Top" Then
                                ssql = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfOccurrence " & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReGroupBy & "," & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " Asc "
                            End If
                        End If
                    End If


                End If

            End If

        Catch ex As Exception

        End Try
        Return ssql
    End Function


    Public Shared Function TopLastRecords() As String

        Dim final_query As String = Nothing
        Try
            Dim orderby As String = Nothing
            If gReIncrVal = "Top" Then
                orderby = " Desc"

            ElseIf gReIncrVal = "Bottom" Then
                orderby = " Asc"
            End If
            TopLast_Datatable.Columns.Clear()
            TopLast_Datatable.Clear()
            final_query = Nothing

            If TopLastGrpBy = "True" Then
                Try
                    If gReActualcond = Nothing Then
                    Else
                        gReActualcond = If(LTrim(gReActualcond) Like "WHERE *", " AND " & Mid(LTrim(gReActualcond), 7), gReActualcond)
                    End If

                    Dim strSelfield As String = Nothing
                    Dim strfinal_selectfields As String = Nothing


                    If TopLastDistinct = "Distinct" Then
                        Try
                            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                                strSelfield = strSelfield & "First([" & tabname & "].[" & gRESelFld_ToDis.Item(i).ToString & "]) As [" & gRESelFld_ToDis.Item(i).ToString & "],"
                            Next

                        Catch ex As Exception

                        End Try
                        strSelfield = strSelfield.TrimEnd(",")
                        strfinal_selectfields = "[" & tabname & "]." & gReFirstFld & ""
                    Else
                        Try
                            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                                strSelfield = strSelfield & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
                            Next
                            strSelfield = strSelfield.TrimEnd(",")

                        Catch ex As Exception

                        End Try

                    End If
                    Using con As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                    con.Open()


                    If gCFTopLastOptions = "Details" Then
                        For sa As Integer = 0 To gUpperBound.Count - 1
                            WINCER_PF.processThread.Show("Grouping """ & gUpperBound(sa).ToString & """ related data...Please Wait")

                            If TopLastDistinct = "Distinct" Then
                                final_query = "SELECT Top " & gReMaxVal & " " & strSelfield & " FROM [" & tabname & "] Where [" & tabname & "].[" & gReMinVal & "] = '" & gUpperBound(sa).ToString.Replace("'", "''") & "' " & gReActualcond & " Group By " & strfinal_selectfields & ",[" & tabname & "].[" & gReMinVal & "] Order By [" & tabname & "].[" & gReMinVal & "]," & strfinal_selectfields & " " & orderby & ""
                            Else
                                final_query = "SELECT Top " & gReMaxVal & " " & strSelfield & " FROM [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound(sa).ToString.Replace("'", "''") & "' " & gReActualcond & " Order By " & gReMinVal & "," & gReFirstFld & " " & orderby & ""
                            End If

                            Dim ds As New DataSet
                            Dim data As New OleDbDataAdapter(final_query, con)
                            data.Fill(ds, "MyTable")
                            If IsNothing(TopLast_Datatable) Then
                                TopLast_Datatable = ds.Tables(0)
                            Else
                                TopLast_Datatable.Merge(ds.Tables(0))
                            End If
                            EndProgressBar()
                        Next


                    ElseIf gCFTopLastOptions = "Summary" Then
                        For sa As Integer = 0 To gUpperBound.Count - 1
                            WINCER_PF.processThread.Show("Grouping """ & gUpperBound(sa).ToString & """ related data...Please Wait")
                            final_query = "Select Top " & gReMaxVal & " " & gReMinVal & "," & gReFirstFld & ", Count(" & gReFirstFld & ") As NumberOfOccurrence From [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound(sa).ToString.Replace("'", "''") & "' " & gReActualcond & " Group By " & gReMinVal & "," & gReFirstFld & " Having (Count(" & gReFirstFld & ")>=1) Order By " & gReMinVal & ", " & gReFirstFld & " " & orderby & ""
                            Dim ds As New DataSet
                            Dim data As New OleDbDataAdapter(final_query, con)
                            data.Fill(ds, "MyTable")
                            If IsNothing(TopLast_Datatable) Then
                                TopLast_Datatable = ds.Tables(0)
                            Else
                                TopLast_Datatable.Merge(ds.Tables(0))
                            End If
                            EndProgressBar()

                        Next

                    End If
                    End Using

                Catch ex As Exception
                    TopLast_Datatable.Clear()
                    TopLast_Datatable.Columns.Clear()
                    final_query = Nothing
                End Try

            Else
                Dim strselectfield As String
                Dim strfinal_selectfields As String

                final_query = Nothing

                strselectfield = Nothing
                strfinal_selectfields = Nothing

                If TopLastDistinct = "Distinct" Then
                    Try
                        For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                            strselectfield = strselectfield & "First([" & tabname & "].[" & gRESelFld_ToDis.Item(i).ToString & "]) as [" & gRESelFld_ToDis.Item(i).ToString & "],"

                        Next
                    Catch ex As Exception

                    End Try
                    strselectfield = strselectfield.TrimEnd(",")
                    strfinal_selectfields = "[" & tabname & "]." & gReFirstFld & ""
                Else
                    Try
                        For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                            strselectfield = strselectfield & "[" & gRESelFld_ToDis.Item(i).ToString & "],"

                        Next
                        strselectfield = strselectfield.TrimEnd(",")

                    Catch ex As Exception

                    End Try

                End If

                If gCFTopLastOptions = "Details" Then
                    If TopLastDistinct = "Distinct" Then
                        final_query = "SELECT Top " & gReMaxVal & " " & strselectfield & " FROM [" & tabname & "]  " & gReActualcond & " Group by " & strfinal_selectfields & " Order By " & strfinal_selectfields & orderby & ""
                    Else
                        final_query = " SELECT Top " & gReMaxVal & " " & strselectfield & " FROM [" & tabname & "] " & gReActualcond & " ORDER BY " & gReFirstFld & " " & orderby & ""
                    End If
                ElseIf gCFTopLastOptions = "Summary" Then
                    final_query = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfOccurrence " & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " " & orderby & ""
                End If
            End If

        Catch ex As Exception

        End Try
        Return final_query
    End Function

    Public Shared Function Sampling_TopLastRecords() As String
        Dim final_query As String = Nothing
        Try
            If TopLastGrpBy = "True" Then
                Dim strSelfield As String
                final_query = Nothing
                strSelfield = Nothing
                Try
                    'For Populating the Selected Field

                    For ii As Integer = 0 To gRESelFld_ToDis.Count - 1
                        strSelfield = strSelfield & "[" & gRESelFld_ToDis.Item(ii).ToString & "],"
                    Next
                    strSelfield = strSelfield.TrimEnd(",")

                Catch ex1 As Exception

                End Try

                If gCFTopLastOptions = "Details" Then
                    If gReIncrVal = "Bottom" Then
                        For i As Integer = 0 To gUpperBound.Count - 1

                            final_query = final_query & "select  " & gReMinVal & " as [ClassifyOn_" & gReMinVal & "],COUNT(" & gReMinVal & ") as [CountOf" & gReMinVal & "],Sum(" & gReFirstFld & ") As [Sum_" & gReFirstFld & "] " & "FROM [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound(i).ToString.Replace("'", "''") & "' Group By " & gReMinVal & " Union All "
                        Next
                        final_query = final_query.TrimEnd(" ")
                        final_query = final_query.TrimEnd("l")
                        final_query = final_query.TrimEnd("l")
                        final_query = final_query.TrimEnd("A")
                        final_query = final_query.TrimEnd(" ")
                        final_query = final_query.TrimEnd("n")
                        final_query = final_query.TrimEnd("o")
                        final_query = final_query.TrimEnd("i")
                        final_query = final_query.TrimEnd("n")
                        final_query = final_query.TrimEnd("U")
                        final_query = final_query.TrimEnd(" ")
                    ElseIf gReIncrVal = "Top" Then
                        For i As Integer = 0 To gUpperBound.Count - 1
                            final_query = final_query & "select  " & gReMinVal & " as [ClassifyOn_" & gReMinVal & "],COUNT(" & gReMinVal & ") as [CountOf" & gReMinVal & "],Sum(" & gReFirstFld & ") As [Sum_" & gReFirstFld & "] " & "FROM [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound(i).ToString.Replace("'", "''") & "' Group By " & gReMinVal & " Union All "
                        Next
                        final_query = final_query.TrimEnd(" ")
                        final_query = final_query.TrimEnd("l")
                        final_query = final_query.TrimEnd("l")
                        final_query = final_query.TrimEnd("A")
                        final_query = final_query.TrimEnd(" ")
                        final_query = final_query.TrimEnd("n")
                        final_query = final_query.TrimEnd("o")
                        final_query = final_query.TrimEnd("i")
                        final_query = final_query.TrimEnd("n")
                        final_query = final_query.TrimEnd("U")
                        final_query = final_query.TrimEnd(" ")
                    End If

                ElseIf gCFTopLastOptions = "Summary" Then

                    If gReIncrVal = "Bottom" Then
                        For i As Integer = 0 To gUpperBound.Count - 1
                            final_query = final_query & "select  " & gReMinVal & " as [ClassifyOn_" & gReMinVal & "],COUNT(" & gReMinVal & ") as [CountOf" & gReMinVal & "],Sum(" & gReFirstFld & ") As [Sum_" & gReFirstFld & "] " & "FROM [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound(i).ToString.Replace("'", "''") & "' Group By " & gReMinVal & " Union All "
                        Next
                        final_query = final_query.TrimEnd(" ")
                        final_query = final_query.TrimEnd("l")
                        final_query = final_query.TrimEnd("l")
                        final_query = final_query.TrimEnd("A")
                        final_query = final_query.TrimEnd(" ")
                        final_query = final_query.TrimEnd("n")
                        final_query = final_query.TrimEnd("o")
                        final_query = final_query.TrimEnd("i")
                        final_query = final_query.TrimEnd("n")
                        final_query = final_query.TrimEnd("U")
                        final_query = final_query.TrimEnd(" ")
                    ElseIf gReIncrVal = "Top" Then
                        For i As Integer = 0 To gUpperBound.Count - 1
                            final_query = final_query & "select  " & gReMinVal & " as [ClassifyOn_" & gReMinVal & "],COUNT(" & gReMinVal & ") as [CountOf" & gReMinVal & "],Sum(" & gReFirstFld & ") As [Sum_" & gReFirstFld & "] " & "FROM [" & tabname & "] Where " & gReMinVal & " = '" & gUpperBound(i).ToString.Replace("'", "''") & "' Group By " & gReMinVal & " Union All "
                        Next
                        final_query = final_query.TrimEnd(" ")
                        final_query = final_query.TrimEnd("l")
                        final_query = final_query.TrimEnd("l")
                        final_query = final_query.TrimEnd("A")
                        final_query = final_query.TrimEnd(" ")
                        final_query = final_query.TrimEnd("n")
                        final_query = final_query.TrimEnd("o")
                        final_query = final_query.TrimEnd("i")
                        final_query = final_query.TrimEnd("n")
                        final_query = final_query.TrimEnd("U")
                        final_query = final_query.TrimEnd(" ")
                    End If
                End If

                Return (final_query)

            Else

                Dim strSelfield As String
                final_query = Nothing
                strSelfield = Nothing
                Try

                    For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                        strSelfield = strSelfield & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
                    Next
                    strSelfield = strSelfield.TrimEnd(",")

                Catch ex As Exception

                End Try

                If gCFTopLastOptions = "Details" Then
                    If gReIncrVal = "Bottom" Then
                        final_query = " SELECT Top " & gReMaxVal & " " & strSelfield & "  FROM [" & tabname & "] " & gReActualcond & " ORDER BY " & gReFirstFld & " Desc  "

                    ElseIf gReIncrVal = "Top" Then
                        final_query = " SELECT Top " & gReMaxVal & " " & strSelfield & "  FROM [" & tabname & "] " & gReActualcond & " ORDER BY " & gReFirstFld & " Asc "

                    End If

                ElseIf gCFTopLastOptions = "Summary" Then


                    If gReIncrVal = "Bottom" Then
                        final_query = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS Count " & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " Desc "
                    ElseIf gReIncrVal = "Top" Then

                        final_query = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS Count " & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " Asc "


                    End If

                End If
            End If

        Catch ex As Exception

        End Try
        Return final_query
    End Function

    Public Shared Function GetCurrentFileFIeldsWithoutSC_NO() As String
        'Remove SC_No field from col names
        Dim str As String = Nothing
        If gCFAllFields.Count = gCFOrderFields.Count Then
            For f As Integer = 0 To gCFOrderFields.Count - 1
                If LCase(gCFOrderFields(f)) <> "sc_no" Then
                    str = str & gCFOrderFields.Item(f) + ","
                End If
            Next
        Else
            For f As Integer = 0 To gCFAllFields.Count - 1
                If LCase(gCFAllFields(f)) <> "sc_no" Then
                    str = str & gCFAllFields.Item(f) + ","
                End If
            Next
        End If
        str = str.TrimEnd(",")
        Return str.ToString
    End Function

End Class
