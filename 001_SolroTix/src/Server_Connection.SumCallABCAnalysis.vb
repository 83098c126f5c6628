' Runs a cumulative ABC split over the rows that FrmResultsEarlyBinding loads into
' GlobalVariable1.cDs.Tables(0), then shows or exports the result. The method reads three
' hyphen-separated bounds from gReIncrVal and appends two running-total columns to the source
' table. It then walks the rows in table order and sends each one to one of three new tables,
' based on how far the running sum of the percentage column has climbed. Pareto_ChkFlag, and
' whether gReGroupBy is set, fix the column layout, and every column index below depends on that
' choice. A template run only logs itself and stops; otherwise the tables are stored in ABC_cDs1
' to ABC_cDs3 and shown in Frm_ABCAnalysisResult or exported to Excel. Option Compare Text makes
' every string equality test here case-insensitive, such as gRePeriodType = "Details" or eCTemp =
' "Yes".
Option Compare Text

Imports SolroTix.GlobalVariable1

Partial Public Class Server_Connection
    Public Shared Sub SumCallABCAnalysis()
        Try
            ' FrmResultsEarlyBinding fills the shared data set. A False result shows
            ' PRISAREX_Err_Msg and stops the run. On success, a first table with no rows stops the
            ' run with a notice, so every later step works on at least one row. The two branches
            ' close the progress bar in a different order relative to their messages, but both
            ' close it before leaving.
            If FrmResultsEarlyBinding() = True Then
                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                ' The failure branch shows the shared error text first and closes the bar
                ' afterwards. A change to this order changes what the user sees while the message
                ' box is open.
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If
            ' The bar from the loading step is closed and a new one is started for the running
            ' totals, the split and the output steps below.
            EndProgressBar()
            StartPrB()
            ' gReIncrVal holds three hyphen-separated bounds; for example "70-20-10" gives 70, 20
            ' and 10. With fewer than three parts, one of the index lines below throws, and the
            ' outer handler ends the run. TExts(0) and TExts(1) drive the split, while TExts(2) is
            ' only used as the third tab title.
            Dim TExts() As String = gReIncrVal.Split("-")
            ' Trimming lets bounds written with spaces, such as "70 - 20 - 10", be read as plain
            ' numbers when they are compared and multiplied below.
            TExts(0) = TExts(0).Trim
            TExts(1) = TExts(1).Trim
            TExts(2) = TExts(2).Trim

            ' ParetoPercentage is the first bound taken as a percentage of a figure for the whole
            ' field: the record count for flag 1 and the field sum for flags 2 and 3. With
            ' Pareto_FldSum 5000 and a first bound of 70, it is 5000 * 70 / 100 = 3500. That
            ' figure only appears in the result label. For any other flag value, ParetoPercentage
            ' keeps whatever it held before this call.
            If GlobalVariable1.Pareto_ChkFlag = 1 Then
                ParetoPercentage = GlobalVariable1.Pareto_FldCount * TExts(0) / 100
            ElseIf GlobalVariable1.Pareto_ChkFlag = 2 Then
                ParetoPercentage = GlobalVariable1.Pareto_FldSum * TExts(0) / 100
            ElseIf GlobalVariable1.Pareto_ChkFlag = 3 Then
                ParetoPercentage = GlobalVariable1.Pareto_FldSum * TExts(0) / 100
            End If

            ' Both running columns are appended after the source columns, so their indexes equal
            ' the source column count and one more. The loop below writes them by those indexes.
            ' CumulativeTotal is Integer for flag 1 and Decimal otherwise. If the table already
            ' holds a column with either name, Add throws and the outer handler ends the run.
            GlobalVariable1.cDs.Tables(0).Columns.Add("CumulativeTotal", If(GlobalVariable1.Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            GlobalVariable1.cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))
            Try
                ' Each row adds its own source values to the totals already stored on the row
                ' above. The loop must therefore run top to bottom, and the totals follow the
                ' table's current row order: percentages 40, 25, 15 give 40, 65, 80. Any
                ' exception, such as a DBNull operand, ends the loop with a message, and later rows keep
                ' empty cumulative cells; the split below sums the source column itself.
                For Row As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
                    ' Each flag and group choice fixes a layout in which the two summed source
                    ' columns sit directly before the two running columns. The second of the two
                    ' source columns is the one the split below sums.
                    If GlobalVariable1.Pareto_ChkFlag = 1 Then
                        ' Flag 1 without a group column has three source columns. Column 1 feeds
                        ' CumulativeTotal at index 3, and column 2 feeds CumulativePercentage at
                        ' index 4.
                        If GlobalVariable1.gReGroupBy = Nothing Then
                            ' Row 0 has no row above it, so it seeds the running values with its
                            ' own. For example, column 1 values 5, 3 and 2 become 5, 8 and 10 in
                            ' column 3.
                            If Row = 0 Then
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                            Else
                                ' The sum is late bound on Object values and is then stored in the
                                ' Integer column for this flag.
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(3)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(4)
                            End If
                        Else
                            ' A group column adds one leading column, so every index moves up by
                            ' one. Column 2 feeds index 4, and column 3 feeds index 5.
                            If Row = 0 Then
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                            Else
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(4)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(5)
                            End If
                        End If
                    ElseIf GlobalVariable1.Pareto_ChkFlag = 2 Then
                        ' Flag 2 without a group column sums columns 2 and 3 into 4 and 5. These
                        ' are the same indexes as flag 1 with a group column, but here both
                        ' running columns are Decimal.
                        If GlobalVariable1.gReGroupBy = Nothing Then
                            If Row = 0 Then
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                            Else
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(4)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(5)
                            End If
                        Else
                            ' Flag 2 with a group column sums columns 3 and 4 into 5 and 6.
                            If Row = 0 Then
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                            Else
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(5)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(6)
                            End If
                        End If
                    ElseIf GlobalVariable1.Pareto_ChkFlag = 3 Then
                        ' Flag 3 without a group column sums columns 3 and 4 into 5 and 6, the
                        ' same indexes as flag 2 with a group column.
                        If GlobalVariable1.gReGroupBy = Nothing Then
                            If Row = 0 Then
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                            Else
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(5)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(6)
                            End If
                        Else
                            ' Flag 3 with a group column sums columns 4 and 5 into 6 and 7. This
                            ' is the widest layout, with eight columns in all.
                            If Row = 0 Then
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(7) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                            Else
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(6)
                                GlobalVariable1.cDs.Tables(0).Rows(Row)(7) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5) + GlobalVariable1.cDs.Tables(0).Rows(Row - 1)(7)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Unlike the handler around the split, this one only reports the error, and the
                ' method goes on to build the three result tables.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' dt receives rows up to and including the one at which the running percentage reaches
            ' the first bound. dt2 receives the next band, and dt3 the rest. They become the first
            ' three tabs of the result and are stored in ABC_cDs1 to ABC_cDs3.
            Dim dt As New System.Data.DataTable
            Dim dt2 As New System.Data.DataTable
            Dim dt3 As New System.Data.DataTable
            ' Any exception from here to the matching Catch ends both the typing and the split.
            ' The method then shows the error and ends, so the partly filled tables are neither
            ' stored, shown nor exported.
            Try
                ' Only column names are copied, so every column in the three tables starts as
                ' String, and the blocks below retype the numeric ones. A DataType can be changed
                ' here because the tables have no rows yet, so the typing has to stay ahead of the
                ' copy loops. Columns left alone keep String and hold copied values as text; this
                ' includes column 0 in every layout except flag 2 without a group column.
                For ICol As Integer = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    dt.Columns.Add(GlobalVariable1.cDs.Tables(0).Columns(ICol).ColumnName)
                    dt2.Columns.Add(GlobalVariable1.cDs.Tables(0).Columns(ICol).ColumnName)
                    dt3.Columns.Add(GlobalVariable1.cDs.Tables(0).Columns(ICol).ColumnName)
                Next
                ' Flag 1 makes both source columns and CumulativePercentage Decimal, and makes the
                ' running count Integer, which matches the type given to CumulativeTotal in the
                ' source table.
                If GlobalVariable1.Pareto_ChkFlag = 1 Then
                    If GlobalVariable1.gReGroupBy = Nothing Then
                        dt.Columns(1).DataType = GetType(Decimal)
                        dt.Columns(2).DataType = GetType(Decimal)
                        dt.Columns(3).DataType = GetType(Integer)
                        dt.Columns(4).DataType = GetType(Decimal)

                        dt2.Columns(1).DataType = GetType(Decimal)
                        dt2.Columns(2).DataType = GetType(Decimal)
                        dt2.Columns(3).DataType = GetType(Integer)
                        dt2.Columns(4).DataType = GetType(Decimal)

                        dt3.Columns(1).DataType = GetType(Decimal)
                        dt3.Columns(2).DataType = GetType(Decimal)
                        dt3.Columns(3).DataType = GetType(Integer)
                        dt3.Columns(4).DataType = GetType(Decimal)
                    Else

                        ' With a group column, columns 2 to 5 take the types that columns 1 to 4
                        ' take without one. Columns 0 and 1 stay String.
                        dt.Columns(2).DataType = GetType(Decimal)
                        dt.Columns(3).DataType = GetType(Decimal)
                        dt.Columns(4).DataType = GetType(Integer)
                        dt.Columns(5).DataType = GetType(Decimal)

                        dt2.Columns(2).DataType = GetType(Decimal)
                        dt2.Columns(3).DataType = GetType(Decimal)
                        dt2.Columns(4).DataType = GetType(Integer)
                        dt2.Columns(5).DataType = GetType(Decimal)

                        dt3.Columns(2).DataType = GetType(Decimal)
                        dt3.Columns(3).DataType = GetType(Decimal)
                        dt3.Columns(4).DataType = GetType(Integer)
                        dt3.Columns(5).DataType = GetType(Decimal)
                    End If
                ElseIf GlobalVariable1.Pareto_ChkFlag = 2 Then
                    If GlobalVariable1.gReGroupBy = Nothing Then
                        ' Flag 2 without a group column makes all six columns Decimal, including
                        ' column 0. A first-column value that cannot be read as a number therefore
                        ' makes the copy below throw, and the handler after the split then ends
                        ' the run.
                        dt.Columns(0).DataType = GetType(Decimal)
                        dt.Columns(1).DataType = GetType(Decimal)
                        dt.Columns(2).DataType = GetType(Decimal)
                        dt.Columns(3).DataType = GetType(Decimal)
                        dt.Columns(4).DataType = GetType(Decimal)
                        dt.Columns(5).DataType = GetType(Decimal)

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
                    Else

                        ' With a group column, columns 0 and 1 stay String, and columns 2 to 6
                        ' become Decimal.
                        dt.Columns(2).DataType = GetType(Decimal)
                        dt.Columns(3).DataType = GetType(Decimal)
                        dt.Columns(4).DataType = GetType(Decimal)
                        dt.Columns(5).DataType = GetType(Decimal)
                        dt.Columns(6).DataType = GetType(Decimal)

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
                    End If
                ElseIf GlobalVariable1.Pareto_ChkFlag = 3 Then
                    If GlobalVariable1.gReGroupBy = Nothing Then
                        ' Flag 3 without a group column leaves column 0 as String and makes
                        ' columns 1 to 6 Decimal.
                        dt.Columns(1).DataType = GetType(Decimal)
                        dt.Columns(2).DataType = GetType(Decimal)
                        dt.Columns(3).DataType = GetType(Decimal)
                        dt.Columns(4).DataType = GetType(Decimal)
                        dt.Columns(5).DataType = GetType(Decimal)
                        dt.Columns(6).DataType = GetType(Decimal)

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
                    Else
                        ' For flag 3 with a group column, the typing depends on gRePeriodType.
                        ' "Details" makes column 3 Integer and columns 4 to 7 Decimal. "Summary"
                        ' makes column 2 Integer, column 3 Decimal and columns 4 to 7 Decimal. Any
                        ' other value leaves all eight columns as String.
                        If GlobalVariable1.gRePeriodType = "Details" Then
                            ' If retyping column 3 throws, the error is ignored and that column
                            ' stays String; the Decimal columns that follow are still typed.
                            Try
                                dt.Columns(3).DataType = GetType(Integer)
                            Catch ex As Exception

                            End Try
                            dt.Columns(4).DataType = GetType(Decimal)
                            dt.Columns(5).DataType = GetType(Decimal)
                            dt.Columns(6).DataType = GetType(Decimal)
                            dt.Columns(7).DataType = GetType(Decimal)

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

                        ElseIf GlobalVariable1.gRePeriodType = "Summary" Then

                            ' This Try covers both columns 2 and 3. If the Integer step throws,
                            ' column 3 is skipped as well and stays String, while columns 4 to 7
                            ' are still typed.
                            Try
                                dt.Columns(2).DataType = GetType(Integer)
                                dt.Columns(3).DataType = GetType(Decimal)
                            Catch ex As Exception

                            End Try
                            dt.Columns(4).DataType = GetType(Decimal)
                            dt.Columns(5).DataType = GetType(Decimal)
                            dt.Columns(6).DataType = GetType(Decimal)
                            dt.Columns(7).DataType = GetType(Decimal)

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
                        End If
                    End If
                End If

                ' ParetoFrameValue is the running sum of the percentage source column.
                ' ParetoFrameCount counts rows whose running sum has reached the first bound.
                ' ParetoFrameCount2 counts rows whose running sum has reached the first bound plus
                ' the second. A row goes to dt while the first count is at most 1, otherwise to
                ' dt2 while the second count is at most 1, and otherwise to dt3.
                Dim ParetoFrameValue As Decimal = 0
                Dim ParetoFrameCount As Integer = 0
                Dim ParetoFrameCount2 As Integer = 0

                If GlobalVariable1.Pareto_ChkFlag = 1 Then
                    ' The split walks the rows in the same table order as the running-total loop.
                    ' After a complete first loop, ParetoFrameValue at each row equals that row's
                    ' CumulativePercentage, so the grids and the split agree on which row crossed
                    ' a bound.
                    For Row As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
                        If GlobalVariable1.gReGroupBy = Nothing Then
                            ' This sums the same source column that feeds CumulativePercentage, so
                            ' the split does not depend on the first loop having finished. A
                            ' DBNull value here makes CDec throw. The handler at the end of this
                            ' block then stops the split, shows the error and ends the run.
                            ParetoFrameValue += CDec(GlobalVariable1.cDs.Tables(0).Rows(Row)(2))
                            ' With bounds 70 and 20 and percentages 40, 25, 15, 10, 6 and 4, the
                            ' sums are 40, 65, 80, 90, 96 and 100. The first count becomes 1 at
                            ' 80, so the first three rows go to dt. At 90 the first count is 2 and
                            ' the second is 1, so that row goes to dt2, and 96 and 100 go to dt3.
                            ' The row that crosses a bound stays with the rows before it.
                            If ParetoFrameValue >= TExts(0) Then
                                ParetoFrameCount += 1
                                ' TExts(0) is converted from text when it is compared above, so a
                                ' non-numeric first bound throws there. The sum here goes through
                                ' Val, which reads a leading number and gives 0 for text without
                                ' one.
                                If ParetoFrameValue >= Val(TExts(1)) + Val(TExts(0)) Then
                                    ParetoFrameCount2 += 1
                                End If
                            End If
                            ' The counts never go down, so once a row has passed to dt2 or dt3, no
                            ' later row goes back to an earlier table. The same three-way test is
                            ' repeated in all six branches below, and changing the rule means
                            ' changing each copy.
                            If ParetoFrameCount <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt.NewRow()
                                ' All five columns of this layout are copied by index. Each value
                                ' is converted to the column's type as it is stored, and a value
                                ' that cannot be converted throws.
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                dt.Rows.Add(drow)
                            ElseIf ParetoFrameCount2 <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt2.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                dt2.Rows.Add(drow)
                            Else
                                Dim drow As System.Data.DataRow
                                drow = dt3.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                dt3.Rows.Add(drow)
                            End If
                        Else
                            ' With a group column, the percentage source is column 3, and all six
                            ' columns are copied.
                            ParetoFrameValue += CDec(GlobalVariable1.cDs.Tables(0).Rows(Row)(3))
                            If ParetoFrameValue >= TExts(0) Then
                                ParetoFrameCount += 1
                                If ParetoFrameValue >= Val(TExts(1)) + Val(TExts(0)) Then
                                    ParetoFrameCount2 += 1
                                End If
                            End If
                            If ParetoFrameCount <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                dt.Rows.Add(drow)
                            ElseIf ParetoFrameCount2 <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt2.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                dt2.Rows.Add(drow)
                            Else
                                Dim drow As System.Data.DataRow
                                drow = dt3.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                dt3.Rows.Add(drow)
                            End If
                        End If
                    Next
                ElseIf GlobalVariable1.Pareto_ChkFlag = 2 Then
                    For Row As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
                        If GlobalVariable1.gReGroupBy = Nothing Then
                            ' Flag 2 without a group column sums column 3 and copies all six
                            ' columns, including the Decimal column 0.
                            ParetoFrameValue += CDec(GlobalVariable1.cDs.Tables(0).Rows(Row)(3))
                            If ParetoFrameValue >= TExts(0) Then
                                ParetoFrameCount += 1
                                If ParetoFrameValue >= Val(TExts(1)) + Val(TExts(0)) Then
                                    ParetoFrameCount2 += 1
                                End If
                            End If
                            If ParetoFrameCount <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                dt.Rows.Add(drow)
                            ElseIf ParetoFrameCount2 <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt2.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                dt2.Rows.Add(drow)
                            Else
                                Dim drow As System.Data.DataRow
                                drow = dt3.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                dt3.Rows.Add(drow)
                            End If
                        Else
                            ' Flag 2 with a group column sums column 4 and copies all seven
                            ' columns.
                            ParetoFrameValue += CDec(GlobalVariable1.cDs.Tables(0).Rows(Row)(4))
                            If ParetoFrameValue >= TExts(0) Then
                                ParetoFrameCount += 1
                                If ParetoFrameValue >= Val(TExts(1)) + Val(TExts(0)) Then
                                    ParetoFrameCount2 += 1
                                End If
                            End If
                            If ParetoFrameCount <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                drow(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(6)
                                dt.Rows.Add(drow)
                            ElseIf ParetoFrameCount2 <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt2.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                drow(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(6)
                                dt2.Rows.Add(drow)
                            Else
                                Dim drow As System.Data.DataRow
                                drow = dt3.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                drow(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(6)
                                dt3.Rows.Add(drow)
                            End If
                        End If
                    Next
                ElseIf GlobalVariable1.Pareto_ChkFlag = 3 Then
                    For Row As Integer = 0 To GlobalVariable1.cDs.Tables(0).Rows.Count - 1
                        If GlobalVariable1.gReGroupBy = Nothing Then
                            ' Flag 3 without a group column sums column 4 and copies all seven
                            ' columns.
                            ParetoFrameValue += CDec(GlobalVariable1.cDs.Tables(0).Rows(Row)(4))
                            If ParetoFrameValue >= TExts(0) Then
                                ParetoFrameCount += 1
                                If ParetoFrameValue >= Val(TExts(1)) + Val(TExts(0)) Then
                                    ParetoFrameCount2 += 1
                                End If
                            End If
                            If ParetoFrameCount <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                drow(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(6)
                                dt.Rows.Add(drow)
                            ElseIf ParetoFrameCount2 <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt2.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                drow(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(6)
                                dt2.Rows.Add(drow)
                            Else
                                Dim drow As System.Data.DataRow
                                drow = dt3.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                drow(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(6)
                                dt3.Rows.Add(drow)
                            End If
                        Else
                            ' Flag 3 with a group column sums column 5 and copies all eight
                            ' columns. Any of them may still be String, depending on gRePeriodType
                            ' above.
                            ParetoFrameValue += CDec(GlobalVariable1.cDs.Tables(0).Rows(Row)(5))
                            If ParetoFrameValue >= TExts(0) Then
                                ParetoFrameCount += 1
                                If ParetoFrameValue >= Val(TExts(1)) + Val(TExts(0)) Then
                                    ParetoFrameCount2 += 1
                                End If
                            End If
                            If ParetoFrameCount <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                drow(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(6)
                                drow(7) = GlobalVariable1.cDs.Tables(0).Rows(Row)(7)
                                dt.Rows.Add(drow)
                            ElseIf ParetoFrameCount2 <= 1 Then
                                Dim drow As System.Data.DataRow
                                drow = dt2.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                drow(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(6)
                                drow(7) = GlobalVariable1.cDs.Tables(0).Rows(Row)(7)
                                dt2.Rows.Add(drow)
                            Else
                                Dim drow As System.Data.DataRow
                                drow = dt3.NewRow()
                                drow(0) = GlobalVariable1.cDs.Tables(0).Rows(Row)(0)
                                drow(1) = GlobalVariable1.cDs.Tables(0).Rows(Row)(1)
                                drow(2) = GlobalVariable1.cDs.Tables(0).Rows(Row)(2)
                                drow(3) = GlobalVariable1.cDs.Tables(0).Rows(Row)(3)
                                drow(4) = GlobalVariable1.cDs.Tables(0).Rows(Row)(4)
                                drow(5) = GlobalVariable1.cDs.Tables(0).Rows(Row)(5)
                                drow(6) = GlobalVariable1.cDs.Tables(0).Rows(Row)(6)
                                drow(7) = GlobalVariable1.cDs.Tables(0).Rows(Row)(7)
                                dt3.Rows.Add(drow)
                            End If
                        End If
                    Next
                End If

            Catch ex As Exception
                ' Closing the bar before the message keeps the progress display from staying open
                ' after the run has stopped.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' The bar is closed once more here, before the template exit and the display, both of
            ' which leave without touching it again.
            EndProgressBar()

            ' When eCTemp is "Yes" in any letter case, the run sets gReReRunStatus and
            ' temp_GFunName, then calls AddTo_TemplateLog(1) and stops. The three split tables are
            ' dropped, and nothing is stored, shown or exported.
            If GlobalVariable1.eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "ABC Analysis Sum"
                AddTo_TemplateLog(1)
                Exit Sub
            End If

            ' A first field of "None" is replaced by the second field, which is compared in any
            ' letter case. Any other value is kept.
            If GlobalVariable1.gReFirstFld = "None" Then
                GlobalVariable1.gReFirstFld = GlobalVariable1.gReSecFld
            Else
                GlobalVariable1.gReFirstFld = GlobalVariable1.gReFirstFld
            End If
            GlobalVariable1.gReSecFld = GlobalVariable1.gReSecFld
            Try
                ' Each split table is added to its own shared data set, so it outlives this call.
                ' Exceptions here are ignored so that the display still runs, but a failure on an
                ' earlier add skips the adds after it.
                GlobalVariable1.ABC_cDs1.Tables.Add(dt)
                GlobalVariable1.ABC_cDs2.Tables.Add(dt2)
                GlobalVariable1.ABC_cDs3.Tables.Add(dt3)
            Catch ex As Exception
            End Try
            ' While TrendLineStatus is True, no form is built and nothing is shown or exported.
            ' The split tables then remain only in the shared data sets.
            If TrendLineStatus = False Then
                Dim obj As New Frm_ABCAnalysisResult
                ' The label shows the first bound and ParetoPercentage. With the numbers traced
                ' above, it reads "ABC Analysis - 70% Value : 3500".
                obj.Lbl_Parato1.Text = "ABC Analysis - " & TExts(0) & "% Value : " & ParetoPercentage
                ' The form receives the flag, the period type and the first two bounds as used
                ' here. The third bound only reaches a tab title.
                obj.ChkFlag = GlobalVariable1.Pareto_ChkFlag
                obj.DisplayType = GlobalVariable1.gRePeriodType
                obj.Rule1 = TExts(0)
                obj.Rule2 = TExts(1)
                ' Each grid is cleared before it is bound. The fourth grid binds the source table
                ' itself, running columns included, and shows every row in its table order.
                obj.DataGridView1.DataSource = Nothing
                obj.DataGridView2.DataSource = Nothing
                obj.DataGridView3.DataSource = Nothing
                obj.DataGridView4.DataSource = Nothing
                obj.DataGridView1.DataSource = dt.DefaultView
                obj.DataGridView2.DataSource = dt2.DefaultView
                obj.DataGridView3.DataSource = dt3.DefaultView
                obj.DataGridView4.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                ' Tab titles take the bounds as trimmed text, so "70-20-10" gives ABC-70, ABC-20,
                ' ABC-10 and All.
                obj.TabControl1.TabPages(0).Text = "ABC" & "-" & TExts(0)
                obj.TabControl1.TabPages(1).Text = "ABC" & "-" & TExts(1)
                obj.TabControl1.TabPages(2).Text = "ABC" & "-" & TExts(2)
                obj.TabControl1.TabPages(3).Text = "All"
                ' Result_Form chooses the output. "ResultForm" shows the form modally and waits
                ' for it to close. "ExcelSheet" exports through the form without showing it. Any
                ' other value does neither, and the form is then disposed.
                If GlobalVariable1.Result_Form = "ResultForm" Then
                    obj.ShowDialog()
                ElseIf GlobalVariable1.Result_Form = "ExcelSheet" Then
                    ' The name of the workbook that is active before the export is kept. The copy
                    ' and save below make another workbook active, and the code uses this name to
                    ' return to the original one.
                    Dim WBname As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                    ' Both lists are emptied before the export. What they hold afterwards decides
                    ' which sheets are copied out and which are deleted below.
                    AryClassifyFld.Clear()
                    AryClassifyDel.Clear()
                    ' These settings suppress Excel prompts, including the overwrite question from
                    ' SaveAs and the confirmation from Sheet.Delete. They are turned back on at the
                    ' end of this branch, and by the outer handler on an error.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    ' The export runs with prompts and screen updates switched off. If it throws,
                    ' the outer handler turns both back on.
                    obj.ExportToExcel()
                    Try
                        ' Only a WB_Status of "New" copies the listed sheets into a separate saved
                        ' workbook; any other status skips straight to closing the bar and
                        ' restoring the Excel settings.
                        If GlobalVariable1.WB_Status = "New" Then
                            Dim path As String
                            Dim fname As String
                            ' With WB_Location "Reports" and WB_Name "ABC", the target becomes
                            ' Reports\ABC.xlsx.
                            path = GlobalVariable1.WB_Location & "" + "\"
                            fname = GlobalVariable1.WB_Name & ".xlsx"
                            Dim ar_count As Integer = 0
                            ar_count = AryClassifyFld.Count
                            ' This handles one to fifteen sheet names. With none, or more than
                            ' fifteen, nothing is copied or saved.
                            Select Case ar_count
                                ' Each case selects the listed sheets as a group, activates the
                                ' first one, and copies the group. Copy with no destination places
                                ' the sheets in a new workbook, which becomes the active one that
                                ' SaveAs then saves.
                                Case 1
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                Case 2
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                Case 3
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2))}).Copy()
                                Case 4
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3))}).Copy()

                                Case 5
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4))}).Copy()
                                Case 6
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5))}).Copy()
                                Case 7
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6))}).Copy()
                                Case 8
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7))}).Copy()
                                Case 9
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8))}).Copy()
                                Case 10
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9))}).Copy()
                                Case 11
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10))}).Copy()
                                Case 12
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10)), CStr(AryClassifyFld(11))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10)), CStr(AryClassifyFld(11))}).Copy()
                                Case 13
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10)), CStr(AryClassifyFld(11)), CStr(AryClassifyFld(12))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10)), CStr(AryClassifyFld(11)), CStr(AryClassifyFld(12))}).Copy()
                                Case 14
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10)), CStr(AryClassifyFld(11)), CStr(AryClassifyFld(12)), CStr(AryClassifyFld(13))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10)), CStr(AryClassifyFld(11)), CStr(AryClassifyFld(12)), CStr(AryClassifyFld(13))}).Copy()
                                Case 15
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10)), CStr(AryClassifyFld(11)), CStr(AryClassifyFld(12)), CStr(AryClassifyFld(13)), CStr(AryClassifyFld(14))}).Select()

                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1)), CStr(AryClassifyFld(2)), CStr(AryClassifyFld(3)), CStr(AryClassifyFld(4)), CStr(AryClassifyFld(5)), CStr(AryClassifyFld(6)), CStr(AryClassifyFld(7)), CStr(AryClassifyFld(8)), CStr(AryClassifyFld(9)), CStr(AryClassifyFld(10)), CStr(AryClassifyFld(11)), CStr(AryClassifyFld(12)), CStr(AryClassifyFld(13)), CStr(AryClassifyFld(14))}).Copy()
                                Case Else
                                    ' Exit Try also skips the save and the deletions. Control goes
                                    ' on to close the bar and turn prompts and screen updates back
                                    ' on.
                                    Exit Try
                            End Select

                            ' The current folder is changed to the target folder, and SaveAs still
                            ' receives the full path. The file is written as an .xlsx workbook.
                            ChDir(path)
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(path & fname, FileFormat:=Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                            ' The original workbook is reactivated so that Application.Sheets in
                            ' the loop refers to its sheets, not to the saved copy.
                            Globals.ThisAddIn.Application.Workbooks(WBname).Activate()
                            ' Each name in AryClassifyDel is deleted from the original workbook.
                            ' If a name is missing, the delete throws and the inner handler
                            ' reports it; later names then stay in place, and the saved copy is
                            ' not reactivated.
                            For i As Integer = 0 To AryClassifyDel.Count - 1
                                Dim FN As String = Nothing
                                FN = AryClassifyDel.Item(i).ToString
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(FN).Delete()
                            Next
                            ' After SaveAs, the copy's workbook name is fname, so that name brings
                            ' the saved workbook back to the front.
                            Globals.ThisAddIn.Application.Workbooks(fname).Activate()
                        End If
                    Catch ex As Exception
                        ' An error during the copy, save or deletions is shown, and the code then
                        ' goes on to restore the Excel settings, unlike the outer handler, which
                        ' ends the run.
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    ' Prompts and screen updates are turned back on whether or not the save step
                    ' succeeded.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If
                ' The form is disposed after the dialog closes or the export ends, and also when
                ' neither output was chosen.
                obj.Dispose()
            End If
        Catch ex As Exception
            ' Errors that reach this point end the run with a message.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
