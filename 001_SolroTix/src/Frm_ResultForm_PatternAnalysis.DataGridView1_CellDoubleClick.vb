Option Compare Text

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form


    Private Sub UpDateMyStatus()
        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                lblRecords.Text = DataGridView1.RowCount & " " & "Records" & Space(5) & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                lblRecords.Text = DataGridView2.RowCount & " " & "Records" & Space(5) & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                lblRecords.Text = DataGridView3.RowCount & " " & "Records" & Space(5) & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                lblRecords.Text = DataGridView4.RowCount & " " & "Records" & Space(5) & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                lblRecords.Text = DataGridView5.RowCount & " " & "Records" & Space(5) & "Condition : " & gReCondtoDisp & ""
            End If
            Count1 = TabControl1.TabPages(0).Text
            Count1 = System.Text.RegularExpressions.Regex.Replace(Count1, "[^\d]", " ")
            Count1 = Count1.Trim()
            Count2 = TabControl1.TabPages(1).Text
            Count2 = System.Text.RegularExpressions.Regex.Replace(Count2, "[^\d]", " ")
            Count2 = Count2.Trim()
            Count3 = TabControl1.TabPages(2).Text
            Count3 = System.Text.RegularExpressions.Regex.Replace(Count3, "[^\d]", " ")
            Count3 = Count3.Trim()
            Count4 = TabControl1.TabPages(3).Text
            Count4 = System.Text.RegularExpressions.Regex.Replace(Count4, "[^\d]", " ")
            Count4 = Count4.Trim()
        Catch ex As Exception
        End Try
    End Sub

    Private Function NumericLiteral(value As Object) As String
        Dim text As String = value & ""
        Dim number As Double
        If Not Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, number) Then
            Throw New FormatException("Value is not numeric.")
        End If
        Return number.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
            Dim SelCols As String = Nothing, i As Integer
            For i = 0 To gRESelFld_ToDis.Count - 1
                SelCols = SelCols & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
            Next i
            SelCols = SelCols.TrimEnd(",")
            CelValue1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(DataGridView1, DataGridView1.CurrentCell.RowIndex)
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
            QryStr = ""
            If (Svr_sCAAT_Active = False) Then
                If gCFPatternOptions = "Details" Then
                    If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & SelCols & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & NumericLiteral(CelValue) & " and [" & gReFirstFld & "] = " & NumericLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & "   " & (Replace(gReActualcond, "WHERE", " and ", 1, 1)) & "  Order By " & gReFirstFld & ""

                    ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & SelCols & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & NumericLiteral(CelValue) & " and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "   " & (Replace(gReActualcond, "WHERE", " and ", 1, 1)) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                        QryStr = "Select " & SelCols & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = " & NumericLiteral(CelValue1) & "   " & gDGVcurrentValueGroupBy & "   " & (Replace(gReActualcond, "WHERE", " and ", 1, 1)) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & SelCols & ", 'Q 1.1 to Q 1.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "   " & (Replace(gReActualcond, "WHERE", " and ", 1, 1)) & "  Order By " & gReFirstFld & ""
                    End If
                ElseIf gCFPatternOptions = "Summary" Then
                    If CelValue = "Q 1.1" Then
                        QryStr = "Select " & SelCols & ", 'Q 1.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "  " & (Replace(gReActualcond, "WHERE", " and ", 1, 1)) & "  Group By [" & gReIncrVal & "]," & SelCols & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 1.2" Then
                        QryStr = "Select " & SelCols & ", 'Q 1.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'   " & gDGVcurrentValueGroupBy & "  " & (Replace(gReActualcond, "WHERE", " and ", 1, 1)) & "  Group By [" & gReIncrVal & "]," & SelCols & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 1.3" Then
                        QryStr = "Select " & SelCols & ", 'Q 1.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "  " & (Replace(gReActualcond, "WHERE", " and ", 1, 1)) & "  Group By [" & gReIncrVal & "]," & SelCols & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 1.4" Then
                        QryStr = "Select " & SelCols & ", 'Q 1.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & gDGVcurrentValueGroupBy & "   " & (Replace(gReActualcond, "WHERE", " and ", 1, 1)) & "  Group By [" & gReIncrVal & "]," & SelCols & " Order By " & gReFirstFld & ""
                    End If
                End If
            End If
            If Not String.IsNullOrEmpty(QryStr) Then DrillDownResult(QryStr)
        Catch ex As Exception
        End Try
    End Sub
End Class
