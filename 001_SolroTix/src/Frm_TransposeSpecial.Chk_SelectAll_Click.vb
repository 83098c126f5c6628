' Lets one select-all box set or clear six statistic checkboxes together, and turns the worksheet
' and position groups off while the display-on-form option is chosen.
Partial Public Class Frm_TransposeSpecial
    Inherits System.Windows.Forms.Form

    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click

        Try


            ' Click fires after the box toggles, so this reads the new state: checked ticks all
            ' six options, unchecked clears them.
            If Chk_SelectAll.Checked = True Then
                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_DisplayForm_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        ' CheckedChanged also fires when this option loses selection, which re-enables both
        ' groups.
        If Rb_DisplayForm.Checked Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub

End Class
