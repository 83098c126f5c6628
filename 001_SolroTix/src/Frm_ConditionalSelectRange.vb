' Selects the Excel range spanned by two typed cell addresses and stores its address in a shared
' variable, or Nothing when Excel rejects them; the form closes after any non-empty attempt.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Public Class Frm_ConditionalSelectRange

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ErrorProvider1.Clear()
        ' Blank or whitespace-only input flags the field and keeps the form open, leaving the
        ' selection untouched.
        If (TextBox1.Text = Nothing Or Len(TextBox1.Text.Trim) = 0) Then
            ErrorProvider1.SetError(TextBox1, "Range From")
            Exit Sub
        End If
        If (TextBox2.Text = Nothing Or Len(TextBox2.Text.Trim) = 0) Then
            ErrorProvider1.SetError(TextBox2, "Range To")
            Exit Sub
        End If

        Try
            ' Passes the entered addresses to Excel as typed, so "B12" or "AB12" are both
            ' accepted; columns of any width fit this form.
            Dim Address1 As String = TextBox1.Text
            Dim Address2 As String = TextBox2.Text
            ' Excel spans the rectangle covering both cells, so "B12" and "D3" select B3:D12.
            Globals.ThisAddIn.Application.Range(Address1, Address2).Select()
            GlobalVariable1.ConditionalSelectedAddress = Globals.ThisAddIn.Application.Selection.address
        Catch ex As Exception
            MessageBox.Show("Incorrect Address, Please check the input!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Clearing the value stops an address from an earlier successful run being read as
            ' this result.
            GlobalVariable1.ConditionalSelectedAddress = Nothing
        End Try
        Me.Close()
    End Sub

End Class
