' Splits the ranked rows of the shared dataset cDs into three ABC groups and exports them through
' a result form that is never shown. The one shared method first adds running-total columns to the
' source table. It then walks the rows again, adding up one value column and moving to the next
' group when that sum passes the first threshold, and again when it passes the first plus the
' second threshold, both taken from the shared dash-separated string gReIncrVal. Pareto_ChkFlag
' (1, 2 or 3) decides how many source columns are expected and which ones are summed. Option
' Compare Text makes string comparisons here, such as the "None" test, case-insensitive.
Option Compare Text

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Runs the ABC split on the first table of cDs and exports the three groups. It only reads cDs
    ''' after FrmResultsEarlyBinding returns True, and an empty table ends the run with a message.
    ''' Any other exception drops to the outer handler, which ends the progress bar and shows the
    ''' error, so nothing is exported.
    ''' </summary>
    Public Shared Sub CallABCAnalysis_Template_Function()
        Try
            If FrmResultsEarlyBinding() = True Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                ' When FrmResultsEarlyBinding returns False, the text in WINCER_Err_Msg is shown
                ' with the information icon, not as an error.
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If
            ' The progress bar from the loading phase is closed and a new one is started for the
            ' split and export phase.
            EndProgressBar()
            StartPrB()
            Dim gIncrSplitArr() As String
            ' gReIncrVal must hold at least three dash-separated parts. With fewer, the index on
            ' the lines below throws and the outer handler shows the error. Each part is trimmed,
            ' so " 70 - 20 - 10" gives "70", "20" and "10". Only the first two parts drive the
            ' split; the third only names the last tab.
            gIncrSplitArr = gReIncrVal.Split("-")
            gIncrSplitArr(0) = gIncrSplitArr(0).Trim()
            gIncrSplitArr(1) = gIncrSplitArr(1).Trim()
            gIncrSplitArr(2) = gIncrSplitArr(2).Trim()
            Dim TValue As Integer = 0
            ' TValue is the first percentage applied to the count for flag 1, or to the sum for
            ' flags 2 and 3. The string part converts implicitly, and the result is rounded into
            ' the Integer. Example: Pareto_FldCount 200 with "80" gives 160. Any other flag leaves
            ' TValue at 0, and it is used only in the form's label.
            If Pareto_ChkFlag = 1 Then
                TValue = (Pareto_FldCount * gIncrSplitArr(0)) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                TValue = (Pareto_FldSum * gIncrSplitArr(0)) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                TValue = (Pareto_FldSum * gIncrSplitArr(0)) / 100
            End If
            Dim dtA1, dtA2, dtA3 As DataTable
            ' The new columns go after the source columns. With flag 1 they land at indexes 3 and
            ' 4, with flag 2 at 4 and 5, and with flag 3 at 5 and 6. The hard-coded indexes below
            ' therefore need exactly 3, 4 or 5 source columns for those flags.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(System.Int32), GetType(System.Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(System.Decimal))
            ' Each row's total and percentage columns carry the running sum of the two source
            ' columns just before them. This only holds if rows arrive already ranked.
            ' CumulativeTotal is Int32 for flag 1 (a count), so a count past its range throws.
            Dim SumRunTotal As Decimal = 0
            ' Rows are processed forward because each row reads the previous row's cumulative
            ' cells; row 0 copies its own values to seed them. A DBNull in a summed cell throws
            ' and ends the run in the outer handler.
            For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                If Pareto_ChkFlag = 1 Then
                    If i = 0 Then

                        cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1)

                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                    Else
                        cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1) + cDs.Tables(0).Rows(i - 1)(3)
                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4)
                    End If
                ElseIf Pareto_ChkFlag = 2 Then
                    If i = 0 Then
                        ' Flag 2 keeps the running sum of column 2 in the Decimal SumRunTotal
                        ' instead of reading it back from the previous row. Column 5 still chains
                        ' through row i - 1.
                        SumRunTotal = CDec(cDs.Tables(0).Rows(i)(2))
                        cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                        cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                    Else
                        SumRunTotal = SumRunTotal + CDec(cDs.Tables(0).Rows(i)(2))
                        cDs.Tables(0).Rows(i)(4) = SumRunTotal
                        cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                    End If
                ElseIf Pareto_ChkFlag = 3 Then
                    If i = 0 Then
                        cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                        cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4)
                    Else
                        cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                        cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4) + cDs.Tables(0).Rows(i - 1)(6)
                    End If
                End If
            Next
            dtA1 = New DataTable
            dtA2 = New DataTable
            dtA3 = New DataTable
            ' Exceptions inside this block pass on to the outer handler, so no form is built from a
            ' partial split.
            Try
                ' Columns are added by name only, so they start as String. Their types are set
                ' below while the tables are still empty, because DataTable allows a column's type
                ' to change only before it holds data. Columns 0 and 1 stay String for every flag.
                For j As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                    dtA1.Columns.Add(cDs.Tables(0).Columns(j).ColumnName)
                    dtA2.Columns.Add(cDs.Tables(0).Columns(j).ColumnName)
                    dtA3.Columns.Add(cDs.Tables(0).Columns(j).ColumnName)
                Next
                If Pareto_ChkFlag = 1 Then
                    dtA1.Columns(2).DataType = GetType(System.Decimal)
                    dtA1.Columns(3).DataType = GetType(System.Int32)
                    dtA1.Columns(4).DataType = GetType(System.Decimal)
                    dtA2.Columns(2).DataType = GetType(System.Decimal)
                    dtA2.Columns(3).DataType = GetType(System.Int32)
                    dtA2.Columns(4).DataType = GetType(System.Decimal)
                    dtA3.Columns(2).DataType = GetType(System.Decimal)
                    dtA3.Columns(3).DataType = GetType(System.Int32)
                    dtA3.Columns(4).DataType = GetType(System.Decimal)
                ElseIf Pareto_ChkFlag = 2 Then
                    dtA1.Columns(2).DataType = GetType(System.Decimal)
                    dtA1.Columns(3).DataType = GetType(System.Decimal)
                    dtA1.Columns(4).DataType = GetType(System.Decimal)
                    dtA1.Columns(5).DataType = GetType(System.Decimal)
                    dtA2.Columns(2).DataType = GetType(System.Decimal)
                    dtA2.Columns(3).DataType = GetType(System.Decimal)
                    dtA2.Columns(4).DataType = GetType(System.Decimal)
                    dtA2.Columns(5).DataType = GetType(System.Decimal)
                    dtA3.Columns(2).DataType = GetType(System.Decimal)
                    dtA3.Columns(3).DataType = GetType(System.Decimal)
                    dtA3.Columns(4).DataType = GetType(System.Decimal)
                    dtA3.Columns(5).DataType = GetType(System.Decimal)
                ElseIf Pareto_ChkFlag = 3 Then
                    dtA1.Columns(2).DataType = GetType(System.Decimal)
                    dtA1.Columns(3).DataType = GetType(System.Decimal)
                    dtA1.Columns(4).DataType = GetType(System.Decimal)
                    dtA1.Columns(5).DataType = GetType(System.Decimal)
                    dtA1.Columns(6).DataType = GetType(System.Decimal)
                    dtA2.Columns(2).DataType = GetType(System.Decimal)
                    dtA2.Columns(3).DataType = GetType(System.Decimal)
                    dtA2.Columns(4).DataType = GetType(System.Decimal)
                    dtA2.Columns(5).DataType = GetType(System.Decimal)
                    dtA2.Columns(6).DataType = GetType(System.Decimal)
                    dtA3.Columns(2).DataType = GetType(System.Decimal)
                    dtA3.Columns(3).DataType = GetType(System.Decimal)
                    dtA3.Columns(4).DataType = GetType(System.Decimal)
                    dtA3.Columns(5).DataType = GetType(System.Decimal)
                    dtA3.Columns(6).DataType = GetType(System.Decimal)
                End If
                Dim dr As DataRow
                ' cal is the running sum of the split column. SecFld counts rows from the one
                ' where cal first reaches the first threshold; ThrdFld counts rows from the one
                ' where cal reaches the first plus the second threshold.
                Dim cal As Decimal = 0
                Dim SecFld As Integer = 0
                Dim ThrdFld As Integer = 0
                If Pareto_ChkFlag = 1 Then
                    For j As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        cal = cal + CDec(cDs.Tables(0).Rows(j)(2))
                        ' Example with parts "70-20-10" and split values 40, 35, 15, 6, 4: at 40,
                        ' SecFld stays 0, so the row goes to A. At 75, SecFld becomes 1 and the
                        ' row is still A. At 90, SecFld is 2 and ThrdFld is 1, so the row goes to
                        ' B. At 96 and 100, ThrdFld passes 1 and the rows go to C. A row that
                        ' crosses both thresholds at once stays in A, and the next row skips B.
                        If cal >= gIncrSplitArr(0) Then
                            SecFld = SecFld + 1
                            ' Val reads the leading number of each part and gives 0 for text that
                            ' has none. A non-numeric second part therefore makes the C boundary
                            ' equal to the A boundary, and B stays empty.
                            If cal >= (Val(gIncrSplitArr(1)) + Val(gIncrSplitArr(0))) Then
                                ThrdFld = ThrdFld + 1
                            End If
                        End If
                        ' The "<= 1" tests keep the crossing row in the group it completes, so
                        ' each group ends on the row that reaches its limit.
                        If SecFld <= 1 Then
                            dr = dtA1.NewRow
                            dr(0) = cDs.Tables(0).Rows(j)(0)
                            dr(1) = cDs.Tables(0).Rows(j)(1)
                            dr(2) = cDs.Tables(0).Rows(j)(2)
                            dr(3) = cDs.Tables(0).Rows(j)(3)
                            dr(4) = cDs.Tables(0).Rows(j)(4)
                            dtA1.Rows.Add(dr)
                        ElseIf ThrdFld <= 1 Then
                            dr = dtA2.NewRow
                            dr(0) = cDs.Tables(0).Rows(j)(0)
                            dr(1) = cDs.Tables(0).Rows(j)(1)
                            dr(2) = cDs.Tables(0).Rows(j)(2)
                            dr(3) = cDs.Tables(0).Rows(j)(3)
                            dr(4) = cDs.Tables(0).Rows(j)(4)
                            dtA2.Rows.Add(dr)
                        Else
                            dr = dtA3.NewRow
                            dr(0) = cDs.Tables(0).Rows(j)(0)
                            dr(1) = cDs.Tables(0).Rows(j)(1)
                            dr(2) = cDs.Tables(0).Rows(j)(2)
                            dr(3) = cDs.Tables(0).Rows(j)(3)
                            dr(4) = cDs.Tables(0).Rows(j)(4)
                            dtA3.Rows.Add(dr)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then

                    For j As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        ' This is the same split as flag 1, but on column 3, the source column
                        ' whose running sum fills CumulativePercentage. Each copied row carries
                        ' six cells.
                        cal = cal + CDec(cDs.Tables(0).Rows(j)(3))
                        If cal >= gIncrSplitArr(0) Then
                            SecFld = SecFld + 1
                            If cal >= (Val(gIncrSplitArr(1)) + Val(gIncrSplitArr(0))) Then
                                ThrdFld = ThrdFld + 1
                            End If
                        End If
                        If SecFld <= 1 Then
                            dr = dtA1.NewRow
                            dr(0) = cDs.Tables(0).Rows(j)(0)
                            dr(1) = cDs.Tables(0).Rows(j)(1)
                            dr(2) = cDs.Tables(0).Rows(j)(2)
                            dr(3) = cDs.Tables(0).Rows(j)(3)
                            dr(4) = cDs.Tables(0).Rows(j)(4)
                            dr(5) = cDs.Tables(0).Rows(j)(5)
                            dtA1.Rows.Add(dr)
                        ElseIf ThrdFld <= 1 Then
                            dr = dtA2.NewRow
                            dr(0) = cDs.Tables(0).Rows(j)(0)
                            dr(1) = cDs.Tables(0).Rows(j)(1)
                            dr(2) = cDs.Tables(0).Rows(j)(2)
                            dr(3) = cDs.Tables(0).Rows(j)(3)
                            dr(4) = cDs.Tables(0).Rows(j)(4)
                            dr(5) = cDs.Tables(0).Rows(j)(5)
                            dtA2.Rows.Add(dr)
                        Else
                            dr = dtA3.NewRow
                            dr(0) = cDs.Tables(0).Rows(j)(0)
                            dr(1) = cDs.Tables(0).Rows(j)(1)
                            dr(2) = cDs.Tables(0).Rows(j)(2)
                            dr(3) = cDs.Tables(0).Rows(j)(3)
                            dr(4) = cDs.Tables(0).Rows(j)(4)
                            dr(5) = cDs.Tables(0).Rows(j)(5)
                            dtA3.Rows.Add(dr)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    For j As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        ' The same split runs on column 4 for flag 3, again the column summed into
                        ' CumulativePercentage, and all seven cells are copied.
                        cal = cal + CDec(cDs.Tables(0).Rows(j)(4))
                        If cal >= gIncrSplitArr(0) Then
                            SecFld = SecFld + 1
                            If cal >= (Val(gIncrSplitArr(1)) + Val(gIncrSplitArr(0))) Then
                                ThrdFld = ThrdFld + 1
                            End If
                        End If
                        If SecFld <= 1 Then
                            dr = dtA1.NewRow
                            dr(0) = cDs.Tables(0).Rows(j)(0)
                            dr(1) = cDs.Tables(0).Rows(j)(1)
                            dr(2) = cDs.Tables(0).Rows(j)(2)
                            dr(3) = cDs.Tables(0).Rows(j)(3)
                            dr(4) = cDs.Tables(0).Rows(j)(4)
                            dr(5) = cDs.Tables(0).Rows(j)(5)
                            dr(6) = cDs.Tables(0).Rows(j)(6)
                            dtA1.Rows.Add(dr)
                        ElseIf ThrdFld <= 1 Then
                            dr = dtA2.NewRow
                            dr(0) = cDs.Tables(0).Rows(j)(0)
                            dr(1) = cDs.Tables(0).Rows(j)(1)
                            dr(2) = cDs.Tables(0).Rows(j)(2)
                            dr(3) = cDs.Tables(0).Rows(j)(3)
                            dr(4) = cDs.Tables(0).Rows(j)(4)
                            dr(5) = cDs.Tables(0).Rows(j)(5)
                            dr(6) = cDs.Tables(0).Rows(j)(6)
                            dtA2.Rows.Add(dr)
                        Else
                            dr = dtA3.NewRow
                            dr(0) = cDs.Tables(0).Rows(j)(0)
                            dr(1) = cDs.Tables(0).Rows(j)(1)
                            dr(2) = cDs.Tables(0).Rows(j)(2)
                            dr(3) = cDs.Tables(0).Rows(j)(3)
                            dr(4) = cDs.Tables(0).Rows(j)(4)
                            dr(5) = cDs.Tables(0).Rows(j)(5)
                            dr(6) = cDs.Tables(0).Rows(j)(6)
                            dtA3.Rows.Add(dr)
                        End If
                    Next
                End If

            Catch ex As Exception
                Throw
            End Try
            EndProgressBar()


            Dim frmabc As Temp_Frm_ABCAnalysisResult
            frmabc = New Temp_Frm_ABCAnalysisResult
            ' The label shows the first percentage part and TValue as computed above, for example
            ' "ABC Analysis - 80% Value : 160".
            frmabc.Lbl_Parato1.Text = "ABC Analysis - " & gIncrSplitArr(0) & "% Value : " & TValue
            ' When the first field is "None", the second field takes its place. Because these are
            ' shared variables, the change stays in effect after this call returns.
            If gReFirstFld = "None" Then
                gReFirstFld = gReSecFld
            Else
                gReFirstFld = gReFirstFld
            End If
            gReSecFld = gReSecFld
            frmabc.ChkFlag = Pareto_ChkFlag
            frmabc.DisplayType = gRePeriodType
            ' CInt throws on text that is not a number. That sends the run to the outer handler
            ' after the three tables are built but before anything is exported.
            frmabc.Rule1 = CInt(gIncrSplitArr(0))
            frmabc.Rule2 = CInt(gIncrSplitArr(1))


            frmabc.DataGridView1.DataSource = Nothing
            frmabc.DataGridView2.DataSource = Nothing
            frmabc.DataGridView3.DataSource = Nothing


            ' Each grid shows one group, A in the first, B in the second and C in the third,
            ' matching the tab titles set next.
            frmabc.DataGridView1.DataSource = dtA1.DefaultView
            frmabc.DataGridView2.DataSource = dtA2.DefaultView
            frmabc.DataGridView3.DataSource = dtA3.DefaultView
            ' The tab titles use all three parts; this is the only use of the third part in this
            ' method.
            frmabc.TabControl1.TabPages(0).Text = "ABC-" + Convert.ToString(gIncrSplitArr(0))
            frmabc.TabControl1.TabPages(1).Text = "ABC-" + Convert.ToString(gIncrSplitArr(1))
            frmabc.TabControl1.TabPages(2).Text = "ABC-" + Convert.ToString(gIncrSplitArr(2))

            With frmabc
                ' The form is never shown. Its Load and export handlers are called directly with
                ' Nothing as sender and event args, so both must work without them. The export
                ' finishes before Hide and Dispose release the form.
                .Temp_Frm_ABCAnalysisResult_Load(Nothing, Nothing)
                .Btn_Export_Click(Nothing, Nothing)
                .Hide()
                .Dispose()
            End With
        Catch ex As Exception
            ' Any failure above lands here, including a short gReIncrVal, a DBNull sum or a failed
            ' cast, and those rethrown by the inner block. The progress bar ends and only the
            ' exception message is shown.
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
