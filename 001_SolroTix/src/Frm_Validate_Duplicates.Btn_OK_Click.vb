' Handles the OK click on the duplicate-validation form. It checks the required selections,
' discards the saved template row when a template is being updated, and runs the single- or
' multiple-sheet validation, choosing the sCAAT variant when Svr_sCAAT_Active is True. It then
' turns Excel alerts and screen updating back on, ends the progress bar and closes the form.
' Option Compare Text makes string tests such as the "True" checks case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_Validate_Duplicates
    Inherits System.Windows.Forms.Form

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        ' This path returns at once, so it skips the error clearing, the selection checks and the
        ' restore-and-close steps at the end.
        If eLambda_Status = "True" Then
            eLambda_ValidateDuplicates_Function()
            Exit Sub
        End If
        ' Clears error markers left by an earlier click, so only the selection missing now gets
        ' flagged.
        ErrorProvider1.Clear()

        If rb_Singleworksheet.Checked = True Then

            ' The checks stop at the first missing selection and flag only that control, and the
            ' form stays open for correction.
            If cb_PriShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriShtCols, "Select the Primary to validate.")
                Exit Sub

            ElseIf cb_SecShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecShtCols, "Select the Secondary to validate.")
                Exit Sub

            ElseIf lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else
                ' Any exception from deleting the saved template row is swallowed, so validation
                ' still runs.
                Try
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception
                End Try
                If Svr_sCAAT_Active = True Then
                    ValidateSingleSheets_sCAAT()
                ElseIf Svr_sCAAT_Active = False Then
                    ValidateSingleSheets()
                End If

            End If

        ElseIf rb_multipleSheet.Checked = True Then

            ' Multiple-sheet mode also needs a secondary sheet, and that is checked before the
            ' column selections.
            If cboSecondarySheet.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cboSecondarySheet, "Select the Secondary to validate.")
                Exit Sub

            ElseIf cb_PriShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriShtCols, "Select the Primary fields to validate.")
                Exit Sub

            ElseIf cb_SecShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecShtCols, "Select the Secondary fields to validate.")
                Exit Sub


            ElseIf lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else
                Try
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception
                End Try
                If Svr_sCAAT_Active = True Then
                    ValidateMultipleSheets_sCAAT()
                ElseIf Svr_sCAAT_Active = False Then
                    ValidateMultipleSheets()
                End If

            End If

        End If


        ' Reached only after a validation call, or when neither mode button is checked, because
        ' every failed check exits early.
        With Globals.ThisAddIn.Application
            .DisplayAlerts = True
            .ScreenUpdating = True
        End With
        EndProgressBar()
        Close()

    End Sub
End Class
