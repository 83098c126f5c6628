Option Compare Text
Partial Public Class Frm_RSF
    Inherits System.Windows.Forms.Form

    Private Sub lstGrpSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGrpSelFlds.SelectedIndexChanged
        Try
            For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                lstGrpSelFlds.SetItemChecked(i, False)
            Next
            lstGrpSelFlds.SetItemChecked(lstGrpSelFlds.SelectedIndex, True)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Chk_SelectAll_Click(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.Click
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
    Private Function Extract_Result_from_CDs(ByVal DataGridView1 As DataGridView) As DataSet
        Extract_Result_from_CDs = New DataSet
        Try
            Dim RE_Select_frm_CD As String
            Try
                RE_Select_frm_CD = Nothing
                If gRESelFld_ToDis.Count = 0 Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For sel As Integer = 0 To gCFOrderFields.Count - 1
                            RE_Select_frm_CD &= "[" & gCFOrderFields(sel) & "],"
                        Next
                    Else
                        For sel As Integer = 0 To gCFAllFields.Count - 1
                            RE_Select_frm_CD &= "[" & gCFAllFields(sel) & "],"
                        Next
                    End If

                Else
                    For sel As Integer = 0 To gRESelFld_ToDis.Count - 1
                        If gCFDate.Contains(gRESelFld_ToDis(sel).ToString) = True Then
                            RE_Select_frm_CD &= "[" & gRESelFld_ToDis(sel).ToString & "],"
                        Else
                            RE_Select_frm_CD &= "[" & gRESelFld_ToDis(sel).ToString & "],"
                        End If
                    Next
                End If
                RE_Select_frm_CD = RE_Select_frm_CD.TrimEnd(",")
            Catch ex As Exception
            End Try

            SamplingDataAdapter = New DataTable()
            Ary_Cond.Clear()
            Ary_Cond1.Clear()
            Ary_Count.Clear()
            Ary_Sum.Clear()
            Ary_Avg.Clear()
            Ary_Min.Clear()
            Ary_Max.Clear()

            ' Variances needs a numeric threshold; without one no group can be compared.
            If Chk_Variances.Checked = True AndAlso Not IsNumeric(txt_Resultcondition.Text) Then
                MessageBox.Show("Enter a numeric threshold for Variances.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Extract_Result_from_CDs.Tables.Add(SamplingDataAdapter)
                Return Extract_Result_from_CDs
            End If

            For s As Integer = 0 To DataGridView1.Rows.Count - 1
                CelValue = DataGridView1.Rows(s).Cells(0).Value
                Dim aryValue As Object = DataGridView1.Rows(s).Cells(0).Value
                AddGroupByClauseForDrillDown(DataGridView1, s)
                gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                Dim RE_Query As String
                RE_Query = Nothing
                If Svr_sCAAT_Active = False Then
                    If CelValue.ToString = "" Then
                        RE_Query = "Select " & RE_Select_frm_CD & " from [RSFTemp] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                    Else
                        Dim NumCelValue As Double
                        If gCFNum.Contains(gReFirstFld) = True AndAlso Double.TryParse(CelValue.ToString, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, NumCelValue) Then
                            RE_Query = "Select " & RE_Select_frm_CD & " from [RSFTemp] WHERE " & gReFirstFld & "=" & NumCelValue.ToString("R", Globalization.CultureInfo.InvariantCulture) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                        ElseIf gCFDate.Contains(gReFirstFld) = True Then
                            RE_Query = "Select " & RE_Select_frm_CD & " from [RSFTemp] WHERE format(" & gReFirstFld & ",""dd/mm/yyyy"") = Format('" & Replace(CelValue.ToString, "'", "''") & "',""dd/mm/yyyy"") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                        Else
                            RE_Query = "Select " & RE_Select_frm_CD & " from [RSFTemp] WHERE " & gReFirstFld & "='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                        End If
                    End If
                End If

                If Svr_sCAAT_Active = False Then
                    Ds1 = FillDataset(RE_Query, CommandType.Text, Nothing)
                End If

                Try
                    Dim CntQ As Object = Nothing, SumQ As Object = Nothing, AvgQ As Object = Nothing, MaxQ As Object = Nothing, MinQ As Object = Nothing
                    Try
                        CntQ = Ds1.Tables(0).Compute("Count(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception

                    End Try
                    Try
                        SumQ = Ds1.Tables(0).Compute("Sum(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception

                    End Try
                    Try
                        AvgQ = Ds1.Tables(0).Compute("Avg(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception

                    End Try
                    Try
                        MaxQ = Ds1.Tables(0).Compute("Max(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception

                    End Try
                    Try
                        MinQ = Ds1.Tables(0).Compute("Min(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception

                    End Try

                    ' tolerance
                    Dim Variance_Result As String
                    Variance_Result = Nothing
                    Try
                        If Chk_Variances.Checked = True Then
                            Variance_Result = (MaxQ - MinQ) * 100 / MinQ

                            If CDbl(Variance_Result) > CDbl(txt_Resultcondition.Text) Or txt_Resultcondition.Text = "0" Then
                                Try
                                    Ary_Cond.Add(aryValue)
                                    Ary_Cond1.Add(CntValue)
                                    Ary_Count.Add(CntQ)
                                    Ary_Sum.Add(SumQ)
                                    Ary_Avg.Add(AvgQ)
                                    Ary_Min.Add(MinQ)
                                    Ary_Max.Add(MaxQ)
                                Catch ex As Exception

                                End Try
                                GlobalVariable1.Insert_Into_Table_for_TrendLine(Ds1)
                            End If
                        Else
                            Try

                                Ary_Cond.Add(aryValue)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(CntQ)
                                Ary_Sum.Add(SumQ)
                                Ary_Avg.Add(AvgQ)
                                Ary_Min.Add(MinQ)
                                Ary_Max.Add(MaxQ)
                            Catch ex As Exception

                            End Try
                            GlobalVariable1.Insert_Into_Table_for_TrendLine(Ds1)
                        End If
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                End Try
            Next
            Extract_Result_from_CDs.Tables.Add(SamplingDataAdapter)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return Extract_Result_from_CDs
    End Function
End Class
