' Validates the choices on the pattern-analysis form and copies them into shared global variables:
' fields, rule string, filter condition, output target and their audit-log copies. It then runs
' the single-field or two-field analysis on every listed worksheet found in each listed workbook.
' The analysis routines get their inputs through those globals (tabname, gReFirstFld, gReSecFld,
' gReIncrVal, gReActualcond and others), not through parameters, so every assignment must happen
' before the workbook loops. Any failed check shows a message and returns before the progress bar
' starts. Option Compare Text makes the string comparisons with = in this file ignore case, so
' "none" matches "None".
Option Compare Text
Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one run of the ABCD analysis. The order is fixed: reset, validate, assign globals,
    ''' then process the workbooks.
    ''' </summary>
    Private Sub eLambda_ABCDAnalysis_Function()
        EmptyGlobalVariables()
        ' Both condition globals start as Nothing, so they stay Nothing later when the condition
        ' box is empty.
        gReCondtoDisp = Nothing
        gReActualcond = Nothing

        ErrorProvider1.Clear()
        ' Each run gets four new DataSets in place of any left from an earlier run.
        ABCD_cDs1 = New DataSet
        ABCD_cDs2 = New DataSet
        ABCD_cDs3 = New DataSet
        ABCD_cDs4 = New DataSet
        ' The checkbox state is stored as the text "True" or "False", not as a Boolean.
        If Chk_GrowthFactor.Checked = True Then
            GroupByStatus = "True"
        ElseIf Chk_GrowthFactor.Checked = False Then
            GroupByStatus = "False"
        End If
        ' Excel output to a new workbook needs both a save location and a workbook name. Output to
        ' an existing workbook skips this check.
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

        If Chk_Statistics.Checked = True Then
            ABCDStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            ABCDStatistics = "False"
        End If
        ' The combo boxes map to different roles by mode. In single-field mode Cbo_AnalysisFld
        ' gives the first field and cboAnalysisField the second. In two-field mode
        ' cboAnalysisField becomes first, Cbo_SummaryField second, and Cbo_AnalysisFld goes into
        ' gReMinVal.
        If Rb_SingleFld.Checked = True Then
            gReFirstFld = Cbo_AnalysisFld.SelectedItem.ToString
            gReSecFld = cboAnalysisField.SelectedItem.ToString
        Else
            gReFirstFld = cboAnalysisField.SelectedItem.ToString
            gReSecFld = Cbo_SummaryField.SelectedItem.ToString
            gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
        End If
        ' Each "None" check has an empty Catch. If reading the selection throws, the error is
        ' swallowed and validation moves on to the next check.
        Try
            If Cbo_AnalysisFld.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select fields to Perform ABCD Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If cboAnalysisField.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select fields to Perform ABCD Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If Rb_Sum2Flds.Checked Then
                If Cbo_SummaryField.SelectedItem.ToString = "None" Then
                    MessageBox.Show("Please select fields to Perform ABCD Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        ' This check runs only in two-field mode, where the summary pick is shown and used.
        If Rb_SingleFld.Checked = False AndAlso cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
            MessageBox.Show("Analysis and Summary column cannot be the same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' All four rule boxes must have a selection before their values are compared.
        If Cbo_ABCDRule1.SelectedItem = Nothing Or Cbo_ABCDRule2.SelectedItem = Nothing Then
            MessageBox.Show("Please select a Rule for Pattern Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        ElseIf Cbo_ABCDRule3.SelectedItem = Nothing Then
            MessageBox.Show("Please select a Rule for Pattern Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        ElseIf Cbo_ABCDRule4.SelectedItem = Nothing Then
            MessageBox.Show("Please select a Rule for Pattern Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        End If
        ' Val turns each rule into a number. For example, 50+30+15+10 = 105 is rejected, while
        ' 50+30+15+5 = 100 is accepted.
        If Val(Cbo_ABCDRule1.SelectedItem) + Val(Cbo_ABCDRule2.SelectedItem) + Val(Cbo_ABCDRule3.SelectedItem) + Val(Cbo_ABCDRule4.SelectedItem) > 100 Then
            MessageBox.Show("Given Pattern Analysis Rule is More than 100 %", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        End If

        ' The rules must not increase from A to D. For example, 50-30-15-5 passes, but 30-50-15-5
        ' fails at the first test. Equal neighbours such as 25-25-25-25 are allowed.
        If Val(Cbo_ABCDRule1.SelectedItem) < Val(Cbo_ABCDRule2.SelectedItem) Then
            MessageBox.Show("Given Pattern Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        ElseIf Val(Cbo_ABCDRule2.SelectedItem) < Val(Cbo_ABCDRule3.SelectedItem) Then
            MessageBox.Show("Given Pattern Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        ElseIf Val(Cbo_ABCDRule3.SelectedItem) < Val(Cbo_ABCDRule4.SelectedItem) Then
            MessageBox.Show("Given Pattern Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        End If
        Try
            ' A summary column is required only when the trend line is on and the results-summary
            ' option is chosen.
            If TrendLineStatus = True Then
                If rb_ResultsSummary.Checked And cb_SummaryCol.SelectedItem = "" Then
                    MessageBox.Show("Please select summary column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' For chart output on a worksheet, the new-sheet and below-data options set the
            ' placement flags. Display on the form sets both flags to False.
            If rb_Chart.Checked Then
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
            gRESelFld_ToDis = New ArrayList
            ' Only checked items of the field list are collected. An empty collection ends the run
            ' here.
            For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(i) = True Then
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



        ' The condition text is used as typed. For example, "Amount > 100" gives gReCondtoDisp
        ' "Amount > 100" and gReActualcond " WHERE Amount > 100".
        If txtCondition.Text = Nothing Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        ElseIf txtCondition.Text <> Nothing Then
            gReCondtoDisp = txtCondition.Text
            gReActualcond = " WHERE " & txtCondition.Text
        End If


        ' The progress bar starts only after all checks pass, so none of the earlier returns has a
        ' progress bar to close.
        StartPrB()
        ' The four rules are joined with dashes, for example "50-30-15-5". The same string is kept
        ' in gReIncrVal.
        ParatoRule = Cbo_ABCDRule1.SelectedItem.ToString & "-" & Cbo_ABCDRule2.SelectedItem.ToString & "-" & Cbo_ABCDRule3.SelectedItem.ToString & "-" & Cbo_ABCDRule4.SelectedItem.ToString
        gReIncrVal = ParatoRule
        If Rb_Details.Checked = True Then
            gRePeriodType = "Details"
        ElseIf Rb_Summary.Checked = True Then
            gRePeriodType = "Summary"
        End If
        ' gReMinVal is set from Cbo_AnalysisFld here whatever the mode. This repeats the two-field
        ' assignment made above.
        gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
        AddGroupByFieldsPost(lstGrpSelFlds)
        Try
            ' With an existing workbook, the location and name are set to empty strings. Only a
            ' new workbook carries the values entered on the form.
            If Rb_ResultForm.Checked Then
                Result_Form = "ResultForm"
            ElseIf Rb_ExcelSheet.Checked Then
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
            ' The audit-log copies are taken after every gRe value has been assigned. gReMaxVal is
            ' not set in this method, so its copy keeps whatever value it already had.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgRePeriodType = gRePeriodType
            ALgReIncrVal = gReIncrVal
            ALgReActualcond = gReActualcond
            ALgReCondtoDisp = gReCondtoDisp

            'For Audit log details..............
            Try
                SelectFlds2Display = ""
                SelectFlds2GroupBy = ""
                SelectedFldsCount.Clear()
                ' Builds column lists for a query. A field listed in gCFNum becomes a null-safe
                ' sum aliased Sum_name; any other field is selected as itself and added to the
                ' grouping list. For example, checking Amount (in gCFNum) and Region gives
                ' ",IIF(Sum([Amount]) is null,0,sum([Amount])) as [Sum_Amount],[Region] as
                ' [Region]" and ",[Region]". If only gCFNum fields are checked, the grouping list
                ' trims down to an empty string.
                If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then
                Else
                    For i As Integer = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                        Dim _selFld As String = Nothing
                        _selFld = Chk_AddFieldsToDisplay.CheckedItems(i).ToString
                        If gCFNum.Contains(_selFld) Then
                            SelectFlds2Display = SelectFlds2Display & "IIF(Sum([" & _selFld & "]) is null,0,sum([" & _selFld & "])) as [Sum_" & _selFld & "],"
                        Else
                            SelectFlds2Display = SelectFlds2Display & "[" & _selFld & "] as [" & _selFld & "],"
                            SelectFlds2GroupBy = SelectFlds2GroupBy & "[" & _selFld & "],"
                        End If
                        SelectedFldsCount.Add(_selFld)
                    Next
                    ' The leading comma lets each list be appended after other columns, and the
                    ' trim removes the comma left after the last item.
                    SelectFlds2Display = "," + SelectFlds2Display
                    SelectFlds2GroupBy = "," + SelectFlds2GroupBy
                    SelectFlds2Display = SelectFlds2Display.TrimEnd(CType(",", Char))
                    SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(CType(",", Char))
                End If
            Catch ex As Exception
            End Try
            'End of Table Fields display

            If Rb_SingleFld.Checked Then
                ' GFName records which analysis variant ran.
                GFName = "ABCD Analysis Single"
                For wbIndex As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim eLwb As String = eLambda_WorkbookNames(wbIndex).ToString
                    ' A workbook is processed only if its window can be activated. Later calls act
                    ' on whichever workbook is active.
                    Try
                        ' If the window cannot be activated, this workbook is skipped.
                        Globals.ThisAddIn.Application.Windows(eLwb).Activate()

                    Catch ex As Exception
                        Continue For
                    End Try
                    ' s keeps the full path of the workbook now being processed.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim listTableNames As New ArrayList
                    ' Sheet names are collected first, so listed sheets that this workbook lacks
                    ' are skipped instead of raising an error.
                    Try
                        For Each shtTabs In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            listTableNames.Add(shtTabs.Name)
                        Next
                    Catch ex As Exception
                    End Try
                    For wsIndex As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim eLws As String = eLambda_WorksheetNames(wsIndex).ToString
                        If listTableNames.Contains(eLws) Then
                            processThread.Show("Loading """ & eLws & """ Results...Please Wait")
                            ' tabname is the sheet name with "$" appended, and the analysis
                            ' routine reads it from this shared variable.
                            tabname = eLws & "$"
                            CallPatternAnalysis()
                        End If
                        ' EndProgressBar and Save run for every listed sheet, including those
                        ' skipped because they are missing.
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            ElseIf Rb_Sum2Flds.Checked Then
                ' The two-field path repeats the single-field loop but calls
                ' Sum_CallPatternAnalysis.
                GFName = "ABCD Analysis Two"
                For wbIndex As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim eLwb As String = eLambda_WorkbookNames(wbIndex).ToString
                    Try
                        Globals.ThisAddIn.Application.Windows(eLwb).Activate()

                    Catch ex As Exception
                        Continue For
                    End Try
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim listTableNames As New ArrayList
                    Try
                        For Each shtTabs In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            listTableNames.Add(shtTabs.Name)
                        Next
                    Catch ex As Exception
                    End Try
                    For wsIndex As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim eLws As String = eLambda_WorksheetNames(wsIndex).ToString
                        If listTableNames.Contains(eLws) Then
                            processThread.Show("Loading """ & eLws & """ Results...Please Wait")
                            tabname = eLws & "$"
                            Sum_CallPatternAnalysis()
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If
            ' The form closes only after every workbook has been processed. An exception anywhere
            ' in this block ends the progress display and shows its message instead.
            Me.Close()
        Catch ex As Exception
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This runs after both a normal finish and a caught error, and it turns screen updating
        ' and Excel alerts back on.
        EndPrb()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
End Class
