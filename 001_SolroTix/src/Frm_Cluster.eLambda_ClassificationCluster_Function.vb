' Runs an interval-based cluster classification from this form's settings. It checks the user's
' choices and copies them, along with the start and end values from the interval grid, into shared
' GlobalVariable1 fields, then closes the form. It then loops over every listed workbook that can
' be activated and every listed worksheet name that workbook contains. For each match it either
' shows a Frm_ClusterResult dialog or exports to Excel through that form's Load_Event_Code and
' ExportToExcel; for a new workbook it then copies the sheets named in AryClassifyFld into a
' workbook it saves, and deletes the sheets named in AryClassifyDel from the source. The result
' form is created with no arguments, so everything it gets from this run is held in
' GlobalVariable1. Option Compare Text makes every string = and <> test in this file ignore case,
' so "new_wb" matches "New_WB".
Option Compare Text

Imports System.Data.Sql
Imports System
Imports System.Windows.Forms
Imports System.Windows.Forms.Application
Imports System.ComponentModel.ByteConverter
Imports System.Data
Imports System.Data.DataTable
Imports System.Data.OleDb
Imports Microsoft.Office.Tools.Common
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Linq
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools
Imports Microsoft.Office
Imports System.ComponentModel.TypeConverter
Imports WINCER_PF.processThread

Partial Public Class Frm_Cluster
    Inherits System.Windows.Forms.Form

    Private Sub eLambda_ClassificationCluster_Function()
        ' Alerts and screen updating are turned off while the run changes sheets and workbooks.
        ' They are turned back on at the end of the main path and before every early return.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Data_Cluster is set to this fixed value at the start of every run, before any
        ' validation, so even a run that stops early leaves it set.
        GlobalVariable1.Data_Cluster = "NUll"
        ' The statistics choice is kept as the text "True" or "False", not as a Boolean, so any
        ' code that reads D_ClusterStatistics compares strings.
        If Chk_Statistics.Checked Then
            GlobalVariable1.D_ClusterStatistics = "True"
        ElseIf Not Chk_Statistics.Checked Then
            GlobalVariable1.D_ClusterStatistics = "False"
        End If
        ' The location and name checks apply only when the output is an Excel sheet and a new
        ' workbook was chosen. They run before anything else is stored, so a missing value stops
        ' the run with no shared state changed except the two assignments above.
        If Rb_ExcelSheet.Checked Then
            If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                ' With a String operand, VB's = Nothing test is also true for an empty string, so
                ' a blank location is rejected in the same way as an unset one.
                If GlobalVariable1.ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Return
                End If
                If GlobalVariable1.ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Return
                End If
            End If
        End If
        Try
            ' Result_Form is what the export loop later uses to choose between the dialog and the
            ' sheet export. If neither radio button is checked, this block leaves it unchanged.
            ' The empty Catch means a failure here is ignored and the run goes on.
            If Rb_ResultForm.Checked Then
                GlobalVariable1.Result_Form = "ResultForm"
            ElseIf Rb_ExcelSheet.Checked Then
                GlobalVariable1.Result_Form = "ExcelSheet"
                ' For an existing workbook, the location and name are blanked. Only the "New"
                ' status later leads to the copy, save and delete steps.
                If GlobalVariable1.ExcelSheetLoc_NewWB = "Old_WB" Then
                    GlobalVariable1.WB_Status = "Existing"
                    GlobalVariable1.WB_Location = ""
                    GlobalVariable1.WB_Name = ""
                ElseIf GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                    GlobalVariable1.WB_Status = "New"
                    GlobalVariable1.WB_Location = GlobalVariable1.ExcelSheetLoc_WBLocation
                    GlobalVariable1.WB_Name = GlobalVariable1.ExcelSheetLoc_WBName
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            ' A group-by field is required only when Svr_sCAAT_Active is false and TrendLineStatus
            ' is set. In every other case the run may go on without a selection.
            If Not Server_Connection.Svr_sCAAT_Active Then
                If GlobalVariable1.TrendLineStatus Then
                    If Lst_AnalysisFld.SelectedItem = Nothing Then
                        MessageBox.Show("Please select any one of group by field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Return
                    End If
                End If
            End If
            ' The chart flags are written only when the chart option is selected. Choosing the
            ' display form forces the new-sheet and below-data flags to False, whatever their
            ' radio buttons show.
            If rb_Chart.Checked Then
                If Rb_WorkSheet.Checked Then
                    GlobalVariable1.TrendChartDisplayForm = False
                    If rb_newsheet.Checked Then
                        GlobalVariable1.TrendChartNewsheet = True
                    Else
                        GlobalVariable1.TrendChartNewsheet = False
                    End If
                    If rb_BelowData.Checked Then
                        GlobalVariable1.TrendChartPositionBelow = True
                    Else
                        GlobalVariable1.TrendChartPositionBelow = False
                    End If
                ElseIf Rb_DisplayForm.Checked Then
                    GlobalVariable1.TrendChartDisplayForm = True
                    GlobalVariable1.TrendChartNewsheet = False
                    GlobalVariable1.TrendChartPositionBelow = False
                End If
            End If
        Catch ex As Exception
        End Try
        ' This check and the next one fall through to the final restore at the end rather than
        ' returning. They also reset the Excel cursor and call Show on the form again so the user
        ' can correct the input.
        If dgIntervals.Rows.Count = 0 Then
            MessageBox.Show("Please fill the intervals to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            MyBase.Show()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Else
            ' The analysis field must be something other than the "None" entry. Because of Option
            ' Compare Text, an entry reading "none" in any case is rejected as well.
            If cboAnalysisField.SelectedItem = "None" Then
                MessageBox.Show("Please select fields to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                MyBase.Show()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Else
                Try
                    GlobalVariable1.Perc_Quadrant = "PercFreeIntervals"
                    ' The row count is taken before the grid is read. The read loop below uses it
                    ' to stop one row short of the end.
                    Dim rowCount As Integer = dgIntervals.Rows.Count
                    ' The four interval lists are emptied before EmptyGlobalVariables runs. Every
                    ' field assigned after that call gets its value from this form.
                    GlobalVariable1.Perc_Ary_StartVal.Clear()
                    GlobalVariable1.Perc_Ary_EndVal.Clear()
                    GlobalVariable1.Perc_Ary_StartVal1.Clear()
                    GlobalVariable1.Perc_Ary_EndVal1.Clear()
                    GlobalVariable1.EmptyGlobalVariables()
                    GlobalVariable1.gReCondtoDisp = Nothing
                    GlobalVariable1.gReActualcond = Nothing
                    ' Clears any error icons that ErrorProvider1 is showing on the form's
                    ' controls.
                    ErrorProvider1.Clear()
                    GlobalVariable1.gReFirstFld = cboAnalysisField.SelectedItem.ToString()
                    Try
                        ' If no group-by item is selected, SelectedItem is Nothing and ToString
                        ' throws. The empty Catch then leaves gReGroupBy and gReMinVal as they
                        ' were after the reset. When an item is selected, both fields get the same
                        ' text.
                        GlobalVariable1.gReGroupBy = Lst_AnalysisFld.SelectedItem.ToString()
                        GlobalVariable1.gReMinVal = Lst_AnalysisFld.SelectedItem.ToString()
                    Catch ex As Exception
                    End Try
                    Try
                        GlobalVariable1.gRESelFld_ToDis = New ArrayList()
                        ' Checked field names are collected in list order. If none are checked,
                        ' the run stops here. That happens before the progress bar is started,
                        ' which is why this branch restores alerts and screen updating itself
                        ' before returning.
                        For itemIndex As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(itemIndex) Then
                                GlobalVariable1.gRESelFld_ToDis.Add(Lst_SelInputFld.Items(itemIndex).ToString())
                            End If
                        Next
                        If GlobalVariable1.gRESelFld_ToDis.Count = 0 Then
                            MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            MyBase.Show()
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Return
                        End If
                    Catch ex As Exception
                    End Try
                    ' An empty text box counts as no condition. Otherwise the raw text is kept for
                    ' display, and a copy prefixed with " WHERE " is kept as the clause. For
                    ' example, "Amount > 100" becomes " WHERE Amount > 100". The text is not
                    ' checked or changed in any other way.
                    If txtCondition.Text = Nothing Then
                        GlobalVariable1.gReCondtoDisp = Nothing
                        GlobalVariable1.gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        GlobalVariable1.gReCondtoDisp = txtCondition.Text
                        GlobalVariable1.gReActualcond = " WHERE " & txtCondition.Text
                    End If
                    ' The progress bar started here is ended by the EndPrb calls near the end of
                    ' this method, on both the normal path and the exception path.
                    GlobalVariable1.StartPrB()
                    ' The grid is read only while both the start and end lists are empty. They
                    ' were cleared just above, so on this path the loop runs unless
                    ' EmptyGlobalVariables has refilled them.
                    If GlobalVariable1.Perc_Ary_StartVal.Count = 0 And GlobalVariable1.Perc_Ary_EndVal.Count = 0 Then
                        With dgIntervals
                            ' Rows 0 to rowCount - 2 are read, so the last grid row is always
                            ' skipped. For example, with 4 rows, rows 0, 1 and 2 are read.
                            For rowIndex As Integer = 0 To rowCount - 2
                                ' Each cell is added only if IsNumeric accepts it. A row with a
                                ' numeric start but a blank end adds to the start list only, so
                                ' the two lists can differ in length. Perc_Ary_MinVal receives
                                ' every accepted start and end value, interleaved in row order.
                                If IsNumeric(.Rows(rowIndex).Cells(0).Value) Then
                                    GlobalVariable1.Perc_Ary_StartVal.Add(.Rows(rowIndex).Cells(0).Value)
                                    GlobalVariable1.Perc_Ary_MinVal.Add(.Rows(rowIndex).Cells(0).Value)
                                End If
                                If IsNumeric(.Rows(rowIndex).Cells(1).Value) Then
                                    GlobalVariable1.Perc_Ary_EndVal.Add(.Rows(rowIndex).Cells(1).Value)
                                    GlobalVariable1.Perc_Ary_MinVal.Add(.Rows(rowIndex).Cells(1).Value)
                                End If
                            Next
                        End With
                    End If
                    Try
                        ' Perc_TotalTabs becomes the number of accepted start values as text, for
                        ' counts 1 to 10. For example, three numeric start cells give "3". A count
                        ' of 0 or above 10 matches no branch and leaves the field as it was.
                        If GlobalVariable1.Perc_Ary_StartVal.Count = 1 Then
                            GlobalVariable1.Perc_TotalTabs = "1"
                        ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 2 Then
                            GlobalVariable1.Perc_TotalTabs = "2"
                        ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 3 Then
                            GlobalVariable1.Perc_TotalTabs = "3"
                        ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 4 Then
                            GlobalVariable1.Perc_TotalTabs = "4"
                        ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 5 Then
                            GlobalVariable1.Perc_TotalTabs = "5"
                        ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 6 Then
                            GlobalVariable1.Perc_TotalTabs = "6"
                        ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 7 Then
                            GlobalVariable1.Perc_TotalTabs = "7"
                        ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 8 Then
                            GlobalVariable1.Perc_TotalTabs = "8"
                        ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 9 Then
                            GlobalVariable1.Perc_TotalTabs = "9"
                        ElseIf GlobalVariable1.Perc_Ary_StartVal.Count = 10 Then
                            GlobalVariable1.Perc_TotalTabs = "10"
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Details takes precedence. A summary becomes "Summary_FreeInterval" when
                        ' the free-interval option is checked, and "Summary" otherwise. If neither
                        ' Details nor Summary is checked, the previous option stays. gRePeriodType
                        ' always mirrors the option, including in that case.
                        If Rb_Details.Checked Then
                            GlobalVariable1.gCFClusterOptions = "Details"
                        ElseIf Rb_Summary.Checked Then
                            If radioFreeInterval.Checked Then
                                GlobalVariable1.gCFClusterOptions = "Summary_FreeInterval"
                            Else
                                GlobalVariable1.gCFClusterOptions = "Summary"
                            End If
                        End If
                        GlobalVariable1.gRePeriodType = GlobalVariable1.gCFClusterOptions
                    Catch ex As Exception
                    End Try
                    Try
                        ' The audit-log copies are taken after EmptyAuditLogVariables, so they
                        ' reflect this run. gReSecFld and gReIncrVal are not assigned in this
                        ' method, so their audit copies carry whatever those fields already hold.
                        GlobalVariable1.EmptyAuditLogVariables()
                        GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                        GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                        GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                        GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                        GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                        GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                        GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                        Try
                            GlobalVariable1.gReMinVal1 = Lst_AnalysisFld.SelectedItem.ToString()
                        Catch ex As Exception
                        End Try
                        Try
                            ' Each bound list is joined into one comma-separated string, and the
                            ' trailing comma is then trimmed. For example, lower bounds 10, 20 and
                            ' 30 give "10,20,30". The text is appended to whatever ALgLowerBound
                            ' held after the audit reset. gLowerBound and gUpperBound are not
                            ' filled in this method.
                            For lowerIndex As Integer = 0 To GlobalVariable1.gLowerBound.Count - 1
                                GlobalVariable1.ALgLowerBound = GlobalVariable1.ALgLowerBound & GlobalVariable1.gLowerBound(lowerIndex) & ","
                            Next
                            GlobalVariable1.ALgLowerBound = GlobalVariable1.ALgLowerBound.TrimEnd(","c)
                            For upperIndex As Integer = 0 To GlobalVariable1.gUpperBound.Count - 1
                                GlobalVariable1.AlgUpperBound = GlobalVariable1.AlgUpperBound & GlobalVariable1.gUpperBound(upperIndex) & ","
                            Next
                            GlobalVariable1.AlgUpperBound = GlobalVariable1.AlgUpperBound.TrimEnd(","c)
                        Catch ex As Exception
                        End Try
                        ' The form is closed before the export. From here on, the code reads only
                        ' GlobalVariable1, the Excel application and the result form, never this
                        ' form's controls.
                        Close()
                        GlobalVariable1.GFName = "Cluster"
                        ' The grid reset runs only when BG_TrendLine_Status is "Yes" and eCTemp is
                        ' not "Yes". Both comparisons ignore case.
                        If GlobalVariable1.BG_TrendLine_Status = "Yes" And GlobalVariable1.eCTemp <> "Yes" Then
                            GlobalVariable1.Empty_Gridview_on_page_Load()
                        End If
                        ' Every listed worksheet name is checked against every listed workbook.
                        ' For example, 2 workbooks and 3 sheet names give 6 checks, and only the
                        ' names actually present in a workbook produce results.
                        For wbIndex As Integer = 0 To GlobalVariable1.eLambda_WorkbookNames.Count - 1
                            Dim wbName As String = GlobalVariable1.eLambda_WorkbookNames(wbIndex).ToString()
                            Dim sheetNames As ArrayList
                            Try
                                ' If activation fails, this workbook is skipped.
                                Globals.ThisAddIn.Application.Windows(wbName).Activate()
                            Catch ex As Exception
                                Continue For
                            End Try
                            ' Stores the full path of the workbook that was just activated in the
                            ' shared field s.
                            GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            sheetNames = New ArrayList()
                            Dim sheet As Object
                            Try
                                ' The names are taken from the workbook's worksheets only. If
                                ' enumeration fails partway, the names gathered so far are kept
                                ' and the rest are skipped.
                                For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    sheetNames.Add(sheet.Name)
                                Next
                            Catch ex As Exception
                            End Try
                            For wsIndex As Integer = 0 To GlobalVariable1.eLambda_WorksheetNames.Count - 1
                                Dim wsName As String = GlobalVariable1.eLambda_WorksheetNames(wsIndex).ToString()
                                ' ArrayList.Contains compares with String.Equals, which is
                                ' case-sensitive and not affected by Option Compare Text. A listed
                                ' name must therefore match the sheet name's case exactly.
                                If sheetNames.Contains(wsName) Then
                                    WINCER_PF.processThread.Show("Loading """ & wsName & """ Results...Please Wait")
                                    ' The shared table name is the sheet name with a "$" added.
                                    ' For example, Sales becomes Sales$. It is set before the
                                    ' result form is created.
                                    GlobalVariable1.tabname = wsName & "$"
                                    ' A new result form is created for each matched sheet, so no
                                    ' state held by the form's instance carries over from one
                                    ' sheet to the next.
                                    Dim frmResult As New Frm_ClusterResult()
                                    If GlobalVariable1.Result_Form = "ResultForm" Then
                                        ' ShowDialog blocks until the user closes the dialog, so
                                        ' sheets are shown one at a time.
                                        frmResult.ShowDialog()
                                    ElseIf GlobalVariable1.Result_Form = "ExcelSheet" Then
                                        GlobalVariable1.STartProgressBar()
                                        frmResult.Load_Event_Code()
                                        ' The source workbook's name is saved before the export
                                        ' because the later Copy with no destination creates a new
                                        ' workbook and makes it active. The name is used
                                        ' afterwards to switch back to the source.
                                        Dim activeWbName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                                        ' Both lists are emptied before ExportToExcel, and the
                                        ' copy and delete steps below read them afterwards. As a
                                        ' result, only names added during this export are acted
                                        ' on.
                                        GlobalVariable1.AryClassifyFld.Clear()
                                        GlobalVariable1.AryClassifyDel.Clear()
                                        ' Alerts and screen updating are turned off again just
                                        ' before the export, whatever the preceding calls left
                                        ' them as.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        frmResult.ExportToExcel()
                                        Try
                                            If GlobalVariable1.WB_Status = "New" Then
                                                Dim wbLocation As String = GlobalVariable1.WB_Location
                                                ' The saved file name combines the sheet name, the
                                                ' workbook's 1-based position in the list and the
                                                ' chosen name. For example, sheet Sales in the first
                                                ' workbook with the name Report gives
                                                ' Sales_1_Report.
                                                Dim newWbName As String = wsName & "_" & (wbIndex + 1) & "_" & GlobalVariable1.WB_Name
                                                Dim sheetCount As Integer = 0
                                                sheetCount = GlobalVariable1.AryClassifyFld.Count
                                                ' 1 to 15 sheet names are listed one Case a count,
                                                ' more are copied as one array. With 0 names (no
                                                ' interval holds a value) nothing is copied or saved.
                                                Select Case sheetCount
                                                    Case 1
                                                        ' The listed sheets are selected and the first one
                                                        ' is activated. Copying them as one group then
                                                        ' places them all in a single new workbook, which
                                                        ' becomes the active workbook.
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0))}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1))}).Copy()
                                                    Case 3
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2))}).Copy()
                                                    Case 4
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3))}).Copy()
                                                    Case 5
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4))}).Copy()
                                                    Case 6
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5))}).Copy()
                                                    Case 7
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6))}).Copy()
                                                    Case 8
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7))}).Copy()
                                                    Case 9
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8))}).Copy()
                                                    Case 10
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9))}).Copy()
                                                    Case 11
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10))}).Copy()
                                                    Case 12
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10)), CStr(GlobalVariable1.AryClassifyFld(11))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10)), CStr(GlobalVariable1.AryClassifyFld(11))}).Copy()
                                                    Case 13
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10)), CStr(GlobalVariable1.AryClassifyFld(11)), CStr(GlobalVariable1.AryClassifyFld(12))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10)), CStr(GlobalVariable1.AryClassifyFld(11)), CStr(GlobalVariable1.AryClassifyFld(12))}).Copy()
                                                    Case 14
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10)), CStr(GlobalVariable1.AryClassifyFld(11)), CStr(GlobalVariable1.AryClassifyFld(12)), CStr(GlobalVariable1.AryClassifyFld(13))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10)), CStr(GlobalVariable1.AryClassifyFld(11)), CStr(GlobalVariable1.AryClassifyFld(12)), CStr(GlobalVariable1.AryClassifyFld(13))}).Copy()
                                                    Case 15
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10)), CStr(GlobalVariable1.AryClassifyFld(11)), CStr(GlobalVariable1.AryClassifyFld(12)), CStr(GlobalVariable1.AryClassifyFld(13)), CStr(GlobalVariable1.AryClassifyFld(14))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(GlobalVariable1.AryClassifyFld(0)), CStr(GlobalVariable1.AryClassifyFld(1)), CStr(GlobalVariable1.AryClassifyFld(2)), CStr(GlobalVariable1.AryClassifyFld(3)), CStr(GlobalVariable1.AryClassifyFld(4)), CStr(GlobalVariable1.AryClassifyFld(5)), CStr(GlobalVariable1.AryClassifyFld(6)), CStr(GlobalVariable1.AryClassifyFld(7)), CStr(GlobalVariable1.AryClassifyFld(8)), CStr(GlobalVariable1.AryClassifyFld(9)), CStr(GlobalVariable1.AryClassifyFld(10)), CStr(GlobalVariable1.AryClassifyFld(11)), CStr(GlobalVariable1.AryClassifyFld(12)), CStr(GlobalVariable1.AryClassifyFld(13)), CStr(GlobalVariable1.AryClassifyFld(14))}).Copy()
                                                    Case Is > 15
                                                        ' For more than 15 names, ToArray with the String
                                                        ' type produces the String() array that Sheets
                                                        ' accepts, so the whole list is copied as one group.
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(GlobalVariable1.AryClassifyFld.ToArray(GetType(String))).Select()
                                                        Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(GlobalVariable1.AryClassifyFld.ToArray(GetType(String))).Copy()
                                                End Select
                                                ' The save path is the location and the file name
                                                ' joined with no separator, so the location has to
                                                ' end with a path separator. The new workbook is
                                                ' saved in the xlOpenXMLWorkbook format with the
                                                ' read-only-recommended flag set to False.
                                                ChDir(wbLocation)
                                                If sheetCount > 0 Then Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(wbLocation & newWbName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, False, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                                                ' Switches back to the source workbook by the name
                                                ' saved before the export, so the deletes below act
                                                ' on the source and not on the new copy.
                                                Globals.ThisAddIn.Application.Workbooks(activeWbName).Activate()
                                                ' Each sheet named in AryClassifyDel is deleted from
                                                ' the source workbook after the copy has been saved.
                                                ' Alerts are turned off for each delete so that
                                                ' Excel's confirmation prompt does not stop the
                                                ' loop.
                                                For delIndex As Integer = 0 To GlobalVariable1.AryClassifyDel.Count - 1
                                                    Dim delSheet As String = Nothing
                                                    delSheet = GlobalVariable1.AryClassifyDel(delIndex).ToString()
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(delSheet).Delete()
                                                Next
                                            End If
                                        Catch ex As Exception
                                            ' A failure in the copy, save or delete steps ends the
                                            ' progress bar and shows the error text. The loop then
                                            ' goes on with the next worksheet name.
                                            GlobalVariable1.EndProgressBar()
                                            MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        End Try
                                    End If
                                End If
                                ' This runs for every listed worksheet name, matched or not. When
                                ' a new workbook was saved, ActiveWorkbook here is the source, so
                                ' later sheets export into it.
                                GlobalVariable1.EndProgressBar()
                                ' Saves the active workbook after every listed worksheet name,
                                ' whether it matched a sheet or not.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            ' Saves again once all worksheet names have been checked for this
                            ' workbook, and then the next workbook is activated.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                    Catch ex As Exception
                        ' A failure anywhere in the export loop ends the progress bar started at
                        ' StartPrB. The same ending calls also run just below on the normal path.
                        GlobalVariable1.EndPrb()
                    End Try
                    GlobalVariable1.EndProgressBar()
                    GlobalVariable1.EndPrb()
                Catch ex As Exception
                End Try
                ' Every path that reaches the end of the validated run turns alerts and screen
                ' updating back on here. The early Returns above restore them before leaving.
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
        End If
    End Sub

End Class
