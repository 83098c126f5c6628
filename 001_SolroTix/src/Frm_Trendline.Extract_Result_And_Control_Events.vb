Option Compare Text
Imports Excel_Graph = Microsoft.Office.Interop.Excel
Imports System.Environment
Imports System.Math
Imports System.Data.OleDb

Partial Public Class Frm_Trendline
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
    End Sub
    Private Sub lstGrpSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstGrpSelFlds.ItemCheck
        If e.NewValue = CheckState.Checked Then
            For Cntr = 0 To lstGrpSelFlds.Items.Count - 1
                If Cntr <> e.Index Then
                    lstGrpSelFlds.SetItemChecked(Cntr, False)
                End If
            Next
            Me.Grp_TrendCondition.Enabled = True
            Me.GroupBox5.Enabled = True
            Me.GroupBox2.Enabled = True
            Me.Chk_SelectAll.Enabled = True
        Else
            Me.Grp_TrendCondition.Enabled = False
            Me.GroupBox5.Enabled = False
            Me.GroupBox2.Enabled = False
            Me.Chk_SelectAll.Enabled = False
        End If
    End Sub
    Private Sub rb_ResultsSummary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_ResultsSummary.CheckedChanged
        If rb_ResultsSummary.Checked Then
            cb_SummaryCol.Items.Clear()
            cb_SummaryCol.Items.Add(cb_BaseColumn.SelectedItem.ToString)
            Try
                cb_SummaryCol.Items.Add(lstGrpSelFlds.CheckedItems(0).ToString)
            Catch ex As Exception
            End Try
            cb_SummaryCol.Visible = True
        End If

    End Sub
    Private Sub rb_ResultDetails_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_ResultDetails.CheckedChanged
        If DB_Trendline21 = "Details" Then
            cb_SummaryCol.Visible = False
        End If
    End Sub
    Private Sub rb_Chart_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else : UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdFX.Click
        Dim objFrmAnaliticalFilter As New FrmAnaliticalFilter()
        objFrmAnaliticalFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        objFrmAnaliticalFilter.Dispose()
    End Sub
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub
    Private Function Extract_Result_from_CDs(ByVal DataGridView1 As DataGridView) As DataSet
        Dim Ds As New DataSet
        Try
            Dim ExtractString As String = Nothing
            Try
                If gRESelFld_ToDis.Count = 0 Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For i1 = 0 To gCFOrderFields.Count - 1
                            ExtractString = ExtractString & "[" & gCFOrderFields.Item(i1) & "],"
                        Next
                    Else
                        For i1 = 0 To gCFAllFields.Count - 1
                            ExtractString = ExtractString & "[" & gCFAllFields.Item(i1) & "],"
                        Next
                    End If
                Else
                    For i1 = 0 To gRESelFld_ToDis.Count - 1
                        If gCFDate.Contains(gRESelFld_ToDis(i1).ToString) Then
                            ExtractString = ExtractString & "[" & gRESelFld_ToDis(i1).ToString & "]" & ","
                        Else
                            ExtractString = ExtractString & "[" & gRESelFld_ToDis(i1).ToString & "]" & ","
                        End If
                    Next
                End If
                ExtractString = ExtractString.TrimEnd(",")
            Catch ex As Exception
            End Try
            SamplingDataAdapter = New DataTable
            For rws = 0 To DataGridView1.Rows.Count - 1
                CelValue = DataGridView1.Rows(rws).Cells(0).Value
                Dim DgvCurrentValue As Object = DataGridView1.Rows(rws).Cells(0).Value
                Dim SqlString As String = Nothing

                Call AddGroupByClauseForDrillDown(rws, DataGridView1)

                gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                Try
                    CelValue = CelValue.trim
                Catch ex As Exception
                End Try
                Try
                    If CelValue = Nothing Then
                        SqlString = "Select  " & ExtractString & " from [" & tabname & "] WHERE " & gReFirstFld & " Is Null " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy
                    Else
                        If IsDate(CelValue) Then
                            SqlString = "Select  " & ExtractString & " from [" & tabname & "] WHERE  format(" & gReFirstFld & ",""dd/mm/yyyy"")= Format('" & CelValue & "',""dd/mm/yyyy"")" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy
                        ElseIf IsNumeric(CelValue) Then
                            SqlString = "Select  " & ExtractString & " from [" & tabname & "] WHERE " & gReFirstFld & " = " & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy
                        Else

                            SqlString = "Select  " & ExtractString & " from [" & tabname & "] WHERE " & gReFirstFld & " = '" & Convert.ToString(CelValue).Replace("'", "''") & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy
                        End If
                    End If


                    Ds1 = FillDataset(SqlString, CommandType.Text, Nothing)
                Catch ez As Exception
                    Continue For
                End Try
                Try
                    Dim c1 As String = Nothing
                    Dim c2 As String = Nothing
                    Dim c3 As String = Nothing
                    Dim c4 As String = Nothing
                    Dim c5 As String = Nothing

                    Try
                        c1 = Ds1.Tables(0).Compute("Count(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        c2 = Ds1.Tables(0).Compute("Sum(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        c3 = Ds1.Tables(0).Compute("Avg(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        c4 = Ds1.Tables(0).Compute("Max(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        c5 = Ds1.Tables(0).Compute("Min(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Dim MVF As String = Nothing
                    Try
                        MVF = (((c4) - (c5)) * 100) / c5
                    Catch ex As Exception
                    End Try
                    Try
                        If Chk_Variances.Checked = True Then
                            If Not IsNumeric(txt_Resultcondition.Text) OrElse txt_Resultcondition.Text = "0" OrElse MVF > CDbl(txt_Resultcondition.Text) Then
                                Try
                                    Ary_Cond.Add(DgvCurrentValue)
                                    Ary_Cond1.Add(CntValue)
                                    Ary_Count.Add(c1)
                                    Ary_Sum.Add(c2)
                                    Ary_Avg.Add(c3)
                                    Ary_Min.Add(c5)
                                    Ary_Max.Add(c4)
                                Catch ex As Exception
                                End Try
                                Call Insert_Into_Table_for_TrendLine(Ds1)
                            Else
                            End If
                        Else
                            Try
                                Ary_Cond.Add(DgvCurrentValue)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(c1)
                                Ary_Sum.Add(c2)
                                Ary_Avg.Add(c3)
                                Ary_Min.Add(c5)
                                Ary_Max.Add(c4)
                            Catch ex As Exception
                            End Try
                            Call Insert_Into_Table_for_TrendLine(Ds1)
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            Next

            Ds.Tables.Add(SamplingDataAdapter)
        Catch d As Exception
        End Try

        Return Ds
    End Function

    Private Sub AddGroupByClauseForDrillDown(ByVal selRowNum As Integer, ByVal DataGridView1 As DataGridView)
        Dim dgvCurrentValue As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Try
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception
        End Try
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "Where "
            Dim TempColName(0) As String
            Dim ColumnName As String
            ColumnName = gReGroupBy.ToString.Replace("[", "")
            ColumnName = ColumnName.Replace("]", "")
            TempColName = ColumnName.Split(",")
            Dim SplitColumn() As String = gReGroupBy.Split(",")
            For cnt As Integer = 0 To SplitColumn.Count - 1
                dgvCurrentValue = Nothing
                CntValue = DataGridView1.Rows(selRowNum).Cells(Trim(TempColName.GetValue(cnt).ToString)).Value
                If IsCharacterField(SplitColumn.GetValue(cnt).ToString) Then
                    If IsDBNull(CntValue) Then
                        dgvCurrentValue = dgvCurrentValue & "LCASE(" & SplitColumn.GetValue(cnt).ToString & ") IS NULL"
                    Else
                        dgvCurrentValue = dgvCurrentValue & "LCASE(" & SplitColumn.GetValue(cnt).ToString & ")='" & Convert.ToString(CntValue).Replace("'", "''") & "',"
                    End If
                ElseIf isDateField(SplitColumn.GetValue(cnt).ToString) Then
                    If IsDBNull(CntValue) Then
                        dgvCurrentValue = dgvCurrentValue & SplitColumn.GetValue(cnt).ToString & " IS NULL"
                    Else
                        dgvCurrentValue = dgvCurrentValue & SplitColumn.GetValue(cnt).ToString & " = format('" & CntValue & "','mm/dd/yyyy'),"
                    End If
                ElseIf isNumericField(SplitColumn.GetValue(cnt).ToString) Then
                    If IsDBNull(CntValue) Then
                        dgvCurrentValue = dgvCurrentValue & SplitColumn.GetValue(cnt).ToString & " IS NULL"
                    Else
                        dgvCurrentValue = dgvCurrentValue & SplitColumn.GetValue(cnt).ToString & "=" & Convert.ToString(CntValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                    End If
                End If
                Try
                    dgvCurrentValue = dgvCurrentValue.TrimEnd(",")
                    dgvCurrentValue &= " and "
                    gDGVcurrentValueGroupBy += dgvCurrentValue
                Catch ex As Exception
                End Try
            Next
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If
    End Sub
    Private Sub btn_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Help.Click
        If TrendLineStatus = True Then
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Range.html")
        End If
    End Sub

    Private Sub Chk_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_SelectAll.Click
        Try
            If Chk_SelectAll.Checked = True Then
                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True

            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub

    Private Sub Btn_SelectPath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_SelectPath.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Save.Click
        If Txt_ExistingLocation.Text = "" Or Txt_TempName.Text = "" Then
            MessageBox.Show("Please enter file path and workbook name", "TCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            STartProgressBar()
            Dim Foldername As String = Nothing
            Dim wbName As String = Nothing
            Foldername = Txt_ExistingLocation.Text & "\"
            wbName = Txt_TempName.Text & ".xlsx"
            ChDir(Foldername)
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Foldername & wbName, Excel_Graph.XlFileFormat.xlOpenXMLWorkbook)
            GroupBox1.Visible = True
            GroupBox3.Visible = True
            Grb_SelectLocation.Enabled = False
            LoadColumn()
            Try
                rad_OptionCombine.Enabled = True
                tabCtrlNumericStrat.TabPages(1).Enabled = True
                tabCtrlNumericStrat.TabPages(2).Enabled = True
                tabCtrlNumericStrat.TabPages(3).Enabled = True
                tabCtrlNumericStrat.TabPages(4).Enabled = True
            Catch ex As Exception
            End Try
            Call EndProgressBar()
        End If
    End Sub
    Private Sub LoadColumn()
        LoadGlobalVariables()
        Try
            Try
                cb_BaseColumn.Items.Clear()
                cb_TransposeColumn.Items.Clear()
            Catch ex As Exception
            End Try
            For cntX As Integer = 0 To gCFStr.Count - 1
                cb_BaseColumn.Items.Add(gCFStr.Item(cntX))
            Next
            If cb_BaseColumn.Items.Count > 0 Then cb_BaseColumn.SelectedIndex = 0

            AddGroupByFieldsPre(lstGrpSelFlds)

            For cntX As Integer = 0 To gCFNum.Count - 1
                cb_TransposeColumn.Items.Add(gCFNum.Item(cntX))
                cmb_CreditColumn.Items.Add(gCFNum.Item(cntX))
                cmb_DebitColumn.Items.Add(gCFNum.Item(cntX))
            Next

            For cntX As Integer = 0 To gCFMoney.Count - 1
                cmb_CreditColumn.Items.Add(gCFMoney.Item(cntX))
                cmb_DebitColumn.Items.Add(gCFMoney.Item(cntX))
            Next

            If cb_TransposeColumn.Items.Count > 0 Then cb_TransposeColumn.SelectedIndex = 0
            If cmb_DebitColumn.Items.Count > 0 Then cmb_DebitColumn.SelectedIndex = 0
            If cmb_CreditColumn.Items.Count > 0 Then cmb_CreditColumn.SelectedIndex = 0
            txt_TrendCondtion.Text = 1
            txt_Resultcondition.Text = "25"
            Try
                For cnt As Integer = 0 To gCFOrderFields.Count - 1
                    Lst_SelInputFld.Items.Add(gCFOrderFields(cnt).ToString)
                Next
                Chk_LstSelFldSelAll.Checked = True
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class
