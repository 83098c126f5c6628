Option Compare Text
Imports System.Data.SqlClient
Partial Public Class Server_Connection

    ''' <summary>
    ''' Used to create a field selection query for numerical types within specified Min/Max ranges
    ''' </summary>

    Public Shared Function NumericAnalysis()
        Dim Actual_Query As String = Nothing
        Try
            Dim SelFld_ToDis1 As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                SelFld_ToDis1 = SelFld_ToDis1 & ",[" & gRESelFld_ToDis(i) & "]"
            Next
            SelFld_ToDis1 = SelFld_ToDis1.TrimStart(",")
            If gRePeriodType = "Rounded Transaction" Then
                If gReintFld = "AND" Then
                    gReSecFld = gReSecFld.TrimEnd(" ")
                    gReSecFld = gReSecFld.TrimEnd("D")
                    gReSecFld = gReSecFld.TrimEnd("N")
                    gReSecFld = gReSecFld.TrimEnd("A")
                ElseIf gReintFld = "OR" Then
                    gReSecFld = gReSecFld.TrimEnd(" ")
                    gReSecFld = gReSecFld.TrimEnd("R")
                    gReSecFld = gReSecFld.TrimEnd("O")
                End If
                Actual_Query = "Select " & SelFld_ToDis1 & " from  [" & Svr_gReTblNo & "] where " & gReSecFld & " " & Replace(gReActualcond, "where", " " & gReintFld & " ", 1, 1, CompareMethod.Text)
            ElseIf gRePeriodType = "Mixed Transaction" Then
                Dim NumQuery As String = Nothing
                If gReMinVal = Nothing = False Then
                    If gReMinVal.Contains("BeginWith") Then
                        Dim SelWholeWord As String() = gReMinVal.Split(",")
                        If SelWholeWord(1) = 1 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '" & gReRngFrom & "%' " & gReintFld & " "

                        ElseIf SelWholeWord(1) = 2 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '" & gReRngFrom & gReRngFrom & "%' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 3 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '" & gReRngFrom & gReRngFrom & gReRngFrom & "%' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 4 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '" & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & "%' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 5 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '" & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & "%' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 6 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '" & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & "%' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 7 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '" & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & "%' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 8 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '" & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & "%' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 9 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '" & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & gReRngFrom & "%' " & gReintFld & " "

                        End If
                    End If
                End If
                If gReMaxVal = Nothing = False Then
                    If gReMaxVal.Contains("EndWith") Then
                        Dim SelWholeWord As String() = gReMaxVal.Split(",")
                        If SelWholeWord(1) = 1 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '%" & gReRngTo & "' " & gReintFld & " "

                        ElseIf SelWholeWord(1) = 2 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '%" & gReRngTo & gReRngTo & "' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 3 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '%" & gReRngTo & gReRngTo & gReRngTo & "' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 4 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '%" & gReRngTo & gReRngTo & gReRngTo & gReRngTo & "' " & gReintFld & " "


                        ElseIf SelWholeWord(1) = 5 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '%" & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & "' " & gReintFld & " "

                        ElseIf SelWholeWord(1) = 6 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '%" & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & "' " & gReintFld & " "

                        ElseIf SelWholeWord(1) = 7 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '%" & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & "' " & gReintFld & " "

                        ElseIf SelWholeWord(1) = 8 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '%" & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & "' " & gReintFld & " "

                        ElseIf SelWholeWord(1) = 9 Then

                            NumQuery = NumQuery & " [" & gReFirstFld & "] like '%" & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & gReRngTo & "' " & gReintFld & " "

                        End If
                    End If
                End If
                If gReintFld = "AND" Then
                    NumQuery = NumQuery.TrimEnd(" ")
                    NumQuery = NumQuery.TrimEnd("D")
                    NumQuery = NumQuery.TrimEnd("N")
                    NumQuery = NumQuery.TrimEnd("A")
                ElseIf gReintFld = "OR" Then
                    NumQuery = NumQuery.TrimEnd(" ")
                    NumQuery = NumQuery.TrimEnd("R")
                    NumQuery = NumQuery.TrimEnd("O")
                End If
                Actual_Query = "Select " & SelFld_ToDis1 & " from  [" & Svr_gReTblNo & "] where " & NumQuery & " " & Replace(gReActualcond, "where", " " & gReintFld & " ", 1, 1, CompareMethod.Text)
            End If
            DrilFileName = Svr_gReTblNo
        Catch ex As Exception
        End Try
        Return Actual_Query
    End Function

    ''' <summary>
    ''' Used to create a field selection query for character  types within specified Min/Max ranges
    ''' </summary>

    Public Shared Function CharacterAnalysis()
        Dim Actual_Query As String = Nothing
        Try
            Dim AnalCond As String = Nothing
            Dim SelGroup As String() = gRePeriodType.Split(",")
            Try
                If gRePeriodType.Contains("BeginWith") Then
                    AnalCond = AnalCond & "[" & gReFirstFld & "] like '" & Replace(gReMinVal, "'", "''") & "%'  " & gReintFld & ""
                End If
                If gRePeriodType.Contains("EndWith") Then
                    AnalCond = AnalCond & "[" & gReFirstFld & "] like '%" & Replace(gReMaxVal, "'", "''") & "'  " & gReintFld & ""
                End If
                If gRePeriodType.Contains("Contains") Then
                    AnalCond = AnalCond & "[" & gReFirstFld & "] like '%" & Replace(gReIncrVal, "'", "''") & "%'  " & gReintFld & ""
                End If
            Catch ex As Exception
            End Try
            If gReintFld = " AND " Then
                Try
                    AnalCond = AnalCond.TrimEnd(" ")
                    AnalCond = AnalCond.TrimEnd("D")
                    AnalCond = AnalCond.TrimEnd("N")
                    AnalCond = AnalCond.TrimEnd("A")
                Catch ex As Exception
                End Try
            ElseIf gReintFld = " OR " Then
                Try
                    AnalCond = AnalCond.TrimEnd(" ")
                    AnalCond = AnalCond.TrimEnd("R")
                    AnalCond = AnalCond.TrimEnd("O")
                Catch ex As Exception
                End Try
            End If
            Dim SelFld_ToDis As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                SelFld_ToDis = SelFld_ToDis & ",[" & gRESelFld_ToDis(i) & "]"
            Next
            SelFld_ToDis = SelFld_ToDis.TrimStart(",")

            Actual_Query = "Select " & SelFld_ToDis & " from  [" & Svr_gReTblNo & "] where " & AnalCond & " " & Replace(gReActualcond, "where", " " & gReintFld & " ", 1, 1, CompareMethod.Text)
            DrilFileName = Svr_gReTblNo
        Catch ex As Exception
        End Try
        Return Actual_Query
    End Function

    ''' <summary>
    ''' Used to Create a field selection query for specified ranges
    ''' </summary>
    ''' <returns>Returns a stratification query</returns>

    Public Shared Function KeyfieldStratification() As String
        Dim N As Integer = 0
        Dim Proquery1 As String
        Dim frmcount As Long
        Dim sumtocount3 As Long
        Dim j As Integer
        Dim uppbound As String = Svr_ConnectionString
        Dim Cons3 As New SqlConnection()
        Cons3.ConnectionString = uppbound
        Cons3.Open()
        Proquery1 = "Select COUNT(isnull(" & gReFirstFld & ",1)) FROM [" & Svr_gReTblNo & "]  " & gReActualcond
        Dim Cmd3 As New SqlCommand(Proquery1, Cons3)
        Dim dr3 As SqlDataReader = Cmd3.ExecuteReader
        While dr3.Read
            frmcount = CType(dr3.Item(0), Long)
        End While
        dr3.Close()
        Cmd3.Cancel()
        Dim proqui2 As String = "Select cast(SUM(" & gReSecFld & ") as bigint) FROM [" & Svr_gReTblNo & "] " & gReActualcond
        Dim Cmd4 As New SqlCommand(proqui2, Cons3)
        dr3 = Cmd4.ExecuteReader
        While dr3.Read
            If Not IsDBNull(dr3.Item(0)) Then sumtocount3 = CType(dr3.Item(0), Long)
        End While
        dr3.Close()
        Cons3.Close()
        Try
            If gReGroupBy = Nothing = False Then
                gReGroupBy = gReGroupBy.TrimEnd(",")
            End If
        Catch ex As Exception
        End Try
        Dim strGroup As String = Nothing
        Dim i As Long
        For j = 0 To gLowerBound.Count - 1
            strGroup = strGroup & "(" & gReFirstFld & " not between " & gLowerBound(j) & " AND " & gUpperBound(j) & ") and "
        Next
        strGroup = strGroup & gReFirstFld + ">" & gLowerBound(0) & " and "
        strGroup = strGroup & gReFirstFld + "<" & gUpperBound(j - 1) & " "
        Dim Firstqry As String
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            Firstqry = "select " & AddSQLQuotes(gReSecFld) & ", Case when " & gReFirstFld & "<" & gLowerBound(N) & " then 'Lower Bound' "
        Else
            Firstqry = "select " & AddSQLQuotes(gReFirstFld) & "," & gReSecFld & ", Case when " & gReFirstFld & "<" & gLowerBound(N) & " then 'Lower Bound' "
        End If

        For s As Integer = 0 To gLowerBound.Count - 1
            i = s + 1
            Firstqry = Firstqry & "when " & gReFirstFld & " >=" & gLowerBound(s) & " and " & gReFirstFld & "<=" & gUpperBound(s) & " then 'Strata " & i & "   >=" & gLowerBound(s) & " to <= " & gUpperBound(s) & "' "
        Next
        If gReGroupBy = Nothing Then
            Firstqry = Firstqry & " WHEN " & gReFirstFld & ">" & gUpperBound(j - 1) & " THEN  'Upper Bound' WHEN  " & gReFirstFld & " is null THEN 'Blanks' WHEN " & strGroup & " THEN 'Out Of Range' END as range FROM [" & Svr_gReTblNo & "] " & gReActualcond & ")  t group by t.range order by cast (case when (PATINDEX('%[0-9]%',t.range))>0 then substring(t.range,(PATINDEX('%[0-9]%',t.range)),3 ) else 0 end as int)"
        Else
            Firstqry = Firstqry & " WHEN " & gReFirstFld & ">" & gUpperBound(j - 1) & " THEN  'Upper Bound' WHEN  " & gReFirstFld & " is null THEN 'Blanks' WHEN " & strGroup & " THEN 'Out Of Range' END as range," & gReGroupBy & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & ")  t group by " & gReGroupBy & ",t.range order by cast (case when (PATINDEX('%[0-9]%',t.range))>0 then substring(t.range,(PATINDEX('%[0-9]%',t.range)),3 ) else 0 end as int)"
        End If
        Dim StratifiedQuery As String
        If gReGroupBy = Nothing Then
            StratifiedQuery = "select t.range as [Range], COUNT(*) as [Count_" & gReFirstFld.Replace("[", "").Replace("]", "") & "], cast(((COUNT(isnull(" & gReFirstFld & ",1))*100.00000)/" & frmcount & ".00000) as decimal(31," & gpDecimalNumber & ")) as [PercentageOf_" & gReFirstFld.Replace("[", "").Replace("]", "") & "], cast(sum(" & gReSecFld & ") as bigint) as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "], CAST(((cast(SUM(" & gReSecFld & ") as bigint)*100.00000)/NULLIF(" & sumtocount3 & ".00000,0)) as decimal(31," & gpDecimalNumber & ")) as [PercentageOf_" & gReSecFld.Replace("[", "").Replace("]", "") & "] FROM ( " & Firstqry
        Else
            StratifiedQuery = "select t.range as [Range],  COUNT(*) as [Count_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],  cast(((COUNT(isnull(" & gReFirstFld & ",1))*100.00000)/" & frmcount & ".00000) as decimal(31," & gpDecimalNumber & ")) as [PercentageOf_" & gReFirstFld.Replace("[", "").Replace("]", "") & "],  cast(sum(" & gReSecFld & ") as bigint) as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "],  CAST(((cast(SUM(" & gReSecFld & ") as bigint)*100.00000)/NULLIF(" & sumtocount3 & ".00000,0)) as decimal(31," & gpDecimalNumber & ")) as [PercentageOf_" & gReSecFld.Replace("[", "").Replace("]", "") & "] ," & gReGroupByQry & " FROM ( " & Firstqry
        End If
        Return StratifiedQuery
    End Function

    ''' <summary>
    ''' Used to create a field selection query for Out Of Range based on selected ranges
    ''' </summary>

    Public Shared Function OutOfbounds() As String
        Dim Actual_Query As String = Nothing
        Dim str As String = Nothing
        Try
            For k = 0 To gRESelFld_ToDis.Count - 1
                str = str & gRESelFld_ToDis(k).ToString & ","
            Next
            str = str.TrimEnd(",")
        Catch ex As Exception
        End Try
        Actual_Query = "select " & str & " FROM  [" & Svr_gReTblNo & "] where Len(" & gReFirstFld & ") " & gReintFld & " Len('" & gReSecFld & "')  "
        If gRePeriodType = "SinglePosition" Then
            Actual_Query = Actual_Query & " and (Substring(cast(" & gReFirstFld & " as varchar)," & gReMinVal & ",1)='" & gReIncrVal & "')"
        ElseIf gRePeriodType = "MultiplePosition" Then
            Actual_Query = Actual_Query & " and (Substring(cast(" & gReFirstFld & " as varchar)," & gReMinVal & "," & gReMaxVal & ")='" & gReIncrVal & "')"
        End If
        Return Actual_Query.ToString
    End Function

End Class
