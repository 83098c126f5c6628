' Copies the select-all checkbox state onto the six link-analysis result options, so one click
' turns them all on or off together.
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports WINCER_GRD
Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form

    Private Sub Chk_3_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_3_SelectAll.Click
        ' By the time Click fires, Checked already holds the new toggled state, so this reads the
        ' user's new choice.
        If Chk_3_SelectAll.Checked = True Then
            Chk_MatchBothTable.Checked = True
            Chk_UnmatchBothTable.Checked = True
            Chk_OnlyInPrimary.Checked = True
            Chk_OnlyInSecondary.Checked = True
            Chk_AllInPrimary.Checked = True
            Chk_AllInBoth.Checked = True
        Else
            ' Unticking also clears any options the user ticked one by one.
            Chk_MatchBothTable.Checked = False
            Chk_UnmatchBothTable.Checked = False
            Chk_OnlyInPrimary.Checked = False
            Chk_OnlyInSecondary.Checked = False
            Chk_AllInPrimary.Checked = False
            Chk_AllInBoth.Checked = False
        End If
    End Sub
End Class
