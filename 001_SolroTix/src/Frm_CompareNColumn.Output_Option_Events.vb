' Shows the location group only while the Excel-sheet output option is selected, and opens the tip
' dialog modally when asked.
Partial Public Class Frm_CompareNColumn
    Inherits System.Windows.Forms.Form

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged

        ' CheckedChanged also fires on uncheck, so picking another option hides the group again.
        If Rb_ExcelSheet.Checked Then
            Grb_SelectLocation.Visible = True
        Else
            Grb_SelectLocation.Visible = False
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click

        ' Using disposes the dialog once ShowDialog returns.
        Using Frm_Obj As New Frm_TipOftheDay
            Frm_Obj.ShowDialog()
        End Using

    End Sub

End Class
