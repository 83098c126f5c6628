Option Compare Text
Imports System.Math
Imports System.Globalization
Imports Microsoft.Office.Interop

Partial Public Class Frm_ParatoAnalysis
    Inherits System.Windows.Forms.Form

    Private str_RemovedSummaryFld As String
    Private Sub Cbo_SummaryField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SummaryField.SelectedIndexChanged
        ErrorProvider1.Clear()
        Try
            If (Cbo_SummaryField.SelectedItem.ToString() = "None" And cboAnalysisField.SelectedItem.ToString = "None") Then
                Rb_Details.Enabled = False
                Rb_Summary.Enabled = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = False
                SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSummaryFld, Cbo_SummaryField.SelectedItem.ToString)
                Exit Sub
            ElseIf cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                ErrorProvider1.SetError(Cbo_SummaryField, "Both Analysis and Summary field should not be same")
            ElseIf (cboAnalysisField.SelectedItem.ToString = "None" Or Cbo_SummaryField.SelectedItem.ToString = "None") Then
                Rb_Details.Enabled = False
                Rb_Summary.Enabled = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = False
            Else
                Rb_Details.Enabled = True
                Rb_Summary.Enabled = True
                Rb_Summary.Checked = True
            End If
        Catch ex As Exception
            Rb_Details.Enabled = False
            Rb_Summary.Enabled = False
            Rb_Details.Checked = False
            Rb_Summary.Checked = False
        End Try
        If Sampling_Status = True Then
            Rb_Summary.Checked = True
            Rb_Details.Checked = False
            Rb_Details.Visible = False
            grp_DisplayOptions.Visible = False
        End If
        Dim ComboVal As String = Nothing
        If Cbo_SummaryField.SelectedItem IsNot Nothing Then
        ComboVal = Cbo_SummaryField.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSummaryFld, ComboVal)
        End If


    End Sub
    Private str_RemovedPrimaryFld As String
    Private Sub cboAnalysisField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAnalysisField.SelectedIndexChanged
        ErrorProvider1.Clear()
        Try
            If (Cbo_SummaryField.SelectedItem.ToString() = "None" And cboAnalysisField.SelectedItem.ToString = "None") Then
                Rb_Details.Enabled = False
                Rb_Summary.Enabled = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = False
                SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedPrimaryFld, cboAnalysisField.SelectedItem.ToString)
                Exit Sub
            ElseIf cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                ErrorProvider1.SetError(cboAnalysisField, "Both Analysis and Summary field should not be same")
            ElseIf (cboAnalysisField.SelectedItem.ToString = "None" Or Cbo_SummaryField.SelectedItem.ToString = "None") Then
                Rb_Details.Enabled = False
                Rb_Summary.Enabled = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = False
            Else
                Rb_Details.Enabled = True
                Rb_Summary.Enabled = True
                Rb_Summary.Checked = True
            End If
        Catch ex As Exception
            Rb_Details.Enabled = False
            Rb_Summary.Enabled = False
            Rb_Details.Checked = False
            Rb_Summary.Checked = False
        End Try
        If Sampling_Status = True Then
            Rb_Summary.Checked = True
            Rb_Details.Checked = False
            Rb_Details.Visible = False
            grp_DisplayOptions.Visible = False
        End If
        Dim ComboVal As String = Nothing
        If cboAnalysisField.SelectedItem IsNot Nothing Then
        ComboVal = cboAnalysisField.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedPrimaryFld, ComboVal)
        End If


    End Sub
    Private Sub CmdFX_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim frmn As New FrmAnaliticalFilter
        frmn.ShowDialog()
        frmn.Dispose()
        txtCondition.Text = gSoAPAnalyticalFilter
    End Sub
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
    Private Sub Rb_Sum2Flds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Sum2Flds.CheckedChanged
        Try
            If Rb_Sum2Flds.Checked = True Then
                Label1.Visible = True
                Cbo_SecondaryFld.Visible = True
                Label5.Text = "STEP 5:"
                Label5.ForeColor = Color.Blue
                Label8.Visible = True
                Label13.Visible = True
            Else
                Label1.Visible = False
                Cbo_SecondaryFld.Visible = False
                Label5.Text = "STEP 4:"
                Label5.ForeColor = Color.Blue
                Label8.Visible = False
                Label13.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
#Region "TAB-3 Option Button Flag"
    Private Sub Chk_SelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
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
#End Region
#Region "TAB-4-Drill Down Begin"
#End Region

    Private Sub Cbo_ParatoRule_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ParatoRule.SelectedIndexChanged
        Try
            Dim arr As String()
            Dim SplitStr As String = Cbo_ParatoRule.SelectedItem.ToString
            arr = SplitStr.Split("-"c)
            cbo_TrendLineValue.Items.Clear()
            cbo_TrendLineValue.Items.Add("Pareto" & " - " & arr(0).Trim)
            cbo_TrendLineValue.Items.Add("Pareto" & " - " & arr(1).Trim)
            cbo_TrendLineValue.Items.Add("All")
            cbo_TrendLineValue.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt_TrendCondtion_TextChanged(sender As Object, e As EventArgs) Handles txt_TrendCondtion.TextChanged
        If IsNumeric(txt_TrendCondtion.Text) = True Then

        Else
            txt_TrendCondtion.Text = ""
        End If
    End Sub
    Private Function Extract_Result_from_CDs(DataGridView1 As DataGridView) As DataSet
        Dim NestedDataset As New DataSet
        Try
            Dim s As String = Nothing
            Try
                If gRESelFld_ToDis.Count = 0 Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For r = 0 To (gCFOrderFields.Count - 1)
                            s = s & "["
                            s = s & (gCFOrderFields(r) & "],")
                        Next
                    Else
                        For r = 0 To (gCFAllFields.Count - 1)
                            s = s & "["
                            s = s & (gCFAllFields(r) & "],")
                        Next
                    End If
                Else
                    For r = 0 To (gRESelFld_ToDis.Count - 1)
                        If gCFDate.Contains(gRESelFld_ToDis(r).ToString) Then
                            s = s & "[" & gRESelFld_ToDis(r).ToString & "],"
                        Else
                            s = s & "[" & gRESelFld_ToDis(r).ToString & "],"
                        End If
                    Next
                End If
                s = s.TrimEnd(CChar(","))
            Catch ex As Exception
            End Try
            SamplingDataAdapter = New DataTable
            Ary_Cond.Clear()
            Ary_Cond1.Clear()
            Ary_Count.Clear()
            Ary_Sum.Clear()
            Ary_Avg.Clear()
            Ary_Min.Clear()
            Ary_Max.Clear()
            For row As Integer = 0 To DataGridView1.Rows.Count - 1
              Try
                'Get the value of the first column for that row.
                CelValue = DataGridView1.Rows(row).Cells(0).Value
                Dim PrimValue As Object = DataGridView1.Rows(row).Cells(0).Value

                Dim Sql As String = Nothing
                AddGroupByClauseForDrillDown_Pareto_ABC_ABCD(DataGridView1, row)
                gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                If Svr_sCAAT_Active = False Then
                    If gRePeriodType = "Summary" Then
                        If Convert.ToString(CelValue) = Nothing Then
                            Sql = "Select " & s & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null  " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            If gCFNum.Contains(gReFirstFld) Then
                                Sql = "Select " & s & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & "  " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            ElseIf gCFDate.Contains(gReFirstFld) Then
                                Sql = "Select " & s & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue.ToString.Replace("'", "''") & "','dd/MM/yyyy')  " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            Else
                                Sql = "Select " & s & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & CelValue.ToString.Replace("'", "''") & "'  " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            End If
                        End If
                    ElseIf gRePeriodType = "Details" Then
                        If Convert.ToString(CelValue) = Nothing Then
                            Sql = "Select " & s & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & SecFldCondition(DataGridView1.Rows(row).Cells(1).Value) & "  " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            If gCFNum.Contains(gReFirstFld) Then
                                Sql = "Select " & s & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & SecFldCondition(DataGridView1.Rows(row).Cells(1).Value) & "  " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            ElseIf gCFDate.Contains(gReFirstFld) Then
                                Sql = "Select " & s & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue.ToString.Replace("'", "''") & "','dd/MM/yyyy')" & SecFldCondition(DataGridView1.Rows(row).Cells(1).Value) & "  " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            Else
                                Sql = "Select " & s & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & CelValue.ToString.Replace("'", "''") & "'" & SecFldCondition(DataGridView1.Rows(row).Cells(1).Value) & "  " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            End If
                        End If
                    Else
                        If Convert.ToString(CelValue) = Nothing Then
                            Sql = "Select " & s & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null   " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            If gCFNum.Contains(gReFirstFld) Then
                                Sql = "Select " & s & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & "  " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            ElseIf gCFDate.Contains(gReFirstFld) Then
                                Sql = "Select " & s & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue.ToString.Replace("'", "''") & "','dd/MM/yyyy')   " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            Else
                                Sql = "Select " & s & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & CelValue.ToString.Replace("'", "''") & "'   " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            End If
                        End If
                    End If
                End If
                If Svr_sCAAT_Active = False Then
                    Ds1 = FillDataset(Sql, CommandType.Text, Nothing)
                End If
                Try


                    Dim Cnt As Object = Nothing
                    Dim Total As Object = Nothing
                    Dim Max As Object = Nothing
                    Dim Min As Object = Nothing
                    Dim MV As Object = Nothing
                    Dim RangeMV As String
                    Try
                        Cnt = Ds1.Tables(0).Compute("Count(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        Total = Ds1.Tables(0).Compute("Sum(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        MV = Ds1.Tables(0).Compute("Avg(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        Max = Ds1.Tables(0).Compute("Max(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        Min = Ds1.Tables(0).Compute("Min(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    RangeMV = Nothing

                    Try
                        RangeMV = (((Max - Min) * 100) / Min)
                    Catch ex As Exception
                    End Try
                    Try
                        If (CDbl(RangeMV) > CDbl(txt_Resultcondition.Text)) Or txt_Resultcondition.Text = "0" Then
                            Try
                                Ary_Cond.Add(PrimValue)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(Cnt)
                                Ary_Sum.Add(Total)
                                Ary_Avg.Add(MV)
                                Ary_Min.Add(Min)
                                Ary_Max.Add(Max)
                            Catch ex As Exception
                            End Try
                            Insert_Into_Table_for_TrendLine(Ds1)
                        End If
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try

              Catch ex As Exception
              End Try
            Next
            NestedDataset.Tables.Add(SamplingDataAdapter)
        Catch ex As Exception

        End Try
        Return NestedDataset
    End Function
    Private Shared Function SecFldCondition(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return " and [" & gReSecFld & "] is Null"
        Return " and [" & gReSecFld & "]=" & NumericLiteral(value)
    End Function
    Private Shared Function NumericLiteral(value As Object) As String
        If TypeOf value Is String Then
            Return Double.Parse(CStr(value), NumberStyles.Float Or NumberStyles.AllowThousands).ToString("R", CultureInfo.InvariantCulture)
        End If
        Return Convert.ToString(value, CultureInfo.InvariantCulture)
    End Function
End Class
