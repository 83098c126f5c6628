' Runs a Pareto split on the first table of the shared data set cDs. After a query step fills that
' table, the sub adds a running total and a running percentage to each row. It then puts the rows
' up to and including the one where the running percentage first reaches the first number of
' gReIncrVal into one table, and the remaining rows into a second table. Pareto_ChkFlag (1, 2 or
' 3) chooses which columns hold the count or amount and the percentage, and so where the two new
' columns land. Both tables are stored in P_cDs1 and P_cDs2; shared flags then decide whether the
' run is logged as a template step, shown in a result form, or exported to Excel and optionally
' copied into a new saved workbook. The progress bar is stopped on every exit path.
Option Compare Text

Imports SolroTix.GlobalVariable1
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices.Expando
Imports System.Net.Mail
Imports System.Security.Cryptography.Oid
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports Microsoft.Office.Interop

Partial Public Class Server_Connection
    ''' <summary>
    ''' Takes no arguments and returns nothing; it works only through shared state, reading
    ''' gReIncrVal, Pareto_ChkFlag, the field count or sum, and the output flags once each, and
    ''' writing P_cDs1, P_cDs2 and the template-log fields.
    ''' </summary>
    Public Shared Sub CallParetoAnalysis()
        Try

            ' FrmResultsEarlyBinding decides whether cDs can be used. True with an empty first
            ' table ends with a notice, and False ends with the text held in WINCER_Err_Msg; both
            ' paths stop the progress bar before leaving.
            If FrmResultsEarlyBinding() = True Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show(WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If

            ' The bar from the query step is stopped and a new one is started for the Pareto work;
            ' this one is stopped again once the two result tables are built.
            EndProgressBar()
            StartPrB()
            ' gReIncrVal must hold two numbers separated by "-", so "80-20" gives arR(0) = "80"
            ' and arR(1) = "20". Without a "-", reading arR(1) throws and the outer Catch shows the
            ' error.
            Dim arR As String() = gReIncrVal.Split("-")
            arR(0) = arR(0).Trim()
            arR(1) = arR(1).Trim()

            ' ParetoDisplayStatus is the number shown in the result label: the given percentage of
            ' the field count (flag 1) or of the field sum (flags 2 and 3). Assigning the Double
            ' to an Integer rounds it, so a count of 37 with "80-20" gives 37 * 80 / 100 = 29.6,
            ' stored as 30. Any other flag value leaves it at 0.
            Dim ParetoDisplayStatus As Integer = 0
            If Pareto_ChkFlag = 1 Then

                ParetoDisplayStatus = (Pareto_FldCount * CDbl(arR(0)) / 100)

            ElseIf Pareto_ChkFlag = 2 Then

                ParetoDisplayStatus = (Pareto_FldSum * CDbl(arR(0)) / 100)

            ElseIf Pareto_ChkFlag = 3 Then

                ParetoDisplayStatus = (Pareto_FldSum * CDbl(arR(0)) / 100)

            End If

            ' CumulativeTotal is appended after the existing columns, so its index equals the
            ' starting column count. The indices used below rely on the table having 3, 4 or 5
            ' columns for flags 1, 2 and 3, which puts the two new columns at 3-4, 4-5 or 5-6.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(System.Int32), GetType(System.Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(System.Decimal))

            ' Running totals follow the table's current row order. Row 0 copies its own values and
            ' each later row adds the previous row's total, so counts 5, 3, 2 give CumulativeTotal
            ' 5, 8, 10. CumulativeTotal is Int32 for flag 1 (a count), so a running count beyond the Int32 range throws
            ' and the outer Catch shows the error.
            For ij As Integer = 0 To cDs.Tables(0).Rows.Count - 1

                ' Flag 1 reads the count from column 1 and the percentage from column 2, flag 2
                ' reads columns 2 and 3, and flag 3 reads columns 3 and 4. Each pair is summed, in
                ' that order, into the two new columns.
                If Pareto_ChkFlag = 1 Then
                    If ij = 0 Then
                        cDs.Tables(0).Rows(ij)(3) = cDs.Tables(0).Rows(ij)(1)
                        cDs.Tables(0).Rows(ij)(4) = (cDs.Tables(0).Rows(ij)(2))

                    Else
                        ' The previous row's running values are already filled because rows are
                        ' handled in ascending order; running the loop in any other order would
                        ' read the new columns before they are set.
                        cDs.Tables(0).Rows(ij)(3) = cDs.Tables(0).Rows(ij)(1) + cDs.Tables(0).Rows(ij - 1)(3)
                        cDs.Tables(0).Rows(ij)(4) = (cDs.Tables(0).Rows(ij)(2) + cDs.Tables(0).Rows(ij - 1)(4))
                    End If

                ElseIf Pareto_ChkFlag = 2 Then
                    If ij = 0 Then
                        cDs.Tables(0).Rows(ij)(4) = cDs.Tables(0).Rows(ij)(2)
                        cDs.Tables(0).Rows(ij)(5) = cDs.Tables(0).Rows(ij)(3)

                    Else
                        cDs.Tables(0).Rows(ij)(4) = cDs.Tables(0).Rows(ij)(2) + cDs.Tables(0).Rows(ij - 1)(4)
                        cDs.Tables(0).Rows(ij)(5) = cDs.Tables(0).Rows(ij)(3) + cDs.Tables(0).Rows(ij - 1)(5)
                    End If

                ElseIf Pareto_ChkFlag = 3 Then
                    If ij = 0 Then
                        cDs.Tables(0).Rows(ij)(5) = cDs.Tables(0).Rows(ij)(3)
                        cDs.Tables(0).Rows(ij)(6) = cDs.Tables(0).Rows(ij)(4)

                    Else
                        cDs.Tables(0).Rows(ij)(5) = cDs.Tables(0).Rows(ij)(3) + cDs.Tables(0).Rows(ij - 1)(5)
                        cDs.Tables(0).Rows(ij)(6) = cDs.Tables(0).Rows(ij)(4) + cDs.Tables(0).Rows(ij - 1)(6)
                    End If
                End If
            Next

            ' cDs1 receives the rows up to and including the threshold crossing, and nDs1 receives
            ' the rest. Both copy cDs's column names, so they line up column for column with the
            ' widened table.
            Dim cDs1 As New DataTable, nDs1 As New DataTable
            ' Exceptions while building cDs1 and nDs1 are reported and end the sub before any
            ' result is stored, shown or exported.
            Try

                ' Columns added by name alone are typed as String. The blocks below retype the
                ' numeric ones, which is allowed here because neither table has rows yet.
                For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1

                    cDs1.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    nDs1.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                Next

                ' Columns 0 and 1 stay String in every mode. For flag 1, the count in column 1 is
                ' therefore held as text in the split tables, while the cumulative count in column
                ' 3 stays Int32 as it is in cDs.
                If Pareto_ChkFlag = 1 Then

                    cDs1.Columns(2).DataType = GetType(System.Decimal)
                    cDs1.Columns(3).DataType = GetType(System.Int32)
                    cDs1.Columns(4).DataType = GetType(System.Decimal)

                    nDs1.Columns(2).DataType = GetType(System.Decimal)
                    nDs1.Columns(3).DataType = GetType(System.Int32)
                    nDs1.Columns(4).DataType = GetType(System.Decimal)

                ElseIf Pareto_ChkFlag = 2 Then

                    cDs1.Columns(2).DataType = GetType(System.Decimal)
                    cDs1.Columns(3).DataType = GetType(System.Decimal)
                    cDs1.Columns(4).DataType = GetType(System.Decimal)
                    cDs1.Columns(5).DataType = GetType(System.Decimal)

                    nDs1.Columns(2).DataType = GetType(System.Decimal)
                    nDs1.Columns(3).DataType = GetType(System.Decimal)
                    nDs1.Columns(4).DataType = GetType(System.Decimal)
                    nDs1.Columns(5).DataType = GetType(System.Decimal)

                ElseIf Pareto_ChkFlag = 3 Then

                    cDs1.Columns(2).DataType = GetType(System.Decimal)
                    cDs1.Columns(3).DataType = GetType(System.Decimal)
                    cDs1.Columns(4).DataType = GetType(System.Decimal)
                    cDs1.Columns(5).DataType = GetType(System.Decimal)
                    cDs1.Columns(6).DataType = GetType(System.Decimal)

                    nDs1.Columns(2).DataType = GetType(System.Decimal)
                    nDs1.Columns(3).DataType = GetType(System.Decimal)
                    nDs1.Columns(4).DataType = GetType(System.Decimal)
                    nDs1.Columns(5).DataType = GetType(System.Decimal)
                    nDs1.Columns(6).DataType = GetType(System.Decimal)

                End If

                ' X_Max is the running percentage. ParetoCount counts the rows at which X_Max is
                ' at or above the first rule number, so it becomes 1 on the crossing row and grows
                ' from there.
                Dim X_Max As Decimal = 0
                Dim ln_row As DataRow
                Dim ParetoCount As Integer = 0

                If Pareto_ChkFlag = 1 Then
                    For TR As Integer = 0 To cDs.Tables(0).Rows.Count - 1

                        ' For flag 1, column 2 is the per-row percentage, the same column summed
                        ' into CumulativePercentage above.
                        X_Max += CDec(cDs.Tables(0).Rows(TR)(2))

                        ' arR(0) is a String, so the comparison converts it to a number; a value
                        ' that is not numeric throws, and the Catch below reports it.
                        If X_Max >= arR(0) Then
                            ParetoCount = ParetoCount + 1
                        End If

                        ' Percentages 50, 25, 15, 10 with "80-20" give running totals 50, 75, 90,
                        ' 100 and ParetoCount 0, 0, 1, 2, so the first three rows go to cDs1 and
                        ' only the last goes to nDs1. If the running total never reaches the
                        ' threshold, every row stays in cDs1. If the first row alone reaches it,
                        ' that row is the only one in cDs1.
                        If ParetoCount <= 1 Then
                            ln_row = cDs1.NewRow()
                            ln_row(0) = cDs.Tables(0).Rows(TR)(0)
                            ln_row(1) = cDs.Tables(0).Rows(TR)(1)
                            ln_row(2) = cDs.Tables(0).Rows(TR)(2)
                            ln_row(3) = cDs.Tables(0).Rows(TR)(3)
                            ln_row(4) = cDs.Tables(0).Rows(TR)(4)

                            cDs1.Rows.Add(ln_row)
                        Else
                            ln_row = nDs1.NewRow()
                            ln_row(0) = cDs.Tables(0).Rows(TR)(0)
                            ln_row(1) = cDs.Tables(0).Rows(TR)(1)
                            ln_row(2) = cDs.Tables(0).Rows(TR)(2)
                            ln_row(3) = cDs.Tables(0).Rows(TR)(3)
                            ln_row(4) = cDs.Tables(0).Rows(TR)(4)

                            nDs1.Rows.Add(ln_row)
                        End If

                    Next
                ElseIf Pareto_ChkFlag = 2 Then

                    ' Flag 2 sums column 3 and copies six columns; flag 3 below sums column 4 and
                    ' copies seven. Each matches where that mode keeps its percentage and its two
                    ' running columns.
                    For TR As Integer = 0 To cDs.Tables(0).Rows.Count - 1

                        X_Max += CDec(cDs.Tables(0).Rows(TR)(3))


                        If X_Max >= arR(0) Then
                            ParetoCount = ParetoCount + 1
                        End If

                        If ParetoCount <= 1 Then
                            ln_row = cDs1.NewRow()
                            ln_row(0) = cDs.Tables(0).Rows(TR)(0)
                            ln_row(1) = cDs.Tables(0).Rows(TR)(1)
                            ln_row(2) = cDs.Tables(0).Rows(TR)(2)
                            ln_row(3) = cDs.Tables(0).Rows(TR)(3)
                            ln_row(4) = cDs.Tables(0).Rows(TR)(4)
                            ln_row(5) = cDs.Tables(0).Rows(TR)(5)

                            cDs1.Rows.Add(ln_row)
                        Else
                            ln_row = nDs1.NewRow()
                            ln_row(0) = cDs.Tables(0).Rows(TR)(0)
                            ln_row(1) = cDs.Tables(0).Rows(TR)(1)
                            ln_row(2) = cDs.Tables(0).Rows(TR)(2)
                            ln_row(3) = cDs.Tables(0).Rows(TR)(3)
                            ln_row(4) = cDs.Tables(0).Rows(TR)(4)
                            ln_row(5) = cDs.Tables(0).Rows(TR)(5)


                            nDs1.Rows.Add(ln_row)
                        End If

                    Next

                ElseIf Pareto_ChkFlag = 3 Then

                    For TR As Integer = 0 To cDs.Tables(0).Rows.Count - 1

                        X_Max += CDec(cDs.Tables(0).Rows(TR)(4))

                        If X_Max >= arR(0) Then
                            ParetoCount = ParetoCount + 1
                        End If

                        If ParetoCount <= 1 Then
                            ln_row = cDs1.NewRow()
                            ln_row(0) = cDs.Tables(0).Rows(TR)(0)
                            ln_row(1) = cDs.Tables(0).Rows(TR)(1)
                            ln_row(2) = cDs.Tables(0).Rows(TR)(2)
                            ln_row(3) = cDs.Tables(0).Rows(TR)(3)
                            ln_row(4) = cDs.Tables(0).Rows(TR)(4)
                            ln_row(5) = cDs.Tables(0).Rows(TR)(5)
                            ln_row(6) = cDs.Tables(0).Rows(TR)(6)

                            cDs1.Rows.Add(ln_row)
                        Else
                            ln_row = nDs1.NewRow()
                            ln_row(0) = cDs.Tables(0).Rows(TR)(0)
                            ln_row(1) = cDs.Tables(0).Rows(TR)(1)
                            ln_row(2) = cDs.Tables(0).Rows(TR)(2)
                            ln_row(3) = cDs.Tables(0).Rows(TR)(3)
                            ln_row(4) = cDs.Tables(0).Rows(TR)(4)
                            ln_row(5) = cDs.Tables(0).Rows(TR)(5)
                            ln_row(6) = cDs.Tables(0).Rows(TR)(6)

                            nDs1.Rows.Add(ln_row)
                        End If

                    Next

                End If

            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            EndProgressBar()

            Try
                ' Fresh DataSets are created on each run, since a DataTable can belong to only one
                ' DataSet. Any error while adding the tables is ignored, and the sub carries on.
                P_cDs1 = New DataSet
                P_cDs2 = New DataSet

                P_cDs1.Tables.Add(cDs1)

                P_cDs2.Tables.Add(nDs1)

            Catch ex As Exception

            End Try

            ' Option Compare Text makes these string tests case-insensitive, so "yes" matches
            ' "Yes". Trend-line runs that are not template runs call Empty_Gridview_on_page_Load
            ' before the logging below.
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then

                Empty_Gridview_on_page_Load()

            End If

            ' Template, trend-line and background runs stop here. The step is recorded through
            ' AddTo_TemplateLog(1) under the name "Pareto Analysis" with gReReRunStatus reset, and
            ' no form or export follows.
            If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Svr_sCAAT_Work_In_Background = True Then

                gReReRunStatus = False
                temp_GFunName = "Pareto Analysis"
                AddTo_TemplateLog(1)
                Exit Sub
            End If

            ' When TrendLineStatus is True and none of the flags above is set, the sub ends with
            ' the tables built and stored but nothing shown.
            If TrendLineStatus = False Then

                Dim frm As New Frm_ParatoAnalysisResult

                ' ParetoDisplayStatus is already a whole number, so rounding to two places and
                ' converting leaves it unchanged; the label then reads, for example, "Pareto - 80%
                ' Value : 30".
                ParetoDisplayStatus = Convert.ToInt32(Math.Round(ParetoDisplayStatus, 2))

                '-- Parato - 80% Value : 20

                frm.Lbl_Parato1.Text = "Pareto - " & arR(0) & "% Value : " & ParetoDisplayStatus
                ' The form receives the mode, the period type and both rule numbers as integers.
                ' CInt fails on text that is not a number, and the outer Catch reports it.
                frm.ChkFlag = Pareto_ChkFlag
                frm.DisplayType = gRePeriodType
                frm.Rule1 = CInt(arR(0))
                frm.Rule2 = CInt(arR(1))

                frm.DataGridView1.DataSource = Nothing
                frm.DataGridView2.DataSource = Nothing
                frm.DataGridView3.DataSource = Nothing

                ' The first grid shows the rows up to the crossing, the second shows the rest, and
                ' the third shows the whole table with its running columns. The tab captions use
                ' the two rule numbers, so "80-20" gives "Pareto - 80" and "Pareto - 20".
                frm.DataGridView1.DataSource = cDs1.DefaultView
                frm.DataGridView2.DataSource = nDs1.DefaultView
                frm.DataGridView3.DataSource = cDs.Tables(0).DefaultView


                CType(frm.TabControl1, TabControl).TabPages(0).Text = "Pareto - " & arR(0)
                CType(frm.TabControl1, TabControl).TabPages(1).Text = "Pareto - " & arR(1)

                frm.Btn_Excel_Chart.Visible = False


                ' ShowDialog blocks until the user closes the form, which is then disposed. A
                ' Result_Form value other than these two skips straight to that dispose.
                If Result_Form = "ResultForm" Then

                    frm.ShowDialog()

                ElseIf Result_Form = "ExcelSheet" Then

                    ' The active workbook's name is kept so that workbook can be activated again
                    ' after the sheet copy below makes a new workbook active.
                    Dim Active_ExWB As String = (Globals.ThisAddIn.Application.ActiveWorkbook.Name)

                    ' Both sheet-name lists are cleared here and are read only after
                    ' GroupByValidation and ExportToExcel run, so entries left from an earlier run
                    ' are not reused.
                    AryClassifyFld.Clear()
                    AryClassifyDel.Clear()

                    ' Alerts and screen updating stay off through the export and the copy. They
                    ' are switched back on after the inner Catch, or in the outer Catch if an
                    ' error escapes.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    ' GroupByValidation runs only when grouping is enabled and a group-by field
                    ' has been chosen.
                    If GroupByStatus = "True" Then
                        If gReGroupBy = "" Then
                        Else
                            frm.GroupByValidation()


                        End If

                    End If

                    ' The form is disposed right after the export because the Return below skips
                    ' the later dispose.
                    frm.ExportToExcel()
                    frm.Dispose()

                    Try

                        ' Only a "New" workbook status copies sheets out; any other value skips
                        ' the copy, the save and the sheet deletions.
                        If WB_Status = "New" Then

                            Dim Exce_wb_path As String = WB_Location & "\"
                            Dim Exce_wb_FName As String = WB_Name & ".xlsx"

                            ' Each case selects the first N names of AryClassifyFld as one group,
                            ' activates the first of them and copies the group. With no Before or
                            ' After argument, Excel's Copy places the copies in a new workbook
                            ' that becomes active. A count of 0 or above 15 takes Case Else, which
                            ' leaves the Try and skips the save and the deletions.
                            Select Case AryClassifyFld.Count

                                Case 1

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
                                    Exit Try
                            End Select

                            ' ChDir makes WB_Location the current folder; a missing folder throws,
                            ' and the Catch below shows the message.
                            ChDir(Exce_wb_path)

                            ' The new workbook is saved in Open XML format under the path built
                            ' from WB_Location, a backslash, WB_Name and ".xlsx".
                            CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel.Workbook).SaveAs(Exce_wb_path + Exce_wb_FName, Excel.XlFileFormat.xlOpenXMLWorkbook, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, False, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                            ' The source workbook is activated again so that the sheets named in
                            ' AryClassifyDel are deleted from it and not from the saved copy.
                            Globals.ThisAddIn.Application.Workbooks(Active_ExWB).Activate()
                            For Del_Sht As Integer = 0 To AryClassifyDel.Count - 1

                                Dim Del_SheetName As String = Nothing

                                Del_SheetName = AryClassifyDel(Del_Sht).ToString()

                                Globals.ThisAddIn.Application.DisplayAlerts = False

                                ' With DisplayAlerts off, Excel deletes the sheet without asking.
                                ' A name that is not found throws, and the Catch below skips the
                                ' remaining deletions.
                                Globals.ThisAddIn.Application.Sheets(Del_SheetName).Delete()

                            Next

                            ' The saved workbook, found by its file name, is left active at the
                            ' end of the export.
                            Globals.ThisAddIn.Application.Workbooks(Exce_wb_FName).Activate()

                        End If

                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                    ' Export errors are reported by the Catch above and not rethrown, so alerts
                    ' and screen updating are still restored here.
                    EndProgressBar()

                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True

                    ' Return skips the dispose below, which was already done right after the
                    ' export.
                    Return

                End If

                ' Reached after the modal form closes, or when Result_Form matched neither mode.
                frm.Dispose()

            End If

        Catch ex As Exception
            ' Errors not handled earlier land here. Alerts and screen updating are turned back on
            ' in case the export had switched them off, the bar is stopped and the message is
            ' shown.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndProgressBar()
            MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
