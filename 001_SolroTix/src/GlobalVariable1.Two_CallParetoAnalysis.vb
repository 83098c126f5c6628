' Splits the query result held in cDs into the two groups of a Pareto rule such as "80-20" and
' shows them, either in a result form or as sheets exported to Excel. The sub first checks that
' records came back, then appends a running-total column and a running-percentage column to the
' first table and fills them row by row. It then walks the rows again, sending each one to
' dt1_pareto until its own running share reaches the rule's first number and to dt2_pareto after
' that. Pareto_ChkFlag (1, 2 or 3) and whether gReGroupBy is set decide how many leading columns
' the table has, which shifts every column index by up to three. Option Compare Text makes the
' string tests here, such as "Yes", "None" and "Details", ignore case.
Option Compare Text

Imports System.Math
Imports excel = Microsoft.Office.Interop.Excel

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Reads shared state set before the call: cDs, gReIncrVal, Pareto_ChkFlag, Pareto_FldCount,
    ''' Pareto_FldSum, gReGroupBy, gRePeriodType, eCTemp, TrendLineStatus, Result_Form and the WB_
    ''' values. It changes cDs.Tables(0) in place, so that table must not already have columns named
    ''' CumulativeTotal or CumulativePercentage, or Columns.Add throws and the outer handler reports
    ''' it.
    ''' </summary>
    Public Shared Sub Two_CallParetoAnalysis()

        ' Holds the two parts of the rule. Index 0 is the threshold for the split and feeds the
        ' label, while index 1 only names the second tab and is passed on as Rule2.
        Dim gParaValues() As String
        ' Used only for the result label, rounded to two places; it plays no part in deciding
        ' which table a row goes to.
        Dim gParaPercent As Double
        Try
            ' cDs is used only when FrmResultsEarlyBinding returns True. A True result with an
            ' empty first table still stops here, after the progress bar is closed.
            If FrmResultsEarlyBinding() Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Try
                End If
            Else
                ' On a False result the text in PRISAREX_Err_Msg is shown and nothing else runs;
                ' Exit Try jumps past the outer handler straight to End Sub.
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Try
            End If
            ' Closes the bar left from the query and starts a fresh one for the calculation, which
            ' is closed again once the split is done.
            EndProgressBar()
            StartPrB()

            ' The rule must contain a dash, as in "80-20". Without one, index 1 does not exist,
            ' and the outer handler ends the run with a message.
            gParaValues = gReIncrVal.Split("-"c)
            ' Trim allows spaces around the dash, so "80 - 20" gives "80" and "20". Only indexes 0
            ' and 1 are read, so a rule like "70-20-10" keeps its third part unused.
            gParaValues(0) = gParaValues(0).Trim
            gParaValues(1) = gParaValues(1).Trim


            If Pareto_ChkFlag = 1 Then
                ' This value is only shown in the result label. With a count of 250 and rule
                ' "80-20" it is 250 * 80 / 100 = 200. A first part that is not a number throws
                ' here and ends the run with a message. Any flag other than 1 to 3 leaves it at zero.
                gParaPercent = Pareto_FldCount * CDbl(gParaValues(0)) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                ' Flags 2 and 3 take the same share of Pareto_FldSum. With a sum of 5000 and rule
                ' "80-20" the label value is 5000 * 80 / 100 = 4000.
                gParaPercent = Pareto_FldSum * CDbl(gParaValues(0)) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                gParaPercent = Pareto_FldSum * CDbl(gParaValues(0)) / 100
            End If

            ' Both new columns go after all existing ones, so their indexes equal the original
            ' column count. The loop below assumes that count is 3 for ungrouped flag 1, plus one
            ' for a grouping field and plus one for each flag step above 1, so grouped flag 3
            ' starts with 6. CumulativeTotal holds whole numbers for flag 1 and Decimal for the
            ' summed flags.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(System.Int32), GetType(System.Decimal)))
            ' CumulativePercentage is Decimal for every flag, so summed shares keep their
            ' fractions.
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(System.Decimal))

            Try
                ' Any failure in this loop, such as a null cell in a summed column, stops it with
                ' a warning. Later rows then keep empty cumulative cells, and the split below still
                ' runs.
                For CumulativeLoopLevel As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                    ' Each branch pairs two source columns with the two new columns. The column
                    ' just before the new ones feeds CumulativePercentage and the one before that
                    ' feeds CumulativeTotal. Every row adds its own value to the previous row's
                    ' result, so the rows must already be in the order the analysis wants.
                    If Pareto_ChkFlag = 1 Then
                        If gReGroupBy = Nothing Then
                            If CumulativeLoopLevel = 0 Then
                                ' Row 0 has no previous row to add to, so it copies its values.
                                ' Example with Item(1) of 120, 80, 50 and Item(2) of 48, 32, 20:
                                ' CumulativeTotal becomes 120, 200, 250 and CumulativePercentage
                                ' becomes 48, 80, 100.
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(1)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(2)
                            Else
                                ' Adding to the previous row's cumulative cell, rather than
                                ' summing again from the top, keeps the loop to one pass over the
                                ' rows; this relies on row 0 having been filled first.
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(1) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(3)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(2) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(4)
                            End If
                        Else
                            ' With a grouping field there is one extra leading column, so every
                            ' index moves up by one; the same shift applies in the flag 2 and flag
                            ' 3 branches.
                            If CumulativeLoopLevel = 0 Then
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(2)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3)
                            Else
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(2) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(4)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(5)
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        ' Flag 2 has one more leading column than flag 1, so its source pair is
                        ' Item(2) and Item(3) and the new columns are Item(4) and Item(5).
                        If gReGroupBy = Nothing Then
                            If CumulativeLoopLevel = 0 Then
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(2)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3)
                            Else
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(2) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(4)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(5)
                            End If
                        Else
                            ' Grouped flag 2 shifts again by one: Item(3) and Item(4) feed Item(5)
                            ' and Item(6).
                            If CumulativeLoopLevel = 0 Then
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(6) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4)
                            Else
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(5)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(6) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(6)
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        ' Flag 3 has two more leading columns than flag 1, so Item(3) and Item(4)
                        ' feed Item(5) and Item(6), the same positions as grouped flag 2.
                        If gReGroupBy = Nothing Then
                            If CumulativeLoopLevel = 0 Then
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(6) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4)
                            Else
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(3) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(5)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(6) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(6)
                            End If
                        Else
                            ' Grouped flag 3 uses the widest layout, with the new columns at
                            ' Item(6) and Item(7).
                            If CumulativeLoopLevel = 0 Then
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(6) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(7) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5)
                            Else
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(6) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(4) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(6)
                                cDs.Tables(0).Rows(CumulativeLoopLevel).Item(7) = cDs.Tables(0).Rows(CumulativeLoopLevel).Item(5) + cDs.Tables(0).Rows(CumulativeLoopLevel - 1).Item(7)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Shown as a warning rather than an error because the run goes on; rows already
                ' processed keep their running totals.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try


            ' dt1_pareto collects the rows up to and including the one where the running share
            ' first reaches the rule's first number, and dt2_pareto collects all later rows.
            Dim dt1_pareto As New DataTable
            Dim dt2_pareto As New DataTable

            Try
                ' Both tables copy every column name of the source, the two cumulative ones
                ' included, in the same order, so each copied Item(n) lands under the same name.
                ' Columns.Add with only a name makes String columns, and the blocks below retype
                ' the numeric ones.
                For v_Cnt As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                    dt1_pareto.Columns.Add(cDs.Tables(0).Columns(v_Cnt).ColumnName)
                    dt2_pareto.Columns.Add(cDs.Tables(0).Columns(v_Cnt).ColumnName)
                Next

                ' A column's type can only be changed while it holds no data, which is why
                ' retyping comes before the split loop. An index past the last column throws, and
                ' the handler below passes that on to the outer one.
                If Pareto_ChkFlag = 1 Then
                    If (gReGroupBy = Nothing) Then
                        ' These types follow cDs: Item(2) is the column that feeds
                        ' CumulativePercentage, Item(3) is the Int32 CumulativeTotal added above,
                        ' and Item(4) is CumulativePercentage.
                        dt1_pareto.Columns(2).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(3).DataType = GetType(System.Int32)
                        dt1_pareto.Columns(4).DataType = GetType(System.Decimal)

                        dt2_pareto.Columns(2).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(3).DataType = GetType(System.Int32)
                        dt2_pareto.Columns(4).DataType = GetType(System.Decimal)
                    Else
                        dt1_pareto.Columns(3).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(4).DataType = GetType(System.Int32)
                        dt1_pareto.Columns(5).DataType = GetType(System.Decimal)

                        dt2_pareto.Columns(3).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(4).DataType = GetType(System.Int32)
                        dt2_pareto.Columns(5).DataType = GetType(System.Decimal)
                    End If
                ElseIf Pareto_ChkFlag = 2 Then
                    ' For ungrouped flag 2, every column from 0 to 5 becomes Decimal, the two
                    ' leading ones included, so each value copied into these tables has to convert
                    ' to Decimal.
                    If (gReGroupBy = Nothing) Then
                        dt1_pareto.Columns(0).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(1).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(2).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(3).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(4).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(5).DataType = GetType(System.Decimal)

                        dt2_pareto.Columns(0).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(1).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(2).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(3).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(4).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(5).DataType = GetType(System.Decimal)

                    Else
                        ' Grouped flag 2 leaves columns 0 and 1 as String and retypes columns 2 to
                        ' 6.
                        dt1_pareto.Columns(2).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(3).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(4).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(5).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(6).DataType = GetType(System.Decimal)

                        dt2_pareto.Columns(2).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(3).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(4).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(5).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(6).DataType = GetType(System.Decimal)
                    End If
                ElseIf Pareto_ChkFlag = 3 Then
                    ' Ungrouped flag 3 retypes the same columns, 2 to 6, as grouped flag 2, while
                    ' columns 0 and 1 stay String.
                    If (gReGroupBy = Nothing) Then
                        dt1_pareto.Columns(2).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(3).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(4).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(5).DataType = GetType(System.Decimal)
                        dt1_pareto.Columns(6).DataType = GetType(System.Decimal)

                        dt2_pareto.Columns(2).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(3).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(4).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(5).DataType = GetType(System.Decimal)
                        dt2_pareto.Columns(6).DataType = GetType(System.Decimal)
                    Else
                        ' Grouped flag 3 depends on gRePeriodType: "Details" starts the numeric
                        ' columns at 3 and "Summary" at 2, each with the first of them as Int32.
                        ' Any other value leaves every column as String, so both tables then hold
                        ' the copied values as text.
                        If gRePeriodType = "Details" Then
                            dt1_pareto.Columns(3).DataType = GetType(System.Int32)
                            dt1_pareto.Columns(4).DataType = GetType(System.Decimal)
                            dt1_pareto.Columns(5).DataType = GetType(System.Decimal)
                            dt1_pareto.Columns(6).DataType = GetType(System.Decimal)
                            dt1_pareto.Columns(7).DataType = GetType(System.Decimal)

                            dt2_pareto.Columns(3).DataType = GetType(System.Int32)
                            dt2_pareto.Columns(4).DataType = GetType(System.Decimal)
                            dt2_pareto.Columns(5).DataType = GetType(System.Decimal)
                            dt2_pareto.Columns(6).DataType = GetType(System.Decimal)
                            dt2_pareto.Columns(7).DataType = GetType(System.Decimal)
                        ElseIf gRePeriodType = "Summary" Then
                            dt1_pareto.Columns(2).DataType = GetType(System.Int32)
                            dt1_pareto.Columns(3).DataType = GetType(System.Decimal)
                            dt1_pareto.Columns(4).DataType = GetType(System.Decimal)
                            dt1_pareto.Columns(5).DataType = GetType(System.Decimal)
                            dt1_pareto.Columns(6).DataType = GetType(System.Decimal)
                            dt1_pareto.Columns(7).DataType = GetType(System.Decimal)

                            dt2_pareto.Columns(2).DataType = GetType(System.Int32)
                            dt2_pareto.Columns(3).DataType = GetType(System.Decimal)
                            dt2_pareto.Columns(4).DataType = GetType(System.Decimal)
                            dt2_pareto.Columns(5).DataType = GetType(System.Decimal)
                            dt2_pareto.Columns(6).DataType = GetType(System.Decimal)
                            dt2_pareto.Columns(7).DataType = GetType(System.Decimal)
                        End If
                    End If
                End If

                ' total_Pareto is rebuilt here from the per-row values instead of read from the
                ' cumulative cells, so the split still works when the cumulative loop stopped
                ' early.
                Dim total_Pareto As Decimal = 0.0
                ' Counts the rows whose running total is at or past the threshold. It only ever
                ' rises, so once it passes 1 every later row goes to dt2_pareto.
                Dim ParaCnt As Integer = 0

                If Pareto_ChkFlag = 1 Then
                    For ParetoloopLevel As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                        If gReGroupBy = Nothing Then
                            ' A null or non-numeric cell makes CDec throw. The handler below then
                            ' passes it on, and the run ends with a message.
                            total_Pareto = total_Pareto + CDec(cDs.Tables(0).Rows(ParetoloopLevel).Item(2))
                            ' The threshold is the rule's first number read as a Double. Example
                            ' with rule "80-20" and shares 50, 25, 15, 10: totals 50 and 75 leave
                            ' ParaCnt at 0, 90 makes it 1 and 100 makes it 2, so the first three
                            ' rows go to dt1_pareto and the last one to dt2_pareto.
                            If CDbl(total_Pareto) >= CDbl(gParaValues(0)) Then
                                ParaCnt = ParaCnt + 1
                            End If

                            ' Testing <= 1 rather than = 0 puts the crossing row itself in the
                            ' first table. If no total ever reaches the threshold, every row lands
                            ' in dt1_pareto and dt2_pareto stays empty; if the very first row
                            ' already reaches it, only that row goes to dt1_pareto.
                            If ParaCnt <= 1 Then
                                ' NewRow gives a row shaped to dt1_pareto's columns, and it
                                ' becomes part of the table only at Rows.Add.
                                Dim r_ToAdd1 As DataRow = dt1_pareto.NewRow
                                r_ToAdd1.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd1.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd1.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd1.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd1.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                dt1_pareto.Rows.Add(r_ToAdd1)
                            Else
                                Dim r_ToAdd2 As DataRow = dt2_pareto.NewRow
                                r_ToAdd2.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd2.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd2.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd2.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd2.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                dt2_pareto.Rows.Add(r_ToAdd2)
                            End If
                        Else
                            ' Grouped flag 1 reads the share from Item(3) and copies six columns,
                            ' one more than the ungrouped case.
                            total_Pareto = total_Pareto + CDec(cDs.Tables(0).Rows(ParetoloopLevel).Item(3))
                            If CDbl(total_Pareto) >= CDbl(gParaValues(0)) Then
                                ParaCnt = ParaCnt + 1
                            End If

                            If ParaCnt <= 1 Then
                                Dim r_ToAdd1 As DataRow = dt1_pareto.NewRow
                                r_ToAdd1.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd1.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd1.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd1.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd1.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd1.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                dt1_pareto.Rows.Add(r_ToAdd1)
                            Else
                                Dim r_ToAdd2 As DataRow = dt2_pareto.NewRow
                                r_ToAdd2.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd2.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd2.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd2.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd2.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd2.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                dt2_pareto.Rows.Add(r_ToAdd2)
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    For ParetoloopLevel As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                        If gReGroupBy = Nothing Then
                            ' Flag 2 reads the share from the column just before the new ones,
                            ' Item(3) here and Item(4) when grouped, and copies six or seven
                            ' columns.
                            total_Pareto = total_Pareto + CDec(cDs.Tables(0).Rows(ParetoloopLevel).Item(3))
                            If CDbl(total_Pareto) >= CDbl(gParaValues(0)) Then
                                ParaCnt = ParaCnt + 1
                            End If

                            If ParaCnt <= 1 Then
                                Dim r_ToAdd1 As DataRow = dt1_pareto.NewRow
                                r_ToAdd1.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd1.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd1.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd1.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd1.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd1.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                dt1_pareto.Rows.Add(r_ToAdd1)
                            Else
                                Dim r_ToAdd2 As DataRow = dt2_pareto.NewRow
                                r_ToAdd2.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd2.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd2.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd2.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd2.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd2.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                dt2_pareto.Rows.Add(r_ToAdd2)
                            End If
                        Else
                            total_Pareto = total_Pareto + CDec(cDs.Tables(0).Rows(ParetoloopLevel).Item(4))
                            If CDbl(total_Pareto) >= CDbl(gParaValues(0)) Then
                                ParaCnt = ParaCnt + 1
                            End If

                            If ParaCnt <= 1 Then
                                Dim r_ToAdd1 As DataRow = dt1_pareto.NewRow
                                r_ToAdd1.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd1.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd1.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd1.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd1.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd1.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                r_ToAdd1.Item(6) = cDs.Tables(0).Rows(ParetoloopLevel).Item(6)
                                dt1_pareto.Rows.Add(r_ToAdd1)
                            Else
                                Dim r_ToAdd2 As DataRow = dt2_pareto.NewRow
                                r_ToAdd2.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd2.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd2.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd2.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd2.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd2.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                r_ToAdd2.Item(6) = cDs.Tables(0).Rows(ParetoloopLevel).Item(6)
                                dt2_pareto.Rows.Add(r_ToAdd2)
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    For ParetoloopLevel As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                        If gReGroupBy = Nothing Then
                            ' Flag 3 reads Item(4), or Item(5) when grouped, and copies seven or
                            ' eight columns, matching the widths set up above.
                            total_Pareto = total_Pareto + CDec(cDs.Tables(0).Rows(ParetoloopLevel).Item(4))
                            If CDbl(total_Pareto) >= CDbl(gParaValues(0)) Then
                                ParaCnt = ParaCnt + 1
                            End If

                            If ParaCnt <= 1 Then
                                Dim r_ToAdd1 As DataRow = dt1_pareto.NewRow
                                r_ToAdd1.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd1.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd1.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd1.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd1.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd1.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                r_ToAdd1.Item(6) = cDs.Tables(0).Rows(ParetoloopLevel).Item(6)
                                dt1_pareto.Rows.Add(r_ToAdd1)
                            Else
                                Dim r_ToAdd2 As DataRow = dt2_pareto.NewRow
                                r_ToAdd2.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd2.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd2.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd2.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd2.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd2.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                r_ToAdd2.Item(6) = cDs.Tables(0).Rows(ParetoloopLevel).Item(6)
                                dt2_pareto.Rows.Add(r_ToAdd2)
                            End If
                        Else
                            total_Pareto = total_Pareto + CDec(cDs.Tables(0).Rows(ParetoloopLevel).Item(5))
                            If CDbl(total_Pareto) >= CDbl(gParaValues(0)) Then
                                ParaCnt = ParaCnt + 1
                            End If

                            If ParaCnt <= 1 Then
                                Dim r_ToAdd1 As DataRow = dt1_pareto.NewRow
                                r_ToAdd1.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd1.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd1.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd1.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd1.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd1.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                r_ToAdd1.Item(6) = cDs.Tables(0).Rows(ParetoloopLevel).Item(6)
                                r_ToAdd1.Item(7) = cDs.Tables(0).Rows(ParetoloopLevel).Item(7)
                                dt1_pareto.Rows.Add(r_ToAdd1)
                            Else
                                Dim r_ToAdd2 As DataRow = dt2_pareto.NewRow
                                r_ToAdd2.Item(0) = cDs.Tables(0).Rows(ParetoloopLevel).Item(0)
                                r_ToAdd2.Item(1) = cDs.Tables(0).Rows(ParetoloopLevel).Item(1)
                                r_ToAdd2.Item(2) = cDs.Tables(0).Rows(ParetoloopLevel).Item(2)
                                r_ToAdd2.Item(3) = cDs.Tables(0).Rows(ParetoloopLevel).Item(3)
                                r_ToAdd2.Item(4) = cDs.Tables(0).Rows(ParetoloopLevel).Item(4)
                                r_ToAdd2.Item(5) = cDs.Tables(0).Rows(ParetoloopLevel).Item(5)
                                r_ToAdd2.Item(6) = cDs.Tables(0).Rows(ParetoloopLevel).Item(6)
                                r_ToAdd2.Item(7) = cDs.Tables(0).Rows(ParetoloopLevel).Item(7)
                                dt2_pareto.Rows.Add(r_ToAdd2)
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                ' Rethrowing hands any failure in retyping or splitting to the outer handler,
                ' which closes the progress bar and shows the error; unlike the cumulative loop,
                ' this part does not carry on after a failure.
                Throw
            End Try

            ' Closes the bar started after the record check; the Excel path below calls
            ' EndProgressBar again after saving.
            EndProgressBar()

            ' With eCTemp set to "Yes", the run is only logged under the name "Pareto Analysis
            ' Two" with gReReRunStatus cleared. Neither table is then stored or shown.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "Pareto Analysis Two"
                AddTo_TemplateLog(1)
            Else
                ' A first field of "None" is replaced by the value of the second field before the
                ' results are handed on.
                If gReFirstFld = "None" Then
                    gReFirstFld = gReSecFld
                Else
                    gReFirstFld = gReFirstFld
                End If
                gReSecFld = gReSecFld
                Try
                    ' Errors from either Add are ignored so the display still runs; if the first
                    ' Add throws, the second one is skipped.
                    P_cDs1.Tables.Add(dt1_pareto)
                    P_cDs2.Tables.Add(dt2_pareto)
                Catch ex As Exception

                End Try

                ' With TrendLineStatus True nothing is shown or exported, although both tables
                ' were already stored above.
                If TrendLineStatus = False Then
                    Dim ParetoAnalysis As New Frm_ParatoAnalysisResult
                    ' Example: 4000.456 rounds to 4000.46, giving the label "Pareto - 80% Value :
                    ' 4000.46" for rule "80-20".
                    gParaPercent = Round(gParaPercent, 2)
                    ParetoAnalysis.Lbl_Parato1.Text = "Pareto - " & gParaValues(0) & "% Value : " & CStr(gParaPercent)
                    ParetoAnalysis.ChkFlag = Pareto_ChkFlag
                    ParetoAnalysis.DisplayType = gRePeriodType
                    ' Rule1 and Rule2 receive the trimmed strings from the split, not numbers.
                    ParetoAnalysis.Rule1 = gParaValues(0)
                    ParetoAnalysis.Rule2 = gParaValues(1)

                    ParetoAnalysis.DataGridView1.DataSource = Nothing
                    ParetoAnalysis.DataGridView2.DataSource = Nothing
                    ParetoAnalysis.DataGridView3.DataSource = Nothing
                    ' DataGridView1 and DataGridView2 show the two halves, and DataGridView3 shows
                    ' the whole of cDs.Tables(0) with its new cumulative columns.
                    ParetoAnalysis.DataGridView1.DataSource = dt1_pareto.DefaultView
                    ParetoAnalysis.DataGridView2.DataSource = dt2_pareto.DefaultView
                    ParetoAnalysis.DataGridView3.DataSource = cDs.Tables(0).DefaultView

                    ' Tab captions use the raw rule parts, so "80-20" gives "Pareto - 80" and
                    ' "Pareto - 20".
                    ParetoAnalysis.TabControl1.TabPages(0).Text = "Pareto - " & gParaValues(0)
                    ParetoAnalysis.TabControl1.TabPages(1).Text = "Pareto - " & gParaValues(1)
                    ParetoAnalysis.Btn_Excel_Chart.Visible = False
                    ' A Result_Form other than "ResultForm" or "ExcelSheet" shows nothing; the
                    ' form is still created and then disposed.
                    If Result_Form = "ResultForm" Then
                        ParetoAnalysis.ShowDialog()
                    ElseIf Result_Form = "ExcelSheet" Then

                        ' The name of the workbook that is active before the export is kept so it
                        ' can be reactivated by name after the copy has made a new workbook
                        ' active.
                        Dim mAppName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Both lists are emptied right before ExportToExcel and read right after
                        ' it, so any sheet names in them were added during this export.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        ' Alerts stay off so Excel raises no prompts during SaveAs and sheet
                        ' deletion, and screen updating is off to avoid redraws. Both are set back
                        ' to True after the save block.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        ' The export runs from the form object without the form ever being shown.
                        ParetoAnalysis.ExportToExcel()

                        ' Only a WB_Status of "New" moves the exported sheets into a saved
                        ' workbook; for any other status this block does nothing.
                        Try
                            'Save File
                            If WB_Status = "New" Then

                                ' The path and the name are joined with no separator in SaveAs, so
                                ' WB_Location must end with a path separator.
                                Dim mPath As String = WB_Location
                                Dim mFileName As String = WB_Name

                                Dim NoOfCollSel As Integer = 0
                                NoOfCollSel = AryClassifyFld.Count

                                ' Between one and fifteen sheet names are handled. With none or
                                ' more than fifteen, nothing is copied or saved.
                                Select Case NoOfCollSel
                                    Case 1
                                        ' Select followed by Activate makes the first named sheet
                                        ' the active one. Copy with no arguments then puts copies
                                        ' of all the named sheets into a new workbook, which Excel
                                        ' makes active.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                    Case 2
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                    Case 3
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                    Case 4
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                    Case 5
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                    Case 6
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                                    Case 7
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                                    Case 8
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                                    Case 9
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()
                                    Case 10
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                    Case 11
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                                    Case 12
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                                    Case 13
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()
                                    Case 14
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                                    Case 15
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                    Case Else
                                        Exit Try
                                End Select
                                ' Right after Copy the active workbook is the new one, so
                                ' NewWorkBook refers to the copy and not to the source.
                                Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)
                                ' Changes the process's current directory to mPath, while SaveAs
                                ' is still given the full joined path.
                                ChDir(mPath)
                                ' xlOpenXMLWorkbook saves as an .xlsx workbook, and with
                                ' DisplayAlerts off an existing file of the same name is replaced
                                ' without a prompt.
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(mPath & mFileName, FileFormat:=excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                ' Sheets in the loop below refers to the active workbook, so the
                                ' source workbook is reactivated before its listed sheets are
                                ' deleted.
                                Globals.ThisAddIn.Application.Workbooks(mAppName).Activate()
                                ' Each sheet named in AryClassifyDel is removed from the source
                                ' workbook once the copies are saved; with an empty list nothing
                                ' is deleted.
                                For i As Integer = 0 To AryClassifyDel.Count - 1
                                    Dim sheetnameDel As String = Nothing
                                    sheetnameDel = AryClassifyDel(i).ToString
                                    ' Alerts are switched off again on each pass so that Delete
                                    ' does not ask for confirmation.
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(sheetnameDel).Delete()
                                Next

                                ' This leaves the user on the saved workbook.
                                NewWorkBook.Activate()

                            End If
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                        ' This runs even when saving failed, because the handler above reports
                        ' the error and carries on, so Excel always gets alerts and screen
                        ' updating back on this path.
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End If
                    ' Runs after ShowDialog returns or after the export, releasing the form, which
                    ' ShowDialog does not dispose when it closes.
                    ParetoAnalysis.Dispose()

                End If

            End If

        Catch ex As Exception
            ' Catches failures from the record check, a rule with no dash or a non-numeric first
            ' part, the column adds and the rethrown split errors. The save block has its own
            ' handler, so errors during SaveAs or deletion are reported there instead.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
