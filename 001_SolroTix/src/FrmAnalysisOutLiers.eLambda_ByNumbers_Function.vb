' Reports, for one or both outlier types, which rows of a chosen numeric field stand out against a
' base value (the field's average or its standard deviation), either over the whole table or
' within each value of a group-by field. Each pass of the outer loop copies form settings into
' shared globals, opens an OLE DB connection to the data and reads the base values, then walks the
' listed workbooks and their listed sheets. Without grouping, FrmResultsEarlyBinding is called for
' each sheet and its result is read from cDs; with grouping, one query per group is built here and
' the combined rows are placed in cDs. Each sheet's result is then shown in a FrmNavigate dialog
' or exported to Excel, and can be copied into a new saved workbook.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class FrmAnalysisOutLiers
    Inherits System.Windows.Forms.Form

    Private Sub eLambda_ByNumbers_Function()
        ' OutlierSelection is rebuilt on every call and holds one or both of the strings "Outlier"
        ' and "NonOutlier". The outer loop runs once per entry. With neither box checked the list
        ' is empty, so the loop body never runs and no query is made.
        OutlierSelection.Clear()
        If Chk_Outliers.Checked = True And Chk_NonOutliers.Checked = True Then
            OutlierSelection.Add("Outlier")
            OutlierSelection.Add("NonOutlier")
        ElseIf Chk_Outliers.Checked = True Then
            OutlierSelection.Add("Outlier")
        ElseIf Chk_NonOutliers.Checked = True Then
            OutlierSelection.Add("NonOutlier")
        End If
        ' The save location and workbook name are checked only when the output goes to an Excel
        ' sheet in a new workbook. These two returns happen before alerts and screen updating are
        ' switched off, so nothing needs restoring.
        If Rb_ExcelSheet.Checked = True Then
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
        ' Alerts and screen updating stay off for the whole run and are switched back on only at
        ' Exit_Sub. The normal end of the loop, the failed input checks and the jump at 254 reach
        ' it; the other Exit Sub statements inside the loop return before it.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        EmptyGlobalVariables()
        For OutlierDownloadCurrentIndex = 0 To OutlierSelection.Count - 1
            ' OutlierType decides the comparison in every grouped query below. "Outlier" uses a
            ' greater-than test on half the value and >= on the rounded ratio, while "NonOutlier"
            ' uses less-than and <=.
            OutlierType = OutlierSelection(OutlierDownloadCurrentIndex).ToString
            Dim cnn As OleDbConnection = Nothing
            Try
                ' gReMinVal and gRePeriodType are set again only in the ungrouped branch. In the
                ' grouped branch they stay Nothing when they are copied into the audit-log
                ' variables.
                gReFirstFld = Nothing
                gReSecFld = Nothing
                gReMinVal = Nothing
                gRePeriodType = Nothing
                ' The field name is wrapped in square brackets once here and pasted as is into
                ' every query, so "Amount" becomes "[Amount]". The Summary queries strip the
                ' brackets again to build their count alias.
                gReFirstFld = "[" & cboAnalysisOutliers.SelectedItem & "]"

                Try
                    ' This Try only hides a missing group-by selection. With nothing selected, the
                    ' comparison below calls ToString on Nothing, and that error lands in the
                    ' outer Catch, which ends the run.
                    gReSecFld = CBoGroupBy.SelectedItem.ToString()
                Catch
                End Try


                If cboAnalysisOutliers.SelectedItem.ToString = CBoGroupBy.SelectedItem.ToString Then
                    MessageBox.Show("Outlier field and Group by field cannot be the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' This jump and the two below leave the For loop at once. The remaining
                    ' outlier types are not run and Me.Cursor is not reset, but alerts and screen
                    ' updating are restored.
                    GoTo Exit_Sub
                End If
                ' With the trend line on, a condition value and a real group field are both
                ' required. Under Option Compare Text, comparing SelectedItem with "None" ignores
                ' case.
                If TrendLineStatus = True Then
                    If txt_TrConditionVal.Text = "" Then
                        MessageBox.Show("Please enter the condition value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo Exit_Sub
                    ElseIf (CBoGroupBy.SelectedItem = "None") Then
                        MessageBox.Show("Please select group by field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo Exit_Sub
                    End If
                End If


                ' The chart flags are globals read elsewhere. On a worksheet they follow the
                ' new-sheet and below-data buttons, and on the display form both are forced to
                ' False. If neither chart destination is checked, all three flags keep their
                ' earlier values.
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
                Dim strSql As String
                Dim refs As String = ""
                Dim myObjectArray As New ArrayList
                Dim conditiontodisp As String = ""
                Dim actualcond As String = ""


                ' In demo mode the data comes from the fixed Access file. Otherwise it comes from
                ' the workbook at path s through the ACE Excel driver, where HDR=YES makes the
                ' first sheet row the column names. On the first pass s must already be set when
                ' this method starts. On later passes it holds the full name last set inside the
                ' workbook loops.
                If gREeCAATDemo = True Then
                    cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                End If
                ' cnn is closed at 136 in the ungrouped branch. The grouped branch keeps it open
                ' for the group query and, outside demo mode, reopens it for each workbook
                ' activated in the loop, so the per-group queries at 517 read that workbook's file.
                cnn.Open()


                ' The condition is kept twice: gReCondtoDisp as typed, and gReActualcond as a
                ' ready SQL WHERE clause. For example, range mode with condition "amt>0", From 10
                ' and To 20 gives " WHERE amt>0 AND  sc_no BETWEEN 10 AND 20". The From and To
                ' texts are pasted unquoted. If neither option button is checked, no branch runs
                ' and both globals keep their earlier values.
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                ' The three group lists are new on every pass. The ungrouped branch leaves them
                ' empty, so the per-group loop only ever sees groups read in the same pass.
                GetGrpVal = New ArrayList
                GetGrpValAvg = New ArrayList
                GetGrpValStdevp = New ArrayList

                ' Without grouping, only the overall average and standard deviation are read, and
                ' the connection is closed at once. The "None" test ignores case under Option
                ' Compare Text.
                If gReSecFld = "None" Then

                    ' This query uses the sample STDEV, for example "select
                    ' avg([Amount]),stdev([Amount]) from [Sales$]  WHERE amt>0". On the first pass
                    ' tabname comes from before this method runs. On later passes it is the last
                    ' sheet processed plus "$".
                    refs = "select avg(" & gReFirstFld & "),stdev(" & gReFirstFld & ") from [" & tabname & "] " & gReActualcond



                    Dim command As OleDbCommand
                    command = New OleDbCommand(refs, cnn)
                    Dim reader As OleDbDataReader = command.ExecuteReader()

                    ' An aggregate query without GROUP BY always returns exactly one row, so Read
                    ' needs no check. When no rows match, both values are DBNull and become
                    ' empty strings.
                    reader.Read().ToString()

                    ' gReMinVal receives the average and gRePeriodType the standard deviation;
                    ' both are copied into the audit-log variables below. The outlier query pastes
                    ' them into its SQL, so they are written with a dot as the decimal separator.
                    gReMinVal = Convert.ToString(reader(0), System.Globalization.CultureInfo.InvariantCulture)
                    gRePeriodType = Convert.ToString(reader(1), System.Globalization.CultureInfo.InvariantCulture)

                    reader.Close()
                    command.Cancel()
                    cnn.Close()
                Else

                    ' The query returns one row per distinct group value, with that group's
                    ' average and its population standard deviation (STDEVP, unlike the STDEV in
                    ' the ungrouped query). Rows whose group field is empty form a single group
                    ' with a null key. The connection stays open for the per-group queries.
                    refs = "select distinct([" & gReSecFld & "]),avg(" & gReFirstFld & "),STDEVP(" & gReFirstFld & ") from [" & tabname & "] " & gReActualcond & " group by [" & gReSecFld & "]"
                    Dim command As OleDbCommand
                    command = New OleDbCommand(refs, cnn)
                    Dim reader As OleDbDataReader = command.ExecuteReader()

                    While reader.Read()

                        ' A null group key is stored as the text "Blanks", and the queries below
                        ' turn "Blanks" into IS NULL. A real group value spelled "Blanks", in any
                        ' letter case, is treated the same way because comparisons here ignore
                        ' case.
                        If reader(0) Is DBNull.Value Then
                            GetGrpVal.Add("Blanks")
                        Else
                            GetGrpVal.Add(reader(0).ToString())
                        End If

                        ' The three lists stay index-aligned: entry i2 of GetGrpVal, GetGrpValAvg
                        ' and GetGrpValStdevp describes the same group. Values are kept as text,
                        ' with a dot as the decimal separator whatever the locale, because they
                        ' are concatenated straight into the SQL below.
                        GetGrpValAvg.Add(Convert.ToString(reader(1), System.Globalization.CultureInfo.InvariantCulture))
                        GetGrpValStdevp.Add(Convert.ToString(reader(2), System.Globalization.CultureInfo.InvariantCulture))
                    End While
                    reader.Close()
                End If
                ' gReMaxVal holds the multiplier N from the numeric box and appears in each
                ' Difference column. The filters below read NumericUpDown1.Value directly, which
                ' is the same number.
                gReMaxVal = NumericUpDown1.Value
                ' "Times" makes the average the base of the grouped queries, and "STDEV" makes the
                ' standard deviation the base. If neither button is checked, gReIncrVal keeps its
                ' earlier value, and if that is neither string, no query text is built for any
                ' group.
                If RadioTImes.Checked = True Then
                    gReIncrVal = "Times"
                ElseIf RadioSTD.Checked = True Then
                    gReIncrVal = "STDEV"
                End If

                Try
                    ' gReMinVal1 selects the result shape. "Details" returns the chosen columns
                    ' for each row. "Summary" returns the group, the value and a count for each
                    ' distinct value. The same choice is copied into gReRngFrom for the audit log.
                    If Rb_Details.Checked = True Then
                        gReMinVal1 = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gReMinVal1 = "Summary"
                    End If
                Catch ex As Exception
                End Try
                ' The audit-log variables are filled here, again after the form closes, and once
                ' more at the start of the grouped branch. Each time they come from the same
                ' globals, so later code sees the same values.
                EmptyAuditLogVariables()
                ALgReFirstFld = cboAnalysisOutliers.SelectedItem.ToString
                ALgReSecFld = gReSecFld
                ALgReIncrVal = gReIncrVal
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgRePeriodType = gRePeriodType
                ALgReActualFuncName = "Outliers"
                gReRngFrom = gReMinVal1
                ALgReRngFrom = gReRngFrom

                Try
                    gRESelFld_ToDis = New ArrayList
                    ' Only checked items of the field list are kept, in list order. If none is
                    ' checked, the grouped Details queries fall back to every field in
                    ' gCFAllFields.
                    For bcnt = 0 To Lst_SelInputFld.Items.Count - 1

                        If Lst_SelInputFld.GetItemChecked(bcnt) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(bcnt).ToString)

                        End If
                    Next
                Catch ex As Exception

                End Try
                ' Closing the form does not end this method. Everything below still runs
                ' afterwards and keeps reading the form's controls.
                Me.Close()
                ALgReFirstFld = cboAnalysisOutliers.SelectedItem.ToString
                ALgReSecFld = gReSecFld
                ALgReIncrVal = gReIncrVal
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgRePeriodType = gRePeriodType
                ALgReActualFuncName = "Outliers"
                Try
                    ' gReintFld is 1 when the group field is in gCFNum. The grouped queries use
                    ' the same test to write group values without quotes.
                    If gCFNum.Contains(gReSecFld) Then
                        gReintFld = 1
                    Else
                        gReintFld = 0
                    End If
                Catch ex As Exception
                End Try

                ' Cp is the workbook that was active before any file is opened. It decides which
                ' listed workbooks are opened and later closed, and it is where leftover export
                ' sheets are deleted after a new workbook is saved.
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                GFName = "Outliers"
                If gReSecFld = "None" Then
                    If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                        Empty_Gridview_on_page_Load()
                    End If
                    ' Each listed workbook other than Cp is opened from eLambda_Filepath joined by
                    ' plain concatenation, so that path must end with a separator. Opening a
                    ' workbook makes it active, which is why the next line reads its full name.
                    For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                        Dim eLambda_CurrentWbN As String = eLambda_WorkbookNames(i).ToString
                        If eLambda_CurrentWbN <> Cp Then
                            Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & eLambda_CurrentWbN)
                        End If

                        ' s is rewritten for each workbook. The connection string at the start of
                        ' the next outer pass is built from its last value.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim t As New ArrayList
                        Try
                            ' If reading the sheet names fails partway, the list stays partial or
                            ' empty, and every listed sheet missing from it is then skipped.
                            For Each ws As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                t.Add(ws.Name)
                            Next
                        Catch ex As Exception
                        End Try

                        For J = 0 To eLambda_WorksheetNames.Count - 1
                            Dim eLambda_CurrentWst As String = eLambda_WorksheetNames(J).ToString
                            ' ArrayList.Contains compares strings exactly, so a sheet name must
                            ' match in letter case, even though Option Compare Text makes the =
                            ' comparisons in this file ignore case.
                            If t.Contains(eLambda_CurrentWst) Then
                            Else
                                Continue For
                            End If
                            WINCER_PF.processThread.Show("Loading " & Chr(34) & eLambda_CurrentWst & Chr(34) & " Results...Please Wait")
                            ' The ACE Excel driver addresses a whole worksheet as [Name$], so
                            ' tabname is the sheet name followed by a dollar sign, for example
                            ' "Sales$".
                            tabname = eLambda_CurrentWst & "$"
                            ' A new FrmNavigate is created for each sheet and is used only by the
                            ' calls inside the With block.
                            Dim nvb As New FrmNavigate
                            STartProgressBar()

                            With nvb
                                ' When Svr_sCAAT_Active is True, the fetch and the Excel export
                                ' are skipped, and only the Details step below runs with this
                                ' FrmNavigate.
                                If Svr_sCAAT_Active = False Then
                                    Dim n As Boolean
                                    ' On True, the following lines read the rows from
                                    ' cDs.Tables(0). On False, the error message is shown and the
                                    ' method returns; a workbook opened above stays open.
                                    n = FrmResultsEarlyBinding()
                                    If n = True Then
                                        ' When HarmoniseSheetStatus is "HarmonisedTrue", the whole
                                        ' run stops here. The jump skips the remaining sheets,
                                        ' workbooks and outlier types, and a workbook opened above
                                        ' stays open.
                                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                            Me.Close()
                                            GoTo Exit_Sub
                                        End If
                                        ' After "No Records Found", execution still reaches the
                                        ' Details step below. In Details mode with the result form
                                        ' chosen, the dialog is therefore still shown.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            If (Rb_ExcelSheet.Checked = True) Then
                                                ' The copy and delete steps below read these two
                                                ' lists. Clearing them first keeps names left over
                                                ' from an earlier sheet out of those steps.
                                                AryClassifyFld.Clear()
                                                AryClassifyDel.Clear()
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                                .LoadClassify()
                                                .ExportToExcel()

                                                Dim wbSaved As Boolean = False
                                                Try
                                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                                        Dim NewFilePath As String = ExcelSheetLoc_WBLocation
                                                        ' The new file name joins the sheet name, the
                                                        ' 1-based workbook position and the chosen name.
                                                        ' Sheet "Sales" in the second listed workbook with
                                                        ' name "Out.xlsx" gives "Sales_2_Out.xlsx".
                                                        NewFileName = eLambda_CurrentWst & "_" & (i + 1) & "_" & ExcelSheetLoc_WBName
                                                        Dim Selcount As Integer = 0

                                                        Selcount = AryClassifyFld.Count
                                                        ' Only one or two sheet names are handled.
                                                        ' Sheets(array).Copy with no destination puts the
                                                        ' copies in a new workbook that becomes active, so
                                                        ' the SaveAs below saves that new workbook. With any
                                                        ' other count nothing is copied, and SaveAs acts on
                                                        ' whichever workbook is active.
                                                        Select Case Selcount
                                                            Case 1
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

                                                            Case 2
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                                        End Select
                                                        ' NewFilePath and NewFileName are joined as a path,
                                                        ' so the location may end with or without a separator.
                                                        ' ChDir also changes the process's current
                                                        ' directory. SaveAs writes the .xlsx format and,
                                                        ' with alerts off, replaces an existing file without
                                                        ' asking.
                                                        ChDir(NewFilePath)
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(System.IO.Path.Combine(NewFilePath, NewFileName), Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                                        wbSaved = True

                                                    End If
                                                Catch ex As Exception
                                                    ' When saving fails, wbSaved stays False, the export
                                                    ' sheets stay in Cp, and a copy already made by Copy
                                                    ' stays open unsaved.
                                                    MessageBox.Show("Workbook could not be saved to the selected location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                End Try
                                                Try
                                                    If ExcelSheetLoc_NewWB = "New_WB" And wbSaved Then
                                                        ' The export sheets left in Cp are deleted only
                                                        ' after the copy and a successful SaveAs, so this
                                                        ' block must stay after them. Alerts are off, so
                                                        ' Delete asks for no confirmation. An error here,
                                                        ' such as a missing sheet, is swallowed.
                                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                        For a As Integer = 0 To AryClassifyDel.Count - 1
                                                            Dim aryclassifyToDel As String
                                                            aryclassifyToDel = Nothing
                                                            aryclassifyToDel = AryClassifyDel(a).ToString
                                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                                            Globals.ThisAddIn.Application.Sheets(aryclassifyToDel).Delete()
                                                        Next
                                                        ' Activating the new workbook by NewFileName makes
                                                        ' it the active workbook for the 3D report step and
                                                        ' its Save.
                                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                                ' The 3D report step and the Save that follows work
                                                ' on the active workbook. If a new workbook was
                                                ' saved and activated above, that is the new file.
                                                If Chk_3DReports.Checked = True Then
                                                    EmpCol()
                                                    PivotTableMacro()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                                                End If
                                                EndProgressBar()
                                                ' With both outlier types selected, this jump leaves
                                                ' the sheet and workbook loops after the first
                                                ' exported sheet. The connection is closed, the next
                                                ' outlier type begins, and a workbook opened above
                                                ' is not closed.
                                                If Chk_Outliers.Checked = True And Chk_NonOutliers.Checked = True Then
                                                    GoTo Continue_Loop
                                                End If

                                            End If

                                        End If

                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub

                                    End If

                                End If

                                ' This step runs for every sheet that reaches it, including after
                                ' an Excel export when the jump above was not taken. Summary mode
                                ' does nothing here. With the result form chosen, the dialog is
                                ' modal and is disposed afterwards; otherwise the result is
                                ' classified and exported.
                                If gReMinVal1 = "Details" Then
                                    EndProgressBar()
                                    If Rb_ResultForm.Checked = True Then
                                        EndPrb()
                                        .ShowDialog()
                                        .Dispose()
                                    Else
                                        .LoadClassify()
                                        .ExportToExcel()
                                    End If
                                ElseIf gReMinVal1 = "Summary" Then
                                End If
                                nvb = Nothing
                                Me.Cursor = Cursors.Default
                            End With

                        Next
                        ' Only workbooks that this loop opened are closed here; Cp stays open.
                        If eLambda_CurrentWbN <> Cp Then
                            Globals.ThisAddIn.Application.Workbooks(eLambda_CurrentWbN).Close()


                        End If
                    Next
                Else
                    EmptyAuditLogVariables()
                    ALgReFirstFld = cboAnalysisOutliers.SelectedItem.ToString
                    ALgReSecFld = gReSecFld
                    ALgReIncrVal = gReIncrVal
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgRePeriodType = gRePeriodType
                    ALgReActualFuncName = "Outliers"
                    gReRngFrom = gReMinVal1
                    ALgReRngFrom = gReRngFrom
                    If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                        Empty_Gridview_on_page_Load()
                    End If
                    ' The grouped branch opens no workbooks. Each must already be open and is
                    ' found by its window caption. If one is missing, it is skipped.
                    For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                        Dim eLambda_CurrentWbN As String = eLambda_WorkbookNames(i).ToString
                        Try
                            Globals.ThisAddIn.Application.Windows(eLambda_CurrentWbN & "").Activate()
                        Catch ex As Exception
                            Continue For
                        End Try

                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        ' Outside demo mode, each activated workbook gets its own connection
                        ' through s. The group lists and their base values were read once at the
                        ' start of the pass, and they are reused unchanged for every workbook and
                        ' sheet.
                        If gREeCAATDemo = False Then
                            cnn.Close()
                            cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                            cnn.Open()
                        End If
                        Dim t As New ArrayList
                        Try
                            For Each ws As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                t.Add(ws.Name)
                            Next
                        Catch ex As Exception
                        End Try

                        For J = 0 To eLambda_WorksheetNames.Count - 1
                            Dim eLambda_CurrentWst As String = eLambda_WorksheetNames(J).ToString
                            ' Unlike in the ungrouped branch, the loading message is shown before
                            ' the sheet check, so it also appears for sheets that are then
                            ' skipped.
                            WINCER_PF.processThread.Show("Loading " & Chr(34) & eLambda_CurrentWst & Chr(34) & " Results...Please Wait")
                            If t.Contains(eLambda_CurrentWst) Then
                            Else
                                ' The jump lands at Next_Sheet. For a skipped sheet, that step
                                ' still ends the progress bar and saves the active workbook.
                                GoTo Next_Sheet
                            End If
                            tabname = eLambda_CurrentWst & "$"
                            ' ResultFormName gets a title only here. If gReIncrVal is neither
                            ' string, the title keeps its earlier value.
                            If gReIncrVal = "Times" Then


                                ResultFormName = "Outliers : Average Based On : " & gReSecFld & ""
                            ElseIf gReIncrVal = "STDEV" Then
                                ResultFormName = "Outliers : Standard Deviations on " & gReSecFld & ""

                            End If
                            STartProgressBar()
                            ' Ds is created once per sheet and passed to every Fill, so each
                            ' group's rows are added to the rows already in it. After the first
                            ' successful Fill, Ds2 refers to that same DataSet.
                            Dim dA As OleDbDataAdapter = Nothing
                            Dim Ds As New DataSet
                            Dim Dc As OleDbCommand = Nothing
                            Dim Ds2 As DataSet = Nothing
                            Dim csql As String = Nothing
                            Dim flds As String = Nothing
                            Try
                                ' The Details queries list either the checked fields or, when none
                                ' is checked, every field in gCFAllFields, each in brackets. The
                                ' trailing comma is then trimmed, so Amount and Region give
                                ' "[Amount],[Region]".
                                If gRESelFld_ToDis.Count = 0 Then
                                    For fc = 0 To gCFAllFields.Count - 1
                                        flds &= "[" & gCFAllFields(fc) & "],"
                                    Next
                                Else
                                    For fc = 0 To gRESelFld_ToDis.Count - 1
                                        flds &= "[" & gRESelFld_ToDis(fc).ToString & "],"
                                    Next
                                End If
                                flds = flds.TrimEnd(",")
                            Catch ex As Exception
                            End Try


                            ' Entry i2 of the three group lists belongs to the same group, so each
                            ' query pairs a group key with its own average or standard deviation.
                            For i2 = 0 To GetGrpVal.Count - 1
                                If gReMinVal1 = "Details" Then
                                    ' Worked example with base 100 (the group's average) and N 3.
                                    ' Outlier keeps rows where value/2 > 100 and round(value/100)
                                    ' >= 3: 320 passes, with No_Of_Times 3 and Difference
                                    ' round(320 - 100*3) = 20, since the multiplication binds
                                    ' first. NonOutlier keeps rows where value/2 < 100 and the
                                    ' rounded ratio is <= 3, such as 140. A value of 240 passes
                                    ' neither, because 120 > 100 but round(2.4) = 2.
                                    If gReIncrVal = "Times" Then
                                        ' Replace(LCase(gReActualcond), "where", " and ", 1, 1) turns
                                        ' the stored " WHERE cond" into an extra clause: " WHERE
                                        ' amt>0" becomes "   and  amt>0". With no condition set,
                                        ' LCase yields an empty string and nothing is appended.
                                        ' LCase lowers the whole condition, quoted literals
                                        ' included, and every "where" in it is replaced.
                                        If GetGrpVal(i2) = "Blanks" Then
                                            If OutlierType = "Outlier" Then
                                                ' The trailing 1, 1 passed to Replace are the start
                                                ' position and the count, so only the first "where"
                                                ' in the lowered condition becomes " and ". The
                                                ' Blanks group is matched with IS NULL instead of an
                                                ' equality test.
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(i2) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) >= " & NumericUpDown1.Value & ""
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(i2) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) <= " & NumericUpDown1.Value & ""
                                            End If

                                        ElseIf gCFNum.Contains(gReSecFld) Then
                                            ' Group values of a field in gCFNum are written
                                            ' without quotes, for example [Year]=2020. All other
                                            ' group values are quoted with any apostrophes
                                            ' doubled, so A'B becomes 'A''B'.
                                            If OutlierType = "Outlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(i2) & " and [" & gReSecFld & "]=" & GetGrpVal(i2).ToString() & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) >= " & NumericUpDown1.Value & ""
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(i2) & " and [" & gReSecFld & "]=" & GetGrpVal(i2).ToString() & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) <= " & NumericUpDown1.Value & ""
                                            End If
                                        Else
                                            If OutlierType = "Outlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(i2) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal(i2).ToString(), "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) >= " & NumericUpDown1.Value & ""
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(i2) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal(i2).ToString(), "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) <= " & NumericUpDown1.Value & ""
                                            End If
                                        End If
                                    ElseIf gReIncrVal = "STDEV" Then
                                        If GetGrpVal(i2) = "Blanks" Then
                                            If OutlierType = "Outlier" Then
                                                ' The STDEV queries have the same shape with the
                                                ' group's population standard deviation as the base.
                                                ' The test is a ratio to that deviation, not a
                                                ' distance from the mean. With deviation 20 and N 3,
                                                ' a value of 64 is an outlier: 32 > 20 and
                                                ' round(3.2) = 3, and its Difference is round(64 -
                                                ' 60) = 4.
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) >= " & NumericUpDown1.Value & ""
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) <= " & NumericUpDown1.Value & ""
                                            End If
                                        ElseIf gCFNum.Contains(gReSecFld) Then
                                            If OutlierType = "Outlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "]=" & GetGrpVal(i2).ToString() & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) >= " & NumericUpDown1.Value & ""
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "]=" & GetGrpVal(i2).ToString() & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) <= " & NumericUpDown1.Value & ""
                                            End If
                                        Else
                                            If OutlierType = "Outlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal(i2).ToString(), "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) >= " & NumericUpDown1.Value & ""
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select " & flds & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal(i2).ToString(), "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) <= " & NumericUpDown1.Value & ""
                                            End If
                                        End If
                                    End If
                                ElseIf gReMinVal1 = "Summary" Then

                                    ' The Summary queries group by the group field and by the
                                    ' outlier field itself, so each distinct value within a group
                                    ' becomes one row, and CntOf counts how many rows share it.
                                    ' Grouping on the value lets No_Of_Times and Difference use
                                    ' it. The field [Amount] gives the alias [CntOfAmount].
                                    If gReIncrVal = "Times" Then
                                        If GetGrpVal(i2) = "Blanks" Then
                                            If OutlierType = "Outlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(i2) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(i2) & " and [" & gReSecFld & "] IS NULL " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            End If
                                        ElseIf gCFNum.Contains(gReSecFld) Then
                                            If OutlierType = "Outlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(i2) & " and [" & gReSecFld & "]=" & GetGrpVal(i2).ToString() & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(i2) & " and [" & gReSecFld & "]=" & GetGrpVal(i2).ToString() & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            End If
                                        Else
                                            If OutlierType = "Outlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValAvg(i2) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal(i2).ToString(), "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValAvg(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValAvg(i2) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal(i2).ToString(), "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValAvg(i2) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            End If
                                        End If
                                    ElseIf gReIncrVal = "STDEV" Then
                                        If GetGrpVal(i2) = "Blanks" Then
                                            If OutlierType = "Outlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "] IS NULL  " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            End If
                                        ElseIf gCFNum.Contains(gReSecFld) Then
                                            If OutlierType = "Outlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "]=" & GetGrpVal(i2).ToString() & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "]=" & GetGrpVal(i2).ToString() & " " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            End If
                                        Else
                                            If OutlierType = "Outlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2>" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal(i2).ToString(), "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) >= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            ElseIf OutlierType = "NonOutlier" Then
                                                csql = "Select [" & gReSecFld & "]," & gReFirstFld & ",round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")  As No_Of_Times, round(" & gReFirstFld & "-" & GetGrpValStdevp(i2) & "*" & gReMaxVal & ") as Difference,Count(" & gReFirstFld & ") as [CntOf" & gReFirstFld.TrimStart("[").TrimEnd("]") & "] from " & "[" & tabname & "] where " & gReFirstFld & "/2<" & GetGrpValStdevp(i2) & " and [" & gReSecFld & "]=" & "'" & Replace(GetGrpVal(i2).ToString(), "'", "''") & "' " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " and (round(" & gReFirstFld & "/" & GetGrpValStdevp(i2) & ")) <= " & NumericUpDown1.Value & " Group by [" & gReSecFld & "], " & gReFirstFld & " "
                                            End If
                                        End If
                                    End If
                                End If

                                Try

                                    ' Each group's query runs on the current workbook's connection
                                    ' with a 300-second timeout. A failing query only ends the
                                    ' progress bar: the error is dropped and the next group runs,
                                    ' so the result holds only the groups whose queries succeeded.
                                    Dc = New OleDbCommand(csql, cnn)
                                    Dc.CommandType = CommandType.Text
                                    Dc.CommandTimeout = 300
                                    AssignParameters(Dc, Nothing)
                                    dA = New OleDbDataAdapter(Dc)
                                    dA.Fill(Ds)
                                    Dc.Cancel()
                                    If IsNothing(Ds2) Then
                                        Ds2 = Ds
                                    Else
                                        Ds2.Merge(Ds)
                                    End If
                                Catch ex As Exception
                                    EndProgressBar()
                                End Try

                            Next
                            ' This branch fills cDs itself instead of calling
                            ' FrmResultsEarlyBinding. If there were no groups, or no group query
                            ' succeeded, Ds2 is Nothing, and reading cDs.Tables(0) below raises an
                            ' error that ends the run in the outer Catch.
                            cDs = Ds2
                            Dim nvb As New FrmNavigate
                            STartProgressBar()

                            With nvb
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    If (Rb_ExcelSheet.Checked = True) Then
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        .LoadClassify()
                                        .ExportToExcel()
                                        Dim wbSaved As Boolean = False
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim NewFilePath As String = ExcelSheetLoc_WBLocation
                                                ' The file name uses the workbook position i, as in
                                                ' the ungrouped branch. Here no Save follows the 3D
                                                ' report step, because Next_Sheet saves the active
                                                ' workbook.
                                                NewFileName = eLambda_CurrentWst & "_" & (i + 1) & "_" & ExcelSheetLoc_WBName
                                                Dim Selcount As Integer = 0

                                                Selcount = AryClassifyFld.Count
                                                Select Case Selcount
                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                                End Select
                                                ChDir(NewFilePath)
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(System.IO.Path.Combine(NewFilePath, NewFileName), Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                                wbSaved = True

                                            End If
                                        Catch ex As Exception
                                            MessageBox.Show("Workbook could not be saved to the selected location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End Try
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" And wbSaved Then
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                For a As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim aryclassifyToDel As String
                                                    aryclassifyToDel = Nothing
                                                    aryclassifyToDel = AryClassifyDel(a).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(aryclassifyToDel).Delete()
                                                Next
                                                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        If Chk_3DReports.Checked = True Then
                                            EmpCol()
                                            PivotTableMacro()

                                        End If
                                        EndProgressBar()
                                        If Chk_Outliers.Checked = True And Chk_NonOutliers.Checked = True Then
                                            ' As in the ungrouped branch, this jump leaves both
                                            ' loops at once. Next_Sheet and the per-workbook Save
                                            ' are not reached for this sheet.
                                            GoTo Continue_Loop
                                        End If

                                    End If
                                End If

                                If gReMinVal1 = "Details" Then
                                    EndProgressBar()
                                    If Rb_ResultForm.Checked = True Then
                                        EndPrb()
                                        .ShowDialog()
                                        .Dispose()
                                    Else
                                        .LoadClassify()
                                        .ExportToExcel()
                                    End If
                                ElseIf gReMinVal1 = "Summary" Then

                                End If
                                nvb = Nothing
                                Me.Cursor = Cursors.Default
                            End With
' Next_Sheet is reached both by the skip above and by normal flow. It saves the active workbook
' after each listed sheet, and that may be a new workbook activated after an export.
Next_Sheet:
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next

                        ' The active workbook is saved once more after all sheets of each
                        ' workbook. Workbooks in this branch are never closed here.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next

                End If

            Catch ex As Exception
                ' Any error not caught further in ends the whole run here, and the remaining
                ' outlier types are not processed. cnn is Nothing if the error came before the
                ' connection was created, which is why it is checked.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                If cnn IsNot Nothing Then cnn.Close()
                Exit Sub
            End Try
Continue_Loop:
            ' Continue_Loop is reached after a normal pass and by the both-types jumps. Calling
            ' Close again on an already closed OleDbConnection raises no error, so this is allowed
            ' after the ungrouped branch's own Close.
            If cnn IsNot Nothing Then cnn.Close()
        Next
        ' The cursor is reset only when the loop ends normally; the jumps to Exit_Sub skip this
        ' line.
        Me.Cursor = Cursors.Default
Exit_Sub:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
