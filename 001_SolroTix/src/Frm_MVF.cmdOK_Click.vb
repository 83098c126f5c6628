Option Compare Text
Imports eCAATFunctionLibrary.eCAATGlobalVariables
Imports Microsoft.Office.Interop
Imports SolroTix.Excel_Report_Generate
Imports SolroTix.ExtensionMethods
Imports eCAATFunctionLibrary
Partial Public Class Frm_MVF
    Inherits System.Windows.Forms.Form

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If eLambda_Status = "True" Then

            eLambda_MVF_Function()

        Else
            Try
                If Not SamplingLoadFields.Contains(Cbo_NumericField.SelectedItem.ToString) Then
                    SamplingLoadFields.Add(Cbo_NumericField.SelectedItem.ToString)
                End If
            Catch ex As Exception

            End Try

            EmptyGlobalVariables()
            ErrorProvider1.Clear()
            ShtName.Clear()

            If Rb_ExcelSheet.Checked = True Then

                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = vbNullString Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf ExcelSheetLoc_WBName = vbNullString Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

            End If

            Try

                If Chk_1stMVF.Checked = False And Chk_2ndMVF.Checked = False Then
                    MessageBox.Show("Please select at least one Result Option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Cbo_NumericField.SelectedItem = vbNullString Then
                    ErrorProvider1.SetError(Cbo_NumericField, "Please Select Numeric Field")
                    Exit Sub

                End If
                If TrendLineStatus Then
                    If txt_TrConditionVal.Text = "" OrElse (Chk_Count_Occurrence.Checked AndAlso Not IsNumeric(txt_TrConditionVal.Text)) Then
                        ErrorProvider1.SetError(txt_TrConditionVal, "Please enter the value")
                        Exit Sub
                    End If
                End If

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
                If Chk_1stMVF.Checked = True And Chk_2ndMVF.Checked = True Then
                    gReMinVal = "High_Low"
                ElseIf Chk_1stMVF.Checked = True Then
                    gReMinVal = "High"
                ElseIf Chk_2ndMVF.Checked = True Then
                    gReMinVal = "Low"
                End If

                If cbo_MVFField.SelectedItem Is Nothing Then ErrorProvider1.SetError(cbo_MVFField, "Please Select Field") : Exit Sub
                gReFirstFld = cbo_MVFField.SelectedItem.ToString
                gReSecFld = Cbo_NumericField.SelectedItem.ToString
                gReMinVal = gReMinVal

                If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    ''updated on 03/15/2018
                    gReActualcond = " WHERE " & (Trim(txtCondition.Text))
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                AddGroupByFieldsPost(lstGrpSelFlds)
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgReintFld = gReintFld
                ALgRePeriodType = gRePeriodType
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReActualFuncName = "MVF"

                Try
                    gRESelFld_ToDis = New ArrayList

                    For ip As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(ip) Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(ip).ToString)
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
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                GFName = "MVF"

                If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                    Empty_Gridview_on_page_Load()
                End If

                If Chk_1stMVF.Checked = True And Chk_2ndMVF.Checked = True Then
                    gReMinVal = "High"

                    If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background Then

                        temp_GFunName = "Analysis- MVF"
                        AddTo_TemplateLog(1)

                    Else
                        Dim ansobj As New FrmNavigate
                        STartProgressBar()
                        With ansobj

                            If Server_Connection.Svr_sCAAT_Active = False Then
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        ansobj.Dispose()
                                        Exit Sub
                                    ElseIf Rb_ExcelSheet.Checked = True Then
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        '' Code changes for "OutPut sheet as grouping Field Value
                                        .LoadClassify()
                                        '' END Code changes for "OutPut sheet as grouping Field Value

                                        'Code for split the data based on the comparing Fields
                                        .ExportToExcel()
                                        Try
                                            'Code to Save the Work Book after loading the Data into sheet if the option selected is New WB.
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim WBLocation As String = ExcelSheetLoc_WBLocation
                                                NewFileName = ExcelSheetLoc_WBName
                                                Dim vcount As Integer = 0
                                                vcount = AryClassifyFld.Count

                                                Select Case vcount

                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()

                                                End Select
                                                ChDir(WBLocation)
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WBLocation & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                            End If
                                        Catch ex As Exception
                                            EndProgressBar()
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            MessageBox.Show("Unable to save the Workbook. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End Try
                                        Try
                                            'Code to delete the Classifying sheets from Current Workbook if the option selected is New WB.
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()


                                                For i As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim Ap As String = Nothing

                                                    Ap = AryClassifyDel(i).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(Ap).Delete()

                                                Next

                                                Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                            End If

                                        Catch ex As Exception
                                        End Try

                                        EndProgressBar()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        GoTo MVF_HighPassDone


                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If

                                If Rb_Ascending.Checked = True Then
                                    cDs.Tables(0).DefaultView.Sort = "MVF % Asc"
                                ElseIf Rb_Descending.Checked = True Then
                                    cDs.Tables(0).DefaultView.Sort = "MVF % Desc"
                                End If
                                FileName = "1stMVF"

                                Load_to_Excel_Sheet()
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)

                                .DataGridView1.DoubleBuffered(True)
                            End If
                        End With
MVF_HighPassDone:
                        ansobj.Dispose()
                        ansobj = Nothing
                    End If


                    gReMinVal = "Low"
                    If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background Then

                        temp_GFunName = "Analysis- MVF"

                        AddTo_TemplateLog(1)

                    Else
                        Dim ansobj As New FrmNavigate
                        STartProgressBar()
                        With ansobj
                            If Server_Connection.Svr_sCAAT_Active = False Then
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        ansobj.Dispose()
                                        Exit Sub
                                    ElseIf Rb_ExcelSheet.Checked = True Then
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        '' Code changes for "OutPut sheet as grouping Field Value
                                        .LoadClassify()
                                        '' END Code changes for "OutPut sheet as grouping Field Value

                                        'Code for split the data based on the comparing Fields
                                        .ExportToExcel()
                                        Try
                                            'Code to Save the Work Book after loading the Data into sheet if the option selected is New WB.
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim WBLocation As String = ExcelSheetLoc_WBLocation
                                                NewFileName = ExcelSheetLoc_WBName
                                                Dim vcount As Integer = 0
                                                vcount = AryClassifyFld.Count

                                                Select Case vcount

                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                                End Select
                                                ChDir(WBLocation)
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WBLocation & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                            End If
                                        Catch ex As Exception
                                            EndProgressBar()
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            MessageBox.Show("Unable to save the Workbook. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End Try
                                        Try
                                            'Code to delete the Classifying sheets from Current Workbook if the option selected is New WB.
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()


                                                For i As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim Ap As String = Nothing
                                                    Ap = AryClassifyDel(i).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(Ap).Delete()
                                                Next

                                                Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        EndProgressBar()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If

                                If Rb_Ascending.Checked = True Then
                                    cDs.Tables(0).DefaultView.Sort = "MVF % Asc"
                                ElseIf Rb_Descending.Checked = True Then
                                    cDs.Tables(0).DefaultView.Sort = "MVF % Desc"
                                End If
                                FileName = "2ndMVF"

                                Load_to_Excel_Sheet()
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)

                                .DataGridView1.DoubleBuffered(True)
                            End If
                        End With
                        ansobj.Dispose()
                        ansobj = Nothing
                    End If
                    Load_CombineSheets()
                ElseIf Chk_1stMVF.Checked = True Or Chk_2ndMVF.Checked = True Then
                    If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background Then
                        temp_GFunName = "Analysis- MVF"

                        AddTo_TemplateLog(1)
                    Else
                        Dim ansobj As New FrmNavigate
                        STartProgressBar()
                        With ansobj
                            If Server_Connection.Svr_sCAAT_Active = False Then
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        ansobj.Dispose()
                                        Exit Sub
                                    ElseIf Rb_ExcelSheet.Checked = True Then
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        '' Code changes for "OutPut sheet as grouping Field Value
                                        .LoadClassify()
                                        '' END Code changes for "OutPut sheet as grouping Field Value

                                        'Code for split the data based on the comparing Fields
                                        .ExportToExcel()
                                        Try
                                            'Code to Save the Work Book after loading the Data into sheet if the option selected is New WB.
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim WBLocation As String = ExcelSheetLoc_WBLocation
                                                NewFileName = ExcelSheetLoc_WBName
                                                Dim vcount As Integer = 0
                                                vcount = AryClassifyFld.Count

                                                Select Case vcount

                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                                End Select
                                                ChDir(WBLocation)
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WBLocation & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                            End If
                                        Catch ex As Exception
                                            EndProgressBar()
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            MessageBox.Show("Unable to save the Workbook. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End Try
                                        Try
                                            'Code to delete the Classifying sheets from Current Workbook if the option selected is New WB.
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()


                                                For i As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim Ap As String = Nothing
                                                    Ap = AryClassifyDel(i).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(Ap).Delete()
                                                Next

                                                Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        EndProgressBar()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If

                                If TrendLineStatus Then
                                    Dim data2 As DataTable
                                    Dim tblSort1 As DataTable = cDs.Tables(0).Copy
                                    cDs = New DataSet
                                    If Chk_Count_Occurrence.Checked Then

                                        Dim trRows As DataRow() = tblSort1.Select("[MVF %]  >" & CDbl(txt_TrConditionVal.Text).ToString(System.Globalization.CultureInfo.InvariantCulture))
                                        If trRows.Length = 0 Then
                                            data2 = tblSort1.Clone()
                                        Else
                                            data2 = trRows.CopyToDataTable
                                        End If


                                    Else
                                        data2 = tblSort1
                                    End If

                                    cDs.Tables.Add(data2)  'To avoid copying extra column into sheet.

                                End If  ' TrendLineStatus
                                If Rb_Ascending.Checked = True Then
                                    cDs.Tables(0).DefaultView.Sort = "MVF % Asc"
                                ElseIf Rb_Descending.Checked = True Then
                                    cDs.Tables(0).DefaultView.Sort = "MVF % Desc"
                                End If
                                EndProgressBar()
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                                .DataGridView1.DoubleBuffered(True)
                                If TrendLineStatus Then
                                    WINCER_PF.processThread.Show("Extracting data...Please wait.")
                                    .DataGridView1.DataSource = cDs.Tables(0)
                                    Dim Dt_tmp1 As DataSet = Extract_Result_from_CDs(.DataGridView1)
                                    cDs = New DataSet
                                    cDs = Dt_tmp1.Copy
                                    .DataGridView1.DataSource = Nothing
                                    ansobj.TrendLIne_Export_Data_From_DataSet(cDs)
                                    EndPrb()
                                    Try
                                        If TL_ExtractValue = "Empty" Then
                                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Exit Sub
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    WINCER_PF.processThread.Show("Adding Trendline...Please wait.")
                                    Try
                                        If Rb_DisplayForm.Checked Then
                                            addTrendlineNewlogic(cDs.Tables(0))
                                        Else
                                            AddTrendLine()
                                        End If
                                    Catch ex As Exception
                                        MessageBox.Show("Unable to add trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                    If rb_Chart.Checked Then
                                        AdditionalOptions()
                                    Else
                                        AdditionalOptions()
                                    End If
                                    EndPrb()
                                    EndProgressBar()
                                Else
                                    EndProgressBar()
                                    ansobj.ShowDialog()
                                End If

                            End If
                        End With
                        ansobj.Dispose()
                        ansobj = Nothing

                    End If

                End If

                Me.Cursor = Cursors.Default
            Catch ex As Exception

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Me.Close()
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If

    End Sub


End Class
