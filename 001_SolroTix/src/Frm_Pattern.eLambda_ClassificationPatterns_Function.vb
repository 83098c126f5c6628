' Collects the pattern-classification settings from this form's controls into shared variables,
' checks the required inputs, then produces results for every configured workbook and sheet. Every
' shared variable is assigned before the form closes and before the first Frm_Pattern_Result is
' created. Then, for each window named in eLambda_WorkbookNames and each name in
' eLambda_WorksheetNames that the workbook contains, a new Frm_Pattern_Result either opens as a
' modal dialog or exports into Excel. For a new-workbook export, the sheets listed in
' AryClassifyFld are copied to their own file and those in AryClassifyDel are deleted from the
' source. Excel alerts and screen updating are off for the whole run and turned back on in the
' closing Finally. Option Compare Text makes the = and <> string tests below ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports WINCER_PF

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Public Class Frm_Pattern
    Inherits System.Windows.Forms.Form
    
    ''' <summary>
    ''' Every validation failure leaves through Exit Sub inside the outer Try, so the Finally block
    ''' at the end still restores DisplayAlerts and ScreenUpdating on those paths too.
    ''' </summary>
    Private Sub eLambda_ClassificationPatterns_Function()
        ' Alerts are off so that later sheet deletions and SaveAs over an existing file finish
        ' without an Excel prompt.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

        ' D_PatternStatistics holds the text "True" or "False", not a Boolean, so code that reads
        ' it must compare strings.
        If Chk_Statistics.Checked = True Then
            D_PatternStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            D_PatternStatistics = "False"
        End If


        ' Data_Pattern is set to the literal text "Null", not to Nothing, at the start of every
        ' run.
        Data_Pattern = "Null"


        ' Only an entirely empty grid is stopped here. The interval loop further down reads rows 0
        ' to Count-2, so the last grid row is never read.
        If dgIntervals.Rows.Count = 0 Then
            System.Windows.Forms.MessageBox.Show("Please fill the intervals to Perform Cluster Analysis.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            ' The form is shown again and the Excel cursor reset so the user can correct the input
            ' after this early exit.
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Exit Sub
        End If


        ' A new workbook needs both a save folder and a name, because both are joined into the
        ' SaveAs path further down.
        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = "" Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If ExcelSheetLoc_WBName = "" Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
        ' Result_Form selects the dialog or Excel-export branch in the sheet loop. For an existing
        ' workbook, location and name are blanked because only the "New" branch uses them.
        Try
            If Rb_ResultForm.Checked = True Then
                Result_Form = "ResultForm"
            ElseIf Rb_ExcelSheet.Checked = True Then
                Result_Form = "ExcelSheet"
                If ExcelSheetLoc_NewWB = "Old_WB" Then
                    WB_Status = "Existing"
                    WB_Location = ""
                    WB_Name = ""
                ElseIf ExcelSheetLoc_NewWB = "New_WB" Then
                    WB_Status = "New"
                    WB_Location = ExcelSheetLoc_WBLocation
                    WB_Name = ExcelSheetLoc_WBName
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            ' When a trend line is requested, a group-by field must be chosen in Lst_AnalysisFld,
            ' whose selection also feeds gReGroupBy and gReMinVal below.
            If TrendLineStatus Then
                If Lst_AnalysisFld.SelectedItem = Nothing Then
                    MessageBox.Show("Please select any one of group by field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' The three chart flags are set only when a chart is requested. If neither
            ' Rb_WorkSheet nor Rb_DisplayForm is checked, they keep their values from an earlier
            ' run.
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
        Catch ex As Exception
        End Try

        ' Because of Option Compare Text, an item reading "none" in any casing is also rejected
        ' here.
        If cboAnalysisField.SelectedItem = "None" Then
            MessageBox.Show("Please select fields to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        Try
            Perc_Quadrant = "PercFreeIntervals"

            ' The row count is captured once and later bounds the interval loop.
            Dim Perc_DgCnt As Integer = dgIntervals.Rows.Count

            ' The start and end lists are emptied so that the intervals read from the grid below
            ' belong to this run only.
            Perc_Ary_StartVal.Clear()
            Perc_Ary_EndVal.Clear()
            Perc_Ary_StartVal1.Clear()
            Perc_Ary_EndVal1.Clear()

            ' Runs before any of the shared values below are assigned, so whatever it resets is
            ' filled again afterwards rather than wiped after being set.
            Call EmptyGlobalVariables()
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
            ErrorProvider1.Clear()

            ' If no analysis field is selected, ToString throws here, and the Catch of the
            ' enclosing block ends the progress bar and shows the message.
            gReFirstFld = cboAnalysisField.SelectedItem.ToString()
            ' The same group-by item is stored in both gReGroupBy and gReMinVal. With no selection
            ' the exception is swallowed and both keep their earlier values.
            Try
                gReGroupBy = Lst_AnalysisFld.SelectedItem.ToString()
                gReMinVal = Lst_AnalysisFld.SelectedItem.ToString()
            Catch ex As Exception
            End Try
            Try
                ' Only checked items are collected, in list order. An empty result stops the run
                ' before the progress bar starts.
                gRESelFld_ToDis = New ArrayList()
                For a = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(a) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(a).ToString())
                    End If
                Next
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' In VB an empty Text compares equal to Nothing, so a blank box clears both condition
            ' values. Otherwise the text is used verbatim, e.g. "Amount > 100" becomes " WHERE
            ' Amount > 100" while gReCondtoDisp keeps the raw text.
            If txtCondition.Text = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf txtCondition.Text <> Nothing Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " + txtCondition.Text
            End If

            ' StartPrB is paired with EndPrb, which is called both in the error handler and after
            ' the sheet loop.
            Call StartPrB()
            ' Cell 0 of each row is a start value and cell 1 an end value. Non-numeric cells are
            ' skipped one by one, so the lists can differ in length. E.g. rows (10,20) and
            ' (20,"x") plus the last row give Count 3, so rows 0 and 1 are read: starts [10,20],
            ' ends [20]. Both kinds of value are also appended to Perc_Ary_MinVal.
            If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                With dgIntervals
                    For i = 0 To Perc_DgCnt - 2
                        If IsNumeric(.Rows(i).Cells(0).Value) Then
                            Perc_Ary_StartVal.Add(.Rows(i).Cells(0).Value)
                            Perc_Ary_MinVal.Add(.Rows(i).Cells(0).Value)
                        End If
                        If IsNumeric(.Rows(i).Cells(1).Value) Then
                            Perc_Ary_EndVal.Add(.Rows(i).Cells(1).Value)
                            Perc_Ary_MinVal.Add(.Rows(i).Cells(1).Value)
                        End If
                    Next
                End With
            End If
            Try
                ' Perc_TotalTabs is the number of start values as text, from "1" to "10", e.g.
                ' three numeric starts give "3". With zero or more than ten starts it keeps its
                ' previous value.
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
                ' If neither direction button is checked, Pattern_Result keeps its value from an
                ' earlier run.
                If Rb_Ascending.Checked = True Then
                    Pattern_Result = "Ascending"
                ElseIf Rb_Descending.Checked = True Then
                    Pattern_Result = "Descending"
                End If
            Catch ex As Exception
            End Try
            Try
                ' Only the items "Count" and "Sum - Primary" are recognised. Any other item leaves
                ' Pattern_Result_Sort unchanged, and a missing selection throws into the empty
                ' Catch.
                If Cbo_SelectFld.SelectedItem.ToString() = "Count" Then
                    Pattern_Result_Sort = "Count"
                ElseIf Cbo_SelectFld.SelectedItem.ToString() = "Sum - Primary" Then
                    Pattern_Result_Sort = "Sum - Primary"
                End If
            Catch ex As Exception
            End Try
            Try
                ' gReIncrVal and gReMaxVal are reused to carry the sort direction and the sort
                ' field.
                gReIncrVal = Nothing
                gReMaxVal = Nothing
                gReIncrVal = Pattern_Result
                gReMaxVal = Pattern_Result_Sort
            Catch ex As Exception
            End Try
            Try
                ' Summary mode has two variants depending on radioFreeInterval. The chosen text is
                ' copied to gRePeriodType as well.
                If Rb_Details.Checked = True Then
                    gCFClusterOptions = "Details"
                ElseIf Rb_Summary.Checked = True Then
                    If radioFreeInterval.Checked = True Then
                        gCFClusterOptions = "Summary_FreeInterval"
                    Else
                        gCFClusterOptions = "Summary"
                    End If
                End If
                gRePeriodType = gCFClusterOptions
            Catch ex As Exception
            End Try
            Try
                ' Copies this run's settings into the audit-log variables after
                ' EmptyAuditLogVariables runs. ALgReMaxVal and ALgReRngFrom carry the sort field
                ' and the sort direction.
                Call EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReActualcond = gReActualcond
                ALgReCondtoDisp = gReCondtoDisp
                ALgReMaxVal = Pattern_Result_Sort
                ALgReRngFrom = Pattern_Result

                Try
                    ' gReMinVal1 receives the same group-by item. As above, a missing selection is
                    ' swallowed.
                    gReMinVal1 = Lst_AnalysisFld.SelectedItem.ToString()
                Catch ex As Exception
                End Try

                Try
                    ' Each bound list is joined with commas appended to the current string and
                    ' then the trailing comma is trimmed, e.g. bounds 5 and 10 give "5,10," and
                    ' then "5,10".
                    For i = 0 To gLowerBound.Count - 1
                        ALgLowerBound = ALgLowerBound & gLowerBound(i) & ","
                    Next
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")
                    For i = 0 To gUpperBound.Count - 1
                        AlgUpperBound = AlgUpperBound & gUpperBound(i) & ","
                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")
                Catch ex As Exception
                End Try

                ' The form closes before any results are produced. The code that follows in this
                ' method reads no control of this form directly, only shared variables and Excel.
                Me.Close()
                GFName = "Pattern"
                ' The grid reset runs only when a background trend line is active and eCTemp is
                ' not "Yes".
                If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                    Empty_Gridview_on_page_Load()
                End If
                ' The sheet list below is applied to every workbook in this list. If a window
                ' cannot be activated, that workbook is skipped.
                For w = 0 To eLambda_WorkbookNames.Count - 1
                    Dim wName As String = eLambda_WorkbookNames(w).ToString()
                    Try
                        Globals.ThisAddIn.Application.Windows(If(wName, "")).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    ' s receives the full path of the workbook that the activation just brought to
                    ' the front.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    ' The sheet names are collected once per workbook. ArrayList.Contains uses
                    ' Equals, which Option Compare Text does not affect, so a configured sheet
                    ' name must match in case too.
                    Dim Wbsheetname As ArrayList = New ArrayList()
                    Try
                        For Each a As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            Wbsheetname.Add(a.Name)
                        Next
                    Catch ex As Exception
                    End Try

                    ' A configured sheet missing from this workbook jumps to NextSheet, so
                    ' EndProgressBar and Save still run for it.
                    For i = 0 To eLambda_WorksheetNames.Count - 1
                        Dim sheetname As String = eLambda_WorksheetNames(i).ToString()
                        If Wbsheetname.Contains(sheetname) = True Then
                        Else
                            GoTo NextSheet
                        End If
                        ' The window is activated again on every sheet so that each export starts
                        ' from this workbook, whatever the previous iteration or dialog left
                        ' active.
                        Globals.ThisAddIn.Application.Windows(If(wName, "")).Activate()
                        ' The message shows the sheet name in quotes, e.g. Loading "Sales"
                        ' Results...Please Wait.
                        Call processThread.Show("Loading " & ControlChars.Quote & sheetname & ControlChars.Quote & " Results...Please Wait")


                        ' tabname takes the Sheet$ form that the OLE DB Excel provider uses to
                        ' name a worksheet as a table, e.g. "Sales" gives "Sales$".
                        tabname = sheetname + "$"
                        ' A fresh result form is built for each sheet and disposed after it. In
                        ' dialog mode ShowDialog blocks until the user closes it. In sheet mode it
                        ' is never shown; only its load code and export run.
                        Dim objFrm_Pattern_Result As New Frm_Pattern_Result
                        If Result_Form = "ResultForm" Then
                            objFrm_Pattern_Result.ShowDialog()
                        ElseIf Result_Form = "ExcelSheet" Then
                            Call STartProgressBar()
                            Call objFrm_Pattern_Result.Load_Event_Code()
                            ' The source workbook's name is captured before the export so it can
                            ' be activated again by name after Copy makes a new workbook active.
                            Dim wb_Name As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                            ' Both name lists are emptied before the export, so the copy and
                            ' delete steps below see only names added from this point on.
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            objFrm_Pattern_Result.ExportToExcel()
                            Try
                                ' Each processed sheet gets its own file named
                                ' sheet_workbookNumber_WB_Name, e.g. sheet "Sales" in the second
                                ' workbook (w = 1) with WB_Name "Out.xlsx" gives
                                ' "Sales_2_Out.xlsx". WB_Location is prefixed with no separator
                                ' added, so it must end with one.
                                If WB_Status = "New" Then
                                    Dim WB_LPath As String = WB_Location
                                    Dim WB_neName As String = sheetname & "_" & (w + 1) & "_" & WB_Name
                                    Dim fldcnt As Integer = 0
                                    fldcnt = AryClassifyFld.Count
                                    ' Handles 1 to 15 result sheets. With 0 or more than 15 names
                                    ' nothing is copied or saved.
                                    Select Case fldcnt
                                        ' Each case follows the same three steps: select the named
                                        ' sheets as a group, activate the first, then Copy with no
                                        ' destination, which Excel places into a new workbook that
                                        ' becomes the active one.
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
                                    ' At this point ActiveWorkbook is the new workbook created by
                                    ' the Copy, not the source.
                                    Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)
                                    ' ChDir changes the process's current directory; SaveAs
                                    ' receives the full joined path anyway.
                                    ChDir(WB_LPath)
                                    ' The file is always saved in the .xlsx Open XML format. With
                                    ' alerts off, a file of the same name is replaced without a
                                    ' prompt.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WB_LPath & WB_neName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                    ' Returns to the source workbook by the name captured before
                                    ' the export, so the deletions below act on the source and not
                                    ' on the copy.
                                    Globals.ThisAddIn.Application.Workbooks(wb_Name).Activate()
                                    ' Every sheet named in AryClassifyDel is deleted from the
                                    ' source workbook. Alerts are set off again just before each
                                    ' deletion so no confirmation appears.
                                    For Sh = 0 To AryClassifyDel.Count - 1
                                        Dim sh_name As String = Nothing
                                        sh_name = AryClassifyDel(Sh).ToString()

                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(sh_name).Delete()
                                    Next
                                    ' The source stays active, so later sheets export into it and
                                    ' the Save calls that follow save it.
                                End If
                            Catch ex As Exception
                                ' An error in copying, saving or deleting is shown, and the loop
                                ' then goes on with the next configured sheet.
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        End If
                        ' Placed before the NextSheet label, so it runs only for sheets that
                        ' actually created a result form.
                        objFrm_Pattern_Result.Dispose()
NextSheet:
                        ' Reached both after processing and through the GoTo for a sheet the
                        ' workbook lacks.
                        Call EndProgressBar()
                        ' Saves whichever workbook is active at this moment, the processed
                        ' workbook.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                    ' After the last configured sheet, the workbook active at that moment is saved
                    ' once more before moving to the next window.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            Catch ex As Exception
                ' After this Catch, execution continues to the EndPrb call below, so on this path
                ' EndPrb runs a second time.
                Call EndPrb()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Call EndPrb()
        Catch ex As Exception
            ' Reports any error raised outside the inner handlers, such as in the early input
            ' checks.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Finally
            ' Finally runs on every exit, including the Exit Sub returns from validation, so Excel
            ' always gets alerts and screen updating back.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
End Class
