' Event handlers for the results options: they show, hide or enable option groups according to the
' selected radio button, fill the summary column list, and keep the grouping field checklist to
' one checked item while a trend line or growth factor is active. Option Compare Text makes string
' comparisons here ignore case.
Option Compare Text

Partial Public Class Frm_ParatoAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking Chart shows the chart, worksheet and position groups and hides sparklines;
    ''' unchecking hides those three groups but leaves sparkline visibility unchanged.
    ''' </summary>
    Private Sub rb_Chart_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rb_ResultDetails_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_ResultDetails.CheckedChanged
        If rb_ResultDetails.Checked = True Then
            cb_SummaryCol.Visible = False
        End If
    End Sub

    Private Sub rb_ResultsSummary_CheckedChanged(sender As Object, e As System.EventArgs) Handles rb_ResultsSummary.CheckedChanged
        If rb_ResultsSummary.Checked = True Then
            cb_SummaryCol.Items.Clear()
            ' Because of Option Compare Text, this test also skips "none" or "NONE".
            If Not cboAnalysisField.SelectedItem = "None" Then
                'selected item for summary is analysis field
                cb_SummaryCol.Items.Add(cboAnalysisField.SelectedItem.ToString)
            End If
            ' Only the first checked grouping field is added. With none checked, CheckedItems(0)
            ' throws and the empty catch leaves the list holding at most the analysis field.
            Try
                cb_SummaryCol.Items.Add(lstGrpSelFlds.CheckedItems(0).ToString)
            Catch ex As Exception

            End Try
            cb_SummaryCol.Visible = True
        End If

    End Sub


    ''' <summary>
    ''' ItemCheck fires before the state changes, so e.NewValue holds the new state. The
    ''' SetItemChecked calls raise ItemCheck again with Unchecked, which does nothing here.
    ''' </summary>
    Private Sub lstGrpSelFlds_SelectedIndexChanged(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles lstGrpSelFlds.ItemCheck
        If TrendLineStatus = True Then 'if trend line is selected
            If e.NewValue = CheckState.Checked Then
                For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If i <> e.Index Then
                        lstGrpSelFlds.SetItemChecked(i, False)
                    End If
                Next
            End If
        Else
            If Chk_GrowthFactor.Checked = True Then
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

    Private Sub Rb_DisplayForm_CheckedChanged(sender As Object, e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub

End Class
