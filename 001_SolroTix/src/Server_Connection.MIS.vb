Option Compare Text
Partial Public Class Server_Connection
#Region "MIS Method"
    Shared Function MIS() As String
        Dim SqlStrg As String = Nothing
        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.TrimEnd(CChar(","))
        End If
        If ClassifyDiff = Nothing Then
            ClassifyDiff = ClassifyDiff
        Else
            ClassifyDiff = "," & ClassifyDiff
        End If
        Select Case gReIncrVal
            Case "Day"
                If gReGroupBy = Nothing Then
                    SqlStrg = "SELECT dateadd(day, x.MonthOffset,0) as [Day], " & gRePeriodType & " " & ClassifyDiff & " " & _
                    "FROM  (  SELECT datediff(day,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & _
                      "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset  ORDER BY MonthOffset "
                Else
                    SqlStrg = "SELECT dateadd(day, x.MonthOffset,0) as [Day], " & gRePeriodType & "," & gReGroupByQry & " " & ClassifyDiff & " " & _
                    "FROM  (  SELECT datediff(day,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "," & gReGroupBy & " " & _
                      "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset ," & gReGroupBy & " ORDER BY MonthOffset "
                End If
            Case "DayOfYear"
                If gReGroupBy = Nothing Then
                    SqlStrg = "SELECT daY(dateadd(dayofyear, x.MonthOffset,-1)) as [DayOfMonth], " & gRePeriodType & " " & ClassifyDiff & " " & _
                   "FROM  (  SELECT day(datediff(dayofyear,0, " & gReFirstFld & ")) as MonthOffset, " & gReSecFld & " " & _
                     "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset  ORDER BY MonthOffset "
                Else
                    SqlStrg = "SELECT daY(dateadd(dayofyear, x.MonthOffset,-1)) as [DayOfMonth], " & gRePeriodType & "," & gReGroupByQry & " " & ClassifyDiff & "  " & _
                  "FROM  (  SELECT day(datediff(dayofyear,0, " & gReFirstFld & ")) as MonthOffset, " & gReSecFld & "," & gReGroupBy & "  " & _
                    "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset ," & gReGroupBy & " ORDER BY MonthOffset "
                End If
            Case "WeekDay"
                If gReGroupBy = Nothing Then
                    SqlStrg = "SELECT Case datename(dw,dateadd(weekday, x.MonthOffset,0)) WHen 'Sunday' Then '1' WHen 'Monday' Then '2' WHen 'Tuesday' Then '3' WHen " & _
                    "'Wednesday' Then '4' WHen 'Thursday' Then '5' WHen 'Friday' Then '6' WHen 'Saturday' Then '7' END as [Weekday_No],datename(dw,dateadd(weekday, x.MonthOffset,0)) as [Weekday], " & gRePeriodType & " " & ClassifyDiff & " " & _
                                "FROM  (  SELECT datediff(weekday,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & _
                                  "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY datename(dw,dateadd(weekday, x.MonthOffset,0))  ORDER BY Weekday_No"
                Else
                    SqlStrg = "SELECT Case datename(dw,dateadd(weekday, x.MonthOffset,0)) WHen 'Sunday' Then '1' WHen 'Monday' Then '2' WHen 'Tuesday' Then '3' WHen " & _
                    "'Wednesday' Then '4' WHen 'Thursday' Then '5' WHen 'Friday' Then '6' WHen 'Saturday' Then '7' END as [Weekday_No],datename(dw,dateadd(weekday, x.MonthOffset,0)) as [Weekday], " & gRePeriodType & "," & gReGroupByQry & " " & ClassifyDiff & "  " & _
                    "FROM  (  SELECT datediff(weekday,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "," & gReGroupBy & "  " & _
                      "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY datename(dw,dateadd(weekday, x.MonthOffset,0)) ," & gReGroupBy & "   ORDER BY Weekday_No"
                End If
            Case "Quarter"
                If gReGroupBy = Nothing Then
                    SqlStrg = "SELECT ('Q'+datename(quarter,dateadd(quarter, x.MonthOffset,0))+' '+datename(year,dateadd(quarter, x.MonthOffset,0))) as [Quarter], " & gRePeriodType & " " & ClassifyDiff & " " & _
                    "FROM  (  SELECT datediff(quarter,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & _
                      "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset  ORDER BY MonthOffset "
                Else
                    SqlStrg = "SELECT ('Q'+datename(quarter,dateadd(quarter, x.MonthOffset,0))+' '+datename(year,dateadd(quarter, x.MonthOffset,0))) as [Quarter], " & gRePeriodType & "," & gReGroupByQry & " " & ClassifyDiff & "  " & _
                      "FROM  (  SELECT datediff(quarter,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "," & gReGroupBy & "  " & _
                        "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset ," & gReGroupBy & "   ORDER BY MonthOffset "
                End If
            Case "Month"
                If gReGroupBy = Nothing Then
                    SqlStrg = "SELECT datename(month,dateadd(Month, x.MonthOffset,0))+' '+datename(year,dateadd(Month, x.MonthOffset,0)) as [Month], " & gRePeriodType & " " & ClassifyDiff & " " & _
                    "FROM  (  SELECT datediff(Month,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & _
                      "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset  ORDER BY MonthOffset "
                Else
                    SqlStrg = "SELECT datename(month,dateadd(Month, x.MonthOffset,0))+' '+datename(year,dateadd(Month, x.MonthOffset,0)) as [Month], " & gRePeriodType & "," & gReGroupByQry & " " & ClassifyDiff & "  " & _
                      "FROM  (  SELECT datediff(Month,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "," & gReGroupBy & "  " & _
                        "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset ," & gReGroupBy & "   ORDER BY MonthOffset "
                End If
            Case "Year"
                If gReGroupBy = Nothing Then
                    SqlStrg = "SELECT datename(year,dateadd(year, x.MonthOffset,0)) as [Year], " & gRePeriodType & " " & ClassifyDiff & " " & _
                    "FROM  (  SELECT datediff(year,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & _
                      "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset  ORDER BY MonthOffset "
                Else
                    SqlStrg = "SELECT datename(year,dateadd(year, x.MonthOffset,0)) as [Year], " & gRePeriodType & "," & gReGroupByQry & " " & ClassifyDiff & "  " & _
                      "FROM  (  SELECT datediff(year,0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & "," & gReGroupBy & "  " & _
                        "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") x  GROUP BY MonthOffset ," & gReGroupBy & "   ORDER BY MonthOffset "
                End If
            Case "WeekOfYear"
                Dim gSecGroupbyFld As String
                If gReGroupBy = Nothing Then
                    gSecGroupbyFld = Nothing
                Else
                    gSecGroupbyFld = gReGroupBy & ","
                End If
                Dim MainDS As New DataSet
                Dim StgWeek As String
                Dim i As Integer = 0
                Dim count As Integer = 0
                Dim SqlComm As SqlClient.SqlCommand = Nothing
                Dim SqlDa As SqlClient.SqlDataAdapter = Nothing
                Dim SqlConnectionObj As SqlClient.SqlConnection
                Dim TmpDs As New DataSet
                SqlConnectionObj = New SqlClient.SqlConnection(Svr_ConnectionString)
                SqlConnectionObj.Open()
                If gReGroupBy = Nothing Then
                    StgWeek = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate]," & gRePeriodType & " FROM ( "
                Else
                    StgWeek = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate], " & gRePeriodType & gReComma & gReGroupByQry & " FROM ( "
                End If
                SqlStrg = "SELECT " & gSecGroupbyFld & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as [WeekNum],'' as [Week_StartingDate],'' as [Week_EndingDate] from [" & Svr_gReTblNo & "] WHERE " & gReFirstFld & "< CONVERT(datetime, '" & gLowerBound(0) & "') " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all " & " "
                SqlStrg = SqlStrg & "SELECT " & gSecGroupbyFld & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks'  as [WeekNum],'' as [Week_StartingDate],'' as [Week_EndingDate] from [" & Svr_gReTblNo & "] where " & gReFirstFld & " is null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all " & " "


                SqlStrg = SqlStrg & "SELECT " & gSecGroupbyFld & " " & gReFirstFld & "," & gReSecFld & ", 'Upper Bound'  as [WeekNum],'' as [Week_StartingDate],'' as [Week_EndingDate] from [" & Svr_gReTblNo & "] where " & gReFirstFld & "> CONVERT(datetime, '" & gUpperBound(gUpperBound.Count - 1) & "') " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all " & " "

                Do
                    For y As Integer = i To gLowerBound.Count - 1
                        SqlStrg = SqlStrg + "select " & gSecGroupbyFld & " " & gReFirstFld & "," & gReSecFld & ",'Weeknum " & y + 1 & "' as [WeekNum],('" & gLowerBound(y) & "') as [Week_StartingDate], ('" & gUpperBound(y) & "') as [Week_EndingDate] from [" & Svr_gReTblNo & "] WHERE " & gReFirstFld & " >=CONVERT(datetime, '" & gLowerBound(y) & "') AND " & gReFirstFld & "<=CONVERT(datetime, '" & gUpperBound(y) & "') " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " union all "
                        i = i + 1
                        count = count + 1
                        If count = 39 Then
                            Exit For
                        End If
                    Next
                    SqlStrg = SqlStrg.TrimEnd(CChar(" "))
                    SqlStrg = SqlStrg.TrimEnd(CChar("l"))
                    SqlStrg = SqlStrg.TrimEnd(CChar("l"))
                    SqlStrg = SqlStrg.TrimEnd(CChar("a"))
                    SqlStrg = SqlStrg.TrimEnd(CChar(" "))
                    SqlStrg = SqlStrg.TrimEnd(CChar("n"))
                    SqlStrg = SqlStrg.TrimEnd(CChar("o"))
                    SqlStrg = SqlStrg.TrimEnd(CChar("i"))
                    SqlStrg = SqlStrg.TrimEnd(CChar("n"))
                    SqlStrg = SqlStrg.TrimEnd(CChar("u"))
                    If gReGroupBy = Nothing Then
                        SqlStrg = StgWeek & SqlStrg & ") t GROUP BY t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by CASE WHEN ISNUMERIC(SUBSTRING(t.WeekNum,9,2)) = 1 THEN CAST(SUBSTRING(t.WeekNum,9,2) AS INT) ELSE 0 END"
                    Else
                        SqlStrg = StgWeek & SqlStrg & ") t GROUP BY " & gSecGroupbyFld & " t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by CASE WHEN ISNUMERIC(SUBSTRING(t.WeekNum,9,2)) = 1 THEN CAST(SUBSTRING(t.WeekNum,9,2) AS INT) ELSE 0 END"
                    End If

                    Try
                        TmpDs = New DataSet
                        SqlComm = New SqlClient.SqlCommand(SqlStrg, SqlConnectionObj)
                        SqlComm.CommandType = CommandType.Text
                        SqlComm.CommandTimeout = 300
                        Svr_AssignParameters(SqlComm, Nothing)
                        SqlDa = New SqlClient.SqlDataAdapter(SqlComm)
                        SqlDa.Fill(TmpDs)
                        SqlComm.Cancel()
                        If IsNothing(MainDS) Then
                            MainDS = TmpDs
                        Else
                            MainDS.Merge(TmpDs)
                        End If
                    Catch ex As Exception
                        SqlConnectionObj.Close()
                        Throw
                    End Try
                    If i >= gLowerBound.Count Then
                        Exit Do
                    End If
                    SqlStrg = Nothing
                    count = 0
                Loop
                SqlStrg = Nothing
                cDs = MainDS
                SqlConnectionObj.Close()
        End Select

        Return SqlStrg

    End Function
#End Region
#Region "Join Method"
    Shared Function JoinFiles() As String
        Dim SqlStrg As String = Nothing
        Dim gSecCurFileFlds As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as s_" & gReSecFld, Nothing, 1, -1, CompareMethod.Text)
        Select Case gReintFld
            Case "Records From Both the Files"
                SqlStrg = "Select " & AddSQLQuotes(gSecCurFileFlds) & " " & _
                        "FROM [" & Svr_gReTblNo & "] pf join [" & gReSecTblNo & "] sf " & _
                        "on pf." & gReFirstFld & " = sf." & gReSecFld & " " & gReActualcond
            Case "All Primary Files"
                SqlStrg = "Select " & AddSQLQuotes(gReMinVal) & " " & _
                "FROM [" & Svr_gReTblNo & "] pf LEFT OUTER join [" & gReSecTblNo & "] sf " & _
                "on pf." & gReFirstFld & " = sf." & gReSecFld & " WHERE sf." & gReSecFld & " is Null " & Replace(gReActualcond, "where", " AND ", 1, 1, CompareMethod.Text)
            Case "All Secondary Files"
                SqlStrg = "SELECT DISTINCT " & AddSQLQuotes(gReMaxVal) & " " & _
                    "FROM [" & gReSecTblNo & "] sf " & _
                    "WHERE NOT EXISTS( " & _
                    "SELECT * " & _
                    "FROM [" & Svr_gReTblNo & "] pf " & _
                    "WHERE  pf." & gReFirstFld & " = sf." & gReSecFld & " " & _
                    ")"
            Case "All Records in Primary"
                SqlStrg = " select distinct " & AddSQLQuotes(gSecCurFileFlds) & " from [" & Svr_gReTblNo & "] pf, [" & gReSecTblNo & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & "  " & _
                "Union " & _
                "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ", " & gReMaxVal1 & " " & _
               "FROM [" & Svr_gReTblNo & "] pf, [" & gReSecTblNo & "] sf   " & _
                "WHERE NOT EXISTS( " & _
               "SELECT * " & _
              "FROM [" & gReSecTblNo & "] sf " & _
                "WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") "
            Case "All Records in Both Files"
                SqlStrg = " select distinct " & AddSQLQuotes(gSecCurFileFlds) & " from [" & Svr_gReTblNo & "] pf, [" & gReSecTblNo & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & "  " & _
                "Union " & _
                "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ", " & gReMaxVal1 & " " & _
               "FROM [" & Svr_gReTblNo & "] pf, [" & gReSecTblNo & "] sf   " & _
                "WHERE NOT EXISTS( " & _
               "SELECT * " & _
               "FROM [" & gReSecTblNo & "] sf " & _
                "WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ") " & _
                "Union SELECT distinct " & gReMinVal1 & "," & AddSQLQuotes(gReMaxVal) & "  from [" & Svr_gReTblNo & "] as [pf],[" & gReSecTblNo & "] as [sf] WHERE NOT EXISTS( " & _
           "SELECT * " & _
          "FROM [" & Svr_gReTblNo & "] pf " & _
            "WHERE sf." & gReSecFld & " = pf." & gReFirstFld & ") "
        End Select
        Return SqlStrg.ToString
    End Function
#End Region
#Region "Append File Function"
#Region "Function appendFiles"
    Shared Function AppendFiles() As String
        Dim Conditon1 As String
        Dim cond As String
        If gReActualcond = Nothing Then
            cond = Nothing
        Else
            cond = " " & gReActualcond
        End If
        Dim nDes As Integer = 0
        Dim flagAv As Boolean = False
        Dim mainCurFile As String = Svr_gReTblNo
        ''Checking if the file is available
        Using oAcscon As New SqlClient.SqlConnection
            oAcscon.ConnectionString = Svr_ConnectionString
            oAcscon.Open()
            Do
                Using oTbscmd As New SqlClient.SqlCommand
                    oTbscmd.CommandText = "Select * from INFORMATION_SCHEMA.TABLES where TABLE_NAME = @TableName"
                    oTbscmd.Parameters.AddWithValue("@TableName", mainCurFile)
                    oTbscmd.Connection = oAcscon
                    Dim dstr As SqlClient.SqlDataReader = oTbscmd.ExecuteReader()
                    While dstr.Read
                        flagAv = True
                    End While
                    dstr.Close()
                    oTbscmd.Cancel()
                End Using
                If flagAv = True Then
                    nDes = nDes + 1
                    mainCurFile = Nothing
                    mainCurFile = Svr_gReTblNo & nDes
                    flagAv = False
                Else
                    Exit Do
                End If
            Loop
            If flagAv = False Then
                Using orencmd As New SqlClient.SqlCommand
                    orencmd.CommandText = "Select * into [" & mainCurFile & "] from [" & Svr_gReTblNo & "] "
                    orencmd.Connection = oAcscon
                    orencmd.ExecuteNonQuery()
                    orencmd.Cancel()
                End Using
            End If
        End Using

        Conditon1 = "insert into [" & mainCurFile & "](" & gReSecFld & ") (select " & gReSecFld & " FROM [" & Svr_gReTblNo & "] " & cond & ")"
        Dim Scns As String = Svr_ConnectionString
        Using Scn As New SqlClient.SqlConnection
            Scn.ConnectionString = Scns
            Scn.Open()
            Using Scmd As New SqlClient.SqlCommand(Conditon1, Scn)
                Scmd.ExecuteNonQuery()
                Scmd.Cancel()
            End Using
            For i As Integer = 0 To AppendSecTblList.Count - 1
                Conditon1 = Nothing
                Conditon1 = "insert into [" & mainCurFile & "](" & gReSecFld & ") (select " & gReSecFld & " FROM [" & AppendSecTblList(i).Replace("$", "") & "] " & cond & ")"
                Using Scmd1 As New SqlClient.SqlCommand(Conditon1, Scn)
                    Scmd1.ExecuteNonQuery()
                    Scmd1.Cancel()
                End Using
            Next
            Scn.Close()
        End Using

        Conditon1 = "select " & GetCurrentFileFIeldsWithoutSC_NO() & " FROM [" & mainCurFile & "]"

        Return Conditon1.ToString
    End Function

#End Region
#End Region
#Region "Veirfy Pattern Function"
#Region "Verify Pattern Function"
    Shared Function VerifyPattern() As String
        Dim SqlStrg As String = Nothing
        Dim CurAllFlds As String = Nothing
        If gRESelFld_ToDis.Count = 0 Then
            For x As Integer = 0 To gCFAllFields.Count - 1
                CurAllFlds = CurAllFlds & ",[" & gCFAllFields(x) & "]"
            Next
        Else
            For y As Integer = 0 To gRESelFld_ToDis.Count - 1
                CurAllFlds = CurAllFlds & ",[" & gRESelFld_ToDis(y) & "]"
            Next
        End If
        CurAllFlds = CurAllFlds.TrimStart(CChar(","))
        Dim PatternLiteral As String = EscapeSqlLiteral(gReintFld)
        If gRePeriodType = "Show Valid Pattern" Then
            SqlStrg = "Select " & AddSQLQuotes(CurAllFlds) & ", 'Valid Pattern' As 'Verify Pattern' FROM [" & Svr_gReTblNo & "] where [" & gReFirstFld & "] like '" & PatternLiteral & "' " & Replace(gReActualcond, "where", " AND ", 1, 1, CompareMethod.Text) & " "
        ElseIf gRePeriodType = "Show Invalid Pattern" Then
            SqlStrg = "Select " & AddSQLQuotes(CurAllFlds) & ", 'Invalid Pattern' As 'Verify Pattern' FROM [" & Svr_gReTblNo & "] where ([" & gReFirstFld & "] Not like '" & PatternLiteral & "' or [" & gReFirstFld & "] is null) " & Replace(gReActualcond, "where", " AND ", 1, 1, CompareMethod.Text) & " "
        ElseIf gRePeriodType = "Show Both Pattern" Then
            SqlStrg = "Select " & AddSQLQuotes(CurAllFlds) & ", case when [" & gReFirstFld & "] like '" & PatternLiteral & "' then 'Valid Patten' else 'Invalid Pattern' End As 'Verify Pattern' FROM [" & Svr_gReTblNo & "] " & gReActualcond & " "
        End If
        Return SqlStrg.ToString

    End Function

    Private Shared Function EscapeSqlLiteral(ByVal value As String) As String
        If value Is Nothing Then
            Return Nothing
        End If
        Return value.Replace("'", "''")
    End Function
#End Region
#End Region
End Class
