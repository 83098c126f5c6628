' Reacts to output-option controls by changing other controls on the form. Choosing sparkline
' output swaps which option groups are visible, ticking variances forces occurrence counting on,
' and choosing an Excel sheet opens a modal location dialog. The tip button opens a modal tip
' dialog, and a select-all box drives the six range checkboxes.
Partial Public Class Frm_RSF
    Inherits System.Windows.Forms.Form

    Private Sub rb_SparkLine_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SparkLine.CheckedChanged
        ' Only the checked transition acts; unchecking leaves the four groups as they are.
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub

    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged
        ' The link is one-way: unticking variances leaves occurrence counting ticked.
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim MyForm As Frm_ExcelSheet_Location
            MyForm = New Frm_ExcelSheet_Location()
            ' ShowDialog blocks until the location dialog closes, and its result is not read here.
            MyForm.ShowDialog()
        Else
            If Rb_ResultForm.Checked = True Then

            End If
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim Tip_Of_Day As Frm_TipOftheDay
        Tip_Of_Day = New Frm_TipOftheDay
        Tip_Of_Day.ShowDialog()
    End Sub

    Private Sub Chk_RSF_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_RSF_SelectAll.CheckedChanged
        ' Unticking select-all clears all six boxes, including any the user ticked individually.
        If Chk_RSF_SelectAll.Checked = True Then
            Chk_Rng0To25.Checked = True
            Chk_Rng25To50.Checked = True
            Chk_Rng50To75.Checked = True
            Chk_Rng75To100.Checked = True
            Chk_Rng100To200.Checked = True
            Chk_Rng200.Checked = True
        Else
            Chk_Rng0To25.Checked = False
            Chk_Rng25To50.Checked = False
            Chk_Rng50To75.Checked = False
            Chk_Rng75To100.Checked = False
            Chk_Rng100To200.Checked = False
            Chk_Rng200.Checked = False
        End If
    End Sub

End Class
