Option Compare Text

''' <summary>
''' Picks the GST state codes the validation is limited to. The two-digit codes of the ticked
''' states are kept in AryVerifyPattern1, as the assessee type picker keeps its choice in
''' AryVerifyPattern2.
''' </summary>
Public Class Frm_StateCode

    Private ReadOnly stateCodes As String() = {"AN - 35", "AP (Before Division) - 28", "AD (AP New) - 37", "AR - 12", "AS - 18", "BH - 10", "CH - 04",
        "CT - 22", "DN - 26", "DD - 25", "DL - 07", "GA - 30", "GJ - 24", "HR - 06", "HP - 02", "JK - 01", "JH - 20", "KA - 29", "KL - 32", "LD - 31",
        "MP - 23", "MH - 27", "MN - 14", "ME - 17", "MI - 15", "NL - 13", "OR - 21", "PY - 34", "PB - 03", "RJ - 08", "SK - 11", "TN - 33", "TS - 36",
        "TR - 16", "UP - 09", "UT - 05", "WB - 19"}

    Private Sub Frm_StateCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Chkl_StateCodes.Items.AddRange(stateCodes)
        For i As Integer = 0 To Chkl_StateCodes.Items.Count - 1
            If AryVerifyPattern1.Contains(CodeOf(Chkl_StateCodes.Items(i).ToString)) Then Chkl_StateCodes.SetItemChecked(i, True)
        Next
    End Sub

    Private Shared Function CodeOf(ByVal item As String) As String
        Return item.Substring(item.LastIndexOf("-"c) + 1).Trim()
    End Function

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            SelectAll(Chkl_StateCodes)
        Else
            UnSelectAll(Chkl_StateCodes)
        End If
    End Sub

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        If Chkl_StateCodes.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select at least one ""State Code"" to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        AryVerifyPattern1.Clear()
        For Each item In Chkl_StateCodes.CheckedItems
            AryVerifyPattern1.Add(CodeOf(item.ToString))
        Next
        Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

End Class
