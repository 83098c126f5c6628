' Runs the quadrant analysis once the form's choices are accepted. It checks the selections and
' copies them into shared globals, audit-log copies and chart flags, then closes the form. For
' each listed workbook, and each listed worksheet found in it, it runs ABCAnalysis and either
' shows the result form or exports the result to Excel, copying the exported sheets to a new
' workbook if asked. Neither ABCAnalysis nor the result form takes arguments here, so everything
' they work from has to be placed in shared state before they are called. Option Compare Text
' makes every string comparison with = and <> in this file case-insensitive, so "none" matches
' "None".
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools
Imports WINCER_PF.processThread
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Drawing2D
Imports WINCER_Tab

Partial Public Class Frm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run first and may leave the method. Globals are then filled, the form closes, and a
    ''' nested loop over workbook and worksheet names produces one result for each matching sheet.
    ''' Most steps sit in their own Try with an empty Catch, so a failure there skips that step and
    ''' the method carries on.
    ''' </summary>
    Private Sub eLambda_Classifier_Quadrant_Function()
        Dim IntIndex As Integer

        ' The save location and name are checked only when Excel output goes to a new workbook.
        ' Comparing a String with Nothing in VB treats Nothing as "", so an empty location or name
        ' also stops the run here.
        If Rb_ExcelSheet.Checked Then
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

        Dim IntCount As Integer
        Dim sd8, sE8 As Integer
        Dim TextToSearch, TextToSearch1 As String
        Try
            ' The four quadrant boxes and the "All" box are each optional, but at least one of the
            ' five must be ticked or nothing runs.
            If Not (Chk_Q1.Checked = True) And Not (Chk_Q2.Checked = True) And Not (Chk_Q3.Checked = True) And Not (Chk_Q4.Checked = True) And Not (Chk_All.Checked = True) Then
                MessageBox.Show("Please select at least one Type", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' This gives gReGroupBy the text of Sampling_Status when it is True. Further down,
            ' gReGroupBy is set again from Sampling_Status whatever its value.
            If Sampling_Status = True Then
                gReGroupBy = Convert.ToString(Sampling_Status)
            End If
        Catch ex As Exception

        End Try
        ' Shared analysis state is reset before this run fills it. The condition globals are
        ' blanked too, so an empty condition box leaves no filter from an earlier run.
        EmptyGlobalVariables()
        gReCondtoDisp = Nothing
        gReActualcond = Nothing
        ErrorProvider1.Clear()
        ' The statistics choice is kept as the strings "True" and "False", not as a Boolean.
        If Chk_Statistics.Checked = True Then
            QuadrantStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            QuadrantStatistics = "False"
        End If
        Try
            ' The chart flags change only when chart output is chosen. A worksheet target sets the
            ' new-sheet and below-data flags from their radio buttons. A display-form target
            ' clears both. If neither target is checked, the flags keep their earlier values.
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
        Try
            ' The fields are checked in this order: analysis, then primary, then secondary. An
            ' empty string, "None" or no selected item counts as no selection.
            If Convert.ToString(Cbo_AnalysisFld.SelectedItem) = "" Or Convert.ToString(Cbo_AnalysisFld.SelectedItem) = "None" Then
                System.Windows.Forms.MessageBox.Show("Please select analysis field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Convert.ToString(cboAnalysisField.SelectedItem) = "" Or Convert.ToString(cboAnalysisField.SelectedItem) = "None" Then
                System.Windows.Forms.MessageBox.Show("Please select primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Convert.ToString(Cbo_SummaryField.SelectedItem) = "" Or Convert.ToString(Cbo_SummaryField.SelectedItem) = "None" Then
                System.Windows.Forms.MessageBox.Show("Please select seconadry field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            ' The list is rebuilt from the checked entries in list order. If none are checked the
            ' run stops before any Excel settings are changed.
            gRESelFld_ToDis = New ArrayList
            For j As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(j) = True Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(j).ToString)
                End If
            Next
            If gRESelFld_ToDis.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The form is shown again and Excel's cursor is reset so the user can pick a field
                ' and try again.
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' Screen updating and alerts stay off until the end of the method. Every early exit comes
        ' before this point, so none of them leaves Excel in that state.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        IntCount = 0
        sd8 = 0
        sE8 = 0
        TextToSearch = Nothing
        TextToSearch1 = Nothing

        ' IntCount becomes the 1-based position of the primary field in gCFOrderFields, or stays 0
        ' if it is not there. For example, a primary field that is the third entry gives 3.
        For k = 0 To gCFOrderFields.Count - 1
            If gCFOrderFields.Item(k) = cboAnalysisField.SelectedItem.ToString Then
                IntCount = k + 1
                Exit For
            End If
        Next

        ' The primary combo feeds gReFirstFld, the secondary feeds gReSecFld and the analysis
        ' combo feeds gReIncrVal. The primary and secondary ranges come from PriMin/PriMax and
        ' SecMin/SecMax.
        gReFirstFld = cboAnalysisField.SelectedItem.ToString
        gReSecFld = Cbo_SummaryField.SelectedItem.ToString
        gReIncrVal = Cbo_AnalysisFld.SelectedItem.ToString
        gReMinVal = PriMin
        gReMaxVal = PriMax
        gReMinVal1 = SecMin
        gReMaxVal1 = SecMax

        ' The condition text is used as typed. gReCondtoDisp keeps it for display, and
        ' gReActualcond gets a " WHERE " prefix: "Amount > 100" becomes " WHERE Amount > 100".
        If txtCondition.Text = Nothing Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        ElseIf txtCondition.Text <> Nothing Then
            gReCondtoDisp = txtCondition.Text
            gReActualcond = " WHERE " + txtCondition.Text
        End If

        ' Each of the five quadrant options puts one token in exactly one list: ticked ones go to
        ' gLowerBound as T tokens, unticked ones to gUpperBound as F tokens. With Q1 and Q3
        ' ticked, gLowerBound is {T1, T3} and gUpperBound is {F2, F4, F5}.
        gLowerBound = New ArrayList
        gUpperBound = New ArrayList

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
            ' If neither option is checked, gCFPatternOptions keeps the value it had before this
            ' block.
            If Rb_Details.Checked = True Then
                gCFPatternOptions = "Details"

            ElseIf Rb_Summary.Checked = True Then
                gCFPatternOptions = "Summary"
            End If
        Catch ex As Exception

        End Try

        Try
            ' Pattern_Result holds the sort direction. It is joined with the sort key into
            ' gReintFld further down.
            If Rb_Ascending.Checked = True Then
                Pattern_Result = "Ascending"
            ElseIf Rb_Descending.Checked = True Then
                Pattern_Result = "Descending"
            End If
        Catch ex As Exception

        End Try
        Try
            ' An existing workbook clears WB_Location and WB_Name, because the export stays in the
            ' source workbook. A new workbook takes the location and name checked at the top of
            ' the method.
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


        ' The audit-log copies mirror the analysis globals just set. ALgRePeriodType takes the
        ' Details/Summary choice.
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgRePeriodType = gCFPatternOptions
        ALgReIncrVal = gReIncrVal
        ALgReActualcond = gReActualcond
        ALgReCondtoDisp = gReCondtoDisp
        ALgReMaxVal = gReMaxVal
        ALgReMinVal = gReMinVal
        ' The range holds the secondary maximum first and the minimum second, as in the OK
        ' handler's own path: the result form reads them back in that order (Load_Result).
        ALgReRngFrom = gReMaxVal1
        ALgReRngTo = gReMinVal1
        Try

            gReGroupBy = Convert.ToString(Sampling_Status)
        Catch ex As Exception

        End Try
        Try
            ' The group-by list box is passed on as it stands. Any failure there is ignored and
            ' the run continues.
            AddGroupByFieldsPost(lstGrpSelFlds)
        Catch ex As Exception
        End Try


        Try

            ' The tokens are appended to whatever ALgLowerBound holds (EmptyAuditLogVariables runs
            ' just before), and the trailing commas are trimmed. T1 and T3 give
            ' "Pub_QuadrantT1,Pub_QuadrantT3". An empty list leaves the value unchanged.
            For k = 0 To gLowerBound.Count - 1
                ALgLowerBound = ALgLowerBound & gLowerBound.Item(k) & ","
            Next
            ALgLowerBound = ALgLowerBound.TrimEnd(",")

            For y = 0 To gUpperBound.Count - 1
                AlgUpperBound = AlgUpperBound & gUpperBound.Item(y) & ","
            Next
            AlgUpperBound = AlgUpperBound.TrimEnd(",")
        Catch ex As Exception
        End Try

        Try
            ' Only "Count" and "Sum - Primary" set the sort key. Any other item leaves
            ' Pattern_Result_Sort as it was. With no item selected, ToString throws and the Catch
            ' skips the step.
            If Cbo_SelectFld.SelectedItem.ToString = "Count" Then
                Pattern_Result_Sort = "Count"
            ElseIf Cbo_SelectFld.SelectedItem.ToString = "Sum - Primary" Then
                Pattern_Result_Sort = "Sum - Primary"
            End If
        Catch ex As Exception

        End Try

        Try
            ' Direction and key are joined with a comma, for example "Descending,Count".
            gReintFld = Pattern_Result + "," + Pattern_Result_Sort
        Catch ex As Exception

        End Try
        ' Closing the form does not end this method. The export loop below still runs and still
        ' reads this form's controls, such as the display field list.
        Me.Close()

        GFName = "Quadrant Analysis"

        ' The grid is emptied only when the trend-line status is "Yes" and eCTemp is anything
        ' other than "Yes".
        If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
            Empty_Gridview_on_page_Load()
        End If

        Try
            SelectFlds2Display = ""
            SelectFlds2GroupBy = ""
            SelectedFldsCount.Clear()
            ' Extra display fields become SQL fragments. A field in gCFNum is summed, with a null
            ' sum shown as 0, and is left out of GROUP BY. Any other field is selected as is and
            ' grouped on. For Amount (numeric) and Region, the display part is ",IIF(Sum([Amount])
            ' is null,0,sum([Amount])) as [Sum_Amount],[Region] as [Region]" and the group part is
            ' ",[Region]".
            If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then
            Else
                For index = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                    Dim DataGridHeaders As String
                    DataGridHeaders = Nothing
                    DataGridHeaders = Chk_AddFieldsToDisplay.CheckedItems(index).ToString

                    If gCFNum.Contains(DataGridHeaders) = True Then
                        SelectFlds2Display = SelectFlds2Display + "IIF(Sum([" + DataGridHeaders + "]) is null,0,sum([" + DataGridHeaders + "])) as [Sum_" + DataGridHeaders + "],"
                    Else
                        SelectFlds2Display = SelectFlds2Display + "[" + DataGridHeaders + "] as [" + DataGridHeaders + "],"
                        SelectFlds2GroupBy = SelectFlds2GroupBy + "[" + DataGridHeaders + "],"
                    End If
                    SelectedFldsCount.Add(DataGridHeaders)
                Next
                ' The leading comma lets each fragment follow existing column lists. TrimEnd drops
                ' the last comma. If every chosen field is numeric, the group part goes from ","
                ' to "". With no fields ticked, both fragments stay "".
                SelectFlds2Display = "," + SelectFlds2Display
                SelectFlds2GroupBy = "," + SelectFlds2GroupBy
                SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")
            End If
        Catch ex As Exception

        End Try
        ' Each workbook is reached by activating its window by name. If the window cannot be
        ' activated, that workbook is skipped, and every sheet call below acts on whichever
        ' workbook is active.
        For IntIndex = 0 To eLambda_WorkbookNames.Count - 1
            Dim tbname As String = eLambda_WorkbookNames(IntIndex).ToString
            Try
                Globals.ThisAddIn.Application.Windows(tbname & "").Activate()
            Catch ex As Exception
                Continue For
            End Try
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            ' The active workbook's sheet names are collected so that listed worksheet names
            ' missing from this workbook can be skipped. ArrayList.Contains uses Equals, so this
            ' match is case-sensitive even though Option Compare Text is set.
            Dim sa As New ArrayList()
            Try
                For Each sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    sa.Add(sheet.Name)
                Next
            Catch ex As Exception

            End Try

            For IntSheet = 0 To eLambda_WorksheetNames.Count - 1
                Dim SheetTabName As String = eLambda_WorksheetNames(IntSheet).ToString


                If sa.Contains(SheetTabName) Then

                    WINCER_PF.processThread.Show("Loading """ + SheetTabName + """ Results...Please Wait")
                    ' The shared tabname gets the sheet name with "$" appended before ABCAnalysis
                    ' is called.
                    tabname = SheetTabName + "$"
                    WINCER_PF.processThread.Show("Extracting data...Please wait...")

                    ' Output is produced only when ABCAnalysis returns 0. For any other result the
                    ' sheet is passed over, but the progress bar still ends and the workbook is
                    ' still saved.
                    If ABCAnalysis() = 0 Then
                        Dim Pressres As New Frm_ResultForm_PatternAnalysis
                        ' For form output the dialog is modal, so the loop waits until the user
                        ' closes it. For Excel output the form is never shown: its load code runs
                        ' directly and then ExportToExcel writes the sheets.
                        If Result_Form = "ResultForm" Then
                            Pressres.ShowDialog()

                        ElseIf Result_Form = "ExcelSheet" Then
                            STartProgressBar()
                            Pressres.Load_Event_Code()

                            Dim CurrentWorkbook As String
                            ' The source workbook's name is kept because Copy below makes the new
                            ' workbook active, and the code must return to the source afterwards.
                            CurrentWorkbook = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                            ' Both lists are emptied before ExportToExcel. Nothing else in this
                            ' method adds to them, so the sheets copied and deleted below are the
                            ' ones recorded during that export.
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            Pressres.ExportToExcel()
                            Try
                                If WB_Status = "New" Then

                                    Dim Directory As String
                                    Directory = WB_Location
                                    Dim NewFile As String
                                    ' For sheet "Sales", the first workbook in the list (IntIndex
                                    ' 0) and name "Report", the file is "Sales_1_Report.xlsx". At
                                    ' save time the location and file name are joined with no
                                    ' separator, so the location has to end with one.
                                    NewFile = SheetTabName & "_" & (IntIndex + 1) & "_" & WB_Name + ".xlsx"
                                    Dim FieldCount As Integer
                                    FieldCount = 0
                                    FieldCount = AryClassifyFld.Count
                                    ' Each case selects the recorded sheets, activates the first
                                    ' and copies them together. Copying a group of sheets with no
                                    ' destination creates a new Excel workbook holding them and
                                    ' makes it active. A count of 0 or more than 15 leaves through
                                    ' Exit Try, which skips the save, the return to the source
                                    ' workbook and the deletions.
                                    Select Case FieldCount
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        Case 3
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                        Case 4
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                        Case 5
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                        Case 6
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                                        Case 7
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                                        Case 8
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                                        Case 9
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()
                                        Case 10
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                        Case 11
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                                        Case 12
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                                        Case 13
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()
                                        Case 14
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                                        Case 15
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                        Case Else
                                            Exit Try
                                    End Select
                                    Try
                                        ' The save acts on the workbook just created by Copy and
                                        ' writes it in .xlsx format. If the save fails, the
                                        ' progress bar ends and a message is shown, but the code
                                        ' still returns to the source workbook and deletes the
                                        ' sheets.
                                        ChDir(Directory)
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=Directory + NewFile, FileFormat:=XlFileFormat.xlOpenXMLWorkbook)
                                    Catch saveEx As Exception
                                        EndProgressBar()
                                        MessageBox.Show("The workbook could not be saved. " & saveEx.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                    ' The source workbook is made active again by the name saved
                                    ' earlier, because Sheets below refers to the active workbook.
                                    ' Alerts are turned off before each delete so Excel asks for
                                    ' no confirmation.
                                    Globals.ThisAddIn.Application.Workbooks(CurrentWorkbook).Activate()
                                    For ABC1 = 0 To AryClassifyDel.Count - 1
                                        Dim SheetName As String = Nothing
                                        SheetName = AryClassifyDel(ABC1).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(SheetName).Delete()
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' A new result form is made for each sheet and disposed here, whichever
                        ' output path ran.
                        Pressres.Dispose()
                    End If
                End If

                ' This runs for every listed sheet name, whether or not the sheet was found or
                ' produced output.
                EndProgressBar()
                ' The source workbook stays active, also when a new workbook was created, so it
                ' is saved after each selected sheet and later sheets export into it.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

            ' Each workbook is saved once more after all its sheets have been processed.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next
        ' The final cleanup turns Excel's alerts and screen updating back on. They were off from
        ' before the loop, and each export turned them off again.
        EndProgressBar()
        Me.Cursor = Cursors.Default

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
