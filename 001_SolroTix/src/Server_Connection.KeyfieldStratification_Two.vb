Option Compare Text

Imports System.Data.SqlClient
Imports WINCER_GRD

Partial Public Class Server_Connection

    Public Shared Function AuthorisationCheck() As String
        Dim SqrystrqRes As String = Nothing
        Select Case gReintFld
            Case "="
                Dim Replc = Replace(gReIncrVal, ",sf." & gReSecFld & " as s_" & gReSecFld, Nothing)
                SqrystrqRes = "select distinct pf.*,sf.* from [" & Svr_gReTblNo & "] pf,[" & gReSecTblNo & "] sf where " & gRePeriodType & " "

            Case ">"
                If gReFirstFld = Nothing Then
                    SqrystrqRes = "Select distinct pf.*,sf.* FROM [" & Svr_gReTblNo & "] pf , [" & gReSecTblNo & "] sf where " & gRePeriodType & ""
                Else
                    SqrystrqRes = "Select distinct pf.*,sf.*,pf.[" & gReFirstFld & "]-sf.[" & gReSecFld & "] AS [" & gReFirstFld & "_Is_More_Than_" & gReSecFld & "_By] FROM [" & Svr_gReTblNo & "] pf , [" & gReSecTblNo & "] sf where " & gRePeriodType & ""
                End If
            Case ">="
                If gReFirstFld = Nothing Then
                    SqrystrqRes = "Select " & gReIncrVal & " FROM [" & Svr_gReTblNo & "] pf ,[" & gReSecTblNo & "] sf Where " & gRePeriodType & ""
                Else
                    SqrystrqRes = "Select " & gReIncrVal & ",pf.[" & gReFirstFld & "]-sf.[" & gReSecFld & "] AS [" & gReFirstFld & "_Is_MoreOrEQ_Than_" & gReSecFld & "_By] FROM [" & Svr_gReTblNo & "] pf ,[" & gReSecTblNo & "] sf Where " & gRePeriodType & ""
                End If
            Case "<"
                If gReFirstFld = Nothing Then
                    SqrystrqRes = "Select " & gReIncrVal & " FROM [" & Svr_gReTblNo & "] pf ,[" & gReSecTblNo & "] sf Where " & gRePeriodType & ""
                Else
                    SqrystrqRes = "Select " & gReIncrVal & ",sf.[" & gReSecFld & "]-pf.[" & gReFirstFld & "] AS [" & gReFirstFld & "_Is_Less_Than_" & gReSecFld & "_By]  FROM [" & Svr_gReTblNo & "] pf ,[" & gReSecTblNo & "] sf Where " & gRePeriodType & ""
                End If
            Case "<="
                If gReFirstFld = Nothing Then
                    SqrystrqRes = "Select " & gReIncrVal & " FROM [" & Svr_gReTblNo & "] pf ,[" & gReSecTblNo & "] sf Where " & gRePeriodType & ""
                Else
                    SqrystrqRes = "Select " & gReIncrVal & ",sf.[" & gReSecFld & "]-pf.[" & gReFirstFld & "] AS [" & gReFirstFld & "_Is_LessOrEq_Than_" & gReSecFld & "_By] FROM [" & Svr_gReTblNo & "] pf ,[" & gReSecTblNo & "] sf Where " & gRePeriodType & ""
                End If
            Case "<>"
                Dim Replc = Replace(gReIncrVal, ",sf." & gReSecFld & " as s_" & gReSecFld, Nothing)
                SqrystrqRes = "select distinct pf.*,sf.* from [" & Svr_gReTblNo & "] pf,[" & gReSecTblNo & "] sf where " & gRePeriodType & " "


        End Select
        Return SqrystrqRes.ToString
    End Function
    Public Shared Function AnalyticalReview_Function() As String
        Dim strAnalyticSqlQuery As String = Nothing
        Try
            Dim selectedFields As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                selectedFields = (selectedFields & ",[" & gRESelFld_ToDis.Item(i) & "]")
            Next i
            selectedFields = selectedFields.TrimStart(","c)
            If gReIncrVal = "Both" Then
                strAnalyticSqlQuery = "Select " & selectedFields & ", IIf(abs([" & gReFirstFld & "]) IS NULL, 0, abs([" & gReFirstFld & "]))-IIf(abs([" & gReSecFld & "]) IS NULL, 0, abs([" & gReSecFld & "])) as [Absolute Difference],IIf(abs([" & gReSecFld & "]) <> 0, round(((IIf(abs([" & gReFirstFld & "]) IS NULL, 0, abs([" & gReFirstFld & "]))-abs([" & gReSecFld & "]))/(abs([" & gReSecFld & "])))*100,3), 0) As [Percentage Difference] from [" & Svr_gReTblNo & "] " & gReActualcond & ""
            ElseIf gReIncrVal = "Difference" Then
                strAnalyticSqlQuery = "Select " & selectedFields & ", IIf(abs([" & gReFirstFld & "]) IS NULL, 0, abs([" & gReFirstFld & "]))-IIf(abs([" & gReSecFld & "]) IS NULL, 0, abs([" & gReSecFld & "])) as [Absolute Difference],IIf(abs([" & gReSecFld & "]) <> 0, round(((IIf(abs([" & gReFirstFld & "]) IS NULL, 0, abs([" & gReFirstFld & "]))-abs([" & gReSecFld & "]))/(abs([" & gReSecFld & "])))*100,3), 0) As [Percentage Difference] from [" & Svr_gReTblNo & "] where IIf(abs([" & gReFirstFld & "]) IS NULL, 0, abs([" & gReFirstFld & "]))-IIf(abs([" & gReSecFld & "]) IS NULL, 0, abs([" & gReSecFld & "]))<>0 " & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text)
            ElseIf gReIncrVal = "No Difference" Then
                strAnalyticSqlQuery = "Select " & selectedFields & ", IIf(abs([" & gReFirstFld & "]) IS NULL, 0, abs([" & gReFirstFld & "]))-IIf(abs([" & gReSecFld & "]) IS NULL, 0, abs([" & gReSecFld & "])) as [Absolute Difference],IIf(abs([" & gReSecFld & "]) <> 0, round(((IIf(abs([" & gReFirstFld & "]) IS NULL, 0, abs([" & gReFirstFld & "]))-abs([" & gReSecFld & "]))/(abs([" & gReSecFld & "])))*100,3), 0) As [Percentage Difference] from [" & Svr_gReTblNo & "] where IIf(abs([" & gReFirstFld & "]) IS NULL, 0, abs([" & gReFirstFld & "]))-IIf(abs([" & gReSecFld & "]) IS NULL, 0, abs([" & gReSecFld & "]))=0 " & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return strAnalyticSqlQuery


    End Function
    Public Shared Sub Remove_Brackets_for_global_fields()
        Try
            gReFirstFld = Replace(gReFirstFld, "[", "")
            gReFirstFld = Replace(gReFirstFld, "]", "")

            gReSecFld = gReSecFld.Replace("[", "")
            gReSecFld = gReSecFld.Replace("]", "")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Function KeyfieldStratification_Two() As String


        Dim Stima As String = Nothing
        Dim total As Integer = 0
        Dim ReFldCount As Long
        Dim ReFldSum As Double
        Dim i As Integer
        Dim cnt As String = " SELECT COUNT(isnull(" & gReFirstFld & ",0)) FROM [" & Svr_gReTblNo & "] " & gReActualcond & ""
        Dim Reader As IDataReader = ExecuteReader(cnt, CommandType.Text, Nothing)

        While Reader.Read()

            ReFldCount = Reader.Item(0)
        End While
        Reader.Close()

        'fetch total sum 
        Dim sumoft As String = " SELECT SUM((" & gReFirstFld & ") * (" & gReSecFld & "))  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ""
        Dim Reader1 As IDataReader = ExecuteReader(sumoft, CommandType.Text, Nothing)

        Try
            While Reader1.Read()

                If Not IsDBNull(Reader1.Item(0)) Then ReFldSum = Reader1.Item(0)

            End While
        Finally
            Reader1.Close()
        End Try

        Dim Str1 As String

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            Str1 = "SELECT " & gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from [" & Svr_gReTblNo & "] where isnull(" & gReFirstFld & ",0) " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            Str1 = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks' as range1 from [" & Svr_gReTblNo & "] where isnull(" & gReFirstFld & ",0) " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            Str1 = "SELECT " & gReGroupBy & " " & gReSecFld & ", 'Lower Bound' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " <" & gLowerBound(0) & "" & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            Str1 = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " <" & gLowerBound(0) & "" & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If


        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            For i = 0 To (gLowerBound.Count - 1)
                Dim r As Integer = i + 1

                Str1 = Str1 & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata " & r & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " union all"
            Next
            If gReGroupBy = Nothing Then
                Str1 = Str1 & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " )t  GROUP BY t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"
            Else
                Str1 = Str1 & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " )t  GROUP BY " & gReGroupBy & " t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"
            End If

        End If

        If LCase(gReFirstFld) <> LCase(gReSecFld) Then
            For i = 0 To (gLowerBound.Count - 1)
                Dim r As Integer = i + 1

                Str1 = Str1 & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & r & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " union all"
            Next
            If gReGroupBy = Nothing Then
                Str1 = Str1 & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " )t  GROUP BY t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"

            Else
                Str1 = Str1 & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(i - 1) & " )t  GROUP BY " & gReGroupBy & " t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)"
            End If
        End If

        Dim Reportfirstfld As String = gReFirstFld
        Reportfirstfld = Reportfirstfld.TrimStart("["c)
        Reportfirstfld = Reportfirstfld.TrimEnd("]"c)

        Dim Reportsecfld As String = gReSecFld
        Reportsecfld = Reportsecfld.TrimStart("["c)
        Reportsecfld = Reportsecfld.TrimEnd("]"c)

        If gReGroupBy = Nothing Then
            Stima = "SELECT t.range1 AS [Range], " & _
                            " COUNT(*) AS [Count_" & Reportfirstfld & "], " & _
                            " round((((COUNT(" & gReFirstFld & ")*100)/" & ReFldCount & ")),2) AS [PercentageOfCount_" & Reportfirstfld & "], " & _
                           " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & Reportsecfld & "], " & _
                            " round(((((SUM((" & gReFirstFld & ") * (" & gReSecFld & "))*100))/" & ReFldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & Reportsecfld & "] " & _
                            " FROM  ( " & Str1
        Else

            Stima = "SELECT t.range1 AS [Range], " & _
                                        " COUNT(*) AS [Count_" & Reportfirstfld & "], " & _
                                        " round((((COUNT(" & gReFirstFld & ")*100)/" & ReFldCount & ")),2) AS [PercentageOfCount_" & Reportfirstfld & "], " & _
                                       " (SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & Reportsecfld & "], " & _
                                        " round(((((SUM((" & gReFirstFld & ") * (" & gReSecFld & ")))*100)/" & ReFldSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & Reportsecfld & "] " & "," & gReGroupByQry & " FROM  ( " & Str1

        End If

        gFName = "SKeyfield_Two"

        Return Stima


    End Function
End Class
