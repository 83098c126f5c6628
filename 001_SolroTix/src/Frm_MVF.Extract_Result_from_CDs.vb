Option Compare Text

Imports System.Data.OleDb

Imports System.Data
Imports System.Globalization
Imports System.Linq


Partial Public Class Frm_MVF
    Inherits System.Windows.Forms.Form

    Private Sub Chk_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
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

    ''--- Extract_Result_from_CDs
    Private Function Extract_Result_from_CDs(ByVal DataGridView1 As DataGridView) As DataSet
        Extract_Result_from_CDs = New DataSet
        Try
            Dim gCFOrderFldExtract As String = Nothing
            Try
                If gRESelFld_ToDis.Count = 0 Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For i = 0 To gCFOrderFields.Count - 1
                            gCFOrderFldExtract &= "[" & gCFOrderFields.Item(i) & "],"
                        Next
                    Else
                        For i = 0 To gCFAllFields.Count - 1
                            gCFOrderFldExtract &= "[" & gCFAllFields.Item(i) & "],"
                        Next
                    End If
                Else
                    For i = 0 To gRESelFld_ToDis.Count - 1
                        If gCFDate.Contains(gRESelFld_ToDis.Item(i).ToString) Then
                            gCFOrderFldExtract &= "[" & gRESelFld_ToDis.Item(i).ToString & "],"
                        Else
                            gCFOrderFldExtract &= "[" & gRESelFld_ToDis.Item(i).ToString & "],"
                        End If
                    Next
                End If
                gCFOrderFldExtract = gCFOrderFldExtract.TrimEnd(",")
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

            ' Variances needs a numeric threshold; without one no group can be compared.
            If Chk_Variances.Checked = True AndAlso Not IsNumeric(txt_Resultcondition.Text) Then
                MessageBox.Show("Enter a numeric threshold for Variances.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Extract_Result_from_CDs.Tables.Add(SamplingDataAdapter)
                Return Extract_Result_from_CDs
            End If

            For i = 0 To DataGridView1.Rows.Count - 1
                CelValue = DataGridView1.Rows(i).Cells(0).Value
                Dim CntValue = DataGridView1.Rows(i).Cells(0).Value
                AddGroupByClauseForDrillDown(DataGridView1, i)
                gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                Dim wResultCond As String = Nothing

                If Not Server_Connection.Svr_sCAAT_Active Then
                    If Convert.ToString(CelValue) = Nothing Then
                        wResultCond = "Select " & gCFOrderFldExtract & " from [" & GlobalVariable1.tabname & "] WHERE " & gReFirstFld & " is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            wResultCond = "Select " & gCFOrderFldExtract & " from [" & GlobalVariable1.tabname & "] WHERE " & gReFirstFld & "=" & ToSqlNumber(CelValue) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                        ElseIf gCFDate.Contains(gReFirstFld) Then

                            wResultCond = "Select " & gCFOrderFldExtract & " from [" & GlobalVariable1.tabname & "] WHERE format(" & gReFirstFld & ",""dd/mm/yyyy"") = Format('" & CStr(CelValue).Replace("'", "''") & "',""dd/mm/yyyy"") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                        Else
                            wResultCond = "Select " & gCFOrderFldExtract & " from [" & GlobalVariable1.tabname & "] WHERE " & gReFirstFld & "='" & CStr(CelValue).Replace("'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & gDGVcurrentValueGroupBy & ""
                        End If
                    End If
                End If

                If Not Server_Connection.Svr_sCAAT_Active Then
                    Ds1 = FillDataset(wResultCond, CommandType.Text, Nothing)
                End If

                Try
                    Dim Total_Count = Nothing
                    Dim Total_Sum = Nothing
                    Dim Total_Avg = Nothing
                    Dim Total_Min = Nothing
                    Dim Total_Max = Nothing

                    Try
                        Total_Count = Ds1.Tables(0).Compute("Count(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        Total_Sum = Ds1.Tables(0).Compute("Sum(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        Total_Avg = Ds1.Tables(0).Compute("Avg(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        Total_Max = Ds1.Tables(0).Compute("Max(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        Total_Min = Ds1.Tables(0).Compute("Min(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Dim Variance As String = Nothing
                    Try

                        If Chk_Variances.Checked = True Then
                            Variance = (((Total_Max - Total_Min) * 100) / Total_Min)
                            If CDbl(Variance) > CDbl(txt_Resultcondition.Text) Or txt_Resultcondition.Text = "0" Then
                                Try
                                    Ary_Cond.Add(CntValue)
                                    Ary_Cond1.Add(Me.CntValue)
                                    Ary_Count.Add(Total_Count)
                                    Ary_Sum.Add(Total_Sum)
                                    Ary_Avg.Add(Total_Avg)
                                    Ary_Min.Add(Total_Min)
                                    Ary_Max.Add(Total_Max)
                                Catch ex As Exception
                                End Try
                                Insert_Into_Table_for_TrendLine(Ds1)
                            End If
                        Else
                            Try
                                Ary_Cond.Add(CntValue)
                                Ary_Cond1.Add(Me.CntValue)
                                Ary_Count.Add(Total_Count)
                                Ary_Sum.Add(Total_Sum)
                                Ary_Avg.Add(Total_Avg)
                                Ary_Min.Add(Total_Min)
                                Ary_Max.Add(Total_Max)
                            Catch ex As Exception
                            End Try
                            Insert_Into_Table_for_TrendLine(Ds1)
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            Next

            Extract_Result_from_CDs.Tables.Add(SamplingDataAdapter)
        Catch ex As Exception
            If SamplingDataAdapter IsNot Nothing AndAlso Extract_Result_from_CDs.Tables.Count = 0 Then
                Extract_Result_from_CDs.Tables.Add(SamplingDataAdapter)
            End If
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Extract_Result_from_CDs
    End Function

    Private Shared Function ToSqlNumber(ByVal value As Object) As String
        Dim text As String = Convert.ToString(value, CultureInfo.CurrentCulture)
        Dim number As Decimal
        Dim real As Double
        If Decimal.TryParse(text, NumberStyles.Number, CultureInfo.CurrentCulture, number) Then
            Return number.ToString(CultureInfo.InvariantCulture)
        End If
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, real) AndAlso Not Double.IsNaN(real) AndAlso Not Double.IsInfinity(real) Then
            Return real.ToString("R", CultureInfo.InvariantCulture)
        End If
        Return "Null"
    End Function

End Class
