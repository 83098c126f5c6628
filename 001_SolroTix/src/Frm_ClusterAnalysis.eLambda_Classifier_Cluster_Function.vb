' Runs a cluster analysis from the settings on this form. It checks the inputs, copies the user's
' choices into shared globals and reads numeric interval bounds from two grids. It also builds SQL
' select and group-by fragments for extra fields. Then, for each worksheet named in
' eLambda_WorksheetNames that exists in a workbook named in eLambda_WorkbookNames, it creates a
' Frm_ClusterAnalysisResult. That form is either shown as a dialog or exported into Excel, and the
' exported sheets are copied into a new .xlsx workbook. Option Compare Text makes the string
' comparisons here, such as the "None" checks and the same-field check, case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Partial Public Class Frm_ClusterAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub eLambda_Classifier_Cluster_Function()
        ' Alerts and screen updating stay off from here on. They are turned back on only at the
        ' end of the final Else branch, so every path that returns earlier leaves both off.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' A save folder and workbook name are needed only for Excel-sheet output. In VB, an empty
        ' string compared with Nothing is equal, so blank or all-space text fails the check. The
        ' folder is checked first, so at most one message appears.
        Try
            If Rb_ExcelSheet.Checked = True Then
                If Trim(Txt_ExistingLocation.Text) = Nothing Then
                    MessageBox.Show("Please select location to save workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Trim(Txt_TempName.Text) = Nothing Then
                    MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        ' Each run starts with eleven new, empty DataSets, so nothing from a previous run is left
        ' in them.
        C1_cDs = New DataSet
        C2_cDs = New DataSet
        C3_cDs = New DataSet
        C4_cDs = New DataSet
        C5_cDs = New DataSet
        C6_cDs = New DataSet
        C7_cDs = New DataSet
        C8_cDs = New DataSet
        C9_cDs = New DataSet
        CA_cDs = New DataSet
        CS_cDs = New DataSet

        ' The statistics choice is stored as the text "True" or "False", not as a Boolean.
        If Chk_Statistics.Checked = True Then
            ClusterStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            ClusterStatistics = "False"
        End If

        ' The three chart flags change only when the chart option is checked. Otherwise they keep
        ' their earlier values. Choosing the display form forces the new-sheet and below-data
        ' flags to False.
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

        ' The loops below read only rows 0 to Count - 2, so the last grid row is the blank entry
        ' row. A count of 1 or less in both grids therefore means no interval was entered. One
        ' filled grid is enough to continue.
        If dgIntervals.Rows.Count <= 1 And dgIntervals1.Rows.Count <= 1 Then
            MessageBox.Show("Please fill the intervals to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        ElseIf Cbo_AnalysisFld.SelectedItem = "None" And cboAnalysisField.SelectedItem = "None" And Cbo_SummaryField.SelectedItem = "None" Then
            MessageBox.Show("Please select fields to Perform Cluster Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Else
            Try
                ' Result_Form later picks the branch for each worksheet: a modal result dialog, or
                ' an export to a new workbook.
                If Rb_ResultForm.Checked = True Then
                    Result_Form = "ResultForm"
                ElseIf Rb_ExcelSheet.Checked = True Then
                    Result_Form = "ExcelSheet"
                    WB_Status = "New"
                    WB_Location = Trim(Txt_ExistingLocation.Text)
                    WB_Name = Trim(Txt_TempName.Text)
                End If
            Catch ex As Exception

            End Try
            Try
                Perc_Quadrant = "PercFreeIntervals"

                ' Both row counts include the blank entry row and are taken before the interval
                ' lists are cleared and refilled.
                Dim Perc_ary_i As Integer = dgIntervals.Rows.Count
                Dim Perc_ary_i1 As Integer = dgIntervals1.Rows.Count

                Perc_Ary_StartVal.Clear()
                Perc_Ary_EndVal.Clear()
                Perc_Ary_StartVal1.Clear()
                Perc_Ary_EndVal1.Clear()
                EmptyGlobalVariables()

                gReCondtoDisp = Nothing
                gReActualcond = Nothing
                ErrorProvider1.Clear()
                ' SelectedItem.ToString throws if a combo has no selection. The outer Catch then
                ' skips all the work and goes straight to the closing lines.
                gReFirstFld = cboAnalysisField.SelectedItem.ToString
                gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                ' Because of Option Compare Text, "Amount" and "amount" count as the same field.
                ' If both combos are "None" while Cbo_AnalysisFld has a field, the check above
                ' passes but this one stops the run.
                If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                    MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                End If

                ' Checked fields are collected in list order. If none is checked, the form is
                ' shown again and the method returns before the progress bar starts.
                Try
                    gRESelFld_ToDis = New ArrayList
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        End If
                    Next
                    If gRESelFld_ToDis.Count = 0 Then
                        MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                ' The condition text is used as written after " WHERE ". Empty text leaves both
                ' the display text and the clause as Nothing.
                If txtCondition.Text = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf Not (txtCondition.Text = Nothing) Then
                    gReCondtoDisp = txtCondition.Text
                    gReActualcond = " WHERE " & txtCondition.Text
                End If

                StartPrB()

                ' Each row is read only up to Count - 2. Start and end cells are checked for
                ' numbers on their own, so the two lists can differ in length. Example: rows (10,
                ' 20) and (30, "x") give StartVal [10, 30] and EndVal [20], and add 10, 20, 30 to
                ' Perc_Ary_MinVal. Perc_Ary_MinVal is not cleared in this method.
                If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                    With dgIntervals
                        For i As Integer = 0 To Perc_ary_i - 2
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


                ' The second grid fills its own set of lists in the same way, with the same
                ' per-cell numeric check.
                If Perc_Ary_StartVal1.Count = 0 And Perc_Ary_EndVal1.Count = 0 Then
                    With dgIntervals1
                        For i As Integer = 0 To Perc_ary_i1 - 2
                            If IsNumeric(.Rows(i).Cells(0).Value) Then
                                Perc_Ary_StartVal1.Add(.Rows(i).Cells(0).Value)
                                Perc_Ary_MinVal1.Add(.Rows(i).Cells(0).Value)
                            End If
                            If IsNumeric(.Rows(i).Cells(1).Value) Then
                                Perc_Ary_EndVal1.Add(.Rows(i).Cells(1).Value)
                                Perc_Ary_MinVal1.Add(.Rows(i).Cells(1).Value)
                            End If
                        Next
                    End With
                End If

                ' Perc_TotalTabs becomes the number of start values as text, for 1 to 10; three
                ' start values give "3". With 0 or more than 10 it keeps its previous value.
                Try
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

                ' Details wins over Summary. Summary becomes "Summary_FreeInterval" when the
                ' free-interval radio is checked. If neither option is checked, gCFClusterOptions
                ' keeps its old value, and that is what gRePeriodType gets.
                Try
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

                AddGroupByFieldsPost(lstGrpSelFlds)

                Try
                    ' The second grid's bounds are joined with commas for the audit log. Start
                    ' values [5, 15] give "5,15", and the trailing comma is trimmed off. Each
                    ' string is appended to whatever EmptyAuditLogVariables left in it.
                    EmptyAuditLogVariables()
                    Try
                        For i = 0 To Perc_Ary_StartVal1.Count - 1
                            ALgLowerBound = ALgLowerBound & Perc_Ary_StartVal1.Item(i) & ","
                        Next
                        ALgLowerBound = ALgLowerBound.TrimEnd(",")
                        For i As Integer = 0 To Perc_Ary_EndVal1.Count - 1
                            AlgUpperBound = AlgUpperBound & Perc_Ary_EndVal1.Item(i) & ","
                        Next
                        AlgUpperBound = AlgUpperBound.TrimEnd(",")
                    Catch ex As Exception

                    End Try
                    ' The first grid's starts and ends are joined the same way into gReIncrVal and
                    ' gReintFld. Joining onto Nothing gives just the value. If the first grid gave
                    ' no start values, gReIncrVal stays Nothing and TrimEnd throws. The Catch then
                    ' skips the rest of this block, and gReintFld keeps its earlier value.
                    Try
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

                    ' The audit-log copies are taken after every gRe value for this run is set.
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp

                    gReMinVal1 = Cbo_AnalysisFld.SelectedItem.ToString
                    ' The form closes before any results are produced. The lines that follow still
                    ' read this form's Chk_AddFieldsToDisplay list.
                    Me.Close()
                    GFName = "Cluster Analysis"

                    ' The grid is reset only when BG_TrendLine_Status is "Yes" and eCTemp is not
                    ' "Yes".
                    If BG_TrendLine_Status = "Yes" And Not (eCTemp = "Yes") Then
                        Empty_Gridview_on_page_Load()
                    End If


                    ' Builds SQL fragments with a leading comma so they can be appended to an
                    ' existing column list. Fields listed in gCFNum are summed, with a null sum
                    ' turned into 0. Other fields are selected as they are and also grouped on.
                    ' Example: checking Amount (numeric) and Region gives ",IIF(Sum([Amount]) is
                    ' null,0,sum([Amount])) as [Sum_Amount],[Region] as [Region]" and ",[Region]".
                    ' If only numeric fields are checked, the group-by fragment trims down to "".
                    Try
                        SelectFlds2Display = ""
                        SelectFlds2GroupBy = ""
                        SelectedFldsCount.Clear()
                        If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then

                        Else

                            For SelFlds As Integer = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                                Dim SelFldName As String = Nothing
                                SelFldName = Chk_AddFieldsToDisplay.CheckedItems(SelFlds).ToString
                                If gCFNum.Contains(SelFldName) Then
                                    SelectFlds2Display = SelectFlds2Display & "IIF(Sum([" & SelFldName & "]) is null,0,sum([" & SelFldName & "])) as [Sum_" & SelFldName & "],"
                                Else
                                    SelectFlds2Display = SelectFlds2Display & "[" & SelFldName & "] as [" & SelFldName & "],"
                                    SelectFlds2GroupBy = SelectFlds2GroupBy & "[" & SelFldName & "],"
                                End If
                                SelectedFldsCount.Add(SelFldName)
                            Next

                            SelectFlds2Display = "," & SelectFlds2Display
                            SelectFlds2GroupBy = "," & SelectFlds2GroupBy
                            SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                            SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")


                        End If

                    Catch ex As Exception

                    End Try

                    ' If activating the window fails, that workbook is skipped.
                    For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                        Dim wbn As String = eLambda_WorkbookNames(i).ToString
                        Try
                            Globals.ThisAddIn.Application.Windows(wbn).Activate()
                        Catch ex As Exception
                            Continue For
                        End Try
                        ' s holds the full path of the workbook now being processed.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        ' This workbook's sheet names are collected so that worksheet names
                        ' missing from it can be skipped.
                        Dim wkcArrayList As New ArrayList
                        Try
                            For Each wsC As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                wkcArrayList.Add(wsC.Name)
                            Next

                        Catch ex As Exception

                        End Try

                        For ExcelTabName As Integer = 0 To eLambda_WorksheetNames.Count - 1

                            Dim wkName As String = eLambda_WorksheetNames(ExcelTabName).ToString

                            ' ArrayList.Contains uses Object.Equals, so this match is
                            ' case-sensitive; Option Compare Text does not apply. A skipped sheet
                            ' jumps to Aging_next, which still ends the progress bar and saves the
                            ' active workbook.
                            If wkcArrayList.Contains(wkName) Then
                            Else
                                GoTo Aging_next
                            End If

                            WINCER_PF.processThread.Show("Loading """ & wkName & """ Results...Please Wait")
                            ' The "$" suffix is the table-name form that the OLE DB Excel provider
                            ' uses for a worksheet.
                            tabname = wkName & "$"

                            ' A new result form is created for each worksheet, after all the
                            ' globals above have been set.
                            Dim mm As Frm_ClusterAnalysisResult = New Frm_ClusterAnalysisResult()
                            ' ShowDialog blocks until the user closes the result window. The
                            ' Excel-sheet path instead runs the form's load code and export
                            ' without ever showing the form.
                            If Result_Form = "ResultForm" Then
                                Call mm.ShowDialog()
                            ElseIf Result_Form = "ExcelSheet" Then
                                STartProgressBar()
                                Call mm.Load_Event_Code()
                                ' The name of the workbook that is active before the export is
                                ' kept. Later steps return to it to delete sheets.
                                Dim wkbName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                                ' Both lists are emptied before the export. Afterwards they are
                                ' read as the names of the sheets to copy out and the sheets to
                                ' delete.
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()
                                ' Alerts are turned off again right before the export, so the
                                ' sheet deletes and the SaveAs below raise no prompts.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                mm.ExportToExcel()
                                Try
                                    If WB_Status = "New" Then

                                        ' The folder and name come from the text boxes read at the
                                        ' start. A folder entered with a trailing backslash ends
                                        ' up with a doubled separator.
                                        Dim PathName As String = WB_Location & "\"
                                        Dim FileName As String = WB_Name & ".xlsx"

                                        Dim FileCount As Integer = 0
                                        FileCount = AryClassifyFld.Count
                                        ' Sheets(array).Copy with no destination puts the named
                                        ' sheets into a new workbook, which becomes the active
                                        ' workbook. Only 1 to 15 names are handled. With 0 or more
                                        ' than 15, nothing is copied or saved.
                                        Select Case FileCount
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

                                        ' ChDir changes the process's current directory. SaveAs
                                        ' still gets the full path and saves the copied sheets as
                                        ' .xlsx. With alerts off, Excel overwrites an existing
                                        ' file of that name without asking.
                                        ChDir(PathName)
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=PathName & FileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                        ' Goes back to the source workbook and deletes each sheet
                                        ' listed in AryClassifyDel. DisplayAlerts is set to False
                                        ' before each delete so Excel does not ask for
                                        ' confirmation.
                                        Globals.ThisAddIn.Application.Workbooks(wkbName).Activate()
                                        For RemTb As Integer = 0 To AryClassifyDel.Count - 1
                                            Dim RemTbName As String = Nothing
                                            RemTbName = AryClassifyDel(RemTb).ToString
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(RemTbName).Delete()
                                        Next
                                        ' The new workbook is reactivated by its file name. From
                                        ' here on, ActiveWorkbook.Save saves the new workbook, not
                                        ' the source.
                                        Globals.ThisAddIn.Application.Workbooks(FileName).Activate()
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
Aging_next:
                            ' Runs for every worksheet, whether it was processed or skipped. It
                            ' saves whichever workbook is active at that moment.
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next

                        ' After all of a workbook's worksheets, the active workbook is saved once
                        ' more.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next


                Catch ex As Exception
                    ' On an error in the loop this Catch ends the progress bar, and the line after
                    ' it ends it again.
                    EndPrb()
                End Try
                EndPrb()

            Catch ex As Exception

            End Try
            ' Reached only through this Else branch, after success or a caught error. It closes
            ' the form, ends the progress bar and turns Excel alerts and screen updating back on.
            Me.Close()
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

End Class
