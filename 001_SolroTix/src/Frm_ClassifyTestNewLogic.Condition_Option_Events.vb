' Keeps the condition options on the form consistent with each other as they change. Checking
' Chk_Between selects Rb_Enter and offers "Between" in CboInteger, and unchecking takes that entry
' back out. Chk_MaximumVariances is enabled only while Chk_AvgMaxMin is checked, and it is cleared
' when it is disabled. Choosing the default or result condition selects the matching compute
' option in both paired radio groups, and nothing is done when a condition is deselected.
Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

    Private Sub Chk_Between_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Between.CheckedChanged
        If (Chk_Between.Checked = True) Then
            Rb_Enter.Checked = True
            CboInteger.Items.Add("Between")
        ElseIf (Chk_Between.Checked = False) Then
            CboInteger.Items.Remove("Between")
        End If
    End Sub

    Private Sub Chk_AvgMaxMin_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AvgMaxMin.CheckedChanged
        If (Chk_AvgMaxMin.Checked = True) Then
            Chk_MaximumVariances.Enabled = True
        ElseIf (Chk_AvgMaxMin.Checked = False) Then
            Chk_MaximumVariances.Checked = False
            Chk_MaximumVariances.Enabled = False
        End If
    End Sub

    Private Sub Rb_DefaultCondition_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DefaultCondition.CheckedChanged
        If (Rb_DefaultCondition.Checked = True) Then
            Rb_ComputeDefault.Checked = True
            Rb_Comp_Default.Checked = True
        End If
    End Sub

    Private Sub Rb_ResultCondition_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ResultCondition.CheckedChanged
        If (Rb_ResultCondition.Checked = True) Then
            Rb_ComputeFromResult.Checked = True
            Rb_Comp_FromResults.Checked = True
        End If
    End Sub

End Class
