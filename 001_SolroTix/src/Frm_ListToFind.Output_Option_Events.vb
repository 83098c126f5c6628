' Reacts to output-option controls: choosing sparklines shows only the sparkline group, checking
' variances turns on occurrence counting, and the tip button opens a modal dialog.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

    Private Sub rb_SparkLine_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SparkLine.CheckedChanged

        ' Unchecking changes nothing here, so the groups keep their visibility.
        If (rb_SparkLine.Checked = True) Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub
    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged
        ' Unchecking variances leaves occurrence counting on.
        If Chk_Variances.Checked Then Chk_Count_Occurrence.Checked = True
    End Sub

#Region "Tip of the day"
    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the dialog once it closes.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub
#End Region
End Class
