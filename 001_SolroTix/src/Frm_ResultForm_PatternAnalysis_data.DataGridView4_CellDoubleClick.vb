Option Compare Text

Imports System.Text.RegularExpressions
Imports PRISAREX_GRD

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form


    Private Sub DataGridView4_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            Dim S1 As String = Nothing
            For k As Integer = 0 To gRESelFld_ToDis.Count - 1
                S1 = S1 & "[" & gRESelFld_ToDis.Item(k).ToString & "],"
            Next
            S1 = S1.TrimEnd(",")

            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value

            Dim CelText As String = Replace(CStr(CelValue & ""), "'", "''")
            Dim CelText1 As String = Replace(CStr(CelValue1 & ""), "'", "''")

            If Svr_sCAAT_Active = False Then
                If gCFPatternOptions = "Details" Then
                    If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & S1 & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & NumericLiteral_11(CelValue) & " and [" & gReFirstFld & "] = " & NumericLiteral_11(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & S1 & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & NumericLiteral_11(CelValue) & " and [" & gReFirstFld & "] = '" & CelText1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                        QryStr = "Select " & S1 & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelText & "' and [" & gReFirstFld & "] = " & NumericLiteral_11(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & S1 & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & CelText & "' and [" & gReFirstFld & "] = '" & CelText1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    End If
                ElseIf gCFPatternOptions = "Summary" Then
                    If CelValue = "Q 4.1" Then
                        QryStr = "Select " & S1 & ", 'Q 4.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & CelText1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & S1 & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 4.2" Then
                        QryStr = "Select " & S1 & ", 'Q 4.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & CelText1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & S1 & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 4.3" Then
                        QryStr = "Select " & S1 & ", 'Q 4.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & CelText1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & S1 & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 4.4" Then
                        QryStr = "Select " & S1 & ", 'Q 4.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & CelText1 & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & S1 & " Order By " & gReFirstFld & ""
                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Shared Function NumericLiteral_11(ByVal value As Object) As String
        Dim text As String = CStr(value & "")
        Dim number As Double
        If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, number) Then
            Return number.ToString("R", Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function
End Class
