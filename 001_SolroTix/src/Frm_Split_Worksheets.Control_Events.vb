' Holds the control event handlers of the split worksheets form. The select-all check box drives
' lstAvlSheets through SelectAll when checked and UnSelectAll when cleared. The quick tip button
' shows a tip dialog modally. The remaining handlers are wired to their controls but do nothing.
Partial Public Class Frm_Split_Worksheets
    Inherits System.Windows.Forms.Form

    Private Sub ChkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            SelectAll(lstAvlSheets)
        Else
            ' Clearing the box actively runs UnSelectAll rather than leaving the current selection
            ' as it is.
            UnSelectAll(lstAvlSheets)
        End If
    End Sub


    Private Sub TLP_Main_Paint(sender As Object, e As PaintEventArgs) Handles TLP_Main.Paint

    End Sub
    Private Sub tab_PrintSetup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tab_PrintSetup.SelectedIndexChanged

    End Sub

    Private Sub lstAvlSheets_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAvlSheets.SelectedIndexChanged

    End Sub

    Private Sub lblAvailableFields_Click(sender As Object, e As EventArgs) Handles lblAvailableFields.Click

    End Sub
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub
    Private Sub Txt_TempName_TextChanged(sender As Object, e As EventArgs) Handles Txt_TempName.TextChanged

    End Sub
    Private Sub Txt_ExistingLocation_TextChanged(sender As Object, e As EventArgs) Handles Txt_ExistingLocation.TextChanged

    End Sub

    Private Sub PrintSetup_Click(sender As Object, e As EventArgs) Handles PrintSetup.Click

    End Sub
    Private Sub TLP_LastRow_Paint(sender As Object, e As PaintEventArgs) Handles TLP_LastRow.Paint


    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form after ShowDialog returns, because closing a modal form only
        ' hides it and does not dispose it.
        Using fd As Frm_TipOftheDay = New Frm_TipOftheDay
            fd.ShowDialog()
        End Using

    End Sub

End Class
