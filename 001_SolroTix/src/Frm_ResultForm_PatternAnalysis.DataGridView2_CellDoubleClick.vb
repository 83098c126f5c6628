Option Compare Text

Imports SolroTix.Server_Connection
Imports System.Data.OleDb
Imports SolroTix.DrawGraph
Imports SolroTix.clsExcelRpt
Imports System.Text.RegularExpressions
Imports WINCER_GRD
Imports System.Data.SqlClient
Imports WINCER_PF
Imports Microsoft.Win32
Imports SolroTix.MyDataGridView

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)

        Try
            Dim strfld As String = Nothing
            For flds As Integer = 0 To gRESelFld_ToDis.Count - 1
                strfld = strfld & "[" & gRESelFld_ToDis(flds).ToString & "],"
            Next
            strfld = strfld.TrimEnd(",")

            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value

            Dim strCelVal As String = Replace(CelValue & "", "'", "''")
            Dim strCelVal1 As String = Replace(CelValue1 & "", "'", "''")

            AddGroupByClauseForDrillDown(DataGridView2, DataGridView2.CurrentCell.RowIndex)

            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            If Svr_sCAAT_Active = False Then

                If gCFPatternOptions = "Details" Then

                    If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & strfld & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & strfld & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & strCelVal1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                        QryStr = "Select " & strfld & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & strCelVal & "' and [" & gReFirstFld & "] = " & CelValue1 & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & strfld & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & strCelVal & "' and [" & gReFirstFld & "] = '" & strCelVal1 & "'  " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    End If

                ElseIf gCFPatternOptions = "Summary" Then

                    If CelValue = "Q 2.1" Then
                        QryStr = "Select " & strfld & ", 'Q 2.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & strCelVal1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & strfld & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 2.2" Then
                        QryStr = "Select " & strfld & ", 'Q 2.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & strCelVal1 & "'  " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & strfld & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 2.3" Then
                        QryStr = "Select " & strfld & ", 'Q 2.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & strCelVal1 & "'  " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & strfld & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 2.4" Then
                        QryStr = "Select " & strfld & ", 'Q 2.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & strCelVal1 & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & strfld & " Order By " & gReFirstFld & ""

                    End If

                End If
            End If
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
