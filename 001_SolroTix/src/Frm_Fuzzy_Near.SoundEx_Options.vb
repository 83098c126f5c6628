' Ties two option inputs to their radio buttons. Each CheckedChanged handler enables its paired
' control only while that button is checked, so the ignore-text checklist and the others text box
' take input only when their option is chosen.
Partial Public Class Frm_Fuzzy_Near
    Inherits System.Windows.Forms.Form

    Private Sub Rb_SoundEx_Ignore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SoundEx_Ignore.CheckedChanged
        If Rb_SoundEx_Ignore.Checked = True Then
            Chlb_IgnoreText.Enabled = True
        Else
            Chlb_IgnoreText.Enabled = False
        End If
    End Sub

    Private Sub Rb_SoundEx_Others_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SoundEx_Others.CheckedChanged
        ' The others text box follows this button's checked state, just as the checklist does
        ' above.
        If Rb_SoundEx_Others.Checked = True Then
            Txt_Others.Enabled = True
        Else
            Txt_Others.Enabled = False
        End If
    End Sub
End Class
