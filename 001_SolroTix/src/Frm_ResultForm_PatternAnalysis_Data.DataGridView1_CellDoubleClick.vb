Option Compare Text

Imports WINCER_GRD
Imports System.Windows.Forms

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    Private Sub UpDateMyStatus()

        Try

            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                lblRecords.Text = DataGridView1.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                lblRecords.Text = DataGridView2.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                lblRecords.Text = DataGridView3.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                lblRecords.Text = DataGridView4.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""

            ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                lblRecords.Text = DataGridView5.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""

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

    Private Shared Function EscapeSqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Replace(CStr(value), "'", "''")
    End Function

    Private Shared Function SqlNumberText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        If TypeOf value Is String Then
            Dim parsed As Double
            If Double.TryParse(CStr(value), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, parsed) OrElse
               Double.TryParse(CStr(value), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, parsed) Then
                Return CStr(value)
            End If
            Return "'" & EscapeSqlText(value) & "'"
        End If
        Return NumericLiteral(value)
    End Function

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        Try

            Dim strQuery As String = Nothing

            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                strQuery = strQuery & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            strQuery = strQuery.TrimEnd(",")

            CelValue1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value


            If Svr_sCAAT_Active = False Then

                If gCFPatternOptions = "Details" Then

                    If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = True Then

                        QryStr = "Select " & strQuery & ", " & "'Q 1.1 to Q 1.4' As Type From [" & tabname & "]" & " " & "where   [" & gReIncrVal & "]" & " " & "=" & " " & SqlNumberText(CelValue) & " and [" & gReFirstFld & "]" & " " & "=" & " " & SqlNumberText(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then

                        QryStr = "Select " & strQuery & ", " & "'Q 1.1 to Q 1.4' As Type From [" & tabname & "]" & " " & "where   [" & gReIncrVal & "]" & " " & "=" & " " & SqlNumberText(CelValue) & " and [" & gReFirstFld & "]" & " " & "=" & " " & "'" & EscapeSqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then

                        QryStr = "Select " & strQuery & ", " & "'Q 1.1 to Q 1.4' As Type From [" & tabname & "]" & " " & "where   [" & gReIncrVal & "]" & " " & "=" & " " & "'" & EscapeSqlText(CelValue) & "'" & " and [" & gReFirstFld & "]" & " " & "=" & " " & SqlNumberText(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    Else

                        QryStr = "Select " & strQuery & ", " & "'Q 1.1 to Q 1.4' As Type From [" & tabname & "]" & " " & "where   [" & gReIncrVal & "]" & " " & "=" & " " & "'" & EscapeSqlText(CelValue) & "'" & " and [" & gReFirstFld & "]" & " " & "=" & " " & "'" & EscapeSqlText(CelValue1) & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    End If

                ElseIf gCFPatternOptions = "Summary" Then

                    If CelValue = "Q 1.1" Then
                        QryStr = "Select " & strQuery & ", " & "'Q 1.1' As Type From [" & tabname & "]" & " " & "where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "]" & " " & "=" & " " & "'" & EscapeSqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & strQuery & " Order By " & gReFirstFld & ""

                    ElseIf CelValue = "Q 1.2" Then
                        QryStr = "Select " & strQuery & ", " & "'Q 1.2' As Type From [" & tabname & "]" & " " & "where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "]" & " " & "=" & " " & "'" & EscapeSqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & strQuery & " Order By " & gReFirstFld & ""

                    ElseIf CelValue = "Q 1.3" Then
                        QryStr = "Select " & strQuery & ", " & "'Q 1.3' As Type From [" & tabname & "]" & " " & "where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "]" & " " & "=" & " " & "'" & EscapeSqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & strQuery & " Order By " & gReFirstFld & ""

                    ElseIf CelValue = "Q 1.4" Then
                        QryStr = "Select " & strQuery & ", " & "'Q 1.4' As Type From [" & tabname & "]" & " " & "where " & gReFirstFld & " >= " & gReMinVal & " And " & gReFirstFld & " < " & Pri_Q1_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "]" & " " & "=" & " " & "'" & EscapeSqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & strQuery & " Order By " & gReFirstFld & ""

                    End If


                End If

            End If

            Call DrillDownResult(QryStr)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
