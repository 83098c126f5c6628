' Splits a query result into two Pareto groups and exports them. After FrmResultsEarlyBinding
' reports success, the shared cDs.Tables(0) gets running-total and running-percentage columns, and
' its rows are then copied into two new tables on either side of the percentage cut read from
' gReIncrVal. Pareto_ChkFlag (1, 2 or 3) selects the layout: the source table has three, four or
' five columns, and the two appended columns land right after them. The result form is filled,
' loaded and exported in that order, and the shared gReFirstFld may be overwritten along the way.
Option Compare Text
Imports System.Drawing.Drawing2D
Imports System.Management
Imports Microsoft
Imports System.Reflection
Imports System.Deployment.Application
Partial Public Class GlobalVariable1
    ''' <summary>
    ''' Message shown when the query check fails; it takes WINCER_Err_Msg's value when the class's
    ''' shared fields are initialised.
    ''' </summary>
    Public Shared PRISAREX_Err_Msg As String = WINCER_Err_Msg

    ''' <summary>
    ''' Runs the Pareto split on cDs.Tables(0) and exports the two result tables through a result
    ''' form that is never shown. Any failure ends the run with a message and no export.
    ''' </summary>
    Public Shared Sub Two_CallParetoAnalysis_Template_Function()
        Try
            '**** Here Check Query Execute or Not******
            If FrmResultsEarlyBinding() = True Then
                If cDs.Tables(0).Rows.Count = 0 Then : EndProgressBar() : MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub : End If
            Else : MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Exit Sub : End If
            ' The progress bar is closed and restarted so the calculation phase gets its own bar.
            EndProgressBar() : StartPrB() 'Progress Bar to Query Fire.
            ' gReIncrVal must hold two numbers joined by "-", e.g. "80 - 20" gives "80" and "20"
            ' after trimming; without a "-" the index 1 below throws and the outer Catch reports
            ' it.
            Dim pareto_perc_str As String() = gReIncrVal.Split("-"), Pareto_Val As Double
            pareto_perc_str(0) = pareto_perc_str(0).Trim
            pareto_perc_str(1) = pareto_perc_str(1).Trim
            ' The headline value is the row count (flag 1) or the field sum (flags 2 and 3) times
            ' the first percentage, e.g. a sum of 5000 with "80-20" gives 4000. Any other flag
            ' leaves it at 0.
            If Pareto_ChkFlag = 1 Then
                Pareto_Val = Pareto_FldCount * CDbl(pareto_perc_str(0)) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                Pareto_Val = Pareto_FldSum * CDbl(pareto_perc_str(0)) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                Pareto_Val = Pareto_FldSum * CDbl(pareto_perc_str(0)) / 100
            End If
            ' Both columns are appended after the query's own columns, so for flag 1 they sit at
            ' indexes 3 and 4, for flag 2 at 4 and 5, and for flag 3 at 5 and 6.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))
            'Pareto cumulative total and percentage Calculation.
            Try
                ' Running totals follow the query's row order. Each row adds its own value to the
                ' previous row's total. An error stops the run and is reported.
                For k As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                    If Pareto_ChkFlag = 1 Then
                        If k = 0 Then
                            ' For flag 1, column 3 accumulates column 1 and column 4 accumulates
                            ' the per-row percentage in column 2; values 5 then 3 in column 1 give
                            ' totals 5 then 8.
                            cDs.Tables(0).Rows(k)(3) = cDs.Tables(0).Rows(k)(1) : cDs.Tables(0).Rows(k)(4) = cDs.Tables(0).Rows(k)(2)
                        Else
                            cDs.Tables(0).Rows(k)(3) = cDs.Tables(0).Rows(k)(1) + cDs.Tables(0).Rows(k - 1)(3)
                            cDs.Tables(0).Rows(k)(4) = cDs.Tables(0).Rows(k)(2) + cDs.Tables(0).Rows(k - 1)(4)
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        If k = 0 Then
                            cDs.Tables(0).Rows(k)(4) = cDs.Tables(0).Rows(k)(2) : cDs.Tables(0).Rows(k)(5) = cDs.Tables(0).Rows(k)(3)
                        Else
                            cDs.Tables(0).Rows(k)(4) = cDs.Tables(0).Rows(k)(2) + cDs.Tables(0).Rows(k - 1)(4)
                            cDs.Tables(0).Rows(k)(5) = cDs.Tables(0).Rows(k)(3) + cDs.Tables(0).Rows(k - 1)(5)
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        If k = 0 Then
                            cDs.Tables(0).Rows(k)(5) = cDs.Tables(0).Rows(k)(3) : cDs.Tables(0).Rows(k)(6) = cDs.Tables(0).Rows(k)(4)
                        Else
                            cDs.Tables(0).Rows(k)(5) = cDs.Tables(0).Rows(k)(3) + cDs.Tables(0).Rows(k - 1)(5)
                            cDs.Tables(0).Rows(k)(6) = cDs.Tables(0).Rows(k)(4) + cDs.Tables(0).Rows(k - 1)(6)
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Rethrown so the outer Catch closes the progress bar and shows the message.
                Throw
            End Try
            'Frm Pareto Result Function
            Dim dt_1, dt_2 As New DataTable
            Try
                ' Columns are copied by name only and so start as String; the blocks below retype
                ' the numeric ones while the tables are still empty.
                For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1

                    dt_1.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    dt_2.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                Next
                If Pareto_ChkFlag = 1 Then
                    dt_1.Columns(2).DataType = GetType(Decimal)
                    dt_1.Columns(3).DataType = GetType(Integer)
                    dt_1.Columns(4).DataType = GetType(Decimal)
                    dt_2.Columns(2).DataType = GetType(Decimal)
                    dt_2.Columns(3).DataType = GetType(Integer)
                    dt_2.Columns(4).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 2 Then
                    dt_1.Columns(2).DataType = GetType(Decimal)
                    dt_1.Columns(3).DataType = GetType(Decimal)
                    dt_1.Columns(4).DataType = GetType(Decimal)
                    dt_1.Columns(5).DataType = GetType(Decimal)
                    dt_2.Columns(2).DataType = GetType(Decimal)
                    dt_2.Columns(3).DataType = GetType(Decimal)
                    dt_2.Columns(4).DataType = GetType(Decimal)
                    dt_2.Columns(5).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 3 Then
                    dt_1.Columns(2).DataType = GetType(Decimal)
                    dt_1.Columns(3).DataType = GetType(Decimal)
                    dt_1.Columns(4).DataType = GetType(Decimal)
                    dt_1.Columns(5).DataType = GetType(Decimal)
                    dt_1.Columns(6).DataType = GetType(Decimal)
                    dt_2.Columns(2).DataType = GetType(Decimal)
                    dt_2.Columns(3).DataType = GetType(Decimal)
                    dt_2.Columns(4).DataType = GetType(Decimal)
                    dt_2.Columns(5).DataType = GetType(Decimal)
                    dt_2.Columns(6).DataType = GetType(Decimal)
                End If
                ' PerVal re-sums the same per-row percentage column the running percentage was
                ' built from, and Val_80 counts rows at or past the cut.
                Dim PerVal As Decimal = 0.0, Val_80 As Integer = 0
                If Pareto_ChkFlag = 1 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        PerVal += CDec(cDs.Tables(0).Rows(i)(2))
                        ' A row goes to dt_1 while at most one row has reached the cut, so the row
                        ' that crosses it stays in the first group. With 50, 25, 15, 10 and a cut
                        ' of 80, sums 50, 75 and 90 go to dt_1 and 100 goes to dt_2; if the cut is
                        ' never reached, every row lands in dt_1.
                        If Convert.ToDouble(PerVal) >= CDbl(pareto_perc_str(0)) Then
                            Val_80 += 1
                        End If
                        If Val_80 <= 1 Then
                            Dim nr_1 As DataRow = dt_1.NewRow
                            nr_1(0) = cDs.Tables(0).Rows(i)(0)
                            nr_1(1) = cDs.Tables(0).Rows(i)(1)
                            nr_1(2) = cDs.Tables(0).Rows(i)(2)
                            nr_1(3) = cDs.Tables(0).Rows(i)(3)
                            nr_1(4) = cDs.Tables(0).Rows(i)(4)
                            dt_1.Rows.Add(nr_1)
                        Else
                            Dim nr_2 As DataRow = dt_2.NewRow
                            nr_2(0) = cDs.Tables(0).Rows(i)(0)
                            nr_2(1) = cDs.Tables(0).Rows(i)(1)
                            nr_2(2) = cDs.Tables(0).Rows(i)(2)
                            nr_2(3) = cDs.Tables(0).Rows(i)(3)
                            nr_2(4) = cDs.Tables(0).Rows(i)(4)
                            dt_2.Rows.Add(nr_2)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        ' Flag 2 uses column 3 as the percentage and copies six columns.
                        PerVal += CDec(cDs.Tables(0).Rows(i)(3))
                        If Convert.ToDouble(PerVal) >= CDbl(pareto_perc_str(0)) Then
                            Val_80 += 1
                        End If
                        If Val_80 <= 1 Then
                            Dim nr_1 As DataRow = dt_1.NewRow
                            nr_1(0) = cDs.Tables(0).Rows(i)(0)
                            nr_1(1) = cDs.Tables(0).Rows(i)(1)
                            nr_1(2) = cDs.Tables(0).Rows(i)(2)
                            nr_1(3) = cDs.Tables(0).Rows(i)(3)
                            nr_1(4) = cDs.Tables(0).Rows(i)(4)
                            nr_1(5) = cDs.Tables(0).Rows(i)(5)
                            dt_1.Rows.Add(nr_1)
                        Else
                            Dim nr_2 As DataRow = dt_2.NewRow
                            nr_2(0) = cDs.Tables(0).Rows(i)(0)
                            nr_2(1) = cDs.Tables(0).Rows(i)(1)
                            nr_2(2) = cDs.Tables(0).Rows(i)(2)
                            nr_2(3) = cDs.Tables(0).Rows(i)(3)
                            nr_2(4) = cDs.Tables(0).Rows(i)(4)
                            nr_2(5) = cDs.Tables(0).Rows(i)(5)
                            dt_2.Rows.Add(nr_2)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        ' Flag 3 uses column 4 as the percentage and copies seven columns.
                        PerVal += CDec(cDs.Tables(0).Rows(i)(4))
                        If Convert.ToDouble(PerVal) >= CDbl(pareto_perc_str(0)) Then
                            Val_80 += 1
                        End If
                        If Val_80 <= 1 Then
                            Dim nr_1 As DataRow = dt_1.NewRow
                            nr_1(0) = cDs.Tables(0).Rows(i)(0)
                            nr_1(1) = cDs.Tables(0).Rows(i)(1)
                            nr_1(2) = cDs.Tables(0).Rows(i)(2)
                            nr_1(3) = cDs.Tables(0).Rows(i)(3)
                            nr_1(4) = cDs.Tables(0).Rows(i)(4)
                            nr_1(5) = cDs.Tables(0).Rows(i)(5)
                            nr_1(6) = cDs.Tables(0).Rows(i)(6)
                            dt_1.Rows.Add(nr_1)
                        Else
                            Dim nr_2 As DataRow = dt_2.NewRow
                            nr_2(0) = cDs.Tables(0).Rows(i)(0)
                            nr_2(1) = cDs.Tables(0).Rows(i)(1)
                            nr_2(2) = cDs.Tables(0).Rows(i)(2)
                            nr_2(3) = cDs.Tables(0).Rows(i)(3)
                            nr_2(4) = cDs.Tables(0).Rows(i)(4)
                            nr_2(5) = cDs.Tables(0).Rows(i)(5)
                            nr_2(6) = cDs.Tables(0).Rows(i)(6)
                            dt_2.Rows.Add(nr_2)
                        End If
                    Next
                End If
            Catch ex As Exception
                ' Rethrown to the outer handler like the loop above.
                Throw
            End Try

            ' The bar is closed before the form is built, since the remaining steps run inside the
            ' form's own handlers.
            EndProgressBar()
            'Result Page Desply
            Dim frm_ParetoAnalysisResult As New Temp_Frm_ParatoAnalysisResult
            Try
                ' Math.Round to two places uses round-half-to-even by default.
                Pareto_Val = Math.Round(Pareto_Val, 2)

                frm_ParetoAnalysisResult.Lbl_Parato1.Text = "Pareto - " & pareto_perc_str(0) & "% Value : " & CStr(Pareto_Val)
                ' This changes the shared gReFirstFld, so later readers see the second field name
                ' when the first was "None".
                If gReFirstFld = "None" Then : gReFirstFld = gReSecFld
                Else : gReFirstFld = gReFirstFld : End If
                gReSecFld = gReSecFld : frm_ParetoAnalysisResult.ChkFlag = Pareto_ChkFlag : frm_ParetoAnalysisResult.DisplayType = gRePeriodType
                ' Both percentage parts must convert to Integer; a non-numeric part throws and is
                ' reported by the outer Catch.
                frm_ParetoAnalysisResult.Rule1 = CInt(pareto_perc_str(0)) : frm_ParetoAnalysisResult.Rule2 = CInt(pareto_perc_str(1))
                ' Clearing DataSource first drops any earlier binding before the new views are
                ' attached.
                frm_ParetoAnalysisResult.DataGridView1.DataSource = Nothing : frm_ParetoAnalysisResult.DataGridView2.DataSource = Nothing
                frm_ParetoAnalysisResult.DataGridView1.DataSource = dt_1.DefaultView : frm_ParetoAnalysisResult.DataGridView2.DataSource = dt_2.DefaultView
                'Rename Page Name.
                CType(frm_ParetoAnalysisResult.TabControl1, TabControl).TabPages(0).Text = "Pareto - " & pareto_perc_str(0) : CType(frm_ParetoAnalysisResult.TabControl1, TabControl).TabPages(1).Text = "Pareto - " & pareto_perc_str(1)
                ' The Load handler and the export button handler are called directly with no
                ' sender or event arguments, after every property above is set. The form is never
                ' shown.
                frm_ParetoAnalysisResult.Temp_Frm_ParatoAnalysisResult_Load(Nothing, Nothing)
                frm_ParetoAnalysisResult.Btn_Export_Click(Nothing, Nothing)
                frm_ParetoAnalysisResult.Hide()
                frm_ParetoAnalysisResult.Dispose()
                ' Setting the variable to Nothing keeps the Finally block from disposing it a
                ' second time.
                frm_ParetoAnalysisResult = Nothing
            Finally
                ' Disposes the form only if an exception left the Try before the reference was
                ' cleared.
                If frm_ParetoAnalysisResult IsNot Nothing Then frm_ParetoAnalysisResult.Dispose()
            End Try
        Catch ex As Exception
            ' Every failure, including the rethrows above, ends here: the bar is closed and the
            ' exception text is shown, with no export.
            EndProgressBar() : MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
