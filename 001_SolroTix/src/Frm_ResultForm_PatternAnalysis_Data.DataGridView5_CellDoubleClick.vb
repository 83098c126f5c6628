Option Compare Text
Imports System.Data.SqlClient
Imports WINCER_GRD
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports System.Math
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.word

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form


    Private Sub DataGridView5_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

            Dim strval As String = Nothing
            For x = 0 To gRESelFld_ToDis.Count - 1
                strval = strval & "[" & gRESelFld_ToDis.Item(x).ToString & "],"
            Next
            strval = strval.TrimEnd(",")
            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value
            If Svr_sCAAT_Active = False Then
                If gCFPatternOptions = "Details" Then
                    Dim TypeQurvl As String
                    TypeQurvl = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(DataGridView5.Columns.Count - 1).Value
                    If TypeQurvl.Contains("Q 1") Then
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal) Then
                            QryStr = "Select " & strval & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                            QryStr = "Select " & strval & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                            QryStr = "Select " & strval & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelValue & "' and [" & gReFirstFld & "] = " & CelValue1 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & strval & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelValue & "' and [" & gReFirstFld & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf TypeQurvl.Contains("Q 2") Then
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal) Then
                            QryStr = "Select " & strval & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                            QryStr = "Select " & strval & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                            QryStr = "Select " & strval & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelValue & "' and [" & gReFirstFld & "] = " & CelValue1 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & strval & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelValue & "' and [" & gReFirstFld & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf TypeQurvl.Contains("Q 3") Then
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal) Then
                            QryStr = "Select " & strval & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                            QryStr = "Select " & strval & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                            QryStr = "Select " & strval & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelValue & "' and [" & gReFirstFld & "] = " & CelValue1 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & strval & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelValue & "' and [" & gReFirstFld & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        End If

                    ElseIf TypeQurvl.Contains("Q 4") Then
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal) Then
                            QryStr = "Select " & strval & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                            QryStr = "Select " & strval & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                            QryStr = "Select " & strval & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelValue & "' and [" & gReFirstFld & "] = " & CelValue1 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & strval & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelValue & "' and [" & gReFirstFld & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                        End If
                    End If
                ElseIf gCFPatternOptions = "Summary" Then
                    If CelValue.Contains("Q 1") Then
                        If CelValue = "Q 1.1" Then
                            QryStr = "Select " & strval & ", 'Q 1.1' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & gReMinVal & " And " & gReFirstFld & "" & " < " & Pri_Q1_Value & " And ( " & gReSecFld & "" & " >= " & gReMinVal1 & " And " & gReSecFld & "" & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 1.2" Then
                            QryStr = "Select " & strval & ", 'Q 1.2' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & gReMinVal & " And " & gReFirstFld & "" & " < " & Pri_Q1_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q1_Value & " And " & gReSecFld & "" & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 1.3" Then
                            QryStr = "Select " & strval & ", 'Q 1.3' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & gReMinVal & " And " & gReFirstFld & "" & " < " & Pri_Q1_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q2_Value & " And " & gReSecFld & "" & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 1.4" Then
                            QryStr = "Select " & strval & ", 'Q 1.4' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & gReMinVal & " And " & gReFirstFld & "" & " < " & Pri_Q1_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q3_Value & " And " & gReSecFld & "" & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf CelValue.Contains("Q 2") Then
                        If CelValue = "Q 2.1" Then
                            QryStr = "Select " & strval & ", 'Q 2.1' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q1_Value & " And " & gReFirstFld & "" & " < " & Pri_Q2_Value & " And ( " & gReSecFld & "" & " >= " & gReMinVal1 & " And " & gReSecFld & "" & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 2.2" Then
                            QryStr = "Select " & strval & ", 'Q 2.2' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q1_Value & " And " & gReFirstFld & "" & " < " & Pri_Q2_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q1_Value & " And " & gReSecFld & "" & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 2.3" Then
                            QryStr = "Select " & strval & ", 'Q 2.3' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q1_Value & " And " & gReFirstFld & "" & " < " & Pri_Q2_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q2_Value & " And " & gReSecFld & "" & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 2.4" Then
                            QryStr = "Select " & strval & ", 'Q 2.4' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q1_Value & " And " & gReFirstFld & "" & " < " & Pri_Q2_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q3_Value & " And " & gReSecFld & "" & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf CelValue.Contains("Q 3") Then
                        If CelValue = "Q 3.1" Then
                            QryStr = "Select " & strval & ", 'Q 3.1' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q2_Value & " And " & gReFirstFld & "" & " < " & Pri_Q3_Value & " And ( " & gReSecFld & "" & " >= " & gReMinVal1 & " And " & gReSecFld & "" & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 3.2" Then
                            QryStr = "Select " & strval & ", 'Q 3.2' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q2_Value & " And " & gReFirstFld & "" & " < " & Pri_Q3_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q1_Value & " And " & gReSecFld & "" & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 3.3" Then
                            QryStr = "Select " & strval & ", 'Q 3.3' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q2_Value & " And " & gReFirstFld & "" & " < " & Pri_Q3_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q2_Value & " And " & gReSecFld & "" & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 3.4" Then
                            QryStr = "Select " & strval & ", 'Q 3.4' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q2_Value & " And " & gReFirstFld & "" & " < " & Pri_Q3_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q3_Value & " And " & gReSecFld & "" & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        End If
                    ElseIf CelValue.Contains("Q 4") Then
                        If CelValue = "Q 4.1" Then
                            QryStr = "Select " & strval & ", 'Q 4.1' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q3_Value & " And " & gReFirstFld & "" & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & "" & " >= " & gReMinVal1 & " And " & gReSecFld & "" & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 4.2" Then
                            QryStr = "Select " & strval & ", 'Q 4.2' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q3_Value & " And " & gReFirstFld & "" & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q1_Value & " And " & gReSecFld & "" & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 4.3" Then
                            QryStr = "Select " & strval & ", 'Q 4.3' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q3_Value & " And " & gReFirstFld & "" & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q2_Value & " And " & gReSecFld & "" & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 4.4" Then
                            QryStr = "Select " & strval & ", 'Q 4.4' As Type From [" & tabname & "] where " & gReFirstFld & "" & " >= " & Pri_Q3_Value & " And " & gReFirstFld & "" & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & "" & " >= " & Sec_Q3_Value & " And " & gReSecFld & "" & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & CelValue1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & strval & " Order By " & gReFirstFld & ""
                        End If
                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
        End Try
    End Sub

End Class
