' Runs an ABC analysis from the choices made on this form, or hands the whole job to
' eLambda_ABCAnalysis_Function when eLambda_Status is "True". Otherwise it checks the output
' workbook, field, rule and display-field choices, exiting with a message and the form still open
' on the first failure. It then copies the choices into shared variables (gReFirstFld, gReSecFld,
' gReIncrVal, the condition, result destination and audit-log copies) and builds SQL column
' fragments. Next it calls CallABCAnalysis or SumCallABCAnalysis. For a single-field run with a
' trend line, it filters one result table by an occurrence count, pulls it through a grid into
' cDs, exports it and adds the trendline. It then either collects background trend-line settings
' or writes an audit entry, and closes the form; Option Compare Text makes every = string test
' here ignore case.
Option Compare Text

Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports SolroTix.WINCER_GRD
Imports WINCER_Tab
Imports WINCER_PF
Imports System.Text.RegularExpressions

Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early Exit Sub below leaves the form open with the user's selections intact, so a
    ''' failed check can be corrected and OK pressed again.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click

        ' With Option Compare Text in force, "TRUE" or "true" also takes this branch, and all of
        ' the validation and run logic below is skipped.
        If eLambda_Status = "True" Then
            eLambda_ABCAnalysis_Function()
        Else
            Try
                ' Runs before any validation. With no summary field selected, SelectedItem is
                ' Nothing, ToString throws, and the empty Catch lets the click continue. Nothing
                ' checks for an existing entry, so each click appends the field again.
                SamplingLoadFields.Add(Cbo_SummaryField.SelectedItem.ToString())
            Catch ex As Exception
            End Try

            ' Shared state is reset so values from a previous run cannot carry into this one. The
            ' condition globals are filled again from txtCondition further down.
            EmptyGlobalVariables()
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
            ErrorProvider1.Clear()
            ' Fresh datasets for the three ABC result sets. The trend-line branch later reads
            ' Tables(0) of whichever set matches the chosen trend value.
            ABC_cDs1 = New DataSet()
            ABC_cDs2 = New DataSet()
            ABC_cDs3 = New DataSet()
            If Rb_ExcelSheet.Checked Then
                ' A new workbook needs both a save location and a name. They are checked in that
                ' order, so only the first missing one is reported. "Old_WB" needs neither.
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

            'FOR GROUP BY
            If Chk_GrowthFactor.Checked = True Then
                ' GroupByStatus is a string flag rather than a Boolean. Both states of
                ' Chk_GrowthFactor are covered, so it is always rewritten to "True" or "False" on
                ' each run.
                GroupByStatus = "True"
            ElseIf Chk_GrowthFactor.Checked = False Then
                GroupByStatus = "False"
            End If
            'For Result Options
            If rb_Chart.Checked Then
                ' Placement flags are set only when rb_Chart is checked. If neither Rb_WorkSheet
                ' nor Rb_DisplayForm is checked, the TrendChart flags keep the values they had
                ' before this click.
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
                    ' Showing the chart on a form makes the sheet placement options meaningless,
                    ' so both are forced False.
                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False
                End If
            End If

            'For Statistics
            If Chk_Statistics.Checked = True Then
                ' Like GroupByStatus, ABCStatistics is stored as the text "True" or "False".
                ABCStatistics = "True"
            ElseIf Chk_Statistics.Checked = False Then
                ABCStatistics = "False"
            End If
            ' The two globals swap roles by mode. In single-field mode the analysis field comes
            ' first and the summary field second. In two-field mode the summary field comes first
            ' and the secondary field second.
            If Rb_SingleFld.Checked = True Then
                gReFirstFld = cboAnalysisField.SelectedItem.ToString()
                gReSecFld = Cbo_SummaryField.SelectedItem.ToString()
            ElseIf Rb_Sum2Flds.Checked = True Then
                gReFirstFld = Cbo_SummaryField.SelectedItem.ToString()
                gReSecFld = Cbo_SecondaryField.SelectedItem.ToString()
            End If

            ' In two-field mode, the first test rejects the run only when all three selections are
            ' "None". When Sampling_Status is True, a single "None" is also rejected. For example,
            ' with sampling off, summary "Amount" and secondary "None" passes.
            If Rb_Sum2Flds.Checked = True Then
                If gReFirstFld = "None" And Cbo_SummaryField.SelectedItem = "None" And Cbo_SecondaryField.SelectedItem = "None" Then
                    ' The Excel cursor is put back to default before the message, so the pointer
                    ' does not stay busy while the user is prompted.
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    MessageBox.Show("Please select fields to Perform ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Showing the form again gives the user the dialog back to correct the
                    ' selection.
                    Me.Show()
                    Exit Sub
                Else
                End If

                If Sampling_Status = True Then
                    If gReFirstFld = "None" Or Cbo_SummaryField.SelectedItem = "None" Or Cbo_SecondaryField.SelectedItem = "None" Then
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        MessageBox.Show("Please select fields to Perform ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Exit Sub
                    End If
                End If
            Else
                ' Same pattern for single-field mode, using two fields: both "None" always fails,
                ' while any single "None" fails only when sampling is on.
                If gReFirstFld = "None" And Cbo_SummaryField.SelectedItem = "None" Then
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    MessageBox.Show("Please select fields to Perform ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Exit Sub
                Else
                End If
                If Sampling_Status = True Then

                    If gReFirstFld = "None" Or Cbo_SummaryField.SelectedItem = "None" Then
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        MessageBox.Show("Please select fields to Perform ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Exit Sub
                    End If
                End If
            End If
            ' The three rule percentages must all be chosen, must total at most 100, and must not
            ' increase from A to C. Val reads the leading number of each item. Example: 70,20,10
            ' passes; 60,30,20 totals 110 and fails; 20,30,50 fails the A-before-B check.
            If Cbo_ABCRule1.SelectedItem = Nothing Or Cbo_ABCRule2.SelectedItem = Nothing Or Cbo_ABCRule3.SelectedItem = Nothing Then
                MessageBox.Show("Please select a Rule for ABC Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Exit Sub
            ElseIf (Val(Cbo_ABCRule1.SelectedItem) + Val(Cbo_ABCRule2.SelectedItem) + Val(Cbo_ABCRule3.SelectedItem) > 100) Then
                MessageBox.Show("Given ABC Analysis Rule is More than 100 %", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Exit Sub
            ElseIf (Val(Cbo_ABCRule1.SelectedItem) < Val(Cbo_ABCRule2.SelectedItem)) Then
                MessageBox.Show("Given ABC Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Exit Sub
            ElseIf (Val(Cbo_ABCRule2.SelectedItem) < Val(Cbo_ABCRule3.SelectedItem)) Then
                MessageBox.Show("Given ABC Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Exit Sub

            Else
            End If
            Try
                ' A summary column is required only when a trend line is requested with summary
                ' results. Any exception raised while testing this is swallowed, and the run
                ' proceeds.
                If TrendLineStatus = True Then
                    If rb_ResultsSummary.Checked = True And cb_SummaryCol.SelectedItem = "" Then
                        MessageBox.Show("Please select summary column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Catch
            End Try
            Try
                ' Checked entries of Lst_SelInputFld are copied in list order. At least one is
                ' required; otherwise the cursor is reset and the run stops.
                gRESelFld_ToDis = New ArrayList()
                Dim i As Integer

                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString())
                    End If
                Next
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                Else
                End If

            Catch
            End Try
            Try
                ' When an existing saved template is being updated, it is marked modified and its
                ' selected row is deleted before the run. Errors raised there are ignored.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try

            ' For strings, VB treats an empty Text as equal to Nothing, so a blank box clears both
            ' globals. Otherwise "Amount > 100" is kept for display and becomes " WHERE Amount >
            ' 100" for the query.
            If txtCondition.Text = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf txtCondition.Text <> Nothing Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " + txtCondition.Text
            End If

            ' Starts the progress indicator. The EndPrb calls further down close it before
            ' messages and on finishing.
            StartPrB()
            ' Joins the three rules with "-", for example "70-20-10". gReIncrVal receives the same
            ' text, and the trend-line code splits it back on "-".
            ParatoRule = Cbo_ABCRule1.SelectedItem.ToString() + "-" + Cbo_ABCRule2.SelectedItem.ToString() + "-" + Cbo_ABCRule3.SelectedItem.ToString()
            gReIncrVal = ParatoRule
            ' gRePeriodType keeps its earlier value if neither Rb_Details nor Rb_Summary is
            ' checked.
            If Rb_Details.Checked Then
                gRePeriodType = "Details"
            ElseIf Rb_Summary.Checked Then
                gRePeriodType = "Summary"
            End If
            'Groupby
            AddGroupByFieldsPost(lstGrpSelFlds)

            'For Results on Form
            Try
                ' Result destination. An existing workbook clears WB_Location and WB_Name. A new
                ' workbook takes the location and name that were validated at the top.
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
                'For Audit Log Variables
                EmptyAuditLogVariables()
                ' The audit-log copies are taken only after all of the g-prefixed globals hold
                ' their final values for this run.
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReActualcond = gReActualcond
                ALgReCondtoDisp = gReCondtoDisp
                'Return Values For Audit Log
                Try
                    ' Builds extra column fragments for the checked display fields. Fields listed
                    ' in gCFNum are summed with null turned into 0, so Amount becomes
                    ' IIF(Sum([Amount]) is null,0,sum([Amount])) as [Sum_Amount]. Other fields are
                    ' selected by name and also added to the GROUP BY list.
                    SelectFlds2Display = ""
                    SelectFlds2GroupBy = ""
                    SelectedFldsCount.Clear()
                    If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then
                    Else
                        Dim i As Integer = 0
                        For i = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1

                            Dim selectedFld As String = Nothing
                            selectedFld = Chk_AddFieldsToDisplay.CheckedItems(i).ToString
                            If gCFNum.Contains(selectedFld) Then
                                SelectFlds2Display += "IIF(Sum([" & selectedFld & "]) is null,0,sum([" & selectedFld & "])) as [Sum_" & selectedFld & "],"
                            Else
                                SelectFlds2Display += "[" & selectedFld & "] as [" & selectedFld & "],"
                                SelectFlds2GroupBy += "[" & selectedFld & "]" & ","
                            End If
                            ' SelectedFldsCount gets every checked field, whether summed or
                            ' grouped, in checked order.
                            SelectedFldsCount.Add(selectedFld)
                        Next
                        ' A leading comma is added so the fragments append after an existing
                        ' column list, then the trailing comma is trimmed. Example: Region (text)
                        ' and Amount (numeric) give display ",[Region] as [Region],IIF(...) as
                        ' [Sum_Amount]" and group ",[Region]". If every field is numeric, the
                        ' group text "," trims to an empty string.
                        SelectFlds2Display = "," & SelectFlds2Display
                        SelectFlds2GroupBy = "," & SelectFlds2GroupBy
                        SelectFlds2Display = SelectFlds2Display.TrimEnd(",")
                        SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(",")

                    End If
                Catch ex As Exception

                End Try
                If Rb_SingleFld.Checked = True Then
                    GFName = "ABC Analysis"
                    ' The analysis itself runs only when Svr_sCAAT_Active is False. Otherwise
                    ' nothing is computed here, and the later steps use whatever the datasets
                    ' already hold.
                    If Svr_sCAAT_Active = False Then
                        CallABCAnalysis()
                    Else
                    End If

                    'For Without Groupby And Rule
                    If TrendLineStatus = True And BG_TrendLine_Status <> "Yes" Then
                        StartPrB()
                        Dim Frm As New Frm_ABCAnalysisResult
                        Dim ss1() As String
                        ' "70-20-10" splits into {"70","20","10"}, and the first two parts are
                        ' trimmed. The trend value then picks the result: "ABC - 70" uses
                        ' ABC_cDs1, "ABC - 20" ABC_cDs2, "ABC - 10" ABC_cDs3, and "All" uses cDs.
                        ' With equal rules such as "50-25-25", the earlier branch wins.
                        ss1 = gReIncrVal.Split("-")
                        ss1(0) = ss1(0).Trim
                        ss1(1) = ss1(1).Trim
                        Dim ColName As String = Nothing
                        If Svr_sCAAT_Active = False Then
                            ' Name of the count column used by the occurrence filter. For a first
                            ' field of Vendor this is "Count_Vendor".
                            ColName = "Count" & "_" & gReFirstFld
                        Else

                        End If
                        Dim cnt As Integer = 0
                        ' The count is read only when the occurrence filter uses it, so a blank box
                        ' does not stop a run without that filter.
                        If Chk_Count_Occurrence.Checked = True Then cnt = CInt(txt_TrendCondtion.Text)
                        ' The progress indicator is closed here, and the processThread message
                        ' takes over during extraction.
                        EndPrb()
                        If cbo_TrendLineValue.SelectedItem.ToString() = "ABC - " & ss1(0) Then
                            processThread.Show("Extracting data...Please wait.")
                            Frm.DataGridView1.DataSource = Nothing
                            Dim TemDT As New DataTable
                            ' Copy gives a table not owned by any DataSet, so it can be added to
                            ' the fresh ABC_cDs1 below. Without the filter, TemDT1 is that same
                            ' copy.
                            TemDT = ABC_cDs1.Tables(0).Copy()
                            ABC_cDs1 = New DataSet()
                            Dim TemDT1 As New DataTable
                            Dim dss As DataSet
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    ' The filter reads, for example, "[Count_Vendor]  > 3".
                                    ' CopyToDataTable throws when no row matches, so an empty
                                    ' filter result also ends the run with the condition message.
                                    TemDT1 = TemDT.Select("[" + ColName + "]  > " & cnt & "").CopyToDataTable()
                                Else
                                    TemDT1 = TemDT
                                End If
                            Catch ex As Exception
                                ' Before leaving, progress is closed and Excel screen updating and
                                ' alerts are turned back on.
                                EndPrb()
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try
                            ABC_cDs1.Tables.Add(TemDT1)
                            ' The filtered table is bound to a grid because
                            ' Extract_Result_from_CDs takes a DataGridView. Its result is copied
                            ' into cDs, which the export and trendline steps read.
                            Frm.DataGridView1.DataSource = ABC_cDs1.Tables(0).DefaultView
                            dss = Extract_Result_from_CDs(Frm.DataGridView1)
                            cDs = New DataSet()
                            cDs = dss.Copy()
                            Try
                                ' The table is named after the chosen rule, for example "ABC_70".
                                ' A failure to rename is ignored.
                                cDs.Tables(0).TableName = "ABC_" & ss1(0)
                            Catch

                            End Try

                            ' The grid is unbound, then the data is exported through FrmNavigate.
                            ' If TL_ExtractValue is "Empty" afterwards, the run stops with a
                            ' message and the Excel settings are restored.
                            Frm.DataGridView1.DataSource = Nothing
                            Dim Frmm As New FrmNavigate
                            Frmm.TrendLIne_Export_Data_From_DataSet(cDs)
                            EndPrb()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch

                            End Try

                        ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "ABC - " & ss1(1) Then
                            ' Mirrors the first branch for the second rule, working on ABC_cDs2
                            ' and DataGridView2. The table is named "ABC_" plus the second rule
                            ' value.
                            processThread.Show("Extracting data...Please wait.")
                            Frm.DataGridView2.DataSource = Nothing
                            Dim TemDT As New DataTable
                            TemDT = ABC_cDs2.Tables(0).Copy()
                            ABC_cDs2 = New DataSet()
                            Dim TemDT1 As New DataTable
                            Dim dss As DataSet
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    TemDT1 = TemDT.Select("[" + ColName + "]  > " & cnt & "").CopyToDataTable()
                                Else
                                    TemDT1 = TemDT
                                End If
                            Catch ex As Exception
                                EndPrb()
                                MessageBox.Show("Please select a valid constion for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            ABC_cDs2.Tables.Add(TemDT1)
                            Frm.DataGridView2.DataSource = ABC_cDs2.Tables(0).DefaultView
                            dss = Extract_Result_from_CDs(Frm.DataGridView2)

                            cDs = New DataSet()
                            cDs = dss.Copy()
                            Try
                                cDs.Tables(0).TableName = "ABC_" & ss1(1)
                            Catch

                            End Try

                            Frm.DataGridView2.DataSource = Nothing
                            Dim Frmm As New FrmNavigate
                            Frmm.TrendLIne_Export_Data_From_DataSet(cDs)
                            EndPrb()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch

                            End Try

                        ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "ABC - " & ss1(2) Then
                            ' Mirrors the first branch for the third rule, using ABC_cDs3 and
                            ' DataGridView3. Unlike the first two parts, ss1(2) is used untrimmed.
                            processThread.Show("Extracting data...Please wait.")
                            Frm.DataGridView3.DataSource = Nothing
                            Dim TemDT As New DataTable
                            TemDT = ABC_cDs3.Tables(0).Copy()
                            ABC_cDs3 = New DataSet()
                            Dim TemDT1 As New DataTable
                            Dim dss As DataSet
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    TemDT1 = TemDT.Select("[" + ColName + "]  > " & cnt & "").CopyToDataTable()
                                Else
                                    TemDT1 = TemDT
                                End If
                            Catch ex As Exception
                                EndPrb()
                                MessageBox.Show("Please select a valid constion for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            ABC_cDs3.Tables.Add(TemDT1)
                            Frm.DataGridView3.DataSource = ABC_cDs3.Tables(0).DefaultView
                            dss = Extract_Result_from_CDs(Frm.DataGridView3)

                            cDs = New DataSet()
                            cDs = dss.Copy()
                            Try
                                cDs.Tables(0).TableName = "ABC_" & ss1(2)
                            Catch

                            End Try

                            Frm.DataGridView3.DataSource = Nothing
                            Dim Frmm As New FrmNavigate
                            Frmm.TrendLIne_Export_Data_From_DataSet(cDs)
                            EndPrb()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch

                            End Try
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString() = "All" Then
                            ' "All" filters the whole cDs left by the analysis instead of one ABC
                            ' set. cDs is replaced by a new DataSet holding the filtered copy.
                            processThread.Show("Extracting data...Please wait.")
                            Frm.DataGridView4.DataSource = Nothing
                            Dim TemDT As New DataTable
                            TemDT = cDs.Tables(0).Copy()
                            cDs = New DataSet()
                            Dim TemDT1 As New DataTable
                            Dim dss As DataSet
                            Try
                                If Chk_Count_Occurrence.Checked = True Then
                                    TemDT1 = TemDT.Select("[" + ColName + "]  > " & cnt & "").CopyToDataTable()
                                Else
                                    TemDT1 = TemDT
                                End If
                            Catch ex As Exception
                                EndPrb()
                                MessageBox.Show("Please select a valid constion for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End Try

                            cDs.Tables.Add(TemDT1)
                            Frm.DataGridView4.DataSource = cDs.Tables(0).DefaultView
                            ' Progress is restarted because extracting the combined table goes
                            ' through the grid again.
                            StartPrB()
                            dss = Extract_Result_from_CDs(Frm.DataGridView4)
                            cDs = New DataSet()
                            cDs = dss.Copy()
                            Try
                                cDs.Tables(0).TableName = "ABC_" & "All"
                            Catch

                            End Try

                            Frm.DataGridView4.DataSource = Nothing
                            Dim Frmm As New FrmNavigate
                            Frmm.TrendLIne_Export_Data_From_DataSet(cDs)
                            EndPrb()
                            Try
                                If TL_ExtractValue = "Empty" Then
                                    MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Exit Sub
                                End If
                            Catch

                            End Try
                        End If
                        ' On a form display the trendline is drawn from the extracted table;
                        ' otherwise AddTrendLine is called. Errors are ignored so
                        ' AdditionalOptions still runs. If no trend value matched a branch, cDs
                        ' keeps what the analysis left.
                        processThread.Show("Adding Trendline...Please wait.")
                        Try
                            If Rb_DisplayForm.Checked = True Then
                                addTrendlineNewlogic(cDs.Tables(0))
                            Else
                                AddTrendLine()
                            End If

                        Catch
                        End Try
                        ' Both branches call AdditionalOptions, so it runs whether or not rb_Chart
                        ' is checked.
                        If (rb_Chart.Checked = True) Then
                            AdditionalOptions()

                        Else
                            AdditionalOptions()
                        End If
                        EndPrb()
                    End If

                ElseIf Rb_Sum2Flds.Checked = True Then
                    GFName = "ABC Analysis Sum"
                    ' In two-field mode the sum analysis runs only when Svr_sCAAT_Active is False,
                    ' matching the single-field rule.
                    If Svr_sCAAT_Active = False Then
                        SumCallABCAnalysis()
                    Else
                    End If
                End If
                If Svr_sCAAT_Active = False Then
                    ' In background trend-line mode, no audit entry is written here. Instead, each
                    ' option group is mapped to a string, and a group with no checked button
                    ' leaves its value Nothing.
                    If BG_TrendLine_Status = "Yes" Then
                        Dim BG_TrendLine_GFName As String = Nothing
                        ' The templates folder path is built per user from Environment.UserName.
                        BG_TrendLine_GFName = "C:\ProgramData\PRISAREX\eCAAT\" + Environment.UserName + "\Templates\"
                        Dim BG_TrendLine_Periodtype As String = Nothing
                        Dim BG_TrendLine_SummaryField As String = Nothing
                        Dim BG_TrendLine_ChartType As String = Nothing

                        Dim BG_TrendLine_TrendChartNewsheet As String = Nothing
                        Dim BG_TrendLine_TrendChartPositionBelow As String = Nothing
                        Dim BG_TrendLine_PriSortBy As String = Nothing
                        Dim BG_TrendLine_TrendlineSort As String = Nothing
                        Dim BG_TrendLine_Trendlinecond As String = Nothing
                        Dim BG_TrendLine_Resultcond As String = Nothing
                        Dim BG_TrendLine_IncrVal As String = Nothing
                        Try
                            ' The summary field is recorded only for summary results, and it is
                            ' always gReFirstFld.
                            If rb_ResultDetails.Checked Then
                                BG_TrendLine_Periodtype = "Details"
                            ElseIf rb_ResultsSummary.Checked Then
                                BG_TrendLine_Periodtype = "Summary"
                                BG_TrendLine_SummaryField = gReFirstFld
                            End If
                            ' Sparkline style is kept only for sparklines. Sheet placement is kept
                            ' only for charts, as the text form of the Boolean flags.
                            If rb_SparkLine.Checked Then
                                BG_TrendLine_ChartType = "SparkLine"
                                If rb_Lines.Checked Then
                                    BG_TrendLine_IncrVal = "Line"
                                ElseIf rb_Column.Checked Then
                                    BG_TrendLine_IncrVal = "Column"
                                ElseIf rb_winLoss.Checked Then
                                    BG_TrendLine_IncrVal = "Winloss"
                                End If
                            ElseIf rb_Chart.Checked Then
                                BG_TrendLine_ChartType = "Chart"
                                BG_TrendLine_TrendChartNewsheet = TrendChartNewsheet.ToString
                                BG_TrendLine_TrendChartPositionBelow = TrendChartPositionBelow.ToString
                            End If
                            If rb_PriAscending.Checked Then
                                BG_TrendLine_PriSortBy = "Asc"
                            ElseIf rb_PriDescending.Checked Then
                                BG_TrendLine_PriSortBy = "Desc"
                            End If
                            If rb_TrColAsc.Checked Then
                                BG_TrendLine_TrendlineSort = "Asc"
                            ElseIf rb_TrColDesc.Checked Then
                                BG_TrendLine_TrendlineSort = "Desc"
                            End If
                            ' Conditions are copied only when their checkbox is on, so an
                            ' unchecked filter stays Nothing rather than an empty string.
                            If Chk_Count_Occurrence.Checked = True Then
                                BG_TrendLine_Trendlinecond = txt_TrendCondtion.Text
                            End If
                            If Chk_Variances.Checked = True Then
                                BG_TrendLine_Resultcond = txt_Resultcondition.Text
                            End If
                        Catch ex As Exception
                        End Try
                        Try

                            ' Keeps the chosen trend value, such as "ABC - 70" or "All". With
                            ' nothing selected, ToString throws and the value is left unchanged.
                            BG_TrendLine_ResultTabNAme = cbo_TrendLineValue.SelectedItem.ToString()
                        Catch ex As Exception
                        End Try
                    Else
                        If Svr_sCAAT_Active = False Then
                            ' The audit entry records the row count of the first result table. If
                            ' that table is missing, the outer Catch shows the error, skips the entry
                            ' and the form stays open.
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                        Else
                        End If
                    End If
                End If
                ' Reached only when nothing in this Try threw. On an error, the Catch closes
                ' progress and shows the message, and the form stays open.
                Me.Close()
            Catch ex As Exception
                EndPrb()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            ' Runs on both the success path and the caught-error path, so the progress indicator
            ' is closed either way.
            EndPrb()
        End If
    End Sub


End Class
