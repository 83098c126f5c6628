Option Compare Text

Imports System.Windows.Forms.VisualStyles
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WINCER_PF

Partial Public Class Frm_ParatoAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        If eLambda_Status = "True" Then
            eLambda_ParetoAnalysis_Function()
        Else

            Try
                SamplingLoadFields.Add(Cbo_SummaryField.SelectedItem.ToString)
            Catch ex As Exception

            End Try

            EmptyGlobalVariables()
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
            P_cDs1 = New DataSet
            P_cDs2 = New DataSet
            If Chk_Statistics.Checked = True Then
                ParetoStatistics = "True"
            ElseIf Chk_Statistics.Checked = False Then
                ParetoStatistics = "False"
            End If

            If Chk_GrowthFactor.Checked = True Then
                GroupByStatus = "True"
            ElseIf Chk_GrowthFactor.Checked = False Then
                GroupByStatus = "False"
            End If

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

            If Rb_SingleFld.Checked = True Then
                If cboAnalysisField.SelectedItem = "None" And Cbo_SummaryField.SelectedItem = "None" Then
                    MessageBox.Show("Please select fields to Perform Pareto Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                If Sampling_Status Then
                    If cboAnalysisField.SelectedItem = "None" Or Cbo_SummaryField.SelectedItem = "None" Then
                        MessageBox.Show("Please select fields to Perform Pareto Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                End If
            ElseIf Rb_Sum2Flds.Checked = True Then
                If cboAnalysisField.SelectedItem = "None" And Cbo_SummaryField.SelectedItem = "None" And Cbo_SecondaryFld.SelectedItem = "None" Then
                    MessageBox.Show("Please select fields to Perform Pareto Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                If Sampling_Status Then
                    If cboAnalysisField.SelectedItem = "None" Or Cbo_SummaryField.SelectedItem = "None" Or Cbo_SecondaryFld.SelectedItem = "None" Then
                        MessageBox.Show("Please select fields to Perform Pareto Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                End If
            End If

            Try
                gRESelFld_ToDis = New ArrayList
                For uu As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(uu) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(uu).ToString())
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
                If TrendLineStatus = True Then
                    If rb_ResultsSummary.Checked And cb_SummaryCol.SelectedItem = "" Then
                        MessageBox.Show("Please select summary column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try

            StartPrB()

            Try
                If (SavedTemplate_UpdateStatus = "True") Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            If rb_Chart.Checked Then
                If Rb_WorkSheet.Checked Then
                    TrendChartDisplayForm = False
                    If rb_newsheet.Checked Then
                        TrendChartNewsheet = True
                    ElseIf rb_Activesheet.Checked Then
                        TrendChartNewsheet = False
                    End If

                    If rb_BelowData.Checked Then
                        TrendChartPositionBelow = True
                    ElseIf rb_RightofData.Checked Then
                        TrendChartPositionBelow = False
                    End If
                ElseIf Rb_DisplayForm.Checked Then
                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False
                End If
            End If

            If txtCondition.Text = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf txtCondition.Text <> Nothing Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " & txtCondition.Text
            End If

            If Rb_SingleFld.Checked Then
                gReFirstFld = Nothing
                gReFirstFld = cboAnalysisField.SelectedItem.ToString
                gReSecFld = Cbo_SummaryField.SelectedItem.ToString
                ParatoRule = Cbo_ParatoRule.SelectedItem.ToString
                gReIncrVal = ParatoRule
            ElseIf Rb_Sum2Flds.Checked Then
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
            AddGroupByFieldsPost(lstGrpSelFlds)
            Try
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

            Try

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
                    If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then
                    Else
                        For i As Integer = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1
                            Dim fld As String = Nothing
                            fld = Chk_AddFieldsToDisplay.CheckedItems.Item(i).ToString
                            If gCFNum.Contains(fld) Then
                                SelectFlds2Display = SelectFlds2Display + "IIF(Sum([" + fld + "]) is null,0,sum([" + fld + "])) as [Sum_" + fld + "],"
                            Else
                                SelectFlds2Display = SelectFlds2Display + "[" + fld + "] as [" + fld + "],"
                                SelectFlds2GroupBy = SelectFlds2GroupBy + "[" + fld + "],"
                            End If
                            SelectedFldsCount.Add(fld)
                        Next
                        SelectFlds2Display = "," + SelectFlds2Display
                        SelectFlds2GroupBy = "," + SelectFlds2GroupBy
                        SelectFlds2Display = SelectFlds2Display.TrimEnd(","c)
                        SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(","c)
                    End If
                Catch ex As Exception

                End Try
                If Rb_SingleFld.Checked Then
                    GFName = "Pareto Analysis"
                    If Svr_sCAAT_Active = False Then
                        CallParetoAnalysis()
                    End If


                    If TrendLineStatus = True And BG_TrendLine_Status <> "Yes" Then

                        Dim RForm As New Frm_ParatoAnalysisResult
                        Dim temp_values() As String
                        temp_values = gReIncrVal.Split("-"c)
                        temp_values(0) = temp_values(0).Trim()
                        temp_values(1) = temp_values(1).Trim()
                        Dim colName As String = Nothing
                        If Svr_sCAAT_Active = False Then
                            colName = "Count_" + gReFirstFld
                        End If

                        Dim cond As Integer

                        If Chk_Count_Occurrence.Checked Then
                            Try
                                cond = CInt(txt_TrendCondtion.Text)
                            Catch ex As Exception
                                EndPrb()
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        EndPrb()
                        If cbo_TrendLineValue.SelectedItem.ToString = "Pareto - " + temp_values(0) Then
                            processThread.Show("Extracting data...Please wait.")
                            RForm.DataGridView1.DataSource = Nothing
                            Dim dTable As DataTable = P_cDs1.Tables(0).Copy
                            P_cDs1 = New DataSet
                            Dim dTablenew As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked Then
                                    dTablenew = dTable.Select("[" & colName & "]  > " & cond & "").CopyToDataTable()
                                Else
                                    dTablenew = dTable
                                End If

                            Catch ex As Exception
                                EndPrb()
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True

                                Exit Sub
                            End Try
                            P_cDs1.Tables.Add(dTablenew)
                            RForm.DataGridView1.DataSource = P_cDs1.Tables(0).DefaultView
                            Dim resultDs As DataSet = Extract_Result_from_CDs(RForm.DataGridView1)
                            cDs = New DataSet
                            cDs = resultDs.Copy
                            Try
                                cDs.Tables(0).TableName = "P_" + temp_values(0)
                            Catch ex As Exception

                            End Try
                            RForm.DataGridView1.DataSource = Nothing
                            Dim navform As New FrmNavigate
                            navform.TrendLIne_Export_Data_From_DataSet(cDs)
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

                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "Pareto - " + temp_values(1) Then
                            processThread.Show("Extracting data...Please wait.")
                            RForm.DataGridView2.DataSource = Nothing
                            Dim dTable As DataTable = P_cDs2.Tables(0).Copy
                            P_cDs2 = New DataSet
                            Dim dTablenew As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked Then
                                    dTablenew = dTable.Select("[" & colName & "]  > " & cond & "").CopyToDataTable()
                                Else
                                    dTablenew = dTable
                                End If

                            Catch ex As Exception
                                EndPrb()
                                MessageBox.Show("Please select a valid constion for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                            P_cDs2.Tables.Add(dTablenew)
                            RForm.DataGridView2.DataSource = P_cDs2.Tables(0).DefaultView
                            Dim resultDs As DataSet = Extract_Result_from_CDs(RForm.DataGridView2)
                            cDs = New DataSet
                            cDs = resultDs.Copy
                            Try
                                cDs.Tables(0).TableName = "P_" + temp_values(1)
                            Catch ex As Exception

                            End Try
                            RForm.DataGridView1.DataSource = Nothing
                            Dim navform As New FrmNavigate
                            navform.TrendLIne_Export_Data_From_DataSet(cDs)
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
                        ElseIf cbo_TrendLineValue.SelectedItem.ToString = "All" Then
                            processThread.Show("Extracting data...Please wait.")
                            RForm.DataGridView3.DataSource = Nothing
                            Dim dTable As DataTable = cDs.Tables(0).Copy
                            cDs = New DataSet
                            Dim dTablenew As DataTable
                            Try
                                If Chk_Count_Occurrence.Checked Then
                                    dTablenew = dTable.Select("[" & colName & "]  > " & cond & "").CopyToDataTable()
                                Else
                                    dTablenew = dTable
                                End If

                            Catch ex As Exception
                                EndPrb()
                                MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                            cDs.Tables.Add(dTablenew)
                            RForm.DataGridView3.DataSource = cDs.Tables(0).DefaultView
                            Dim resultDs As DataSet = Extract_Result_from_CDs(RForm.DataGridView3)
                            cDs = New DataSet
                            cDs = resultDs.Copy
                            Try
                                cDs.Tables(0).TableName = "P_All"
                            Catch ex As Exception

                            End Try
                            RForm.DataGridView1.DataSource = Nothing
                            Dim navform As New FrmNavigate
                            navform.TrendLIne_Export_Data_From_DataSet(cDs)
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
                        End If


                        processThread.Show("Adding Trendline...Please wait.")
                        Try
                            If Rb_DisplayForm.Checked Then
                                addTrendlineNewlogic(cDs.Tables(0))
                            Else
                                AddTrendLine()
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Unable to add trendline: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try


                        If rb_Chart.Checked Then
                            AdditionalOptions()
                        Else
                            AdditionalOptions()
                        End If
                        EndPrb()
                    End If


                ElseIf Rb_Sum2Flds.Checked Then
                    GFName = "Pareto Analysis Two"
                    If Svr_sCAAT_Active Then
                        Server_Connection.Two_CallParetoAnalysis()
                    ElseIf Svr_sCAAT_Active = False Then
                        GlobalVariable1.Two_CallParetoAnalysis()
                    End If
                End If
                If (Svr_sCAAT_Active = False) Then
                    If BG_TrendLine_Status = "Yes" Then
                        Dim Template_path As String = Nothing
                        Template_path = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\Templates\"
                        Dim tRestype As String = Nothing
                        Dim tSumFld As String = Nothing
                        Dim tDis_type As String = Nothing
                        Dim tPriSort As String = Nothing
                        Dim tTrendSort As String = Nothing
                        Dim tDisNewsheet As String = Nothing
                        Dim tDisbelow As String = Nothing
                        Dim tSummarySize As String = Nothing
                        Dim tVarianceSize As String = Nothing
                        Dim tChartype As String = Nothing

                        Try
                            If (rb_ResultDetails.Checked) = True Then
                                tRestype = "Details"
                            ElseIf (rb_ResultsSummary.Checked) = True Then
                                tRestype = "Summary"
                                tSumFld = gReFirstFld
                            End If

                            If rb_SparkLine.Checked Then
                                tDis_type = "SparkLine"
                                If rb_Lines.Checked Then
                                    tChartype = "Line"
                                ElseIf rb_Column.Checked Then
                                    tChartype = "Column"
                                ElseIf rb_winLoss.Checked Then
                                    tChartype = "Winloss"
                                End If
                            ElseIf rb_Chart.Checked Then
                                tDis_type = "Chart"
                                tDisNewsheet = TrendChartNewsheet.ToString
                                tDisbelow = TrendChartPositionBelow.ToString
                            End If

                            If (rb_PriAscending.Checked) = True Then
                                tPriSort = "Asc"
                            ElseIf (rb_PriDescending.Checked) = True Then
                                tPriSort = "Desc"
                            End If

                            If (rb_TrColAsc.Checked) = True Then
                                tTrendSort = "Asc"
                            ElseIf (rb_TrColDesc.Checked) = True Then
                                tTrendSort = "Desc"
                            End If

                            If Chk_Count_Occurrence.Checked = True Then
                                tSummarySize = txt_TrendCondtion.Text
                            End If

                            If Chk_Variances.Checked = True Then
                                tVarianceSize = txt_Resultcondition.Text
                            End If
                        Catch ex As Exception

                        End Try


                        Try

                            BG_TrendLine_ResultTabNAme = cbo_TrendLineValue.SelectedItem.ToString
                        Catch ex As Exception

                        End Try

                    Else
                        If Svr_sCAAT_Active = True Then
                            AddToAuditLog_sCAAT(cDs.Tables(0).Rows.Count)
                        ElseIf Svr_sCAAT_Active = False Then
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                        End If
                    End If
                End If
                Me.Close()
                EndPrb()
            Catch ex As Exception
                EndPrb()
                MessageBox.Show("Pareto Analysis could not be completed: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            EndPrb()
        End If
    End Sub


End Class
