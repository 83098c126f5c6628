' Two radio-button handlers set which option groups on the form are usable. Checking the chart
' button shows the chart, worksheet and position groups and hides the sparklines group. Checking
' the display-form button disables worksheet and position selection. One handler sets Visible and
' the other sets Enabled, so their effects combine.
Partial Public Class FrmAnalysisOutLiers
    Inherits System.Windows.Forms.Form

    Private Sub rb_Chart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Chart.CheckedChanged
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
  
    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged
        ' Only Enabled changes here, so the groups keep the visibility the chart button last gave
        ' them.
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub
   
End Class
