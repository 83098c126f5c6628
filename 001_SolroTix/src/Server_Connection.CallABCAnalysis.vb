' Runs an ABC classification on the result set held in the shared cDs, then shows the classes in a
' results form or exports them to Excel. CallABCAnalysis first has FrmResultsEarlyBinding load
' cDs. It then adds running-total and running-percentage columns and walks the rows in their given
' order, splitting them into class A, B and C tables by two percentage thresholds parsed from
' gReIncrVal. Pareto_ChkFlag (1, 2 or 3) fixes which columns are summed and at which indices the
' results are written and copied. The class tables are kept in the shared ABC_cDs1 to ABC_cDs3; in
' background mode the run is only logged, and otherwise Result_Form chooses between a modal dialog
' and an Excel export that can copy named sheets into a new saved workbook. Excel alerts and
' screen updating are switched off for the export and switched back on either at its end or in the
' outer handler.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_GRD.DataGridNet
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports SolroTix.Server_Connection
Imports System.Drawing
Imports itextsharp.text
Imports System.Security.Cryptography
Imports Microsoft.Win32

Partial Public Class Server_Connection

#Region "ABC Analysis"

    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads everything from shared state: cDs,
    ''' gReIncrVal, Pareto_ChkFlag, Pareto_FldCount or Pareto_FldSum, Result_Form and the WB_
    ''' fields. Its results are the ABC_cDs1 to ABC_cDs3 sets, the grids of the result form, or the
    ''' exported workbook. Exceptions not handled in the inner blocks end in the final Catch.
    ''' </summary>
    Public Shared Sub CallABCAnalysis()
        Try

            ' FrmResultsEarlyBinding is the step that fills cDs. A True result with zero rows, or
            ' a False result, ends the progress bar and stops with a message; the False case shows
            ' whatever text was left in WINCER_Err_Msg.
            If FrmResultsEarlyBinding() Then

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
            ' The first progress bar covers loading the data. A second one is started for the
            ' calculation and is ended again before the results are logged, shown or exported.
            EndProgressBar()

            GlobalVariable1.StartPrB()

            ' gReIncrVal must hold at least three dash-separated parts, for example "70 - 20 -
            ' 10". With fewer parts, the access to ReIncrArr(2) throws and the outer Catch reports
            ' it. Part 0 is the class A threshold, part 0 plus part 1 is the A+B threshold, and
            ' part 2 is used only as a tab title.
            Dim ReIncrArr() As String = gReIncrVal.Split("-"c)
            ReIncrArr(0) = ReIncrArr(0).Trim()
            ReIncrArr(1) = ReIncrArr(1).Trim()
            ReIncrArr(2) = ReIncrArr(2).Trim()

            ' Used only in the form label. It applies the class A percentage to the record count
            ' for flag 1, or to the field sum for flags 2 and 3. For example, a Pareto_FldSum of
            ' 2500 with part 0 "70" gives CInt(1750.0) = 1750. CInt rounds halves to even, so 12.5
            ' becomes 12. A flag other than 1 to 3 leaves the value at 0.
            Dim ABC_CumValue As Integer = 0

            If GlobalVariable1.Pareto_ChkFlag = 1 Then
                ABC_CumValue = CInt((Pareto_FldCount * CDbl(ReIncrArr(0))) / 100)
            ElseIf GlobalVariable1.Pareto_ChkFlag = 2 Then
                ABC_CumValue = CInt((Pareto_FldSum * CDbl(ReIncrArr(0))) / 100)
            ElseIf GlobalVariable1.Pareto_ChkFlag = 3 Then
                ABC_CumValue = CInt((Pareto_FldSum * CDbl(ReIncrArr(0))) / 100)
            End If

            ' Both columns are appended after the query's own columns, so their positions depend
            ' on how many columns cDs already has. The loop below writes by index and assumes 3, 4
            ' or 5 source columns for flags 1, 2 and 3, which puts the new pair at 3-4, 4-5 or
            ' 5-6. CumulativeTotal is Int32 only for flag 1.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(GlobalVariable1.Pareto_ChkFlag = 1, GetType(System.Int32), GetType(System.Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(System.Decimal))

            ' Builds running sums in row order. The two source columns just before the new pair
            ' are each accumulated into the new pair: items 1 and 2 for flag 1, items 2 and 3 for
            ' flag 2, items 3 and 4 for flag 3. For example, values 5, 3, 2 give totals 5, 8, 10.
            For j = 0 To cDs.Tables(0).Rows.Count - 1
                If GlobalVariable1.Pareto_ChkFlag = 1 Then
                    ' Row 0 has no previous row to add to, so its cumulative cells start as copies
                    ' of its own values.
                    If j = 0 Then
                        cDs.Tables(0).Rows(j).Item(3) = cDs.Tables(0).Rows(j).Item(1)
                        cDs.Tables(0).Rows(j).Item(4) = cDs.Tables(0).Rows(j).Item(2)
                    Else
                        cDs.Tables(0).Rows(j).Item(3) = cDs.Tables(0).Rows(j).Item(1) + cDs.Tables(0).Rows(j - 1).Item(3)
                        cDs.Tables(0).Rows(j).Item(4) = cDs.Tables(0).Rows(j).Item(2) + cDs.Tables(0).Rows(j - 1).Item(4)
                    End If
                ElseIf GlobalVariable1.Pareto_ChkFlag = 2 Then
                    If j = 0 Then
                        cDs.Tables(0).Rows(j).Item(4) = cDs.Tables(0).Rows(j).Item(2)
                        cDs.Tables(0).Rows(j).Item(5) = cDs.Tables(0).Rows(j).Item(3)
                    Else
                        cDs.Tables(0).Rows(j).Item(4) = cDs.Tables(0).Rows(j).Item(2) + cDs.Tables(0).Rows(j - 1).Item(4)
                        cDs.Tables(0).Rows(j).Item(5) = cDs.Tables(0).Rows(j).Item(3) + cDs.Tables(0).Rows(j - 1).Item(5)
                    End If
                ElseIf GlobalVariable1.Pareto_ChkFlag = 3 Then
                    If j = 0 Then
                        cDs.Tables(0).Rows(j).Item(5) = cDs.Tables(0).Rows(j).Item(3)
                        cDs.Tables(0).Rows(j).Item(6) = cDs.Tables(0).Rows(j).Item(4)
                    Else
                        cDs.Tables(0).Rows(j).Item(5) = cDs.Tables(0).Rows(j).Item(3) + cDs.Tables(0).Rows(j - 1).Item(5)
                        cDs.Tables(0).Rows(j).Item(6) = cDs.Tables(0).Rows(j).Item(4) + cDs.Tables(0).Rows(j - 1).Item(6)
                    End If

                End If
            Next

            ' Three empty tables receive the class A, B and C rows. They take the same column
            ' names as cDs, including the two added columns. Columns.Add with only a name creates
            ' String columns, so the numeric ones are retyped below.
            Dim tblClassA As DataTable = New DataTable()
            Dim tblClassB As DataTable = New DataTable()
            Dim tblClassC As DataTable = New DataTable()
            Try
                For tCls_clm = 0 To cDs.Tables(0).Columns.Count - 1
                    tblClassA.Columns.Add(cDs.Tables(0).Columns(tCls_clm).ColumnName)
                    tblClassB.Columns.Add(cDs.Tables(0).Columns(tCls_clm).ColumnName)
                    tblClassC.Columns.Add(cDs.Tables(0).Columns(tCls_clm).ColumnName)
                Next
                ' A DataColumn's DataType can be changed only while the column holds no data, so
                ' the retyping must happen before any row is added. Columns 0 and 1 stay String.
                ' The retyped index ranges assume the same per-flag layout as the cumulative loop.
                If GlobalVariable1.Pareto_ChkFlag = 1 Then

                    tblClassA.Columns(2).DataType = GetType(System.Decimal)
                    tblClassA.Columns(3).DataType = GetType(System.Int32)
                    tblClassA.Columns(4).DataType = GetType(System.Decimal)

                    tblClassB.Columns(2).DataType = GetType(System.Decimal)
                    tblClassB.Columns(3).DataType = GetType(System.Int32)
                    tblClassB.Columns(4).DataType = GetType(System.Decimal)

                    tblClassC.Columns(2).DataType = GetType(System.Decimal)
                    tblClassC.Columns(3).DataType = GetType(System.Int32)
                    tblClassC.Columns(4).DataType = GetType(System.Decimal)

                ElseIf GlobalVariable1.Pareto_ChkFlag = 2 Then

                    tblClassA.Columns(2).DataType = GetType(System.Decimal)
                    tblClassA.Columns(3).DataType = GetType(System.Decimal)
                    tblClassA.Columns(4).DataType = GetType(System.Decimal)
                    tblClassA.Columns(5).DataType = GetType(System.Decimal)

                    tblClassB.Columns(2).DataType = GetType(System.Decimal)
                    tblClassB.Columns(3).DataType = GetType(System.Decimal)
                    tblClassB.Columns(4).DataType = GetType(System.Decimal)
                    tblClassB.Columns(5).DataType = GetType(System.Decimal)

                    tblClassC.Columns(2).DataType = GetType(System.Decimal)
                    tblClassC.Columns(3).DataType = GetType(System.Decimal)
                    tblClassC.Columns(4).DataType = GetType(System.Decimal)
                    tblClassC.Columns(5).DataType = GetType(System.Decimal)

                ElseIf GlobalVariable1.Pareto_ChkFlag = 3 Then

                    tblClassA.Columns(2).DataType = GetType(System.Decimal)
                    tblClassA.Columns(3).DataType = GetType(System.Decimal)
                    tblClassA.Columns(4).DataType = GetType(System.Decimal)
                    tblClassA.Columns(5).DataType = GetType(System.Decimal)
                    tblClassA.Columns(6).DataType = GetType(System.Decimal)

                    tblClassB.Columns(2).DataType = GetType(System.Decimal)
                    tblClassB.Columns(3).DataType = GetType(System.Decimal)
                    tblClassB.Columns(4).DataType = GetType(System.Decimal)
                    tblClassB.Columns(5).DataType = GetType(System.Decimal)
                    tblClassB.Columns(6).DataType = GetType(System.Decimal)

                    tblClassC.Columns(2).DataType = GetType(System.Decimal)
                    tblClassC.Columns(3).DataType = GetType(System.Decimal)
                    tblClassC.Columns(4).DataType = GetType(System.Decimal)
                    tblClassC.Columns(5).DataType = GetType(System.Decimal)
                    tblClassC.Columns(6).DataType = GetType(System.Decimal)

                End If

                ' Pareto_Temp_Total re-accumulates the column whose running sum fills
                ' CumulativePercentage: column 2, 3 or 4 by flag. ruleCumlowerCnt counts rows at
                ' which the total has reached part 0. rulehiCumCnt counts rows at which it has
                ' reached part 0 plus part 1. A row goes to A while the first counter is at most
                ' 1, so the row that first crosses the A threshold is still class A. Likewise, the
                ' row that first crosses the second threshold stays in B, and every later row goes
                ' to C.
                Dim Pareto_Temp_Total As Decimal = 0
                Dim ruleCumlowerCnt As Integer = 0
                Dim rulehiCumCnt As Integer = 0
                If GlobalVariable1.Pareto_ChkFlag = 1 Then
                    For ic As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        Pareto_Temp_Total += CDec(cDs.Tables(0).Rows(ic).Item(2))
                        ' Comparing the Decimal total with the String part converts the string to
                        ' a number, so a non-numeric part throws. Val, used for the second
                        ' threshold, reads only a leading number and gives 0 for text. With "70 -
                        ' 20 - 10" and values 40, 25, 10, 8, 7, 5, 5, the totals are 40, 65, 75,
                        ' 83, 90, 95, 100. Rows 1 to 3 go to A (75 is the first crossing of 70),
                        ' rows 4 and 5 go to B (90 is the first crossing of 90), and rows 6 and 7
                        ' go to C.
                        If Pareto_Temp_Total >= ReIncrArr(0) Then
                            ruleCumlowerCnt += 1
                            If Pareto_Temp_Total >= Val(ReIncrArr(1)) + Val(ReIncrArr(0)) Then
                                rulehiCumCnt = rulehiCumCnt + 1
                            End If
                        End If
                        ' Each branch copies every cell of the source row, five cells for flag 1,
                        ' into a new row of the chosen class table. Rows keep their source order
                        ' within each class.
                        If ruleCumlowerCnt <= 1 Then
                            Dim RowA As DataRow = tblClassA.NewRow()
                            RowA(0) = cDs.Tables(0).Rows(ic).Item(0)
                            RowA(1) = cDs.Tables(0).Rows(ic).Item(1)
                            RowA(2) = cDs.Tables(0).Rows(ic).Item(2)

                            RowA(3) = cDs.Tables(0).Rows(ic).Item(3)
                            RowA(4) = cDs.Tables(0).Rows(ic).Item(4)
                            tblClassA.Rows.Add(RowA)
                        ElseIf rulehiCumCnt <= 1 Then
                            Dim RowB As DataRow = tblClassB.NewRow()
                            RowB(0) = cDs.Tables(0).Rows(ic).Item(0)
                            RowB(1) = cDs.Tables(0).Rows(ic).Item(1)
                            RowB(2) = cDs.Tables(0).Rows(ic).Item(2)

                            RowB(3) = cDs.Tables(0).Rows(ic).Item(3)
                            RowB(4) = cDs.Tables(0).Rows(ic).Item(4)
                            tblClassB.Rows.Add(RowB)
                        Else
                            Dim RowC As DataRow = tblClassC.NewRow()
                            RowC(0) = cDs.Tables(0).Rows(ic).Item(0)
                            RowC(1) = cDs.Tables(0).Rows(ic).Item(1)
                            RowC(2) = cDs.Tables(0).Rows(ic).Item(2)

                            RowC(3) = cDs.Tables(0).Rows(ic).Item(3)
                            RowC(4) = cDs.Tables(0).Rows(ic).Item(4)
                            tblClassC.Rows.Add(RowC)
                        End If
                    Next
                ElseIf GlobalVariable1.Pareto_ChkFlag = 2 Then
                    ' Same counting rule as flag 1, with column 3 as the accumulated value and six
                    ' cells copied per row.
                    For ic As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        Pareto_Temp_Total += CDec(cDs.Tables(0).Rows(ic).Item(3))
                        If Pareto_Temp_Total >= ReIncrArr(0) Then
                            ruleCumlowerCnt += 1
                            If Pareto_Temp_Total >= Val(ReIncrArr(1)) + Val(ReIncrArr(0)) Then
                                rulehiCumCnt = rulehiCumCnt + 1
                            End If
                        End If
                        If ruleCumlowerCnt <= 1 Then
                            Dim RowA As DataRow = tblClassA.NewRow()
                            RowA(0) = cDs.Tables(0).Rows(ic).Item(0)
                            RowA(1) = cDs.Tables(0).Rows(ic).Item(1)
                            RowA(2) = cDs.Tables(0).Rows(ic).Item(2)
                            RowA(3) = cDs.Tables(0).Rows(ic).Item(3)

                            RowA(4) = cDs.Tables(0).Rows(ic).Item(4)
                            RowA(5) = cDs.Tables(0).Rows(ic).Item(5)
                            tblClassA.Rows.Add(RowA)
                        ElseIf rulehiCumCnt <= 1 Then
                            Dim RowB As DataRow = tblClassB.NewRow()
                            RowB(0) = cDs.Tables(0).Rows(ic).Item(0)
                            RowB(1) = cDs.Tables(0).Rows(ic).Item(1)
                            RowB(2) = cDs.Tables(0).Rows(ic).Item(2)
                            RowB(3) = cDs.Tables(0).Rows(ic).Item(3)
                            RowB(4) = cDs.Tables(0).Rows(ic).Item(4)
                            RowB(5) = cDs.Tables(0).Rows(ic).Item(5)
                            tblClassB.Rows.Add(RowB)
                        Else
                            Dim RowC As DataRow = tblClassC.NewRow()
                            RowC(0) = cDs.Tables(0).Rows(ic).Item(0)
                            RowC(1) = cDs.Tables(0).Rows(ic).Item(1)
                            RowC(2) = cDs.Tables(0).Rows(ic).Item(2)
                            RowC(3) = cDs.Tables(0).Rows(ic).Item(3)
                            RowC(4) = cDs.Tables(0).Rows(ic).Item(4)
                            RowC(5) = cDs.Tables(0).Rows(ic).Item(5)
                            tblClassC.Rows.Add(RowC)
                        End If
                    Next
                ElseIf GlobalVariable1.Pareto_ChkFlag = 3 Then
                    ' Same counting rule again, with column 4 as the accumulated value and seven
                    ' cells copied per row.
                    For ic As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        Pareto_Temp_Total += CDec(cDs.Tables(0).Rows(ic).Item(4))
                        If Pareto_Temp_Total >= ReIncrArr(0) Then
                            ruleCumlowerCnt += 1
                            If Pareto_Temp_Total >= Val(ReIncrArr(1)) + Val(ReIncrArr(0)) Then
                                rulehiCumCnt = rulehiCumCnt + 1
                            End If
                        End If
                        If ruleCumlowerCnt <= 1 Then
                            Dim RowA As DataRow = tblClassA.NewRow()
                            RowA(0) = cDs.Tables(0).Rows(ic).Item(0)
                            RowA(1) = cDs.Tables(0).Rows(ic).Item(1)
                            RowA(2) = cDs.Tables(0).Rows(ic).Item(2)
                            RowA(3) = cDs.Tables(0).Rows(ic).Item(3)
                            RowA(4) = cDs.Tables(0).Rows(ic).Item(4)
                            RowA(5) = cDs.Tables(0).Rows(ic).Item(5)
                            RowA(6) = cDs.Tables(0).Rows(ic).Item(6)

                            tblClassA.Rows.Add(RowA)
                        ElseIf rulehiCumCnt <= 1 Then
                            Dim RowB As DataRow = tblClassB.NewRow()
                            RowB(0) = cDs.Tables(0).Rows(ic).Item(0)
                            RowB(1) = cDs.Tables(0).Rows(ic).Item(1)
                            RowB(2) = cDs.Tables(0).Rows(ic).Item(2)
                            RowB(3) = cDs.Tables(0).Rows(ic).Item(3)
                            RowB(4) = cDs.Tables(0).Rows(ic).Item(4)
                            RowB(5) = cDs.Tables(0).Rows(ic).Item(5)
                            RowB(6) = cDs.Tables(0).Rows(ic).Item(6)
                            tblClassB.Rows.Add(RowB)
                        Else
                            Dim RowC As DataRow = tblClassC.NewRow()
                            RowC(0) = cDs.Tables(0).Rows(ic).Item(0)
                            RowC(1) = cDs.Tables(0).Rows(ic).Item(1)
                            RowC(2) = cDs.Tables(0).Rows(ic).Item(2)
                            RowC(3) = cDs.Tables(0).Rows(ic).Item(3)
                            RowC(4) = cDs.Tables(0).Rows(ic).Item(4)
                            RowC(5) = cDs.Tables(0).Rows(ic).Item(5)
                            RowC(6) = cDs.Tables(0).Rows(ic).Item(6)
                            tblClassC.Rows.Add(RowC)
                        End If
                    Next
                End If
            Catch ex As Exception
                ' The exception is rethrown unchanged, so a failure while building the class
                ' tables reaches the outer handler. That handler restores the Excel settings and
                ' shows the message.
                Throw
            End Try

            ' Ends the calculation progress bar before any of the exits below: background logging,
            ' the dialog or the export.
            EndProgressBar()

            Try
                ' The class tables are also stored in the shared ABC_cDs1, ABC_cDs2 and ABC_cDs3,
                ' one table per set. New sets are created on every run, so sets from an earlier
                ' run are replaced rather than added to.
                ABC_cDs1 = New DataSet()
                ABC_cDs2 = New DataSet()
                ABC_cDs3 = New DataSet()
                ABC_cDs1.Tables.Add(tblClassA)
                ABC_cDs2.Tables.Add(tblClassB)
                ABC_cDs3.Tables.Add(tblClassC)
            Catch ex As Exception

            End Try

            ' The grid view is emptied only when the server component is active and also working
            ' in the background.
            If (Svr_sCAAT_Active) Then
                If (Svr_sCAAT_Work_In_Background) Then
                    Empty_Gridview_on_page_Load()
                End If
            End If

            ' In background mode the method records GFName in temp_GFunName, logs through
            ' AddTo_TemplateLog(1) and returns. No form or export is produced.
            If (Svr_sCAAT_Work_In_Background) Then
                temp_GFunName = GFName
                AddTo_TemplateLog(1)
                Exit Sub
            End If


            ' When TrendLineStatus is True, the method ends after the calculation; the class
            ' tables are then reachable only through ABC_cDs1 to ABC_cDs3.
            If TrendLineStatus = False Then

                ' The form is set up the same way for both outputs. The dialog path shows it,
                ' while the Excel path calls ExportToExcel on it without showing it.
                Dim Result_Form_ As New Frm_ABCAnalysisResult

                ' With part 0 "70" and the value above, the label reads "ABC Analysis - 70% Value
                ' : 1750". Rule1 and Rule2 are CInt of the trimmed parts. A fractional part such
                ' as "70.5" rounds to even, giving 70, and a non-numeric part throws to the outer
                ' Catch.
                Result_Form_.Lbl_Parato1.Text = "ABC Analysis - " + ReIncrArr(0) + "% Value : " & ABC_CumValue
                Result_Form_.ChkFlag = Pareto_ChkFlag
                Result_Form_.DisplayType = gRePeriodType
                Result_Form_.Rule1 = CInt(ReIncrArr(0))
                Result_Form_.Rule2 = CInt(ReIncrArr(1))

                Result_Form_.DataGridView1.DataSource = Nothing
                Result_Form_.DataGridView2.DataSource = Nothing
                Result_Form_.DataGridView3.DataSource = Nothing
                Result_Form_.DataGridView4.DataSource = Nothing

                ' Tabs 0 to 2 show classes A, B and C, and tab 3 shows the whole cDs table with
                ' its cumulative columns. DefaultView is a view over the table itself, so the
                ' grids display the same tables that are stored in ABC_cDs1 to ABC_cDs3.
                Result_Form_.DataGridView1.DataSource = tblClassA.DefaultView
                Result_Form_.DataGridView2.DataSource = tblClassB.DefaultView
                Result_Form_.DataGridView3.DataSource = tblClassC.DefaultView
                Result_Form_.DataGridView4.DataSource = cDs.Tables(0).DefaultView

                ' Tab titles use the raw trimmed parts, for example "ABC-70", "ABC-20" and
                ' "ABC-10".
                Result_Form_.TabControl1.TabPages(0).Text = "ABC-" + ReIncrArr(0)
                Result_Form_.TabControl1.TabPages(1).Text = "ABC-" + ReIncrArr(1)
                Result_Form_.TabControl1.TabPages(2).Text = "ABC-" + ReIncrArr(2)
                Result_Form_.TabControl1.TabPages(3).Text = "All"


                ' Under Option Compare Text, this test and the other string tests below ignore
                ' case, so "resultform" also matches. ShowDialog blocks until the user closes the
                ' form, which is then disposed. Any Result_Form value other than these two ends
                ' the method with nothing shown or exported.
                If Result_Form = "ResultForm" Then
                    Result_Form_.ShowDialog()
                    Result_Form_.Dispose()
                ElseIf Result_Form = "ExcelSheet" Then

                    ' The active workbook's name is captured before the export so it can be
                    ' reactivated by name after the copied sheets are saved as a new workbook.
                    ' Both sheet-name lists are cleared here, so the names read after
                    ' ExportToExcel are only those added during this run.
                    Dim ActiveWb As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                    AryClassifyFld.Clear()
                    AryClassifyDel.Clear()

                    ' Both settings are restored at the end of the export path, and an
                    ' exception from ExportToExcel goes to the outer Catch, which restores them.
                    ' With alerts off, the SaveAs and the sheet deletions below run without
                    ' prompting.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    ' GroupByStatus is a string compared with "True". Group-by validation runs
                    ' only when grouping is on and gReGroupBy holds a value; otherwise the empty
                    ' branch skips it.
                    If GroupByStatus = "True" Then
                        If gReGroupBy = Nothing Then
                        Else
                            Result_Form_.GroupByValidation()
                        End If
                    End If

                    ' The form is disposed immediately after exporting, before the sheet lists are
                    ' used.
                    Result_Form_.ExportToExcel()
                    Result_Form_.Dispose()

                    Try

                        ' Only a "New" target triggers the copy, save and delete steps. For any
                        ' other WB_Status the method goes straight to restoring the progress bar
                        ' and Excel settings.
                        If WB_Status = "New" Then
                            ' The target file is WB_Location plus a backslash, followed by WB_Name
                            ' with ".xlsx" appended. The sheet count comes from AryClassifyFld as
                            ' it stands after the export.
                            Dim ExleSheetLocTst As String = WB_Location + "\"
                            Dim ExleSheetNametst As String = WB_Name + ".xlsx"
                            Dim ExportfinalCntclfy As Integer = 0

                            ExportfinalCntclfy = AryClassifyFld.Count

                            ' Only 1 to 15 sheet names are handled. With 0 or more than 15 names
                            ' nothing is copied or saved.
                            Select Case ExportfinalCntclfy
                                ' Each case selects the first N named sheets together, activates
                                ' the first one and copies the group. Sheets(...).Copy without a
                                ' destination creates a new workbook holding the copies, and that
                                ' new workbook becomes the active one that SaveAs writes below.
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
                                    ' Exit Try leaves the inner Try block, so the save, the sheet
                                    ' deletions and the final activation are all skipped.
                                    Exit Try
                            End Select
                            ' ChDir makes the target folder the current directory, although SaveAs
                            ' also receives the full path. xlOpenXMLWorkbook matches the .xlsx
                            ' extension, the False argument turns off a backup copy, and
                            ' xlNoChange keeps the access mode.
                            ChDir(ExleSheetLocTst)
                            CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel.Workbook).SaveAs(ExleSheetLocTst + ExleSheetNametst,
                                                                                                Excel.XlFileFormat.xlOpenXMLWorkbook, Type.Missing, Type.Missing, Type.Missing, False, Excel.XlSaveAsAccessMode.xlNoChange, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)

                            ' Switching back to the workbook captured before the export makes the
                            ' deletions below act on that workbook, not on the newly saved copy.
                            Globals.ThisAddIn.Application.Workbooks(ActiveWb).Activate()

                            ' A sheet name that does not exist throws, and the Catch then reports
                            ' it and skips the remaining deletions and the final activation.
                            For délépro As Integer = 0 To AryClassifyDel.Count - 1
                                Dim DeleteSheetShName As String = Nothing
                                DeleteSheetShName = AryClassifyDel(délépro).ToString
                                ' Alerts are switched off again inside the loop, immediately
                                ' before each delete, so Excel does not ask to confirm the sheet
                                ' removal.
                                Globals.ThisAddIn.Application.DisplayAlerts = False

                                Globals.ThisAddIn.Application.Sheets(DeleteSheetShName).Delete()
                            Next

                            ' After SaveAs, the new workbook is named WB_Name plus ".xlsx", so
                            ' that name brings the saved copy back to the front once the deletions
                            ' are done.
                            Globals.ThisAddIn.Application.Workbooks(ExleSheetNametst).Activate()
                        End If

                    Catch ex As Exception
                        ' Errors in the copy, save or delete steps are shown here and do not reach
                        ' the outer handler, so the restoring lines below still run.
                        MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                    ' Every Excel-path outcome that reaches this point ends the progress bar and
                    ' turns alerts and screen updating back on before returning.
                    EndProgressBar()

                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' Any failure that reaches here restores the host settings, ends with EndPrb and shows the message.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            ' The failure path ends the progress bar through EndPrb, while the normal paths above
            ' use EndProgressBar.
            EndPrb()
            MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
