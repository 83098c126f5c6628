' Splits a summarized result table into three ABC bands, then shows or exports them. It walks the
' rows in their current order, keeps a running total and compares it with the first two of three
' cut-offs read from a hyphen-separated setting. The shared table cDs.Tables(0), read after
' FrmResultsEarlyBinding returns True, first gains two running-total columns. Its full column
' layout is then copied into three new band tables. Pareto_ChkFlag and whether gReGroupBy is empty
' decide which column indexes are summed and copied: each higher flag value, and a non-empty
' group-by, moves them right by one. The bands are then logged as a template step, or stored in
' ABC_cDs1 to ABC_cDs3 and shown in Frm_ABCAnalysisResult or written to Excel; Option Compare Text
' makes each string test here, such as "Yes", "None" and "Details", ignore case.
Option Compare Text

Imports SolroTix.GlobalVariables_Declaration
Imports SolroTix.PublicClass
Imports System.Data.OleDb
Imports System.Management
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Drawing.Printing
Imports System.Math
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Newtonsoft.Json
Imports System.Net.Http

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Takes no arguments and returns nothing. All input comes from shared fields such as cDs,
    ''' gReIncrVal, Pareto_ChkFlag, gReGroupBy, gRePeriodType and the display settings. All output
    ''' goes to shared data sets, the result form or the open Excel workbook. Exceptions not handled
    ''' by an inner block end the run quietly in the outer handler at the bottom.
    ''' </summary>
    Public Shared Sub SumCallABCAnalysis()

        Try
            ' FrmResultsEarlyBinding must return True before cDs.Tables(0) is read; otherwise the
            ' text in WINCER_Err_Msg is shown and nothing else runs. A table with zero rows also
            ' stops the run here, so the running totals and the split never start empty.
            If FrmResultsEarlyBinding() Then
                ' cDs.Tables(0) is extended in place, so the two total columns added below stay on
                ' the shared table after this method returns and appear in the "All" grid.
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
            ' The progress bar from loading is closed and a new one started for the computing
            ' phase; the later paths close it with EndProgressBar, or with EndPrb in the outer
            ' handler.
            EndProgressBar()
            StartPrB()
            Dim TempSplitValue() As String
            ' gReIncrVal is expected to hold three cut-offs joined by hyphens, for example
            ' "70-20-10", with spaces around the parts removed by the Trim calls. The first two
            ' drive the split and all three name the tabs. With fewer than three parts the
            ' indexing below throws, and the outer handler ends the run without a message.
            TempSplitValue = gReIncrVal.Split("-")
            TempSplitValue(0) = TempSplitValue(0).Trim
            TempSplitValue(1) = TempSplitValue(1).Trim
            TempSplitValue(2) = TempSplitValue(2).Trim

            ' ParetoPercentage is the first cut-off taken as a percent of a whole: of
            ' Pareto_FldCount under flag 1, or of Pareto_FldSum under flags 2 and 3. For example a
            ' sum of 50000 with a first cut-off of 70 gives 50000 * 70 / 100 = 35000. It only
            ' appears in the result form's caption, since the split compares against the raw
            ' cut-offs. A flag outside 1 to 3 leaves the earlier value unchanged.
            If Pareto_ChkFlag = 1 Then
                ParetoPercentage = (Pareto_FldCount * CDbl(TempSplitValue(0))) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                ParetoPercentage = (Pareto_FldSum * CDbl(TempSplitValue(0))) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                ParetoPercentage = (Pareto_FldSum * CDbl(TempSplitValue(0))) / 100
            End If


            ' Both columns are appended after the existing ones, so their indexes equal the old
            ' column count and the count plus one. Under flag 1 CumulativeTotal is an Integer
            ' column and values stored in it are converted to Integer; the other flags make it
            ' Decimal.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))

            ' Any exception in the running-total loop ends it with a message. The later rows keep
            ' empty totals, and the split still runs, as it sums the source column itself.
            Try
                ' Each row's two new columns get its own two source values plus the previous row's
                ' totals, and the first row just copies. For example source values 10, 20 and 5
                ' give running totals 10, 30 and 35. The source pair is always the two columns
                ' directly before the added ones. Rows are summed in the table's current order,
                ' which the split below depends on as well.
                For CumCount As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                    If Pareto_ChkFlag = 1 Then
                        ' In Visual Basic, comparing a String to Nothing with = is also True for
                        ' an empty string, so an empty group-by setting takes the ungrouped layout
                        ' here and at every such test below.
                        If gReGroupBy = Nothing Then
                            If CumCount = 0 Then
                                ' Ungrouped flag 1 tables have three source columns, 0 to 2, so
                                ' the totals land in 3 and 4.
                                cDs.Tables(0).Rows(CumCount)(3) = cDs.Tables(0).Rows(CumCount)(1)
                                cDs.Tables(0).Rows(CumCount)(4) = cDs.Tables(0).Rows(CumCount)(2)
                            Else
                                cDs.Tables(0).Rows(CumCount)(3) = cDs.Tables(0).Rows(CumCount)(1) + cDs.Tables(0).Rows(CumCount - 1)(3)
                                cDs.Tables(0).Rows(CumCount)(4) = cDs.Tables(0).Rows(CumCount)(2) + cDs.Tables(0).Rows(CumCount - 1)(4)
                            End If
                        Else
                            ' Grouping adds one leading column, so both the source pair and the
                            ' totals move right by one: sources 2 and 3, totals 4 and 5.
                            If CumCount = 0 Then
                                cDs.Tables(0).Rows(CumCount)(4) = cDs.Tables(0).Rows(CumCount)(2)
                                cDs.Tables(0).Rows(CumCount)(5) = cDs.Tables(0).Rows(CumCount)(3)
                            Else
                                cDs.Tables(0).Rows(CumCount)(4) = cDs.Tables(0).Rows(CumCount)(2) + cDs.Tables(0).Rows(CumCount - 1)(4)
                                cDs.Tables(0).Rows(CumCount)(5) = cDs.Tables(0).Rows(CumCount)(3) + cDs.Tables(0).Rows(CumCount - 1)(5)
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        ' Flag 2 layouts carry one column more than flag 1: ungrouped totals at 4
                        ' and 5, grouped totals at 5 and 6.
                        If gReGroupBy = Nothing Then
                            If CumCount = 0 Then
                                cDs.Tables(0).Rows(CumCount)(4) = cDs.Tables(0).Rows(CumCount)(2)
                                cDs.Tables(0).Rows(CumCount)(5) = cDs.Tables(0).Rows(CumCount)(3)
                            Else
                                cDs.Tables(0).Rows(CumCount)(4) = cDs.Tables(0).Rows(CumCount)(2) + cDs.Tables(0).Rows(CumCount - 1)(4)
                                cDs.Tables(0).Rows(CumCount)(5) = cDs.Tables(0).Rows(CumCount)(3) + cDs.Tables(0).Rows(CumCount - 1)(5)
                            End If
                        Else
                            If CumCount = 0 Then
                                cDs.Tables(0).Rows(CumCount)(5) = cDs.Tables(0).Rows(CumCount)(3)
                                cDs.Tables(0).Rows(CumCount)(6) = cDs.Tables(0).Rows(CumCount)(4)
                            Else
                                cDs.Tables(0).Rows(CumCount)(5) = cDs.Tables(0).Rows(CumCount)(3) + cDs.Tables(0).Rows(CumCount - 1)(5)
                                cDs.Tables(0).Rows(CumCount)(6) = cDs.Tables(0).Rows(CumCount)(4) + cDs.Tables(0).Rows(CumCount - 1)(6)
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        ' Flag 3 layouts carry two columns more than flag 1: ungrouped totals at 5
                        ' and 6, grouped totals at 6 and 7.
                        If gReGroupBy = Nothing Then
                            If CumCount = 0 Then
                                cDs.Tables(0).Rows(CumCount)(5) = cDs.Tables(0).Rows(CumCount)(3)
                                cDs.Tables(0).Rows(CumCount)(6) = cDs.Tables(0).Rows(CumCount)(4)
                            Else
                                cDs.Tables(0).Rows(CumCount)(5) = cDs.Tables(0).Rows(CumCount)(3) + cDs.Tables(0).Rows(CumCount - 1)(5)
                                cDs.Tables(0).Rows(CumCount)(6) = cDs.Tables(0).Rows(CumCount)(4) + cDs.Tables(0).Rows(CumCount - 1)(6)
                            End If
                        Else
                            If CumCount = 0 Then
                                cDs.Tables(0).Rows(CumCount)(6) = cDs.Tables(0).Rows(CumCount)(4)
                                cDs.Tables(0).Rows(CumCount)(7) = cDs.Tables(0).Rows(CumCount)(5)
                            Else
                                cDs.Tables(0).Rows(CumCount)(6) = cDs.Tables(0).Rows(CumCount)(4) + cDs.Tables(0).Rows(CumCount - 1)(6)
                                cDs.Tables(0).Rows(CumCount)(7) = cDs.Tables(0).Rows(CumCount)(5) + cDs.Tables(0).Rows(CumCount - 1)(7)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' One table per band, filled in the order A, B, C. All three receive the full column
            ' list of the source table, including both total columns, so every row copied below
            ' fits whichever band it lands in.
            Dim dtABC As New DataTable
            Dim dtABCB As New DataTable
            Dim dtABCC As New DataTable

            Try
                ' Columns.Add with only a name creates String columns. The retyping that follows
                ' must happen now, while the tables hold no rows, because a DataColumn's type
                ' cannot be changed once it contains data.
                For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1

                    dtABC.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    dtABCB.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    dtABCC.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                Next
                ' The retyped indexes follow the same layouts as the running-total loop, and
                ' columns not named stay String. An index past the end of the table throws, and
                ' the handler at the end of this block reports it and ends the run.
                If Pareto_ChkFlag = 1 Then
                    If gReGroupBy = Nothing Then
                        ' Ungrouped flag 1 makes columns 1, 2 and 4 Decimal and the running total
                        ' in column 3 Integer, matching the Integer type given to CumulativeTotal
                        ' above.
                        dtABC.Columns(1).DataType = GetType(Decimal)
                        dtABC.Columns(2).DataType = GetType(Decimal)
                        dtABC.Columns(3).DataType = GetType(Integer)
                        dtABC.Columns(4).DataType = GetType(Decimal)

                        dtABCB.Columns(1).DataType = GetType(Decimal)
                        dtABCB.Columns(2).DataType = GetType(Decimal)
                        dtABCB.Columns(3).DataType = GetType(Integer)
                        dtABCB.Columns(4).DataType = GetType(Decimal)

                        dtABCC.Columns(1).DataType = GetType(Decimal)
                        dtABCC.Columns(2).DataType = GetType(Decimal)
                        dtABCC.Columns(3).DataType = GetType(Integer)
                        dtABCC.Columns(4).DataType = GetType(Decimal)
                    Else
                        ' Grouped flag 1 shifts the same four types right by one, leaving columns
                        ' 0 and 1 as String.
                        dtABC.Columns(2).DataType = GetType(Decimal)
                        dtABC.Columns(3).DataType = GetType(Decimal)
                        dtABC.Columns(4).DataType = GetType(Integer)
                        dtABC.Columns(5).DataType = GetType(Decimal)

                        dtABCB.Columns(2).DataType = GetType(Decimal)
                        dtABCB.Columns(3).DataType = GetType(Decimal)
                        dtABCB.Columns(4).DataType = GetType(Integer)
                        dtABCB.Columns(5).DataType = GetType(Decimal)

                        dtABCC.Columns(2).DataType = GetType(Decimal)
                        dtABCC.Columns(3).DataType = GetType(Decimal)
                        dtABCC.Columns(4).DataType = GetType(Integer)
                        dtABCC.Columns(5).DataType = GetType(Decimal)
                    End If

                ElseIf Pareto_ChkFlag = 2 Then
                    If gReGroupBy = Nothing Then
                        ' Ungrouped flag 2 makes every column Decimal, including column 0. A value
                        ' there that cannot convert makes the row copy fail, which ends the run
                        ' with a message.
                        dtABC.Columns(0).DataType = GetType(Decimal)
                        dtABC.Columns(1).DataType = GetType(Decimal)
                        dtABC.Columns(2).DataType = GetType(Decimal)
                        dtABC.Columns(3).DataType = GetType(Decimal)
                        dtABC.Columns(4).DataType = GetType(Decimal)
                        dtABC.Columns(5).DataType = GetType(Decimal)

                        dtABCB.Columns(0).DataType = GetType(Decimal)
                        dtABCB.Columns(1).DataType = GetType(Decimal)
                        dtABCB.Columns(2).DataType = GetType(Decimal)
                        dtABCB.Columns(3).DataType = GetType(Decimal)
                        dtABCB.Columns(4).DataType = GetType(Decimal)
                        dtABCB.Columns(5).DataType = GetType(Decimal)

                        dtABCC.Columns(0).DataType = GetType(Decimal)
                        dtABCC.Columns(1).DataType = GetType(Decimal)
                        dtABCC.Columns(2).DataType = GetType(Decimal)
                        dtABCC.Columns(3).DataType = GetType(Decimal)
                        dtABCC.Columns(4).DataType = GetType(Decimal)
                        dtABCC.Columns(5).DataType = GetType(Decimal)

                    Else
                        ' Grouped flag 2 retypes columns 2 to 6, leaving the first two as String.
                        dtABC.Columns(2).DataType = GetType(Decimal)
                        dtABC.Columns(3).DataType = GetType(Decimal)
                        dtABC.Columns(4).DataType = GetType(Decimal)
                        dtABC.Columns(5).DataType = GetType(Decimal)
                        dtABC.Columns(6).DataType = GetType(Decimal)

                        dtABCB.Columns(2).DataType = GetType(Decimal)
                        dtABCB.Columns(3).DataType = GetType(Decimal)
                        dtABCB.Columns(4).DataType = GetType(Decimal)
                        dtABCB.Columns(5).DataType = GetType(Decimal)
                        dtABCB.Columns(6).DataType = GetType(Decimal)

                        dtABCC.Columns(2).DataType = GetType(Decimal)
                        dtABCC.Columns(3).DataType = GetType(Decimal)
                        dtABCC.Columns(4).DataType = GetType(Decimal)
                        dtABCC.Columns(5).DataType = GetType(Decimal)
                        dtABCC.Columns(6).DataType = GetType(Decimal)
                    End If
                ElseIf Pareto_ChkFlag = 3 Then
                    If gReGroupBy = Nothing Then
                        ' Ungrouped flag 3 retypes columns 1 to 6 and leaves column 0 as String.
                        dtABC.Columns(1).DataType = GetType(Decimal)
                        dtABC.Columns(2).DataType = GetType(Decimal)
                        dtABC.Columns(3).DataType = GetType(Decimal)
                        dtABC.Columns(4).DataType = GetType(Decimal)
                        dtABC.Columns(5).DataType = GetType(Decimal)
                        dtABC.Columns(6).DataType = GetType(Decimal)

                        dtABCB.Columns(1).DataType = GetType(Decimal)
                        dtABCB.Columns(2).DataType = GetType(Decimal)
                        dtABCB.Columns(3).DataType = GetType(Decimal)
                        dtABCB.Columns(4).DataType = GetType(Decimal)
                        dtABCB.Columns(5).DataType = GetType(Decimal)
                        dtABCB.Columns(6).DataType = GetType(Decimal)

                        dtABCC.Columns(1).DataType = GetType(Decimal)
                        dtABCC.Columns(2).DataType = GetType(Decimal)
                        dtABCC.Columns(3).DataType = GetType(Decimal)
                        dtABCC.Columns(4).DataType = GetType(Decimal)
                        dtABCC.Columns(5).DataType = GetType(Decimal)
                        dtABCC.Columns(6).DataType = GetType(Decimal)
                    Else
                        ' Grouped flag 3 depends on the period type. Details makes column 3
                        ' Integer; Summary makes column 2 Integer and column 3 Decimal in one
                        ' guarded step, so if column 2 fails column 3 also stays String. Failures
                        ' in those guarded steps are ignored, while columns 4 to 7 must accept
                        ' Decimal. Any other period type leaves every column as String.
                        If gRePeriodType = "Details" Then
                            Try
                                dtABC.Columns(3).DataType = GetType(Integer)
                            Catch ex As Exception
                            End Try
                            dtABC.Columns(4).DataType = GetType(Decimal)
                            dtABC.Columns(5).DataType = GetType(Decimal)
                            dtABC.Columns(6).DataType = GetType(Decimal)
                            dtABC.Columns(7).DataType = GetType(Decimal)

                            Try
                                dtABCB.Columns(3).DataType = GetType(Integer)
                            Catch ex As Exception
                            End Try
                            dtABCB.Columns(4).DataType = GetType(Decimal)
                            dtABCB.Columns(5).DataType = GetType(Decimal)
                            dtABCB.Columns(6).DataType = GetType(Decimal)
                            dtABCB.Columns(7).DataType = GetType(Decimal)

                            Try
                                dtABCC.Columns(3).DataType = GetType(Integer)
                            Catch ex As Exception
                            End Try
                            dtABCC.Columns(4).DataType = GetType(Decimal)
                            dtABCC.Columns(5).DataType = GetType(Decimal)
                            dtABCC.Columns(6).DataType = GetType(Decimal)
                            dtABCC.Columns(7).DataType = GetType(Decimal)

                        ElseIf gRePeriodType = "Summary" Then
                            Try
                                dtABC.Columns(2).DataType = GetType(Integer)
                                dtABC.Columns(3).DataType = GetType(Decimal)
                            Catch ex As Exception
                            End Try
                            dtABC.Columns(4).DataType = GetType(Decimal)
                            dtABC.Columns(5).DataType = GetType(Decimal)
                            dtABC.Columns(6).DataType = GetType(Decimal)
                            dtABC.Columns(7).DataType = GetType(Decimal)

                            Try
                                dtABCB.Columns(2).DataType = GetType(Integer)
                                dtABCB.Columns(3).DataType = GetType(Decimal)
                            Catch ex As Exception
                            End Try
                            dtABCB.Columns(4).DataType = GetType(Decimal)
                            dtABCB.Columns(5).DataType = GetType(Decimal)
                            dtABCB.Columns(6).DataType = GetType(Decimal)
                            dtABCB.Columns(7).DataType = GetType(Decimal)

                            Try
                                dtABCC.Columns(2).DataType = GetType(Integer)
                                dtABCC.Columns(3).DataType = GetType(Decimal)
                            Catch ex As Exception
                            End Try
                            dtABCC.Columns(4).DataType = GetType(Decimal)
                            dtABCC.Columns(5).DataType = GetType(Decimal)
                            dtABCC.Columns(6).DataType = GetType(Decimal)
                            dtABCC.Columns(7).DataType = GetType(Decimal)

                        End If

                    End If

                End If
                ' cumulativeTotal adds up the same column whose running total went into the second
                ' added column. lngCountB counts rows whose total has reached the first cut-off,
                ' and lngCountC counts rows whose total has reached the first two cut-offs added
                ' together. Neither counter is reset, so once a threshold is passed every later
                ' row counts.
                Dim cumulativeTotal As Decimal = 0
                Dim lngCountB As Integer = 0

                Dim lngCountC As Integer = 0

                '****************************
                'Trial - Pareto Percent
                '****************************
                If Pareto_ChkFlag = 1 Then
                    ' Rows go to band A until the running total first reaches cut-off one, and the
                    ' row that reaches it still goes to A because lngCountB is then only 1. Band B
                    ' takes the following rows up to and including the one that reaches cut-off
                    ' one plus cut-off two, and C takes the rest. With "70-20-10" and row values
                    ' 40, 25, 15, 12, 8, the totals 40, 65, 80, 92, 100 put three rows in A, the
                    ' 92 row in B and the 100 row in C.
                    For ParetoCount = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            ' Ungrouped flag 1 sums column 2; the thresholds are compared in that
                            ' column's own units.
                            cumulativeTotal += CDec(cDs.Tables(0).Rows(ParetoCount)(2))
                            ' TempSplitValue(0) is still a String, so this comparison converts it
                            ' to a number late. The inner test uses Val, which reads the leading
                            ' number of each part and gives 0 when there is none.
                            If CDbl(cumulativeTotal) >= TempSplitValue(0) Then
                                lngCountB += 1
                                ' If one row takes the total past both thresholds at once, both
                                ' counters become 1 together. That row stays in A, the next row
                                ' goes straight to C, and band B stays empty.
                                If CDbl(cumulativeTotal) >= Val(TempSplitValue(1)) + Val(TempSplitValue(0)) Then
                                    lngCountC += 1
                                End If

                            End If
                            If lngCountB <= 1 Then
                                ' Values are converted to the retyped column types as they are
                                ' assigned. A value that cannot convert throws, and the handler
                                ' below ends the run before anything is stored or shown.
                                Dim newRow As DataRow = dtABC.NewRow()
                                ' Only columns 0 to 4 are copied, which is the whole ungrouped
                                ' flag 1 layout including both totals.
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                dtABC.Rows.Add(newRow)
                            ElseIf lngCountC <= 1 Then
                                Dim newRow As DataRow = dtABCB.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                dtABCB.Rows.Add(newRow)
                            Else
                                Dim newRow As DataRow = dtABCC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                dtABCC.Rows.Add(newRow)
                            End If
                        Else
                            ' Grouped flag 1 sums column 3 and copies six columns, using the same
                            ' banding rule.
                            cumulativeTotal += CDec(cDs.Tables(0).Rows(ParetoCount)(3))
                            If CDbl(cumulativeTotal) >= TempSplitValue(0) Then
                                lngCountB += 1
                                If CDbl(cumulativeTotal) >= Val(TempSplitValue(1)) + Val(TempSplitValue(0)) Then
                                    lngCountC += 1
                                End If
                            End If

                            If lngCountB <= 1 Then
                                Dim newRow As DataRow = dtABC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                dtABC.Rows.Add(newRow)
                            ElseIf lngCountC <= 1 Then
                                Dim newRow As DataRow = dtABCB.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                dtABCB.Rows.Add(newRow)
                            Else
                                Dim newRow As DataRow = dtABCC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                dtABCC.Rows.Add(newRow)
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    For ParetoCount = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            ' Ungrouped flag 2 sums column 3 and copies six columns.
                            cumulativeTotal += CDec(cDs.Tables(0).Rows(ParetoCount)(3))
                            If CDbl(cumulativeTotal) >= TempSplitValue(0) Then
                                lngCountB += 1
                                If CDbl(cumulativeTotal) >= Val(TempSplitValue(1)) + Val(TempSplitValue(0)) Then
                                    lngCountC += 1
                                End If
                            End If
                            If lngCountB <= 1 Then
                                Dim newRow As DataRow = dtABC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                dtABC.Rows.Add(newRow)
                            ElseIf lngCountC <= 1 Then
                                Dim newRow As DataRow = dtABCB.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                dtABCB.Rows.Add(newRow)
                            Else
                                Dim newRow As DataRow = dtABCC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                dtABCC.Rows.Add(newRow)
                            End If
                        Else
                            ' Grouped flag 2 sums column 4 and copies seven columns.
                            cumulativeTotal += CDec(cDs.Tables(0).Rows(ParetoCount)(4))
                            If CDbl(cumulativeTotal) >= TempSplitValue(0) Then
                                lngCountB += 1
                                If CDbl(cumulativeTotal) >= Val(TempSplitValue(1)) + Val(TempSplitValue(0)) Then
                                    lngCountC += 1
                                End If

                            End If

                            If lngCountB <= 1 Then
                                Dim newRow As DataRow = dtABC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                newRow(6) = cDs.Tables(0).Rows(ParetoCount)(6)
                                dtABC.Rows.Add(newRow)
                            ElseIf lngCountC <= 1 Then
                                Dim newRow As DataRow = dtABCB.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                newRow(6) = cDs.Tables(0).Rows(ParetoCount)(6)
                                dtABCB.Rows.Add(newRow)
                            Else
                                Dim newRow As DataRow = dtABCC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                newRow(6) = cDs.Tables(0).Rows(ParetoCount)(6)
                                dtABCC.Rows.Add(newRow)
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    For ParetoCount = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            ' Ungrouped flag 3 sums column 4 and copies seven columns.
                            cumulativeTotal += CDec(cDs.Tables(0).Rows(ParetoCount)(4))
                            If CDbl(cumulativeTotal) >= TempSplitValue(0) Then
                                lngCountB += 1
                                If CDbl(cumulativeTotal) >= Val(TempSplitValue(1)) + Val(TempSplitValue(0)) Then
                                    lngCountC += 1
                                End If
                            End If
                            If lngCountB <= 1 Then
                                Dim newRow As DataRow = dtABC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                newRow(6) = cDs.Tables(0).Rows(ParetoCount)(6)
                                dtABC.Rows.Add(newRow)
                            ElseIf lngCountC <= 1 Then
                                Dim newRow As DataRow = dtABCB.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                newRow(6) = cDs.Tables(0).Rows(ParetoCount)(6)
                                dtABCB.Rows.Add(newRow)
                            Else
                                Dim newRow As DataRow = dtABCC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                newRow(6) = cDs.Tables(0).Rows(ParetoCount)(6)
                                dtABCC.Rows.Add(newRow)
                            End If
                        Else
                            ' Grouped flag 3 sums column 5 and copies all eight columns, up to the
                            ' second total in column 7.
                            cumulativeTotal += CDec(cDs.Tables(0).Rows(ParetoCount)(5))
                            If CDbl(cumulativeTotal) >= TempSplitValue(0) Then
                                lngCountB += 1
                                If CDbl(cumulativeTotal) >= Val(TempSplitValue(1)) + Val(TempSplitValue(0)) Then
                                    lngCountC += 1
                                End If

                            End If

                            If lngCountB <= 1 Then
                                Dim newRow As DataRow = dtABC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                newRow(6) = cDs.Tables(0).Rows(ParetoCount)(6)
                                newRow(7) = cDs.Tables(0).Rows(ParetoCount)(7)
                                dtABC.Rows.Add(newRow)
                            ElseIf lngCountC <= 1 Then
                                Dim newRow As DataRow = dtABCB.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                newRow(6) = cDs.Tables(0).Rows(ParetoCount)(6)
                                newRow(7) = cDs.Tables(0).Rows(ParetoCount)(7)
                                dtABCB.Rows.Add(newRow)
                            Else
                                Dim newRow As DataRow = dtABCC.NewRow()
                                newRow(0) = cDs.Tables(0).Rows(ParetoCount)(0)
                                newRow(1) = cDs.Tables(0).Rows(ParetoCount)(1)
                                newRow(2) = cDs.Tables(0).Rows(ParetoCount)(2)
                                newRow(3) = cDs.Tables(0).Rows(ParetoCount)(3)
                                newRow(4) = cDs.Tables(0).Rows(ParetoCount)(4)
                                newRow(5) = cDs.Tables(0).Rows(ParetoCount)(5)
                                newRow(6) = cDs.Tables(0).Rows(ParetoCount)(6)
                                newRow(7) = cDs.Tables(0).Rows(ParetoCount)(7)
                                dtABCC.Rows.Add(newRow)
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ' A failure in the typing or split above ends the run before this point, so the band
            ' tables are not shown partly filled.
            EndProgressBar()

            ' When eCTemp is "Yes", the run is recorded as a template step named "ABC Analysis
            ' Sum" and nothing is stored or displayed. gReReRunStatus is cleared before
            ' AddTo_TemplateLog is called.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "ABC Analysis Sum"
                AddTo_TemplateLog(1)
            Else
                ' When the first field is "None", in any letter case, the second field takes its
                ' place for later use.
                If gReFirstFld = "None" Then
                    gReFirstFld = gReSecFld
                Else
                    gReFirstFld = gReFirstFld
                End If
                gReSecFld = gReSecFld
                ' The three band tables go into three shared data sets inside one guarded block.
                ' If an earlier Add throws, the later ones are skipped and the error is ignored,
                ' so the display still goes ahead.
                Try
                    ABC_cDs1.Tables.Add(dtABC)
                    ABC_cDs2.Tables.Add(dtABCB)
                    ABC_cDs3.Tables.Add(dtABCC)
                Catch ex As Exception
                End Try

                ' With TrendLineStatus True the tables are only stored in the data sets and no
                ' form is built.
                If TrendLineStatus = False Then
                    Dim frmResult As New Frm_ABCAnalysisResult
                    ' The caption joins the first cut-off with ParetoPercentage, for example "ABC
                    ' Analysis - 70% Value : 35000". The form also receives the flag, the period
                    ' type and the first two cut-offs as text.
                    frmResult.Lbl_Parato1.Text = "ABC Analysis - " + TempSplitValue(0) + "% Value : " & ParetoPercentage
                    frmResult.ChkFlag = Pareto_ChkFlag
                    frmResult.DisplayType = gRePeriodType
                    frmResult.Rule1 = TempSplitValue(0)
                    frmResult.Rule2 = TempSplitValue(1)
                    ' Each grid is cleared before it is bound. Grids 1 to 3 show bands A, B and C,
                    ' and grid 4 shows the full source table with its two total columns.
                    frmResult.DataGridView1.DataSource = Nothing
                    frmResult.DataGridView2.DataSource = Nothing
                    frmResult.DataGridView3.DataSource = Nothing
                    frmResult.DataGridView4.DataSource = Nothing
                    frmResult.DataGridView1.DataSource = dtABC.DefaultView
                    frmResult.DataGridView2.DataSource = dtABCB.DefaultView
                    frmResult.DataGridView3.DataSource = dtABCC.DefaultView
                    frmResult.DataGridView4.DataSource = cDs.Tables(0).DefaultView

                    ' Tabs 0 to 2 are titled with the three cut-offs in grid order and tab 3 is
                    ' "All"; this is the only use of the third cut-off.
                    CType(frmResult.TabControl1, TabControl).TabPages(0).Text = "ABC-" + TempSplitValue(0)
                    CType(frmResult.TabControl1, TabControl).TabPages(1).Text = "ABC-" + TempSplitValue(1)
                    CType(frmResult.TabControl1, TabControl).TabPages(2).Text = "ABC-" + TempSplitValue(2)
                    CType(frmResult.TabControl1, TabControl).TabPages(3).Text = "All"
                    ' Result_Form picks the output: a modal window or an Excel export. Any other
                    ' value builds the form and disposes it without showing it.
                    If Result_Form = "ResultForm" Then
                        frmResult.ShowDialog()
                    ElseIf Result_Form = "ExcelSheet" Then
                        ' SheetName holds the name of the workbook that is active before the
                        ' export, so that workbook can be brought back after a copy makes another
                        ' one active.
                        Dim SheetName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Both lists are emptied before ExportToExcel and are read only after it.
                        ' Alerts and screen updating stay off until the export and any copy are
                        ' finished.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' GroupByValidation runs before the export only when GroupByStatus is
                        ' "True" and a group-by field is set; the empty branch does nothing.
                        If GroupByStatus = "True" Then
                            If gReGroupBy = Nothing Then
                            Else
                                frmResult.GroupByValidation()
                            End If
                        End If
                        frmResult.ExportToExcel()
                        Try

                            ' For a new workbook, the sheets named in AryClassifyFld are selected
                            ' together and copied. Sheets(...).Copy with no target puts the copies
                            ' in a new workbook, which Excel then makes active.
                            If WB_Status = "New" Then
                                Dim PreWBPath As String = WB_Location
                                Dim PreWBName As String = WB_Name
                                ' Only 1 to 15 sheet names are handled. For any other count no
                                ' sheet is copied or saved.
                                Select Case AryClassifyFld.Count
                                    Case 1
                                        ' Each case passes an array of exactly that many names. A
                                        ' name missing from the workbook throws, and the handler
                                        ' below reports it and skips the save and the deletes.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy
                                    Case 2
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy
                                    Case 3
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy
                                    Case 4
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy
                                    Case 5
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy
                                    Case 6
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy
                                    Case 7
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy
                                    Case 8
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy
                                    Case 9
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy
                                    Case 10
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy
                                    Case 11
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy
                                    Case 12
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy
                                    Case 13
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy
                                    Case 14
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy
                                    Case 15
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy

                                    Case Else
                                        ' Exit Try jumps past the handler to the cleanup after it,
                                        ' so the progress bar is still closed and Excel's settings
                                        ' are still restored, while no sheet is deleted.
                                        Exit Try
                                End Select
                                ' NewWorkBook is captured while the copy is still active, so it
                                ' can be activated again after the original workbook is visited.
                                Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                                ' The copy is saved as an .xlsx file at WB_Location joined
                                ' directly with WB_Name, so the location must end with a path
                                ' separator. ChDir changes the process's current folder, and the
                                ' change stays after this method. With alerts off, an existing
                                ' file at that path is replaced without a prompt.
                                ChDir(PreWBPath)
                                CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook).SaveAs(PreWBPath + PreWBName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                ' Back in the workbook that was active before the export, every
                                ' sheet named in AryClassifyDel is deleted. Alerts are set off
                                ' again for each delete so Excel's confirmation prompt never
                                ' appears.
                                Globals.ThisAddIn.Application.Workbooks(SheetName).Activate()
                                For i As Integer = 0 To AryClassifyDel.Count - 1
                                    Dim ShtName As String = Nothing
                                    ShtName = AryClassifyDel.Item(i).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(ShtName).Delete()
                                Next
                                ' The saved copy ends up as the active workbook.
                                NewWorkBook.Activate()
                            End If
                        Catch ex As Exception
                            ' Errors from selecting, copying, saving or deleting sheets are shown.
                            ' In every case the progress bar is then closed and alerts and screen
                            ' updating are turned back on.
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        EndProgressBar()

                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End If
                    ' Dispose is needed because a form shown with ShowDialog is not disposed when
                    ' it closes. It runs for every Result_Form value once the form exists.
                    frmResult.Dispose()
                End If
            End If
        Catch ex As Exception
            ' Exceptions reaching this handler, such as a short gReIncrVal or a failure inside
            ' ExportToExcel, are not reported. Only Excel's alerts and screen updating are
            ' restored and the progress bar is ended.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndPrb()

        End Try

    End Sub

End Class
