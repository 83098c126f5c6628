Option Compare Text
Imports Microsoft.Office.Interop.Excel
Public Class Frm_ConditionalSelectRange

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ErrorProvider1.Clear()
        If (TextBox1.Text = Nothing Or Len(TextBox1.Text.Trim) = 0) Then
            ErrorProvider1.SetError(TextBox1, "Range From")
            Exit Sub
        End If
        If (TextBox2.Text = Nothing Or Len(TextBox2.Text.Trim) = 0) Then
            ErrorProvider1.SetError(TextBox2, "Range To")
            Exit Sub
        End If

        Try
            ' Treats the first character as the column and the rest as the row, so "B12" becomes
            ' "$B$12"; only single-letter columns fit this form.
            Dim Address1 As String = "$" & Mid(TextBox1.Text, 1, 1) & "$" & Mid(TextBox1.Text, 2, TextBox1.Text.Length)
            Dim Address2 As String = "$" & Mid(TextBox2.Text, 1, 1) & "$" & Mid(TextBox2.Text, 2, TextBox2.Text.Length)
            Globals.ThisAddIn.Application.Range(Address1, Address2).Select()
            GlobalVariable1.ConditionalSelectedAddress = Globals.ThisAddIn.Application.Selection.address
        Catch ex As Exception
            MessageBox.Show("Incorrect Address, Please check the input!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            GlobalVariable1.ConditionalSelectedAddress = Nothing
        End Try
        ' The form closes after both success and failure; a rejected range leaves the stored
        ' address as Nothing.
        Me.Close()
    End Sub

End Class
