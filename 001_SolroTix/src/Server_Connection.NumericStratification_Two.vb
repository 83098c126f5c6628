Option Compare Text

Imports System.Data.SqlClient

Partial Public Class Server_Connection

#Region "Numeric Stratification-Two"
    Public Shared Function NumericStratification_Two() As String

        Dim Cntfld_Sum1 As Integer = 0
        Dim Sum1 As Double
        Dim Sum2 As Double
        Dim k As Integer
        Dim SQRY As String
        Dim nQry5 As String

        Dim AccessConnection As New SqlClient.SqlConnection(Svr_ConnectionString)
        AccessConnection.Open()
        Try

            SQRY = " SELECT (Count(isnull(" & gReFirstFld & ",0))) FROM [" & Svr_gReTblNo & "] " & gReActualcond & " "
            Dim GetInfoCOMMAND As New SqlClient.SqlCommand(SQRY, AccessConnection)
            Dim gGetInforeader As SqlClient.SqlDataReader = GetInfoCOMMAND.ExecuteReader
            While gGetInforeader.Read
                Sum1 = CDbl(gGetInforeader.Item(0))
            End While
            gGetInforeader.Close()
            GetInfoCOMMAND.Cancel()


            nQry5 = " SELECT SUM((" & gReFirstFld & ") * (" & gReSecFld & "))  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " "
            Dim GetInfoCOMMAND3 As New SqlClient.SqlCommand(nQry5, AccessConnection)
            gGetInforeader = GetInfoCOMMAND3.ExecuteReader
            While gGetInforeader.Read
                If gGetInforeader.Item(0) Is DBNull.Value Then
                    Sum2 = 0
                Else
                    Sum2 = CDbl(gGetInforeader.Item(0))
                End If
            End While
            gGetInforeader.Close()
            GetInfoCOMMAND3.Cancel()
        Finally
            AccessConnection.Close()
        End Try

        Dim m As Integer
        Dim strata As Integer = 1
        Dim p As String = Nothing
        For k = 0 To gLowerBound.Count - 1
            p = p & "(" & gReFirstFld & " not between " & gLowerBound(k) & " AND " & gUpperBound(k) & ") and "
        Next

        p = p & gReFirstFld & ">" & gLowerBound(0) & " and "
        p = p & gReFirstFld & "<" & gUpperBound(k - 1) & " "

        Dim RangeQry As String
        Dim strdis As String
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            RangeQry = "SELECT " & gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " is Null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            RangeQry = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " is Null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            RangeQry = RangeQry & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'OutOfRange' as range1 from [" & Svr_gReTblNo & "] where " & p & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            RangeQry = RangeQry & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'OutOfRange' as range1 from [" & Svr_gReTblNo & "] where " & p & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            RangeQry = (RangeQry & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Lower Bound' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " <" & gLowerBound(0) & "" & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all")
        Else
            RangeQry = (RangeQry & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " <" & gLowerBound(0) & "" & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all ")
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then

            For m = 0 To gLowerBound.Count - 1
                strata = m + 1
                RangeQry = (RangeQry & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata " & strata & " >=" & gLowerBound(m) & " to <= " & gUpperBound(m) & "' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " >=" & gLowerBound(m) & " AND " & gReFirstFld & "<=" & gUpperBound(m) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all")
            Next
            If gReGroupBy = Nothing Then
                RangeQry = (RangeQry & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(m - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " )t GROUP BY t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)")
            Else
                RangeQry = (RangeQry & " SELECT " & gReGroupBy & " " & gReSecFld & ",'Upper Bound' as range1 FROM [" & Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(m - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  )  t  GROUP BY " & gReGroupBy & " t.range1 order by LEN(RTRIM(substring(t.range1,8,2))), substring(t.range1,8,2)")
            End If
        End If
        If LCase(gReFirstFld) <> LCase(gReSecFld) Then
            For m = 0 To gLowerBound.Count - 1
                strata = m + 1
                RangeQry = (RangeQry & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & strata & " >=" & gLowerBound(m) & " to <= " & gUpperBound(m) & "' as range1 from [" & Svr_gReTblNo & "] where " & gReFirstFld & " >=" & gLowerBound(m) & " AND " & gReFirstFld & "<=" & gUpperBound(m) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  union all")
            Next
            If gReGroupBy = Nothing Then
                RangeQry = (RangeQry & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(m - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY t.range1 order by LEN(RTRIM(Substring(t.range1,8,2))), Substring(t.range1,8,2)")
            Else
                RangeQry = (RangeQry & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ",'Upper Bound' as range1 FROM [" & Svr_gReTblNo & "] where " & gReFirstFld & ">" & gUpperBound(m - 1) & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY " & gReGroupBy & " t.range1 order by LEN(RTRIM(Substring(t.range1,8,2))), Substring(t.range1,8,2)")
            End If
        End If
        strdis = gReFirstFld
        strdis = strdis.TrimStart("[")
        strdis = strdis.TrimEnd("]")
        strdis = strdis.TrimStart("'")
        Dim Secstrdis As String
        Secstrdis = gReSecFld
        Secstrdis = Secstrdis.TrimStart("[")
        Secstrdis = Secstrdis.TrimEnd("]")
        Secstrdis = Secstrdis.TrimStart("'")
        If gReGroupBy = Nothing Then
            NumericStratification_Two = "SELECT t.range1 AS [Range],  " +
                                        "COUNT(*) AS [Count_" & strdis & "],  " +
                                        "(((COUNT(" & gReFirstFld & ")*100.00000)/" & Sum1 & ")) AS [PercentageOfCount_" & strdis & "],  " +
                                        "(SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & Secstrdis & "],  " +
                                        "((((SUM((" & gReFirstFld & ") * (" & gReSecFld & ")))*100.00000)/NULLIF(" & Sum2 & ",0))) AS [PercentageOfSum_" & Secstrdis & "]  " +
                                        "FROM  ( " & RangeQry
        Else
            NumericStratification_Two = "SELECT t.range1 AS [Range],  " +
                                        "COUNT(*) AS [Count_" & strdis & "],  " +
                                        "(((COUNT(" & gReFirstFld & ")*100.00000)/" & Sum1 & ")) AS [PercentageOfCount_" & strdis & "],  " +
                                        "(SUM((" & gReFirstFld & ") * (" & gReSecFld & "))) AS [Sum_" & Secstrdis & "],  " +
                                         "((((SUM((" & gReFirstFld & ") * (" & gReSecFld & ")))*100.00000)/NULLIF(" & Sum2 & ",0))) AS [PercentageOfSum_" & Secstrdis & "] ," & gReGroupByQry & " FROM  ( " & RangeQry
        End If
        DrilFileName = Svr_gReTblNo
        GFName = "SNumeric Two"
    End Function
#End Region

    Public Shared Function CompareColumn() As String
        Dim gSQry As String = Nothing
        Dim gTempStr2 As String = Nothing
        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.TrimEnd(",")
        End If
        Dim values As String
        For i As Integer = 0 To gRESelFld_ToDis.Count - 1
            values = gRESelFld_ToDis(i).ToString + ","
            gTempStr2 = gTempStr2 & values
        Next
        gTempStr2 = gTempStr2.TrimEnd(",")
        Select Case gReIncrVal
            Case "Avl_In_Both"
                If gReGroupBy = Nothing Then
                    gSQry = "SELECT " & gTempStr2 & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " = " + gReSecFld + ""
                Else
                    gSQry = "SELECT " & gTempStr2 & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " = " + gReSecFld + " Group By " & gReGroupBy & "," & gReFirstFld & "," & gTempStr2 & ""
                End If
            Case "Avl_In_Unique"
                If gReGroupBy = Nothing Then
                    gSQry = "SELECT " & gTempStr2 & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " <> " + gReSecFld + ""
                Else
                    gSQry = "SELECT " & gTempStr2 & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " <> " + gReSecFld + " Group By " & gReGroupBy & "," & gReFirstFld & "," & gTempStr2 & ""
                End If
            Case "Only_In_Primary"
                If gReGroupBy = Nothing Then
                    gSQry = "SELECT " & gTempStr2 & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " Not In (SELECT " & gReSecFld & " FROM " & Svr_gReTblNo & " WHERE " & gReSecFld & " IS NOT NULL)"
                Else
                    gSQry = "SELECT " & gTempStr2 & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " Not In (SELECT " & gReSecFld & " FROM " & Svr_gReTblNo & " WHERE " & gReSecFld & " IS NOT NULL) Group By " & gReGroupBy & "," & gReFirstFld & "," & gTempStr2 & ""
                End If
            Case "Only_In_Secondary"
                If gReGroupBy = Nothing Then
                    gSQry = "SELECT " & gTempStr2 & " FROM " & Svr_gReTblNo & " WHERE " & gReSecFld + " Not In (SELECT " & gReFirstFld & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld & " IS NOT NULL)"
                Else
                    gSQry = "SELECT " & gTempStr2 & " FROM " & Svr_gReTblNo & " WHERE " & gReSecFld + " Not In (SELECT " & gReFirstFld & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld & " IS NOT NULL) Group By " & gReGroupBy & "," & gReSecFld & "," & gTempStr2 & ""
                End If
            Case "Consolidate"
                If gReGroupBy = Nothing Then
                    gSQry = "SELECT " & gTempStr2 & ",'Avl_In_Both' As Remarks FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " = " + gReSecFld + " Union All SELECT " & gTempStr2 & ",'Unique_In_Both' As Remarks FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " <> " + gReSecFld + " Union All SELECT " & gTempStr2 & ",'Only_In_Primary' As Remarks FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " Not In (SELECT " & gReSecFld & " FROM " & Svr_gReTblNo & " WHERE " & gReSecFld & " IS NOT NULL) Union All SELECT " & gTempStr2 & ",'Only_In_Secondary' As Remarks FROM " & Svr_gReTblNo & " WHERE " & gReSecFld + " Not In (SELECT " & gReFirstFld & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld & " IS NOT NULL)"
                Else
                    gSQry = "SELECT " & gTempStr2 & ",'Avl_In_Both' As Remarks FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " = " + gReSecFld + " Group By " & gReGroupBy & "," & gReFirstFld & "," & gTempStr2 & " Union All SELECT " & gTempStr2 & ",'Unique_In_Both' As Remarks FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " <> " + gReSecFld + " Group By " & gReGroupBy & "," & gReFirstFld & "," & gTempStr2 & " Union All SELECT " & gTempStr2 & ",'Only_In_Primary' As Remarks FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld + " Not In (SELECT " & gReSecFld & " FROM " & Svr_gReTblNo & " WHERE " & gReSecFld & " IS NOT NULL) Group By " & gReGroupBy & "," & gReFirstFld & "," & gTempStr2 & " Union All SELECT " & gTempStr2 & ",'Only_In_Secondary' As Remarks FROM " & Svr_gReTblNo & " WHERE " & gReSecFld + " Not In (SELECT " & gReFirstFld & " FROM " & Svr_gReTblNo & " WHERE " & gReFirstFld & " IS NOT NULL) Group By " & gReGroupBy & "," & gReSecFld & "," & gTempStr2 & ""
                End If
        End Select
        GFName = "CompareColumns"
        CompareColumn = gSQry
    End Function

End Class
