' Checking Chk_Between selects Rb_Enter and adds a "Between" choice to CboInteger; unchecking
' removes that choice again.
Partial Public Class Frm_Compute_Compare
    Inherits System.Windows.Forms.Form

    Private Sub Chk_Between_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Between.CheckedChanged
        If Chk_Between.Checked = True Then
            Rb_Enter.Checked = True
            CboInteger.Items.Add("Between")
        ElseIf Chk_Between.Checked = False Then
            ' Remove deletes only the first matching "Between" entry and does nothing if none is
            ' present.
            CboInteger.Items.Remove("Between")
        End If
    End Sub

End Class
