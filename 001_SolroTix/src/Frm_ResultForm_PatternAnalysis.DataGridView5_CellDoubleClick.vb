Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports WNWinCAATSvr
Imports System.Array
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Color
Imports Wincer_HtmlTextEditor

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView5_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            Dim SelFlds As String = Nothing
            For jj = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                SelFlds = SelFlds & "[" & GlobalVariable1.gRESelFld_ToDis(jj).ToString & "]" & ","
            Next
            SelFlds = SelFlds.TrimEnd(",")
            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value
            Dim CelLiteral As String = EscapeSqlLiteral(CelValue)
            Dim CelLiteral1 As String = EscapeSqlLiteral(CelValue1)
            AddGroupByClauseForDrillDown(DataGridView5, DataGridView5.CurrentCell.RowIndex)
            '6/11/2024
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
            If Svr_sCAAT_Active = False Then
                If (gCFPatternOptions = "Details") Then
                    Dim CAATCriteria0 As String = CStr(DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(DataGridView5.Columns.Count - 1).Value)
                    If CAATCriteria0.Contains("Q 1") Then
                        If (gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        ElseIf (Not gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        ElseIf (gCFNum.Contains(gReFirstFld) And Not gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelLiteral & "' and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & SelFlds & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelLiteral & "' and [" & gReFirstFld & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf CAATCriteria0.Contains("Q 2") Then
                        If (gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        ElseIf (Not gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        ElseIf (gCFNum.Contains(gReFirstFld) And Not gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelLiteral & "' and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & SelFlds & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelLiteral & "' and [" & gReFirstFld & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf CAATCriteria0.Contains("Q 3") Then
                        If (gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        ElseIf (Not gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        ElseIf (gCFNum.Contains(gReFirstFld) And Not gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelLiteral & "' and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & SelFlds & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelLiteral & "' and [" & gReFirstFld & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf CAATCriteria0.Contains("Q 4") Then
                        If (gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        ElseIf (Not gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        ElseIf (gCFNum.Contains(gReFirstFld) And Not gCFNum.Contains(gReIncrVal)) Then
                            QryStr = "Select " & SelFlds & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelLiteral & "' and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & SelFlds & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelLiteral & "' and [" & gReFirstFld & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                        End If
                    End If


                ElseIf (gCFPatternOptions = "Summary") Then

                    If CelValue.Contains("Q 1") Then
                        If (CelValue = "Q 1.1") Then
                            QryStr = "Select " & SelFlds & ", 'Q 1.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 1.2") Then
                            QryStr = "Select " & SelFlds & ", 'Q 1.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 1.3") Then
                            QryStr = "Select " & SelFlds & ", 'Q 1.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 1.4") Then
                            QryStr = "Select " & SelFlds & ", 'Q 1.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf CelValue.Contains("Q 2") Then
                        If (CelValue = "Q 2.1") Then
                            QryStr = "Select " & SelFlds & ", 'Q 2.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 2.2") Then
                            QryStr = "Select " & SelFlds & ", 'Q 2.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 2.3") Then
                            QryStr = "Select " & SelFlds & ", 'Q 2.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 2.4") Then
                            QryStr = "Select " & SelFlds & ", 'Q 2.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf CelValue.Contains("Q 3") Then
                        If (CelValue = "Q 3.1") Then
                            QryStr = "Select " & SelFlds & ", 'Q 3.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 3.2") Then
                            QryStr = "Select " & SelFlds & ", 'Q 3.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 3.3") Then
                            QryStr = "Select " & SelFlds & ", 'Q 3.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 3.4") Then
                            QryStr = "Select " & SelFlds & ", 'Q 3.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf CelValue.Contains("Q 4") Then
                        If (CelValue = "Q 4.1") Then
                            QryStr = "Select " & SelFlds & ", 'Q 4.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 4.2") Then
                            QryStr = "Select " & SelFlds & ", 'Q 4.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 4.3") Then
                            QryStr = "Select " & SelFlds & ", 'Q 4.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        ElseIf (CelValue = "Q 4.4") Then
                            QryStr = "Select " & SelFlds & ", 'Q 4.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & CelLiteral1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFlds & " Order By " & gReFirstFld & ""
                        End If

                    End If

                End If

            End If
            DrillDownResult(QryStr)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Function EscapeSqlLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
