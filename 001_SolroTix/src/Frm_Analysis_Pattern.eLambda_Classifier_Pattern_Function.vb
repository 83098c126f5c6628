' Validates the pattern-analysis form, copies its choices into shared variables, and then produces
' a result for every listed worksheet found in each listed workbook. The two interval grids become
' start and end lists. The checked display fields become column and GROUP BY fragments, and the
' filter text becomes a WHERE clause. All of these are stored before any
' Frm_Analysis_Pattern_Result is created, and that result form is then either shown modally or
' exported. In export mode, the sheets named in AryClassifyFld are copied to a new .xlsx file in
' the chosen folder. Option Compare Text makes every string = and <> test here case-insensitive,
' so "none" also matches "None".
Option Compare Text

Imports System
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports System.IO.Compression
Imports ExcelCharts = Microsoft.Office.Interop.Excel.Chart
Imports itextsharp.text.pdf
Imports itextsharp.text
Imports System.Net.Http
Imports System.Security.Cryptography
Imports SolroTix.WINCER_UI
Imports Newtonsoft.Json
Imports eCAAT
Imports ListBox = Microsoft.Office.Tools.Excel.ListBoxControl

Partial Public Class Frm_Analysis_Pattern
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each validation failure below shows a message, turns DisplayAlerts and ScreenUpdating back
    ''' on, and returns before any shared state is changed. The one exception is the same-field
    ''' check, which runs after some variables are cleared.
    ''' </summary>
    Private Sub eLambda_Classifier_Pattern_Function()
        ' Alerts and screen updating stay off for the whole run. The restore lines at the end of
        ' the method, or those in each early exit, turn them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' The save location and name are only required for Excel output. Comparing a trimmed
        ' string to Nothing tests for empty text, so a box holding "   " fails just like an empty
        ' one.
        Try
            If Rb_ExcelSheet.Checked = True Then
                If (Trim(Txt_ExistingLocation.Text) = Nothing) Then
                    MessageBox.Show("Please select location to save workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If

                If (Trim(Txt_TempName.Text) = Nothing) Then
                    MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try

        ' Every run starts with new, empty DataSet instances in these ten fields.
        PA1_cDs = New DataSet
        PA2_cDs = New DataSet
        PA3_cDs = New DataSet
        PA4_cDs = New DataSet
        PA5_cDs = New DataSet
        PA6_cDs = New DataSet
        PA7_cDs = New DataSet
        PA8_cDs = New DataSet
        PA9_cDs = New DataSet
        PA_cDs = New DataSet

        ' The statistics flag is stored as the text "True" or "False", not as a Boolean.
        If Chk_Statistics.Checked = True Then
            PatternStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            PatternStatistics = "False"
        End If

        ' The chart placement flags are only written when the chart option is chosen; otherwise
        ' they keep their earlier values. When the chart goes on a form, both worksheet placement
        ' flags are forced to False.
        If rb_Chart.Checked Then
            If Rb_WorkSheet.Checked Then
                TrendChartDisplayForm = False
                If rb_newsheet.Checked Then
                    TrendChartNewsheet = True
                Else
                    TrendChartNewsheet = False
                End If

                If rb_BelowData.Checked Then
                    TrendChartPositionBelow = True
                Else
                    TrendChartPositionBelow = False
                End If

            ElseIf Rb_DisplayForm.Checked Then
                TrendChartDisplayForm = True
                TrendChartNewsheet = False
                TrendChartPositionBelow = False
            End If
        End If

        ' At least one interval grid must have rows besides its new-entry row; if both are empty
        ' the run stops here.
        If dgIntervals.Rows.Count <= 1 And dgIntervals1.Rows.Count <= 1 Then
            MessageBox.Show("Please fill the intervals to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        ' Each of the three field boxes must hold a choice other than "None". Only the first box
        ' is compared as an Object rather than through ToString.
        If Cbo_AnalysisFld.SelectedItem = "None" Then
            MessageBox.Show("Please select analysis field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        If cboAnalysisField.SelectedItem.ToString = "None" Then
            MessageBox.Show("Please select primary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        If Cbo_SummaryField.SelectedItem.ToString = "None" Then
            MessageBox.Show("Please select secondary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        Try
            ' Result_Form decides which branch runs for each sheet later on. WB_Status is always
            ' "New" here, and that value is what enables the copy-and-save block. If neither radio
            ' button is checked, Result_Form keeps its previous value.
            If Rb_ResultForm.Checked Then
                Result_Form = "ResultForm"
            ElseIf Rb_ExcelSheet.Checked Then
                Result_Form = "ExcelSheet"
                WB_Status = "New"
                WB_Location = Trim(Txt_ExistingLocation.Text)
                WB_Name = Trim(Txt_TempName.Text)
            End If
        Catch ex As Exception
        End Try

        Try
            Perc_Quadrant = "PercFreeIntervals"
            ' Both counts include the grid's new-entry row, which is why the reading loops stop at
            ' Count - 2.
            Dim IntervalCount As Integer = dgIntervals.Rows.Count
            Dim IntervalCount1 As Integer = dgIntervals1.Rows.Count
            ' These four lists are emptied here, so the Count = 0 guards before the grid loops
            ' hold unless a call in between refills them.
            Perc_Ary_StartVal.Clear()
            Perc_Ary_EndVal.Clear()
            Perc_Ary_StartVal1.Clear()
            Perc_Ary_EndVal1.Clear()
            EmptyGlobalVariables()

            gReCondtoDisp = Nothing
            gReActualcond = Nothing

            ErrorProvider1.Clear()

            ' gReFirstFld comes from cboAnalysisField (the "primary" field) and gReSecFld from
            ' Cbo_SummaryField (the "secondary" field). gReMinVal comes from Cbo_AnalysisFld.
            gReFirstFld = cboAnalysisField.SelectedItem.ToString
            gReSecFld = Cbo_SummaryField.SelectedItem.ToString
            gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString

            ' Under Option Compare Text, "Amount" and "amount" count as the same field and stop
            ' the run.
            If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            Try
                ' The checked items of Lst_SelInputFld are collected in list order, and at least
                ' one is required. Exit Sub inside this Try still leaves the method.
                gRESelFld_ToDis = New ArrayList
                For main As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(main) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(main).ToString)
                    End If
                Next
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' The filter text is attached by plain concatenation. For example, "Amount > 100"
            ' gives gReActualcond = " WHERE Amount > 100", and empty text leaves both variables as
            ' Nothing.
            If txtCondition.Text = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf txtCondition.Text <> Nothing Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " & txtCondition.Text
            End If

            ' StartPrB is paired with EndPrb, which runs in the inner Catch and again after the
            ' inner Try.
            StartPrB()

            If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                ' Start and end cells are checked separately, and any non-numeric cell is skipped.
                ' For example, rows (0,10) and (10,blank) give StartVal {0,10}, EndVal {10} and
                ' MinVal {0,10,10}, so the two lists can differ in length. Cell values are added
                ' as they are, without conversion.
                For i As Integer = 0 To IntervalCount - 2
                    If IsNumeric(dgIntervals.Rows(i).Cells(0).Value) Then
                        Perc_Ary_StartVal.Add(dgIntervals.Rows(i).Cells(0).Value)
                        Perc_Ary_MinVal.Add(dgIntervals.Rows(i).Cells(0).Value)
                    End If
                    If IsNumeric(dgIntervals.Rows(i).Cells(1).Value) Then
                        Perc_Ary_EndVal.Add(dgIntervals.Rows(i).Cells(1).Value)
                        Perc_Ary_MinVal.Add(dgIntervals.Rows(i).Cells(1).Value)
                    End If
                Next
            End If

            If Perc_Ary_StartVal1.Count = 0 And Perc_Ary_EndVal1.Count = 0 Then
                ' This is the same reading as above, applied to the second grid. Its lists feed
                ' the ALgLowerBound and AlgUpperBound audit strings.
                For i As Integer = 0 To IntervalCount1 - 2
                    If IsNumeric(dgIntervals1.Rows(i).Cells(0).Value) Then
                        Perc_Ary_StartVal1.Add(dgIntervals1.Rows(i).Cells(0).Value)
                        Perc_Ary_MinVal1.Add(dgIntervals1.Rows(i).Cells(0).Value)
                    End If
                    If IsNumeric(dgIntervals1.Rows(i).Cells(1).Value) Then
                        Perc_Ary_EndVal1.Add(dgIntervals1.Rows(i).Cells(1).Value)
                        Perc_Ary_MinVal1.Add(dgIntervals1.Rows(i).Cells(1).Value)
                    End If
                Next
            End If

            Try
                ' Perc_TotalTabs becomes the text form of the first grid's start count, but only
                ' for counts 1 to 10. A count of 0, or more than 10, leaves its earlier value in
                ' place.
                If Perc_Ary_StartVal.Count = 1 Then
                    Perc_TotalTabs = "1"
                ElseIf Perc_Ary_StartVal.Count = 2 Then
                    Perc_TotalTabs = "2"
                ElseIf Perc_Ary_StartVal.Count = 3 Then
                    Perc_TotalTabs = "3"
                ElseIf Perc_Ary_StartVal.Count = 4 Then
                    Perc_TotalTabs = "4"
                ElseIf Perc_Ary_StartVal.Count = 5 Then
                    Perc_TotalTabs = "5"
                ElseIf Perc_Ary_StartVal.Count = 6 Then
                    Perc_TotalTabs = "6"
                ElseIf Perc_Ary_StartVal.Count = 7 Then
                    Perc_TotalTabs = "7"
                ElseIf Perc_Ary_StartVal.Count = 8 Then
                    Perc_TotalTabs = "8"
                ElseIf Perc_Ary_StartVal.Count = 9 Then
                    Perc_TotalTabs = "9"
                ElseIf Perc_Ary_StartVal.Count = 10 Then
                    Perc_TotalTabs = "10"
                End If

            Catch ex As Exception
            End Try

            Try
                If Rb_Ascending.Checked Then
                    Pattern_Result = "Ascending"
                ElseIf Rb_Descending.Checked Then
                    Pattern_Result = "Descending"
                End If
            Catch ex As Exception
            End Try

            Try
                ' Only these four exact texts set Pattern_Result_Sort; any other selection leaves
                ' it unchanged.
                If Cbo_SelectFld.SelectedItem.ToString = "Count" Then
                    Pattern_Result_Sort = "Count"
                ElseIf Cbo_SelectFld.SelectedItem.ToString = "Sum - Primary" Then
                    Pattern_Result_Sort = "Sum - Primary"
                ElseIf Cbo_SelectFld.SelectedItem.ToString = "Sum - Secondary" Then
                    Pattern_Result_Sort = "Sum - Secondary"
                ElseIf Cbo_SelectFld.SelectedItem.ToString = "Product" Then
                    Pattern_Result_Sort = "Product"
                End If

            Catch ex As Exception
            End Try

            Try
                ' "Summary_FreeInterval" is chosen only when both Summary and the free-interval
                ' option are checked. The result is copied into gRePeriodType; if neither Details
                ' nor Summary is checked, gRePeriodType takes whatever gCFClusterOptions already
                ' held.
                If Rb_Details.Checked Then
                    gCFClusterOptions = "Details"
                ElseIf Rb_Summary.Checked Then
                    If radioFreeInterval.Checked Then
                        gCFClusterOptions = "Summary_FreeInterval"
                    Else
                        gCFClusterOptions = "Summary"
                    End If
                End If
                gRePeriodType = gCFClusterOptions
            Catch ex As Exception
            End Try

            Try
                EmptyAuditLogVariables()

                Try
                    ' Each bound string is built by appending "value," to its current content and
                    ' then trimming the trailing commas. For example, StartVal1 {0,10,20} appends
                    ' "0,10,20,", which trims to "0,10,20".
                    For i As Integer = 0 To Perc_Ary_StartVal1.Count - 1
                        ALgLowerBound = ALgLowerBound & Perc_Ary_StartVal1.Item(i) & ","
                    Next
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")

                    For i As Integer = 0 To Perc_Ary_EndVal1.Count - 1
                        AlgUpperBound = AlgUpperBound & Perc_Ary_EndVal1.Item(i) & ","
                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")
                Catch ex As Exception
                End Try

                Try
                    ' gReIncrVal is built from the first grid's start values and gReintFld from
                    ' its end values. With an empty start list, gReIncrVal is still Nothing when
                    ' TrimEnd runs; that throws, and the Catch then skips building gReintFld.
                    gReIncrVal = Nothing
                    For i As Integer = 0 To Perc_Ary_StartVal.Count - 1
                        gReIncrVal = gReIncrVal & Perc_Ary_StartVal.Item(i) & ","
                    Next
                    gReIncrVal = gReIncrVal.TrimEnd(",")

                    gReintFld = Nothing
                    For i As Integer = 0 To Perc_Ary_EndVal.Count - 1
                        gReintFld = gReintFld & Perc_Ary_EndVal.Item(i) & ","
                    Next
                    gReintFld = gReintFld.TrimEnd(",")
                Catch ex As Exception
                End Try

                ' The ALg copies take a snapshot of the run settings. ALgReMaxVal receives the
                ' sort field and ALgReRngFrom receives the ascending/descending choice.
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReActualcond = gReActualcond
                ALgReCondtoDisp = gReCondtoDisp
                gReMinVal1 = Cbo_AnalysisFld.SelectedItem.ToString
                ALgReMaxVal = Pattern_Result_Sort
                ALgReRngFrom = Pattern_Result

                ' AddGroupByFieldsPost receives lstGrpSelFlds before the form closes; results then
                ' appear in their own form or workbook.
                AddGroupByFieldsPost(lstGrpSelFlds)
                Me.Close()

                GFName = "Pattern Analysis"

                ' The grid view is only emptied when BG_TrendLine_Status is "Yes" and eCTemp is
                ' not "Yes".
                If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                    Empty_Gridview_on_page_Load()
                End If

                Try
                    SelectFlds2Display = ""
                    SelectFlds2GroupBy = ""
                    SelectedFldsCount.Clear()

                    ' With nothing checked, both fragments stay "". Numeric fields, those found in
                    ' gCFNum, become null-safe sums; all other fields are selected and grouped.
                    ' For example, with Amount numeric and Region not, Display becomes
                    ' ",IIF(Sum([Amount]) is null,0,sum([Amount])) as [Sum_Amount],[Region] as
                    ' [Region]" and GroupBy becomes ",[Region]". If only numeric fields are
                    ' checked, GroupBy ends up "".
                    If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then
                        Exit Try
                    End If

                    For i As Integer = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                        Dim fileName As String
                        fileName = Nothing
                        fileName = Chk_AddFieldsToDisplay.CheckedItems(i).ToString

                        If gCFNum.Contains(fileName) Then
                            SelectFlds2Display = SelectFlds2Display & "IIF(Sum([" & fileName & "]) is null,0,sum([" & fileName & "])) as [Sum_" & fileName & "],"
                        Else
                            SelectFlds2Display = SelectFlds2Display & "[" & fileName & "]" & " as [" & fileName & "],"
                            SelectFlds2GroupBy = SelectFlds2GroupBy & "[" & fileName & "],"
                        End If
                        SelectedFldsCount.Add(fileName)
                    Next
                    SelectFlds2Display = "," & SelectFlds2Display
                    SelectFlds2GroupBy = "," & SelectFlds2GroupBy
                    SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                    SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")
                Catch ex As Exception
                End Try

                ' Each workbook is reached by activating its window by name, and If(actwb, "")
                ' passes "" in place of Nothing. The full name of the active workbook is kept in
                ' s.
                For sheetnames As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim actwb As String = eLambda_WorkbookNames(sheetnames).ToString
                    Try
                        ' If activation fails, this workbook is skipped.
                        Globals.ThisAddIn.Application.Windows(If(actwb, "")).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try

                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim WSNames_Exists_InWB As ArrayList = New ArrayList
                    Dim Parent_Sheets As Object
                    Try
                        ' If enumerating the worksheets fails partway, the names collected so far
                        ' are still used.
                        For Each Parent_Sheets In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            WSNames_Exists_InWB.Add(Parent_Sheets.Name)
                        Next
                    Catch ex As Exception
                    End Try

                    For sheets As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim SheetName As String = eLambda_WorksheetNames(sheets).ToString

                        ' ArrayList.Contains uses Equals, so this sheet-name match is
                        ' case-sensitive despite Option Compare Text. A name that does not match
                        ' jumps to Nextstep, which still ends the progress bar and saves the
                        ' workbook.
                        If WSNames_Exists_InWB.Contains(SheetName) = True Then

                            WINCER_PF.processThread.Show("Loading """ & SheetName & """ Results...Please Wait")
                            ' tabname is the sheet name with "$" appended; for example, "Data"
                            ' becomes "Data$".
                            tabname = SheetName & "$"
                        Else
                            GoTo Nextstep
                        End If
                        ' A new result form is created for each matched sheet and disposed after
                        ' its branch finishes.
                        Dim Frm_Result As New Frm_Analysis_Pattern_Result


                        If Result_Form = "ResultForm" Then
                            ' In result-form mode, ShowDialog blocks this loop until the user
                            ' closes the form, and nothing is exported here.
                            Frm_Result.ShowDialog()
                        ElseIf Result_Form = "ExcelSheet" Then
                            STartProgressBar()
                            Try
                            Frm_Result.Load_Event_Code()
                            ' activeWorksheet holds the active workbook's Name. It is captured
                            ' before the export so that the source workbook can be reactivated
                            ' after the copy.
                            Dim activeWorksheet As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                            ' Both lists are cleared here and read after ExportToExcel. Whatever
                            ' they hold at that point decides which sheets are copied to the new
                            ' file and which are deleted.
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Frm_Result.ExportToExcel()

                                If WB_Status = "New" Then
                                    Dim Cur_Path As String = WB_Location & "\"
                                    ' The file name is built from the sheet name, the 1-based
                                    ' workbook position, and WB_Name. For example, sheet "Data" in
                                    ' the second listed workbook with WB_Name "Report" is saved as
                                    ' "Data_2_Report.xlsx" inside WB_Location.
                                    Dim New_WorkbookName As String = SheetName & "_" & (sheetnames + 1) & "_" & WB_Name & ".xlsx"
                                    ' Original path 

                                    Dim TotalTabs As Integer = 0
                                    TotalTabs = AryClassifyFld.Count

                                    ' Sheets(array).Copy with no destination copies the named
                                    ' sheets into a new workbook, which becomes the active one.
                                    ' The SaveAs below relies on that. Only counts 1 to 15 are
                                    ' handled. With 0 or more than 15 entries nothing is copied
                                    ' or saved.
                                    ' For example, 3 entries copy AryClassifyFld(0) to (2)
                                    ' together.
                                    Select Case TotalTabs
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy
                                        Case 3
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy
                                        Case 4
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy
                                        Case 5
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy
                                        Case 6
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy
                                        Case 7
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy
                                        Case 8
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy
                                        Case 9
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy
                                        Case 10
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy
                                        Case 11
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy
                                        Case 12
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy
                                        Case 13
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy
                                        Case 14
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy
                                        Case 15
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy
                                        Case Else
                                            Exit Try
                                    End Select

                                    ' SaveAs applies to the active workbook, which is the new
                                    ' copy, and writes it as .xlsx. With DisplayAlerts off, Excel
                                    ' overwrites an existing file of the same name without asking.
                                    ChDir(Cur_Path)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Cur_Path & New_WorkbookName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                                    Globals.ThisAddIn.Application.Workbooks(activeWorksheet).Activate()

                                    ' Application.Sheets refers to the reactivated source
                                    ' workbook, so the sheets listed in AryClassifyDel are removed
                                    ' from it. DisplayAlerts is off so that Excel shows no delete
                                    ' confirmation.
                                    For deletewb As Integer = 0 To AryClassifyDel.Count - 1
                                        Dim Actual_deletewb As String
                                        Actual_deletewb = Nothing
                                        Actual_deletewb = AryClassifyDel(deletewb).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(Actual_deletewb).Delete
                                    Next
                                    ' The source stays active, so later sheets export into it and
                                    ' the Save calls after Nextstep save the source.
                                End If
                            Catch ex As Exception
                                ' Any failure in the load, export, copy or save ends the progress
                                ' bar and shows the exception text. The loop then moves on to the
                                ' next sheet.
                                EndProgressBar()
                                MessageBox.Show("Unable to save workbook. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                        End If
                        Frm_Result.Dispose()
' Nextstep is reached after each processed sheet and after each skipped one, so EndProgressBar
' runs even when STartProgressBar did not. The active workbook is saved after every sheet, and
' saved again after the last sheet of each workbook.
Nextstep:
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next

                ' gReReRunStatus is cleared only after every workbook has been processed without
                ' an exception escaping the inner Try.
                gReReRunStatus = False

            Catch ex As Exception
                EndPrb()
            End Try

            EndPrb()

        Catch ex As Exception
        End Try

        ' The final cleanup runs after a normal finish and after any swallowed exception. It is
        ' the only place where alerts and screen updating are restored on those paths.
        Me.Close()

        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
