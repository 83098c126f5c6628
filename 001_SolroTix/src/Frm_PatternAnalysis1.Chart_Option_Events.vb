' Switches which option groups are shown when the chart radio button changes, disables worksheet
' and position selection while the display-form option is checked, and includes a helper that
' releases a COM object and then forces garbage collection.
Partial Public Class Frm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    Private Sub rb_Chart_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                ' The sparklines group is hidden only when chart is checked, and unchecking chart
                ' leaves its visibility as it was.
                Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' This runs whether or not the release threw, so every call forces a full collection.
            GC.Collect()
        End Try
    End Sub

    Private Sub Rb_DisplayForm_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked = True Then
            ' The worksheet and position groups are disabled rather than hidden, so they stay
            ' visible but cannot be changed.
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub
End Class
