' Handles the OK click of the percentile analysis form: it reads the form's controls into shared
' values, checks the input, then runs one of four banding modes and closes the form. The four
' modes are a fixed ten-band default, a typed number of groups, a fixed percentage step, and
' intervals typed into a grid. The analysis routine is called with no arguments, so every shared
' value it may need, such as gReFirstFld, ParatoRule, Perc_TotalTabs and the freshly emptied
' P1_cDs..P10_cDs, is assigned before the call. In the default mode a trendline can follow: one
' band's table is filtered by a count threshold, handed to an export form, and then drawn. Option
' Compare Text makes every string = and <> here case-insensitive, so "true", "NONE" or a field
' name in other casing also match.
Option Compare Text
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop
Imports System
Imports System.Data
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports PRISAREX_PF
Partial Public Class Frm_PercAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Settings are read in a fixed order: the shared output and display flags come first, then the
    ''' mode branch, which validates, builds the band rule, runs the analysis and closes the form.
    ''' Most steps sit in their own Try with an empty Catch. A step that fails is therefore skipped
    ''' without a message, and the next step still runs with whatever the shared values held before.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' The eLambda path bypasses the whole form and returns before Excel's screen updating and
        ' alerts are changed, so nothing has to be restored on this path.
        If eLambda_Status = "True" Then
            eLambda_ClassifierPercentiles_Function()
            Exit Sub
        End If
        Try
            ' If either combo has no selection, the exception is swallowed. A failure on the first
            ' Add also skips the second. A name already in the list, from an earlier click that
            ' stopped at a check, is not added again.
            If Not SamplingLoadFields.Contains(cboAnalysisField.SelectedItem.ToString) Then
                SamplingLoadFields.Add(cboAnalysisField.SelectedItem.ToString)
            End If
            If Not SamplingLoadFields.Contains(Cbo_SummaryField.SelectedItem.ToString) Then
                SamplingLoadFields.Add(Cbo_SummaryField.SelectedItem.ToString)
            End If
        Catch ex As Exception
        End Try

        ' Both settings are turned off before the checks below, and the Finally at the end of the
        ' method restores them on every exit after this point.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try

        Try
            ' These checks apply only to Excel output. Both the folder text and the workbook name
            ' must be non-blank after trimming. In VB, comparing a String to Nothing treats
            ' Nothing as an empty string, so a box holding only spaces also fails. The folder is
            ' checked first, so only one message appears per click.
            If Rb_ExcelSheet.Checked Then
                If Trim(Txt_ExistingLocation.Text) = Nothing Then
                    MessageBox.Show("Please select location to save workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Trim(Txt_TempName.Text) = Nothing Then
                    MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        ' All eleven result datasets are replaced with empty ones on every click that gets this
        ' far, so no table from an earlier run survives in them. The trendline part later takes
        ' Tables(0) from one of these sets. If nothing has added a table by then, Tables(0)
        ' throws, and that part's bare Catch only stops the progress indicator.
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

        ' PercStatistics is always set, as a "True" or "False" string rather than a Boolean; the
        ' ElseIf covers the only other value Checked can have.
        If Chk_Statistics.Checked = True Then
            PercStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            PercStatistics = "False"
        End If

        ' Chart placement flags are written only when chart output is chosen; otherwise
        ' TrendChartDisplayForm, TrendChartNewsheet and TrendChartPositionBelow keep the values of
        ' an earlier run. Choosing the form display sets both sheet flags to False. If neither the
        ' worksheet radio nor the form radio is checked, all three keep their old values.
        Try
            If rb_Chart.Checked Then
                If Rb_WorkSheet.Checked Then
                    TrendChartDisplayForm = False
                    If rb_newsheet.Checked Then
                        TrendChartNewsheet = True
                    Else
                        TrendChartNewsheet = False
                    End If
                    If rb_BelowData.Checked Then
                        TrendChartPositionBelow = True
                    Else
                        TrendChartPositionBelow = False
                    End If
                ElseIf Rb_DisplayForm.Checked Then
                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False

                End If
            End If
        Catch ex As Exception
        End Try

        Try
            ' A combo with no selection is treated like "None", and OrElse stops before ToString
            ' is called on Nothing. The "None" test stops the run only in Summary
            ' mode; Details mode goes on with a "None" field.
            If cboAnalysisField.SelectedItem Is Nothing OrElse Cbo_SummaryField.SelectedItem Is Nothing OrElse Cbo_AnalysisFld.SelectedItem Is Nothing OrElse cboAnalysisField.SelectedItem.ToString = "None" OrElse Cbo_SummaryField.SelectedItem.ToString = "None" OrElse Cbo_AnalysisFld.SelectedItem.ToString = "None" Then
                If Rb_Summary.Checked Then
                    MessageBox.Show("Please Select fields to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        ''''Result form/ Excel sheet

        Try
            ' Result_Form keeps its previous value when neither output radio is checked. For Excel
            ' output the workbook is always marked "New", and the folder and name are stored
            ' trimmed; both boxes were already required to be non-blank above.
            If Rb_ResultForm.Checked Then
                Result_Form = "ResultForm"
            ElseIf Rb_ExcelSheet.Checked Then
                Result_Form = "ExcelSheet"
                WB_Status = "New"
                WB_Location = Trim(Txt_ExistingLocation.Text)
                WB_Name = Trim(Txt_TempName.Text)


            End If
        Catch ex As Exception
        End Try

        '''''''''''Display selected fields from MultiSelect Field list box
        Try
            ' The checked display fields become two SQL fragments. A field listed in gCFNum
            ' becomes a null-safe sum aliased Sum_ plus its name. Any other field is selected as
            ' itself and is also added to the GROUP BY list, so every non-aggregated column is
            ' grouped.
            SelectFlds2Display = ""
            SelectFlds2GroupBy = ""
            ' SelectedFldsCount is emptied first so names from a previous click don't remain. It
            ' then receives every checked name, numeric or not, in checked order.
            SelectedFldsCount.Clear()

            ' With nothing checked, both fragments stay empty strings and get no leading comma.
            If (Chk_AddFieldsToDisplay.CheckedItems.Count = 0) Then
            Else
                For i = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                    Dim str As String = Nothing
                    str = Chk_AddFieldsToDisplay.CheckedItems(i).ToString
                    If gCFNum.Contains(str) Then
                        ' For a numeric field Amount this appends IIF(Sum([Amount]) is
                        ' null,0,sum([Amount])) as [Sum_Amount], so a group whose values are all
                        ' null shows 0 instead of null. The brackets let names with spaces pass
                        ' through.
                        SelectFlds2Display = SelectFlds2Display & "IIF(Sum(" & "[" & str & "]) is null,0,sum(" & "[" & str & "])) as [Sum_" & str & "],"
                    Else
                        SelectFlds2Display = SelectFlds2Display & "[" & str & "]" & " as [" & str & "]" & ","
                        SelectFlds2GroupBy = SelectFlds2GroupBy & "[" & str & "]" & ","
                    End If
                    SelectedFldsCount.Add(str)
                Next
                ' Example: with Amount (numeric) and Region checked, the display text becomes
                ' ,IIF(...) as [Sum_Amount],[Region] as [Region] and the group-by text becomes
                ' ,[Region]. The leading comma lets each fragment follow an existing column list.
                ' TrimEnd strips every trailing comma, so when only numeric fields are checked,
                ' the group-by text, which is a lone comma at that point, becomes an empty string.
                SelectFlds2Display = "," & SelectFlds2Display
                SelectFlds2GroupBy = "," & SelectFlds2GroupBy
                SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")
            End If
        Catch ex As Exception
        End Try
        ''Percentile 3X3 Default
        Try
            ' Default mode uses ten fixed bands of 10%. The three combo reads below throw
            ' NullReferenceException when a combo has no selection. That exception reaches the
            ' outer handler, which shows the field-selection message. This is how Details mode,
            ' which passed the "None" test above, still stops on an empty combo.
            If Rb_Default.Checked Then
                Perc_Quadrant = "PercDefault"
                ' The gRe values are assigned after EmptyGlobalVariables, so that reset can't undo
                ' them. The two condition values are also cleared here and set again further down.
                EmptyGlobalVariables()
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
                ' This removes any error mark left on Txt_No_Groups or Txt_IncPerc by an earlier
                ' rejected click.
                ErrorProvider1.Clear()
                gReFirstFld = cboAnalysisField.SelectedItem.ToString
                gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                ' gRePeriodType is not assigned here when neither Details nor Summary is checked.
                If Rb_Details.Checked Then
                    gRePeriodType = "Details"
                ElseIf Rb_Summary.Checked Then
                    gRePeriodType = "Summary"
                End If
                ' Under Option Compare Text, "Amount" and "AMOUNT" count as the same field here.
                ' This check runs after the gRe values above were written, so a rejected click
                ' leaves them holding the new field names.
                If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                    MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' gRESelFld_ToDis is rebuilt from the checked rows of Lst_SelInputFld, in list
                ' order. With none checked, the form is shown again, the Excel cursor is reset to
                ' the default pointer, and the click ends; the Finally still restores screen
                ' updating and alerts.
                Try
                    gRESelFld_ToDis = New ArrayList
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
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
                Try
                    ' When SavedTemplate_UpdateStatus is "True", the template is flagged as
                    ' modified and its selected row is deleted before the analysis runs. A failure
                    ' here is ignored and the run continues.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception
                End Try
                ' A blank condition clears both condition values. Otherwise the raw text is kept
                ' for display, and a second copy gets a leading " WHERE " so it can be appended to
                ' a query; the text itself is not checked. The ElseIf is the only other case.
                If txtCondition.Text = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf txtCondition.Text <> Nothing Then
                    gReCondtoDisp = txtCondition.Text
                    gReActualcond = " WHERE " & txtCondition.Text
                End If
                Try
                    ' A failure while adding the group-by fields is ignored and the run goes on
                    ' without them.
                    AddGroupByFieldsPost(lstGrpSelFlds)
                Catch ex As Exception
                End Try

                ' The progress indicator starts here, and the trendline part starts it a second
                ' time. EndPrb runs several times on the normal path of this branch.
                StartPrB()
                ' The rule text has ten parts of 10 each. gReIncrVal carries the same text, so the
                ' audit-log copy below records it.
                ParatoRule = "10-10-10-10-10-10-10-10-10-10"
                gReIncrVal = ParatoRule
                ' This Try covers the analysis and the whole trendline part. Its bare Catch takes
                ' every exception, including NullReferenceException. A failure here therefore ends
                ' the branch with only EndPrb and never shows the outer field-selection message.
                Try
                    ' The AL values are reset first and then copied from the gRe values, so they
                    ' hold exactly the settings of this run.
                    EmptyAuditLogVariables()
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReActualcond = gReActualcond
                    ALgReCondtoDisp = gReCondtoDisp
                    gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                    ' In this mode the form is closed before the analysis runs, while the other
                    ' three modes close it afterwards. The handler keeps running after Close, and
                    ' the trendline part below still reads this form's controls.
                    Me.Close()
                    ' GFName is the same text in all four modes; Perc_Quadrant is the value that
                    ' tells them apart.
                    GFName = "Percentile Analysis Default"
                    ' Here the analysis runs only when Svr_sCAAT_Active is False. Unlike the three
                    ' user-selection modes, this branch makes no AddToAuditLog call.
                    If Svr_sCAAT_Active = False Then
                        PercentileAnalysisDefault()
                    End If
                    ''Empty Gridview Value on Trendline functionality
                    If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                        Empty_Gridview_on_page_Load()
                    End If
                    ' The trendline part runs only when TrendLineStatus is True. The extraction
                    ' message is shown before the band is chosen.
                    If TrendLineStatus = True And BG_TrendLine_Status <> "Yes" Then
                        processThread.Show("Extracting data...Please wait...")
                        ' Each branch assigns back the text it matched, so Data_Pattern always
                        ' gets the exact casing listed here. Any other item leaves Data_Pattern as
                        ' it was, and then a band block runs only if that earlier value is one of
                        ' these names. A combo with no selection throws here and ends in the bare
                        ' Catch.
                        If cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-1" Then
                            Data_Pattern = "Percentiles-1"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-2" Then
                            Data_Pattern = "Percentiles-2"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-3" Then
                            Data_Pattern = "Percentiles-3"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-4" Then
                            Data_Pattern = "Percentiles-4"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-5" Then
                            Data_Pattern = "Percentiles-5"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-6" Then
                            Data_Pattern = "Percentiles-6"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-7" Then
                            Data_Pattern = "Percentiles-7"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-8" Then
                            Data_Pattern = "Percentiles-8"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-9" Then
                            Data_Pattern = "Percentiles-9"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-10" Then
                            Data_Pattern = "Percentiles-10"
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Percentiles-All" Then
                            Data_Pattern = "Percentiles-All"
                        End If
                        ' In this handler, frm serves only as a holder of the eleven grids; the
                        ' grid of the chosen band is bound to the filtered table.
                        Dim frm As Frm_PercAnalysisResult = New Frm_PercAnalysisResult()
                        ' The progress indicator is started again for the trendline steps.
                        StartPrB()
                        ' min_Val is the name of the count column the threshold filter reads; for
                        ' analysis field Vendor it is Count_Vendor.
                        Dim min_Val As String = "Count_" & cboAnalysisField.SelectedItem.ToString & ""
                        ' The conversion happens only when Chk_Count_Occurrence is checked.
                        ' Empty or non-numeric text then throws here, and the run ends in the outer
                        ' Catch without a message.
                        Dim con_Val As Integer = 0
                        If Chk_Count_Occurrence.Checked = True Then
                            con_Val = txt_TrendCondtion.Text
                        End If
                        ' This block handles the first band. Bands 2 to 10 and All repeat it with
                        ' their own dataset and grid, so any change here must be made in all
                        ' eleven blocks.
                        If Data_Pattern = "Percentiles-1" Then
                            frm.DataGridView1.DataSource = Nothing
                            ' Copy gives a table that belongs to no DataSet. A DataTable can
                            ' belong to only one DataSet at a time, so only an unowned table, this
                            ' copy or one built from it, can be added to the new P1_cDs below. The
                            ' grid is unbound before the set is replaced.
                            Dim sdt = P1_cDs.Tables(0).Copy()
                            ' The band dataset is replaced rather than cleared, so afterwards it
                            ' holds exactly one table: the filtered rows, or the whole copy when
                            ' no threshold is used.
                            P1_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    ' DataTable.Select takes a filter expression, not SQL. With
                                    ' Count_Vendor and 3 it reads [Count_Vendor]  > 3 and keeps
                                    ' rows whose count is above 3. CopyToDataTable throws when no
                                    ' row passes, and Select throws when the column is missing, so
                                    ' both cases end in the message below.
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    ' Without the threshold, the whole copied table is used
                                    ' unchanged.
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Each early exit on this path also resets both settings itself.
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try
                            P1_cDs.Tables.Add(rs_sdt)
                            ' After this step P1_cDs holds one table, and the grid shows it
                            ' through its DefaultView.
                            frm.DataGridView1.DataSource = P1_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                ' Ds_Export ends up referring to the same table the grid shows,
                                ' not to a copy; the New DataTable on the line before is replaced
                                ' at once.
                                Ds_Export = New DataTable()
                                Ds_Export = P1_cDs.Tables(0)
                                ' This form is hidden before the export form runs its trendline
                                ' steps.
                                Me.Hide()
                                ' During the export steps TrendLine_Variance holds the trimmed
                                ' result-condition text, and afterwards it is set to 0.
                                ' TL_Variance carries the variance checkbox as a "True" or "False"
                                ' string.
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                ' A new export form is created on each run, and its members are
                                ' called in this order: TreadLine_Load, tick Chk_SelectAll,
                                ' TrendLine_SelectAll, then TreadLine. TL_ExtractValue is read
                                ' right after TreadLine, and "Empty" stops the run with a message.
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                ' An exception raised by the export steps skips this reset and is
                                ' swallowed by the Catch below; an exception in the Empty check is
                                ' swallowed separately and does not skip it.
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-2" Then
                            ' Second band: the same copy, threshold filter, rebinding and export
                            ' steps as the first band, using P2_cDs and DataGridView2.
                            frm.DataGridView2.DataSource = Nothing
                            Dim sdt = P2_cDs.Tables(0).Copy()
                            P2_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            P2_cDs.Tables.Add(rs_sdt)
                            frm.DataGridView2.DataSource = P2_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = P2_cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-3" Then
                            ' Third band: the same steps, using P3_cDs and DataGridView3.
                            frm.DataGridView3.DataSource = Nothing
                            Dim sdt = P3_cDs.Tables(0).Copy()
                            P3_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            P3_cDs.Tables.Add(rs_sdt)
                            frm.DataGridView3.DataSource = P3_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = P3_cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-4" Then
                            ' Fourth band: the same steps, using P4_cDs and DataGridView4.
                            frm.DataGridView4.DataSource = Nothing
                            Dim sdt = P4_cDs.Tables(0).Copy()
                            P4_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            P4_cDs.Tables.Add(rs_sdt)
                            frm.DataGridView4.DataSource = P4_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = P4_cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-5" Then
                            ' Fifth band: the same steps, using P5_cDs and DataGridView5.
                            frm.DataGridView5.DataSource = Nothing
                            Dim sdt = P5_cDs.Tables(0).Copy()
                            P5_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            P5_cDs.Tables.Add(rs_sdt)
                            frm.DataGridView5.DataSource = P5_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = P5_cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-6" Then
                            ' Sixth band: the same steps, using P6_cDs and DataGridView6.
                            frm.DataGridView6.DataSource = Nothing
                            Dim sdt = P6_cDs.Tables(0).Copy()
                            P6_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            P6_cDs.Tables.Add(rs_sdt)
                            frm.DataGridView6.DataSource = P6_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = P6_cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-7" Then
                            ' Seventh band: the same steps, using P7_cDs and DataGridView7.
                            frm.DataGridView7.DataSource = Nothing
                            Dim sdt = P7_cDs.Tables(0).Copy()
                            P7_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            P7_cDs.Tables.Add(rs_sdt)
                            frm.DataGridView7.DataSource = P7_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = P7_cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-8" Then
                            ' Eighth band: the same steps, using P8_cDs and DataGridView8.
                            frm.DataGridView8.DataSource = Nothing
                            Dim sdt = P8_cDs.Tables(0).Copy()
                            P8_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            P8_cDs.Tables.Add(rs_sdt)
                            frm.DataGridView8.DataSource = P8_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = P8_cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-9" Then
                            ' Ninth band: the same steps, using P9_cDs and DataGridView9.
                            frm.DataGridView9.DataSource = Nothing
                            Dim sdt = P9_cDs.Tables(0).Copy()
                            P9_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            P9_cDs.Tables.Add(rs_sdt)
                            frm.DataGridView9.DataSource = P9_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = P9_cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-10" Then
                            ' Tenth band: the same steps, using P10_cDs and DataGridView10.
                            frm.DataGridView10.DataSource = Nothing
                            Dim sdt = P10_cDs.Tables(0).Copy()
                            P10_cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            P10_cDs.Tables.Add(rs_sdt)
                            frm.DataGridView10.DataSource = P10_cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = P10_cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try
                        ElseIf Data_Pattern = "Percentiles-All" Then
                            ' The All choice works on cDs rather than a band set, and binds
                            ' DataGridView11. cDs is also the dataset whose first table's row
                            ' count the user-selection modes pass to AddToAuditLog.
                            frm.DataGridView11.DataSource = Nothing
                            Dim sdt = cDs.Tables(0).Copy()
                            cDs = New DataSet()
                            Dim rs_sdt As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    rs_sdt = sdt.Select("[" & min_Val & "]  > " & con_Val & "").CopyToDataTable
                                Else
                                    rs_sdt = sdt
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            cDs.Tables.Add(rs_sdt)
                            frm.DataGridView11.DataSource = cDs.Tables(0).DefaultView
                            ''export result function 
                            Try
                                Ds_Export = New DataTable()
                                Ds_Export = cDs.Tables(0)
                                Me.Hide()
                                TrendLine_Variance = Trim(txt_Resultcondition.Text)
                                If Chk_Variances.Checked = True Then
                                    TL_Variance = "True"
                                Else
                                    TL_Variance = "False"
                                End If
                                Dim Frmobj As Frm_ExportResult = New Frm_ExportResult
                                Frmobj.TreadLine_Load()
                                Frmobj.Chk_SelectAll.Checked = True
                                Frmobj.TrendLine_SelectAll()
                                Frmobj.TreadLine()
                                Try
                                    If TL_ExtractValue = "Empty" Then
                                        MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try
                                TrendLine_Variance = 0
                            Catch ex As Exception
                            End Try

                        End If
                        ' The progress indicator is stopped before the second status message, and
                        ' stopped again after the drawing step.
                        EndPrb()
                        processThread.Show("Adding Trendline...Please wait...")
                        Try
                            ' Rb_DisplayForm is read directly here, not through
                            ' TrendChartDisplayForm, so it picks the drawing method even when
                            ' chart output is not chosen. The form method reads the first table of
                            ' DrillDataSet, and a failure in either method is ignored.
                            If Rb_DisplayForm.Checked Then
                                addTrendlineNewlogic(DrillDataSet.Tables(0))
                            Else
                                AddTrendLine()
                            End If

                        Catch ex As Exception
                        End Try
                        ' Both arms make the same call, so AdditionalOptions runs whether or not
                        ' chart output is chosen.
                        If rb_Chart.Checked Then
                            AdditionalOptions()
                        Else
                            AdditionalOptions()
                        End If
                        EndPrb()
                    End If
                    ' The form is closed again after the trendline part; it was already closed
                    ' once before the analysis.
                    Me.Close()
                Catch
                    EndPrb()
                End Try
                ' EndPrb runs once more after the Try, whether the block succeeded or failed.
                EndPrb()
            ElseIf Rb_UserSelection.Checked Then
                ' User selection offers three modes. If none of their radios is checked, the click
                ' only updates the shared settings set above and then ends.
                If Rb_NoofGroup.Checked Then
                    Perc_Quadrant = "PercNoOfGroups"
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                    gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                    If Rb_Details.Checked Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked Then
                        gRePeriodType = "Summary"
                    End If
                    If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                        MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Try
                        gRESelFld_ToDis = New ArrayList
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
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
                    ' In this mode the saved-template row is deleted before the group count is
                    ' validated. A click that then fails the count check has still run
                    ' Delete_SavedTemplate_SelectedRow.
                    Try
                        If SavedTemplate_UpdateStatus = "True" Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If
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
                    Try
                        ' Each rule sums to 100, and the rounding remainder goes on the last band.
                        ' Three groups are 33+33+34, six are 16*5+20, seven are 14*6+16, eight are
                        ' 12*7+16 and nine are 11*8+12. The text must be exactly "1" to "10".
                        ' Any other text, such as an empty box, marks the box and stops the run.
                        If Txt_No_Groups.Text = "1" Then
                            ' Perc_TotalTabs holds the band count as text, and in every case here
                            ' it equals the number of parts in ParatoRule.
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
                            ' StartPrB already ran, so the progress indicator is stopped before
                            ' the box is marked. Perc_TotalTabs, ParatoRule and gReIncrVal are not
                            ' assigned on this path.
                            EndPrb()
                            ErrorProvider1.SetError(Txt_No_Groups, "Please enter the number of groups")
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    ''Added group by fields on 1st Jan 2013
                    Try
                        ' A failure while adding the group-by fields is ignored.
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
                        ' Unlike the default mode, the analysis here runs whatever
                        ' Svr_sCAAT_Active holds; only the audit-log call depends on it.
                        ' AddToAuditLog gets the row count of cDs.Tables(0), so cDs must hold a
                        ' table by then. If it doesn't, the bare Catch only stops the progress
                        ' indicator, and the form is not closed.
                        PercentileAnalysisDefault()
                        If Svr_sCAAT_Active = False Then
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                        End If
                        Me.Close()
                    Catch
                        EndPrb()
                    End Try
                    EndPrb()
                ElseIf Rb_IncPerc.Checked Then
                    Perc_Quadrant = "PercIncPerc"
                    ' Val reads the leading number of the text, so "25abc" gives 25, and it
                    ' returns 0 for empty or non-numeric text. The "10" operand is converted to a
                    ' Double, so this is a numeric test that rejects any step below 10. It runs
                    ' before EmptyGlobalVariables and the field checks, so a rejected value
                    ' changes only Perc_Quadrant and the input box within this mode.
                    If Val(Txt_IncPerc.Text) < "10" Then
                        Txt_IncPerc.Text = ("")
                        ErrorProvider1.SetError(Txt_IncPerc, "Please enter value greater then 10")
                        Exit Sub
                    End If
                    ' From here on the field setup and checks are the same as in the groups mode.
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                    gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                    If Rb_Details.Checked Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked Then
                        gRePeriodType = "Summary"
                    End If
                    If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                        MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Try
                        gRESelFld_ToDis = New ArrayList
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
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
                    Try
                        If SavedTemplate_UpdateStatus = "True" Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If
                    Catch ex As Exception
                    End Try
                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If
                    ' Unlike the groups mode, the progress indicator starts only after the
                    ' saved-template step.
                    StartPrB()
                    Try
                        AddGroupByFieldsPost(lstGrpSelFlds)
                    Catch ex As Exception
                    End Try
                    Try
                        Dim IntervalTxt As String = Nothing
                        Dim QuantileVal As String = Nothing
                        ' IntervalTxt keeps the step as text, for example "25", and the arithmetic
                        ' below converts it back to a number each time.
                        IntervalTxt = Val(Txt_IncPerc.Text)
                        ' QuantileVal is held as a String and converted back to a Double by each
                        ' comparison below. A quotient of exactly 1.5, 2.5 and so on up to 9.5
                        ' goes to the branch with the higher band count; a step of 40 gives 2.5
                        ' and three bands.
                        QuantileVal = 100.0 / IntervalTxt
                        ' lower_stratums is the total of the equal bands before the last one, the
                        ' step times one less than the band count. The last band takes 100 minus
                        ' that total, so the parts always add up to 100.
                        Dim lower_stratums As Double
                        Dim vRemain_Percentage As Double
                        ' The string test is true only when the quotient's text is exactly "1",
                        ' which a step of 100 gives. The numeric test catches every quotient below
                        ' 1.5, so a step such as 70 (quotient 1.43) or 200 (quotient 0.5) also
                        ' gives a single band of 100. Or evaluates both sides.
                        If QuantileVal = "1" Or QuantileVal < 1.5 Then
                            Perc_TotalTabs = "1"
                            ParatoRule = "100"
                            gReIncrVal = ParatoRule
                        ElseIf QuantileVal >= 1.5 And QuantileVal < 2.5 Then
                            Perc_TotalTabs = "2"
                            lower_stratums = IntervalTxt * 1
                            vRemain_Percentage = 100 - lower_stratums
                            ParatoRule = "" & IntervalTxt & "-" & vRemain_Percentage & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = vRemain_Percentage
                            gReIncrVal = ParatoRule
                        ElseIf QuantileVal >= 2.5 And QuantileVal < 3.5 Then
                            Perc_TotalTabs = "3"
                            lower_stratums = IntervalTxt * 2
                            vRemain_Percentage = 100 - lower_stratums
                            ParatoRule = "" & IntervalTxt & "-" & IntervalTxt & "-" & vRemain_Percentage & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = vRemain_Percentage
                            gReIncrVal = ParatoRule
                        ElseIf QuantileVal >= 3.5 And QuantileVal < 4.5 Then
                            Perc_TotalTabs = "4"
                            lower_stratums = IntervalTxt * 3
                            vRemain_Percentage = 100 - lower_stratums
                            ParatoRule = "" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & vRemain_Percentage & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = vRemain_Percentage
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = vRemain_Percentage
                            gReIncrVal = ParatoRule
                        ElseIf QuantileVal >= 4.5 And QuantileVal < 5.5 Then
                            Perc_TotalTabs = "5"
                            lower_stratums = IntervalTxt * 4
                            vRemain_Percentage = 100 - lower_stratums
                            ParatoRule = "" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & vRemain_Percentage & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = vRemain_Percentage
                            gReIncrVal = ParatoRule
                        ElseIf QuantileVal >= 5.5 And QuantileVal < 6.5 Then
                            Perc_TotalTabs = "6"
                            lower_stratums = IntervalTxt * 5
                            vRemain_Percentage = 100 - lower_stratums
                            ParatoRule = "" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & vRemain_Percentage & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = vRemain_Percentage
                            gReIncrVal = ParatoRule
                        ElseIf QuantileVal >= 6.5 And QuantileVal < 7.5 Then
                            Perc_TotalTabs = "7"
                            lower_stratums = IntervalTxt * 6
                            vRemain_Percentage = 100 - lower_stratums
                            ParatoRule = "" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & vRemain_Percentage & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = vRemain_Percentage
                            gReIncrVal = ParatoRule
                        ElseIf QuantileVal >= 7.5 And QuantileVal < 8.5 Then
                            Perc_TotalTabs = "8"
                            lower_stratums = IntervalTxt * 7
                            vRemain_Percentage = 100 - lower_stratums
                            ParatoRule = "" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & vRemain_Percentage & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = vRemain_Percentage
                            gReIncrVal = ParatoRule
                        ElseIf QuantileVal >= 8.5 And QuantileVal < 9.5 Then
                            Perc_TotalTabs = "9"
                            lower_stratums = IntervalTxt * 8
                            vRemain_Percentage = 100 - lower_stratums
                            ParatoRule = "" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & IntervalTxt & "-" & vRemain_Percentage & ""
                            Perc_IncPercentage = Val(Txt_IncPerc.Text)
                            Perc_IncFinalVal = vRemain_Percentage
                            gReIncrVal = ParatoRule
                        ElseIf QuantileVal >= 9.5 And QuantileVal <= 10 Then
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
                        ' This is the same ending as the groups mode: the analysis runs, the audit
                        ' log gets the cDs row count when Svr_sCAAT_Active is False, and then the
                        ' form closes.
                        PercentileAnalysisDefault()
                        If Svr_sCAAT_Active = False Then
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                        End If
                        Me.Close()
                    Catch
                        EndPrb()
                    End Try
                    EndPrb()
                ElseIf Rb_FreeIntervals.Checked Then
                    Perc_Quadrant = "PercFreeIntervals"
                    ' Free-interval mode takes its bands from the rows of dgIntervals, with the
                    ' start value in column 0 and the end value in column 1. Row_Count is read
                    ' first, and the loop below stops at Row_Count - 2, so the last grid row is
                    ' never read.
                    Dim Row_Count As Integer = dgIntervals.Rows.Count
                    ' The start and end lists are emptied on every click of this mode, so values
                    ' left by an earlier rejected click don't carry over.
                    Perc_Ary_StartVal.Clear()
                    Perc_Ary_EndVal.Clear()
                    EmptyGlobalVariables()
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    ErrorProvider1.Clear()
                    gReFirstFld = cboAnalysisField.SelectedItem.ToString
                    gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                    gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
                    If Rb_Details.Checked Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked Then
                        gRePeriodType = "Summary"
                    End If
                    If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                        MessageBox.Show("Both Analysis and Summary field should not be same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Try
                        gRESelFld_ToDis = New ArrayList
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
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
                    If txtCondition.Text = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf txtCondition.Text <> Nothing Then
                        gReCondtoDisp = txtCondition.Text
                        gReActualcond = " WHERE " & txtCondition.Text
                    End If
                    StartPrB()
                    If Perc_Ary_StartVal.Count = 0 And Perc_Ary_EndVal.Count = 0 Then
                        With dgIntervals
                            ' Each row adds its start value and then its end value, so both lists
                            ' grow together row by row. IsNumeric is False for an empty cell, so a
                            ' blank start or end stops the run. Values from rows before the bad
                            ' one stay in the lists until the next click of this mode clears them.
                            ' The values are stored as they are, with no check of order between
                            ' start and end or between rows.
                            For i = 0 To Row_Count - 2
                                'For StartValue
                                If IsNumeric(.Rows(i).Cells(0).Value) = True Then
                                    Perc_Ary_StartVal.Add(.Rows(i).Cells(0).Value)
                                Else
                                    MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                                    Me.DialogResult = Windows.Forms.DialogResult.None 'To stop the form closing
                                    Exit Sub
                                End If
                                'For EndValue
                                If IsNumeric(.Rows(i).Cells(1).Value) = True Then
                                    Perc_Ary_EndVal.Add(.Rows(i).Cells(1).Value)
                                Else
                                    MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                                    Me.DialogResult = Windows.Forms.DialogResult.None 'To stop the form closing
                                    Exit Sub
                                End If
                            Next
                        End With
                    End If
                    ' In this mode the saved-template row is deleted only after every interval has
                    ' passed the numeric check.
                    Try
                        If SavedTemplate_UpdateStatus = "True" Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If
                    Catch ex As Exception
                    End Try
                    ''Added group by fields on 2nd Jan 2013
                    Try
                        AddGroupByFieldsPost(lstGrpSelFlds)
                    Catch ex As Exception
                    End Try
                    Try
                        ' Perc_TotalTabs is the number of interval rows read, as text; with no
                        ' rows or more than ten rows it is not assigned here. This mode sets no
                        ' ParatoRule or gReIncrVal, so ALgReIncrVal below copies whatever
                        ' gReIncrVal holds after EmptyGlobalVariables.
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
                        ' The analysis, the conditional audit-log call and Close follow the groups
                        ' mode. A failure skips Close and only stops the progress indicator.
                        PercentileAnalysisDefault()
                        If Svr_sCAAT_Active = False Then
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                        End If
                        Me.Close()
                    Catch
                        EndPrb()
                    End Try
                    EndPrb()

                End If
            End If
        Catch ex As NullReferenceException
            ' This handler is reached by any NullReferenceException that no inner Catch took, such
            ' as a combo read with no selection during the field setup of a mode. The bare Catch
            ' below drops every other exception without a message.
            MessageBox.Show("Please Select fields to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch
        End Try
        Finally
        ' Runs on every exit after the start; this restores the settings turned off at the
        ' start.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
End Class
