' Splits a fetched result table into four bands by running share and then logs, shows or exports
' them. CallPatternAnalysis checks the result in cDs and parses four dash-separated thresholds
' from gReIncrVal. It appends running-total and running-percentage columns, then walks the rows
' adding each row's share until the cumulative thresholds place it in dt1, dt2, dt3 or dt4. Shared
' mode fields such as Pareto_ChkFlag, gReGroupBy and gRePeriodType pick fixed column positions, so
' the layout of cDs.Tables(0) must match the mode before the call. Option Compare Text makes every
' = and <> on strings here case-insensitive, while String.Contains stays case-sensitive.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.PowerPoint
Imports Microsoft.Office.Interop.Excel.Series
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class GlobalVariable1

#Region "Pattern Analysis"


    ''' <summary>
    ''' Takes no arguments and returns nothing: all input comes from shared fields and every result
    ''' is a side effect. The work runs in three stages with separate error handling. A failure
    ''' while building cumulative columns is shown and the run goes on. A failure while banding is
    ''' shown and the run ends. A failure in output is either shown inside the Excel branch or falls
    ''' to the outer Catch.
    ''' </summary>
    Public Shared Sub CallPatternAnalysis()
        ' Failures that no inner block handles end up in the final Catch. These include a
        ' threshold string with fewer than four parts, a non-numeric threshold, and an error while
        ' binding the result form.
        Try

            ' A False result ends the run with the message held in WINCER_Err_Msg. Only a True
            ' result goes on to read cDs.Tables(0).
            If FrmResultsEarlyBinding() = True Then

                ' An empty result stops here, so every later step can assume at least one row, and
                ' row 0 can seed the running totals.
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If

            ' Every exit after this point passes through EndProgressBar or EndPrb first, so the
            ' bar started on the next line is closed on each path.
            EndProgressBar()
            StartPrB()


            Dim words As String()
            Dim WordSeparators As Char() = {"-"c}
            Dim Input_Interval As String = gReIncrVal

            ' gReIncrVal must hold four dash-separated numbers; for example "70-20-5-5" splits
            ' into 70, 20, 5 and 5, and the Trim calls below also accept "70 - 20 - 5 - 5". With
            ' fewer than four parts, words(3) throws IndexOutOfRangeException into the outer
            ' Catch. Parts after the fourth are ignored.
            words = Input_Interval.Split(WordSeparators)
            words(0) = words(0).Trim()
            words(1) = words(1).Trim()
            words(2) = words(2).Trim()
            words(3) = words(3).Trim()

            ' ParetoPercentage is the first threshold applied to the overall total: the count
            ' total for flag 1, the sum total for flags 2 and 3. With Pareto_FldSum 5000 and
            ' words(0) "70" it becomes 5000 * 70 / 100 = 3500. In this method it feeds only the
            ' form label. Any other flag value leaves it unchanged and skips both loops below, so
            ' all four bands stay empty.
            If Pareto_ChkFlag = 1 Then
                ParetoPercentage = (Pareto_FldCount * CDbl(words(0))) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                ParetoPercentage = (Pareto_FldSum * CDbl(words(0))) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                ParetoPercentage = (Pareto_FldSum * CDbl(words(0))) / 100
            End If

            ' Both new columns are appended after the existing ones, so the query must return
            ' exactly base + Sel_Count columns for the writes below to land in them. With flag 1,
            ' no group-by and no selected fields, the table has columns 0 to 2 and these become 3
            ' and 4. If a column with this name already exists, Add throws and the outer Catch
            ' ends the run.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))

            ' The first row copies its own values and every later row adds the previous row's
            ' running value. Target index is a base index plus Sel_Count, where the base is 3 for
            ' flag 1 and rises by one per flag step and by one for a group-by. The source columns
            ' sit two before the base and never shift with Sel_Count. A failing row, such as one
            ' with DBNull, stops the loop there with a message; the classification below still runs.
            Try
                ' Read once for the whole loop. The branches for a zero count use literal indices,
                ' and the others add Sel_Count; with Sel_Count 0 both address the same cells.
                Dim Sel_Count As Integer = SelectedFldsCount.Count
                ' Row m reads row m-1's running values, so rows are handled strictly in table
                ' order, and the bands later follow that same order. Row 0 has no predecessor and
                ' only copies its own values.
                For m As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                    If Pareto_ChkFlag = 1 Then
                        If gReGroupBy = Nothing Then
                            ' Flag 1 without group-by: source columns 1 and 2 feed target columns
                            ' 3 and 4, shifted by Sel_Count.
                            If m = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(3) = cDs.Tables(0).Rows(m).Item(1)
                                    cDs.Tables(0).Rows(m).Item(4) = cDs.Tables(0).Rows(m).Item(2)
                                Else
                                    cDs.Tables(0).Rows(m).Item(3 + Sel_Count) = cDs.Tables(0).Rows(m).Item(1)
                                    cDs.Tables(0).Rows(m).Item(4 + Sel_Count) = cDs.Tables(0).Rows(m).Item(2)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    ' With column 1 values 10, 5 and 3, the running total becomes
                                    ' 10, 15 and 18. Column 2 shares of 50, 25 and 15 give 50, 75
                                    ' and 90. The cells are Object, so the addition is late-bound
                                    ' and takes the numeric type of the values.
                                    cDs.Tables(0).Rows(m).Item(3) = cDs.Tables(0).Rows(m).Item(1) + cDs.Tables(0).Rows(m - 1).Item(3)
                                    cDs.Tables(0).Rows(m).Item(4) = cDs.Tables(0).Rows(m).Item(2) + cDs.Tables(0).Rows(m - 1).Item(4)
                                Else
                                    cDs.Tables(0).Rows(m).Item(3 + Sel_Count) = cDs.Tables(0).Rows(m).Item(1) + cDs.Tables(0).Rows(m - 1).Item(3 + Sel_Count)
                                    cDs.Tables(0).Rows(m).Item(4 + Sel_Count) = cDs.Tables(0).Rows(m).Item(2) + cDs.Tables(0).Rows(m - 1).Item(4 + Sel_Count)
                                End If
                            End If
                        Else
                            ' Flag 1 with group-by moves everything one position later: sources 2
                            ' and 3 feed targets 4 and 5.
                            If m = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(4) = cDs.Tables(0).Rows(m).Item(2)
                                    cDs.Tables(0).Rows(m).Item(5) = cDs.Tables(0).Rows(m).Item(3)
                                Else
                                    cDs.Tables(0).Rows(m).Item(4 + Sel_Count) = cDs.Tables(0).Rows(m).Item(2)
                                    cDs.Tables(0).Rows(m).Item(5 + Sel_Count) = cDs.Tables(0).Rows(m).Item(3)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(4) = cDs.Tables(0).Rows(m).Item(2) + cDs.Tables(0).Rows(m - 1).Item(4)
                                    cDs.Tables(0).Rows(m).Item(5) = cDs.Tables(0).Rows(m).Item(3) + cDs.Tables(0).Rows(m - 1).Item(5)
                                Else
                                    cDs.Tables(0).Rows(m).Item(4 + Sel_Count) = cDs.Tables(0).Rows(m).Item(2) + cDs.Tables(0).Rows(m - 1).Item(4 + Sel_Count)
                                    cDs.Tables(0).Rows(m).Item(5 + Sel_Count) = cDs.Tables(0).Rows(m).Item(3) + cDs.Tables(0).Rows(m - 1).Item(5 + Sel_Count)
                                End If
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        ' Flag 2 without group-by: sources 2 and 3 feed targets 4 and 5, the same
                        ' positions as flag 1 with group-by.
                        If gReGroupBy = Nothing Then
                            If m = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(4) = cDs.Tables(0).Rows(m).Item(2)
                                    cDs.Tables(0).Rows(m).Item(5) = cDs.Tables(0).Rows(m).Item(3)
                                Else
                                    cDs.Tables(0).Rows(m).Item(4 + Sel_Count) = cDs.Tables(0).Rows(m).Item(2)
                                    cDs.Tables(0).Rows(m).Item(5 + Sel_Count) = cDs.Tables(0).Rows(m).Item(3)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(4) = cDs.Tables(0).Rows(m).Item(2) + cDs.Tables(0).Rows(m - 1).Item(4)
                                    cDs.Tables(0).Rows(m).Item(5) = cDs.Tables(0).Rows(m).Item(3) + cDs.Tables(0).Rows(m - 1).Item(5)
                                Else
                                    cDs.Tables(0).Rows(m).Item(4 + Sel_Count) = cDs.Tables(0).Rows(m).Item(2) + cDs.Tables(0).Rows(m - 1).Item(4 + Sel_Count)
                                    cDs.Tables(0).Rows(m).Item(5 + Sel_Count) = cDs.Tables(0).Rows(m).Item(3) + cDs.Tables(0).Rows(m - 1).Item(5 + Sel_Count)
                                End If
                            End If
                        Else
                            ' Flag 2 with group-by: sources 3 and 4 feed targets 5 and 6.
                            If m = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(5) = cDs.Tables(0).Rows(m).Item(3)
                                    cDs.Tables(0).Rows(m).Item(6) = cDs.Tables(0).Rows(m).Item(4)
                                Else
                                    cDs.Tables(0).Rows(m).Item(5 + Sel_Count) = cDs.Tables(0).Rows(m).Item(3)
                                    cDs.Tables(0).Rows(m).Item(6 + Sel_Count) = cDs.Tables(0).Rows(m).Item(4)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(5) = cDs.Tables(0).Rows(m).Item(3) + cDs.Tables(0).Rows(m - 1).Item(5)
                                    cDs.Tables(0).Rows(m).Item(6) = cDs.Tables(0).Rows(m).Item(4) + cDs.Tables(0).Rows(m - 1).Item(6)
                                Else
                                    cDs.Tables(0).Rows(m).Item(5 + Sel_Count) = cDs.Tables(0).Rows(m).Item(3) + cDs.Tables(0).Rows(m - 1).Item(5 + Sel_Count)
                                    cDs.Tables(0).Rows(m).Item(6 + Sel_Count) = cDs.Tables(0).Rows(m).Item(4) + cDs.Tables(0).Rows(m - 1).Item(6 + Sel_Count)
                                End If
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        ' Flag 3 without group-by: sources 3 and 4 feed targets 5 and 6.
                        If gReGroupBy = Nothing Then
                            If m = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(5) = cDs.Tables(0).Rows(m).Item(3)
                                    cDs.Tables(0).Rows(m).Item(6) = cDs.Tables(0).Rows(m).Item(4)
                                Else
                                    cDs.Tables(0).Rows(m).Item(5 + Sel_Count) = cDs.Tables(0).Rows(m).Item(3)
                                    cDs.Tables(0).Rows(m).Item(6 + Sel_Count) = cDs.Tables(0).Rows(m).Item(4)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(5) = cDs.Tables(0).Rows(m).Item(3) + cDs.Tables(0).Rows(m - 1).Item(5)
                                    cDs.Tables(0).Rows(m).Item(6) = cDs.Tables(0).Rows(m).Item(4) + cDs.Tables(0).Rows(m - 1).Item(6)
                                Else
                                    cDs.Tables(0).Rows(m).Item(5 + Sel_Count) = cDs.Tables(0).Rows(m).Item(3) + cDs.Tables(0).Rows(m - 1).Item(5 + Sel_Count)
                                    cDs.Tables(0).Rows(m).Item(6 + Sel_Count) = cDs.Tables(0).Rows(m).Item(4) + cDs.Tables(0).Rows(m - 1).Item(6 + Sel_Count)
                                End If
                            End If
                        Else
                            ' Flag 3 with group-by: sources 4 and 5 feed targets 6 and 7, the
                            ' highest fixed positions in this loop.
                            If m = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(6) = cDs.Tables(0).Rows(m).Item(4)
                                    cDs.Tables(0).Rows(m).Item(7) = cDs.Tables(0).Rows(m).Item(5)
                                Else
                                    cDs.Tables(0).Rows(m).Item(6 + Sel_Count) = cDs.Tables(0).Rows(m).Item(4)
                                    cDs.Tables(0).Rows(m).Item(7 + Sel_Count) = cDs.Tables(0).Rows(m).Item(5)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(m).Item(6) = cDs.Tables(0).Rows(m).Item(4) + cDs.Tables(0).Rows(m - 1).Item(6)
                                    cDs.Tables(0).Rows(m).Item(7) = cDs.Tables(0).Rows(m).Item(5) + cDs.Tables(0).Rows(m - 1).Item(7)
                                Else
                                    cDs.Tables(0).Rows(m).Item(6 + Sel_Count) = cDs.Tables(0).Rows(m).Item(4) + cDs.Tables(0).Rows(m - 1).Item(6 + Sel_Count)
                                    cDs.Tables(0).Rows(m).Item(7 + Sel_Count) = cDs.Tables(0).Rows(m).Item(5) + cDs.Tables(0).Rows(m - 1).Item(7 + Sel_Count)
                                End If
                            End If
                        End If
                    End If


                Next
            Catch ex As Exception
                ' Rows after the failing one keep DBNull in both new columns, and the band tables
                ' later receive those nulls as they are.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' One table per band, filled in row order. dt1 takes rows up to the one that reaches
            ' the first threshold, dt2 up to the second, dt3 up to the third, and dt4 the rest.
            Dim dt1 As DataTable = New DataTable()
            Dim dt2 As DataTable = New DataTable()
            Dim dt3 As DataTable = New DataTable()
            Dim dt4 As DataTable = New DataTable()

            Try

                ' All four band tables get every column of cDs.Tables(0) in the same order,
                ' including the two cumulative columns, so the copy loops below can move values by
                ' index.
                For dc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                    Dim Fld_StrName As String = Nothing
                    Fld_StrName = cDs.Tables(0).Columns(dc).ColumnName

                    ' The first matching branch wins. Names containing Percentage_, Sum_ or a
                    ' cumulative-percentage name become Decimal, and CumulativeTotal is Decimal
                    ' too unless flag 1 is set. For example, Sum_Amount becomes Decimal,
                    ' Count_Calls becomes Integer through the next branch, and Region becomes
                    ' String.
                    If Fld_StrName.Contains("Percentage_") Or Fld_StrName.Contains("Sum_") Or Fld_StrName.Contains("CumulativePercentage") Or Fld_StrName.Contains("Cumulative Percentage") Or (Pareto_ChkFlag <> 1 And Fld_StrName.Contains("CumulativeTotal")) Then
                        dt1.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName, GetType(Decimal))
                        dt2.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName, GetType(Decimal))
                        dt3.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName, GetType(Decimal))
                        dt4.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName, GetType(Decimal))

                    ElseIf Fld_StrName.Contains("Count_") Or Fld_StrName.Contains("CumulativeTotal") Or Fld_StrName.Contains("Cumulative Total") Then
                        ' Reached by Count_ names and, under flag 1, by CumulativeTotal. This
                        ' matches the Integer type that column was given when it was appended.
                        dt1.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName, GetType(Integer))
                        dt2.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName, GetType(Integer))
                        dt3.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName, GetType(Integer))
                        dt4.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName, GetType(Integer))

                    Else
                        ' Any other column keeps the default DataColumn type, String, so its
                        ' values are held as text in the bands.
                        dt1.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName)
                        dt2.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName)
                        dt3.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName)
                        dt4.Columns.Add(cDs.Tables(0).Columns(dc).ColumnName)

                    End If
                Next

                ' With no selected fields the layout is known per mode, so fixed indices replace
                ' the name-based types. A DataColumn's DataType can only change while its table
                ' holds no rows, so this must stay before any row is added. An index missing here
                ' throws to the Catch at the end of the classification, which ends the run with a
                ' message.
                If SelectedFldsCount.Count = 0 Then
                    ' Flag 1 without group-by: columns 1 and 2 become Decimal, 3 (the running
                    ' count) becomes Integer, and 4 becomes Decimal. With group-by, the same
                    ' pattern starts one column later, at 2.
                    If Pareto_ChkFlag = 1 Then
                        If gReGroupBy = Nothing Then
                            dt1.Columns(1).DataType = GetType(Decimal)
                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Integer)
                            dt1.Columns(4).DataType = GetType(Decimal)
                            dt2.Columns(1).DataType = GetType(Decimal)
                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Integer)
                            dt2.Columns(4).DataType = GetType(Decimal)
                            dt3.Columns(1).DataType = GetType(Decimal)
                            dt3.Columns(2).DataType = GetType(Decimal)
                            dt3.Columns(3).DataType = GetType(Integer)
                            dt3.Columns(4).DataType = GetType(Decimal)
                            dt4.Columns(1).DataType = GetType(Decimal)
                            dt4.Columns(2).DataType = GetType(Decimal)
                            dt4.Columns(3).DataType = GetType(Integer)
                            dt4.Columns(4).DataType = GetType(Decimal)
                        Else
                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Decimal)
                            dt1.Columns(4).DataType = GetType(Integer)
                            dt1.Columns(5).DataType = GetType(Decimal)
                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Decimal)
                            dt2.Columns(4).DataType = GetType(Integer)
                            dt2.Columns(5).DataType = GetType(Decimal)
                            dt3.Columns(2).DataType = GetType(Decimal)
                            dt3.Columns(3).DataType = GetType(Decimal)
                            dt3.Columns(4).DataType = GetType(Integer)
                            dt3.Columns(5).DataType = GetType(Decimal)
                            dt4.Columns(2).DataType = GetType(Decimal)
                            dt4.Columns(3).DataType = GetType(Decimal)
                            dt4.Columns(4).DataType = GetType(Integer)
                            dt4.Columns(5).DataType = GetType(Decimal)
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        ' Flag 2 without group-by sets columns 0 to 5 to Decimal, the first column
                        ' included. With group-by, columns 0 and 1 keep their name-based types and
                        ' 2 to 6 become Decimal.
                        If gReGroupBy = Nothing Then
                            dt1.Columns(0).DataType = GetType(Decimal)
                            dt1.Columns(1).DataType = GetType(Decimal)
                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Decimal)
                            dt1.Columns(4).DataType = GetType(Decimal)
                            dt1.Columns(5).DataType = GetType(Decimal)
                            dt2.Columns(0).DataType = GetType(Decimal)
                            dt2.Columns(1).DataType = GetType(Decimal)
                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Decimal)
                            dt2.Columns(4).DataType = GetType(Decimal)
                            dt2.Columns(5).DataType = GetType(Decimal)
                            dt3.Columns(0).DataType = GetType(Decimal)
                            dt3.Columns(1).DataType = GetType(Decimal)
                            dt3.Columns(2).DataType = GetType(Decimal)
                            dt3.Columns(3).DataType = GetType(Decimal)
                            dt3.Columns(4).DataType = GetType(Decimal)
                            dt3.Columns(5).DataType = GetType(Decimal)
                            dt4.Columns(0).DataType = GetType(Decimal)
                            dt4.Columns(1).DataType = GetType(Decimal)
                            dt4.Columns(2).DataType = GetType(Decimal)
                            dt4.Columns(3).DataType = GetType(Decimal)
                            dt4.Columns(4).DataType = GetType(Decimal)
                            dt4.Columns(5).DataType = GetType(Decimal)
                        Else
                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Decimal)
                            dt1.Columns(4).DataType = GetType(Decimal)
                            dt1.Columns(5).DataType = GetType(Decimal)
                            dt1.Columns(6).DataType = GetType(Decimal)
                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Decimal)
                            dt2.Columns(4).DataType = GetType(Decimal)
                            dt2.Columns(5).DataType = GetType(Decimal)
                            dt2.Columns(6).DataType = GetType(Decimal)
                            dt3.Columns(2).DataType = GetType(Decimal)
                            dt3.Columns(3).DataType = GetType(Decimal)
                            dt3.Columns(4).DataType = GetType(Decimal)
                            dt3.Columns(5).DataType = GetType(Decimal)
                            dt3.Columns(6).DataType = GetType(Decimal)
                            dt4.Columns(2).DataType = GetType(Decimal)
                            dt4.Columns(3).DataType = GetType(Decimal)
                            dt4.Columns(4).DataType = GetType(Decimal)
                            dt4.Columns(5).DataType = GetType(Decimal)
                            dt4.Columns(6).DataType = GetType(Decimal)
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        ' Flag 3 without group-by sets columns 1 to 6 to Decimal. Only on dt4 are
                        ' columns 2 and 3 allowed to fail. If column 2 fails, column 3 is skipped
                        ' as well, and the lines after still run.
                        If gReGroupBy = Nothing Then
                            dt1.Columns(1).DataType = GetType(Decimal)
                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Decimal)
                            dt1.Columns(4).DataType = GetType(Decimal)
                            dt1.Columns(5).DataType = GetType(Decimal)
                            dt1.Columns(6).DataType = GetType(Decimal)
                            dt2.Columns(1).DataType = GetType(Decimal)
                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Decimal)
                            dt2.Columns(4).DataType = GetType(Decimal)
                            dt2.Columns(5).DataType = GetType(Decimal)
                            dt2.Columns(6).DataType = GetType(Decimal)
                            dt3.Columns(1).DataType = GetType(Decimal)
                            dt3.Columns(2).DataType = GetType(Decimal)
                            dt3.Columns(3).DataType = GetType(Decimal)
                            dt3.Columns(4).DataType = GetType(Decimal)
                            dt3.Columns(5).DataType = GetType(Decimal)
                            dt3.Columns(6).DataType = GetType(Decimal)
                            dt4.Columns(1).DataType = GetType(Decimal)
                            Try
                                dt4.Columns(2).DataType = GetType(Decimal)
                                dt4.Columns(3).DataType = GetType(Decimal)
                            Catch ex As Exception
                            End Try
                            dt4.Columns(4).DataType = GetType(Decimal)
                            dt4.Columns(5).DataType = GetType(Decimal)
                            dt4.Columns(6).DataType = GetType(Decimal)
                        Else
                            ' Flag 3 with group-by depends on gRePeriodType, compared
                            ' case-insensitively, so "details" matches too. Any value other than
                            ' Details or Summary leaves the name-based types in place.
                            If gRePeriodType = "Details" Then
                                ' Only the Integer change on column 3 may fail. Its error is
                                ' dropped and the column keeps its name-based type, while a
                                ' failure on columns 4 to 7 goes to the Catch and ends the run.
                                Try
                                    dt1.Columns(3).DataType = GetType(Integer)
                                Catch ex As Exception
                                End Try
                                dt1.Columns(4).DataType = GetType(Decimal)
                                dt1.Columns(5).DataType = GetType(Decimal)
                                dt1.Columns(6).DataType = GetType(Decimal)
                                dt1.Columns(7).DataType = GetType(Decimal)
                                Try
                                    dt2.Columns(3).DataType = GetType(Integer)
                                Catch ex As Exception
                                End Try
                                dt2.Columns(4).DataType = GetType(Decimal)
                                dt2.Columns(5).DataType = GetType(Decimal)
                                dt2.Columns(6).DataType = GetType(Decimal)
                                dt2.Columns(7).DataType = GetType(Decimal)
                                Try
                                    dt3.Columns(3).DataType = GetType(Integer)
                                Catch ex As Exception
                                End Try
                                dt3.Columns(4).DataType = GetType(Decimal)
                                dt3.Columns(5).DataType = GetType(Decimal)
                                dt3.Columns(6).DataType = GetType(Decimal)
                                dt3.Columns(7).DataType = GetType(Decimal)
                                Try
                                    dt4.Columns(3).DataType = GetType(Integer)
                                Catch ex As Exception
                                End Try
                                dt4.Columns(4).DataType = GetType(Decimal)
                                dt4.Columns(5).DataType = GetType(Decimal)
                                dt4.Columns(6).DataType = GetType(Decimal)
                                dt4.Columns(7).DataType = GetType(Decimal)
                            ElseIf gRePeriodType = "Summary" Then
                                ' Summary makes column 2 Integer and 3 Decimal inside one Try. A
                                ' failure on column 2 therefore also skips column 3, and both keep
                                ' their earlier types.
                                Try
                                    dt1.Columns(2).DataType = GetType(Integer)
                                    dt1.Columns(3).DataType = GetType(Decimal)
                                Catch ex As Exception
                                End Try
                                dt1.Columns(4).DataType = GetType(Decimal)
                                dt1.Columns(5).DataType = GetType(Decimal)
                                dt1.Columns(6).DataType = GetType(Decimal)
                                dt1.Columns(7).DataType = GetType(Decimal)
                                Try
                                    dt2.Columns(2).DataType = GetType(Integer)
                                    dt2.Columns(3).DataType = GetType(Decimal)
                                Catch ex As Exception
                                End Try
                                dt2.Columns(4).DataType = GetType(Decimal)
                                dt2.Columns(5).DataType = GetType(Decimal)
                                dt2.Columns(6).DataType = GetType(Decimal)
                                dt2.Columns(7).DataType = GetType(Decimal)
                                Try
                                    dt3.Columns(2).DataType = GetType(Integer)
                                    dt3.Columns(3).DataType = GetType(Decimal)
                                Catch ex As Exception
                                End Try
                                dt3.Columns(4).DataType = GetType(Decimal)
                                dt3.Columns(5).DataType = GetType(Decimal)
                                dt3.Columns(6).DataType = GetType(Decimal)
                                dt3.Columns(7).DataType = GetType(Decimal)
                                Try
                                    dt4.Columns(2).DataType = GetType(Integer)
                                    dt4.Columns(3).DataType = GetType(Decimal)
                                Catch ex As Exception
                                End Try
                                dt4.Columns(4).DataType = GetType(Decimal)
                                dt4.Columns(5).DataType = GetType(Decimal)
                                dt4.Columns(6).DataType = GetType(Decimal)
                                dt4.Columns(7).DataType = GetType(Decimal)
                            End If
                        End If
                    End If
                End If


                ' Parato_val is the running sum of the share column, kept as Decimal. The three
                ' counters count rows at or past each cumulative threshold, and together they
                ' decide the band.
                Dim Parato_val As Decimal = 0
                Dim Rule1_Count As Integer = 0
                Dim Rule2_Count As Integer = 0
                Dim Rule3_Count As Integer = 0
                ' The share column read here is fixed per mode. Flag 1 reads column 2, flag 2
                ' column 3 and flag 3 column 4, each one higher with a group-by. It does not shift
                ' with Sel_Count. A DBNull cell makes CDec throw, which ends the run with a
                ' message.
                If Pareto_ChkFlag = 1 Then
                    ' Rows are banded by the cumulative thresholds words(0), words(0)+words(1) and
                    ' words(0)+words(1)+words(2); words(3) plays no part here. With 70-20-5-5 and
                    ' shares 40, 25, 10, 8, 7, 5, 5, the running sums are 40, 65, 75, 83, 90, 95,
                    ' 100. Those rows go to dt1, dt1, dt1, dt2, dt2, dt3, dt4.
                    For r As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                        If gReGroupBy = Nothing Then
                            ' The running sum is compared directly with the thresholds, so the
                            ' share column must use the same percent scale as the numbers in
                            ' gReIncrVal.
                            Parato_val = Parato_val + CDec(cDs.Tables(0).Rows(r).Item(2))
                            ' words(0) is a String, so comparing it with a Double converts it to a
                            ' number at run time. The nested tests use Val instead, which reads
                            ' leading digits. A row that reaches several thresholds at once raises
                            ' every counter it reaches.
                            If Convert.ToDouble(Parato_val) >= words(0) Then
                                Rule1_Count += 1
                                If Convert.ToDouble(Parato_val) >= (Val(words(1)) + Val(words(0))) Then
                                    Rule2_Count += 1
                                    If Convert.ToDouble(Parato_val) >= (Val(words(2)) + Val(words(1)) + Val(words(0))) Then
                                        Rule3_Count += 1
                                    End If
                                End If
                            End If
                            ' Each counter is 1 on the row that first reaches its threshold, so
                            ' that row stays in the lower band: in the example, the 75 row crosses
                            ' 70 yet goes to dt1. A row that jumps two thresholds also stays low,
                            ' and the next row can then skip a band entirely.
                            If Rule1_Count <= 1 Then
                                Dim drnew1 As DataRow = dt1.NewRow()
                                ' Values are copied by column index into the typed band table, and
                                ' DataRow converts each one to the column type. A value that
                                ' cannot be converted throws to the Catch that ends the run, while
                                ' DBNull is stored as it is.
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                ' Rows.Add appends, so each band keeps the row order of
                                ' cDs.Tables(0).
                                dt1.Rows.Add(drnew1)
                            ElseIf Rule2_Count <= 1 Then
                                Dim drnew1 As DataRow = dt2.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt2.Rows.Add(drnew1)
                            ElseIf Rule3_Count <= 1 Then
                                Dim drnew1 As DataRow = dt3.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt3.Rows.Add(drnew1)
                            Else
                                Dim drnew1 As DataRow = dt4.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt4.Rows.Add(drnew1)
                            End If
                        Else
                            ' With group-by the share sits one column later, at 3. The thresholds
                            ' and band rules are the same as in the branch above.
                            Parato_val = Parato_val + CDec(cDs.Tables(0).Rows(r).Item(3))

                            If Convert.ToDouble(Parato_val) >= words(0) Then
                                Rule1_Count += 1
                                If Convert.ToDouble(Parato_val) >= (Val(words(1)) + Val(words(0))) Then
                                    Rule2_Count += 1
                                    If Convert.ToDouble(Parato_val) >= (Val(words(2)) + Val(words(1)) + Val(words(0))) Then
                                        Rule3_Count += 1
                                    End If
                                End If
                            End If

                            ' Same band choice as without group-by: each counter value of 1 keeps
                            ' the crossing row in the lower band.
                            If Rule1_Count <= 1 Then
                                Dim drnew1 As DataRow = dt1.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt1.Rows.Add(drnew1)
                            ElseIf Rule2_Count <= 1 Then
                                Dim drnew1 As DataRow = dt2.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt2.Rows.Add(drnew1)
                            ElseIf Rule3_Count <= 1 Then
                                Dim drnew1 As DataRow = dt3.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt3.Rows.Add(drnew1)
                            Else
                                Dim drnew1 As DataRow = dt4.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt4.Rows.Add(drnew1)
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    ' Flag 2 sums column 3, or column 4 with group-by, and applies the same
                    ' thresholds and band rules as flag 1.
                    For r As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                        If gReGroupBy = Nothing Then
                            Parato_val = Parato_val + CDec(cDs.Tables(0).Rows(r).Item(3))
                            If Convert.ToDouble(Parato_val) >= words(0) Then
                                Rule1_Count += 1
                                If Convert.ToDouble(Parato_val) >= (Val(words(1)) + Val(words(0))) Then
                                    Rule2_Count += 1
                                    If Convert.ToDouble(Parato_val) >= (Val(words(2)) + Val(words(1)) + Val(words(0))) Then
                                        Rule3_Count += 1
                                    End If
                                End If
                            End If
                            If Rule1_Count <= 1 Then
                                Dim drnew1 As DataRow = dt1.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt1.Rows.Add(drnew1)
                            ElseIf Rule2_Count <= 1 Then
                                Dim drnew1 As DataRow = dt2.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt2.Rows.Add(drnew1)
                            ElseIf Rule3_Count <= 1 Then
                                Dim drnew1 As DataRow = dt3.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt3.Rows.Add(drnew1)
                            Else
                                Dim drnew1 As DataRow = dt4.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt4.Rows.Add(drnew1)
                            End If
                        Else
                            ' Group-by share column for flag 2. Everything after the sum matches
                            ' the branch above.
                            Parato_val = Parato_val + CDec(cDs.Tables(0).Rows(r).Item(4))
                            If Convert.ToDouble(Parato_val) >= words(0) Then
                                Rule1_Count += 1
                                If Convert.ToDouble(Parato_val) >= (Val(words(1)) + Val(words(0))) Then
                                    Rule2_Count += 1
                                    If Convert.ToDouble(Parato_val) >= (Val(words(2)) + Val(words(1)) + Val(words(0))) Then
                                        Rule3_Count += 1
                                    End If
                                End If
                            End If
                            If Rule1_Count <= 1 Then
                                Dim drnew1 As DataRow = dt1.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt1.Rows.Add(drnew1)
                            ElseIf Rule2_Count <= 1 Then
                                Dim drnew1 As DataRow = dt2.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt2.Rows.Add(drnew1)
                            ElseIf Rule3_Count <= 1 Then
                                Dim drnew1 As DataRow = dt3.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt3.Rows.Add(drnew1)
                            Else
                                Dim drnew1 As DataRow = dt4.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt4.Rows.Add(drnew1)
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    ' Flag 3 sums column 4, or column 5 with group-by, and uses the same
                    ' thresholds and band rules as the other flags.
                    For r As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                        If gReGroupBy = Nothing Then
                            Parato_val = Parato_val + CDec(cDs.Tables(0).Rows(r).Item(4))
                            If Convert.ToDouble(Parato_val) >= words(0) Then
                                Rule1_Count += 1
                                If Convert.ToDouble(Parato_val) >= (Val(words(1)) + Val(words(0))) Then
                                    Rule2_Count += 1
                                    If Convert.ToDouble(Parato_val) >= (Val(words(2)) + Val(words(1)) + Val(words(0))) Then
                                        Rule3_Count += 1
                                    End If
                                End If
                            End If
                            If Rule1_Count <= 1 Then
                                Dim drnew1 As DataRow = dt1.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt1.Rows.Add(drnew1)
                            ElseIf Rule2_Count <= 1 Then
                                Dim drnew1 As DataRow = dt2.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt2.Rows.Add(drnew1)
                            ElseIf Rule3_Count <= 1 Then
                                Dim drnew1 As DataRow = dt3.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt3.Rows.Add(drnew1)
                            Else
                                Dim drnew1 As DataRow = dt4.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt4.Rows.Add(drnew1)
                            End If
                        Else
                            ' Group-by share column for flag 3. The highest fixed share index read
                            ' in this method.
                            Parato_val = Parato_val + CDec(cDs.Tables(0).Rows(r).Item(5))
                            If Convert.ToDouble(Parato_val) >= words(0) Then
                                Rule1_Count += 1
                                If Convert.ToDouble(Parato_val) >= (Val(words(1)) + Val(words(0))) Then
                                    Rule2_Count += 1
                                    If Convert.ToDouble(Parato_val) >= (Val(words(2)) + Val(words(1)) + Val(words(0))) Then
                                        Rule3_Count += 1
                                    End If
                                End If
                            End If

                            If Rule1_Count <= 1 Then
                                Dim drnew1 As DataRow = dt1.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt1.Rows.Add(drnew1)
                            ElseIf Rule2_Count <= 1 Then
                                Dim drnew1 As DataRow = dt2.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt2.Rows.Add(drnew1)
                            ElseIf Rule3_Count <= 1 Then
                                Dim drnew1 As DataRow = dt3.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt3.Rows.Add(drnew1)
                            Else
                                Dim drnew1 As DataRow = dt4.NewRow()
                                For Vc As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                                    drnew1(Vc) = cDs.Tables(0).Rows(r).Item(Vc)
                                Next
                                dt4.Rows.Add(drnew1)
                            End If
                        End If
                    Next
                End If

            Catch ex As Exception
                ' A banding failure ends the run here. Nothing is shown, exported or logged, and
                ' the partly filled band tables are dropped.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try


            ' Reached only after banding completes. The bar closes before any form, export or
            ' template-log step.
            EndProgressBar()


            ' When BG_TrendLine_Status is Yes but eCTemp is not, Empty_Gridview_on_page_Load runs
            ' before the template branch below.
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If

            ' Either flag set to Yes takes the template path. The run is logged through
            ' AddTo_TemplateLog(1) under the name ABCD Analysis, and the method returns without
            ' storing the bands in ABCD_cDs1 to 4 or showing anything. cDs.Tables(0) still keeps
            ' its two appended columns.
            If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "ABCD Analysis"
                AddTo_TemplateLog(1)
                Exit Sub
            Else

                ' A first field of None is replaced by the second field, so gReFirstFld no longer
                ' holds None after this point.
                If gReFirstFld = "None" Then
                    gReFirstFld = gReSecFld
                Else
                    gReFirstFld = gReFirstFld
                End If

                gReSecFld = gReSecFld
                Try
                    ' Each band table is also added to its own shared DataSet, so it stays
                    ' reachable after this method returns. Any error from these adds is ignored,
                    ' and the display still goes ahead.
                    ABCD_cDs1.Tables.Add(dt1)
                    ABCD_cDs2.Tables.Add(dt2)
                    ABCD_cDs3.Tables.Add(dt3)
                    ABCD_cDs4.Tables.Add(dt4)
                Catch ex As Exception

                End Try
                ' With TrendLineStatus True nothing is shown, and the bands remain only in the
                ' four shared DataSets.
                If TrendLineStatus = False Then
                    Dim Frm_classify As New Frm_PatternAnalysisResult
                    ' Math.Round to two places uses banker's rounding by default, so 3500.125 is
                    ' shown as 3500.12.
                    ParetoPercentage = Math.Round(ParetoPercentage, 2)
                    ' For thresholds starting at 70 and a value of 3500, the label reads "ABCD
                    ' Analysis - 70% Value : 3500".
                    Frm_classify.Lbl_Parato1.Text = "ABCD Analysis - " + words(0) + "% Value : " & ParetoPercentage
                    Frm_classify.ChkFlag = Pareto_ChkFlag
                    Frm_classify.DisplayType = gRePeriodType
                    ' CInt converts the first two thresholds for the form. A part with decimals is
                    ' rounded, with halves going to even, and non-numeric text throws to the outer
                    ' Catch.
                    Frm_classify.Rule1 = CInt(words(0))
                    Frm_classify.Rule2 = CInt(words(1))
                    ' Clearing each DataSource first drops any earlier binding before the new
                    ' views are set. The fifth grid then shows the full table with its cumulative
                    ' columns.
                    Frm_classify.DataGridView1.DataSource = Nothing
                    Frm_classify.DataGridView2.DataSource = Nothing
                    Frm_classify.DataGridView3.DataSource = Nothing
                    Frm_classify.DataGridView4.DataSource = Nothing
                    Frm_classify.DataGridView5.DataSource = Nothing
                    Frm_classify.DataGridView1.DataSource = dt1.DefaultView
                    Frm_classify.DataGridView2.DataSource = dt2.DefaultView
                    Frm_classify.DataGridView3.DataSource = dt3.DefaultView
                    Frm_classify.DataGridView4.DataSource = dt4.DefaultView
                    Frm_classify.DataGridView5.DataSource = cDs.Tables(0).DefaultView
                    ' Tab captions carry the raw threshold parts. words(3) is used only here, as
                    ' the caption of the last band.
                    Frm_classify.TabControl1.TabPages(0).Text = "ABCD" + "-" + words(0)
                    Frm_classify.TabControl1.TabPages(1).Text = "ABCD" + "-" + words(1)
                    Frm_classify.TabControl1.TabPages(2).Text = "ABCD" + "-" + words(2)
                    Frm_classify.TabControl1.TabPages(3).Text = "ABCD" + "-" + words(3)
                    Frm_classify.TabControl1.TabPages(4).Text = "All"
                    ' ResultForm shows the form modally and reaches Dispose below once it closes.
                    ' ExcelSheet exports and returns from inside its own branch. Any other value
                    ' builds the form but neither shows nor exports it.
                    If Result_Form = "ResultForm" Then
                        Frm_classify.ShowDialog()
                    ElseIf Result_Form = "ExcelSheet" Then

                        Dim WorkBook_Name As String
                        ' The active workbook's name is saved before exporting, so it can be found
                        ' again after Copy makes a new workbook active.
                        WorkBook_Name = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Both lists are emptied before ExportToExcel, so the names read after it,
                        ' for copying and for deleting, come only from this run.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        ' Alerts and screen updating stay off for the whole export, so sheet
                        ' deletion does not prompt. Both are turned back on after the block, or in
                        ' the outer Catch if an error escapes.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        ' GroupByValidation runs on the form only when GroupByStatus is True and a
                        ' group-by is set, and always before ExportToExcel.
                        If GroupByStatus = "True" Then
                            If gReGroupBy = Nothing Then
                            Else
                                Frm_classify.GroupByValidation()
                            End If
                        End If

                        Frm_classify.ExportToExcel()
                        Try
                            ' Only a workbook status of New moves sheets into a separate saved
                            ' workbook. Otherwise nothing is copied, saved or deleted here.
                            If (WB_Status = "New") Then
                                Dim savepath As String
                                ' WB_Location is joined to WB_Name with a plain +, so it must end
                                ' with a path separator for the file to land inside that folder.
                                savepath = WB_Location
                                Dim filename As String
                                filename = WB_Name

                                Dim aryCount As Integer = 0
                                aryCount = AryClassifyFld.Count
                                ' Sheets(array).Copy() with no destination copies the named sheets
                                ' into one new workbook, which becomes the active one. Only 1 to
                                ' 15 names are handled. For any other count nothing is copied or
                                ' saved.
                                Select Case aryCount
                                    Case 1
                                        ' A name that is not a sheet of the active workbook makes
                                        ' Sheets(...) throw. That goes to the Catch below, so the
                                        ' save and the deletions are skipped.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                        Sheets(New String() {AryClassifyFld(0)}).Copy()
                                    Case 2
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                        Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                    Case 3
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                        Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                    Case 4
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                        Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                    Case 5
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                        Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                    Case 6
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                        Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                                    Case 7
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                        Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                                    Case 8
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                        Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                                    Case 9
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()
                                    Case 10
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                    Case 11
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                                    Case 12
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                                    Case 13
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()
                                    Case 14
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                                    Case 15
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook. _
                                Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                    ' Exit Try jumps to the line after End Try, so the progress
                                    ' bar, Excel settings and form are still cleaned up on this
                                    ' path.
                                    Case Else
                                        Exit Try
                                End Select
                                ' Taken right after Copy, while the new workbook is the active
                                ' one, so it can be brought back to the front once the original
                                ' has been reactivated.
                                Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                                ' ChDir sets the process's current directory to the target folder.
                                ' A missing folder throws here, before any save is tried.
                                ChDir(savepath)
                                ' Saved in the .xlsx format, and the last argument turns off
                                ' backup creation. Because alerts are off, an existing file of
                                ' that name is overwritten without a prompt.
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(savepath + filename, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                ' Switching back by the saved name makes the deletions below act
                                ' on the original workbook, not on the new copy.
                                Globals.ThisAddIn.Application.Workbooks(WorkBook_Name).Activate()
                                Dim delClassifyfld As String
                                ' Every sheet named in AryClassifyDel is deleted from the original
                                ' workbook, with alerts set off again before each Delete so Excel
                                ' asks nothing. An empty list deletes nothing.
                                For Fld As Integer = 0 To AryClassifyDel.Count - 1 Step 1
                                    delClassifyfld = Nothing
                                    delClassifyfld = AryClassifyDel(Fld).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(delClassifyfld).Delete()
                                Next
                                ' Leaves the newly saved workbook in front for the user.
                                NewWorkBook.Activate()
                            End If
                        Catch ex As Exception
                            ' Errors while copying, saving or deleting are shown, and the cleanup
                            ' below still runs. Sheets deleted before the error stay deleted.
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        ' Restores what this branch changed and returns from here, so the Dispose
                        ' after the If is not reached on this path.
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Frm_classify.Dispose()
                        Exit Sub
                    End If
                    ' Reached after the modal form closes, or when Result_Form matches neither
                    ' expected value.
                    Frm_classify.Dispose()
                End If

            End If
        Catch ex As Exception
            ' Any other failure ends here. The progress bar is closed, the alert and screen
            ' settings are restored, and the error message is shown.
            EndPrb()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

End Class
