Option Compare Text

Imports System.Data.SqlClient

Partial Public Class Server_Connection

#Region "Cumulative Total Result"

    Public Shared Function CumulativeTotal() As String
        CumulativeTotal = Nothing
        Try
            Dim isSlnoExist As Boolean = False
            Using conn As New SqlConnection
                conn.ConnectionString = Svr_ConnectionString
                conn.Open()
                Using CheckSlnoExist As New SqlCommand
                    CheckSlnoExist.Connection = conn
                    'Check if there is sl_no already exist in table if exist add 1
                    CheckSlnoExist.CommandText = "Select * from INFORMATION_SCHEMA.COLUMNS where TABLE_NAME = @TableName and COLUMN_NAME ='sl_no' "
                    CheckSlnoExist.Parameters.AddWithValue("@TableName", If(Svr_gReTblNo, String.Empty))
                    Dim CheckSlnoExistRes As SqlDataReader = CheckSlnoExist.ExecuteReader()
                    While CheckSlnoExistRes.Read
                        isSlnoExist = True
                    End While
                    CheckSlnoExistRes.Close()
                End Using
                conn.Close()
            End Using
            Using connstr As New SqlConnection
                connstr.ConnectionString = Svr_ConnectionString
                connstr.Open()


                Try
                    Dim Query As String = "Drop Table [RunTOT]"
                    Dim cmd1 As New SqlCommand(Query, connstr)
                    cmd1.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                Dim strTable As String = "Select * into [RunTOT] from [" & Svr_gReTblNo & "] " & gReActualcond & "   " & gReintFld
                Dim strTable1 As New SqlCommand(strTable, connstr)
                strTable1.ExecuteNonQuery()
                strTable1.Cancel()

                Dim strTable2 As String
                If isSlnoExist = True Then
                    strTable2 = "Alter table [RunTOT] Drop Column [sl_no]"
                    Dim addslno1 As New SqlCommand(strTable2, connstr)
                    addslno1.ExecuteNonQuery()
                    addslno1.Cancel()
                End If
                strTable2 = " alter table [RunTOT] ADD [sl_no] Int identity(1,1)"
                Dim addslno As New SqlCommand(strTable2, connstr)
                addslno.ExecuteNonQuery()
                addslno.Cancel()
                connstr.Close()
            End Using
            Dim PeriodeFld As String = gRePeriodType
            PeriodeFld = PeriodeFld.Replace("[" & Svr_gReTblNo & "].", "")
            CumulativeTotal = "SELECT " _
                              & PeriodeFld & ",(SELECT Sum(tblOriginalValues." & gReFirstFld & ") AS Total " _
                              & " FROM [RunTOT] tblOriginalValues " _
                              & " WHERE tblOriginalValues.[sl_no] <= T1.[sl_no]) AS Total" _
                              & " FROM [RunTOT] AS T1"
        Catch ex As Exception

        End Try
        Return CumulativeTotal

    End Function

    Private Shared Sub CumulativeTotalResult()

        'This procdure is enhanced with total calculation in focused sub total data
        Dim dts As New DataTable

        Dim i As Integer = 0

        Try
            'Open SQL connection
            Using cnSql As New System.Data.SqlClient.SqlConnection
                cnSql.ConnectionString = Svr_ConnectionString
                cnSql.Open()

                ' Make the SqlDataAdapter.
                Dim da As SqlDataAdapter

                Dim cmdSql As New SqlCommand
                Dim dr As SqlDataReader

                Dim objColl As New ArrayList
                Dim TableName_Sel1 As String = Nothing

                If gCFDate.Contains(gReMinVal) Then
                    TableName_Sel1 = "Select distinct [" & gReMinVal & "] from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & gReintFld & " "
                Else
                    TableName_Sel1 = "Select distinct ([" & gReMinVal & "]) from [" & Svr_gReTblNo & "] " & gReActualcond & "  " & gReintFld & " "
                End If
                cmdSql = New SqlCommand(TableName_Sel1, cnSql)
                dr = cmdSql.ExecuteReader()
                While (dr.Read())
                    If dr.Item(0) Is System.DBNull.Value Then
                        objColl.Add("''")
                    ElseIf gCFDate.Contains(gReMinVal) Then
                        Dim dv As Date = dr.Item(0)
                        objColl.Add(Format(dv, "MM/dd/yyyy"))
                    Else
                        objColl.Add(dr.Item(0).ToString)
                    End If
                End While
                dr.Close()
                cmdSql.Cancel()

                Dim CumulativeTableName As String

                CumulativeTableName = Nothing

                For j As Integer = 0 To gRESelFld_ToDis.Count - 1

                    CumulativeTableName = CumulativeTableName & "[" & gRESelFld_ToDis(j).ToString & "],"

                Next

                CumulativeTableName = CumulativeTableName.TrimEnd(",")

                If CumulativeTableName.Contains(gReFirstFld) Then ' Removed brackets for CumulativeTableName value to support multitable fields

                Else

                    CumulativeTableName = CumulativeTableName & "," & gReFirstFld

                End If

                For k As Integer = 0 To objColl.Count - 1
                    'Initialize dataset

                    Dim tds As New DataSet

                    Dim strQuery As String = Nothing

                    Dim cmdFill As New SqlCommand
                    cmdFill.Connection = cnSql

                    If objColl(k).ToString.Trim = Nothing Or objColl(k).ToString = "''" Then

                        strQuery = "Select " & CumulativeTableName & " from [" & Svr_gReTblNo & "] where [" & gReMinVal & "] is null " & Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) & " "
                        cmdFill.CommandText = strQuery
                    Else

                        strQuery = "Select " & CumulativeTableName & " from [" & Svr_gReTblNo & "] where [" & gReMinVal & "]=@MinVal " & Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) & " "
                        cmdFill.CommandText = strQuery
                        cmdFill.Parameters.AddWithValue("@MinVal", objColl(k).ToString)
                    End If

                    da = New SqlDataAdapter(cmdFill)

                    'assign dataset to DA and fill data to datset
                    da.Fill(tds, "MyTable")

                    tds.Tables(0).Columns.Add("SubTotal", GetType(Decimal))

                    Dim intCount1 As Integer = 0

                    Dim intCount2 As Integer = 0

                    Dim intCount3 As Integer = 0

                    For i = 0 To tds.Tables(0).Columns.Count - 1

                        If tds.Tables(0).Columns(i).ColumnName = "SubTotal" Then

                            intCount3 = i

                        End If

                    Next


                    For i = 0 To tds.Tables(0).Columns.Count - 1

                        Dim CumulTotal_Str As String = gReFirstFld
                        CumulTotal_Str = CumulTotal_Str.TrimStart("[")
                        CumulTotal_Str = CumulTotal_Str.TrimEnd("]")
                        If ((CumulTotal_Str = tds.Tables(0).Columns(i).ColumnName)) Then

                            Try

                                If tds.Tables(0).Rows(0)(i) Is DBNull.Value Then
                                    tds.Tables(0).Rows(0)(intCount3) = 0
                                Else
                                    tds.Tables(0).Rows(0)(intCount3) = tds.Tables(0).Rows(0)(i)
                                End If
                            Catch ex As Exception

                            End Try

                            For intCount2 = 1 To tds.Tables(0).Rows.Count - 1

                                Try

                                    Dim intVal1 As Decimal = 0

                                    Dim intVal2 As Decimal = 0

                                    If tds.Tables(0).Rows(intCount2)(i) Is DBNull.Value Then
                                        intVal1 = 0
                                    Else
                                        intVal1 = Val(tds.Tables(0).Rows(intCount2)(i))
                                    End If

                                    If tds.Tables(0).Rows(intCount2 - 1)(intCount3) Is DBNull.Value Then
                                        intVal2 = 0
                                    Else
                                        intVal2 = Val(tds.Tables(0).Rows(intCount2 - 1)(intCount3))
                                    End If

                                    tds.Tables(0).Rows(intCount2)(intCount3) = intVal1 + intVal2

                                Catch ex As Exception

                                End Try

                            Next

                            Exit For

                        End If

                    Next

                    If (Information.IsNothing(dts)) Then

                        dts = tds.Tables(0)
                    Else
                        dts.Merge(tds.Tables(0))
                    End If

                    cnSql.Close()

                Next

                'result of datatable is transfered to dataset to show result in datagrid
                cDs = New DataSet()
                cDs.Tables.Add(dts)
            End Using

        Catch ex As Exception

        End Try

    End Sub

#End Region

    Public Shared Function TopLastRecords_Old() As String
        TopLastRecords_Old = Nothing
        TopLast_Datatable.Clear()
        Try

            If TopLastGrpBy = "True" Then


                Dim selectFld As String = Nothing

                Try
                    For cntfld As Integer = 0 To gRESelFld_ToDis.Count - 1
                        selectFld = selectFld & "[" & gRESelFld_ToDis(cntfld).ToString & "],"

                    Next

                    selectFld = selectFld.TrimEnd(",")
                Catch ex As Exception

                End Try

                Dim connSQL As SqlConnection = Nothing


                connSQL = New SqlConnection(Svr_ConnectionString)
                Using connSQL
                    connSQL.Open()
                    If gCFTopLastOptions = "Details" Then
                        If gReIncrVal = "Bottom" Then

                            For j = 0 To gUpperBound.Count - 1

                                WINCER_PF.processThread.Show("Grouping " & Chr(34) & gUpperBound(j).ToString & Chr(34) & " related data...Please Wait")

                                TopLastRecords_Old = "SELECT Top " _
                                            & gReMaxVal & " " _
                                            & selectFld _
                                            & " FROM [" & Svr_gReTblNo & "] " _
                                            & "Where " & gReMinVal & " = " & "'" & gUpperBound(j).ToString.Replace("'", "''") & "' " & Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) _
                                            & " Order By " _
                                            & gReMinVal & "," & gReFirstFld & " Desc"

                                Dim TT_ds As New System.Data.DataSet
                                Dim objcmd As System.Data.SqlClient.SqlCommand = Nothing
                                Dim MyDataAdapter As SqlDataAdapter = Nothing
                                objcmd = New SqlCommand(TopLastRecords_Old, connSQL)
                                MyDataAdapter = New SqlDataAdapter(objcmd)
                                MyDataAdapter.Fill(TT_ds)

                                If (Information.IsNothing(TopLast_Datatable)) Then

                                    TopLast_Datatable = TT_ds.Tables(0)
                                Else
                                    TopLast_Datatable.Merge(TT_ds.Tables(0))
                                End If

                                EndProgressBar()
                            Next

                        ElseIf "Top" = gReIncrVal Then

                            For j = 0 To gUpperBound.Count - 1

                                WINCER_PF.processThread.Show("Grouping " & Chr(34) & gUpperBound(j).ToString & Chr(34) & " related data...Please Wait")

                                TopLastRecords_Old = "SELECT Top " _
                                            & gReMaxVal & " " _
                                            & selectFld _
                                            & " FROM [" & Svr_gReTblNo & "] " _
                                            & "Where " & gReMinVal & " = " & "'" & gUpperBound(j).ToString.Replace("'", "''") & "' " & Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) _
                                            & " Order By " _
                                            & gReMinVal & "," & gReFirstFld & " Asc"


                                Dim TT_ds As New System.Data.DataSet
                                Dim objcmd As System.Data.SqlClient.SqlCommand = Nothing
                                Dim MyDataAdapter As SqlDataAdapter = Nothing
                                objcmd = New SqlCommand(TopLastRecords_Old, connSQL)
                                MyDataAdapter = New SqlDataAdapter(objcmd)
                                MyDataAdapter.Fill(TT_ds)

                                If (Information.IsNothing(TopLast_Datatable)) Then

                                    TopLast_Datatable = TT_ds.Tables(0)
                                Else
                                    TopLast_Datatable.Merge(TT_ds.Tables(0))
                                End If

                                EndProgressBar()
                            Next

                        End If
                    ElseIf gCFTopLastOptions = "Summary" Then
                        If gReIncrVal = "Bottom" Then

                            For j = 0 To gUpperBound.Count - 1

                                WINCER_PF.processThread.Show("Grouping " & Chr(34) & gUpperBound(j).ToString & Chr(34) & " related data...Please Wait")

                                TopLastRecords_Old = "Select Top " _
                                            & gReMaxVal & " " _
                                            & gReMinVal & "," & gReFirstFld & ", Count(" & gReFirstFld & ") As NumberOfOccurrence " _
                                            & "From [" & Svr_gReTblNo & "] " _
                                            & "Where " & gReMinVal & " = " & "'" & gUpperBound(j).ToString.Replace("'", "''") & "' " & Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) & " " _
                                            & "Group By " & gReMinVal & "," & gReFirstFld _
                                            & " Having (Count(" & gReFirstFld & ")>=1) Order By " _
                                            & gReMinVal & ", " & gReFirstFld & " Desc"

                                Dim TT_ds As New System.Data.DataSet
                                Dim objcmd As System.Data.SqlClient.SqlCommand = Nothing
                                Dim MyDataAdapter As SqlDataAdapter = Nothing
                                objcmd = New SqlCommand(TopLastRecords_Old, connSQL)
                                MyDataAdapter = New SqlDataAdapter(objcmd)
                                MyDataAdapter.Fill(TT_ds)

                                If (Information.IsNothing(TopLast_Datatable)) Then

                                    TopLast_Datatable = TT_ds.Tables(0)
                                Else
                                    TopLast_Datatable.Merge(TT_ds.Tables(0))
                                End If

                                EndProgressBar()
                            Next

                        ElseIf "Top" = gReIncrVal Then

                            For j = 0 To gUpperBound.Count - 1

                                WINCER_PF.processThread.Show("Grouping " & Chr(34) & gUpperBound(j).ToString & Chr(34) & " related data...Please Wait")

                                TopLastRecords_Old = "Select Top " _
                                            & gReMaxVal & " " _
                                            & gReMinVal & "," & gReFirstFld & ", Count(" & gReFirstFld & ") As NumberOfOccurrence " _
                                            & "From [" & Svr_gReTblNo & "] " _
                                            & "Where " & gReMinVal & " = " & "'" & gUpperBound(j).ToString.Replace("'", "''") & "' " & Replace(gReActualcond, "Where", "and", 1, 1, CompareMethod.Text) & " " _
                                            & "Group By " & gReMinVal & "," & gReFirstFld _
                                            & " Having (Count(" & gReFirstFld & ")>=1) Order By " _
                                            & gReMinVal & ", " & gReFirstFld & " Asc"


                                Dim TT_ds As New System.Data.DataSet
                                Dim objcmd As System.Data.SqlClient.SqlCommand = Nothing
                                Dim MyDataAdapter As SqlDataAdapter = Nothing
                                objcmd = New SqlCommand(TopLastRecords_Old, connSQL)
                                MyDataAdapter = New SqlDataAdapter(objcmd)
                                MyDataAdapter.Fill(TT_ds)

                                If (Information.IsNothing(TopLast_Datatable)) Then

                                    TopLast_Datatable = TT_ds.Tables(0)
                                Else
                                    TopLast_Datatable.Merge(TT_ds.Tables(0))
                                End If

                                EndProgressBar()
                            Next

                        End If
                    End If
                End Using

            Else

                Dim selectFld As String = Nothing

                Try
                    For cntfld As Integer = 0 To gRESelFld_ToDis.Count - 1
                        selectFld = selectFld & "[" & gRESelFld_ToDis(cntfld).ToString & "],"

                    Next

                    selectFld = selectFld.TrimEnd(",")
                Catch ex As Exception

                End Try
                If gCFTopLastOptions = "Details" Then
                    If gReIncrVal = "Bottom" Then

                        TopLastRecords_Old = " SELECT Top " & gReMaxVal & " " & selectFld & "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " ORDER BY " & gReFirstFld & " Desc  "

                    ElseIf gReIncrVal = "Top" Then

                        TopLastRecords_Old = " SELECT Top " & gReMaxVal & " " & selectFld & "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " ORDER BY " & gReFirstFld & " Asc "

                    End If
                ElseIf gCFTopLastOptions = "Summary" Then
                    If gReIncrVal = "Bottom" Then
                        TopLastRecords_Old = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfDups " _
                        & " FROM  [" & Svr_gReTblNo & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " Desc "
                    ElseIf gReIncrVal = "Top" Then
                        TopLastRecords_Old = "SELECT Top " & gReMaxVal & " " & gReFirstFld & ", Count(" & gReFirstFld & ") AS NumberOfDups " _
                        & " FROM  [" & Svr_gReTblNo & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (count(" & gReFirstFld & ")>=1) order by  " & gReFirstFld & " Asc "
                    End If
                End If

            End If

        Catch ex As Exception

        End Try

        Return TopLastRecords_Old

    End Function

End Class
