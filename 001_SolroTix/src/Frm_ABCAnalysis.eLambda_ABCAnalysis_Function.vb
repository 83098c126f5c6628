' Runs an ABC (Pareto) analysis from a form. eLambda_ABCAnalysis_Function checks the form's
' choices and copies them into shared global settings and audit-log copies. It then builds SQL
' column fragments and walks the selected workbooks and worksheets, calling CallABCAnalysis or
' SumCallABCAnalysis for each sheet it finds. The small event handlers set the output, chart and
' field options in the form before that run. AddGroupByClauseForDrillDown_Pareto_ABC_ABCD turns
' one grid row into a WHERE clause over the group-by fields in gReGroupBy. Text comparison makes
' string "=" tests, such as the "None" checks, case-insensitive, and Option Strict Off allows the
' late-bound worksheet and combo-box values below.
Option Compare Text
Option Strict Off
Imports Microsoft.Office.Interop

Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a WHERE clause in gDGVcurrentValueGroupBy that matches row selRowNum of the grid on
    ''' each field listed in gReGroupBy. The value read for each field is held in the shared
    ''' CntValue.
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown_Pareto_ABC_ABCD(Grp_DataGridView1 As DataGridView, selRowNum As Integer)
        Dim FldVal As String
        FldVal = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Try
            ' When gReGroupBy is Nothing, TrimEnd throws and the catch ignores it. With Nothing or
            ' an empty string the check below skips the build, and gDGVcurrentValueGroupBy stays
            ' Nothing.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception

        End Try
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "


            Dim str, ss As String()
            Dim iv As Integer

            ' Both lists come from the same string in the same order, so index iv names the same
            ' field in each. str holds bare names used as grid column keys, and ss keeps the
            ' bracketed names for SQL. For "[Region],[Year]", str is Region, Year and ss is
            ' [Region], [Year].
            Dim gReGroupBy_Filter As String = gReGroupBy.ToString().Replace("[", "")
            gReGroupBy_Filter = gReGroupBy_Filter.Replace("]", "")
            str = gReGroupBy_Filter.Split(",")

            ss = gReGroupBy.Split(",")

            For iv = 0 To ss.Count - 1
                FldVal = Nothing
                Try
                    ' If the cell lookup throws, CntValue keeps whatever value it held before this
                    ' iteration.
                    CntValue = Grp_DataGridView1.Rows(selRowNum).Cells(str.GetValue(iv).ToString()).Value
                Catch ex As Exception
                End Try

                ' Character fields are compared through LCASE. When Svr_sCAAT_Active is True, no
                ' predicate is written for this field.
                If (IsCharacterField(ss.GetValue(iv).ToString)) Then
                    If Svr_sCAAT_Active = False Then
                        If IsDBNull(CntValue) = True Then
                            FldVal = FldVal & "LCASE(" & ss.GetValue(iv).ToString & ") IS NULL"
                        Else
                            ' Single quotes are doubled, so a value such as O'Neil becomes
                            ' 'O''Neil' inside the SQL literal.
                            FldVal = FldVal & "LCASE(" & ss.GetValue(iv).ToString & ")='" & Replace(CStr(CntValue), "'", "''") & "',"
                        End If
                    End If


                ElseIf (isDateField(ss.GetValue(iv).ToString)) Then
                    If (IsDBNull(CntValue) = True Or CntValue = Nothing) Then
                        FldVal = FldVal & LCase(ss.GetValue(iv).ToString) & " IS NULL"
                    Else
                        If Svr_sCAAT_Active = False Then
                            ' A non-empty date is compared against format(value,'mm/dd/yyyy'), and
                            ' only when Svr_sCAAT_Active is False.
                            FldVal = FldVal & ss.GetValue(iv).ToString & " = format('" & Replace(CStr(CntValue), "'", "''") & "','mm/dd/yyyy'),"
                        End If
                    End If
                ElseIf (isNumericField(ss.GetValue(iv).ToString)) Then
                    If (IsDBNull(CntValue) = True Or CntValue Is Nothing) Then
                        FldVal = FldVal & ss.GetValue(iv).ToString & " IS NULL"
                    Else
                        ' Real numbers are written unquoted with the invariant culture, so 1234.5
                        ' stays "1234.5" in any locale. Numbers that arrive as text are quoted
                        ' like strings.
                        If IsNumeric(CntValue) AndAlso Not TypeOf CntValue Is String Then
                            FldVal = FldVal & ss.GetValue(iv).ToString & "=" & Convert.ToString(CntValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                        Else
                            FldVal = FldVal & ss.GetValue(iv).ToString & "='" & Replace(CStr(CntValue), "'", "''") & "',"
                        End If
                    End If
                End If
                ' FldVal ends with either a comma or "IS NULL"; the comma is cut and " and " is
                ' appended. If no predicate was written, FldVal is Nothing and TrimEnd throws. The
                ' catch then skips the field, so no extra " and " is added.
                Try
                    FldVal = FldVal.TrimEnd(",")
                    FldVal = FldVal & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & FldVal
                Catch ex As Exception

                End Try
            Next
            ' Removes the final " and " one character class at a time. "WHERE [Region]='North' and
            ' " loses the space, then "d", "n" and "a", leaving "WHERE [Region]='North' " with one
            ' trailing space. If no field gave a predicate, the result is just "WHERE".
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")

        End If


    End Sub


    ''' <summary>
    ''' Shows the sparkline options and hides the chart, worksheet and position groups. Unchecking
    ''' changes nothing here.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checking variances also checks the count option; unchecking does not clear it.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the Excel location dialog each time this option becomes checked, including when
    ''' Chk_GrowthFactor checks it in code. The main routine later reads ExcelSheetLoc_NewWB,
    ''' ExcelSheetLoc_WBLocation and ExcelSheetLoc_WBName for this output.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim oform = New Frm_ExcelSheet_Location
            oform.ShowDialog()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using oform = New Frm_TipOftheDay()
            oform.ShowDialog()
        End Using
    End Sub


    Private Sub Chk_AddFldsSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AddFldsSelectAll.CheckedChanged
        If Chk_AddFldsSelectAll.Checked = True Then
            SelectAll(Chk_AddFieldsToDisplay)
        Else
            UnSelectAll(Chk_AddFieldsToDisplay)
        End If
    End Sub
    ''' <summary>
    ''' Kept across selection changes and handed to SwapDisplayField together with each newly chosen
    ''' secondary field.
    ''' </summary>
    Private str_RemovedSecondaryFld As String
    Private Sub Cbo_SecondaryField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SecondaryField.SelectedIndexChanged
        Dim selFld As String
        selFld = Nothing
        selFld = Cbo_SecondaryField.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSecondaryFld, selFld)
    End Sub

    ''' <summary>
    ''' Checking growth factor switches output to an Excel sheet, which opens the location dialog,
    ''' and clears the group-by list selections. Unchecking returns output to the result form.
    ''' </summary>
    Private Sub Chk_GrowthFactor_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_GrowthFactor.CheckedChanged
        If Chk_GrowthFactor.Checked = True Then
            Rb_ResultForm.Checked = False
            Rb_ExcelSheet.Checked = True
            UnSelectAll(lstGrpSelFlds)
        ElseIf Chk_GrowthFactor.Checked = False Then
            Rb_ExcelSheet.Checked = False
            Rb_ResultForm.Checked = True
        End If

    End Sub


    ''' <summary>
    ''' Runs the whole analysis in order. It resets globals and datasets, then validates the
    ''' workbook location, fields, ABC rule and selected fields. It copies the options into globals
    ''' and audit-log copies, builds the display and group-by fragments, runs each matching
    ''' worksheet and closes the form. A failed check shows a message and exits before the progress
    ''' bar starts.
    ''' </summary>
    Private Sub eLambda_ABCAnalysis_Function()
        EmptyGlobalVariables()
        gReCondtoDisp = Nothing
        gReActualcond = Nothing
        ErrorProvider1.Clear()
        ABC_cDs1 = New DataSet
        ABC_cDs2 = New DataSet
        ABC_cDs3 = New DataSet

        If Rb_ExcelSheet.Checked = True Then

            ' A new workbook needs both a save location and a name, and both are checked before
            ' any other option is read.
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

        ' GroupByStatus and ABCStatistics hold the strings "True" or "False", not Booleans.
        If (Chk_GrowthFactor.Checked = True) Then
            GroupByStatus = "True"
        ElseIf (Chk_GrowthFactor.Checked = False) Then
            GroupByStatus = "False"
        End If


        ' Chart placement flags are set only when chart output is selected, and the display-form
        ' choice forces the worksheet flags False. Otherwise the Trend* values are not changed
        ' here.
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

        'Statistics
        If (Chk_Statistics.Checked = True) Then
            ABCStatistics = "True"
        ElseIf (Chk_Statistics.Checked = False) Then
            ABCStatistics = "False"
        End If


        ' In single-field mode the analysis field comes first and the summary field second. In
        ' two-field mode the summary field comes first and the secondary field second.
        If Rb_SingleFld.Checked = True Then

            gReFirstFld = cboAnalysisField.SelectedItem.ToString
            gReSecFld = Cbo_SummaryField.SelectedItem.ToString
        ElseIf Rb_Sum2Flds.Checked = True Then

            gReFirstFld = Cbo_SummaryField.SelectedItem.ToString
            gReSecFld = Cbo_SecondaryField.SelectedItem.ToString
        End If


        ' Because gReFirstFld is the summary field here, the run stops when both the summary and
        ' secondary combos read "None". With Sampling_Status True it also stops if either one
        ' does. For example, summary Amount with secondary None passes only when sampling is off.
        If Rb_Sum2Flds.Checked = True Then
            If (gReFirstFld = "None" And
                Cbo_SummaryField.SelectedItem = "None" And
                Cbo_SecondaryField.SelectedItem = "None") Then
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                MessageBox.Show("Please select fields to Perform ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Exit Sub
            ElseIf (Sampling_Status = True) Then
                If gReFirstFld = "None" Or Cbo_SummaryField.SelectedItem = "None" Or Cbo_SecondaryField.SelectedItem = "None" Then
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    MessageBox.Show("Please select fields to Perform ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Exit Sub
                End If
            End If
        Else
            ' Single-field mode follows the same pattern, using the analysis and summary fields.
            If gReFirstFld = "None" And Cbo_SummaryField.SelectedItem = "None" Then
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                MessageBox.Show("Please select fields to Perform ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Exit Sub
            ElseIf (Sampling_Status = True) Then
                If (gReFirstFld = "None" Or Cbo_SummaryField.SelectedItem = "None") Then
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    MessageBox.Show("Please select fields to Perform ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Exit Sub
                End If
            End If

        End If

        If Cbo_ABCRule1.SelectedItem = Nothing Or Cbo_ABCRule2.SelectedItem = Nothing Or Cbo_ABCRule3.SelectedItem = Nothing Then
            MessageBox.Show("Please select a Rule for ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        Else
            ' # Condition to check Given ABC Rule Exceeds 100% #
            If (Val(Cbo_ABCRule1.SelectedItem) + Val(Cbo_ABCRule2.SelectedItem) + Val(Cbo_ABCRule3.SelectedItem)) > 100 Then
                MessageBox.Show("Given ABC Analysis Rule is More than 100 %", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Exit Sub
            End If
            If (Val(Cbo_ABCRule1.SelectedItem)) < (Val(Cbo_ABCRule2.SelectedItem)) Then
                MessageBox.Show("Given ABC Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Exit Sub
            End If

            If (Val(Cbo_ABCRule2.SelectedItem)) < Val(Cbo_ABCRule3.SelectedItem) Then
                MessageBox.Show("Given ABC Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Exit Sub
            End If


            ' Summary output for a trend line needs a summary column. Any exception from this
            ' check is ignored and the run continues.
            Try
                If TrendLineStatus Then
                    If (rb_ResultsSummary.Checked = True And cb_SummaryCol.SelectedItem = "") Then
                        MessageBox.Show("Please select summary column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Collects the checked input fields into gRESelFld_ToDis in list order, and at least
            ' one is required.
            Try
                gRESelFld_ToDis = New ArrayList
                For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString)
                    End If
                Next
                If (gRESelFld_ToDis.Count = 0) Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' An empty condition box means no filter. Otherwise the raw text is kept for display
            ' and prefixed with " WHERE " for the query.
            If txtCondition.Text = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf txtCondition.Text <> Nothing Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " + txtCondition.Text
            End If

            StartPrB()
            ' The rule string joins the three selections with dashes, for example "70-20-10", and
            ' is also stored in gReIncrVal.
            ParatoRule = Cbo_ABCRule1.SelectedItem.ToString + "-" + Cbo_ABCRule2.SelectedItem.ToString + "-" + Cbo_ABCRule3.SelectedItem.ToString

            gReIncrVal = ParatoRule
            If (Rb_Details.Checked = True) Then
                gRePeriodType = "Details"
            ElseIf (Rb_Summary.Checked = True) Then
                gRePeriodType = "Summary"
            End If
            AddGroupByFieldsPost(lstGrpSelFlds)
            Try
                If (Rb_ResultForm.Checked = True) Then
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
                ' The audit-log copies are taken after EmptyAuditLogVariables, so they hold this
                ' run's settings only.
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReActualcond = gReActualcond
                ALgReCondtoDisp = gReCondtoDisp

                Try


                    SelectFlds2Display = ""
                    SelectFlds2GroupBy = ""
                    SelectedFldsCount.Clear()

                    ' Fields listed in gCFNum become null-safe sums aliased Sum_<name>, while
                    ' other fields are selected as they are and added to GROUP BY. Checking Amount
                    ' (in gCFNum) and Region gives ",IIF(Sum([Amount]) is null,0,sum([Amount])) as
                    ' [Sum_Amount],[Region] as [Region]" and ",[Region]". The leading comma lets
                    ' each fragment follow an existing column list. If every field is in gCFNum,
                    ' the group-by fragment trims down to "".
                    If (Chk_AddFieldsToDisplay.CheckedItems.Count = 0) Then
                    Else
                        For iy As Integer = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                            Dim chkitem As String = Nothing
                            chkitem = Chk_AddFieldsToDisplay.CheckedItems(iy).ToString

                            If gCFNum.Contains(chkitem) Then
                                SelectFlds2Display = SelectFlds2Display & "IIF(Sum([" & chkitem & "]) is null,0,sum([" & chkitem & "])) as [Sum_" & chkitem & "],"
                            Else
                                SelectFlds2Display = SelectFlds2Display & "[" & chkitem & "] as [" & chkitem & "],"
                                SelectFlds2GroupBy = SelectFlds2GroupBy & "[" & chkitem & "],"
                            End If
                            SelectedFldsCount.Add(chkitem)
                        Next

                        SelectFlds2Display = "," & SelectFlds2Display
                        SelectFlds2GroupBy = "," & SelectFlds2GroupBy
                        SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                        SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")
                    End If
                Catch ex As Exception

                End Try


                If Rb_SingleFld.Checked = True Then

                    'For eCAATxOutput
                    GFName = "ABC Analysis"
                    ' Each workbook named in eLambda_WorkbookNames is activated by its window
                    ' name, and one that cannot be activated is skipped. s then holds the active
                    ' workbook's full path.
                    For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                        Dim CurWorkBook As String = eLambda_WorkbookNames.Item(i).ToString
                        Try
                            ' If activation fails, this workbook is skipped.
                            Globals.ThisAddIn.Application.Windows(CurWorkBook).Activate()
                        Catch ex As Exception
                            Continue For
                        End Try
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        'add Name Of workSheets in selected Workbook to arraylist
                        Dim ABC_C_sheetLists As New ArrayList
                        Dim ws As Object
                        Try

                            ' Worksheet names are gathered first, so each requested sheet name can
                            ' be checked against this workbook.
                            For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                ABC_C_sheetLists.Add(ws.Name)
                            Next
                        Catch ex As Exception

                        End Try
                        For j As Integer = 0 To eLambda_WorksheetNames.Count - 1
                            Dim tn As String = eLambda_WorksheetNames.Item(j).ToString
                            If (ABC_C_sheetLists.Contains(tn) = True) Then

                                ' Only sheets that exist in this workbook are analysed. tabname is
                                ' set to the sheet name plus "$" before CallABCAnalysis runs.
                                WINCER_PF.processThread.Show("Loading """ & tn & """ Results...Please Wait")
                                tabname = tn & "$"
                                CallABCAnalysis()
                            End If

                            ' The progress bar is ended and the workbook saved for every requested
                            ' sheet name, found or not. The workbook is saved once more after all
                            ' its sheets.
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next

                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next

                ElseIf Rb_Sum2Flds.Checked = True Then

                    'For eCAATxOutput
                    GFName = "ABC Analysis Sum"
                    ' Walks workbooks and sheets the same way as the single-field branch, but each
                    ' found sheet runs SumCallABCAnalysis.
                    For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                        Dim CurWorkBook As String = eLambda_WorkbookNames.Item(i).ToString
                        Try
                            Globals.ThisAddIn.Application.Windows(CurWorkBook).Activate()
                        Catch ex As Exception
                            Continue For
                        End Try
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        'add Name Of workSheets in selected Workbook to arraylist
                        Dim ABC_C_sheetLists As New ArrayList
                        Dim obj As Object
                        Try

                            For Each obj In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                ABC_C_sheetLists.Add(obj.Name)
                            Next
                        Catch ex As Exception

                        End Try

                        For j As Integer = 0 To eLambda_WorksheetNames.Count - 1
                            Dim tn As String = eLambda_WorksheetNames.Item(j).ToString
                            If (ABC_C_sheetLists.Contains(tn) = True) Then

                                WINCER_PF.processThread.Show("Loading """ & tn & """ Results...Please Wait")

                                tabname = tn & "$"
                                SumCallABCAnalysis()
                            End If

                            EndProgressBar()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next

                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                End If
                ' The form closes after all workbooks are processed. An exception during the runs
                ' ends the progress bar in the catch, and EndPrb then runs again below.
                Me.Close()
            Catch ex As Exception
                EndPrb()
            End Try

            EndPrb()

            ' Excel alerts and screen updating are switched back on only on this path, after the
            ' rule checks have passed. Earlier exits return without reaching these lines.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

End Class
