Option Compare Text

Imports System.Data.SqlClient

Partial Public Class Server_Connection

    Public Shared Function IdentifyDuplicatesNew() As String

        Dim intCnt As Integer
        Dim f As String = Nothing

        If gRePeriodType = "Details" Then
            Dim x() As String = gReFirstFld.Split(",")
            gReSecFld = x.ElementAt(0)

            If gReGroupBy = Nothing Then
                If gReActualcond = Nothing Then
                    f = "Select " & AddSQLQuotesWithA(gReIncrVal) & "  FROM  " & "[" & Svr_gReTblNo & "]" & " as a where " & gReSecFld & " in " & "(Select " & gReSecFld & " FROM " & "[" & Svr_gReTblNo & "]" & " as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)>1  " & gReMaxVal & ") ORDER BY " & gReFirstFld & ""
                Else
                    f = "Select " & AddSQLQuotesWithA(gReIncrVal) & "  FROM  " & "[" & Svr_gReTblNo & "]" & " as a where " & gReSecFld & " in " & "(Select " & gReSecFld & " FROM " & "[" & Svr_gReTblNo & "]" & " as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)>1  " & gReMaxVal & ") and " & Replace(gReActualcond, "where", "", 1, 1, CompareMethod.Text) & "   ORDER BY " & gReFirstFld
                End If
            End If
        ElseIf gRePeriodType = "Summary" Then
            Dim cmdtext123 As String
            Dim MyDB As String = Svr_ConnectionString
            Dim SQLconn As New SqlConnection
            SQLconn.ConnectionString = MyDB
            SQLconn.Open()
            cmdtext123 = " SELECT COUNT(sl_no) FROM " & "[" & Svr_gReTblNo & "]" & " "
            Dim cmd As New SqlCommand(cmdtext123, SQLconn)
            Dim sdr As SqlDataReader
            Try
                sdr = cmd.ExecuteReader
            Catch ex As Exception
                Error_Type_Status = True
                MessageBox.Show("Please Perform Insert Row Numbers function then Perform This function.(Utilities Panel -> Columns Menu -> Insert Row Numbers)", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return String.Empty
            End Try

            While sdr.Read
                intCnt = sdr(0)
            End While
            sdr.Close()

            cmd.Cancel()
            If gReGroupBy = Nothing Then
                f = "SELECT Top " & intCnt & " " & gReFirstFld & ", Count(" & gReSecFld & ") AS NumberOfDups " & " FROM  " & "[" & Svr_gReTblNo & "]" & " " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (" & gReMaxVal & ") order by  " & gReSecFld & " " & gReMinVal
            End If
        End If

        Return f.ToString

    End Function
    Public Shared Function IdentifyUniquesNew() As String

        Dim final As String

        If gReActualcond = Nothing Then
            final = "Select " & AddSQLQuotesWithA(gReIncrVal) & "  FROM  " & "[" & Svr_gReTblNo & "]" & " as a where " & gReSecFld & " in " & "(Select " & gReSecFld & " FROM " & "[" & Svr_gReTblNo & "]" & " as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)<2  " & gReMaxVal & ") ORDER BY " & gReFirstFld & ""
        Else
            final = "Select " & AddSQLQuotesWithA(gReIncrVal) & "  FROM  " & "[" & Svr_gReTblNo & "]" & " as a where " & gReSecFld & " in " & "(Select " & gReSecFld & " FROM " & "[" & Svr_gReTblNo & "]" & " as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)<2  " & gReMaxVal & ") and " & Replace(gReActualcond, "where", "", 1, 1, CompareMethod.Text) & "  ORDER BY " & gReFirstFld
        End If
        Return final.ToString
    End Function

    Public Shared Function RemoveDuplicatesInDuplicatesNew() As String
        Dim final As String = Nothing
        Dim Str As String = Nothing

        If gRESelFld_ToDis.Count >= 1 Then
            For k As Integer = 0 To (gRESelFld_ToDis.Count) - 1
                Str = Str & "[" & gRESelFld_ToDis.Item(k).ToString & "]" & ","
            Next
            Str = Str.TrimEnd(",")

        Else
            For w As Integer = 0 To (gCFAllFields.Count()) - 1
                Str = Str & "[" & gCFAllFields.Item(w).ToString & "]" & ","
            Next
            Str = Str.TrimEnd(",")
        End If


        If gReGroupBy = Nothing Then
            final = "With cte as (select row_number() over (partition by " & gReFirstFld & " order by " & gReFirstFld & ") as No_Of_Times," & Str & " from " & "[" & Svr_gReTblNo & "]" & " " & gReActualcond & ") select " & Str & " from cte where No_Of_Times <= 1"
        End If

        Return final.ToString
    End Function

    Public Shared Function NumericGaps() As String
        Dim final As String = Nothing
        Dim Itemarray2 As New ArrayList
        Dim Rds_1 As IDataReader
        Dim subSQL123 As String
        Dim caap1 As DataTable = New DataTable
        Try
            gReFirstFld = gReFirstFld.Replace("[", "").Replace("]", "")
        Catch ex As Exception
        End Try

        If gReActualcond = Nothing Then
            If gReGroupBy = Nothing Then
                Dim nGroupINterval As Integer
                nGroupINterval = gRePeriodType

                final = String.Concat("Select " & "Gap_From, Gap_To" & "," & "((Gap_To-Gap_From+1) /" & CInt(gRePeriodType) & ") as [Range] " & " from " & "(select Gap_To, rank () " & "over (order by Gap_To) - 1 " & "as upper_rank " & " from " & "(SELECT " & "[" & gReFirstFld & "]" & "+n as Gap_To  " & "       from " & "[" & Svr_gReTblNo & "]" & "  " & "        , (SELECT 0 n   UNION " & "       Select -1    " & "  ) T GROUP BY " & "[" & gReFirstFld & "]" & "+n HAVING MAx(n) = -1 ) upper_1 ) upper_2 " & " full join " & "(select Gap_From " & ", rank () over (order " & "by Gap_From) as lower_rank  " & "from " & "(SELECT " & "[" & gReFirstFld & "]" & "+n as Gap_From " & "      from " & "[" & Svr_gReTblNo & "]" & "   " & "     , (SELECT 0 n         " & "        UNION     " & "                  SELECT 1  ) T  " & "           GROUP BY " & "[" & gReFirstFld & "]" & "+n  " & "       HAVING MIN(n) = 1 " & "    ) lower_1 ) lower_2" & " on upper_2.upper_rank " & " = lower_2.lower_rank " & "Where Gap_to" & ">=" & gReMinVal & " And Gap_From<=" & gReMaxVal, "   order by coalesce " & "(Gap_From, Gap_To)")
                Dim cmd1 As SqlCommand
                Dim sda As SqlDataAdapter
                Dim Sconn As New SqlConnection(Svr_ConnectionString)
                Sconn.Open()
                Dim dt1 As DataTable = New DataTable
                cmd1 = New SqlCommand(final, Sconn)
                sda = New SqlDataAdapter(cmd1)
                Try
                    sda.Fill(dt1)
                Catch ex As Exception
                End Try
                Try
                    If dt1 IsNot Nothing Then
                        If (caap1 Is Nothing) Then
                            caap1 = dt1
                        Else
                            caap1.Merge(dt1)
                        End If

                    End If
                Catch ex As Exception
                End Try
                Sconn.Close()
            Else
                Rds_1 = ExecuteReader("Select Distinct " & gReGroupBy & "  FROM " & "[" & Svr_gReTblNo & "]" & " " & gReActualcond & " ", CommandType.Text, Nothing)
                While Rds_1.Read
                    If Rds_1(0) Is DBNull.Value Then
                        Itemarray2.Add(Nothing)
                    Else
                        Itemarray2.Add(Rds_1(0))
                    End If
                End While
                Rds_1.Close()
                Dim nGroupINterval As Integer

                Dim Sconn As New SqlConnection(Svr_ConnectionString)

                Sconn.Open()
                Try
                    For i As Integer = 0 To Itemarray2.Count - 1

                        Dim Rd_1 As IDataReader = ExecuteReader("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing)

                        If Itemarray2.Item(i) Is Nothing OrElse Itemarray2.Item(i) Is DBNull.Value Then
                            Dim Rd1 As IDataReader = CType(ExecuteScalar("SELECT * INTO MyNewTable FROM " & "[" & Svr_gReTblNo & "]" & " " & "where " & " " & gReGroupBy & " " & "is null ", CommandType.Text, Nothing), IDataReader)
                        Else
                            If gCFDate.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                                Dim [cDate] As Date = CType(Itemarray2.Item(i), Date)
                                Dim Rd1 As IDataReader = CType(ExecuteScalar("SELECT * INTO MyNewTable FROM " & "[" & Svr_gReTblNo & "]" & " " & "where " & " " & gReGroupBy & " = '" & [cDate].ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "' ", CommandType.Text, Nothing), IDataReader)
                            ElseIf gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Or gCFMoney.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                                Dim Rd1 As IDataReader = CType(ExecuteScalar("SELECT * INTO MyNewTable FROM " & "[" & Svr_gReTblNo & "]" & " Where " & gReGroupBy & " = '" & Replace(Convert.ToString(Itemarray2.Item(i), System.Globalization.CultureInfo.InvariantCulture), "'", "''") & "'  ", CommandType.Text, Nothing), IDataReader)
                            Else
                                Dim Rd1 As IDataReader = CType(ExecuteScalar("SELECT * INTO MyNewTable FROM " & "[" & Svr_gReTblNo & "]" & " Where " & gReGroupBy & " = '" & Replace(CStr(Itemarray2.Item(i)), "'", "''") & "' ", CommandType.Text, Nothing), IDataReader)
                            End If
                        End If

                        subSQL123 = "MyNewTable"
                        nGroupINterval = gRePeriodType

                        final = String.Concat("Select " & "Gap_From, Gap_To" & "," & "((Gap_To-Gap_From+1) /" & CInt(nGroupINterval) & ") as [Range] " & " from " & "(select Gap_To, rank () " & "over (order by Gap_To) - " & CInt(nGroupINterval) & " as upper_rank " & " from " & "(SELECT " & "[" & gReFirstFld & "]" & "+n as Gap_To  " & "       from " & "[" & subSQL123 & "]" & "  " & "        , (SELECT 0 n   UNION " & "       Select -" & CInt(nGroupINterval) & "    " & "  ) T GROUP BY " & "[" & gReFirstFld & "]" & "+n HAVING MAx(n) = -" & CInt(nGroupINterval) & " ) upper_1 ) upper_2 " & " full join " & "(select Gap_From " & ", rank () over (order " & "by Gap_From) as lower_rank  " & "from " & "(SELECT " & "[" & gReFirstFld & "]" & "+n as Gap_From " & "      from " & "[" & subSQL123 & "]" & "   " & "     , (SELECT 0 n         " & "        UNION     " & "                  SELECT " & CInt(nGroupINterval) & " ) T  " & "           GROUP BY " & "[" & gReFirstFld & "]" & "+n  " & "       HAVING MIN(n) = " & CInt(nGroupINterval) & "   " & " ) lower_1 ) lower_2" & " on upper_2.upper_rank " & " = lower_2.lower_rank " & "Where Gap_to" & ">=" & gReMinVal & " And Gap_From<=" & gReMaxVal, "   order by coalesce " & "(Gap_From, Gap_To)")
                        Dim dt As DataTable = New DataTable
                        Dim cmd As SqlCommand
                        Dim sda As SqlDataAdapter
                        cmd = New SqlCommand(final, Sconn)
                        sda = New SqlDataAdapter(cmd)
                        Try
                            sda.Fill(dt)
                        Catch ex As Exception
                        End Try
                        Try
                            dt.Columns.Add(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(String))
                            For p As Integer = 0 To dt.Rows.Count - 1
                                dt.Rows(p)(dt.Columns.Count - 1) = Itemarray2.Item(i)
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            If dt IsNot Nothing Then
                                If (caap1 Is Nothing) Then
                                    caap1 = dt
                                Else
                                    caap1.Merge(dt)
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Next i
                Finally
                    Sconn.Close()
                End Try
            End If
        Else

            If gReGroupBy = Nothing Then
                Dim Rd_1 As IDataReader = ExecuteReader("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing)
                Dim Rd1 As IDataReader = CType(ExecuteScalar("SELECT * INTO MyNewTable FROM " & "[" & Svr_gReTblNo & "]" & " " & gReActualcond, CommandType.Text, Nothing), IDataReader)
                subSQL123 = "MyNewTable"

                Dim nGroupINterval As Integer
                nGroupINterval = gRePeriodType

                final = String.Concat("Select " & "Gap_From, Gap_To" & "," & "((Gap_To-Gap_From+1) /" & CInt(nGroupINterval) & ") as [Range]" & " from " & "(select Gap_To, rank" & " " & "() over (order by Gap_To) - " & CInt(nGroupINterval) & " as upper_rank " & " from " & "(SELECT" & " " & "[" & gReFirstFld & "]" & "+n as Gap_To  " & "       from " & "[" & subSQL123 & "]" & "  " & "        , (SELECT 0 n   UNION " & "       Select -" & CInt(nGroupINterval) & "    " & "  ) T GROUP BY " & "[" & gReFirstFld & "]" & "+n HAVING MAx(n) = -" & CInt(nGroupINterval) & " ) upper_1 ) upper_2 " & " full join " & "(select Gap_From " & ", rank () over (order " & "by Gap_From) as lower_rank  " & "from " & "(SELECT " & "[" & gReFirstFld & "]" & "+n as Gap_From " & "      from " & "[" & subSQL123 & "]" & "   " & "     , (SELECT 0 n         " & "        UNION     " & "                  SELECT " & CInt(nGroupINterval) & " ) T  " & "           GROUP BY " & "[" & gReFirstFld & "]" & "+n  " & "       HAVING MIN(n) = " & CInt(nGroupINterval) & "   " & " ) lower_1 ) lower_2" & " on upper_2.upper_rank " & " = lower_2.lower_rank " & "Where Gap_to" & ">=" & gReMinVal & " And Gap_From<=" & gReMaxVal, "   order by coalesce " & "(Gap_From, Gap_To)")
                Dim Sconn As New SqlConnection(Svr_ConnectionString)

                Sconn.Open()
                Dim caap As DataTable = New DataTable
                Dim cmd As SqlCommand
                Dim sda As SqlDataAdapter
                cmd = New SqlCommand(final, Sconn)
                sda = New SqlDataAdapter(cmd)
                Try
                    sda.Fill(caap)
                Catch ex As Exception
                End Try

                Try
                    If caap IsNot Nothing Then
                        If (caap1 Is Nothing) Then
                            caap1 = caap
                        Else
                            caap1.Merge(caap)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Sconn.Close()
            Else
                Rds_1 = ExecuteReader("Select Distinct " & gReGroupBy & "  FROM " & "[" & Svr_gReTblNo & "]" & " " & gReActualcond & " ", CommandType.Text, Nothing)
                While Rds_1.Read
                    If Rds_1(0) Is DBNull.Value Then
                        Itemarray2.Add(Nothing)
                    Else
                        Itemarray2.Add(Rds_1(0))
                    End If
                End While
                Rds_1.Close()

                Dim nGroupINterval As Integer

                Dim Sconn As New SqlConnection(Svr_ConnectionString)

                Sconn.Open()
                Try
                    For i As Integer = 0 To Itemarray2.Count - 1
                        Dim Rd_1 As IDataReader = ExecuteReader("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing)
                        If Itemarray2.Item(i) Is Nothing OrElse Itemarray2.Item(i) Is DBNull.Value Then
                            Dim Rd1 As IDataReader = CType(ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM " & "[" & Svr_gReTblNo & "]" & " " & gReActualcond & ") AS t " & "where " & " " & gReGroupBy & " " & "is null  ", CommandType.Text, Nothing), IDataReader)
                        Else
                            If gCFDate.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                                Dim [cDate] As Date = CType(Itemarray2.Item(i), Date)
                                Dim Rd1 As IDataReader = CType(ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM " & "[" & Svr_gReTblNo & "]" & " " & gReActualcond & ") AS t " & "where " & " " & gReGroupBy & " = '" & [cDate].ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "'  ", CommandType.Text, Nothing), IDataReader)
                            ElseIf gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Or gCFMoney.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                                Dim Rd1 As IDataReader = CType(ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM " & "[" & Svr_gReTblNo & "]" & " " & gReActualcond & ") AS t" & " where " & gReGroupBy & " = '" & Replace(Convert.ToString(Itemarray2.Item(i), System.Globalization.CultureInfo.InvariantCulture), "'", "''") & "'    ", CommandType.Text, Nothing), IDataReader)
                            Else
                                Dim Rd1 As IDataReader = CType(ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM " & "[" & Svr_gReTblNo & "]" & " " & gReActualcond & ") AS t" & " where " & gReGroupBy & " = '" & Replace(CStr(Itemarray2.Item(i)), "'", "''") & "'  ", CommandType.Text, Nothing), IDataReader)
                            End If
                        End If
                        subSQL123 = "MyNewTable"
                        nGroupINterval = gRePeriodType
                        final = String.Concat("Select " & "Gap_From, Gap_To" & "," & "((Gap_To-Gap_From+1) /" & CInt(nGroupINterval) & ") as [Range] " & " from " & "(select Gap_To, rank () " & "over (order by Gap_To) - " & CInt(nGroupINterval) & " as upper_rank " & " from " & "(SELECT " & "[" & gReFirstFld & "]" & "+n as Gap_To  " & "       from " & "[" & subSQL123 & "]" & "  " & "        , (SELECT 0 n   UNION " & "       Select -" & CInt(nGroupINterval) & "    " & "  ) T GROUP BY " & "[" & gReFirstFld & "]" & "+n HAVING MAx(n) = -" & CInt(nGroupINterval) & " ) upper_1 ) upper_2 " & " full join " & "(select Gap_From " & ", rank () over (order " & "by Gap_From) as lower_rank  " & "from " & "(SELECT " & "[" & gReFirstFld & "]" & "+n as Gap_From " & "      from " & "[" & subSQL123 & "]" & "   " & "     , (SELECT 0 n         " & "        UNION     " & "                  SELECT " & CInt(nGroupINterval) & " ) T  " & "           GROUP BY " & "[" & gReFirstFld & "]" & "+n  " & "       HAVING MIN(n) = " & CInt(nGroupINterval) & "   " & " ) lower_1 ) lower_2" & " on upper_2.upper_rank " & " = lower_2.lower_rank " & "Where Gap_to" & ">=" & gReMinVal & " And Gap_From<=" & gReMaxVal, "   order by coalesce " & "(Gap_From, Gap_To)")
                        Dim dt As DataTable = New DataTable
                        Dim cmd As SqlCommand
                        Dim sda As SqlDataAdapter
                        cmd = New SqlCommand(final, Sconn)
                        sda = New SqlDataAdapter(cmd)
                        Try
                            sda.Fill(dt)
                        Catch ex As Exception
                        End Try
                        Try
                            dt.Columns.Add(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(String))
                            For p As Integer = 0 To dt.Rows.Count - 1
                                dt.Rows(p)(dt.Columns.Count - 1) = Itemarray2.Item(i)
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            If dt IsNot Nothing Then
                                If (caap1 Is Nothing) Then
                                    caap1 = dt
                                Else
                                    caap1.Merge(dt)
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Next i
                Finally
                    Sconn.Close()
                End Try
            End If
        End If
        cDs = New DataSet
        cDs.Tables.Add(caap1)
        Return final.ToString
    End Function
End Class
