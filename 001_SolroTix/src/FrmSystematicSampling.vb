' Collects systematic sampling settings for the rows counted in GlobalVariable1.gCFTotalRows:
' either a fixed selection interval or a number of records to pick, plus the fields to return and
' an optional filter or sc_no range. buttonOK checks the inputs in a fixed order, builds the
' bracketed column list and WHERE clause into gRe* globals, and copies them into the ALgRe*
' audit-log globals. It then either records a template or background run, or runs the query
' through the server or local early-binding routine. Results appear in a FrmNavigate window or,
' with Excel sheet output, are exported to sheets that may be moved into a new saved workbook.
' Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports SolroTix.ExtensionMethods

Public Class FrmSystematicSampling
    ''' <summary>
    ''' Name of the new workbook taken from ExcelSheetLoc_WBName; it builds the SaveAs path and is
    ''' used again to reactivate that workbook after the copied sheets are deleted from the source.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active when OK succeeded. It is captured before the export so
    ''' the source can be found by name after Sheets.Copy makes the new workbook active.
    ''' </summary>
    Dim Cp As String = Nothing

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        ' Clearing the modified flag marks the saved template as unchanged. Alerts and screen
        ' updating are switched back on here because the OK path turns them off during Excel
        ' export.
        SolroTix.GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub FrmSystematicSampling_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' All three branches assign the same text, so QuickTip is "Interval" whatever product mode
        ' is selected.
        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            GlobalVariable1.QuickTip = "Interval"
        ElseIf GlobalVariable1.SCAAT_SelectState = True Then
            GlobalVariable1.QuickTip = "Interval"
        Else
            GlobalVariable1.QuickTip = "Interval"
        End If
        Try

            ' The record bounds start at 1 and gCFTotalRows, and the Maximum settings stop either
            ' bound from going past the row count. For example, 250 rows gives a default range of
            ' 1 to 250.
            Call GlobalVariable1.Stylize(Me)
            radioInterval.Checked = True
            lblTotal.Text = GlobalVariable1.gCFTotalRows
            txtResultEndingRecordNumber.Maximum = GlobalVariable1.gCFTotalRows
            txtResultStartingRecordNumber.Maximum = GlobalVariable1.gCFTotalRows
            Dim value1 As Integer = 1
            Dim value5 As Integer = GlobalVariable1.gCFTotalRows
            txtResultStartingRecordNumber.Text = value1
            txtResultEndingRecordNumber.Text = value5

            lblTotal.Text = GlobalVariable1.gCFTotalRows

            lstAvlFlds.Items.Clear()
            ' When the full and ordered field lists have the same count, the ordered list is used
            ' so columns appear in their saved order; otherwise every field from gCFAllFields is
            ' listed.
            If GlobalVariable1.gCFAllFields.Count = GlobalVariable1.gCFOrderFields.Count Then
                For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    Me.lstAvlFlds.Items.Add(GlobalVariable1.gCFOrderFields(i))
                Next
            Else
                For i As Integer = 0 To GlobalVariable1.gCFAllFields.Count - 1
                    Me.lstAvlFlds.Items.Add(GlobalVariable1.gCFAllFields(i))
                Next
            End If
        Catch ex As Exception
        End Try
        ' These lines sit outside the Try, so every field starts checked even if filling the list
        ' failed partway. Setting ChkSelectAll raises its CheckedChanged handler when the box
        ' changes state, which selects all again.
        Call GlobalVariable1.SelectAll(lstAvlFlds)
        Me.ChkSelectAll.Checked = True
    End Sub

    Private Sub lblTotal_Click(sender As Object, e As EventArgs) Handles lblTotal.Click

    End Sub

    ''' <summary>
    ''' This handler and radioRecords_CheckedChanged swap which input and label are visible, and
    ''' buttonOK reads the input that matches the checked button.
    ''' </summary>
    Private Sub radioInterval_CheckedChanged(sender As Object, e As EventArgs) Handles radioInterval.CheckedChanged
        txtResultTotalInterval.Enabled = False
        lblRecordsPick.Enabled = False
        txtResultTotalInterval.Visible = False
        lblRecordsPick.Visible = False
        txtResultSelectionInterval.Visible = True
        txtResultSelectionInterval.Enabled = True
        lblSelectInterval.Visible = True
        lblSelectInterval.Enabled = True
    End Sub

    Private Sub radioRecords_CheckedChanged(sender As Object, e As EventArgs) Handles radioRecords.CheckedChanged
        txtResultSelectionInterval.Enabled = False
        lblSelectInterval.Enabled = False
        txtResultSelectionInterval.Visible = False
        lblSelectInterval.Visible = False

        txtResultTotalInterval.Enabled = True
        txtResultTotalInterval.Visible = True
        lblRecordsPick.Visible = True
        lblRecordsPick.Enabled = True
    End Sub

    Private Sub txtResultStartingRecordNumber_TextChanged(sender As Object, e As EventArgs)
        ' Any non-numeric text, even one stray letter, wipes the whole box. Empty text is not
        ' numeric either, but setting it to empty again does not change the text, so the handler
        ' does not loop.
        If IsNumeric(txtResultStartingRecordNumber.Text) Then
        Else
            txtResultStartingRecordNumber.Text = ""
        End If
    End Sub

    Private Sub txtResultEndingRecordNumber_TextChanged(sender As Object, e As EventArgs)
        If IsNumeric(txtResultEndingRecordNumber.Text) Then
        Else
            txtResultEndingRecordNumber.Text = ""
        End If
    End Sub

    Private Sub txtResultSelectionInterval_TextChanged(sender As Object, e As EventArgs) Handles txtResultSelectionInterval.TextChanged
        ' Same rule as the record-number boxes: non-numeric text is cleared, so buttonOK sees
        ' either a numeric string or an empty box.
        If IsNumeric(txtResultSelectionInterval.Text) Then
        Else
            txtResultSelectionInterval.Text = ""
        End If
    End Sub

    Private Sub txtResultTotalInterval_TextChanged(sender As Object, e As EventArgs) Handles txtResultTotalInterval.TextChanged
        If IsNumeric(txtResultTotalInterval.Text) Then
        Else
            txtResultTotalInterval.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Each validation failure shows a message and leaves through Exit Sub. Resetting DialogResult
    ''' to None keeps a modally shown form from closing, so the user can correct the input.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Dim itemChecked As Integer
        Try
            ' When a saved template is being updated, its selected row is deleted and the modified
            ' flag set before the new settings are generated; any error there is ignored.
            If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                GlobalVariable1.Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try
        ErrorProvider1.Clear()

        ' The globals are cleared and gReMaxVal is reset to Nothing so the column list below is
        ' built from scratch. VB treats Nothing as an empty string when concatenating.
        Call GlobalVariable1.EmptyGlobalVariables()

        GlobalVariable1.gReActualcond = Nothing
        GlobalVariable1.gReMaxVal = Nothing
        ' The start and end boxes are checked first, before the output location and the
        ' mode-specific inputs.
        If txtResultStartingRecordNumber.Text = Nothing Then
            MessageBox.Show("Please Ensure that starting Record number is not empty", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        If txtResultEndingRecordNumber.Text = Nothing Then
            MessageBox.Show("Please Ensure that Ending Record number is not empty", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' These checks apply only when Excel sheet output targets a new workbook. Both location
        ' and name must be present because they are joined to form the SaveAs path later.
        If Rb_ExcelSheet.Checked = True Then
            If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                If GlobalVariable1.ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If GlobalVariable1.ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
        Dim firstField As String
        Dim secondField As String
        If radioInterval.Checked = True Then
            ' Whitespace-only text counts as empty through Len(Trim(...)), so blanks set the error
            ' icon on the box as well as showing a message.
            If txtResultSelectionInterval.Text = Nothing Or Len(Trim(txtResultSelectionInterval.Text)) = 0 Then
                ErrorProvider1.SetError(Me.txtResultSelectionInterval, "Please Ensure that Interval is not empty")
                MessageBox.Show("Please Ensure that Interval is not empty", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' VB converts the text to a number for this comparison. With 100 rows, an interval of
            ' 150 is rejected while 100 is accepted.
            If txtResultSelectionInterval.Text > GlobalVariable1.gCFTotalRows Then
                ErrorProvider1.SetError(Me.txtResultSelectionInterval, "Please Ensure that Interval is less than the maximum records")
                MessageBox.Show("Please Ensure that Interval is less than the maximum records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' Zero and negative values such as "0" or "-3" are rejected only after the upper-bound
            ' check has passed.
            If CInt(txtResultSelectionInterval.Text) <= 0 Then
                ErrorProvider1.SetError(Me.txtResultSelectionInterval, "Please Ensure that selection intervel is greater than zero")
                MessageBox.Show("Please Ensure that selection intervel is greater than zero", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            firstField = txtResultSelectionInterval.Text.ToString
            ' gReFirstFld holds the interval minus one, so an interval of 5 stores 4.
            GlobalVariable1.gReFirstFld = firstField - 1
        ElseIf radioRecords.Checked Then
            ' Records mode repeats the same three checks, empty, above gCFTotalRows and not
            ' positive, against txtResultTotalInterval.
            If txtResultTotalInterval.Text = Nothing Or Len(Trim(txtResultTotalInterval.Text)) = 0 Then
                ErrorProvider1.SetError(Me.txtResultTotalInterval, "Please Ensure that number of records is not empty")
                MessageBox.Show("Please Ensure that number of records is not empty", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            If txtResultTotalInterval.Text > GlobalVariable1.gCFTotalRows Then
                ErrorProvider1.SetError(Me.txtResultTotalInterval, "Please Ensure that no of records is less than maximum records")
                MessageBox.Show("Please Ensure that no of records is less than maximum records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            If CInt(txtResultTotalInterval.Text) <= 0 Then
                ErrorProvider1.SetError(Me.txtResultTotalInterval, "Please Ensure that no of records is greater than zero")
                MessageBox.Show("Please Ensure that number of records is greater than zero", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            secondField = txtResultSelectionInterval.Text.ToString
            ' In records mode the step is derived as rows divided by records wanted, rounded down.
            ' For example, 100 rows and 7 records gives Floor(14.28) = 14.
            GlobalVariable1.gReFirstFld = Math.Floor(GlobalVariable1.gCFTotalRows / CDbl(txtResultTotalInterval.Text.ToString))
        End If
        itemChecked = 0
        ' The loop only records whether any item is checked and does not stop at the first one.
        For i1 As Integer = 0 To lstAvlFlds.Items.Count - 1
            If lstAvlFlds.GetItemChecked(i1) Then
                itemChecked = 1

            End If

        Next
        If itemChecked <> 1 Then
            MessageBox.Show("No fields selected to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' Builds gReMaxVal as a comma-separated list of bracketed columns. In server mode, date
        ' fields listed in gCFDate get an alias and sl_no is left out. In local mode, CompPriFlds
        ' decides whether a field is wrapped in Format(...,"dd/mm/yyyy") with an alias. For
        ' example, local mode with Amount and a date field InvDate checked gives
        ' [Amount],Format([InvDate],"dd/mm/yyyy") as [InvDate] ,
        For i As Integer = 0 To (lstAvlFlds.Items.Count - 1)
            If lstAvlFlds.GetItemChecked(i) Then
                If Server_Connection.Svr_sCAAT_Active = True Then
                    If GlobalVariable1.gCFDate.Contains(lstAvlFlds.Items(i).ToString) Then
                        GlobalVariable1.gReMaxVal = GlobalVariable1.gReMaxVal & "[" & lstAvlFlds.Items(i).ToString & "]" & " as [" & lstAvlFlds.Items(i).ToString & "]" & " ,"
                    Else
                        ' Because of Option Compare Text, this matches sl_no in any letter case.
                        If lstAvlFlds.Items(i).ToString <> "sl_no" Then
                            GlobalVariable1.gReMaxVal = GlobalVariable1.gReMaxVal & "[" & lstAvlFlds.Items(i).ToString & "],"
                        End If
                    End If

                ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                    ' The CompPriFlds lookup is keyed by the list item's text, so the field names
                    ' shown must match its keys.
                    If GlobalVariable1.CompPriFlds(lstAvlFlds.Items(i).ToString) = "Date" Then
                        GlobalVariable1.gReMaxVal = GlobalVariable1.gReMaxVal & "Format([" & lstAvlFlds.Items(i).ToString & "]," & CStr(Chr(34)) & "dd/mm/yyyy" & CStr(Chr(34)) & ")" & " as [" & lstAvlFlds.Items(i).ToString & "]" & " ,"
                    Else
                        GlobalVariable1.gReMaxVal = GlobalVariable1.gReMaxVal & "[" & lstAvlFlds.Items(i).ToString & "],"
                    End If
                End If
            End If

        Next i
        ' gReMaxVal is still Nothing when, for example, sl_no was the only checked field in server
        ' mode, since that column is skipped.
        If GlobalVariable1.gReMaxVal Is Nothing Then
            MessageBox.Show("No fields selected to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' Only trailing comma characters are removed. A list ending in an aliased date column
        ' keeps the space that came before its comma.
        GlobalVariable1.gReMaxVal = GlobalVariable1.gReMaxVal.TrimEnd(CChar(","))

        ' The four branches combine the filter text with the sc_no range. All rows with no filter
        ' gives no WHERE clause. OptRange from 1 to 50 with no filter gives WHERE sc_no BETWEEN 1
        ' AND 50, and a filter is placed before it with AND. If neither option is checked,
        ' gReActualcond stays Nothing.
        If (OptAll.Checked = True) And (Trim(txtCondition.Text) = Nothing) Then
            GlobalVariable1.gReCondtoDisp = Nothing
            GlobalVariable1.gReActualcond = Nothing
        ElseIf (OptAll.Checked = True) And (Trim(txtCondition.Text) <> Nothing) Then
            GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
            GlobalVariable1.gReActualcond = (" WHERE ") & (Trim(txtCondition.Text))
        ElseIf (OptRange.Checked = True) And (Trim(txtCondition.Text) = Nothing) Then
            GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
            GlobalVariable1.gReActualcond = " WHERE " & " sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        ElseIf (OptRange.Checked = True) And (Trim(txtCondition.Text) <> Nothing) Then
            GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
            GlobalVariable1.gReActualcond = (" WHERE ") & (Trim(txtCondition.Text)) & " AND " & " sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        End If
        Try
            ' Both raw inputs are stored whatever the mode; gReIncrVal records which mode applies,
            ' "Yes" for interval and "No" for record count.
            GlobalVariable1.gReMinVal = txtResultSelectionInterval.Text
            GlobalVariable1.gReSecFld = txtResultTotalInterval.Text
            If radioInterval.Checked = True Then
                GlobalVariable1.gReIncrVal = "Yes"
            Else
                GlobalVariable1.gReIncrVal = "No"
            End If
            GlobalVariable1.GFName = "SystematicSampling"
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ' Closing does not end this handler; the query, the export and any results window
            ' below still run after the form is gone.
            Me.Close()
            ' The audit-log copies are taken after EmptyAuditLogVariables, so they hold only this
            ' run's values, including the range and period globals this form does not set itself.
            GlobalVariable1.EmptyAuditLogVariables()
            GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
            GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
            GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
            GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
            GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
            GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
            GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
            GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
            GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
            GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
            GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
            GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
            GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld
            'remember the source workbook for inbuilt templates
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' Background modes empty the grid first: always for server background work, and for a
            ' trend-line run only when it is not a template run.
            If Server_Connection.Svr_sCAAT_Active = True Then
                If Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                    GlobalVariable1.Empty_Gridview_on_page_Load()
                End If
            End If
            If GlobalVariable1.BG_TrendLine_Status = "Yes" And GlobalVariable1.eCTemp <> "Yes" Then
                GlobalVariable1.Empty_Gridview_on_page_Load()
            End If

            ' Template, trend-line and server background runs are recorded through
            ' AddTo_TemplateLog instead of being run and shown here.
            If GlobalVariable1.eCTemp = "Yes" Or GlobalVariable1.BG_TrendLine_Status = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                GlobalVariable1.gReReRunStatus = False
                GlobalVariable1.temp_GFunName = "Sampling- Systematic"
                GlobalVariable1.AddTo_TemplateLog(1)
            Else
                ' frmRes and nwin are the same instance, so classification, export and the dialog
                ' all act on one results form.
                Dim frmRes As New FrmNavigate
                GlobalVariable1.STartProgressBar()
                Dim nwin As FrmNavigate = frmRes
                If Server_Connection.Svr_sCAAT_Active = True Then
                    ' A False return means the query failed, and WINCER_Err_Msg is shown. A True
                    ' return with zero rows in cDs.Tables(0) stops with "No Records Found".
                    If (Server_Connection.FrmResultsEarlyBinding()) Then
                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        ' Excel sheet output exports through the results form and exits without
                        ' showing it. Alerts and screen updating are off during the export and are
                        ' turned back on before Exit Sub.
                        If Rb_ExcelSheet.Checked = True Then
                            GlobalVariable1.AryClassifyFld.Clear()
                            GlobalVariable1.AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            frmRes.LoadClassify()
                            'code for new workbook location coding 
                            frmRes.ExportToExcel()
                            Try
                                'copy the result sheets to a new workbook
                                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                    Dim strLoc As String = GlobalVariable1.ExcelSheetLoc_WBLocation
                                    NewFileName = GlobalVariable1.ExcelSheetLoc_WBName
                                    ' Only one or two result sheets named in AryClassifyFld are
                                    ' handled. Sheets(...).Copy with no target creates a new
                                    ' workbook, which becomes active and is saved as strLoc &
                                    ' NewFileName, so the location must already end with a path
                                    ' separator.
                                    Dim hp_sheets As Integer = Nothing
                                    hp_sheets = GlobalVariable1.AryClassifyFld.Count
                                    Select Case hp_sheets
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Copy()
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Copy()
                                    End Select
                                    ChDir(strLoc)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(strLoc & NewFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                                End If
                            Catch exx As Exception
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show(exx.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' A copy or save failure skips the sheet deletion and jumps to
                                ' tahi to restore the Excel settings.
                                GoTo tahi
                            End Try
                            Try
                                'delete the copied sheets from the source workbook
                                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                    ' The source workbook is reactivated by the name saved in Cp.
                                    ' Each sheet listed in AryClassifyDel is then deleted with
                                    ' alerts off so Excel asks no confirmation, and any error is
                                    ' ignored.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For i As Integer = 0 To (GlobalVariable1.AryClassifyDel.Count - 1)
                                        Dim strsheet As String = Nothing
                                        strsheet = GlobalVariable1.AryClassifyDel(i).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(strsheet).Delete()
                                    Next
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                End If
                            Catch ex As Exception
                            End Try

                            GlobalVariable1.EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GlobalVariable1.EndProgressBar()
                        Exit Sub
                    End If
                    'Added as part of Audit Log
                    Server_Connection.AddToAuditLog_sCAAT(GlobalVariable1.cDs.Tables(0).Rows.Count)
                    'End Added as part of Audit Log
                ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                    ' Local mode mirrors the server branch, except that a harmonised sheet status
                    ' ends the run early through tahi, without checking rows or showing results.
                    If (GlobalVariable1.FrmResultsEarlyBinding()) Then
                        If GlobalVariable1.HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            GoTo tahi
                        End If
                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        If Rb_ExcelSheet.Checked = True Then
                            GlobalVariable1.AryClassifyFld.Clear()
                            GlobalVariable1.AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            frmRes.LoadClassify()
                            'code for new workbook location coding 
                            frmRes.ExportToExcel()
                            Try
                                'copy the result sheets to a new workbook
                                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                    Dim strLoc As String = GlobalVariable1.ExcelSheetLoc_WBLocation
                                    NewFileName = GlobalVariable1.ExcelSheetLoc_WBName
                                    Dim hp_sheets As Integer = Nothing
                                    hp_sheets = GlobalVariable1.AryClassifyFld.Count
                                    Select Case hp_sheets
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Copy()
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Copy()
                                    End Select
                                    ChDir(strLoc)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(strLoc & NewFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                                End If
                            Catch exx As Exception
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show(exx.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo tahi
                            End Try
                            Try
                                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For i As Integer = 0 To (GlobalVariable1.AryClassifyDel.Count - 1)
                                        Dim strsheet As String = Nothing
                                        strsheet = GlobalVariable1.AryClassifyDel(i).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(strsheet).Delete()
                                    Next
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                End If
                            Catch ex As Exception
                            End Try
                            GlobalVariable1.EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GlobalVariable1.EndProgressBar()
                        Exit Sub
                    End If
                    'Added as part of Audit Log
                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                    'End Added as part of Audit Log
                End If
                ' This point is reached only for result-form output, after the audit-log entry.
                ' ShowDialog blocks until the user closes the results, and the form is then
                ' disposed.
                GlobalVariable1.EndProgressBar()
                frmRes.DataGridView1.DoubleBuffered(True)
                nwin.ShowDialog()
                nwin.Dispose()
                nwin = Nothing
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GlobalVariable1.EndProgressBar()
            End If


        Catch ex As Exception
            ' Any unexpected error closes the form and shows WINCER_Err_Msg rather than the
            ' exception text, then falls through to tahi.
            Me.Close()

            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            GlobalVariable1.EndProgressBar()
            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        End Try
' tahi restores Excel alerts, screen updating and the cursor. Paths that leave by Exit Sub skip
' it, so those paths must restore the settings themselves.
tahi:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonHelp.Click

        ' The help topic depends on server mode. In local mode, the Pro selection picks a
        ' different help file for the same topic.
        If Server_Connection.Svr_sCAAT_Active = True Then
            System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.sCAAT_gReHelpFile, HelpNavigator.Topic, "Interval.html")
        ElseIf Server_Connection.Svr_sCAAT_Active = False Then
            If (GlobalVariable1.eCAAT_Pro_SelectState) Then
                System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "ByInterval.html")
            Else
                System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "ByInterval.html")
            End If
        Else

        End If

    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        ' The range bounds are disabled but not cleared, and buttonOK ignores them unless OptRange
        ' is checked.
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        ' The bounds are enabled and reset to the full span, 1 to gCFTotalRows, each time this
        ' button's checked state changes.
        txtFrom.Enabled = True
        txtTo.Enabled = True

        txtFrom.Maximum = CDec(GlobalVariable1.gCFTotalRows)
        txtFrom.Text = 1
        txtTo.Maximum = CDec(GlobalVariable1.gCFTotalRows)
        txtTo.Text = GlobalVariable1.gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        ' The filter dialog's expression is read from gSoAPAnalyticalFilter after ShowDialog
        ' returns and before Dispose. The text box is overwritten however the dialog was closed.
        Dim objAuditselect As New FrmAnaliticalFilter
        objAuditselect.ShowDialog()
        txtCondition.Text = GlobalVariable1.gSoAPAnalyticalFilter
        objAuditselect.Dispose()
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelectAll.CheckedChanged
        ' Checking or unchecking the box applies to every field in lstAvlFlds.
        If ChkSelectAll.Checked Then
            GlobalVariable1.SelectAll(lstAvlFlds)
        Else
            GlobalVariable1.UnSelectAll(lstAvlFlds)
        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' Checking Excel sheet output opens the location dialog. buttonOK later validates the
        ' ExcelSheetLoc_* globals when a new workbook is requested.
        If Me.Rb_ExcelSheet.Checked = True Then
            Dim objlocationselection As New Frm_ExcelSheet_Location
            objlocationselection.ShowDialog()
            objlocationselection.Dispose()
        ElseIf Me.Rb_ResultForm.Checked = True Then

        Else

        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip window once its modal display ends.
        Using obj As New Frm_TipOftheDay
            obj.ShowDialog()
        End Using
    End Sub
End Class
