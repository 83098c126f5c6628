Option Compare Text
Imports System.Data.Odbc
Imports WincerGRDLib
Imports WINCER_GRD.WincerGrid
Imports WINCER_PF
Imports Newtonsoft.Json.Linq
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports Wincer_HtmlTextEditor
Imports Wincer.My.Resources
Imports System.Linq
Imports System.Globalization
Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    Private Function Extract_Result_from_CDs(ByVal DataGridView1 As DataGridView) As DataSet
        Dim ds1 As DataSet = New DataSet
        Try
            Dim selectFields As String = Nothing
            Try
                If GlobalVariable1.gRESelFld_ToDis.Count = 0 Then

                    If GlobalVariable1.gCFAllFields.Count = GlobalVariable1.gCFOrderFields.Count Then
                        For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                            selectFields = selectFields + "[" & GlobalVariable1.gCFOrderFields.Item(i) & "],"
                        Next
                    Else
                        For i As Integer = 0 To GlobalVariable1.gCFAllFields.Count - 1
                            selectFields = selectFields + "[" & GlobalVariable1.gCFAllFields.Item(i) & "],"
                        Next
                    End If
                Else
                    For i As Integer = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                        If GlobalVariable1.gCFDate.Contains(GlobalVariable1.gRESelFld_ToDis.Item(i).ToString) Then
                            selectFields += "[" + GlobalVariable1.gRESelFld_ToDis.Item(i).ToString + "],"
                        Else
                            selectFields += "[" + GlobalVariable1.gRESelFld_ToDis.Item(i).ToString + "],"
                        End If
                    Next
                End If
                selectFields = selectFields.TrimEnd(CChar(","))
            Catch ex As Exception
            End Try
            GlobalVariable1.SamplingDataAdapter = New DataTable
            Ary_Cond.Clear()
            Ary_Cond1.Clear()
            Ary_Count.Clear()
            Ary_Sum.Clear()
            Ary_Avg.Clear()
            Ary_Min.Clear()
            Ary_Max.Clear()
            For j As Integer = 0 To DataGridView1.Rows.Count - 1
                GlobalVariable1.CelValue = DataGridView1.Rows(j).Cells(0).Value
                Dim Cond = DataGridView1.Rows(j).Cells(0).Value
                Dim selectQuery As String = Nothing
                AddGroupByClauseForDrillDown_Pareto_ABC_ABCD(DataGridView1, j)

                GlobalVariable1.gDGVcurrentValueGroupBy = Microsoft.VisualBasic.Strings.Replace(LCase(GlobalVariable1.gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                If Server_Connection.Svr_sCAAT_Active = False Then
                    If GlobalVariable1.gRePeriodType = "Summary" Then
                        If Convert.ToString(GlobalVariable1.CelValue) = Nothing Then
                            selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "] is Null  " + GlobalVariable1.gDGVcurrentValueGroupBy + "  " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        Else
                            If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then
                                selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]=" & SqlNumberLiteral(GlobalVariable1.CelValue) & "  " & GlobalVariable1.gDGVcurrentValueGroupBy & "  " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                            ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then

                                selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE format([" + GlobalVariable1.gReFirstFld + "],'dd/MM/yyyy')=format('" & Microsoft.VisualBasic.Strings.Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "','dd/MM/yyyy')  " & GlobalVariable1.gDGVcurrentValueGroupBy & "  " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                            Else
                                selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]='" & Microsoft.VisualBasic.Strings.Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "'  " & GlobalVariable1.gDGVcurrentValueGroupBy & "  " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                            End If
                        End If
                    ElseIf GlobalVariable1.gRePeriodType = "Details" Then
                        If Convert.ToString(GlobalVariable1.CelValue) = Nothing Then
                            selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "] is Null and [" + GlobalVariable1.gReSecFld + "]=" & SqlNumberLiteral(DataGridView1.Rows(j).Cells(1).Value) & "  " & GlobalVariable1.gDGVcurrentValueGroupBy & "  " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        Else
                            If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then
                                selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]=" & SqlNumberLiteral(GlobalVariable1.CelValue) & " and [" & GlobalVariable1.gReSecFld & "]=" & SqlNumberLiteral(DataGridView1.Rows(j).Cells(1).Value) & "  " & GlobalVariable1.gDGVcurrentValueGroupBy & " " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "

                            ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then
                                selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE format([" + GlobalVariable1.gReFirstFld + "],'dd/MM/yyyy')=format('" & Microsoft.VisualBasic.Strings.Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "','dd/MM/yyyy') and [" & GlobalVariable1.gReSecFld & "]=" & SqlNumberLiteral(DataGridView1.Rows(j).Cells(1).Value) & "  " & GlobalVariable1.gDGVcurrentValueGroupBy & " " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                            Else
                                selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]='" & Microsoft.VisualBasic.Strings.Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "' and [" & GlobalVariable1.gReSecFld & "]=" & SqlNumberLiteral(DataGridView1.Rows(j).Cells(1).Value) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                            End If
                        End If
                    Else
                        If Convert.ToString(GlobalVariable1.CelValue) = Nothing Then
                            selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "] is Null " + GlobalVariable1.gDGVcurrentValueGroupBy + " " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        Else
                            If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then
                                selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]=" & SqlNumberLiteral(GlobalVariable1.CelValue) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                            ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then
                                selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE format([" + GlobalVariable1.gReFirstFld + "],'dd/MM/yyyy')=format('" & Microsoft.VisualBasic.Strings.Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "','dd/MM/yyyy')  " & GlobalVariable1.gDGVcurrentValueGroupBy & "  " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                            Else
                                selectQuery = "Select " + selectFields + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]='" & Microsoft.VisualBasic.Strings.Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "' " & GlobalVariable1.gDGVcurrentValueGroupBy & " " + Microsoft.VisualBasic.Strings.Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                            End If
                        End If
                    End If

                    GlobalVariable1.Ds1 = GlobalVariable1.FillDataset(selectQuery, CommandType.Text, Nothing)
                End If
                Try
                    Dim Count = Nothing
                    Dim Total = Nothing

                    Dim avg = Nothing
                    Dim max = Nothing
                    Dim min = Nothing

                    Try
                        Count = GlobalVariable1.Ds1.Tables(0).Compute("Count(" + GlobalVariable1.gReSecFld.Replace("[", "").Replace("]", "") + ")", GlobalVariable1.gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        Total = GlobalVariable1.Ds1.Tables(0).Compute("Sum(" + GlobalVariable1.gReSecFld.Replace("[", "").Replace("]", "") + ")", GlobalVariable1.gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        avg = GlobalVariable1.Ds1.Tables(0).Compute("Avg(" + GlobalVariable1.gReSecFld.Replace("[", "").Replace("]", "") + ")", GlobalVariable1.gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        max = GlobalVariable1.Ds1.Tables(0).Compute("Max(" + GlobalVariable1.gReSecFld.Replace("[", "").Replace("]", "") + ")", GlobalVariable1.gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        min = GlobalVariable1.Ds1.Tables(0).Compute("Min(" + GlobalVariable1.gReSecFld.Replace("[", "").Replace("]", "") + ")", GlobalVariable1.gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Dim Imp_Var As String = Nothing
                    Try
                        If Chk_Variances.Checked = True Then
                            Imp_Var = ((max - min) * 100) / min
                            If CDbl(Imp_Var) > CDbl(txt_Resultcondition.Text) Or txt_Resultcondition.Text = "0" Then
                                Try
                                    Ary_Cond.Add(Cond)
                                    Ary_Cond1.Add(CntValue)
                                    Ary_Count.Add(Count)
                                    Ary_Sum.Add(Total)
                                    Ary_Avg.Add(avg)
                                    Ary_Min.Add(min)
                                    Ary_Max.Add(max)
                                Catch ex As Exception
                                End Try
                                GlobalVariable1.Insert_Into_Table_for_TrendLine(GlobalVariable1.Ds1)
                            End If
                        Else
                            Try
                                Ary_Cond.Add(Cond)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(Count)
                                Ary_Sum.Add(Total)
                                Ary_Avg.Add(avg)
                                Ary_Min.Add(min)
                                Ary_Max.Add(max)
                            Catch ex As Exception
                            End Try
                            GlobalVariable1.Insert_Into_Table_for_TrendLine(GlobalVariable1.Ds1)
                        End If
                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                End Try
            Next
            ds1.Tables.Add(GlobalVariable1.SamplingDataAdapter)
        Catch ex As Exception
            If GlobalVariable1.SamplingDataAdapter IsNot Nothing AndAlso ds1.Tables.Count = 0 Then
                ds1.Tables.Add(GlobalVariable1.SamplingDataAdapter)
            End If
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds1
    End Function

    Private Shared Function SqlNumberLiteral(ByVal value As Object) As String
        Dim number As Decimal
        Dim text As String = Convert.ToString(value, CultureInfo.CurrentCulture)
        If Decimal.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, number) Then
            Return number.ToString(CultureInfo.InvariantCulture)
        End If
        Return "'" & Microsoft.VisualBasic.Strings.Replace(text, "'", "''") & "'"
    End Function


End Class
