' Runs a percentile analysis dialog inside an Excel add-in. It fills its field lists from the
' shared gCFAllFields and gCFOrderFields collections and lets the user pick either the default
' split or one of three user-defined splits: a number of groups, an incremental percentage, or
' free intervals. Btn_OK_Click is the only handler here that runs the analysis. For the chosen
' mode it resets the globals with EmptyGlobalVariables and records the analysis field, the detail
' or summary type, the checked display fields and any WHERE condition. It also sets Perc_Quadrant
' and a dash-separated percentage rule, then calls PercentileAnalysisDefault and AddToAuditLog
' between StartPrB and EndPrb. The other handlers only switch which group boxes are visible and
' limit what the two numeric text boxes accept, and Option Compare Text makes every string
' comparison in the file ignore case.
Option Compare Text

''' <summary>
''' The form passes nothing to the analysis as parameters. Btn_OK_Click copies control values into
''' shared globals, and PercentileAnalysisDefault, which takes no arguments, works from those
''' globals.
''' </summary>
Public Class Frm_Percentile
    Dim sMsg As String = Nothing
    Dim CellVal As String = Nothing
    Dim PriAvgVal, SecAvgVal As Double

    ''' <summary>
    ''' Fills the lists with the first entry selected, and ticks the select-all box so every display
    ''' field starts checked.
    ''' </summary>
    Private Sub Frm_Percentile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only the combo is cleared before filling; Lst_AnalysisFld is filled without a clear.
            cboAnalysisField.Items.Clear()
            For i = 0 To gCFAllFields.Count - 1
                Lst_AnalysisFld.Items.Add(gCFAllFields(i).ToString())
            Next
            For i = 0 To gCFOrderFields.Count - 1
                cboAnalysisField.Items.Add(gCFOrderFields(i).ToString())
            Next
            ' If gCFAllFields is empty, setting SelectedIndex to 0 throws, the Catch swallows it,
            ' and the combo is left with no selection. A later click on OK then fails when it
            ' reads SelectedItem.
            Lst_AnalysisFld.SelectedIndex = 0
            cboAnalysisField.SelectedIndex = 0
        Catch ex As Exception
        End Try

        ' This is a separate Try, so the display-field list is still filled when the block above
        ' fails.
        Try
            For i = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
            Next
            ' Ticking the box raises its CheckedChanged event (when it was unchecked), which calls
            ' SelectAll to check every entry in Lst_SelInputFld.
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates the inputs, turns the chosen mode into global settings and runs the analysis. All
    ''' four branches repeat the same reset, field capture, condition and audit-log steps and differ
    ''' only in how the group rule is built.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        ' Screen updating and alerts are switched off for the whole run. The Finally at the end of
        ' the second Try switches them back on, including after every Exit Sub taken inside it.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' This first Try has no Finally, so its early exit must restore ScreenUpdating and
        ' DisplayAlerts itself before leaving.
        Try
            ' Summary output needs a real analysis field, so "none" is rejected only when Summary
            ' is chosen; Details with "none" goes on. The comparison ignores case under Option
            ' Compare Text, and a missing selection throws and is swallowed here.
            If cboAnalysisField.SelectedItem.ToString = "none" Then
                If Rb_Summary.Checked Then
                    MessageBox.Show("Please Select Analysis and Summary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            ' Default mode splits the data into ten fixed groups of 10 percent each.
            If Rb_Default.Checked Then
                '@ Included for PercNoOfGroups and PercIncPerc and PercFreeIntervals in Percentile
                '@ On 17-03-2009. This is for identifying the quadrant is calling this function
                Perc_Quadrant = "PercDefault"

                'Initialising the variables
                EmptyGlobalVariables()
                ' EmptyGlobalVariables runs first so nothing from an earlier analysis leaks into
                ' this one. The condition globals and error marks are then cleared explicitly.
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
                ErrorProvider1.Clear()

                ' gReMinVal receives the text of the Lst_AnalysisFld selection, and the same text
                ' goes into gReMinVal1 before the analysis runs.
                gReFirstFld = cboAnalysisField.SelectedItem.ToString()
                gReMinVal = Lst_AnalysisFld.SelectedItem.ToString()

                ' If neither radio button is checked, gRePeriodType keeps whatever value
                ' EmptyGlobalVariables left.
                If Rb_Details.Checked = True Then
                    gRePeriodType = "Details"
                ElseIf Rb_Summary.Checked = True Then
                    gRePeriodType = "Summary"
                End If
                Try
                    ' A new list is built on each click, so only the fields checked right now are
                    ' passed on as the columns to display.
                    gRESelFld_ToDis = New ArrayList()
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString())
                        End If
                    Next
                    '@ Display Error Message if User has not selected a Field from Select Fields
                    If gRESelFld_ToDis.Count = 0 Then
                        ' This check runs before StartPrB, so there is no progress bar to end. The
                        ' outer Finally still restores screen updating and alerts after Exit Sub.
                        MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try


                ' An empty text box compares equal to Nothing in VB, so no condition is sent. For
                ' example, typing Amount > 100 gives gReActualcond " WHERE Amount > 100", while
                ' gReCondtoDisp keeps the bare text for display.
                If txtCondition.Text = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf txtCondition.Text <> Nothing Then
                    gReCondtoDisp = txtCondition.Text
                    gReActualcond = " WHERE " & txtCondition.Text
                End If

                ' From this point every exit path calls EndPrb, so the progress display started
                ' here is always closed.
                StartPrB()
                '-------- Developed for Setting Global Variables --------------------------------------------------------
                ParatoRule = "10-10-10-10-10-10-10-10-10-10"
                ' The ten shares of 10 add up to 100; each rule built in this method is a
                ' dash-separated list of group percentages.
                gReIncrVal = ParatoRule
                '-------- Developed for Setting Global Variables --------------------------------------------------------

                Try
                    ' The audit-log variables are reset and then filled with a snapshot of the
                    ' analysis settings, taken before the analysis runs.
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ' This form never sets gReSecFld, so its value is whatever
                    ' EmptyGlobalVariables left.
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    gReMinVal1 = Lst_AnalysisFld.SelectedItem.ToString()
                    GFName = "Percentile Analysis Default"

                    ' PercentileAnalysisDefault takes no arguments and works from the globals set
                    ' above, including Perc_Quadrant, which tells it which mode called it.
                    PercentileAnalysisDefault()

                    ' The row count of the first table in cDs is logged after the analysis. The
                    ' form closes only when both calls succeed.
                    Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                    Me.Close()
                Catch ex As Exception
                    ' On failure the error is swallowed, the progress display is ended, and the
                    ' form stays open so the user can change the inputs.
                    EndPrb()
                End Try
                EndPrb()
            ElseIf Rb_UserSelection.Checked Then
                ' Number-of-groups mode maps the typed count of 1 to 10 to a fixed rule whose
                ' shares always sum to 100, with any rounding remainder added to the last group.
                If Rb_NoofGroup.Checked Then
                    '@ Included for PercNoOfGroups and PercIncPerc and PercFreeIntervals in Percentile
                    '@ On 17-03-2009. This is for identifying the quadrant is calling this function
                    Perc_Quadrant = "PercNoOfGroups"

                    'Initialising the variables
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()

                    gReFirstFld = cboAnalysisField.SelectedItem.ToString()
                    gReMinVal = Lst_AnalysisFld.SelectedItem.ToString()

                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If

                    Try
                        gRESelFld_ToDis = New ArrayList()
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString())
                            End If
                        Next

                        '@ Display Error Message if User has not selected a Field from Select Fields
                        If gRESelFld_ToDis.Count = 0 Then
                            MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                        '---------------------------------------------------------------------------------------------------
                    Catch ex As Exception
                    End Try

                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If
                    StartPrB()
                    '----- calculating based on Number of Groups selected by User -------
                    Try
                        ' The text is compared as a string, so "01" matches none of these branches
                        ' and falls through to the error branch.
                        If Txt_No_Groups.Text = "1" Then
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
                            ' Six groups cannot split evenly: five shares of 16 make 80, and the
                            ' last group takes the remaining 20.
                            ParatoRule = "16-16-16-16-16-20"
                            gReIncrVal = ParatoRule
                        ElseIf Txt_No_Groups.Text = "7" Then
                            Perc_TotalTabs = "7"
                            ' Seven groups: six shares of 14 make 84, so the last is 16. Eight and
                            ' nine groups follow the same pattern (7×12+16 and 8×11+12).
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
                            ' This branch catches empty or unmatched text. StartPrB has already
                            ' run, so the progress display is ended before exiting.
                            EndPrb()
                            ErrorProvider1.SetError(Txt_No_Groups, "Please enter the number of groups")
                            Exit Sub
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
                        gReMinVal1 = Lst_AnalysisFld.SelectedItem.ToString()
                        GFName = "Percentile Analysis Default"

                        PercentileAnalysisDefault()

                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                        Me.Close()
                    Catch ex As Exception
                        EndPrb()
                    End Try
                    EndPrb()
                    '------------------------------------------------------------------------------------------
                ElseIf Rb_IncPerc.Checked Then
                    '@ Included for PercNoOfGroups and PercIncPerc and PercFreeIntervals in Percentile
                    '@ On 17-03-2009. This is for identifying the quadrant is calling this function
                    Perc_Quadrant = "PercIncPerc"

                    '----- Checking for Values should be greater then 10 -------
                    If Val(Txt_IncPerc.Text) < "10" Then
                        ' The string "10" is converted to a number for this comparison. Empty text
                        ' has Val 0 and is rejected, while 10 itself is accepted. The check runs
                        ' before any globals are reset or the progress display starts.
                        Txt_IncPerc.Text = ""
                        ErrorProvider1.SetError(Txt_IncPerc, "Please enter value greater then 10")
                        Exit Sub
                    End If
                    '----- Checking for Values should be greater then 10 -------

                    'Initialising the variables
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()

                    gReFirstFld = cboAnalysisField.SelectedItem.ToString()
                    gReMinVal = Lst_AnalysisFld.SelectedItem.ToString()

                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If

                    Try
                        gRESelFld_ToDis = New ArrayList()
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString())
                            End If
                        Next

                        '@ Display Error Message if User has not selected a Field from Select Fields
                        If gRESelFld_ToDis.Count = 0 Then
                            MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                        '---------------------------------------------------------------------------------------------------
                    Catch ex As Exception
                    End Try

                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If

                    StartPrB()
                    '----- calculating based on Incremental Percentage entered by User -------
                    Try
                        ' Tmp_IncPerc holds the numeric Val result as a string. The division below
                        ' converts it back to Double.
                        Dim Tmp_IncPerc As String = Nothing
                        Dim Tmp_TotalTabs As Double = Nothing

                        Tmp_IncPerc = Val(Txt_IncPerc.Text)
                        ' Because the percentage is at least 10, the quotient is at most 10, so
                        ' every input lands in one of the bands below.
                        Tmp_TotalTabs = 100 / Tmp_IncPerc

                        ' The bands round 100/percentage to the nearest whole number of groups,
                        ' with .5 rounding up. For example, 70 gives 1.43, which means one group
                        ' with rule "100", and any percentage above 66 ends up here.
                        If Tmp_TotalTabs = "1" Or Tmp_TotalTabs < "1.5" Then
                            Perc_TotalTabs = "1"
                            ParatoRule = "100"
                            gReIncrVal = ParatoRule
                        ElseIf Tmp_TotalTabs >= "1.5" And Tmp_TotalTabs < "2.5" Then
                            Perc_TotalTabs = "2"
                            ' For example, 60 gives 100/60 = 1.67, which is two groups; the second
                            ' group is 100 - 60 = 40, so the rule is "60-40".
                            Dim Tmp_Row1Val As Double = Tmp_IncPerc * 1
                            Dim Tmp_Row2Val As Double = 100 - Tmp_Row1Val
                            ' The rule repeats the text as typed, while the arithmetic uses Val;
                            ' the KeyPress filter keeps typed text to digits, so the two agree.
                            ParatoRule = Txt_IncPerc.Text & "-" & Tmp_Row2Val & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            ' Perc_IncPercentage keeps the repeated share and Perc_IncFinalVal
                            ' keeps the remainder given to the last group.
                            Perc_IncFinalVal = Tmp_Row2Val
                            gReIncrVal = ParatoRule
                        ElseIf Tmp_TotalTabs >= "2.5" And Tmp_TotalTabs < "3.5" Then
                            Perc_TotalTabs = "3"
                            ' For example, 30 gives 3.33, which is three groups; two shares make
                            ' 60, so the rule is "30-30-40".
                            Dim Tmp_Row1Val As Double = Tmp_IncPerc * 2
                            Dim Tmp_Row2Val As Double = 100 - Tmp_Row1Val
                            ParatoRule = Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Tmp_Row2Val & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Tmp_Row2Val
                            gReIncrVal = ParatoRule
                        ElseIf Tmp_TotalTabs >= "3.5" And Tmp_TotalTabs < "4.5" Then
                            Perc_TotalTabs = "4"
                            Dim Tmp_Row1Val As Double = Tmp_IncPerc * 3
                            Dim Tmp_Row2Val As Double = 100 - Tmp_Row1Val
                            ParatoRule = Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Tmp_Row2Val & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Tmp_Row2Val
                            Perc_IncPercentage = Txt_IncPerc.Text
                            Perc_IncFinalVal = Tmp_Row2Val
                            gReIncrVal = ParatoRule
                        ElseIf Tmp_TotalTabs >= "4.5" And Tmp_TotalTabs < "5.5" Then
                            Perc_TotalTabs = "5"
                            ' For example, 22 gives 4.55, which is five groups; four shares make
                            ' 88, so the rule is "22-22-22-22-12".
                            Dim Tmp_Row1Val As Double = Tmp_IncPerc * 4
                            Dim Tmp_Row2Val As Double = 100 - Tmp_Row1Val
                            ParatoRule = Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Tmp_Row2Val & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Tmp_Row2Val
                            gReIncrVal = ParatoRule
                        ElseIf Tmp_TotalTabs >= "5.5" And Tmp_TotalTabs < "6.5" Then
                            Perc_TotalTabs = "6"
                            Dim Tmp_Row1Val As Double = Tmp_IncPerc * 5
                            Dim Tmp_Row2Val As Double = 100 - Tmp_Row1Val
                            ParatoRule = Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Tmp_Row2Val & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Tmp_Row2Val
                            gReIncrVal = ParatoRule
                        ElseIf Tmp_TotalTabs >= "6.5" And Tmp_TotalTabs < "7.5" Then
                            Perc_TotalTabs = "7"
                            Dim Tmp_Row1Val As Double = Tmp_IncPerc * 6
                            Dim Tmp_Row2Val As Double = 100 - Tmp_Row1Val
                            ParatoRule = Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Tmp_Row2Val & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Tmp_Row2Val
                            gReIncrVal = ParatoRule
                        ElseIf Tmp_TotalTabs >= "7.5" And Tmp_TotalTabs < "8.5" Then
                            Perc_TotalTabs = "8"
                            ' For example, 13 gives 7.69, which is eight groups; seven shares make
                            ' 91, so the last group is 9.
                            Dim Tmp_Row1Val As Double = Tmp_IncPerc * 7
                            Dim Tmp_Row2Val As Double = 100 - Tmp_Row1Val
                            ParatoRule = Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Tmp_Row2Val & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Tmp_Row2Val
                            gReIncrVal = ParatoRule
                        ElseIf Tmp_TotalTabs >= "8.5" And Tmp_TotalTabs < "9.5" Then
                            Perc_TotalTabs = "9"
                            ' For example, 11 gives 9.09, which is nine groups; eight shares make
                            ' 88, so the last group is 12.
                            Dim Tmp_Row1Val As Double = Tmp_IncPerc * 8
                            Dim Tmp_Row2Val As Double = 100 - Tmp_Row1Val
                            ParatoRule = Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Txt_IncPerc.Text & "-" & Tmp_Row2Val & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = Tmp_Row2Val
                            gReIncrVal = ParatoRule
                        ElseIf Tmp_TotalTabs >= "9.5" And Tmp_TotalTabs <= "10" Then
                            Perc_TotalTabs = "10"
                            ParatoRule = "10-10-10-10-10-10-10-10-10-10"
                            gReIncrVal = ParatoRule
                        End If
                    Catch ex As Exception
                    End Try
                    '----- calculating based on Incremental Percentage entered by User -------

                    Try
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        gReMinVal1 = Lst_AnalysisFld.SelectedItem.ToString()
                        GFName = "Percentile Analysis Default"

                        PercentileAnalysisDefault()

                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                        Me.Close()
                    Catch ex As Exception
                        EndPrb()
                    End Try
                    EndPrb()
                    '------------------------------------------------------------------------------------------

                ElseIf Rb_FreeIntervals.Checked Then
                    '@ Included for PercNoOfGroups and PercIncPerc and PercFreeIntervals in Percentile
                    '@ On 17-03-2009. This is for identifying the quadrant is calling this function
                    Perc_Quadrant = "PercFreeIntervals"
                    ' The row count includes the empty new-row placeholder that the grid shows
                    ' while AllowUserToAddRows is on.
                    Dim Counts As Integer = dgIntervals.Rows.Count

                    '@ Code for clear the Compare Collections for Each Calls
                    Perc_Ary_StartVal.Clear()
                    ' The start and end lists are cleared on each click, so intervals from an
                    ' earlier attempt do not pile up.
                    Perc_Ary_EndVal.Clear()
                    '###################################################################################

                    'Initialising the variables
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString()
                    gReMinVal = Lst_AnalysisFld.SelectedItem.ToString()

                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If

                    Try
                        gRESelFld_ToDis = New ArrayList()
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString())
                            End If
                        Next

                        '@ Display Error Message if User has not selected a Field from Select Fields
                        If gRESelFld_ToDis.Count = 0 Then
                            MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                        '---------------------------------------------------------------------------------------------------
                    Catch ex As Exception
                    End Try

                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If
                    StartPrB()

                    '----- Checking whether free intervals having some values or not -------
                    If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                        ' Both lists were cleared at the top of this branch, so this check always
                        ' passes and the grid is read on each click.
                        With dgIntervals
                            ' Stopping at Counts - 2 skips the trailing placeholder row. For
                            ' example, three filled rows give a count of 4, so rows 0 to 2 are
                            ' read.
                            For i = 0 To Counts - 2
                                ' Each start and end cell must be numeric, so a blank or
                                ' non-numeric cell in any filled row stops the run with a message.
                                If IsNumeric(.Rows(i).Cells(0).Value) Then
                                    Perc_Ary_StartVal.Add(.Rows(i).Cells(0).Value)
                                Else
                                    EndPrb()
                                    MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                                    ' Resetting DialogResult to None keeps the form from closing
                                    ' if the OK button carries a dialog result, so the user can
                                    ' correct the grid.
                                    Me.DialogResult = DialogResult.None
                                    Exit Sub
                                End If
                                If IsNumeric(.Rows(i).Cells(1).Value) Then
                                    Perc_Ary_EndVal.Add(.Rows(i).Cells(1).Value)
                                Else
                                    EndPrb()
                                    MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                                    Me.DialogResult = DialogResult.None
                                    Exit Sub
                                End If
                            Next
                        End With
                    End If
                    '----- Checking whether free intervals having some values or not -------

                    '----- Calculating the User defined values and Assigning to Number of Groups option----------
                    Try
                        ' The number of intervals read sets Perc_TotalTabs for counts of 1 to 10.
                        ' A count of zero or above ten leaves the value EmptyGlobalVariables set.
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
                    '----- Calculating the User defined values and Assigning to Number of Groups option ----------

                    Try
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ' This mode never sets gReIncrVal, so the audit copy gets the reset value.
                        ' The intervals themselves travel in Perc_Ary_StartVal and
                        ' Perc_Ary_EndVal.
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        gReMinVal1 = Lst_AnalysisFld.SelectedItem.ToString()
                        GFName = "Percentile Analysis Default"

                        PercentileAnalysisDefault()

                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                        Me.Close()
                    Catch ex As Exception
                        EndPrb()
                    End Try
                    EndPrb()
                    '------------------------------------------------------------------------------------------
                End If
            End If
        Catch ex As Exception
            ' Any exception not caught by the inner blocks, such as reading an empty selection, is
            ' shown to the user as a message.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' This runs on every exit from the main Try, early or not, and restores Excel's alerts
            ' and screen updating.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Closes the form without running the analysis; the globals are left as they were.
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
    End Sub

    ''' <summary>
    ''' Checks or unchecks every entry in the display-field list to match the select-all box.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        ' The filter dialog is modal. After it closes, its result is read from
        ' gSoAPAnalyticalFilter and replaces whatever is in txtCondition, and the dialog is then
        ' disposed.
        Dim FrmAnaliticalFilter As New FrmAnaliticalFilter
        FrmAnaliticalFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        FrmAnaliticalFilter.Dispose()
    End Sub

    ''' <summary>
    ''' Both mode radio buttons raise CheckedChanged when the choice moves between them. Each
    ''' handler tests both buttons, so either handler alone leaves the right group boxes visible.
    ''' </summary>
    Private Sub Rb_Default_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Default.CheckedChanged
        Try
            If Rb_Default.Checked = True Then
                GroupBox6.Visible = False
                GroupBox7.Visible = False
                GroupBox8.Visible = False
                GroupBox9.Visible = False
            ElseIf Rb_UserSelection.Checked = True Then
                GroupBox6.Visible = True
                GroupBox7.Visible = True
                GroupBox8.Visible = True
                GroupBox9.Visible = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Rb_UserSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_UserSelection.CheckedChanged
        Try
            If Rb_UserSelection.Checked = True Then
                GroupBox6.Visible = True
                GroupBox7.Visible = True
                GroupBox8.Visible = True
                GroupBox9.Visible = True
            ElseIf Rb_Default.Checked = True Then
                GroupBox6.Visible = False
                GroupBox7.Visible = False
                GroupBox8.Visible = False
                GroupBox9.Visible = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The sub-choice handlers show exactly one of GroupBox7, GroupBox8 and GroupBox9 and leave
    ''' GroupBox6 as it is. Nothing changes when the button becomes unchecked, because the newly
    ''' checked button's handler sets visibility.
    ''' </summary>
    Private Sub Rb_NoofGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NoofGroup.CheckedChanged
        Try
            If Rb_NoofGroup.Checked = True Then
                GroupBox7.Visible = True
                GroupBox8.Visible = False
                GroupBox9.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Rb_IncPerc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_IncPerc.CheckedChanged
        Try
            If Rb_IncPerc.Checked = True Then
                GroupBox7.Visible = False
                GroupBox8.Visible = True
                GroupBox9.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Rb_FreeIntervals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_FreeIntervals.CheckedChanged
        Try
            If Rb_FreeIntervals.Checked = True Then
                GroupBox7.Visible = False
                GroupBox8.Visible = False
                GroupBox9.Visible = True
                ' Rows are cleared each time free intervals is chosen, so any intervals entered
                ' earlier are lost.
                dgIntervals.Rows.Clear()
                dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
                ' Allowing new rows adds the empty placeholder row, which is why the OK handler
                ' stops one row short of the count.
                dgIntervals.AllowUserToAddRows = True
                dgIntervals.AllowUserToOrderColumns = True
                dgIntervals.ReadOnly = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Only backspace (code 8) and the digits 0 to 9 (codes 48 to 57) are let through; any other
    ''' typed key is marked handled and never reaches the box.
    ''' </summary>
    Private Sub Txt_No_Groups_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_No_Groups.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Txt_No_Groups_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_No_Groups.TextChanged
        ' A lone 0 is cleared because zero groups is not allowed.
        If Txt_No_Groups.Text = "0" Then
            Txt_No_Groups.Text = ""
        End If
        ' The string "10" is compared as a number. For example, typing 11 gives Val 11, so the box
        ' is cleared and flagged, while 10 stays.
        If Val(Txt_No_Groups.Text) > "10" Then
            Txt_No_Groups.Text = ""
            ErrorProvider1.SetError(Txt_No_Groups, "Please enter the value lesser then 10")
        End If

    End Sub

    Private Sub GrpBoxAnalysisClassifyAccumulateDummy_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpBoxAnalysisClassifyAccumulateDummy.Enter

    End Sub

    ''' <summary>
    ''' This is the same digits-and-backspace filter, so the incremental percentage can only be a
    ''' whole number; 12.5 cannot be typed.
    ''' </summary>
    Private Sub Txt_IncPerc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_IncPerc.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub


End Class
