' Event handlers that show, hide, enable or disable option groups on the ABC analysis form
' according to the chosen output style, and fill the summary-column list from the current field
' choices. They also limit the grouping-field checklist to one checked item in trend-line or
' growth-factor mode. Option Compare Text makes string comparisons here ignore case.
Option Compare Text
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub rb_Chart_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked = True Then
                Me.Grp_ChartOptions.Visible = True
                Me.grp_Selworksheet.Visible = True
                Me.Grp_SelPos.Visible = True
                Me.Grp_Sparklines.Visible = False
            Else
                Me.Grp_ChartOptions.Visible = False
                Me.grp_Selworksheet.Visible = False
                Me.Grp_SelPos.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rb_ResultDetails_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ResultDetails.CheckedChanged
        If rb_ResultDetails.Checked = True Then
            Me.cb_SummaryCol.Visible = False
        End If
    End Sub

    Private Sub rb_ResultsSummary_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ResultsSummary.CheckedChanged
        If rb_ResultsSummary.Checked = True Then
            ' The list is rebuilt from scratch on each selection so repeated clicks never
            ' duplicate entries.
            Me.cb_SummaryCol.Items.Clear()
            ' Because comparison ignores case, "none" or "NONE" is also excluded.
            If Not cboAnalysisField.SelectedItem = "None" Then
                Me.cb_SummaryCol.Items.Add(cboAnalysisField.SelectedItem.ToString)
            End If
            ' CheckedItems(0) throws when no grouping field is checked; the Try then leaves only
            ' the analysis field in the list.
            Try
                Me.cb_SummaryCol.Items.Add(Me.lstGrpSelFlds.CheckedItems(0).ToString)
            Catch ex As Exception

            End Try
            Me.cb_SummaryCol.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' ItemCheck fires before the state changes, so the pending state is read from e.NewValue.
    ''' </summary>
    Private Sub lstGrpSelFlds_SelectedIndexChanged(sender As Object, e As ItemCheckEventArgs) Handles lstGrpSelFlds.ItemCheck
        If TrendLineStatus = True Then
            If e.NewValue = CheckState.Checked Then   'Limit selection Of Sort Fields To just 1 field since its trend analysis
                For i As Integer = 0 To Me.lstGrpSelFlds.Items.Count - 1
                    ' SetItemChecked re-enters this handler with NewValue Unchecked, which skips
                    ' the loop, so recursion stops after one level.
                    If i <> e.Index Then Me.lstGrpSelFlds.SetItemChecked(i, False)
                Next
            End If
        Else

            ' The same single-selection rule applies to growth-factor analysis when trend-line
            ' mode is off.
            If Me.Chk_GrowthFactor.Checked Then
                If e.NewValue = CheckState.Checked Then
                    For i As Integer = 0 To Me.lstGrpSelFlds.Items.Count - 1
                        If i <> e.Index Then Me.lstGrpSelFlds.SetItemChecked(i, False)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub Rb_DisplayForm_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Me.Rb_DisplayForm.Checked = True Then
            ' The groups are disabled rather than hidden, so the visibility set by rb_Chart is
            ' kept.
            Me.grp_Selworksheet.Enabled = False
            Me.Grp_SelPos.Enabled = False
        Else
            Me.grp_Selworksheet.Enabled = True
            Me.Grp_SelPos.Enabled = True
        End If
    End Sub

End Class
