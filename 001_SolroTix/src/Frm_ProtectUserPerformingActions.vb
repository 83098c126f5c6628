Option Compare Text

''' <summary>
''' Protect / Unprotect User Actions (ProtectOptions 0 / 1): protects the active sheet with a
''' password, leaving the user only the actions ticked in the list, or removes that protection.
''' </summary>
Public Class Frm_ProtectUserPerformingActions

    Private ReadOnly allowedActions As String() = {"Format cells", "Format columns", "Format rows", "Insert columns", "Insert rows",
        "Insert hyperlinks", "Delete columns", "Delete rows", "Sort", "Use AutoFilter", "Use PivotTable reports"}

    Private Sub Frm_ProtectUserPerformingActions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = If(ProtectOptions = 1, "Unprotect User Actions", "Protect User Actions")
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        Chkl_Actions.Items.AddRange(allowedActions)
        If ProtectOptions = 1 Then
            Text = "Unprotect User Actions"
            Label1.Text = "The protection of the active sheet is removed."
            Chkl_Actions.Enabled = False
            Label3.Visible = False
            txtConfirm.Visible = False
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If txtPassword.Text = "" Then
            MessageBox.Show("Please set password to protect/unprotect worksheets", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        If ProtectOptions = 1 Then
            Try
                sheet.Unprotect(Password:=txtPassword.Text)
            Catch ex As Exception
                MessageBox.Show("The password is not correct.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        Else
            If txtPassword.Text <> txtConfirm.Text Then
                MessageBox.Show("The passwords do not match.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim allow As Func(Of Integer, Boolean) = Function(i) Chkl_Actions.GetItemChecked(i)
            Try
                sheet.Protect(Password:=txtPassword.Text, DrawingObjects:=True, Contents:=True, Scenarios:=True,
                              AllowFormattingCells:=allow(0), AllowFormattingColumns:=allow(1), AllowFormattingRows:=allow(2),
                              AllowInsertingColumns:=allow(3), AllowInsertingRows:=allow(4), AllowInsertingHyperlinks:=allow(5),
                              AllowDeletingColumns:=allow(6), AllowDeletingRows:=allow(7), AllowSorting:=allow(8),
                              AllowFiltering:=allow(9), AllowUsingPivotTables:=allow(10))
            Catch ex As Exception
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        End If
        Close()
    End Sub

End Class
