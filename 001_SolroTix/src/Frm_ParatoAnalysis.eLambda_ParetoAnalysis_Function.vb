' Option Compare Text makes every = and <> string comparison in this file case-insensitive,
' including the checks against "None", "New_WB" and "WHERE". ArrayList.Contains is not affected.
' The code validates the Pareto form, copies its choices into shared global variables and builds
' SQL fragments for extra display and group-by fields. It then walks the listed workbooks and
' worksheets, setting tabname for each sheet and calling CallParetoAnalysis or
' Two_CallParetoAnalysis. The event handlers toggle the dependent controls. A separate helper
' turns a selected grid row into a WHERE clause for drill-down.
Option Compare Text

Imports Microsoft.Office.Interop
Imports WINCER_PF

Partial Public Class Frm_ParatoAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds gDGVcurrentValueGroupBy from the comma-separated bracketed names in gReGroupBy and
    ''' the matching cell values of row selRowNum. Each field adds one predicate, written according
    ''' to whether it is a character, date or numeric field, and the predicates are joined with "
    ''' and ".
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown_Pareto_ABC_ABCD(ByVal Grp_DataGridView1 As Windows.Forms.DataGridView, ByVal selRowNum As Integer)
        Dim StrFina As String = Nothing

        ' The result is reset first, so an empty gReGroupBy leaves it Nothing.
        gDGVcurrentValueGroupBy = Nothing
        Try
            ' If gReGroupBy is Nothing, this call throws and the exception is swallowed. The value
            ' stays Nothing, and the test below then skips the whole build.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception

        End Try

        ' Under VB string comparison Nothing equals "", so both an empty and a Nothing gReGroupBy
        ' skip the build.
        If gReGroupBy <> Nothing Then

            gDGVcurrentValueGroupBy = "WHERE "
            Dim CurrGroupBy() As String
            ' The brackets are stripped only for looking up grid columns, while ReqGroupBy keeps
            ' them for the SQL text. Example: "[Region],[Year]" looks up cells "Region" and "Year"
            ' but emits "[Region]" and "[Year]". Index i pairs the two arrays.
            Dim CurrGrpby As String = gReGroupBy.ToString
            CurrGrpby = CurrGrpby.Replace("[", "")
            CurrGrpby = CurrGrpby.Replace("]", "")
            CurrGroupBy = CurrGrpby.Split(",")

            Dim ReqGroupBy() As String = gReGroupBy.Split(",")

            For i As Integer = 0 To ReqGroupBy.Count - 1
                ' StrFina is cleared on each pass, so it holds at most one term. A field that fits
                ' no type branch, or a character field while Svr_sCAAT_Active is True, leaves it
                ' Nothing. The TrimEnd below then throws, and the catch adds nothing for that
                ' field.
                StrFina = Nothing
                Try
                    ' If the column lookup fails, this field adds no term.
                    CntValue = Grp_DataGridView1.Rows(selRowNum).Cells(CurrGroupBy.GetValue(i).ToString).Value
                Catch ex As Exception
                    Continue For
                End Try

                If IsCharacterField(ReqGroupBy.GetValue(i).ToString) = True Then
                    If Svr_sCAAT_Active = False Then
                        If IsDBNull(CntValue) = True Then
                            StrFina = StrFina & "LCASE(" & ReqGroupBy.GetValue(i).ToString & ")" & " IS NULL"
                        Else
                            ' Single quotes in the value are doubled for the SQL literal. Example:
                            ' O'Brien gives LCASE([Name])='O''Brien'.
                            StrFina = StrFina & "LCASE(" & ReqGroupBy.GetValue(i).ToString & ")" & "=" & "'" & Replace(CStr(CntValue), "'", "''") & "',"
                        End If
                    End If
                ElseIf isDateField(ReqGroupBy.GetValue(i).ToString) = True Then
                    If IsDBNull(CntValue) = True Then
                        ' The IS NULL branches add no trailing comma, while the value branches add
                        ' one that is trimmed below.
                        StrFina = StrFina & LCase(ReqGroupBy.GetValue(i).ToString) & " IS NULL"
                    Else
                        If Svr_sCAAT_Active = False Then
                            ' Dates are compared through format('value','mm/dd/yyyy') with the raw
                            ' cell text quoted inside.
                            StrFina = StrFina & ReqGroupBy.GetValue(i).ToString & " = format('" & Replace(CStr(CntValue), "'", "''") & "','mm/dd/yyyy'),"
                        End If
                    End If
                ElseIf isNumericField(ReqGroupBy.GetValue(i).ToString) = True Then
                    If IsDBNull(CntValue) = True Then
                        StrFina = StrFina & ReqGroupBy.GetValue(i).ToString & " IS NULL"
                    ElseIf IsNumeric(CntValue) Then
                        StrFina = StrFina & ReqGroupBy.GetValue(i).ToString & "=" & CntValue & ","
                    Else
                        StrFina = StrFina & ReqGroupBy.GetValue(i).ToString & "=" & "'" & Replace(CStr(CntValue), "'", "''") & "',"
                    End If
                End If

                Try
                    ' Example: "[Amt]=5," becomes "[Amt]=5 and " before it is appended.
                    StrFina = StrFina.TrimEnd(",")
                    StrFina = StrFina & " and "

                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & StrFina
                Catch ex As Exception

                End Try

            Next
            ' These trims must run in this order to strip the final " and". Each call removes only
            ' trailing runs of its own character. Example: "WHERE [A]=1 and [B] IS NULL and "
            ' becomes "WHERE [A]=1 and [B] IS NULL ", and one trailing space remains. If no field
            ' added a term, the result is Nothing.
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
            If gDGVcurrentValueGroupBy = "WHERE" Then
                gDGVcurrentValueGroupBy = Nothing
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows only the sparkline group and hides the chart, worksheet and position groups.
    ''' Unchecking changes nothing here.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        Else
        End If
    End Sub
    ''' <summary>
    ''' Turning variances on forces Count Occurrence on. Turning them off leaves Count Occurrence as
    ''' it is.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        Else
        End If
    End Sub
    ''' <summary>
    ''' Opens the location dialog modally and disposes it afterwards, because ShowDialog does not
    ''' dispose the form. This also runs when Chk_GrowthFactor checks Rb_ExcelSheet in code.
    ''' eLambda_ParetoAnalysis_Function later checks the ExcelSheetLoc_ values.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim WBForm As New Frm_ExcelSheet_Location
            WBForm.ShowDialog()
            WBForm.Dispose()

        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Dim TipFrm As New Frm_TipOftheDay
        TipFrm.ShowDialog()
        TipFrm.Dispose()
    End Sub
    ''' <summary>
    ''' Kept between selection changes and passed to SwapDisplayField with each new secondary-field
    ''' choice.
    ''' </summary>
    Private str_RemovedSecondaryFld As String
    Private Sub Cbo_SecondaryFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SecondaryFld.SelectedIndexChanged
        Dim AnaFld As String = Nothing

        ' Removes the chosen secondary field from the extra display list so it is not offered
        ' twice, and puts back the one its earlier choice removed.
        AnaFld = Cbo_SecondaryFld.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSecondaryFld, AnaFld)
    End Sub
    Private Sub Chk_AddFldsSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AddFldsSelectAll.CheckedChanged
        If Chk_AddFldsSelectAll.Checked = True Then
            SelectAll(Chk_AddFieldsToDisplay)
        Else
            UnSelectAll(Chk_AddFieldsToDisplay)
        End If
    End Sub
    ''' <summary>
    ''' Growth factor forces Excel output, which raises Rb_ExcelSheet_CheckedChanged and opens the
    ''' location dialog, and it clears the group-by selection. Unchecking it switches back to the
    ''' result form.
    ''' </summary>
    Private Sub Chk_GrowthFactor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_GrowthFactor.CheckedChanged
        If Chk_GrowthFactor.Checked = True Then
            Me.Rb_ResultForm.Checked = False
            Me.Rb_ExcelSheet.Checked = True
            UnSelectAll(lstGrpSelFlds)
        ElseIf Chk_GrowthFactor.Checked = False Then
            Me.Rb_ExcelSheet.Checked = False
            Me.Rb_ResultForm.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Runs the analysis in a fixed order. Validation comes first, before StartPrB, so early exits
    ''' leave no progress bar running. Then the globals and SQL fragments are filled, the workbooks
    ''' and sheets are processed, and the progress bar and Excel settings are restored.
    ''' </summary>
    Private Sub eLambda_ParetoAnalysis_Function()

        ' Shared state from an earlier run is cleared and fresh datasets are created before any
        ' form value is read.
        EmptyGlobalVariables()

        gReCondtoDisp = Nothing

        gReActualcond = Nothing
        P_cDs1 = New DataSet
        P_cDs2 = New DataSet
        ' These flags are stored as the strings "True" and "False", not as Booleans.
        If Me.Chk_Statistics.Checked = True Then
            ParetoStatistics = "True"
        ElseIf Me.Chk_Statistics.Checked = False Then
            ParetoStatistics = "False"
        End If
        If Me.Chk_GrowthFactor.Checked = True Then
            GroupByStatus = "True"
        ElseIf Me.Chk_GrowthFactor.Checked = False Then
            GroupByStatus = "False"
        End If


        ' Selecting Excel Location properties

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
            ElseIf ExcelSheetLoc_NewWB = "Old_WB" Then

            End If
        End If

        ' In single-field mode the run is rejected only when both the analysis and summary fields
        ' are "None". With Sampling_Status on, either one being "None" rejects it. Example:
        ' analysis Amount with summary None passes unless sampling is on.
        If Rb_SingleFld.Checked = True Then
            If (cboAnalysisField.SelectedItem = "None") And (Cbo_SummaryField.SelectedItem = "None") Then
                MessageBox.Show("Please select fields to Perform Pareto Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
            If Sampling_Status = True Then
                If (cboAnalysisField.SelectedItem = "None") Or (Cbo_SummaryField.SelectedItem = "None") Then
                    MessageBox.Show("Please select fields to Perform Pareto Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            End If

        ElseIf Rb_Sum2Flds.Checked = True Then
            ' The two-field mode uses the same rule over three combos: all three "None" rejects,
            ' and with sampling any single "None" rejects.
            If (cboAnalysisField.SelectedItem = "None") And (Cbo_SummaryField.SelectedItem = "None") And (Cbo_SecondaryFld.SelectedItem = "None") Then
                MessageBox.Show("Please select fields to Perform Pareto Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
            If Sampling_Status = True Then
                If (cboAnalysisField.SelectedItem = "None") Or (Cbo_SummaryField.SelectedItem = "None") Or (Cbo_SecondaryFld.SelectedItem = "None") Then
                    MessageBox.Show("Please select fields to Perform Pareto Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            End If
        End If



        ' Selected Display fields
        Try
            ' At least one checked input field is required. An exception in this block is
            ' swallowed and does not stop the run.
            gRESelFld_ToDis = New ArrayList
            For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(i) = True Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString)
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

        Try
            ' In trend-line summary mode, a blank summary-column choice stops the run.
            If TrendLineStatus = True Then
                If rb_ResultsSummary.Checked = True And cb_SummaryCol.SelectedItem = "" Then
                    MessageBox.Show("Please select summary column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try


        StartPrB()

        ' Display-form output forces the new-sheet and below-data flags to False. Otherwise they
        ' follow the worksheet radio buttons.
        If rb_Chart.Checked = True Then
            If Rb_WorkSheet.Checked = True Then
                TrendChartDisplayForm = False
                If rb_newsheet.Checked = True Then
                    TrendChartNewsheet = True
                ElseIf rb_Activesheet.Checked = True Then
                    TrendChartNewsheet = False
                End If

                If rb_BelowData.Checked = True Then
                    TrendChartPositionBelow = True
                ElseIf rb_RightofData.Checked = True Then
                    TrendChartPositionBelow = False
                End If
            ElseIf Rb_DisplayForm.Checked = True Then
                TrendChartDisplayForm = True
                TrendChartNewsheet = False
                TrendChartPositionBelow = False
            End If
        End If

        ' Example: the condition "Amt > 100" is shown as typed and stored for SQL as " WHERE Amt >
        ' 100". Empty text clears both.
        If txtCondition.Text = Nothing Then
            gReCondtoDisp = Nothing

            gReActualcond = Nothing

        ElseIf txtCondition.Text <> Nothing Then
            gReCondtoDisp = txtCondition.Text

            gReActualcond = " WHERE " & txtCondition.Text
        End If

        ' The field roles differ by mode. Single-field mode uses first = analysis and second =
        ' summary. Two-field mode uses first = summary and second = secondary, and the analysis
        ' field goes to gReMinVal. Both modes copy the Pareto rule into gReIncrVal.
        If Rb_SingleFld.Checked = True Then
            gReFirstFld = Nothing
            gReFirstFld = cboAnalysisField.SelectedItem.ToString
            gReSecFld = Cbo_SummaryField.SelectedItem.ToString
            ParatoRule = Cbo_ParatoRule.SelectedItem.ToString

            gReIncrVal = ParatoRule
        ElseIf Rb_Sum2Flds.Checked = True Then
            gReFirstFld = Nothing
            gReFirstFld = Cbo_SummaryField.SelectedItem.ToString
            gReSecFld = Cbo_SecondaryFld.SelectedItem.ToString
            gReMinVal = cboAnalysisField.SelectedItem.ToString
            ParatoRule = Cbo_ParatoRule.SelectedItem.ToString

            gReIncrVal = ParatoRule
        End If
        If Rb_Details.Checked = True Then
            gRePeriodType = "Details"
        ElseIf Rb_Summary.Checked = True Then
            gRePeriodType = "Summary"
        End If

        'To get the group by field names for result form
        AddGroupByFieldsPost(lstGrpSelFlds)

        Try
            If Rb_ResultForm.Checked = True Then
                Result_Form = "ResultForm"
            ElseIf Rb_ExcelSheet.Checked = True Then
                Result_Form = "ExcelSheet"
                ' An existing workbook blanks WB_Location and WB_Name. A new one copies them from
                ' the location dialog values.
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
            ' The audit-log copies are taken after the globals above are set, so they record this
            ' run's choices.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld

            ALgReSecFld = gReSecFld
            ALgRePeriodType = gRePeriodType
            ALgReIncrVal = gReIncrVal

            ALgReActualcond = gReActualcond
            ALgReCondtoDisp = gReCondtoDisp
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If
            Try
                SelectFlds2Display = ""
                SelectFlds2GroupBy = ""
                SelectedFldsCount.Clear()
                ' Count = Nothing here means a count of zero, and it leaves both fragments empty.
                If Chk_AddFieldsToDisplay.CheckedItems.Count = Nothing Then
                Else
                    For i As Integer = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                        Dim strItem As String = Nothing
                        strItem = Chk_AddFieldsToDisplay.CheckedItems(i).ToString
                        ' Fields in gCFNum are summed, with a null sum becoming 0. Other fields
                        ' are selected as they are and also added to the group-by list. Example:
                        ' checking Amount (numeric) and Region gives ",IIF(Sum([Amount]) is
                        ' null,0,sum([Amount])) as [Sum_Amount],[Region] as [Region]" and
                        ' ",[Region]".
                        If gCFNum.Contains(strItem) Then
                            SelectFlds2Display = SelectFlds2Display & "IIF(Sum([" & strItem & "]) is null,0,sum([" & strItem & "])) as [Sum_" & strItem & "]" & ","
                        Else
                            SelectFlds2Display = SelectFlds2Display & "[" & strItem & "] as [" & (strItem) & "]" & ","
                            SelectFlds2GroupBy = SelectFlds2GroupBy & "[" & strItem & "]" & ","
                        End If
                        SelectedFldsCount.Add(strItem)
                    Next
                    ' The leading comma lets each fragment be appended after an existing list. If
                    ' only numeric fields are checked, the group-by fragment is "," and the trim
                    ' reduces it to "".
                    SelectFlds2Display = "," & SelectFlds2Display
                    SelectFlds2GroupBy = "," & SelectFlds2GroupBy
                    SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                    SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")
                End If
            Catch ex As Exception

            End Try
            If Rb_SingleFld.Checked = True Then

                GFName = "Pareto Analysis"

                ' Each named workbook is activated so ActiveWorkbook refers to it, and its
                ' FullName goes into s. Each requested sheet that exists in that workbook sets
                ' tabname to the sheet name plus "$" before the analysis call. Worksheet names are
                ' matched case-sensitively.
                For k As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim wname As String = eLambda_WorkbookNames.Item(k).ToString

                    Try
                        ' If activating the window fails, this workbook is skipped.
                        Globals.ThisAddIn.Application.Windows(If(wname, "")).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try

                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim wsarr As New ArrayList
                    Try
                        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            wsarr.Add(ws.Name)
                        Next
                    Catch ex As Exception

                    End Try

                    For wr As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim Wsname As String = eLambda_WorksheetNames.Item(wr).ToString
                        If wsarr.Contains(Wsname) Then
                            processThread.Show("Loading " & Chr(34) & Wsname & Chr(34) & " Results...Please Wait")
                            tabname = Wsname & "$"
                            CallParetoAnalysis()
                        End If
                        ' EndProgressBar and Save run for every requested sheet name, including
                        ' names this workbook does not contain.
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            ElseIf Rb_Sum2Flds.Checked = True Then

                GFName = "Pareto Analysis Two"

                ' Same loop as single-field mode, but it calls Two_CallParetoAnalysis.
                For k As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim wname As String = eLambda_WorkbookNames.Item(k).ToString
                    Try
                        Globals.ThisAddIn.Application.Windows(If(wname, "")).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try

                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim wsarr As New ArrayList
                    Try
                        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            wsarr.Add(ws.Name)
                        Next
                    Catch ex As Exception

                    End Try

                    For wr As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim Wsname As String = eLambda_WorksheetNames.Item(wr).ToString
                        If wsarr.Contains(Wsname) Then
                            processThread.Show("Loading " & Chr(34) & Wsname & Chr(34) & " Results...Please Wait")
                            tabname = Wsname & "$"
                            Two_CallParetoAnalysis()
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If

            ' EndPrb runs on success, on error and again after the Try. The early Exit Sub returns
            ' above come before StartPrB.
            Close()
            EndPrb()

        Catch ex As Exception
            ' An exception from any sheet's analysis ends all remaining workbooks and sheets and
            ' is reported here.
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        EndPrb()
        ' Excel alerts and screen updating are switched back on after both success and error, but
        ' not on the early validation exits.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub

End Class
