Option Compare Text

Imports System.Data.SqlClient


Partial Public Class Server_Connection



    Public Shared Function DateGaps() As String
        DateGaps = Nothing
        Dim MyArrList As New ArrayList()
        Dim dtr As IDataReader
        Dim ds1 As DataTable = New DataTable()
        If GlobalVariable1.gReActualcond = Nothing Then
            If GlobalVariable1.gReGroupBy = Nothing Then

                Dim dgpd As Integer = gRePeriodType
                DateGaps = "Select Gap_From, Gap_To,cast(Gap_To-Gap_From+1 as decimal(31,2))/" & GlobalVariable1.gRePeriodType & " as [Range]  from (select Gap_To, rank () over (order by Gap_To) - 1 as upper_rank " _
                      & " from (SELECT [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n as Gap_To         from [" & Svr_gReTblNo & "]          , (SELECT 0 n   UNION         Select -1     ) T" _
                      & " GROUP BY [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n HAVING MAx(n) = -1 ) upper_1 ) upper_2  full join (select Gap_From , rank () over (order by Gap_From)" _
                      & " as lower_rank from (SELECT [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n as Gap_From       from [" & Svr_gReTblNo & "]        , (SELECT 0 n                 UNION                       SELECT 1   ) T" _
                      & "             GROUP BY [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n         HAVING MIN(n) = 1    ) lower_1 ) lower_2 on upper_2.upper_rank  = lower_2.lower_rank Where Gap_to>='" & SqlLiteral(GlobalVariable1.gReMinVal) & "' And Gap_From<='" & SqlLiteral(GlobalVariable1.gReMaxVal) & "'    order by coalesce (Gap_From, Gap_To)"
                Dim Conq As SqlConnection
                Conq = New SqlConnection(Svr_ConnectionString)
                Conq.Open()
                Dim Comq As SqlCommand
                Dim Adapg As SqlDataAdapter
                Dim dtCRTq As DataTable
                dtCRTq = New DataTable()
                Comq = New SqlCommand(DateGaps, Conq)
                Adapg = New SqlDataAdapter(Comq)
                Try
                    Adapg.Fill(dtCRTq)
                Catch exqv As Exception
                End Try
                Try
                    If dtCRTq IsNot Nothing Then
                        If ds1 Is Nothing Then

                            ds1 = dtCRTq
                        Else
                            ds1.Merge(dtCRTq)
                        End If
                    End If

                Catch exo As Exception
                End Try
                Conq.Close()

            Else
                dtr = ExecuteReader("Select Distinct " & GlobalVariable1.gReGroupBy & "  FROM [" & Svr_gReTblNo & "] " & GlobalVariable1.gReActualcond & " ", CommandType.Text, Nothing)
                While dtr.Read
                    If dtr(0) Is DBNull.Value Then
                        MyArrList.Add(Nothing)
                    Else
                        MyArrList.Add(dtr(0))
                    End If


                End While
                dtr.Close()
                Dim Dgpd As Integer
                Dim Con As SqlConnection
                Dim Com As SqlCommand
                Dim Adap As SqlDataAdapter

                Con = New SqlConnection(Svr_ConnectionString)
                Con.Open()
                Try
                    For rc = 0 To MyArrList.Count - 1

                        Dim dr As IDataReader
                        Dim Tb As String = "MyNewTable"

                        dr = ExecuteScalar("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing)


                        If MyArrList(rc) Is Nothing OrElse MyArrList(rc) Is DBNull.Value Then
                            dr = ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] where " & GlobalVariable1.gReGroupBy & " is null ", CommandType.Text, Nothing)
                        Else
                            If GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                                Dim dvDt As Date
                                dvDt = MyArrList(rc)
                                dr = ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] where " & GlobalVariable1.gReGroupBy & " = '" & dvDt.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "' ", CommandType.Text, Nothing)
                            Else
                                If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Or GlobalVariable1.gCFMoney.Contains(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", "")) Then
                                    dr = ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] where " & GlobalVariable1.gReGroupBy & " = " & Convert.ToString(MyArrList(rc), System.Globalization.CultureInfo.InvariantCulture) & "  ", CommandType.Text, Nothing)
                                Else
                                    dr = ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "]  where " & GlobalVariable1.gReGroupBy & " = '" & CStr(MyArrList(rc)).Replace("'", "''") & "' ", CommandType.Text, Nothing)
                                End If
                            End If
                        End If

                        Tb = "MyNewTable"
                        Dgpd = GlobalVariable1.gRePeriodType
                        DateGaps = "Select Gap_From, Gap_To,cast(Gap_To-Gap_From+1 as decimal(31,2))/" & GlobalVariable1.gRePeriodType & " as [Range]  from (select Gap_To, rank () over (order by Gap_To) - 1 as upper_rank " _
                             & " from (SELECT [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n as Gap_To         from [" & Tb & "]          , (SELECT 0 n   UNION         Select -1     ) T" _
                             & " GROUP BY [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n HAVING MAx(n) = -1 ) upper_1 ) upper_2  full join (select Gap_From , rank () over (order by Gap_From)" _
                             & " as lower_rank from (SELECT [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n as Gap_From       from [" & Tb & "]        , (SELECT 0 n                 UNION                       SELECT 1          ) T" _
                             & "             GROUP BY [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n         HAVING MIN(n) = 1     ) lower_1 ) lower_2 on upper_2.upper_rank  = lower_2.lower_rank Where Gap_to>='" & SqlLiteral(GlobalVariable1.gReMinVal) & "' And Gap_From<='" & SqlLiteral(GlobalVariable1.gReMaxVal) & "'    order by coalesce (Gap_From, Gap_To)"

                        Dim dt As DataTable
                        dt = New DataTable()
                        Com = New SqlCommand(DateGaps, Con)
                        Adap = New SqlDataAdapter(Com)
                        Try
                            Adap.Fill(dt)
                        Catch ex As Exception
                        End Try


                        Try
                            dt.Columns.Add(GlobalVariable1.gReGroupBy.Replace("[", "").Replace("]", ""), GetType(String))

                            For rw = 0 To dt.Rows.Count - 1
                                dt.Rows(rw)(dt.Columns.Count - 1) = MyArrList(rc)


                            Next
                        Catch exv As Exception
                        End Try

                        Try
                            If dt IsNot Nothing Then
                                If ds1 Is Nothing Then

                                    ds1 = dt
                                Else
                                    ds1.Merge(dt)
                                End If
                            End If

                        Catch ex As Exception
                        End Try
                    Next

                Finally
                    Con.Close()
                End Try


            End If
        Else
            If GlobalVariable1.gReGroupBy = Nothing Then
                Dim dr As IDataReader
                Dim Tb As String = "MyNewTable"

                dr = ExecuteScalar("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing)
                dr = ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] " & GlobalVariable1.gReActualcond, CommandType.Text, Nothing)

                Tb = "MyNewTable"
                Dim Dgpd As Integer = gRePeriodType
                DateGaps = "Select Gap_From, Gap_To,cast(Gap_To-Gap_From+1 as decimal(31,2))/" & GlobalVariable1.gRePeriodType & " as [Range]  from (select Gap_To, rank () over (order by Gap_To) - 1 as upper_rank " _
                          & " from (SELECT [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n as Gap_To         from [" & Tb & "]          , (SELECT 0 n   UNION         Select -1     ) T" _
                          & " GROUP BY [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n HAVING MAx(n) = -1 ) upper_1 ) upper_2  full join (select Gap_From , rank () over (order by Gap_From)" _
                          & " as lower_rank from (SELECT [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n as Gap_From       from [" & Tb & "]        , (SELECT 0 n                 UNION                       SELECT 1          ) T" _
                          & "             GROUP BY [" & SqlName(GlobalVariable1.gReFirstFld) & "]+n         HAVING MIN(n) = 1     ) lower_1 ) lower_2 on upper_2.upper_rank  = lower_2.lower_rank Where Gap_to>='" & SqlLiteral(GlobalVariable1.gReMinVal) & "' And Gap_From<='" & SqlLiteral(GlobalVariable1.gReMaxVal) & "'    order by coalesce (Gap_From, Gap_To)"
                Dim Conq As SqlConnection
                Conq = New SqlConnection(Svr_ConnectionString)
                Conq.Open()
                Dim Comq As SqlCommand
                Dim Adapg As SqlDataAdapter
                Dim dtCRTq As DataTable
                dtCRTq = New DataTable()
                Comq = New SqlCommand(DateGaps, Conq)
                Adapg = New SqlDataAdapter(Comq)
                Try
                    Adapg.Fill(dtCRTq)
                Catch exqv As Exception
                End Try
                Try
                    If dtCRTq IsNot Nothing Then
                        If ds1 Is Nothing Then

                            ds1 = dtCRTq
                        Else
                            ds1.Merge(dtCRTq)
                        End If
                    End If

                Catch ex As Exception
                End Try
                Conq.Close()
            Else
                dtr = ExecuteReader("Select Distinct " & gReGroupBy & "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " ", CommandType.Text, Nothing)
                While dtr.Read
                    If dtr(0) Is DBNull.Value Then
                        MyArrList.Add(Nothing)
                    Else
                        MyArrList.Add(dtr(0))
                    End If


                End While
                dtr.Close()
                Dim Dgpd As Integer
                Dim Con As SqlConnection
                Dim Com As SqlCommand
                Dim Adap As SqlDataAdapter

                Con = New SqlConnection(Svr_ConnectionString)
                Con.Open()
                Try
                    For rc = 0 To MyArrList.Count - 1

                        Dim dr As IDataReader
                        Dim Tb As String = "MyNewTable"

                        dr = ExecuteScalar("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing)


                        If MyArrList(rc) Is Nothing OrElse MyArrList(rc) Is DBNull.Value Then
                            dr = ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS t where  " & gReGroupBy & " is null ", CommandType.Text, Nothing)
                        Else
                            If gCFDate.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                                Dim dvDt As Date
                                dvDt = MyArrList(rc)
                                dr = ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS t where " & gReGroupBy & " = '" & dvDt.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "'  ", CommandType.Text, Nothing)
                            Else
                                If gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Or gCFMoney.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                                    dr = ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS t where " & gReGroupBy & " = " & Convert.ToString(MyArrList(rc), System.Globalization.CultureInfo.InvariantCulture) & "   ", CommandType.Text, Nothing)
                                Else
                                    dr = ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS t where " & gReGroupBy & " = '" & CStr(MyArrList(rc)).Replace("'", "''") & "'  ", CommandType.Text, Nothing)
                                End If
                            End If
                        End If
                        Tb = "MyNewTable"
                        Dgpd = gRePeriodType
                        DateGaps = "Select Gap_From, Gap_To,cast(Gap_To-Gap_From+1 as decimal(31,2))/" & gRePeriodType & " as [Range]  from (select Gap_To, rank () over (order by Gap_To) - 1 as upper_rank " _
                             & " from (SELECT [" & SqlName(gReFirstFld) & "]+n as Gap_To         from [" & Tb & "]          , (SELECT 0 n   UNION         Select -1     ) T" _
                             & " GROUP BY [" & SqlName(gReFirstFld) & "]+n HAVING MAx(n) = -1 ) upper_1 ) upper_2  full join (select Gap_From , rank () over (order by Gap_From)" _
                             & " as lower_rank from (SELECT [" & SqlName(gReFirstFld) & "]+n as Gap_From       from [" & Tb & "]        , (SELECT 0 n                 UNION                       SELECT 1          ) T" _
                             & "             GROUP BY [" & SqlName(gReFirstFld) & "]+n         HAVING MIN(n) = 1     ) lower_1 ) lower_2 on upper_2.upper_rank  = lower_2.lower_rank Where Gap_to>='" & SqlLiteral(gReMinVal) & "' And Gap_From<='" & SqlLiteral(gReMaxVal) & "'    order by coalesce (Gap_From, Gap_To)"
                        Dim dt As DataTable
                        dt = New DataTable()
                        Com = New SqlCommand(DateGaps, Con)
                        Adap = New SqlDataAdapter(Com)
                        Try
                            Adap.Fill(dt)
                        Catch ex As Exception
                        End Try


                        Try
                            dt.Columns.Add(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(String))

                            For rw = 0 To dt.Rows.Count - 1
                                dt.Rows(rw)(dt.Columns.Count - 1) = MyArrList(rc)


                            Next
                        Catch ex As Exception
                        End Try

                        Try
                            If dt IsNot Nothing Then
                                If ds1 Is Nothing Then

                                    ds1 = dt
                                Else
                                    ds1.Merge(dt)
                                End If
                            End If

                        Catch ex As Exception
                        End Try
                    Next

                Finally
                    Con.Close()
                End Try

            End If
        End If
        cDs = New DataSet
        cDs.Tables.Add(ds1)
        Return DateGaps.ToString
    End Function

    Private Shared Function SqlLiteral(value As Object) As String
        If value Is Nothing Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

    Private Shared Function SqlName(value As Object) As String
        If value Is Nothing Then Return ""
        Return CStr(value).Replace("]", "]]")
    End Function

End Class
