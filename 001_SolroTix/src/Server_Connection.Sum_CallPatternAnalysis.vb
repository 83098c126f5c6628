' Splits the shared result table cDs.Tables(0) into four ABCD bands. It appends a running total
' and a running percentage to every row, then walks the rows in their current order and copies
' each one into a band according to where its running percentage falls against the limits parsed
' from gReIncrVal. Pareto_ChkFlag (1, 2 or 3) sets how many leading columns the table has, and so
' which column indexes hold the per-row value and per-row percentage. The four bands and the full
' table are bound to Frm_PatternAnalysisResult, which is then shown as a dialog or exported into
' the active Excel workbook, depending on Result_Form. For a new workbook, the sheets listed in
' AryClassifyFld are copied out and saved, the sheets in AryClassifyDel are deleted from the
' original, and Excel's alerts and screen updating are switched off during the export and back on
' afterwards.
Option Compare Text
Imports System.Management
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports Newtonsoft.Json
Imports System.Math
Imports System.Linq
Imports System.Data.DataTableExtensions
Imports System.Data.SqlClient
Partial Public Class Server_Connection

    ''' <summary>
    ''' Expects cDs.Tables(0) to have three leading columns when Pareto_ChkFlag is 1, four when it
    ''' is 2 and five when it is 3. In each mode the last two of those columns are accumulated into
    ''' CumulativeTotal and CumulativePercentage. With any other flag value no running sums are
    ''' computed and no rows are banded, and the result still opens with empty band tabs.
    ''' </summary>
    Public Shared Function Sum_CallPatternAnalysis() As String
        Try

            ' The row count is checked only after FrmResultsEarlyBinding has returned True. Both
            ' early exits close the progress bar and return String.Empty, and every exit from this
            ' method returns that value.
            If FrmResultsEarlyBinding() = True Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return String.Empty
                End If
            Else
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Return String.Empty
            End If

            ' The progress bar is closed and restarted for the banding phase. It is closed again
            ' before the result form is built, or in the banding handler if that phase fails.
            EndProgressBar()
            StartPrB()

            ' gReIncrVal must hold at least four parts split by "-", such as "70 - 20 - 7 - 3".
            ' Fewer parts throw at the indexing below, and the outer handler ends the run with a
            ' message. Parts beyond four are ignored. The trimmed text is also used as is in the
            ' label and tab captions.
            Dim rule_Arr() As String = gReIncrVal.Split("-")
            rule_Arr(0) = rule_Arr(0).Trim
            rule_Arr(1) = rule_Arr(1).Trim
            rule_Arr(2) = rule_Arr(2).Trim
            rule_Arr(3) = rule_Arr(3).Trim

            ' Sum_Total is the share of the overall count (flag 1) or overall sum (flags 2 and 3)
            ' that the first rule percentage stands for; for example, Pareto_FldSum 5000 with rule
            ' 70 gives 3500. It only feeds the label text, and with a flag outside 1 to 3 it stays
            ' 0.
            Dim Sum_Total As Double

            ' To Get the Sum Total
            If Pareto_ChkFlag = 1 Then
                'Count 
                Sum_Total = CDbl(Pareto_FldCount * CDbl(rule_Arr(0)) / 100.0)
            ElseIf Pareto_ChkFlag = 2 Then
                'Amount or Qty
                Sum_Total = CDbl(Pareto_FldSum * CDbl(rule_Arr(0)) / 100.0)
            ElseIf Pareto_ChkFlag = 3 Then
                'Amount And Qty
                Sum_Total = CDbl(Pareto_FldSum * CDbl(rule_Arr(0)) / 100.0)
            End If

            ' Both columns are appended after the existing ones, which is why the running-sum
            ' indexes below are 3/4, 4/5 or 5/6 depending on the flag. If the table already has a
            ' column with either name, Add throws and the outer handler ends the run.
            ' CumulativeTotal is Integer only in count mode.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))

            ' The first row copies its own value and percentage, and each later row adds its own
            ' to the previous row's running cells; for example, values 10, 5 and 8 give running
            ' totals 10, 15 and 23.
            Try
                For rnk = 0 To cDs.Tables(0).Rows.Count - 1
                    If Pareto_ChkFlag = 1 Then
                        'Count 
                        If rnk = 0 Then
                            cDs.Tables(0).Rows(rnk).Item(3) = cDs.Tables(0).Rows(rnk).Item(1)
                            cDs.Tables(0).Rows(rnk).Item(4) = cDs.Tables(0).Rows(rnk).Item(2)
                        Else
                            cDs.Tables(0).Rows(rnk).Item(3) = cDs.Tables(0).Rows(rnk).Item(1) + cDs.Tables(0).Rows(rnk - 1).Item(3)
                            cDs.Tables(0).Rows(rnk).Item(4) = cDs.Tables(0).Rows(rnk).Item(2) + cDs.Tables(0).Rows(rnk - 1).Item(4)
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        'Amount or Qty
                        If rnk = 0 Then
                            ' In amount-or-quantity mode the value and percentage sit at indexes 2
                            ' and 3 and accumulate into 4 and 5.
                            cDs.Tables(0).Rows(rnk).Item(4) = cDs.Tables(0).Rows(rnk).Item(2)
                            cDs.Tables(0).Rows(rnk).Item(5) = cDs.Tables(0).Rows(rnk).Item(3)
                        Else
                            cDs.Tables(0).Rows(rnk).Item(4) = cDs.Tables(0).Rows(rnk).Item(2) + cDs.Tables(0).Rows(rnk - 1).Item(4)
                            cDs.Tables(0).Rows(rnk).Item(5) = cDs.Tables(0).Rows(rnk).Item(3) + cDs.Tables(0).Rows(rnk - 1).Item(5)
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        'Amount And Qty
                        If rnk = 0 Then
                            ' In amount-and-quantity mode indexes 3 and 4 accumulate into 5 and 6,
                            ' and columns 0 to 2 are carried through unchanged.
                            cDs.Tables(0).Rows(rnk).Item(5) = cDs.Tables(0).Rows(rnk).Item(3)
                            cDs.Tables(0).Rows(rnk).Item(6) = cDs.Tables(0).Rows(rnk).Item(4)
                        Else
                            cDs.Tables(0).Rows(rnk).Item(5) = cDs.Tables(0).Rows(rnk).Item(3) + cDs.Tables(0).Rows(rnk - 1).Item(5)
                            cDs.Tables(0).Rows(rnk).Item(6) = cDs.Tables(0).Rows(rnk).Item(4) + cDs.Tables(0).Rows(rnk - 1).Item(6)

                        End If
                    End If
                Next
            Catch ex As Exception
                ' A failure here is reported but does not stop the run: cells not yet reached keep
                ' DBNull in the new columns, and the method still goes on to band and show the
                ' data.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' Columns.Add by name creates String columns, so the numeric columns are retyped
            ' below. That has to happen while the tables are still empty, because a DataColumn's
            ' type cannot be changed once it holds data. Columns 0 and 1 stay String in every
            ' mode.
            Dim fir_Tab As New DataTable
            Dim sec_Tab As New DataTable
            Dim tir_Tab As New DataTable
            Dim four_Tab As New DataTable
            Try
                For iCounter = 0 To cDs.Tables(0).Columns.Count - 1
                    fir_Tab.Columns.Add(cDs.Tables(0).Columns.Item(iCounter).ColumnName)
                    sec_Tab.Columns.Add(cDs.Tables(0).Columns.Item(iCounter).ColumnName)
                    tir_Tab.Columns.Add(cDs.Tables(0).Columns.Item(iCounter).ColumnName)
                    four_Tab.Columns.Add(cDs.Tables(0).Columns.Item(iCounter).ColumnName)
                Next
                If Pareto_ChkFlag = 1 Then
                    'Count 
                    fir_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    ' Index 3 is Integer here so that it matches the CumulativeTotal type chosen
                    ' for count mode.
                    fir_Tab.Columns.Item(3).DataType = GetType(Integer)
                    fir_Tab.Columns.Item(4).DataType = GetType(Decimal)

                    sec_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    sec_Tab.Columns.Item(3).DataType = GetType(Integer)
                    sec_Tab.Columns.Item(4).DataType = GetType(Decimal)

                    tir_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    tir_Tab.Columns.Item(3).DataType = GetType(Integer)
                    tir_Tab.Columns.Item(4).DataType = GetType(Decimal)

                    four_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    four_Tab.Columns.Item(3).DataType = GetType(Integer)
                    four_Tab.Columns.Item(4).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 2 Then
                    'Amount or Qty
                    fir_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    ' In modes 2 and 3 every numeric column, including CumulativeTotal at index 4
                    ' or 5, is Decimal, matching the type added to the source table for those
                    ' modes.
                    fir_Tab.Columns.Item(3).DataType = GetType(Decimal)
                    fir_Tab.Columns.Item(4).DataType = GetType(Decimal)
                    fir_Tab.Columns.Item(5).DataType = GetType(Decimal)

                    sec_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    sec_Tab.Columns.Item(3).DataType = GetType(Decimal)
                    sec_Tab.Columns.Item(4).DataType = GetType(Decimal)
                    sec_Tab.Columns.Item(5).DataType = GetType(Decimal)

                    tir_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    tir_Tab.Columns.Item(3).DataType = GetType(Decimal)
                    tir_Tab.Columns.Item(4).DataType = GetType(Decimal)
                    tir_Tab.Columns.Item(5).DataType = GetType(Decimal)

                    four_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    four_Tab.Columns.Item(3).DataType = GetType(Decimal)
                    four_Tab.Columns.Item(4).DataType = GetType(Decimal)
                    four_Tab.Columns.Item(5).DataType = GetType(Decimal)

                ElseIf Pareto_ChkFlag = 3 Then
                    'Amount And Qty
                    fir_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    fir_Tab.Columns.Item(3).DataType = GetType(Decimal)
                    fir_Tab.Columns.Item(4).DataType = GetType(Decimal)
                    fir_Tab.Columns.Item(5).DataType = GetType(Decimal)
                    fir_Tab.Columns.Item(6).DataType = GetType(Decimal)

                    sec_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    sec_Tab.Columns.Item(3).DataType = GetType(Decimal)
                    sec_Tab.Columns.Item(4).DataType = GetType(Decimal)
                    sec_Tab.Columns.Item(5).DataType = GetType(Decimal)
                    sec_Tab.Columns.Item(6).DataType = GetType(Decimal)

                    tir_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    tir_Tab.Columns.Item(3).DataType = GetType(Decimal)
                    tir_Tab.Columns.Item(4).DataType = GetType(Decimal)
                    tir_Tab.Columns.Item(5).DataType = GetType(Decimal)
                    tir_Tab.Columns.Item(6).DataType = GetType(Decimal)

                    four_Tab.Columns.Item(2).DataType = GetType(Decimal)
                    four_Tab.Columns.Item(3).DataType = GetType(Decimal)
                    four_Tab.Columns.Item(4).DataType = GetType(Decimal)
                    four_Tab.Columns.Item(5).DataType = GetType(Decimal)
                    four_Tab.Columns.Item(6).DataType = GetType(Decimal)

                End If

                ' iSumTotal rebuilds, row by row, the same running percentage just written into
                ' CumulativePercentage. The three counters record how many rows have reached the
                ' first, second and third cumulative limits.
                Dim iSumTotal As Decimal = 0
                Dim sRuleFirst As Integer = 0
                Dim sRuleSec As Integer = 0
                Dim sRuleTir As Integer = 0

                If Pareto_ChkFlag = 1 Then
                    ' A row goes to the first band up to and including the row whose running
                    ' percentage first reaches rule 0; to the second band through the row that
                    ' first reaches rule 0 + rule 1; to the third through the row that reaches
                    ' rule 0 + 1 + 2; and all later rows go to the fourth. Rule 3 is never
                    ' compared. For example, with limits 70-20-7-3 and percentages 40, 25, 10, 12,
                    ' 8, 5 (running 40, 65, 75, 87, 95, 100), the bands get three, two, one and
                    ' zero rows.
                    For roww = 0 To cDs.Tables(0).Rows.Count - 1

                        ' CDec throws on a DBNull or non-numeric cell, which aborts the whole
                        ' banding through the handler below. The running sum is compared with the
                        ' rule numbers directly, with no scaling.
                        iSumTotal = iSumTotal + CDec(cDs.Tables(0).Rows(roww).Item(2))
                        ' Only rule 0 goes through CDbl, which throws on non-numeric text. The
                        ' other limits use Val, which reads a leading number and yields 0 for text
                        ' that has none.
                        If Convert.ToDouble(iSumTotal) >= CDbl(rule_Arr(0)) Then
                            sRuleFirst = sRuleFirst + 1
                            If Convert.ToDouble(iSumTotal) >= Val(rule_Arr(1)) + Val(rule_Arr(0)) Then
                                sRuleSec = sRuleSec + 1
                                If Convert.ToDouble(iSumTotal) >= Val(rule_Arr(2)) + Val(rule_Arr(1)) + Val(rule_Arr(0)) Then
                                    sRuleTir = sRuleTir + 1
                                End If
                            End If
                        End If

                        ' Each counter stays at 1 or below only up to its crossing row. So a
                        ' single row that crosses two limits at once lands in the earlier band,
                        ' and the skipped band stays empty. Rows are banded in their existing
                        ' order, and nothing here sorts them.
                        If sRuleFirst <= 1 Then
                            Dim dr = fir_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            fir_Tab.Rows.Add(dr)
                        ElseIf sRuleSec <= 1 Then
                            Dim dr = sec_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            sec_Tab.Rows.Add(dr)
                        ElseIf sRuleTir <= 1 Then
                            Dim dr = tir_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            tir_Tab.Rows.Add(dr)
                        Else
                            Dim dr = four_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            four_Tab.Rows.Add(dr)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    ' This is the same banding as in count mode, but the per-row percentage is
                    ' column 3 and six columns are copied.
                    For roww = 0 To cDs.Tables(0).Rows.Count - 1

                        iSumTotal = iSumTotal + CDec(cDs.Tables(0).Rows(roww).Item(3))
                        If Convert.ToDouble(iSumTotal) >= CDbl(rule_Arr(0)) Then
                            sRuleFirst = sRuleFirst + 1
                            If Convert.ToDouble(iSumTotal) >= Val(rule_Arr(1)) + Val(rule_Arr(0)) Then
                                sRuleSec = sRuleSec + 1
                                If Convert.ToDouble(iSumTotal) >= Val(rule_Arr(2)) + Val(rule_Arr(1)) + Val(rule_Arr(0)) Then
                                    sRuleTir = sRuleTir + 1
                                End If
                            End If
                        End If

                        If sRuleFirst <= 1 Then
                            Dim dr = fir_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            dr.Item(5) = cDs.Tables(0).Rows(roww).Item(5)
                            fir_Tab.Rows.Add(dr)
                        ElseIf sRuleSec <= 1 Then
                            Dim dr = sec_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            dr.Item(5) = cDs.Tables(0).Rows(roww).Item(5)
                            sec_Tab.Rows.Add(dr)
                        ElseIf sRuleTir <= 1 Then
                            Dim dr = tir_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            dr.Item(5) = cDs.Tables(0).Rows(roww).Item(5)
                            tir_Tab.Rows.Add(dr)
                        Else
                            Dim dr = four_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            dr.Item(5) = cDs.Tables(0).Rows(roww).Item(5)
                            four_Tab.Rows.Add(dr)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    ' This is the same banding again, with the per-row percentage in column 4 and
                    ' seven columns copied.
                    For roww = 0 To cDs.Tables(0).Rows.Count - 1

                        iSumTotal = iSumTotal + CDec(cDs.Tables(0).Rows(roww).Item(4))
                        If Convert.ToDouble(iSumTotal) >= CDbl(rule_Arr(0)) Then
                            sRuleFirst = sRuleFirst + 1
                            If Convert.ToDouble(iSumTotal) >= Val(rule_Arr(1)) + Val(rule_Arr(0)) Then
                                sRuleSec = sRuleSec + 1
                                If Convert.ToDouble(iSumTotal) >= Val(rule_Arr(2)) + Val(rule_Arr(1)) + Val(rule_Arr(0)) Then
                                    sRuleTir = sRuleTir + 1
                                End If
                            End If
                        End If

                        If sRuleFirst <= 1 Then
                            Dim dr = fir_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            dr.Item(5) = cDs.Tables(0).Rows(roww).Item(5)
                            dr.Item(6) = cDs.Tables(0).Rows(roww).Item(6)
                            fir_Tab.Rows.Add(dr)
                        ElseIf sRuleSec <= 1 Then
                            Dim dr = sec_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            dr.Item(5) = cDs.Tables(0).Rows(roww).Item(5)
                            dr.Item(6) = cDs.Tables(0).Rows(roww).Item(6)
                            sec_Tab.Rows.Add(dr)
                        ElseIf sRuleTir <= 1 Then
                            Dim dr = tir_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            dr.Item(5) = cDs.Tables(0).Rows(roww).Item(5)
                            dr.Item(6) = cDs.Tables(0).Rows(roww).Item(6)
                            tir_Tab.Rows.Add(dr)
                        Else
                            Dim dr = four_Tab.NewRow
                            dr.Item(0) = cDs.Tables(0).Rows(roww).Item(0)
                            dr.Item(1) = cDs.Tables(0).Rows(roww).Item(1)
                            dr.Item(2) = cDs.Tables(0).Rows(roww).Item(2)
                            dr.Item(3) = cDs.Tables(0).Rows(roww).Item(3)
                            dr.Item(4) = cDs.Tables(0).Rows(roww).Item(4)
                            dr.Item(5) = cDs.Tables(0).Rows(roww).Item(5)
                            dr.Item(6) = cDs.Tables(0).Rows(roww).Item(6)
                            four_Tab.Rows.Add(dr)
                        End If
                    Next
                End If


            Catch ex As Exception
                ' Any banding failure stops the run before the result form is created, so nothing
                ' is shown or exported.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return String.Empty
            End Try

            EndProgressBar()
            Dim ObjResult As New Frm_PatternAnalysisResult
            ' Rounded to two places for the label only; for example, 3500.456 becomes 3500.46.
            Sum_Total = Math.Round(Sum_Total, 2)
            ObjResult.Lbl_Parato1.Text = "ABCD Analysis - " & rule_Arr(0) & "% Value : " & Sum_Total
            ' The form receives the mode, gRePeriodType and only the first two rule values. The
            ' band split itself is already fixed in the four tables.
            ObjResult.ChkFlag = Pareto_ChkFlag
            ObjResult.DisplayType = gRePeriodType
            ObjResult.Rule1 = rule_Arr(0)
            ObjResult.Rule2 = rule_Arr(1)

            ObjResult.DataGridView1.DataSource = Nothing
            ObjResult.DataGridView2.DataSource = Nothing
            ObjResult.DataGridView3.DataSource = Nothing
            ObjResult.DataGridView4.DataSource = Nothing
            ObjResult.DataGridView5.DataSource = Nothing

            ' Grids 1 to 4 show the bands, and grid 5 shows the whole source table, including the
            ' two running columns.
            ObjResult.DataGridView1.DataSource = fir_Tab.DefaultView
            ObjResult.DataGridView2.DataSource = sec_Tab.DefaultView
            ObjResult.DataGridView3.DataSource = tir_Tab.DefaultView
            ObjResult.DataGridView4.DataSource = four_Tab.DefaultView
            ObjResult.DataGridView5.DataSource = cDs.Tables(0).DefaultView

            ' The tab captions reuse the trimmed rule text, so the fourth tab is named after rule
            ' 3 even though rule 3 played no part in filling it. The control needs at least five
            ' pages.
            ObjResult.TabControl1.TabPages(0).Text = "ABCD-" & rule_Arr(0)
            ObjResult.TabControl1.TabPages(1).Text = "ABCD-" & rule_Arr(1)
            ObjResult.TabControl1.TabPages(2).Text = "ABCD-" & rule_Arr(2)
            ObjResult.TabControl1.TabPages(3).Text = "ABCD-" & rule_Arr(3)
            ObjResult.TabControl1.TabPages(4).Text = "All"

            ' Option Compare Text makes this comparison case-insensitive. A Result_Form value
            ' other than the two handled ones neither shows nor exports anything, and the form is
            ' simply disposed.
            If Result_Form = "ResultForm" Then
                ObjResult.ShowDialog()
            ElseIf Result_Form = "ExcelSheet" Then

                ' The active workbook's name is saved so that workbook can be reactivated after
                ' Copy leaves a new workbook active.
                Dim XL_Name1 As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                ' Both lists are emptied before ExportToExcel, so any sheet names read from them
                ' below are the ones added during that call.
                AryClassifyFld.Clear()
                AryClassifyDel.Clear()
                ' Alerts and screen updating stay off for the whole export and are switched back
                ' on after it, or in the outer handler if an error escapes.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ObjResult.ExportToExcel()
                Try
                    ' Only a new workbook gets the copy, save and delete steps; for any other
                    ' WB_Status the export stays as ExportToExcel left it.
                    If WB_Status = "New" Then

                        ' XL_path1 ends in a backslash so that joining it with XL_Name gives the
                        ' full file path; for example, location Out and name Report give
                        ' Out\Report.xlsx.
                        Dim XL_path1 As String = WB_Location + "\"
                        Dim XL_Name As String = WB_Name + ".xlsx"

                        Dim Arycount As Integer = 0
                        Arycount = AryClassifyFld.Count
                        ' Sheets(array).Copy without a destination puts copies of the named sheets
                        ' into a new workbook and makes it active, so SaveAs below acts on that
                        ' copy. Only 1 to 15 names are handled. With any other count nothing is
                        ' copied or saved.
                        Select Case Arycount
                            Case 1
                                ' In every case Select and Activate come before Copy, so the first
                                ' listed sheet is the active one when the group is copied.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                            Case 2
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                            Case 3
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                            Case 4
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                            Case 5
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                            Case 6
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                            Case 7
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                            Case 8
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                            Case 9
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()
                            Case 10
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                            Case 11
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                            Case 12
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                            Case 13
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()
                            Case 14
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                            Case 15
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                            Case Else
                                ' Leaving the Try here also skips the sheet deletions, so the
                                ' original workbook keeps every exported sheet.
                                Exit Try
                        End Select

                        ' ChDir throws if WB_Location does not exist; the catch below reports it,
                        ' and the copied workbook is left open and unsaved. The xlOpenXMLWorkbook
                        ' format matches the .xlsx extension given to XL_Name.
                        ChDir(XL_path1)
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(XL_path1 & XL_Name, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                        ' Back in the original workbook, the sheets named in AryClassifyDel are
                        ' deleted there, because Application.Sheets refers to the active workbook.
                        Globals.ThisAddIn.Application.Workbooks(XL_Name1).Activate()

                        For cnt = 0 To AryClassifyDel.Count - 1
                            Dim XL_delsheet As String = Nothing
                            XL_delsheet = AryClassifyDel(cnt).ToString()
                            ' Delete would otherwise ask for confirmation; alerts are already off
                            ' from before the export, and this keeps them off for every deletion.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.Sheets(XL_delsheet).Delete()
                        Next

                        ' After SaveAs the copy's workbook name is the file name with its
                        ' extension, which is why XL_Name finds it and leaves it active at the
                        ' end.
                        Globals.ThisAddIn.Application.Workbooks(XL_Name).Activate()
                    End If
                Catch ex As Exception
                    ' Errors in the copy, save or delete steps are only reported; the steps after
                    ' the failing one are skipped, and alerts and screen updating are still
                    ' restored below.
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
            ' The form is disposed on every path that gets here, whether it was shown, exported or
            ' neither.
            ObjResult.Dispose()

        Catch ex As Exception
            ' This handler restores Excel's alerts and screen updating even if they were never
            ' turned off, and closes the progress bar through EndPrb.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The return value is always String.Empty; results reach the user only through the form or
        ' the workbook.
        Return String.Empty
    End Function

End Class
