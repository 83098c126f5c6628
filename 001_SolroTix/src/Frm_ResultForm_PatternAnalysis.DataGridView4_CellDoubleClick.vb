Option Compare Text
Option Explicit On
Imports System.Drawing.Printing
Imports ExpandableGridView.cGridRowTemplate
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Excel
Imports SolroTix.Server_Connection
Imports SolroTix.DrawHistogram_Example
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''Gridview Cell Double Click For DrillDown
    Private Sub DataGridView4_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
            Dim SelFldstrDis As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                SelFldstrDis = SelFldstrDis & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            SelFldstrDis = SelFldstrDis.TrimEnd(",")
            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value
            AddGroupByClauseForDrillDown(DataGridView4, DataGridView4.CurrentCell.RowIndex)
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
            QryStr = Nothing
            If Svr_sCAAT_Active = False Then
                If gCFPatternOptions = "Details" Then
                    If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReIncrVal) Then
                        QryStr = "Select " & SelFldstrDis & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where  " & " [" & gReIncrVal & "] = " & NumericLiteral_11(CelValue) & " and [" & gReFirstFld & "] = " & NumericLiteral_11(CelValue1) & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & SelFldstrDis & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where  " & " [" & gReIncrVal & "] = " & NumericLiteral_11(CelValue) & " and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                        QryStr = "Select " & SelFldstrDis & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where  " & " [" & gReIncrVal & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = " & NumericLiteral_11(CelValue1) & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & SelFldstrDis & ", 'Q 4.1 to Q 4.4' As Type From [" & tabname & "] where  " & " [" & gReIncrVal & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    End If

                ElseIf gCFPatternOptions = "Summary" Then
                    If CelValue = "Q 4.1" Then
                        QryStr = "Select " & SelFldstrDis & ", 'Q 4.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFldstrDis & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 4.2" Then
                        QryStr = "Select " & SelFldstrDis & ", 'Q 4.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFldstrDis & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 4.3" Then
                        QryStr = "Select " & SelFldstrDis & ", 'Q 4.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFldstrDis & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 4.4" Then
                        QryStr = "Select " & SelFldstrDis & ", 'Q 4.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q3_Value & " And " & gReFirstFld & " <= " & Pri_Q4_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & SelFldstrDis & " Order By " & gReFirstFld & ""
                    End If
                End If
            End If
            If Not String.IsNullOrEmpty(QryStr) Then
                DrillDownResult(QryStr)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Shared Function NumericLiteral_11(value As Object) As String
        If TypeOf value Is String OrElse TypeOf value Is Double OrElse TypeOf value Is Single Then
            Return Convert.ToDouble(value).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return Convert.ToDecimal(value).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
