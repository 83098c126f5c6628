' Checks the form's choices for an MVF run, copies them into shared global and audit-log
' variables, then loops over each name in eLambda_WorkbookNames and each name in
' eLambda_WorksheetNames and writes results to Excel. With both result options ticked every sheet
' gets two passes, gReMinVal set to "High" and then to "Low", followed by Load_CombineSheets. With
' one option ticked it gets a single pass using the value chosen during validation. Each pass
' builds a FrmNavigate, calls FrmResultsEarlyBinding, reads the first table of cDs and may export
' to a separate new workbook. Option Compare Text makes the string = comparisons here, such as
' "New_WB", "Yes" and "Low", ignore case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports WINCER_PF

Partial Public Class Frm_MVF
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Validation failures exit before Me.Close at 150, so the form stays open for correction. They
    ''' also skip the closing steps at the end of the method, while the Finally block still turns
    ''' screen updating and alerts back on.
    ''' </summary>
    Private Sub eLambda_MVF_Function()

        ' Resets the shared globals, the error marks and ShtName first, so values from an earlier
        ' run cannot leak into this one.
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        ShtName.Clear()

        ' Screen updating and alerts stay off for the whole run and are turned back on when the
        ' method ends, on every path.
        Try
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False


        ' The save location and workbook name are checked only when output goes to an Excel sheet
        ' and a new workbook is wanted. Because of the ElseIf, only the first missing value is
        ' reported.
        If Rb_ExcelSheet.Checked = True Then

            If ExcelSheetLoc_NewWB = "New_WB" Then

                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            End If

        End If

            ' And evaluates both checks. The message appears only when neither result option is
            ' ticked.
            If Chk_1stMVF.Checked = False And Chk_2ndMVF.Checked = False Then
                MessageBox.Show("Please select at least one Result Option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' ErrorProvider1 marks the combo box beside the control instead of showing a dialog,
            ' and the run stops.
            If Cbo_NumericField.SelectedItem = Nothing Then
                ErrorProvider1.SetError(Cbo_NumericField, "Please Select Numeric Field")
                Exit Sub
            End If

            ' When a trend line is active, a blank condition value stops the run. The colon puts
            ' the error mark and the Exit Sub on the same line.
            If TrendLineStatus = True Then
                If txt_TrConditionVal.Text = "" Then Me.ErrorProvider1.SetError(txt_TrConditionVal, "Please enter the value") : Exit Sub
            End If

            ' Sets the chart placement flags. Worksheet output takes the new-sheet and below-data
            ' choices from their radio buttons, while display-form output forces both of them to
            ' False. If neither placement button is checked, the three flags keep their earlier
            ' values.
            If rb_Chart.Checked = True Then
                If Rb_WorkSheet.Checked = True Then
                    TrendChartDisplayForm = False
                    If rb_newsheet.Checked = True Then
                        TrendChartNewsheet = True
                    Else
                        TrendChartNewsheet = False
                    End If

                    If rb_BelowData.Checked = True Then
                        TrendChartPositionBelow = True
                    Else
                        TrendChartPositionBelow = False
                    End If
                ElseIf Rb_DisplayForm.Checked = True Then
                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False
                End If
            End If


            ' gReMinVal records which result options are ticked. "High_Low" only marks the
            ' two-pass case, because the loop at 158 overwrites it with "High" and then "Low". In
            ' the one-option branch the value "High" or "Low" is kept and later picks the output
            ' file name at 491.
            If Chk_1stMVF.Checked = True And Chk_2ndMVF.Checked = True Then
                gReMinVal = "High_Low"
            ElseIf Chk_1stMVF.Checked = True Then
                gReMinVal = "High"
            ElseIf Chk_2ndMVF.Checked = True Then
                gReMinVal = "Low"
            End If

            ' The field combo is checked only after gReMinVal is set, so an error here leaves
            ' gReMinVal already changed.
            If cbo_MVFField.SelectedItem Is Nothing Then ErrorProvider1.SetError(cbo_MVFField, "Please Select Field") : Exit Sub
            gReFirstFld = cbo_MVFField.SelectedItem.ToString
            gReSecFld = Cbo_NumericField.SelectedItem.ToString
            gReMinVal = gReMinVal


            ' Builds the display text and the WHERE clause. With OptRange, a blank condition and
            ' From 10, To 20, gReActualcond becomes " WHERE  sc_no BETWEEN 10 AND 20". With the
            ' condition "amt > 5" it becomes " WHERE amt > 5 AND  sc_no BETWEEN 10 AND 20". A
            ' blank condition under OptAll leaves both values Nothing, and if neither option is
            ' checked this block leaves them unchanged.
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then

                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)

            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then

                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text + " AND " & txtTo.Text

            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then

                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " sc_no BETWEEN " & txtFrom.Text + " AND " & txtTo.Text

            End If

            AddGroupByFieldsPost(lstGrpSelFlds)

            ' Cp keeps the name of the workbook that is active now, before the loops switch
            ' windows. The new-workbook path returns to it at 244 to delete sheets.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name


            ' The audit-log copies are cleared and then filled from the current globals. Globals
            ' not set in this method, such as gReMaxVal or gRePeriodType, are copied with whatever
            ' value they already hold.
            EmptyAuditLogVariables()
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

            ALgReActualFuncName = "MVF"


            ' Collects the checked input fields in list order. If none is checked, the form is
            ' shown again, the Excel cursor is reset and the run stops. An exception while reading
            ' the list is swallowed, and the run goes on with whatever was collected.
            Try
                gRESelFld_ToDis = New ArrayList
                For dr As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(dr) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(dr).ToString)
                    End If
                Next
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' The form closes here, before any results are produced. From this point, errors
            ' report through message boxes only.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            GFName = "MVF"

            ' The grid is emptied only for a background trend-line run that is not a template run.
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If

            If Chk_1stMVF.Checked = True And Chk_2ndMVF.Checked = True Then

                ' Two-pass mode: the first pass for each sheet runs with "High", and the label at
                ' 277 switches to "Low" for the second pass.
                gReMinVal = "High"

                For jq As Integer = 0 To eLambda_WorkbookNames.Count - 1

                    Dim strwbname As String = eLambda_WorkbookNames(jq).ToString

                    ' If the window cannot be activated, this workbook is skipped.
                    Try : Globals.ThisAddIn.Application.Windows(strwbname & "").Activate() : Catch ex As Exception : Continue For : End Try
                    ' s takes the full path of the workbook just activated. Its value is
                    ' recomputed for every workbook.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim newsheetnames As New ArrayList

                    ' Lists the names of the workbook's worksheets. If this fails, the list stays
                    ' empty and every requested sheet is skipped for this workbook.
                    Try
                        For Each sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            newsheetnames.Add(sheet.Name)
                        Next
                    Catch ex As Exception

                    End Try

                    For jk As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim temp_sheetname As String = eLambda_WorksheetNames(jk).ToString

                        ' ArrayList.Contains uses String.Equals, so this match is case-sensitive
                        ' even under Option Compare Text. A requested sheet that is missing jumps
                        ' to NextWorkSheet, which still ends the progress bar and saves the active
                        ' workbook.
                        If Not newsheetnames.Contains(temp_sheetname) Then GoTo NextWorkSheet
                        processThread.Show("Loading " & Chr(34) & temp_sheetname & Chr(34) & " Results...Please Wait")

                        ' tabname is the sheet name with a trailing dollar sign, for example
                        ' "Sales" becomes "Sales$".
                        tabname = temp_sheetname & "$"

                        ' In template or background mode no results are produced. The run is
                        ' logged with AddTo_TemplateLog(1), and the check at 279 logs again and
                        ' skips the second pass, so each sheet is logged twice before
                        ' Load_CombineSheets.
                        If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                            temp_GFunName = "Analysis- MVF"
                            AddTo_TemplateLog(1)
                            GoTo NextRecord
                        End If

                        Dim fm As New FrmNavigate
                        STartProgressBar()

                        With fm
                            ' When Svr_sCAAT_Active is True, the first pass's output is skipped
                            ' and control goes straight to the second pass.
                            If Server_Connection.Svr_sCAAT_Active = True Then GoTo NextRecord
                            ' A False result shows WINCER_Err_Msg and aborts the whole run,
                            ' including the remaining sheets and workbooks. An empty table only
                            ' shows "No Records Found", and execution continues to the sort and
                            ' Load_to_Excel_Sheet below.
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    If Rb_ExcelSheet.Checked = True Then
                                        ' Both lists are cleared before LoadClassify and
                                        ' ExportToExcel and are read straight after them, so they
                                        ' must hold only this pass's sheet names.
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        .LoadClassify()
                                        .ExportToExcel()

                                        Try

                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim MyFilePath As String = ExcelSheetLoc_WBLocation
                                                ' For sheet "Sales" in the first workbook (jq 0)
                                                ' with workbook name "Result.xlsx", the file becomes
                                                ' "Sales_1_1stMVF_Result.xlsx".
                                                NewFileName = temp_sheetname & "_" & (jq + 1) & "_1stMVF_" & ExcelSheetLoc_WBName

                                                Dim CntNos As Integer = 0
                                                CntNos = AryClassifyFld.Count
                                                ' Copying the selected sheets with Copy and no
                                                ' target makes Excel put them in a new workbook,
                                                ' which becomes the active one that is then saved.
                                                ' The case handles one or two sheets, and with any
                                                ' other count nothing is copied.
                                                Select Case CntNos
                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Copy()
                                                End Select

                                                ChDir(MyFilePath)

                                                ' The location and file name are joined with nothing
                                                ' in between, so ExcelSheetLoc_WBLocation must
                                                ' already end with a path separator. The sixth
                                                ' argument turns off backup creation, and the format
                                                ' is the Open XML workbook type.
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(MyFilePath + "" + NewFileName, XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                            End If
                                        Catch ex As Exception : MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Exit Sub : End Try


                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then

                                                ' Returns to the workbook that was active at the
                                                ' start (Cp) to delete the sheets listed in
                                                ' AryClassifyDel. DisplayAlerts is False, so Excel
                                                ' does not ask to confirm each delete. Errors here
                                                ' are swallowed and the run goes on.
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                For edl As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim temp_label As String = Nothing
                                                    temp_label = AryClassifyDel.Item(edl).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(temp_label).Delete()
                                                Next

                                                ' The new workbook is then made active again by its
                                                ' file name, so the saves at 371 and 375 act on it
                                                ' and not on the source.
                                                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                            End If
                                        Catch ex As Exception : End Try

                                    End If
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If

                            ' Sorts the view on the "MVF %" column. If neither sort button is
                            ' checked, the view keeps its previous sort.
                            If Rb_Ascending.Checked = True Then
                                cDs.Tables(0).DefaultView.Sort = "MVF % Asc"
                            ElseIf Rb_Descending.Checked = True Then
                                cDs.Tables(0).DefaultView.Sort = "MVF % Desc"
                            End If
                            ' In two-pass mode Load_to_Excel_Sheet runs after every successful
                            ' pass, whatever the output choice and even when no rows came back.
                            FileName = "1stMVF"
                            Load_to_Excel_Sheet()
                            EndProgressBar()

                        End With

' Both the normal path and the skip jumps reach this label, so the second pass always runs with
' "Low".
NextRecord:             gReMinVal = "Low"

                        If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                            temp_GFunName = "Analysis- MVF"
                            AddTo_TemplateLog(1)
                            GoTo NextRecord1
                        End If

                        ' The second pass repeats the first with a new FrmNavigate. It differs
                        ' only in gReMinVal, the "_2ndMVF_" file tag and the "2ndMVF" FileName.
                        Dim fm2 As New FrmNavigate
                        STartProgressBar()

                        With fm2
                            If Server_Connection.Svr_sCAAT_Active = True Then GoTo NextRecord1
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else

                                    If Rb_ExcelSheet.Checked = True Then
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        fm2.LoadClassify()
                                        fm2.ExportToExcel()

                                        Try

                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim MyFilePath As String = ExcelSheetLoc_WBLocation
                                                ' Same pattern as the first pass, for example
                                                ' "Sales_1_2ndMVF_Result.xlsx".
                                                NewFileName = temp_sheetname & "_" & (jq + 1) & "_2ndMVF_" & ExcelSheetLoc_WBName

                                                Dim CntNos As Integer = 0
                                                CntNos = AryClassifyFld.Count
                                                Select Case CntNos
                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Copy()
                                                End Select

                                                ChDir(MyFilePath)

                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(MyFilePath + "" + NewFileName, XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                            End If
                                        Catch ex As Exception : MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Exit Sub : End Try


                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then

                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                For edl As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim temp_label As String = Nothing
                                                    temp_label = AryClassifyDel.Item(edl).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(temp_label).Delete()
                                                Next

                                                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                            End If
                                        Catch ex As Exception : End Try

                                    End If

                                End If
                            Else
                                ' As in the first pass, a False result aborts the rest of the run.
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If

                            If Rb_Ascending.Checked = True Then
                                cDs.Tables(0).DefaultView.Sort = "MVF % Asc"
                            ElseIf Rb_Descending.Checked = True Then
                                cDs.Tables(0).DefaultView.Sort = "MVF % Desc"
                            End If
                            FileName = "2ndMVF"
                            Load_to_Excel_Sheet()
                            EndProgressBar()

                        End With


' Runs after both passes of a sheet, in template or background mode as well.
NextRecord1:            Load_CombineSheets()

' Reached after each sheet, processed or skipped. It saves whichever workbook is active at that
' moment.
NextWorkSheet:          EndProgressBar()

                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next

                    ' Saves the active workbook once more after all of its listed sheets are done.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next

            ElseIf Chk_1stMVF.Checked = True Or Chk_2ndMVF.Checked = True Then

                ' One-option mode: each listed sheet gets a single pass, using the gReMinVal
                ' chosen at 81 or 83.
                For jq As Integer = 0 To eLambda_WorkbookNames.Count - 1

                    Dim strwbname As String = eLambda_WorkbookNames(jq).ToString

                    Try : Globals.ThisAddIn.Application.Windows(strwbname & "").Activate() : Catch ex As Exception : Continue For : End Try
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim newsheetnames As New ArrayList

                    Try

                        For Each sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            newsheetnames.Add(sheet.Name)
                        Next
                    Catch ex As Exception

                    End Try

                    For jk As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim temp_sheetname As String = eLambda_WorksheetNames(jk).ToString

                        ' As in the two-pass branch, a missing sheet name is skipped and the
                        ' progress bar is still ended.
                        If Not newsheetnames.Contains(temp_sheetname) Then GoTo NextWorkSheet1
                        processThread.Show("Loading " & Chr(34) & temp_sheetname & Chr(34) & " Results...Please Wait")

                        tabname = temp_sheetname & "$"

                        ' Template or background mode logs the run once and produces no results
                        ' for this sheet.
                        If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                            temp_GFunName = "Analysis- MVF"
                            AddTo_TemplateLog(1)
                            GoTo NextRecord2
                        End If

                        Dim fm As New FrmNavigate
                        STartProgressBar()

                        With fm
                            ' When Svr_sCAAT_Active is True, this sheet produces no output and
                            ' control goes straight to the label at 497.
                            If Server_Connection.Svr_sCAAT_Active = True Then GoTo NextRecord2
                            If FrmResultsEarlyBinding() Then
                                ' As in the two-pass branch, an empty table only shows a message
                                ' and does not stop the sheet's processing.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    If Rb_ExcelSheet.Checked = True Then
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        .LoadClassify()
                                        .ExportToExcel()


                                        Try

                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim MyFilePath As String = ExcelSheetLoc_WBLocation
                                                ' No pass tag is added here, for example
                                                ' "Sales_1_Result.xlsx" for the first workbook.
                                                NewFileName = temp_sheetname & "_" & (jq + 1) & "_" & ExcelSheetLoc_WBName

                                                Dim CntNos As Integer = 0
                                                CntNos = AryClassifyFld.Count
                                                Select Case CntNos
                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Copy()
                                                End Select

                                                ChDir(MyFilePath)

                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(MyFilePath + "" + NewFileName, XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                            End If

                                        Catch ex As Exception : MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Exit Sub : End Try


                                        Try

                                            If ExcelSheetLoc_NewWB = "New_WB" Then

                                                ' Returns to the starting workbook named by Cp to
                                                ' delete the listed sheets. Errors are swallowed,
                                                ' and the new workbook is then activated again by
                                                ' file name.
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                For edl As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim temp_label As String = Nothing
                                                    temp_label = AryClassifyDel.Item(edl).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(temp_label).Delete()
                                                Next

                                                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                            End If
                                        Catch ex As Exception : End Try

                                    End If


                                End If
                            Else
                                ' A False result from FrmResultsEarlyBinding ends the whole run
                                ' here too.
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If

                            If Rb_Ascending.Checked = True Then
                                cDs.Tables(0).DefaultView.Sort = "MVF % Asc"
                            ElseIf Rb_Descending.Checked = True Then
                                cDs.Tables(0).DefaultView.Sort = "MVF % Desc"
                            End If
                            ' Unlike the two-pass branch, Load_to_Excel_Sheet runs here only for
                            ' non-Excel-sheet output and only when rows came back. "Low" maps to
                            ' "2ndMVF" and any other value to "1stMVF".
                            If Rb_ExcelSheet.Checked = False And cDs.Tables(0).Rows.Count <> 0 Then
                                FileName = If(gReMinVal = "Low", "2ndMVF", "1stMVF")
                                Load_to_Excel_Sheet()
                            End If

                        End With

' Both labels mark the same point, so skipped sheets and processed sheets end the same way.
NextRecord2:
NextWorkSheet1:         EndProgressBar()

                        ' Saves the active workbook after each sheet, and again at 503 once the
                        ' workbook's sheets are done.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If

            ' Resets the form's own cursor. The Excel application cursor is reset separately
            ' below.
            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            Me.Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

        ' Reached only after a run completes without exiting early. It closes the form, ends the
        ' progress bar and resets the Excel cursor and settings.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

End Class
