' Event handlers on the classification form keep its option groups consistent with what the user
' picks. The chart radio button shows or hides the chart, worksheet and position groups. The
' display-form radio button enables or disables the worksheet and position groups. The summary
' radio button fills the summary-column dropdown from the first checked classification and field.
' The check lists read two shared flags on GlobalVariable1: TrendLineStatus limits lstGrpSelFlds
' to one checked item, and unless eLambda_Status is "True", the number of checked classifications
' decides whether the result options and the index-sheet box are offered.
Option Compare Text

Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    Private Sub rb_Chart_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                ' The Sparklines group is hidden only when the chart option is chosen; the Else
                ' branch leaves it as it was.
                Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rb_ResultDetails_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_ResultDetails.CheckedChanged
        If rb_ResultDetails.Checked = True Then
            cb_SummaryCol.Visible = False
        End If
    End Sub

    Private Sub rb_ResultsSummary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_ResultsSummary.CheckedChanged
        If rb_ResultsSummary.Checked = True Then
            ' Clearing first stops repeated selection of this option from piling up duplicate
            ' entries.
            cb_SummaryCol.Items.Clear()
            Try
                ' CheckedItems(0) throws when nothing is checked; the empty Catch means the
                ' dropdown just lacks that entry.
                Call cb_SummaryCol.Items.Add(Me.cboAnalysisClassifyClassification.CheckedItems(0).ToString)
            Catch ex As Exception

            End Try
            Try
                cb_SummaryCol.Items.Add(Me.lstGrpSelFlds.CheckedItems(0).ToString)
            Catch ex As Exception

            End Try
            cb_SummaryCol.Visible = True
        End If
    End Sub

    Private Sub lstGrpSelFlds_SelectedIndexChanged(sender As Object, e As ItemCheckEventArgs) Handles lstGrpSelFlds.ItemCheck
        If GlobalVariable1.TrendLineStatus = True Then
            ' In trend-line mode, checking one item unchecks every other one, so at most one stays
            ' checked. The SetItemChecked calls raise ItemCheck again with NewValue Unchecked, so
            ' this branch does not run again for them.
            If e.NewValue = CheckState.Checked Then
                For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If i <> e.Index Then
                        lstGrpSelFlds.SetItemChecked(i, False)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub cboAnalysisClassifyClassification_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles cboAnalysisClassifyClassification.ItemCheck
        ' Option Compare Text makes this string comparison case-insensitive, so "true" also skips
        ' the count logic.
        If GlobalVariable1.eLambda_Status = "True" Then
        Else
            Try
                ' ItemCheck fires before the new state is applied, so this click's change is
                ' added to the count of the checked items before it.
                Dim checkedCount As Integer = cboAnalysisClassifyClassification.CheckedItems.Count
                If e.CurrentValue = CheckState.Checked Then checkedCount -= 1
                If e.NewValue = CheckState.Checked Then checkedCount += 1
                ' Example: two items checked and the user unchecks one: the count starts at 2,
                ' drops to 1 and no item is added, so this single-classification branch runs.
                If checkedCount = 1 Then
                    Rb_ResultForm.Checked = True
                    Grp_ResultOption.Enabled = True
                    Chk_IndexSheet.Visible = False
                    Chk_IndexSheet.Checked = False
                ElseIf checkedCount > 1 Then
                    Rb_ResultForm.Checked = False
                    Grp_ResultOption.Enabled = False
                    Chk_IndexSheet.Visible = True
                    Chk_IndexSheet.Checked = True
                Else
                    Rb_ResultForm.Checked = True
                    Grp_ResultOption.Enabled = True
                End If
            Catch ex As Exception

            End Try
        End If

        If GlobalVariable1.TrendLineStatus = True Then
            If e.NewValue = CheckState.Checked Then
                For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If i <> e.Index Then
                        lstGrpSelFlds.SetItemChecked(i, False)
                    End If
                Next
            End If
        End If
    End Sub


    Private Sub lvSelFlds_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lvSelFlds.ItemCheck
        If GlobalVariable1.TrendLineStatus = True Then
            If e.NewValue = CheckState.Checked Then
                For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If i <> e.Index Then
                        lstGrpSelFlds.SetItemChecked(i, False)
                    End If
                Next
            End If
        End If
    End Sub


    Private Sub Rb_DisplayForm_CheckedChanged(sender As System.Object, e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        ' The worksheet and position groups can be used only while this option is not checked.
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub
End Class
