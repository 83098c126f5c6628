' Keeps the range controls in step: ticking Chk_Between selects Rb_Enter and adds a "Between"
' entry to CboInteger, unticking removes it, and Chk_MVF is enabled only while chkBoxMin and
' chkBoxMax are both ticked.
Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    Private Sub Chk_Between_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Between.CheckedChanged
        If Chk_Between.Checked Then
            Rb_Enter.Checked = True
            CboInteger.Items.Add("Between")
        ElseIf Chk_Between.Checked = False Then
            CboInteger.Items.Remove("Between")
        End If
    End Sub
    Private Sub chkBoxMin_CheckedChanged(sender As Object, e As EventArgs) Handles chkBoxMin.CheckedChanged
        ' Both handlers test the same pair, so the result does not depend on which box changed.
        If chkBoxMin.Checked And chkBoxMax.Checked Then
            Chk_MVF.Enabled = True
        Else Chk_MVF.Enabled = False
        End If
    End Sub

    Private Sub chkBoxMax_CheckedChanged(sender As Object, e As EventArgs) Handles chkBoxMax.CheckedChanged
        If chkBoxMax.Checked And chkBoxMin.Checked Then
            Chk_MVF.Enabled = True
        Else Chk_MVF.Enabled = False
        End If
    End Sub
End Class
