Option Compare Text
Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    Private Function Extract_Result_from_CDs(ByVal DataGridView1 As DataGridView) As DataSet
        Dim ds As New DataSet
        Try
            Dim selFlds As String = Nothing
            Dim i As Integer

            Try
                If gRESelFld_ToDis.Count = 0 Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For i = 0 To gCFOrderFields.Count - 1
                            selFlds += "[" & gCFOrderFields.Item(i) & "],"
                        Next
                    Else
                        For i = 0 To gCFAllFields.Count - 1
                            selFlds += "[" & gCFAllFields.Item(i) & "],"
                        Next
                    End If
                Else
                    For i = 0 To gRESelFld_ToDis.Count - 1
                        If gCFDate.Contains(gRESelFld_ToDis(i).ToString) Then
                            selFlds += "[" & gRESelFld_ToDis(i).ToString & "],"
                        Else
                            selFlds += "[" & gRESelFld_ToDis(i).ToString & "],"
                        End If
                    Next
                End If
                selFlds = selFlds.TrimEnd(",")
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
            For J As Integer = 0 To DataGridView1.Rows.Count - 1
                CelValue = DataGridView1.Rows(J).Cells(0).Value
                Dim CelValue1 As Object = DataGridView1.Rows(J).Cells(1).Value 'you want to compare
                Dim CellValue2 As Object = DataGridView1.Rows(J).Cells(0).Value
                Dim CelValueText As String = CStr(CelValue & "").Replace("'", "''")
                Dim CelValue1Text As String = CStr(CelValue1 & "").Replace("'", "''")

                Dim Cel0Value As String = Nothing
                AddGroupByClauseForDrillDown(J, DataGridView1)
                gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                If Svr_sCAAT_Active = False Then
                    If gReMinVal = Nothing Then
                        If CelValue = Nothing Then
                            If gReIncrVal = "Bottom" Then
                                Cel0Value = "Select  " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & " is Null Order By " + gReFirstFld + " Desc" + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                            ElseIf gReIncrVal = "Top" Then
                                Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & " is Null Order By " + gReFirstFld + " Asc" + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                            End If
                        Else
                            If gReIncrVal = "Bottom" Then
                                Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & "='" & CelValueText & "'  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "Order By " + gReFirstFld + " Desc "
                            ElseIf gReIncrVal = "Top" Then
                                Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & "='" & CelValueText & "' " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Asc"
                            End If
                        End If
                    Else
                        If CelValue = Nothing Then
                            If IsDate(CelValue1) Then
                                If gReIncrVal = "Bottom" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & " is Null and  format(" & gReFirstFld & ",""dd/mm/yyyy"")= Format('" & CelValue1Text & "',""dd/mm/yyyy"") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Desc"
                                ElseIf gReIncrVal = "Top" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & " is Null and format(" & gReFirstFld & ",""dd/mm/yyyy"")= Format('" & CelValue1Text & "',""dd/mm/yyyy"") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Asc"
                                End If

                            ElseIf IsNumeric(CelValue1) Then
                                If gReIncrVal = "Bottom" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & " is Null and  " & gReFirstFld & "=" & NumericLiteral(CelValue1) & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Desc"
                                ElseIf gReIncrVal = "Top" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & " is Null and " & gReFirstFld & "=" & NumericLiteral(CelValue1) & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Asc"
                                End If
                            Else
                                If gReIncrVal = "Bottom" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & " is Null and  " & gReFirstFld & "='" & CelValue1Text & "' " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Desc"
                                ElseIf gReIncrVal = "Top" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReMinVal & " is Null and " & gReFirstFld & "='" & CelValue1Text & "' " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Asc"
                                End If
                            End If
                        Else
                            If IsDate(CelValue1) Then
                                If gReIncrVal = "Bottom" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE format(" & gReFirstFld & ",""dd/mm/yyyy"")= Format('" & CelValue1Text & "',""dd/mm/yyyy"")   " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "    Order By " + gReFirstFld + " Desc"
                                ElseIf gReIncrVal = "Top" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE format(" & gReFirstFld & ",""dd/mm/yyyy"")= Format('" & CelValue1Text & "',""dd/mm/yyyy"")   " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Asc"
                                End If
                            ElseIf IsNumeric(CelValue1) Then
                                If gReIncrVal = "Bottom" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReFirstFld & "=" & NumericLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "    Order By " + gReFirstFld + " Desc"
                                ElseIf gReIncrVal = "Top" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReFirstFld & "=" & NumericLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Asc"
                                End If
                            Else
                                If gReIncrVal = "Bottom" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReFirstFld & "='" & CelValue1Text & "'  " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "    Order By " + gReFirstFld + " Desc"
                                ElseIf gReIncrVal = "Top" Then
                                    Cel0Value = "Select   " + selFlds + " from [" & tabname & "] WHERE " & gReFirstFld & "='" & CelValue1Text & "'  " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "   Order By " + gReFirstFld + " Asc"
                                End If
                            End If
                        End If
                    End If
                    ds1 = FillDataset(Cel0Value, CommandType.Text, Nothing)
                End If

                Try
                    Dim tt As Object = Nothing
                    Dim u1 As Object = Nothing
                    Dim u2 As Object = Nothing
                    Dim u3 As Object = Nothing
                    Dim u4 As Object = Nothing
                    Try

                        tt = ds1.Tables(0).Compute("Count(" + gReFirstFld.Replace("[", "").Replace("]", "") + ")", gReFirstFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try

                        u1 = ds1.Tables(0).Compute("Sum(" + gReFirstFld.Replace("[", "").Replace("]", "") + ")", gReFirstFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try

                        u4 = ds1.Tables(0).Compute("Avg(" + gReFirstFld.Replace("[", "").Replace("]", "") + ")", gReFirstFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try

                        u2 = ds1.Tables(0).Compute("Max(" + gReFirstFld.Replace("[", "").Replace("]", "") + ")", gReFirstFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try

                        u3 = ds1.Tables(0).Compute("Min(" + gReFirstFld.Replace("[", "").Replace("]", "") + ")", gReFirstFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try

                    Dim variance As String = Nothing
                    Try
                        If Chk_Variances.Checked = True Then
                            variance = (u2 - u3) * 100 / u3
                            If CDbl(variance) > CDbl(txt_Resultcondition.Text) Or txt_Resultcondition.Text = "0" Then
                                Try
                                    Ary_Cond.Add(CellValue2)
                                    Ary_Cond1.Add(CntValue)
                                    Ary_Count.Add(tt)
                                    Ary_Sum.Add(u1)
                                    Ary_Avg.Add(u4)
                                    Ary_Min.Add(u3)
                                    Ary_Max.Add(u2)

                                Catch ex As Exception
                                End Try
                                Insert_Into_Table_for_TrendLine(ds1)
                            End If
                        Else
                            Try
                                Ary_Cond.Add(CellValue2)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(tt)
                                Ary_Sum.Add(u1)
                                Ary_Avg.Add(u4)
                                Ary_Min.Add(u3)
                                Ary_Max.Add(u2)

                            Catch ex As Exception
                            End Try
                            Insert_Into_Table_for_TrendLine(ds1)
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            Next
            ds.Tables.Add(SamplingDataAdapter)
        Catch ex As Exception
            If SamplingDataAdapter IsNot Nothing AndAlso ds.Tables.Count = 0 Then
                ds.Tables.Add(SamplingDataAdapter)
            End If
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ds
    End Function

    Private Shared Function NumericLiteral(ByVal value As Object) As String
        Return CDbl(value).ToString("R", Global.System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
