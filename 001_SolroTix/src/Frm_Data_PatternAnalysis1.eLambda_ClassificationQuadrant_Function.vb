' Runs the quadrant classification from this form's choices. It checks the inputs, copies the
' choices into shared global and audit-log variables, closes the form, and then handles each
' listed sheet of each listed workbook. Each sheet's results go either to a modal result form or
' to an Excel export. The result form is built and called with no arguments, so it can only work
' from what this method leaves in shared state before the loop. For a new-workbook export, the
' exported sheets are copied into a fresh workbook and saved under a generated name, and the
' sheets listed for deletion are removed from the source. Option Compare Text makes every = and <>
' string test in this file case-insensitive, so "none" matches "None".
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WINCER_PF

Partial Public Class Frm_Data_PatternAnalysis1
    Inherits System.Windows.Forms.Form

#Region " Global Variables "

    Private Sub eLambda_ClassificationQuadrant_Function()
        Dim iRange As Integer
        Dim ipsec As Integer
        Dim i As Integer
        Dim ipStr As Integer
        Try
            ' At least one of the four quadrant boxes or the All box must be ticked. Exit Sub
            ' inside the Try still leaves the method at once, before any global is changed.
            If Chk_Q1.Checked = False And Chk_Q2.Checked = False And Chk_Q3.Checked = False And Chk_Q4.Checked = False And
                Chk_All.Checked = False Then
                MessageBox.Show("Please select at least one Type", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' Only a True Sampling_Status is written here. The later unconditional write, just
            ' before the bound lists are joined, replaces this value in every case.
            If Sampling_Status = True Then
                gReGroupBy = Convert.ToString(Sampling_Status)
            End If
        Catch ex As Exception
        End Try
        EmptyGlobalVariables()
        gReCondtoDisp = Nothing
        gReActualcond = Nothing
        ErrorProvider1.Clear()
        ' QuadrantStatistics holds the text "True" or "False", not a Boolean.
        If Chk_Statistics.Checked = True Then
            QuadrantStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            QuadrantStatistics = "False"
        End If
        ' A new workbook needs both a location and a name. In VB a String compared with "=
        ' Nothing" is treated as an empty string, so a blank text fails these checks as well.
        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
        Try
            ' Trend-line mode needs at least one ticked group-by item, because the loop further
            ' down reads gReIncrVal from those ticked items.
            If TrendLineStatus = True Then
                If Cbo_AnalysisFld.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select any one of group by field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' If neither the worksheet nor the display-form option is chosen, the three TrendChart
            ' flags keep whatever values they had before.
            If rb_Chart.Checked = True Then
                If Rb_WorkSheet.Checked = True Then
                    TrendChartDisplayForm = False
                    If rb_newsheet.Checked = True Then
                        TrendChartNewsheet = True
                    Else
                        TrendChartNewsheet = False
                    End If
                    ' The flags follow the radio buttons directly. For example, choosing new sheet
                    ' but not below data gives TrendChartNewsheet = True and
                    ' TrendChartPositionBelow = False.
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
        Try
            ' The primary field is checked before the secondary one, so when both are unset only
            ' the primary-field message appears.
            If cboAnalysisField.SelectedItem.ToString = "" Or cboAnalysisField.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Cbo_SummaryField.SelectedItem.ToString = "" Or Cbo_SummaryField.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select seconadry field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            gRESelFld_ToDis = New ArrayList()
            ' With an empty list iRange is -1 and the loop body never runs, so the count check
            ' that follows reports that no field was selected.
            iRange = Lst_SelInputFld.Items.Count - 1
            For i = 0 To iRange
                If Lst_SelInputFld.GetItemChecked(i) Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                End If
            Next
            If gRESelFld_ToDis.Count = 0 Then
                MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Screen updating has not been turned off yet at this point. Leaving here only
                ' needs the form shown again and the cursor put back.
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' Screen updating and alerts stay off for the rest of the run, once the checks above have
        ' passed, and are turned back on only at the end of the method.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Dim FirstIndex As Integer = 0
        Dim SecIndex As Integer = 0
        Dim ThirdIndex As Integer = 0
        Dim FirstFldName As String = Nothing
        Dim SecFldname As String = Nothing
        ' FirstIndex is the one-based position of the primary field in gCFOrderFields. For
        ' example, a match at index 2 gives 3. It stays 0 when there is no match, and the test
        ' ignores case.
        For iOrder As Integer = 0 To gCFOrderFields.Count - 1
            If gCFOrderFields(iOrder) = cboAnalysisField.SelectedItem.ToString Then
                FirstIndex = iOrder + 1
                Exit For
            End If
        Next
        gReFirstFld = cboAnalysisField.SelectedItem.ToString
        gReSecFld = Cbo_SummaryField.SelectedItem.ToString
        ' Each pass overwrites gReIncrVal, so it ends up holding the last ticked item: ticked A
        ' and B gives "B". With nothing ticked, this loop leaves it as it was.
        For ipsec = 0 To Cbo_AnalysisFld.CheckedItems.Count - 1
            gReIncrVal = Cbo_AnalysisFld.CheckedItems(ipsec).ToString
        Next
        gReMinVal = PriMin
        gReMaxVal = PriMax
        gReMinVal1 = SecMin
        gReMaxVal1 = SecMax
        ' Because of the Nothing-equals-empty rule, a blank condition gives no WHERE clause. Any
        ' other text is used as typed, for example "Amt > 5" becomes " WHERE Amt > 5".
        If txtCondition.Text = Nothing Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        ElseIf txtCondition.Text <> Nothing Then
            gReCondtoDisp = txtCondition.Text
            gReActualcond = " WHERE " & txtCondition.Text
        End If
        ' Each of the five boxes adds exactly one token. A ticked box adds a T token to
        ' gLowerBound and an unticked box adds an F token to gUpperBound. For example, with Q1 and
        ' Q3 ticked, gLowerBound gets T1 and T3, and gUpperBound gets F2, F4 and F5.
        If Chk_Q1.Checked = True Then
            Pub_Quadrant1 = "True"
            gLowerBound.Add("Pub_QuadrantT1")
        Else
            Pub_Quadrant1 = "False"
            gUpperBound.Add("Pub_QuadrantF1")
        End If
        If Chk_Q2.Checked = True Then
            Pub_Quadrant2 = "True"
            gLowerBound.Add("Pub_QuadrantT2")
        Else
            Pub_Quadrant2 = "False"
            gUpperBound.Add("Pub_QuadrantF2")
        End If
        If Chk_Q3.Checked = True Then
            Pub_Quadrant3 = "True"
            gLowerBound.Add("Pub_QuadrantT3")
        Else
            Pub_Quadrant3 = "False"
            gUpperBound.Add("Pub_QuadrantF3")
        End If
        If Chk_Q4.Checked = True Then
            Pub_Quadrant4 = "True"
            gLowerBound.Add("Pub_QuadrantT4")
        Else
            Pub_Quadrant4 = "False"
            gUpperBound.Add("Pub_QuadrantF4")
        End If
        If Chk_All.Checked = True Then
            Pub_Quadrant5 = "True"
            gLowerBound.Add("Pub_QuadrantT5")
        Else
            Pub_Quadrant5 = "False"
            gUpperBound.Add("Pub_QuadrantF5")
        End If


        Try
            ' If neither Details nor Summary is chosen, gCFPatternOptions keeps its earlier value.
            ' The same holds for the sort-order and output blocks below.
            If Rb_Details.Checked = True Then
                gCFPatternOptions = "Details"
            ElseIf Rb_Summary.Checked = True Then
                gCFPatternOptions = "Summary"
            End If
        Catch ex As Exception
        End Try
        Try
            If Rb_Ascending.Checked = True Then
                Pattern_Result = "Ascending"
            ElseIf Rb_Descending.Checked = True Then
                Pattern_Result = "Descending"
            End If
        Catch ex As Exception
        End Try
        Try
            If Rb_ResultForm.Checked = True Then
                Result_Form = "ResultForm"
            ElseIf Rb_ExcelSheet.Checked = True Then
                Result_Form = "ExcelSheet"
                ' An existing workbook clears WB_Location and WB_Name. A new one copies the
                ' location and name that were checked near the top of the method.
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
        '...............................write for Audit Log Variables
        EmptyAuditLogVariables()
        ' The audit copies are taken after every g* value above is final. The range pair is
        ' crossed: RngFrom takes the secondary maximum and RngTo takes the secondary minimum.
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgRePeriodType = gCFPatternOptions
        ALgReIncrVal = gReIncrVal
        ALgReActualcond = gReActualcond
        ALgReCondtoDisp = gReCondtoDisp
        ALgReMaxVal = gReMaxVal
        ALgReMinVal = gReMinVal
        ALgReRngFrom = gReMaxVal1
        ALgReRngTo = gReMinVal1
        '........................For classification of each field
        Try
            ' Runs whatever Sampling_Status is, so gReGroupBy becomes its text form in every case,
            ' replacing the conditional write at the start.
            gReGroupBy = Convert.ToString(Sampling_Status)
        Catch ex As Exception
        End Try
        Try
            For i = 0 To gLowerBound.Count - 1
                ' The tokens are appended to the existing audit text, each followed by a comma,
                ' and then the trailing comma is trimmed. For example, T1 and T3 give
                ' "Pub_QuadrantT1,Pub_QuadrantT3".
                ALgLowerBound = ALgLowerBound & gLowerBound(i) & ","
            Next
            ALgLowerBound = ALgLowerBound.TrimEnd(",")
            For i = 0 To gUpperBound.Count - 1
                AlgUpperBound = AlgUpperBound & gUpperBound(i) & ","
            Next
            AlgUpperBound = AlgUpperBound.TrimEnd(",")
        Catch ex As Exception
        End Try
        Try
            ' Only "Count" and "Sum - Primary" set Pattern_Result_Sort. Any other choice leaves
            ' its previous value.
            If Cbo_SelectFld.SelectedItem.ToString = "Count" Then
                Pattern_Result_Sort = "Count"
            ElseIf Cbo_SelectFld.SelectedItem.ToString = "Sum - Primary" Then
                Pattern_Result_Sort = "Sum - Primary"
            End If
        Catch ex As Exception
        End Try
        Try
            ' Joins the sort order and the sort field into one value, for example
            ' "Ascending,Count".
            gReintFld = Pattern_Result & "," & Pattern_Result_Sort
        Catch ex As Exception

        End Try


        ' The form closes before any results are built. After this point the method reads only
        ' shared variables, not this form's controls.
        Me.Close()

        GFName = "Quadrants"
        ' The grid is emptied only when BG_TrendLine_Status is "Yes" and eCTemp is not "Yes". Both
        ' tests ignore case.
        If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
            Empty_Gridview_on_page_Load()
        End If
        ' Each name is used as an Excel window caption. The workbook that owns that window becomes
        ' the active workbook that the rest of this pass works on.
        For ip As Integer = 0 To eLambda_WorkbookNames.Count - 1
            Dim s As String = Nothing
            s = eLambda_WorkbookNames(ip).ToString
            Try
                ' If(s, "") turns Nothing into an empty name. If activation fails, this workbook is
                ' skipped.
                Globals.ThisAddIn.Application.Windows(If(s, "")).Activate()
            Catch ex As Exception
                Continue For
            End Try
            ' Stores the active workbook's full path in GlobalVariable1.s before any of its sheets
            ' are processed.
            GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Dim wsnames As ArrayList = New ArrayList()
            Try
                ' If listing the sheets fails partway, wsnames holds only the names read so far,
                ' so later sheets in the list are treated as missing.
                For Each wks In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    wsnames.Add(wks.Name)
                Next
            Catch ex As Exception
            End Try
            For k As Integer = 0 To eLambda_WorksheetNames.Count - 1
                Dim swb As String = Nothing
                swb = eLambda_WorksheetNames(k).ToString
                ' ArrayList.Contains uses String.Equals, so this match is case-sensitive even
                ' though Option Compare Text is on.
                If wsnames.Contains(swb) Then
                    processThread.Show("Loading """ & swb & """ Results...Please Wait")
                    ' tabname is the sheet name with "$" appended, so sheet Sales gives "Sales$".
                    tabname = swb & "$"
                    processThread.Show("Extracting data...Please wait...")
                    ' A fresh result form is created for each matched sheet and disposed after
                    ' that sheet is done.
                    Dim ReForm As New Frm_ResultForm_PatternAnalysis_Data
                    ' ResultForm mode shows the results modally and waits for the user to close
                    ' them. ExcelSheet mode runs the form's load code and export without showing
                    ' the form.
                    If Result_Form = "ResultForm" Then
                        ReForm.ShowDialog()
                    ElseIf Result_Form = "ExcelSheet" Then
                        STartProgressBar()
                        ReForm.Load_Event_Code()
                        ' The source workbook's name is taken before the export, so it can be made
                        ' active again after the copied sheets open as a new workbook.
                        Dim wbName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Both lists are emptied before ExportToExcel and read after it. Their
                        ' contents therefore come only from this sheet's export.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ReForm.ExportToExcel()
                        Try
                            If WB_Status = "New" Then
                                With Globals.ThisAddIn
                                    Dim xLoc As String
                                    Dim xWBName As String
                                    xLoc = WB_Location
                                    ' The new name joins the sheet name, the one-based workbook
                                    ' position and the user's name. For example, sheet Sales in
                                    ' the first workbook with name Result gives "Sales_1_Result".
                                    ' Sheets with the same name in different workbooks therefore
                                    ' get different files.
                                    xWBName = swb & "_" & (ip + 1) & "_" & WB_Name
                                    ipStr = 0
                                    ipStr = AryClassifyFld.Count
                                    ' Between 1 and 15 exported sheets are selected as a group,
                                    ' the first one is activated, and the group is copied. Copy
                                    ' with no target puts the copies in a new workbook that
                                    ' becomes active. Any other count, including 0, exits the Try,
                                    ' so nothing is copied, saved or deleted for this sheet.
                                    Select Case ipStr
                                        Case 1
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                        Case 2
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        Case 3
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1),
                                                        AryClassifyFld(2)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1),
                                                        AryClassifyFld(2)}).Copy()
                                        Case 4
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1),
                                                        AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1),
                                                        AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                        Case 5
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1),
                                                        AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1),
                                                        AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                        Case 6
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1),
                                                        AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1),
                                                        AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                                        Case 7
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2),
                                                          AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2),
                                                          AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                                        Case 8
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2),
                                                          AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2),
                                                          AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                                        Case 9
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3),
                                                          AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3),
                                                          AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()
                                        Case 10
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                        Case 11
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3),
                                                          AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3),
                                                          AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                                        Case 12
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                                        Case 13
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()
                                        Case 14
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                                        Case 15
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                            .Application.Sheets(AryClassifyFld(0)).Activate()
                                            .Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4),
                                                          AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                        Case Else
                                            Exit Try
                                    End Select
                                    ' After the Copy, the active workbook is the new one holding
                                    ' the copied sheets.
                                    Dim NewWorkBook As Excel._Workbook = CType(.Application.ActiveWorkbook, Excel._Workbook)
                                    Try
                                        ' The location and the generated name are joined with
                                        ' nothing between them, so WB_Location has to end with a
                                        ' path separator. xlOpenXMLWorkbook saves in the .xlsx
                                        ' format.
                                        ChDir(xLoc)
                                        .Application.ActiveWorkbook.SaveAs(Filename:=xLoc + xWBName,
                                                                   FileFormat:=XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                    Catch saveEx As Exception
                                        EndProgressBar()
                                        MessageBox.Show("The workbook could not be saved. " & saveEx.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                    ' Returns to the source workbook by the name captured before
                                    ' the export, so the deletions below act on the source and not
                                    ' on the copy.
                                    .Application.Workbooks(wbName).Activate()
                                    ' Alerts are off, so Excel deletes each named sheet without
                                    ' asking. If any deletion throws, control moves to the outer
                                    ' Catch and the remaining names are skipped.
                                    For iAryClassifyDel As Integer = 0 To AryClassifyDel.Count - 1
                                        Dim DelName As String
                                        DelName = Nothing
                                        DelName = AryClassifyDel(iAryClassifyDel).ToString
                                        .Application.DisplayAlerts = False
                                        .Application.Sheets(DelName).Delete()
                                    Next
                                End With
                            End If
                        Catch ex As Exception
                            ' Reached for failures in the selecting, copying, activating or
                            ' deleting steps. A save failure is handled by the inner Catch and
                            ' does not reach this point.
                            EndProgressBar()
                            MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try
                    End If
                    ' Disposal runs in both output modes, after the dialog closes or after the
                    ' export finishes.
                    ReForm.Dispose()
                End If
                ' This runs for every listed sheet, even one that was not found. Save targets
                ' whichever workbook is active at this point, which after a new-workbook export is
                ' the source, so later sheets export into it.
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next k
            ' A second save of the active workbook after all of its listed sheets have been
            ' processed.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next ip
        ' Restores the cursor, alerts and screen updating that were switched off after validation.
        ' The early exits above return before they are switched off.
        Cursor = Cursors.Default
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
#End Region

End Class
