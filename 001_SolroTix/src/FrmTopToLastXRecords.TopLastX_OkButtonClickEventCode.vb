' Handles the OK click of the Top/Last X dialog. It copies the dialog's choices into shared global
' fields (ranked field, row limit, field list, group-by fields, WHERE condition) and snapshots
' them into the AL-prefixed copies used for logging. It then closes the form and calls
' FrmResultsEarlyBinding, after which it reads cDs. From there the result goes to a direct Excel
' export, a trendline, a 3D pivot report or the FrmNavigate dialog. The checkbox and radio
' handlers keep the 3D option hidden when Top and Bottom are both ticked, and prefill the count
' box.
Option Compare Text
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods
Imports WINCER_PF
Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    Private Sub TopLastX_OkButtonClickEventCode()
        Try
            ' Square brackets quote the field name as an identifier, so names with spaces or
            ' reserved words stay valid in an expression.
            gReFirstFld = "[" & ListBoxValues.SelectedItem & "]"

            Try
                If Rb_Records.Checked Then
                    ' Records mode takes the typed count as is, while percentage mode turns it
                    ' into a row count. For example, 25 percent of 1000 rows gives 250, and 10
                    ' percent of 15 rows gives 1.5, which CInt rounds to 2. Non-numeric text
                    ' throws, the empty Catch swallows it, and gReMaxVal keeps its previous value.
                    gReMaxVal = TxtRecords.Text
                ElseIf Rb_Percentage.Checked Then
                    Dim sRowCount As Integer = CInt(TxtRecords.Text)
                    Dim total_no_records As Double = (sRowCount * gCFTotalRows) / 100
                    Dim GReMaxVal1 As Integer = CInt(total_no_records)
                    gReMaxVal = GReMaxVal1
                End If
            Catch ex As Exception
            End Try

            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            gReTblNo = gCurrentFileNo

            ' Builds a comma-separated list of all field names and then strips the final comma. If
            ' the list ends up empty, Substring(0, -1) throws and the outer Catch closes the form
            ' with the error message.
            For i = 0 To gCFAllFields.Count - 1
                gReSecFld = gReSecFld & gCFAllFields.Item(i) & ","
            Next
            gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)

            If RadioDetails.Checked = True Then
                gCFTopLastOptions = "Details"
            ElseIf RadioSummary.Checked = True Then
                gCFTopLastOptions = "Summary"
            End If

            Try
                ' With no group-by field selected, SelectedItem is Nothing, and the exception is
                ' swallowed so gReMinVal is left unchanged.
                gReMinVal = (Cbo_GrpByFld.SelectedItem.ToString())
            Catch ex As Exception
            End Try

            Try
                ' Each ticked group-by field is appended to gUpperBound, which is later joined
                ' into AlgUpperBound for the log.
                For j As Integer = 0 To Chlb_GrpBy_Flds.Items.Count - 1
                    If (Chlb_GrpBy_Flds.GetItemChecked(j)) Then
                        gUpperBound.Add(Chlb_GrpBy_Flds.Items.Item(j).ToString())
                    End If
                Next
            Catch ex As Exception
            End Try

            ' In VB a trimmed empty string equals Nothing, so a blank or all-space condition
            ' counts as no condition. There are four cases, All or Range crossed with blank or
            ' filled condition. With condition "amt > 100" and range 1 to 50, the result is "
            ' WHERE amt > 100 AND  sc_no BETWEEN 1 AND 50". If neither option is checked, both
            ' condition globals keep their previous values.
            If OptAll.Checked = True And (Trim(txtCondition.Text) = Nothing) Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing

            ElseIf OptAll.Checked = True And (Trim(txtCondition.Text) <> Nothing) Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text)

            ElseIf OptRange.Checked = True And (Trim(txtCondition.Text) = Nothing) Then
                ' The display text is empty here because the condition is blank; only the sc_no
                ' range filters rows.
                gReCondtoDisp = Trim(txtCondition.Text)

                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

            ElseIf OptRange.Checked = True And (Trim(txtCondition.Text) <> Nothing) Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If
            AddGroupByFieldsPost(lstGrpSelFlds)
            Try
                ' Trailing commas are removed from both group-by strings; the Catch covers a
                ' string that is still Nothing.
                gReGroupByQry = gReGroupByQry.TrimEnd(New Char() {","c})
                gReGroupBy = gReGroupBy.TrimEnd(New Char() {","c})
            Catch ex As Exception

            End Try
            ' gReRngTo is overwritten with TopLastGrpBy after being set from txtTo, so the log
            ' copy below records this later value.
            gReRngTo = TopLastGrpBy
            'Log File purpose
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReIncrVal = gReIncrVal
            ALgReintFld = gReintFld
            ALgRePeriodType = gRePeriodType
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReActualFuncName = "TopLastRecord"
            Try
                ' gLowerBound is joined into one comma-separated string for the log in the same
                ' way as the upper bound.
                For i = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound.Item(i) & ","
                Next
                Try
                    ALgLowerBound = ALgLowerBound.TrimEnd(New Char() {","c})
                Catch ex As Exception
                End Try

                '' FOR AlgUpperBound
                For i = 0 To gUpperBound.Count - 1
                    AlgUpperBound = AlgUpperBound & gUpperBound.Item(i) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(New Char() {","c})
            Catch ex As Exception
            End Try

            GFName = "TopLastRecord"
            Me.Close()
            ' Clears the grid only when the background trendline status is on and eCTemp is not
            ' "Yes".
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Call Empty_Gridview_on_page_Load()
            End If
            Dim frmNavigation As New FrmNavigate

            STartProgressBar()
            With frmNavigation
                ' The query check, the empty-result messages and the audit log run only when
                ' Svr_sCAAT_Active is False; otherwise cDs is used as it stands.
                If Svr_sCAAT_Active = False Then
                    If FrmResultsEarlyBinding() = True Then
                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            Exit Sub
                        End If
                        ' With both Top and Bottom ticked, the result is exported straight to a
                        ' sheet and the method returns. This skips the audit log, trendline and
                        ' navigation paths.
                        If Chk_Top.Checked And Chk_Bottom.Checked Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                .LoadClassify()
                                .ExportToExcel()
                                If gReIncrVal = "Top" Then
                                    ' The sheet name depends on gReIncrVal; any other value leaves
                                    ' the exported sheet's name unchanged.
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames("TopX_Records")
                                ElseIf gReIncrVal = "Bottom" Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames("BottomX_Records")
                                End If
                                frmNavigation.Dispose()
                                Exit Sub
                            End If
                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If

                    eCAATFamily_FuncName = "Top / Last X"
                    ' The audit entry records the number of result rows under the "Top / Last X"
                    ' function name.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                End If 'To avoid Audit log for Server sCAAT Classify & IDEA Classify functions

                If TrendLineStatus = True Then
                    ' The table is copied because a DataTable already owned by one DataSet cannot
                    ' be added to another.
                    Dim cloned_DT = cDs.Tables(0).Copy()
                    cDs = New DataSet
                    Dim dtTrendCDS As DataTable
                    If Chk_Count_Occurrence.Checked = True Then
                        ' Keeps rows whose occurrence count exceeds the typed threshold. If no row
                        ' matches, CopyToDataTable throws, and the outer Catch shows the error
                        ' message.
                        dtTrendCDS = cloned_DT.Select("[NumberOfOccurrence]  > " & txt_TrendCondtion.Text).CopyToDataTable()
                    Else
                        dtTrendCDS = cloned_DT
                    End If

                    cDs.Tables().Add(dtTrendCDS)
                End If

                EndProgressBar()
                .DataGridView1.DoubleBuffered(True)
                If TrendLineStatus = True Then
                    ' form trendline
                    processThread.Show("Extracting data...Please wait.")
                    ' The grid is bound only so that Extract_Result_from_CDs can read from it, and
                    ' it is unbound again afterwards.
                    .DataGridView1.DataSource = cDs.Tables(0)
                    Dim cDsForTL = Extract_Result_from_CDs(.DataGridView1)
                    cDs = New DataSet
                    cDs = cDsForTL.Copy()
                    .DataGridView1.DataSource = Nothing
                    frmNavigation.TrendLIne_Export_Data_From_DataSet(cDs)
                    EndPrb()
                    Try
                        ' An "Empty" extract ends the method after restoring Excel screen updating
                        ' and alerts.
                        If TL_ExtractValue = "Empty" Then
                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End If
                    Catch : End Try

                    processThread.Show("Adding Trendline...Please wait.")
                    ' new trendline logic
                    Try
                        ' Rb_DisplayForm chooses the trendline routine; failures in either routine
                        ' are swallowed so the remaining steps still run.
                        If (Rb_DisplayForm.Checked) Then
                            addTrendlineNewlogic(cDs.Tables(0))
                        Else
                            AddTrendLine()
                        End If
                    Catch exa As Exception
                    End Try
                    If rb_Chart.Checked = True Then
                        AdditionalOptions()
                    Else
                        AdditionalOptions()
                    End If
                    EndPrb()
                    EndProgressBar()

                ElseIf Chk_3DReports.Checked = True Then
                    ''Disable ScreenUpdating so that sheet should not be displayed
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' 3D reports: screen updating stays off while the sheet is exported, EmpCol
                    ' runs, the pivot table is added and the workbook is saved.
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    .LoadClassify()
                    .ExportToExcel()
                    EmpCol()
                    ''Add Pivot Table
                    PivotTableMacro()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Else
                    EndProgressBar()
                    ' Default path: the results are shown in the modal navigation form.
                    frmNavigation.ShowDialog()
                End If 'gStratify 'gTrendLine 
            End With
            frmNavigation.Dispose()
            frmNavigation = Nothing
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            ' Resets the Details/Summary option so the next run starts without it.
            gCFTopLastOptions = Nothing
        Catch ex As Exception
            ' Any unhandled failure closes the form, restores the cursor and shows the generic
            ' WINCER error message.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End Try
    End Sub

    Private Sub Chk_Top_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Top.CheckedChanged
        ' Ticking both directions unchecks and hides the 3D report option; the Bottom handler
        ' below mirrors this so either box keeps the state consistent.
        If Chk_Top.Checked And Chk_Bottom.Checked Then
            Chk_3DReports.Checked = False
            Chk_3DReports.Visible = False
        Else
            Chk_3DReports.Visible = True
        End If
    End Sub

    Private Sub Chk_Bottom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Bottom.CheckedChanged
        If Chk_Bottom.Checked And Chk_Top.Checked Then
            Chk_3DReports.Checked = False
            Chk_3DReports.Visible = False
        Else
            Chk_3DReports.Visible = True
        End If
    End Sub

    Private Sub Rb_Records_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_Records.CheckedChanged
        If Rb_Records.Checked Then
            Lbl_DisplayOptions.Text = "Enter the Number of Records"
            ' Records mode defaults to the total row count, and percentage mode to 100. Either
            ' default therefore selects every row.
            Label5.Text = gCFTotalRows
            TxtRecords.Text = gCFTotalRows
        End If
    End Sub

    Private Sub Rb_Percentage_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_Percentage.CheckedChanged
        If Rb_Percentage.Checked Then
            ' Switching to percentage relabels the prompt and caps the default at 100, which the
            ' OK handler later scales by gCFTotalRows.
            Lbl_DisplayOptions.Text = "Enter the Percentage of Records"
            Label5.Text = "100"
            TxtRecords.Text = "100"
        End If
    End Sub

End Class
