' Collects a whole number from the user for a caller that reads ReturnVal after the dialog closes.
' Typing is limited to digits, OK parses the text, and Cancel sets Validation to "False" so the
' caller can tell the dialog was dismissed.
Option Compare Text

Public Class FrmInputBoxForConvertCells
    Public ReturnVal As Integer = 0
    Public Validation As String = Nothing

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
        Validation = "False"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            If TextBox1.Text = "" Then
                ErrorProvider1.SetError(TextBox1, "Please enter text")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' Any text longer than Integer's range, such as "3000000000", raises
            ' OverflowException; ReturnVal then keeps its earlier value and the form stays open.
            ReturnVal = CInt(TextBox1.Text)
        Catch ex As OverflowException
            ErrorProvider1.SetError(TextBox1, "Please enter a smaller number")
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Backspace (code 8) and codes 48–57, the characters '0' to '9', get through; every other
        ' typed key is dropped by setting Handled.
        If Not Asc(e.KeyChar) = 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
