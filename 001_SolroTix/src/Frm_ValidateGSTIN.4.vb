Imports WINCER_PF
Imports DataTable = System.Data.DataTable
Partial Public Class Frm_ValidateGSTIN
    Private Sub Chk_TrimAndCleanColumns_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TrimAndCleanColumns.CheckedChanged
        If Chk_TrimAndCleanColumns.Checked = True Then

            Try
                processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
                LoadGlobalVariables()
                ' A CheckVal of 1 skips the dialog; any other value counts as a pass and is reset
                ' to 0.
                If CheckVal = 1 Then
                Else
                    CheckVal = 0
                    ' Close the progress message first, because ShowDialog blocks until the dialog
                    ' is dismissed.
                    EndProgressBar()
                    Dim _FrmTrimAndClean As New Frm_TrimAndClean
                    _FrmTrimAndClean.ShowDialog()
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub

End Class
