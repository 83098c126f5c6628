' Splits the rows already loaded into cDs into three ABC groups by running total and hands the
' groups to a results form that exports them. Once FrmResultsEarlyBinding succeeds and the table
' has rows, the cut-offs are read from gReIncrVal. Two cumulative columns are then appended and
' filled row by row. Each row is copied into one of three new tables as its running total passes
' the first cut-off and then the first plus the second. Pareto_ChkFlag (1, 2 or 3) fixes which
' source columns feed the running totals and so every column index used, so it has to match the
' shape of cDs. The tables are bound to a Temp_Frm_ABCAnalysisResult whose load and export
' handlers are called without showing it, and any exception ends in the outer handler.
Option Compare Text

Imports BriroVik_Example.RObustReview
Imports eCAAT_II
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD.GlobalVariable1
Imports Microsoft.Office.Interop

Partial Public Class GlobalVariable1

    Public Shared Sub SumCallABCAnalysis_Template_Function()
        Try
            ' cDs is checked only when binding succeeds. An empty first table ends the run before
            ' any column is added, so cDs is left as it was.
            Dim binding As Boolean = FrmResultsEarlyBinding()
            If binding Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Return
            End If
            EndProgressBar()

            ' The bar left from loading is stopped and a new one is started for the calculation.
            ' It is stopped again either before the form is filled or in the outer handler.
            StartPrB()
            ' gReIncrVal holds the three cut-offs as "A-B-C", for example "70-20-10". With fewer
            ' than three parts this throws, and the outer handler ends the progress bar and exits
            ' with a message.
            Dim Parts() As String = gReIncrVal.Split("-"c) ' Split the string based on hyphen
            Parts(0) = Parts(0).Trim()
            Parts(1) = Parts(1).Trim()
            Parts(2) = Parts(2).Trim()
            If Pareto_ChkFlag = 1 Then
                ' ParetoPercentage is the first cut-off taken as a share of the field count for
                ' flag 1, or of the field sum for flags 2 and 3. With Pareto_FldSum 5000 and A =
                ' 70 it is 5000 * 70 / 100 = 3500. Any other flag value leaves it unchanged. In
                ' this method it only feeds the form label and plays no part in splitting the
                ' rows.
                ParetoPercentage = Pareto_FldCount * (Parts(0)) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                ParetoPercentage = Pareto_FldSum * (Parts(0)) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                ParetoPercentage = Pareto_FldSum * (Parts(0)) / 100
            End If
            ' The new columns are appended, so they land at indexes 3 and 4 for flag 1, 4 and 5
            ' for flag 2, and 5 and 6 for flag 3. The loop below writes by those indexes. If the
            ' DataSet already has these columns, Add throws and the outer handler exits with a message.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            ' CumulativeTotal is Integer only for flag 1 and Decimal otherwise, while
            ' CumulativePercentage is always Decimal.
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))

            Try
                ' Running totals follow row order, so the rows of cDs must already be in the order
                ' the groups should be cut. An exception ends the run with a message, before any
                ' export.
                For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                    If Pareto_ChkFlag = 1 Then
                        ' Row 0 seeds both running totals with its own values. Each later row adds
                        ' its values to the previous row's totals, so source values 5, 3, 2 give a
                        ' cumulative column of 5, 8, 10.
                        If i = 0 Then
                            cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1)
                            cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                        Else
                            cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1) + cDs.Tables(0).Rows(i - 1)(3)
                            cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4)
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        If i = 0 Then
                            ' These are the same running totals shifted one column right, because
                            ' the flag 2 table has one more leading column: sources 2 and 3 feed
                            ' columns 4 and 5.
                            cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                            cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                        Else
                            cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4)
                            cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        If i = 0 Then
                            ' For flag 3 the shift is two columns: sources 3 and 4 feed columns 5
                            ' and 6.
                            cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                            cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4)
                        Else
                            cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                            cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4) + cDs.Tables(0).Rows(i - 1)(6)
                        End If
                    End If
                Next
            Catch ex As Exception
                ' The exception is rethrown unchanged, so the outer handler stops the progress bar
                ' and reports it.
                Throw
            End Try

            ' These three tables receive the A, B and C rows. They are built fresh on each run and
            ' copy the column names of cDs, so the grids show the same headings.
            Dim ABC1Table As New DataTable
            Dim ABC2Table As New DataTable
            Dim ABC3Table As New DataTable
            Try
                Dim i, j As Integer
                ' Columns are added by name only and so start as String. The numeric ones are
                ' retyped next, which is allowed because the tables have no rows yet.
                For j = 0 To cDs.Tables(0).Columns.Count - 1
                    ABC1Table.Columns.Add(cDs.Tables(0).Columns(j).ColumnName)
                    ABC2Table.Columns.Add(cDs.Tables(0).Columns(j).ColumnName)
                    ABC3Table.Columns.Add(cDs.Tables(0).Columns(j).ColumnName)
                Next
                ' Columns 0 and 1 stay String for every flag. For flag 1, column 3 becomes Integer
                ' to match the Integer CumulativeTotal, and every other retyped column is Decimal.
                If Pareto_ChkFlag = 1 Then
                    ABC1Table.Columns(2).DataType = GetType(Decimal)
                    ABC1Table.Columns(3).DataType = GetType(Integer)
                    ABC1Table.Columns(4).DataType = GetType(Decimal)
                    ABC2Table.Columns(2).DataType = GetType(Decimal)
                    ABC2Table.Columns(3).DataType = GetType(Integer)
                    ABC2Table.Columns(4).DataType = GetType(Decimal)
                    ABC3Table.Columns(2).DataType = GetType(Decimal)
                    ABC3Table.Columns(3).DataType = GetType(Integer)
                    ABC3Table.Columns(4).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 2 Then
                    ABC1Table.Columns(2).DataType = GetType(Decimal)
                    ABC1Table.Columns(3).DataType = GetType(Decimal)
                    ABC1Table.Columns(4).DataType = GetType(Decimal)
                    ABC1Table.Columns(5).DataType = GetType(Decimal)
                    ABC2Table.Columns(2).DataType = GetType(Decimal)
                    ABC2Table.Columns(3).DataType = GetType(Decimal)
                    ABC2Table.Columns(4).DataType = GetType(Decimal)
                    ABC2Table.Columns(5).DataType = GetType(Decimal)
                    ABC3Table.Columns(2).DataType = GetType(Decimal)
                    ABC3Table.Columns(3).DataType = GetType(Decimal)
                    ABC3Table.Columns(4).DataType = GetType(Decimal)
                    ABC3Table.Columns(5).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 3 Then
                    ABC1Table.Columns(2).DataType = GetType(Decimal)
                    ABC1Table.Columns(3).DataType = GetType(Decimal)
                    ABC1Table.Columns(4).DataType = GetType(Decimal)
                    ABC1Table.Columns(5).DataType = GetType(Decimal)
                    ABC1Table.Columns(6).DataType = GetType(Decimal)
                    ABC2Table.Columns(2).DataType = GetType(Decimal)
                    ABC2Table.Columns(3).DataType = GetType(Decimal)
                    ABC2Table.Columns(4).DataType = GetType(Decimal)
                    ABC2Table.Columns(5).DataType = GetType(Decimal)
                    ABC2Table.Columns(6).DataType = GetType(Decimal)
                    ABC3Table.Columns(2).DataType = GetType(Decimal)
                    ABC3Table.Columns(3).DataType = GetType(Decimal)
                    ABC3Table.Columns(4).DataType = GetType(Decimal)
                    ABC3Table.Columns(5).DataType = GetType(Decimal)
                    ABC3Table.Columns(6).DataType = GetType(Decimal)
                End If
                ' sum recomputes the running total of the column that feeds CumulativePercentage.
                ' cnt counts the rows whose sum has reached A, and count1 counts those that have
                ' also reached A + B.
                Dim sum As Decimal = 0
                Dim cnt As Integer = 0
                Dim count1 As Integer = 0
                If Pareto_ChkFlag = 1 Then
                    For i = 0 To cDs.Tables(0).Rows.Count - 1
                        sum = sum + CDec(cDs.Tables(0).Rows(i)(2))
                        ' Comparing a Decimal with the String part converts the text to a number.
                        ' With 70-20-10 and column values 40, 25, 10, 15, 6, 4, the sums 40 and 65
                        ' leave cnt at 0 and 75 makes cnt 1, so those three rows go to A. The sum
                        ' 90 makes cnt 2 and count1 1, so that row goes to B. The sums 96 and 100
                        ' push count1 past 1, so those rows go to C.
                        If sum >= Parts(0) Then
                            cnt = cnt + 1
                            If sum >= Val(Parts(1)) + Val(Parts(0)) Then count1 = count1 + 1
                        End If
                        ' The <= 1 test puts the row that first reaches A into group A as well. If
                        ' one row passes both A and A + B, cnt and count1 both become 1 and the
                        ' row stays in A. The next row then has count1 = 2, so group B stays
                        ' empty. The third cut-off is never checked, and every row after the B
                        ' boundary goes to C.
                        If Convert.ToDouble(cnt) <= 1 Then
                            Dim newRow As DataRow = ABC1Table.NewRow()
                            newRow(0) = (cDs.Tables(0).Rows(i)(0))
                            newRow(1) = cDs.Tables(0).Rows(i)(1)
                            newRow(2) = cDs.Tables(0).Rows(i)(2)
                            newRow(3) = cDs.Tables(0).Rows(i)(3)
                            newRow(4) = cDs.Tables(0).Rows(i)(4)

                            ABC1Table.Rows.Add(newRow)
                        ElseIf Convert.ToDouble(count1) <= 1 Then
                            Dim newRow As DataRow = ABC2Table.NewRow()
                            newRow(0) = (cDs.Tables(0).Rows(i)(0))
                            newRow(1) = cDs.Tables(0).Rows(i)(1)
                            newRow(2) = cDs.Tables(0).Rows(i)(2)
                            newRow(3) = cDs.Tables(0).Rows(i)(3)
                            newRow(4) = cDs.Tables(0).Rows(i)(4)

                            ABC2Table.Rows.Add(newRow)
                        Else
                            Dim newRow As DataRow = ABC3Table.NewRow()
                            newRow(0) = (cDs.Tables(0).Rows(i)(0))
                            newRow(1) = cDs.Tables(0).Rows(i)(1)
                            newRow(2) = cDs.Tables(0).Rows(i)(2)
                            newRow(3) = cDs.Tables(0).Rows(i)(3)
                            newRow(4) = cDs.Tables(0).Rows(i)(4)

                            ABC3Table.Rows.Add(newRow)
                        End If

                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    For i = 0 To cDs.Tables(0).Rows.Count - 1
                        ' Flag 2 sums column 3, the source of its CumulativePercentage. It splits
                        ' rows exactly as flag 1 does but copies six columns instead of five.
                        sum = sum + CDec(cDs.Tables(0).Rows(i)(3))
                        If sum >= Parts(0) Then
                            cnt = cnt + 1
                            If sum >= Val(Parts(1)) + Val(Parts(0)) Then count1 = count1 + 1
                        End If
                        If Convert.ToDouble(cnt) <= 1 Then
                            Dim newRow As DataRow = ABC1Table.NewRow()
                            newRow(0) = (cDs.Tables(0).Rows(i)(0))
                            newRow(1) = cDs.Tables(0).Rows(i)(1)
                            newRow(2) = cDs.Tables(0).Rows(i)(2)
                            newRow(3) = cDs.Tables(0).Rows(i)(3)
                            newRow(4) = cDs.Tables(0).Rows(i)(4)
                            newRow(5) = cDs.Tables(0).Rows(i)(5)
                            ABC1Table.Rows.Add(newRow)
                        ElseIf Convert.ToDouble(count1) <= 1 Then
                            Dim newRow As DataRow = ABC2Table.NewRow()
                            newRow(0) = (cDs.Tables(0).Rows(i)(0))
                            newRow(1) = cDs.Tables(0).Rows(i)(1)
                            newRow(2) = cDs.Tables(0).Rows(i)(2)
                            newRow(3) = cDs.Tables(0).Rows(i)(3)
                            newRow(4) = cDs.Tables(0).Rows(i)(4)
                            newRow(5) = cDs.Tables(0).Rows(i)(5)
                            ABC2Table.Rows.Add(newRow)
                        Else
                            Dim newRow As DataRow = ABC3Table.NewRow()
                            newRow(0) = (cDs.Tables(0).Rows(i)(0))
                            newRow(1) = cDs.Tables(0).Rows(i)(1)
                            newRow(2) = cDs.Tables(0).Rows(i)(2)
                            newRow(3) = cDs.Tables(0).Rows(i)(3)
                            newRow(4) = cDs.Tables(0).Rows(i)(4)
                            newRow(5) = cDs.Tables(0).Rows(i)(5)
                            ABC3Table.Rows.Add(newRow)
                        End If

                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    For i = 0 To cDs.Tables(0).Rows.Count - 1
                        ' Flag 3 sums column 4 and copies seven columns, and the split is
                        ' otherwise the same.
                        sum = sum + CDec(cDs.Tables(0).Rows(i)(4))
                        If sum >= Parts(0) Then
                            cnt = cnt + 1
                            If sum >= Val(Parts(1)) + Val(Parts(0)) Then count1 = count1 + 1
                        End If
                        If Convert.ToDouble(cnt) <= 1 Then
                            Dim newRow As DataRow = ABC1Table.NewRow()
                            newRow(0) = (cDs.Tables(0).Rows(i)(0))
                            newRow(1) = cDs.Tables(0).Rows(i)(1)
                            newRow(2) = cDs.Tables(0).Rows(i)(2)
                            newRow(3) = cDs.Tables(0).Rows(i)(3)
                            newRow(4) = cDs.Tables(0).Rows(i)(4)
                            newRow(5) = cDs.Tables(0).Rows(i)(5)
                            newRow(6) = cDs.Tables(0).Rows(i)(6)
                            ABC1Table.Rows.Add(newRow)
                        ElseIf Convert.ToDouble(count1) <= 1 Then
                            Dim newRow As DataRow = ABC2Table.NewRow()
                            newRow(0) = (cDs.Tables(0).Rows(i)(0))
                            newRow(1) = cDs.Tables(0).Rows(i)(1)
                            newRow(2) = cDs.Tables(0).Rows(i)(2)
                            newRow(3) = cDs.Tables(0).Rows(i)(3)
                            newRow(4) = cDs.Tables(0).Rows(i)(4)
                            newRow(5) = cDs.Tables(0).Rows(i)(5)
                            newRow(6) = cDs.Tables(0).Rows(i)(6)
                            ABC2Table.Rows.Add(newRow)
                        Else
                            Dim newRow As DataRow = ABC3Table.NewRow()
                            newRow(0) = (cDs.Tables(0).Rows(i)(0))
                            newRow(1) = cDs.Tables(0).Rows(i)(1)
                            newRow(2) = cDs.Tables(0).Rows(i)(2)
                            newRow(3) = cDs.Tables(0).Rows(i)(3)
                            newRow(4) = cDs.Tables(0).Rows(i)(4)
                            newRow(5) = cDs.Tables(0).Rows(i)(5)
                            newRow(6) = cDs.Tables(0).Rows(i)(6)
                            ABC3Table.Rows.Add(newRow)
                        End If

                    Next
                End If
            Catch ex As Exception
                ' Copy errors, such as a DBNull in the summed column reaching CDec, go to the
                ' outer handler before the form is created.
                Throw
            End Try

            ' The calculation progress bar is stopped before the results form is built.
            EndProgressBar()

            ' The form is never shown. It only carries the tables and settings into its own load
            ' and export handlers.
            Dim ABC As New Temp_Frm_ABCAnalysisResult()
            Try
                ' With A = 70 and the value above, the label reads "ABC Analysis - 70% Value :
                ' 3500".
                ABC.Lbl_Parato1.Text = "ABC Analysis" & " - " & Parts(0) & "% Value : " & ParetoPercentage
                ' Option Compare Text makes this test case-insensitive, so "none" also falls back
                ' to gReSecFld. gReFirstFld is shared, so the change persists after this method
                ' returns.
                If gReFirstFld = "None" Then
                    gReFirstFld = gReSecFld
                Else
                    gReFirstFld = gReFirstFld
                End If
                gReSecFld = gReSecFld
                ABC.ChkFlag = Pareto_ChkFlag
                ABC.DisplayType = gRePeriodType
                ' Rule1 and Rule2 receive A and B as integers. CInt throws on text that is not
                ' numeric, which ends in the outer handler.
                ABC.Rule1 = CInt(Parts(0))
                ABC.Rule2 = CInt(Parts(1))
                ' Each grid is cleared and then bound to one table's DefaultView, so the A, B and
                ' C rows land in grids 1, 2 and 3.
                ABC.DataGridView1.DataSource = Nothing
                ABC.DataGridView2.DataSource = Nothing
                ABC.DataGridView3.DataSource = Nothing
                ABC.DataGridView1.DataSource = ABC1Table.DefaultView
                ABC.DataGridView2.DataSource = ABC2Table.DefaultView
                ABC.DataGridView3.DataSource = ABC3Table.DefaultView
                ' Tab titles use the raw cut-off text, so 70-20-10 gives ABC-70, ABC-20 and
                ' ABC-10. The third part is used only here.
                ABC.TabControl1.TabPages.Item(0).Text = "ABC-" & Parts(0)
                ABC.TabControl1.TabPages.Item(1).Text = "ABC-" & Parts(1)
                ABC.TabControl1.TabPages.Item(2).Text = "ABC-" & Parts(2)
                With ABC
                    ' Load and export are called in that order as ordinary methods, with Nothing
                    ' as sender and event arguments, on a form that is never displayed.
                    .Temp_Frm_ABCAnalysisResult_Load(Nothing, Nothing)
                    .Btn_Export_Click(Nothing, Nothing)
                    .Hide()
                    .Dispose()
                End With
            Finally
                ' Finally disposes the form even when load or export throws, and the exception
                ' then carries on to the outer handler.
                ABC.Dispose()
            End Try
        Catch ex As Exception
            ' Every failure above ends here, including the rethrown calculation errors: the
            ' progress bar is stopped and the exception's message is shown.
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
End Class
