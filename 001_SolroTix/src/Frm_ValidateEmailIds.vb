Option Compare Text

''' <summary>
''' Validate Email Ids: checks the email ids in the checked columns (format, and the domain as in
''' Validate Domain) and writes the records with a "Validation_&lt;column&gt;" column (Valid /
''' Invalid) to one new sheet, or the valid and invalid records to two sheets.
''' </summary>
Public Class Frm_ValidateEmailIds

    Private Sub Frm_ValidateEmailIds_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Validate Email Ids"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        For Each fld In If(gCFOrderFields.Count > 0, gCFOrderFields, gCFAllFields)
            Chkl_Columns.Items.Add(fld)
        Next
        rbOneSheet.Checked = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Chkl_Columns.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select the column to validate.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim columns As New List(Of String)
        For Each fld In Chkl_Columns.CheckedItems
            columns.Add(fld.ToString)
        Next
        Dim verifyDns As Boolean = chkVerifyDns.Checked
        Close()
        Frm_ValidateDomain.WriteValidation(columns, rbTwoSheets.Checked, "EmailIds", Function(v) IsValidEmail(v, verifyDns))
    End Sub

    ''' <summary>One address per cell, in the format the Extract Email Ids function accepts.</summary>
    Friend Shared Function IsValidEmail(ByVal value As String, ByVal verifyDns As Boolean) As Boolean
        Dim email As String = value.Trim()
        If Not System.Text.RegularExpressions.Regex.IsMatch(email, "^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$") Then Return False
        If email.Contains("..") Or email.StartsWith(".") Or email.Contains(".@") Then Return False
        Return Frm_ValidateDomain.IsValidDomain(email.Substring(email.IndexOf("@"c) + 1), verifyDns)
    End Function

End Class
