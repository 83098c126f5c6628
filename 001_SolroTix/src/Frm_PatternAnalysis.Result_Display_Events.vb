' Event handlers that switch the result-display options on the form as the user picks an output
' type, and keep the field list consistent with the chosen analysis mode. Chart output shows the
' worksheet, position and chart groups. Form output disables the worksheet and position groups.
' The summary option fills a column list from the analysis field and the first checked group
' field. With Option Compare Text, string comparisons such as the "None" test ignore case.
Option Compare Text

Imports WincerTabControl
Imports ExpandableGridView
Imports WINCER_GRD.WINCER
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub rb_Chart_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                ' Only the chart branch hides the sparkline group; the Else branch leaves it
                ' unchanged.
                Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub rb_ResultDetails_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ResultDetails.CheckedChanged
        If rb_ResultDetails.Checked Then
            cb_SummaryCol.Visible = False
        End If
    End Sub


    Private Sub rb_ResultsSummary_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ResultsSummary.CheckedChanged
        If rb_ResultsSummary.Checked Then
            cb_SummaryCol.Items.Clear()
            ' The "None" choice adds no entry, so the list may hold only the group field or
            ' nothing at all.
            If Not cboAnalysisField.SelectedItem = "None" Then
                cb_SummaryCol.Items.Add(cboAnalysisField.SelectedItem.ToString)
            End If
            ' If no group field is checked, CheckedItems(0) throws, the empty Catch swallows it,
            ' and the list keeps just the analysis field.
            Try
                cb_SummaryCol.Items.Add(lstGrpSelFlds.CheckedItems(0).ToString)
            Catch ex As Exception

            End Try
            cb_SummaryCol.Visible = True
        End If
    End Sub


    Private Sub lstGrpSelFlds_SelectedIndexChanged(sender As Object, e As ItemCheckEventArgs) Handles lstGrpSelFlds.ItemCheck
        If TrendLineStatus = True Then
            ' ItemCheck fires before the state changes, so e.NewValue is the pending state.
            ' Example: with item 1 checked, checking item 2 unchecks item 1, leaving one checked
            ' field. The nested unchecks raise ItemCheck with Unchecked and do nothing more.
            If e.NewValue = CheckState.Checked Then
                For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If i <> e.Index Then
                        lstGrpSelFlds.SetItemChecked(i, False)
                    End If
                Next
            End If
        Else
            ' Growth-factor mode enforces the same single-selection rule, but only when trend-line
            ' mode is off.
            If Chk_GrowthFactor.Checked Then
                If e.NewValue = CheckState.Checked Then
                    For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                        If i <> e.Index Then
                            lstGrpSelFlds.SetItemChecked(i, False)
                        End If
                    Next
                End If
            End If

        End If

    End Sub

    Private Sub Rb_DisplayForm_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub
End Class
