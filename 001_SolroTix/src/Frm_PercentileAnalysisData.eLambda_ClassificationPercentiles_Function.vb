' Reads the form's choices, checks them, and copies them into shared fields, then runs one
' percentile classification for each listed worksheet in each listed workbook. A shared first part
' sets the statistics, chart, output and workbook options. Then one of four branches (default,
' number of groups, increment percentage, free intervals) sets Perc_Quadrant, the band rule or
' band count, and the audit copies. Each branch then loops over eLambda_WorkbookNames and
' eLambda_WorksheetNames and calls PercentileAnalysisDefaultData for every sheet found. That
' routine takes no arguments, so the fields set here, tabname last, must be assigned before each
' call. Option Compare Text makes the string = tests in this file ignore letter case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports WINCER_PF

Partial Public Class Frm_PercentileAnalysisData
    Inherits System.Windows.Forms.Form

#Region "Percentile Analysis Functions"

#Region "Percentile classification function manual/With respect to specified percentage"
    ''' <summary>
    ''' Runs the whole classification from the form's current state. Each failed check shows a
    ''' message box or an ErrorProvider mark and returns early. Most steps sit in Try blocks with
    ''' empty Catch parts, so an exception skips the rest of that step. From the mode choice on, an
    ''' exception ends the run with no message.
    ''' </summary>
    Private Sub eLambda_ClassificationPercentiles_Function()

        ' Screen updating and alerts are switched back on by the Finally at the end of this
        ' method, also when an Exit Sub in between returns early.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' This Try has only a Finally. An exception thrown outside the inner Try blocks, such as
        ' in the DataSet lines below, still goes back to the caller, after the Finally has
        ' restored the Excel settings.
        Try

        ' Fresh, empty DataSets replace any from an earlier run before any check is made. P1 to
        ' P10 are ten, and the band counts set below also run from 1 to 10.
        P1_cDs = New DataSet()
        P2_cDs = New DataSet()
        P3_cDs = New DataSet()
        P4_cDs = New DataSet()
        P5_cDs = New DataSet()
        P6_cDs = New DataSet()
        P7_cDs = New DataSet()
        P8_cDs = New DataSet()
        P9_cDs = New DataSet()
        P10_cDs = New DataSet()
        PercS_cDs = New DataSet()

        ' The choice is kept as the text "True" or "False", not as a Boolean.
        If Chk_Statistics.Checked = True Then
            D_PercStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            D_PercStatistics = "False"
        End If

        'Trendline Validation 
        Try
            ' The group-by check applies only when Server_Connection.Svr_sCAAT_Active isn't True
            ' and TrendLineStatus is True.
            If Not Server_Connection.Svr_sCAAT_Active = True Then

                If TrendLineStatus = True Then
                    ' Nothing compared with an Integer counts as 0, so this fires when no group-by
                    ' field is checked.
                    If lstGrpSelFlds.CheckedItems.Count = Nothing Then
                        Dim Str_Msg As String
                        Str_Msg = "Please select any one of group by field to perform this function."
                        MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If
                End If

            End If
        Catch ex As Exception
        End Try

        Try
            ' The chart placement flags change only when rb_Chart is checked. If neither
            ' Rb_WorkSheet nor Rb_DisplayForm is checked, they keep the values from an earlier
            ' run.
            If rb_Chart.Checked = True Then
                If Rb_WorkSheet.Checked = True Then
                    TrendChartDisplayForm = False
                    ' On a worksheet, the chart goes to a new sheet only when rb_newsheet is
                    ' checked, and below the data only when rb_BelowData is checked. Both flags
                    ' are set on every pass through this part, so no stale value stays.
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
                    ' Showing the chart on the form rules out both worksheet placements, so both
                    ' flags are cleared.
                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False
                End If
            End If
        Catch ex As Exception
        End Try

        If Rb_ExcelSheet.Checked = True Then

            ' A new workbook needs both a save location and a name, and a blank box compares equal
            ' to Nothing. The location is tested first, so only one message shows per attempt.
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    Dim Str_Msg As String
                    Str_Msg = "Please Enter/Select Workbook save location."
                    MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    Dim Str_Msg As String
                    Str_Msg = "Please Enter Workbook Name."
                    MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
            End If

        End If

        Try
            ' The message shows only when both lists are on "None". If either list has no
            ' selection, ToString throws, the empty Catch swallows it and the run goes on. The
            ' same call on the mode branch below then throws again, and the outer Catch ends the
            ' run silently.
            If (cboAnalysisField.SelectedItem.ToString = "None") And (Cbo_SummaryField.SelectedItem.ToString = "None") Then
                'Analysis and Summary Field
                Dim Str_Msg As String
                Str_Msg = "Please Select Analysis and Summary field"
                MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Try
            ' Result_Form records where the output goes. For an existing workbook the location and
            ' name are blanked. For a new one they come from the ExcelSheetLoc fields that were
            ' checked above.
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

        ' One of four modes is picked from the radio buttons. If neither Rb_Default nor
        ' Rb_UserSelection is checked, or Rb_UserSelection has none of its three choices checked,
        ' nothing runs. Each branch sets the fields, validates, calls StartPrB, sets the band rule
        ' or count, runs the workbook loop and closes the form.
        Try
            If Rb_Default.Checked = True Then
                'classfification default
                Perc_Quadrant = "PercDefault"

                EmptyGlobalVariables()

                gReCondtoDisp = Nothing
                gReActualcond = Nothing
                ErrorProvider1.Clear()
                ' The field names are the selected items' text. The two are compared below, after
                ' the group-by and period fields are set.
                gReFirstFld = cboAnalysisField.SelectedItem.ToString
                gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                Try
                    gReMinVal = Nothing

                    ' Each checked item overwrites gReMinVal, so only the last checked group-by
                    ' field is kept. With A and C checked out of A, B and C, it ends as C. With
                    ' none checked, it stays Nothing.
                    For i = 0 To lstGrpSelFlds.Items.Count - 1
                        If lstGrpSelFlds.GetItemChecked(i) Then
                            gReMinVal = lstGrpSelFlds.Items(i).ToString
                        End If
                    Next i
                Catch ex As Exception
                    gReMinVal = Nothing
                End Try

                ' gRePeriodType comes from the Details or Summary choice, but Sampling_Status True
                ' forces "Summary" whatever was picked.
                If Rb_Details.Checked = True Then
                    gRePeriodType = "Details"
                ElseIf Rb_Summary.Checked = True Then
                    gRePeriodType = "Summary"
                End If

                If Sampling_Status = True Then
                    gRePeriodType = "Summary"
                End If

                ' Option Compare Text makes this test ignore case, so two names that differ only
                ' in letter case count as the same field.
                If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                    Dim Str_Msg As String
                    Str_Msg = "Both Analysis and Summary field should not be same"
                    MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
                Try
                    ' The list is rebuilt on each run from the checked input fields, in list
                    ' order. At least one must be checked.
                    gRESelFld_ToDis = New System.Collections.ArrayList
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        End If
                    Next
                    If gRESelFld_ToDis.Count = 0 Then
                        Dim Str_Msg As String
                        Str_Msg = "Please select a Field from Select Fields."
                        MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        ' The form is shown again and the Excel cursor is reset, so the user can
                        ' correct the choice and run again.
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If

                Catch ex As Exception

                End Try
                'Condition
                If txtCondition.Text = Nothing Then
                    ' An empty condition box leaves both condition fields Nothing, so no filter is
                    ' set.
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf txtCondition.Text <> Nothing Then
                    ' The raw text is kept for display, while the run copy gets " WHERE " in
                    ' front. For example, Amount > 100 becomes " WHERE Amount > 100". The text is
                    ' used as typed, with no check.
                    gReCondtoDisp = txtCondition.Text
                    gReActualcond = " WHERE " & txtCondition.Text
                End If

                ' In this mode every check comes before StartPrB, so the early exits above return
                ' before the progress display starts.
                StartPrB()

                ' The default mode always uses ten equal bands of 10 percent. Perc_TotalTabs is
                ' not set in this branch.
                ParatoRule = "10-10-10-10-10-10-10-10-10-10"
                gReIncrVal = ParatoRule

                Try
                    'Audit Log
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    Dim j As Integer
                    Dim k As Exception

                    Try
                        ' gReMinVal1 is found with the same last-checked-wins loop as gReMinVal,
                        ' so both hold the same field name.
                        gReMinVal1 = Nothing

                        For j = 0 To lstGrpSelFlds.Items.Count - 1
                            If lstGrpSelFlds.GetItemChecked(j) Then
                                gReMinVal1 = lstGrpSelFlds.Items(j).ToString
                            End If
                        Next j
                    Catch ex As Exception
                        gReMinVal1 = Nothing
                    End Try

                    ' GFName gets the same text in all four modes.
                    GFName = "Data Percentile Analysis Default"
                    ' A workbook name equal to Cp is used as it is, without opening. Any other
                    ' name is opened from eLambda_Filepath joined directly to the name, so that
                    ' path must already end with its folder separator.
                    For w = 0 To eLambda_WorkbookNames.Count - 1
                        Dim ExclWBNAme As String = eLambda_WorkbookNames(w).ToString
                        If ExclWBNAme = Cp Then

                        Else
                            Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & ExclWBNAme)
                        End If

                        ' Workbooks.Open makes the opened workbook active, so ActiveWorkbook is
                        ' the one just opened. For the Cp name, it is whichever workbook is
                        ' already active.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName


                        ' The sheet names are gathered first so each requested sheet can be tested
                        ' with Contains. ArrayList.Contains uses String.Equals, which is
                        ' case-sensitive despite Option Compare Text. If reading the sheets fails,
                        ' the list stays partial and the missing sheets are skipped.
                        Dim sWS As New System.Collections.ArrayList
                        Dim s1 As Exception
                        Try
                            For Each sWSName In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                sWS.Add(sWSName.Name)
                            Next
                        Catch ex As Exception
                        End Try


                        For z = 0 To eLambda_WorksheetNames.Count - 1
                            Dim ImportWSName As String
                            ImportWSName = eLambda_WorksheetNames(z).ToString

                            ' A requested sheet that isn't in this workbook is skipped without a
                            ' message.
                            If sWS.Contains(ImportWSName) = True Then

                                ' The message names the sheet in quotes, for example Loading
                                ' "Sales" Results...Please Wait.
                                processThread.Show("Loading " & """" & ImportWSName & """" & " Results...Please Wait")

                                ' tabname is the sheet name with "$" added, so Sales becomes
                                ' Sales$. It is set just before the call, which takes no
                                ' arguments.
                                tabname = ImportWSName & "$"

                                PercentileAnalysisDefaultData()
                            End If
                            ' EndProgressBar and Save run for every entry in
                            ' eLambda_WorksheetNames, found or not. Three requested sheets mean
                            ' three saves of this workbook.
                            EndProgressBar()

                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                        Next
                        ' Only workbooks this loop opened are closed. The Cp workbook stays open.
                        If ExclWBNAme = Cp Then

                        Else
                            Globals.ThisAddIn.Application.Workbooks(ExclWBNAme).Close()
                        End If
                    Next

                    ' The form closes only after every workbook is handled. An exception before
                    ' this jumps to the Catch, and the form stays open.
                    Close()

                Catch ex As Exception

                    ' EndPrb runs in the Catch and again after it, so the progress display is
                    ' ended after both success and failure.
                    EndPrb()
                End Try
                EndPrb()

                'No of Groups
            ElseIf Rb_UserSelection.Checked = True Then
                If Rb_NoofGroup.Checked = True Then
                    ' The field setup and checks match the default mode. Here the band rule comes
                    ' from Txt_No_Groups instead of being fixed.
                    Perc_Quadrant = "PercNoOfGroups"

                    EmptyGlobalVariables()

                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                    Try
                        gReMinVal = Nothing

                        For i = 0 To lstGrpSelFlds.Items.Count - 1
                            If lstGrpSelFlds.GetItemChecked(i) Then
                                gReMinVal = lstGrpSelFlds.Items(i).ToString
                            End If
                        Next i
                    Catch ex As Exception
                        gReMinVal = Nothing
                    End Try

                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If

                    If Sampling_Status = True Then
                        gRePeriodType = "Summary"
                    End If

                    ' As in the default mode, the comparison ignores letter case.
                    If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                        Dim Str_Msg As String
                        Str_Msg = "Both Analysis and Summary field should not be same"
                        MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If
                    Try
                        gRESelFld_ToDis = New System.Collections.ArrayList
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                            End If
                        Next
                        If gRESelFld_ToDis.Count = 0 Then
                            Dim Str_Msg As String
                            Str_Msg = "Please select a Field from Select Fields."
                            MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                    'Condition
                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If

                    ' Unlike the default mode, a check follows StartPrB here, so the invalid-count
                    ' exit must call EndPrb first.
                    StartPrB()

                    Try
                        ' Only the exact texts "1" to "10" match. Any other text, such as an
                        ' empty box, marks the box and stops the run.
                        If Txt_No_Groups.Text = "1" Then
                            ' Perc_TotalTabs is kept as text and always equals the number of bands
                            ' in ParatoRule.
                            Perc_TotalTabs = "1"
                            ParatoRule = "100"
                            gReIncrVal = ParatoRule

                        ElseIf Txt_No_Groups.Text = "2" Then
                            Perc_TotalTabs = "2"
                            ParatoRule = "50-50"
                            gReIncrVal = ParatoRule

                        ElseIf Txt_No_Groups.Text = "3" Then
                            Perc_TotalTabs = "3"
                            ' The shares in each rule add up to 100. When 100 doesn't divide
                            ' evenly, the last band takes the remainder, as here: 33 + 33 + 34.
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
                            ' Six bands of 100 don't divide evenly: 16 five times is 80, so the
                            ' last band is 20.
                            ParatoRule = "16-16-16-16-16-20"
                            gReIncrVal = ParatoRule

                        ElseIf Txt_No_Groups.Text = "7" Then
                            Perc_TotalTabs = "7"
                            ' Seven groups: 14 six times is 84, so the last band is 16. Eight
                            ' groups give 12 seven times (84) and a last band of 16. Nine give 11
                            ' eight times (88) and 12.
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
                            ' StartPrB has already run at this point, so the progress display is
                            ' ended before the error mark is set and the run stops.
                            EndPrb()
                            ErrorProvider1.SetError(Txt_No_Groups, "Please enter the number of groups")
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        'Audit Log
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ' ALgReIncrVal takes the rule chosen just above, for example "25-25-25-25"
                        ' for four groups.
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp

                        Dim j As Integer
                        Dim k As Exception

                        Try
                            gReMinVal1 = Nothing

                            For j = 0 To lstGrpSelFlds.Items.Count - 1
                                If lstGrpSelFlds.GetItemChecked(j) Then
                                    gReMinVal1 = lstGrpSelFlds.Items(j).ToString
                                End If
                            Next j
                        Catch ex As Exception
                            gReMinVal1 = Nothing
                        End Try

                        GFName = "Data Percentile Analysis Default"
                        ' This workbook and sheet loop matches the default mode, so the same rules
                        ' apply to Cp, opening, sheet matching, saving and closing.
                        For w = 0 To eLambda_WorkbookNames.Count - 1
                            Dim ExclWBNAme As String = eLambda_WorkbookNames(w).ToString
                            If ExclWBNAme = Cp Then

                            Else
                                Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & ExclWBNAme)
                            End If

                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName


                            Dim sWS As New System.Collections.ArrayList
                            Dim s1 As Exception
                            Try
                                For Each sWSName In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    sWS.Add(sWSName.Name)
                                Next
                            Catch ex As Exception
                            End Try


                            For z = 0 To eLambda_WorksheetNames.Count - 1
                                Dim ImportWSName As String
                                ImportWSName = eLambda_WorksheetNames(z).ToString

                                If sWS.Contains(ImportWSName) = True Then

                                    processThread.Show("Loading " & """" & ImportWSName & """" & " Results...Please Wait")

                                    tabname = ImportWSName & "$"

                                    PercentileAnalysisDefaultData()
                                End If
                                EndProgressBar()

                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                            Next
                            If ExclWBNAme = Cp Then

                            Else
                                Globals.ThisAddIn.Application.Workbooks(ExclWBNAme).Close()
                            End If

                        Next

                        ' Close and the EndPrb calls follow the same order as in the default mode.
                        Close()

                    Catch ex As Exception

                        EndPrb()
                    End Try
                    EndPrb()
                    'increment= Percentage
                ElseIf Rb_IncPerc.Checked = True Then
                    Perc_Quadrant = "PercIncPerc"

                    ' Val reads only a leading number and returns 0 when there is none, and "10"
                    ' is converted to a number for this test. So any value below 10, including an
                    ' empty box, clears the box and stops the run, while 10 itself passes. This
                    ' check runs before ErrorProvider1.Clear, so an earlier error mark stays until
                    ' a value passes.
                    If Val(Txt_IncPerc.Text) < "10" Then
                        Txt_IncPerc.Text = ""
                        ErrorProvider1.SetError(Txt_IncPerc, "Please enter value greater then 10")
                        Exit Sub
                    End If

                    EmptyGlobalVariables()

                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                    Try
                        gReMinVal = Nothing

                        For i = 0 To lstGrpSelFlds.Items.Count - 1
                            If lstGrpSelFlds.GetItemChecked(i) Then
                                gReMinVal = lstGrpSelFlds.Items(i).ToString
                            End If
                        Next i
                    Catch ex As Exception
                        gReMinVal = Nothing
                    End Try

                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If


                    If Sampling_Status = True Then
                        gRePeriodType = "Summary"
                    End If

                    ' The same case-ignoring test as in the other modes, made after the step value
                    ' has been accepted.
                    If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                        Dim Str_Msg As String
                        Str_Msg = "Both Analysis and Summary field should not be same"
                        MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If
                    Try
                        gRESelFld_ToDis = New System.Collections.ArrayList
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                            End If
                        Next
                        If gRESelFld_ToDis.Count = 0 Then
                            Dim Str_Msg As String
                            Str_Msg = "Please select a Field from Select Fields."
                            MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                    'Condition
                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If

                    StartPrB()

                    Try
                        Dim TotalPerc As String = Nothing
                        Dim Remaby As Double = Nothing
                        ' TotalPerc is a String that holds Val's result. It is converted back to a
                        ' number for the division and the products below. Remaby is how many steps
                        ' fit into 100: 30 gives 3.33.
                        TotalPerc = Val(Txt_IncPerc.Text)
                        Remaby = 100 / TotalPerc

                        ' Remaby is rounded to the nearest band count. Below 1.5 means one band of
                        ' 100, so any step above about 66.7 gives a single band. An accepted step
                        ' of 10 or more keeps Remaby at 10 or below, so one branch always matches.
                        If Remaby = 1 Or Remaby < 1.5 Then
                            Perc_TotalTabs = "1"
                            ParatoRule = "100"
                            gReIncrVal = ParatoRule

                        ElseIf Remaby >= 1.5 And Remaby < 2.5 Then
                            Perc_TotalTabs = "2"

                            ' Each middle branch makes n - 1 bands of the step and a last band of
                            ' what remains. A step of 60 gives a Remaby of 1.67, two bands and the
                            ' rule "60-40".
                            Dim multi1 As Double = TotalPerc * 1
                            Dim Add1 As Double = 100 - multi1
                            ParatoRule = TotalPerc & "-" & Add1 & ""

                            ' Perc_IncPercentage and Perc_IncFinalVal keep the step and the last
                            ' band's share. The one-band and ten-band branches don't set them.
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Add1

                            gReIncrVal = ParatoRule

                        ElseIf Remaby >= 2.5 And Remaby < 3.5 Then
                            Perc_TotalTabs = "3"

                            ' A step of 30 gives a Remaby of 3.33 and three bands: 30 × 2 = 60, so
                            ' the last band is 40 and the rule is "30-30-40". A step of 40 gives
                            ' exactly 2.5, which also lands here, making "40-40-20".
                            Dim multi1 As Double = TotalPerc * 2
                            Dim Add1 As Double = 100 - multi1
                            ParatoRule = TotalPerc & "-" & TotalPerc & "-" & Add1 & ""

                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Add1

                            gReIncrVal = ParatoRule

                        ElseIf Remaby >= 3.5 And Remaby < 4.5 Then
                            Perc_TotalTabs = "4"
                            Dim multi1 As Double = TotalPerc * 3
                            Dim Add1 As Double = 100 - multi1

                            ' A step of 25 gives a Remaby of exactly 4 and an even rule,
                            ' "25-25-25-25", because 100 - 75 leaves 25.
                            ParatoRule = TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & Add1 & ""

                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Add1

                            ' Perc_IncPercentage holds a whole number. For example, "22.5"
                            ' gives a Remaby of 4.44 and four bands, and the rule is
                            ' "22.5-22.5-22.5-32.5". The value rounds half to even, so
                            ' Perc_IncPercentage becomes 22.
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Add1

                            gReIncrVal = ParatoRule


                        ElseIf Remaby >= 4.5 And Remaby < 5.5 Then
                            Perc_TotalTabs = "5"
                            Dim multi1 As Double = TotalPerc * 4
                            Dim Add1 As Double = 100 - multi1

                            ParatoRule = TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & Add1 & ""

                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Add1

                            gReIncrVal = ParatoRule

                        ElseIf Remaby >= 5.5 And Remaby < 6.5 Then
                            Perc_TotalTabs = "6"

                            Dim multi1 As Double = TotalPerc * 5
                            Dim Add1 As Double = 100 - multi1

                            ParatoRule = TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & Add1 & ""

                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Add1

                            gReIncrVal = ParatoRule


                        ElseIf Remaby >= 6.5 And Remaby < 7.5 Then
                            Perc_TotalTabs = "7"

                            ' Rounding up can make the last band smaller than the step. A step of
                            ' 15 gives a Remaby of 6.67 and seven bands: 6 × 15 = 90, so the rule
                            ' is "15-15-15-15-15-15-10".
                            Dim multi1 As Double = TotalPerc * 6
                            Dim Add1 As Double = 100 - multi1

                            ParatoRule = TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & Add1 & ""

                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Add1

                            gReIncrVal = ParatoRule

                        ElseIf Remaby >= 7.5 And Remaby < 8.5 Then
                            Perc_TotalTabs = "8"

                            Dim multi1 As Double = TotalPerc * 7
                            Dim Add1 As Double = 100 - multi1

                            ParatoRule = TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & Add1 & ""

                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Add1

                            gReIncrVal = ParatoRule

                        ElseIf Remaby >= 8.5 And Remaby < 9.5 Then
                            Perc_TotalTabs = "9"

                            ' A step of 11 gives a Remaby of 9.09 and nine bands: 8 × 11 = 88, so
                            ' the last band is 12.
                            Dim multi1 As Double = TotalPerc * 8
                            Dim Add1 As Double = 100 - multi1

                            ParatoRule = TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & TotalPerc & "-" & Add1 & ""

                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Add1

                            gReIncrVal = ParatoRule

                        ElseIf Remaby >= 9.5 And Remaby <= 10 Then
                            ' A Remaby from 9.5 to 10 comes from steps of 10 up to about 10.53.
                            ' The rule is fixed at ten 10s whatever the step, so 10.4 also gives
                            ' ten bands of 10.
                            Perc_TotalTabs = "10"
                            ParatoRule = "10-10-10-10-10-10-10-10-10-10"
                            gReIncrVal = ParatoRule

                        End If
                    Catch ex As Exception

                    End Try


                    ' From here on the audit copy, workbook loop, Close and EndPrb follow the
                    ' default mode. ALgReIncrVal holds the rule built above, such as "30-30-40".
                    Try
                        'Audit Log
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp

                        Dim j As Integer
                        Dim k As Exception

                        Try
                            gReMinVal1 = Nothing

                            For j = 0 To lstGrpSelFlds.Items.Count - 1
                                If lstGrpSelFlds.GetItemChecked(j) Then
                                    gReMinVal1 = lstGrpSelFlds.Items(j).ToString
                                End If
                            Next j
                        Catch ex As Exception
                            gReMinVal1 = Nothing
                        End Try

                        GFName = "Data Percentile Analysis Default"
                        For w = 0 To eLambda_WorkbookNames.Count - 1
                            Dim ExclWBNAme As String = eLambda_WorkbookNames(w).ToString
                            If ExclWBNAme = Cp Then

                            Else
                                Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & ExclWBNAme)
                            End If

                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                            Dim sWS As New System.Collections.ArrayList
                            Dim s1 As Exception
                            Try
                                For Each sWSName In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    sWS.Add(sWSName.Name)
                                Next
                            Catch ex As Exception
                            End Try


                            For z = 0 To eLambda_WorksheetNames.Count - 1
                                Dim ImportWSName As String
                                ImportWSName = eLambda_WorksheetNames(z).ToString

                                If sWS.Contains(ImportWSName) = True Then

                                    processThread.Show("Loading " & """" & ImportWSName & """" & " Results...Please Wait")

                                    tabname = ImportWSName & "$"

                                    PercentileAnalysisDefaultData()
                                End If
                                EndProgressBar()

                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                            Next
                            If ExclWBNAme = Cp Then

                            Else
                                Globals.ThisAddIn.Application.Workbooks(ExclWBNAme).Close()
                            End If

                        Next

                        Close()

                    Catch ex As Exception

                        EndPrb()
                    End Try
                    EndPrb()
                ElseIf Rb_FreeIntervals.Checked = True Then
                    ' The bands come from the start and end values typed into the dgIntervals
                    ' rows, not from a percentage rule.
                    Perc_Quadrant = "PercFreeIntervals"

                    Dim RowCnt As Integer
                    ' The row count is read here, and the loop below reads rows 0 to RowCnt - 2,
                    ' so the last grid row is never read.
                    RowCnt = dgIntervals.Rows.Count

                    ' Both lists are emptied on each run, so no interval from an earlier run is
                    ' kept.
                    Perc_Ary_StartVal.Clear()
                    Perc_Ary_EndVal.Clear()

                    EmptyGlobalVariables()

                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                    Try
                        gReMinVal = Nothing

                        For i = 0 To lstGrpSelFlds.Items.Count - 1
                            If lstGrpSelFlds.GetItemChecked(i) Then
                                gReMinVal = lstGrpSelFlds.Items(i).ToString
                            End If
                        Next i
                    Catch ex As Exception
                        gReMinVal = Nothing
                    End Try

                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If

                    If Sampling_Status = True Then
                        gRePeriodType = "Summary"
                    End If

                    ' As in the other modes, this test ignores case and comes before the StartPrB
                    ' call.
                    If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                        Dim Str_Msg As String
                        Str_Msg = "Both Analysis and Summary field should not be same"
                        MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If
                    Try
                        gRESelFld_ToDis = New System.Collections.ArrayList
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                            End If
                        Next
                        If gRESelFld_ToDis.Count = 0 Then
                            Dim Str_Msg As String
                            Str_Msg = "Please select a Field from Select Fields."
                            MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                    'Condition
                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If

                    StartPrB()

                    'checking validation of start and End V

                    If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                        ' The lists were emptied at the start of this branch, so the grid is read
                        ' on every run.
                        With dgIntervals
                            For i = 0 To RowCnt - 2
                                ' Each row needs a numeric start cell, then a numeric end cell,
                                ' checked in that order. A cell with no value isn't numeric, so
                                ' one blank cell stops the run. The cell values are added as they
                                ' are, not converted.
                                If IsNumeric(.Rows(i).Cells(0).Value) Then
                                    Perc_Ary_StartVal.Add(.Rows(i).Cells(0).Value)
                                Else
                                    Dim Str_Msg As String
                                    Str_Msg = "Please enter numeric values for stratums"
                                    MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    ' Setting DialogResult to None keeps the form open when it is
                                    ' shown as a dialog, so the user can correct the grid.
                                    Me.DialogResult = DialogResult.None
                                    Exit Sub
                                End If

                                If IsNumeric(.Rows(i).Cells(1).Value) Then
                                    Perc_Ary_EndVal.Add(.Rows(i).Cells(1).Value)
                                Else
                                    Dim Str_Msg As String
                                    Str_Msg = "Please enter numeric values for stratums"
                                    MessageBox.Show(Str_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    Me.DialogResult = DialogResult.None
                                    Exit Sub
                                End If
                            Next
                        End With
                    End If


                    Try
                        ' Perc_TotalTabs is the number of rows read from the grid. With no rows or
                        ' more than ten, this branch leaves it unset. gReIncrVal isn't set in this
                        ' branch either, so the audit copy below takes whatever gReIncrVal holds
                        ' at that point.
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
                        'Audit Log
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp

                        Dim j As Integer
                        Dim k As Exception

                        Try
                            gReMinVal1 = Nothing

                            For j = 0 To lstGrpSelFlds.Items.Count - 1
                                If lstGrpSelFlds.GetItemChecked(j) Then
                                    gReMinVal1 = lstGrpSelFlds.Items(j).ToString
                                End If
                            Next j
                        Catch ex As Exception
                            gReMinVal1 = Nothing
                        End Try

                        GFName = "Data Percentile Analysis Default"
                        ' The sheet loop matches the other modes, but workbooks are found by
                        ' window name rather than opened from eLambda_Filepath, and Cp isn't
                        ' checked.
                        For w = 0 To eLambda_WorkbookNames.Count - 1
                            Dim ExclWBNAme As String = eLambda_WorkbookNames(w).ToString
                            Try
                                ' In this mode the workbooks are activated instead of opened, so
                                ' each one must already be open. If activation fails, that workbook is
                                ' skipped.
                                ' Workbooks here are saved but never closed.
                                Globals.ThisAddIn.Application.Windows(ExclWBNAme & "").Activate()
                            Catch ex As Exception
                                ' Continue For moves to the next name, so nothing from a skipped
                                ' workbook is read or saved.
                                Continue For
                            End Try
                            ' ActiveWorkbook is the one whose window was activated just above.
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim sWS As New System.Collections.ArrayList
                            Dim s1 As Exception
                            Try
                                For Each sWSName In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    sWS.Add(sWSName.Name)
                                Next
                            Catch ex As Exception
                            End Try

                            For z = 0 To eLambda_WorksheetNames.Count - 1
                                Dim ImportWSName As String
                                ImportWSName = eLambda_WorksheetNames(z).ToString

                                If sWS.Contains(ImportWSName) = True Then

                                    processThread.Show("Loading " & """" & ImportWSName & """" & " Results...Please Wait")

                                    tabname = ImportWSName & "$"

                                    PercentileAnalysisDefaultData()
                                End If
                                EndProgressBar()

                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            ' An extra Save runs after the sheet loop, on top of the one for each
                            ' sheet entry. So the workbook is saved even when
                            ' eLambda_WorksheetNames is empty.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                        Next

                        ' The form closes only when the whole loop finishes without an exception.
                        ' On failure the Catch ends the progress display and the form stays open.
                        Close()

                    Catch ex As Exception

                        EndPrb()
                    End Try
                    EndPrb()
                End If
            End If
        Catch ex As Exception
        End Try

        Finally
        ' Alerts and screen updating come back on for every path out of this method.
        Globals.ThisAddIn.Application.DisplayAlerts = True

        ' DisplayAlerts is turned back on first, then ScreenUpdating, whether the method returned
        ' early, finished, or let an exception through.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

#End Region

#End Region

End Class
