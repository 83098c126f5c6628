' Reads the choices on the percentile-analysis form, checks them, and copies them into shared
' fields: the gRe* values and their ALg* audit copies, the chart and output settings, and the mode
' values Perc_Quadrant, Perc_TotalTabs and ParatoRule. It then walks the names in
' eLambda_WorkbookNames and makes each workbook active. For each name in eLambda_WorksheetNames
' that the workbook holds, it calls PercentileAnalysisDefault, and it saves the workbook after
' each listed sheet name. The four modes differ only in how the group count and rule string are
' worked out, and all of them end in that same call. Option Compare Text makes every = and <>
' comparison of strings here case-insensitive, so a selection of "none" also matches "None".
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports WinForms = System.Windows.Forms
Imports WINCER_TabCustomtreeview
Imports System.Windows.Forms
Imports WINCER_PF
Imports stdole
Imports VB = Microsoft.VisualBasic


Partial Public Class Frm_PercAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each validation failure leaves by Exit Sub. That skips the Me.Close at the end, so in every
    ''' mode but the default one the form stays open for the user to correct the input. A
    ''' NullReferenceException raised by a combo with no selection becomes a message further down
    ''' instead of reaching the caller.
    ''' </summary>
    Private Sub eLambda_ClassifierPercentiles_Function()

        ' Alerts are switched off so that Save and Close run without prompting. The Finally at the
        ' end of the method restores them on every exit.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
        ' Only Excel-sheet output needs a save location and a workbook name; results shown on the
        ' form skip this check. Because of Trim, text made only of spaces counts as empty.
        Try
            If Rb_ExcelSheet.Checked = True Then
                If Trim(Txt_ExistingLocation.Text) = vbNullString Then
                    MessageBox.Show("Please select location to save workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Trim(Txt_TempName.Text) = vbNullString Then
                    MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        ' Each run starts with new, empty DataSets in these shared slots, so tables from a
        ' previous run are not carried into this one.
        GlobalVariable1.P1_cDs = New DataSet
        GlobalVariable1.P2_cDs = New DataSet
        GlobalVariable1.P3_cDs = New DataSet
        GlobalVariable1.P4_cDs = New DataSet
        GlobalVariable1.P5_cDs = New DataSet
        GlobalVariable1.P6_cDs = New DataSet
        GlobalVariable1.P7_cDs = New DataSet
        GlobalVariable1.P8_cDs = New DataSet
        GlobalVariable1.P9_cDs = New DataSet
        GlobalVariable1.P10_cDs = New DataSet
        GlobalVariable1.PercS_cDs = New DataSet

        ' The flag is kept as the text "True" or "False", not as a Boolean, so it has to be
        ' compared as a string.
        If Chk_Statistics.Checked = True Then
            GlobalVariable1.PercStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            GlobalVariable1.PercStatistics = "False"
        End If

        Try
            ' The chart placement settings change only when a chart is requested. If rb_Chart is
            ' clear, or if neither Rb_WorkSheet nor Rb_DisplayForm is checked, the three
            ' TrendChart fields keep the values they already held.
            If rb_Chart.Checked = True Then
                If Rb_WorkSheet.Checked = True Then
                    GlobalVariable1.TrendChartDisplayForm = False
                    If rb_newsheet.Checked = True Then
                        GlobalVariable1.TrendChartNewsheet = True
                    Else
                        GlobalVariable1.TrendChartNewsheet = False
                    End If
                    If rb_BelowData.Checked = True Then
                        GlobalVariable1.TrendChartPositionBelow = True
                    Else
                        GlobalVariable1.TrendChartPositionBelow = False
                    End If
                ElseIf Rb_DisplayForm.Checked = True Then
                    ' Showing the chart on a form turns off both worksheet placement flags.
                    GlobalVariable1.TrendChartDisplayForm = True
                    GlobalVariable1.TrendChartNewsheet = False
                    GlobalVariable1.TrendChartPositionBelow = False
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            ' The check only blocks a Summary run. A combo with no selection is treated like
            ' "None".
            If cboAnalysisField.SelectedItem Is Nothing OrElse Cbo_SummaryField.SelectedItem Is Nothing OrElse Cbo_AnalysisFld.SelectedItem Is Nothing OrElse cboAnalysisField.SelectedItem.ToString = "None" OrElse Cbo_SummaryField.SelectedItem.ToString = "None" OrElse Cbo_AnalysisFld.SelectedItem.ToString = "None" Then
                If Rb_Summary.Checked = True Then
                    WinForms.MessageBox.Show("Please Select fields to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            ' If neither output button is checked, Result_Form and the WB_* fields keep their
            ' earlier values. Excel output always marks the workbook as "New", with the trimmed
            ' location and name that were checked at the top.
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
            ' Builds two SQL fragments from the checked extra fields. A field listed in gCFNum is
            ' summed, and a null sum is shown as 0. Any other field is shown as it is and also
            ' added to the GROUP BY list. Both strings are empty when nothing is checked.
            SelectFlds2Display = ""
            SelectFlds2GroupBy = ""
            SelectedFldsCount.Clear()
            If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then
            Else
                For i As Integer = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                    Dim var_selectedFld As String = Nothing
                    var_selectedFld = Chk_AddFieldsToDisplay.CheckedItems(i).ToString
                    If gCFNum.Contains(var_selectedFld) Then
                        SelectFlds2Display = SelectFlds2Display & "IIF(Sum([" & var_selectedFld & "]) is null,0,sum([" & var_selectedFld & "])) as [Sum_" & var_selectedFld & "],"
                    Else
                        SelectFlds2Display = SelectFlds2Display & "[" & var_selectedFld & "] as [" & var_selectedFld & "],"
                        SelectFlds2GroupBy = SelectFlds2GroupBy & "[" & var_selectedFld & "],"
                    End If
                    ' Every checked field is recorded here in order, whether it is summed or
                    ' grouped.
                    SelectedFldsCount.Add(var_selectedFld)
                Next
                ' The leading comma lets each fragment be appended after an existing column list.
                ' For example, checking "Amt" (in gCFNum) and "Region" gives ",IIF(Sum([Amt]) is
                ' null,0,sum([Amt])) as [Sum_Amt],[Region] as [Region]" and ",[Region]". If every
                ' checked field is numeric, the group-by string is just ",", and TrimEnd reduces
                ' it to "".
                SelectFlds2Display = "," & SelectFlds2Display
                SelectFlds2GroupBy = "," & SelectFlds2GroupBy
                SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")
            End If
        Catch ex As Exception

        End Try

        Try
            If Rb_Default.Checked = True Then
                ' Perc_QuadrantDefault records which of the four modes is running. Every mode ends
                ' in the same PercentileAnalysisDefault call, and this mode fixes ten equal
                ' groups.
                Perc_Quadrant = "PercDefault"
                EmptyGlobalVariables()
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
                ErrorProvider1.Clear()
                ' These calls throw a NullReferenceException when a combo has no selection. No
                ' nearer handler catches it, so it reaches the handler at the end of the outer
                ' block, which shows the select-fields message.
                gReFirstFld = cboAnalysisField.SelectedItem.ToString
                gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                If Rb_Details.Checked = True Then
                    gRePeriodType = "Details"
                ElseIf Rb_Summary.Checked = True Then
                    gRePeriodType = "Summary"
                End If
                'validations for similar fields
                If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                    ' The comparison above is case-insensitive under Option Compare Text, so two
                    ' fields whose names differ only in case are also rejected.
                    MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Try
                    ' The checked input fields are gathered in list order, and at least one is
                    ' required. This check runs before StartPrB is called.
                    gRESelFld_ToDis = New ArrayList
                    For aa As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(aa) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(aa).ToString)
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
                ' An empty condition leaves both values as Nothing. Otherwise the text is stored
                ' as typed for display, and it is prefixed with " WHERE " for the query. The text
                ' is neither trimmed nor checked, so whatever is typed becomes the filter clause.
                If txtCondition.Text = vbNullString Then
                    gReCondtoDisp = vbNullString
                    gReActualcond = vbNullString
                ElseIf txtCondition.Text <> vbNullString Then
                    gReCondtoDisp = txtCondition.Text
                    gReActualcond = " WHERE " & txtCondition.Text
                End If
                'grouping
                Try
                    ' A failure while adding the group-by fields is ignored, and the run carries
                    ' on.
                    AddGroupByFieldsPost(lstGrpSelFlds)
                Catch ex As Exception
                End Try

                StartPrB()

                ' Ten entries of 10, joined by "-", sum to 100; gReIncrVal carries the same
                ' string.
                ParatoRule = "10-10-10-10-10-10-10-10-10-10" 'Define default rule 10%
                gReIncrVal = ParatoRule
                Try
                    ' The audit copies are taken only after the rule string is set, so
                    ' ALgReIncrVal holds the rule used for this run.
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp

                    gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString

                    ' Only the default mode closes the form before the workbook loop; the other
                    ' modes leave it open until the end of the method.
                    Me.Close()
                    GFName = "Percentile Analysis Default"

                    ' A name equal to Cp is neither opened nor closed, and whichever workbook is
                    ' active at that moment is used. Any other name is opened from
                    ' eLambda_Filepath, and Excel makes the opened workbook active, so
                    ' ActiveWorkbook below refers to it.
                    For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                        Dim filenam As String = Nothing
                        filenam = eLambda_WorkbookNames(i).ToString
                        If filenam = Cp Then

                        Else
                            Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & filenam)
                        End If
                        GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim sheetname As Object
                        Dim sh_Arr As New ArrayList
                        Try
                            ' Sheet names are copied into a list so each wanted name can be looked
                            ' up. ArrayList.Contains compares with Equals, so this lookup is
                            ' case-sensitive even under Option Compare Text.
                            For Each sheetname In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                sh_Arr.Add(sheetname.Name)
                            Next
                        Catch ex As Exception
                        End Try
                        For j As Integer = 0 To eLambda_WorksheetNames.Count - 1
                            Dim shtname As String = Nothing
                            shtname = eLambda_WorksheetNames(j).ToString
                            If sh_Arr.Contains(shtname) Then
                                ' PercentileAnalysisDefault takes no arguments, so the sheet to
                                ' work on is handed over through shared fields set just before the
                                ' call: GlobalVariable1.s holds the workbook path, and tabname
                                ' holds the sheet name with "$" appended.
                                processThread.Show("Loading """ & shtname & """ Results...Please Wait")
                                tabname = shtname & "$"

                                PercentileAnalysisDefault()
                            End If
                            ' EndProgressBar and Save run for every name in
                            ' eLambda_WorksheetNames, including names the workbook does not have,
                            ' so a workbook is saved once per listed sheet name.
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                        ' The Cp workbook stays open. Any other workbook is closed by name, and
                        ' with alerts off Excel shows no prompt.
                        If filenam = Cp Then

                        Else
                            Globals.ThisAddIn.Application.Workbooks(filenam).Close()
                        End If
                    Next

                Catch ex As Exception
                    ' An error stops the loop for the remaining workbooks and sheets, and it is
                    ' not reported. The progress bar is ended here and again after the block.
                    EndPrb()
                End Try
                EndPrb()
            ElseIf Rb_UserSelection.Checked = True Then
                If Rb_NoofGroup.Checked = True Then
                    ' In number-of-groups mode, Txt_No_Groups picks one of ten fixed rule strings.
                    ' Unlike the default mode, the form stays open while the workbooks are
                    ' processed.
                    Perc_Quadrant = "PercNoOfGroups"
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                    gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If
                    'validations for similar fields
                    If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                        MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Try
                        gRESelFld_ToDis = New ArrayList
                        For aa As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(aa) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(aa).ToString)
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
                    If txtCondition.Text = vbNullString Then
                        gReCondtoDisp = vbNullString
                        gReActualcond = vbNullString
                    ElseIf txtCondition.Text <> vbNullString Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If
                    StartPrB()
                    Try
                        ' Each rule sums to 100, with the last group absorbing the rounding
                        ' remainder. For example, 6 groups are 5×16=80 plus a final 20. Text other
                        ' than "1" to "10", such as an empty box, marks the box and stops the run.
                        If Txt_No_Groups.Text = "1" Then
                            ' The match is on the exact text, so " 3" or "03" matches no case and
                            ' falls through to the error branch. Perc_TotalTabs holds the group
                            ' count as a string.
                            Perc_TotalTabs = "1"
                            ParatoRule = "100"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "2" Then
                            Perc_TotalTabs = "2"
                            ParatoRule = "50-50"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "3" Then
                            Perc_TotalTabs = "3"
                            ParatoRule = "33-33-34"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "4" Then
                            Perc_TotalTabs = "4"
                            ParatoRule = "25-25-25-25"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "5" Then
                            Perc_TotalTabs = "5"
                            ParatoRule = "20-20-20-20-20"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "6" Then
                            Perc_TotalTabs = "6"
                            ParatoRule = "16-16-16-16-16-20"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "7" Then
                            Perc_TotalTabs = "7"
                            ParatoRule = "14-14-14-14-14-14-16"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "8" Then
                            Perc_TotalTabs = "8"
                            ParatoRule = "12-12-12-12-12-12-12-16"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "9" Then
                            Perc_TotalTabs = "9"
                            ParatoRule = "11-11-11-11-11-11-11-11-12"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "10" Then
                            Perc_TotalTabs = "10"
                            ParatoRule = "10-10-10-10-10-10-10-10-10-10"
                            gReIncrVal = ParatoRule
                        Else
                            ' StartPrB has already run in this mode, so the progress bar is ended
                            ' before this exit.
                            EndPrb()
                            ErrorProvider1.SetError(Txt_No_Groups, "Please enter the number of groups")
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    'grouping
                    Try
                        AddGroupByFieldsPost(lstGrpSelFlds)
                    Catch ex As Exception
                    End Try

                    Try
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp

                        gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString

                        GFName = "Percentile Analysis Default"
                        ' This is the same open, process, save and close loop as in the default
                        ' mode, with the same handling of Cp.
                        For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                            Dim filenam As String = Nothing
                            filenam = eLambda_WorkbookNames(i).ToString
                            If filenam = Cp Then

                            Else
                                Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & filenam)
                            End If
                            GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim sheetname As Object
                            Dim sh_Arr As New ArrayList
                            Try
                                For Each sheetname In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    sh_Arr.Add(sheetname.Name)
                                Next
                            Catch ex As Exception
                            End Try
                            For j As Integer = 0 To eLambda_WorksheetNames.Count - 1
                                Dim shtname As String = Nothing
                                shtname = eLambda_WorksheetNames(j).ToString
                                If sh_Arr.Contains(shtname) Then
                                    processThread.Show("Loading """ & shtname & """ Results...Please Wait")
                                    tabname = shtname & "$"

                                    PercentileAnalysisDefault()
                                End If
                                EndProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            If filenam = Cp Then

                            Else
                                Globals.ThisAddIn.Application.Workbooks(filenam).Close()
                            End If
                        Next

                    Catch ex As Exception
                        EndPrb()
                    End Try
                    EndPrb()
                ElseIf Rb_IncPerc.Checked = True Then
                    ' In increment-percentage mode, each group covers the entered percentage, and
                    ' the last group takes whatever is left of 100.
                    Perc_Quadrant = "PercIncPerc"


                    ' Val reads the leading number of the text, and empty text gives 0. The string
                    ' "10" is converted to a number for the comparison, so any value below 10 is
                    ' rejected. This check runs before the fields are reset or the progress bar
                    ' starts.
                    If Val(Txt_IncPerc.Text) < "10" Then
                        Txt_IncPerc.Text = ""
                        ErrorProvider1.SetError(Txt_IncPerc, "Please enter value greater then 10")
                        Exit Sub
                    End If
                    ' From here the steps match the other modes: reset, read the three combos,
                    ' reject equal analysis and summary fields, require a checked input field, and
                    ' build the condition.
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                    gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If
                    'validations for similar fields
                    If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                        MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Try
                        gRESelFld_ToDis = New ArrayList
                        For aa As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(aa) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(aa).ToString)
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
                    If txtCondition.Text = vbNullString Then
                        gReCondtoDisp = vbNullString
                        gReActualcond = vbNullString
                    ElseIf txtCondition.Text <> vbNullString Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If
                    StartPrB()
                    'grouping
                    Try
                        AddGroupByFieldsPost(lstGrpSelFlds)
                    Catch ex As Exception
                    End Try
                    Try
                        ' Totaltabs is a String holding the entered percentage, and the division
                        ' turns it back into a number. CountTab is the group count as a real
                        ' value, and the ranges below round it to the nearest whole count, with
                        ' halves rounding up.
                        Dim Totaltabs As String = Nothing
                        Dim CountTab As Double = Nothing
                        Totaltabs = Val(Txt_IncPerc.Text)
                        CountTab = 100 / Totaltabs
                        ' Because the input is at least 10, CountTab is at most 10, so exactly one
                        ' range matches. For example, 30 gives 3.33, so 3 groups "30-30-40"; 40
                        ' gives 2.5, so 3 groups "40-40-20"; 45 gives 2.22, so 2 groups "45-55".
                        ' Also, 15 gives 6.67, so seven groups with a final 100 − 90 = 10, and any
                        ' value above 200/3 gives a single "100" group.
                        If CountTab = "1" Or CountTab < "1.5" Then
                            Perc_TotalTabs = "1"
                            ParatoRule = "100"
                            gReIncrVal = ParatoRule
                        ElseIf CountTab >= "1.5" And CountTab < "2.5" Then
                            Perc_TotalTabs = "2"
                            Dim tempinc1 As Double = Totaltabs * 1
                            Dim lastInc As Double = 100 - tempinc1
                            ParatoRule = Totaltabs & "-" & lastInc & ""
                            ' Perc_IncPercentage and Perc_IncFinalVal are assigned only in the
                            ' branches for 2 to 9 groups; the 1-group and 10-group branches do not
                            ' set them.
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = lastInc
                            gReIncrVal = ParatoRule
                        ElseIf CountTab >= "2.5" And CountTab < "3.5" Then
                            Perc_TotalTabs = "3"
                            Dim tempinc As Double = Totaltabs * 2
                            Dim lastInc As Double = 100 - tempinc
                            ParatoRule = Totaltabs & "-" & Totaltabs & "-" & lastInc & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = lastInc
                            gReIncrVal = ParatoRule
                        ElseIf CountTab >= "3.5" And CountTab < "4.5" Then
                            Perc_TotalTabs = "4"
                            Dim tempinc As Double = Totaltabs * 3
                            Dim lastInc As Double = 100 - tempinc
                            ParatoRule = Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & lastInc & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = lastInc

                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = lastInc

                            gReIncrVal = ParatoRule
                        ElseIf CountTab >= "4.5" And CountTab < "5.5" Then
                            Perc_TotalTabs = "5"
                            Dim tempinc As Double = Totaltabs * 4
                            Dim lastInc As Double = 100 - tempinc
                            ParatoRule = Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & lastInc & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = lastInc
                            gReIncrVal = ParatoRule
                        ElseIf CountTab >= "5.5" And CountTab < "6.5" Then
                            Perc_TotalTabs = "6"
                            Dim tempinc As Double = Totaltabs * 5
                            Dim lastInc As Double = 100 - tempinc
                            ParatoRule = Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & lastInc & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = lastInc
                            gReIncrVal = ParatoRule
                        ElseIf CountTab >= "6.5" And CountTab < "7.5" Then
                            Perc_TotalTabs = "7"
                            Dim tempinc As Double = Totaltabs * 6
                            Dim lastInc As Double = 100 - tempinc
                            ParatoRule = Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & lastInc & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = lastInc
                            gReIncrVal = ParatoRule
                        ElseIf CountTab >= "7.5" And CountTab < "8.5" Then
                            Perc_TotalTabs = "8"
                            ' For example, 12.5 gives a CountTab of 8, so seven groups of 12.5 and
                            ' a final 100 − 87.5 = 12.5.
                            Dim tempinc As Double = Totaltabs * 7
                            Dim lastInc As Double = 100 - tempinc
                            ParatoRule = Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs _
                                & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & lastInc & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = lastInc
                            gReIncrVal = ParatoRule
                        ElseIf CountTab >= "8.5" And CountTab < "9.5" Then
                            Perc_TotalTabs = "9"
                            Dim tempinc As Double = Totaltabs * 8
                            Dim lastInc As Double = 100 - tempinc
                            ParatoRule = Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs _
                                & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & Totaltabs & "-" & lastInc & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = lastInc
                            gReIncrVal = ParatoRule
                        ElseIf CountTab >= "9.5" And CountTab <= "10" Then
                            ' An entry of 10 gives exactly ten groups and the fixed rule, the same
                            ' as the default mode. Entries from 10 up to about 10.53 also land
                            ' here (CountTab 9.5 to 10), and they get ten groups of 10 rather than
                            ' groups of the entered size.
                            Perc_TotalTabs = "10"
                            ParatoRule = "10-10-10-10-10-10-10-10-10-10"
                            gReIncrVal = ParatoRule
                        End If

                    Catch ex As Exception
                    End Try

                    Try
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp

                        gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString

                        GFName = "Percentile Analysis Default"
                        For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                            Dim filenam As String = Nothing
                            filenam = eLambda_WorkbookNames(i).ToString
                            If filenam = Cp Then

                            Else
                                Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & filenam)
                            End If
                            GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim sheetname As Object
                            Dim sh_Arr As New ArrayList
                            Try
                                For Each sheetname In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    sh_Arr.Add(sheetname.Name)
                                Next
                            Catch ex As Exception
                            End Try
                            For j As Integer = 0 To eLambda_WorksheetNames.Count - 1
                                Dim shtname As String = Nothing
                                shtname = eLambda_WorksheetNames(j).ToString
                                If sh_Arr.Contains(shtname) Then
                                    processThread.Show("Loading """ & shtname & """ Results...Please Wait")
                                    tabname = shtname & "$"

                                    PercentileAnalysisDefault()
                                End If
                                EndProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            If filenam = Cp Then

                            Else
                                Globals.ThisAddIn.Application.Workbooks(filenam).Close()
                            End If
                        Next

                    Catch ex As Exception
                        EndPrb()
                    End Try
                    EndPrb()
                ElseIf Rb_FreeIntervals.Checked = True Then
                    ' In free-interval mode, the group bounds come from the two columns of
                    ' dgIntervals and no rule string is built, so gReIncrVal is not assigned in
                    ' this branch.
                    Perc_Quadrant = "PercFreeIntervals"
                    Dim Rowcount As Integer = dgIntervals.Rows.Count
                    ' The lists are cleared here, so the count test before the grid is read is
                    ' always true at that point.
                    Perc_Ary_StartVal.Clear()
                    Perc_Ary_EndVal.Clear()
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                    gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If
                    'validations for similar fields
                    If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                        MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Try
                        gRESelFld_ToDis = New ArrayList
                        For aa As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(aa) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(aa).ToString)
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
                    If txtCondition.Text = vbNullString Then
                        gReCondtoDisp = vbNullString
                        gReActualcond = vbNullString
                    ElseIf txtCondition.Text <> vbNullString Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If
                    StartPrB()
                    If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                        With dgIntervals
                            ' The loop runs to Rowcount − 2, so the last grid row is never read.
                            ' Each row supplies a start value from column 0 and an end value from
                            ' column 1, stored as the raw cell values without conversion. The
                            ' first non-numeric cell stops the run, leaving both lists holding the
                            ' rows read so far.
                            For k As Integer = 0 To Rowcount - 2
                                If IsNumeric(.Rows(k).Cells(0).Value) = True Then
                                    Perc_Ary_StartVal.Add(.Rows(k).Cells(0).Value)
                                Else
                                    MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    ' This exit also skips the final Me.Close, so the form stays
                                    ' open with DialogResult set to None.
                                    Me.DialogResult = WinForms.DialogResult.None
                                    Exit Sub
                                End If
                                If IsNumeric(.Rows(k).Cells(1).Value) = True Then
                                    Perc_Ary_EndVal.Add(.Rows(k).Cells(1).Value)
                                Else
                                    MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    Me.DialogResult = WinForms.DialogResult.None
                                    Exit Sub
                                End If
                            Next
                        End With
                    End If
                    'grouping
                    Try
                        AddGroupByFieldsPost(lstGrpSelFlds)
                    Catch ex As Exception
                    End Try
                    Try
                        ' The number of intervals sets the group count. With 0 rows, or more than
                        ' 10, none of these cases matches, and Perc_TotalTabs is not assigned
                        ' here.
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
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString

                        GFName = "Percentile Analysis Default"
                        ' Unlike the other modes, no workbook is opened or closed here. Each
                        ' workbook is also saved once more after its sheets have been processed.
                        For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                            Dim filenam As String = Nothing
                            filenam = eLambda_WorkbookNames(i).ToString
                            Try
                                ' In this branch workbooks are activated, not opened, so each one
                                ' must already be open. If activation fails, that workbook is skipped.
                                Globals.ThisAddIn.Application.Windows(filenam).Activate()
                            Catch ex As Exception
                                Continue For
                            End Try
                            GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim sheetname As Object
                            Dim sh_Arr As New ArrayList

                            Try
                                For Each sheetname In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    sh_Arr.Add(sheetname.Name)
                                Next
                            Catch ex As Exception
                            End Try
                            For j As Integer = 0 To eLambda_WorksheetNames.Count - 1
                                Dim shtname As String = Nothing
                                shtname = eLambda_WorksheetNames(j).ToString
                                If sh_Arr.Contains(shtname) Then
                                    processThread.Show("Loading """ & shtname & """ Results...Please Wait")
                                    tabname = shtname & "$"

                                    PercentileAnalysisDefault()
                                End If
                                EndProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                    Catch ex As Exception
                        EndPrb()
                    End Try
                    EndPrb()
                End If

            End If

        Catch ex As NullReferenceException
            ' Control reaches this handler mainly when a combo has no selection and
            ' SelectedItem.ToString fails above. Any other exception that escapes the inner
            ' handlers is ignored without a message. After either handler the method goes on to
            ' the Me.Close below, so the form closes.
            MessageBox.Show("Please Select fields to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try
        ' Closing the form and ending the progress bar only run when the method reaches its end.
        ' Excel alerts and screen updating are restored on every exit.
        Me.Close()
        EndProgressBar()
        Finally
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

End Class
