Option Compare Text

Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    'This finds the results from selected field to be displayed on the next form
    Private Function Extract_Result_from_CDs(ByVal DataGridView1 As System.Windows.Forms.DataGridView) As DataSet

        Dim FinResult As New DataSet
        Try
            Dim ResultDisplay As String = Nothing
            Try
                If gRESelFld_ToDis.Count = 0 Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For i As Integer = 0 To (gCFOrderFields.Count) - 1
                            ResultDisplay = ResultDisplay & "[" & gCFOrderFields.Item(i) & "],"
                        Next
                    Else
                        For j As Integer = 0 To (gCFAllFields.Count) - 1
                            ResultDisplay = ResultDisplay & "[" & gCFAllFields.Item(j) & "],"
                        Next
                    End If
                Else
                    For i As Integer = 0 To (gRESelFld_ToDis.Count) - 1
                        If gCFDate.Contains(gRESelFld_ToDis.Item(i).ToString) = True Then
                            ResultDisplay = ResultDisplay & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
                        Else
                            ResultDisplay = ResultDisplay & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
                        End If
                    Next
                End If
                ResultDisplay = ResultDisplay.TrimEnd(",")
            Catch ex As Exception

            End Try
            Dim Pare_ABC_SummaryField As String
            Pare_ABC_SummaryField = ""

            If rb_ResultDetails.Checked = True Then
                Pare_ABC_SummaryField = cboAnalysisField.SelectedItem.ToString
            Else
                Pare_ABC_SummaryField = cb_SummaryCol.SelectedItem.ToString
            End If

            SamplingDataAdapter = New DataTable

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
                FinResult.Tables.Add(SamplingDataAdapter)
                Return FinResult
            End If

            'This helps to get the value of the selected field
            For r As Integer = 0 To (DataGridView1.Rows.Count) - 1

                CelValue = DataGridView1.Rows(r).Cells(0).Value
                Dim TestValue
                TestValue = DataGridView1.Rows(r).Cells(0).Value

                'To build a gGroupBy clause for drill down to obtain the groupby clause
                AddGroupByClauseForDrillDown_Pareto_ABC_ABCD(DataGridView1, r)

                gDGVcurrentValueGroupBy = "" & Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1) & ""


                'this helps to read the selected fields from the datatable
                Dim SQLString As String = Nothing

                If Svr_sCAAT_Active = False Then
                    If gRePeriodType = "Summary" Then
                        If Convert.ToString(CelValue) = Nothing Then
                            SQLString = "Select  " & ResultDisplay & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            If gCFNum.Contains(gReFirstFld) = True Then
                                SQLString = "Select  " & ResultDisplay & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & " " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                            ElseIf gCFDate.Contains(gReFirstFld) = True Then
                                SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            Else
                                SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            End If
                        End If
                    ElseIf gRePeriodType = "Details" Then

                        If Convert.ToString(CelValue) = Nothing Then
                            SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and [" & gReSecFld & "]=" & Convert.ToString(DataGridView1.Rows(r).Cells(1).Value, System.Globalization.CultureInfo.InvariantCulture) & " " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            If gCFNum.Contains(gReFirstFld) = True Then
                                SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReSecFld & "]=" & Convert.ToString(DataGridView1.Rows(r).Cells(1).Value, System.Globalization.CultureInfo.InvariantCulture) & " " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            ElseIf gCFDate.Contains(gReFirstFld) = True Then
                                SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & Convert.ToString(DataGridView1.Rows(r).Cells(1).Value, System.Globalization.CultureInfo.InvariantCulture) & " " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            Else
                                SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' and [" & gReSecFld & "]=" & Convert.ToString(DataGridView1.Rows(r).Cells(1).Value, System.Globalization.CultureInfo.InvariantCulture) & " " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            End If
                        End If
                    Else
                        If Convert.ToString(CelValue) = Nothing Then
                            SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            If gCFNum.Contains(gReFirstFld) = True Then
                                SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & " " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            ElseIf gCFDate.Contains(gReFirstFld) = True Then
                                SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                            Else
                                SQLString = "Select " & ResultDisplay & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                            End If
                        End If
                    End If

                End If


                If Svr_sCAAT_Active = False Then
                    Ds1 = FillDataset(SQLString, CommandType.Text, Nothing)
                End If


                'this generates a new colums in the drill down table to be displayed
                Try
                    Dim Cnt As Object = Nothing
                    Dim Sum As Object = Nothing
                    Dim Min As Object = Nothing
                    Dim Max As Object = Nothing
                    Dim Avg As Object = Nothing

                    Try
                        Cnt = Ds1.Tables(0).Compute("Count(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", "" & gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try

                    Try
                        Sum = Ds1.Tables(0).Compute("Sum(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", "" & gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try

                    Try
                        Avg = Ds1.Tables(0).Compute("Avg(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", "" & gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try

                    Try
                        Max = Ds1.Tables(0).Compute("Max(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", "" & gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try

                    Try
                        Min = Ds1.Tables(0).Compute("Min(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", "" & gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try

                    'This helps to compute the variances between the maximum and minimum values in the exist table
                    Dim Variance As String = Nothing
                    Try
                        If Chk_Variances.Checked = True Then
                            Variance = (((Max - Min) * 100) / Min)
                            If CDbl(Variance) > CDbl(txt_Resultcondition.Text) Or txt_Resultcondition.Text = "0" Then

                                'Insert the result into the existing table via transfer function
                                Try
                                    Ary_Cond.Add(TestValue)
                                    Ary_Cond1.Add(CntValue)
                                    Ary_Count.Add(Cnt)
                                    Ary_Sum.Add(Sum)
                                    Ary_Avg.Add(Avg)
                                    Ary_Min.Add(Min)
                                    Ary_Max.Add(Max)
                                Catch ex As Exception

                                End Try

                                Insert_Into_Table_for_TrendLine(Ds1)
                            End If
                        Else
                            'Insert the result into the existing table via transfer function
                            Try
                                Ary_Cond.Add(TestValue)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(Cnt)
                                Ary_Sum.Add(Sum)
                                Ary_Avg.Add(Avg)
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

            Next

            FinResult.Tables.Add(SamplingDataAdapter)

        Catch ex As Exception
            If SamplingDataAdapter IsNot Nothing AndAlso FinResult.Tables.Count = 0 Then
                FinResult.Tables.Add(SamplingDataAdapter)
            End If
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return FinResult
    End Function
End Class
