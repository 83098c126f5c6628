' Checks that an existence check between a primary and a secondary column has its inputs chosen,
' for either a single worksheet or two worksheets, then runs the matching validation routine,
' turns Excel's alerts and screen updating back on, ends the progress bar and closes the form. The
' first missing selection stops the run and leaves the form open. Text comparisons in this file
' ignore case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_Validate_Existence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the parameters in array order, which matters because OleDb binds parameters by
    ''' position. A Nothing array leaves the command unchanged.
    ''' </summary>
    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters As OleDbParameter())

        If cmdParameters Is Nothing Then Return
        For Each parm As OleDbParameter In cmdParameters

            cmd.Parameters.Add(parm)

        Next

    End Sub

    ''' <summary>
    ''' The BI flag is tested first, so it wins if both mode flags are set. Any failure while
    ''' opening help is ignored.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Try
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Existence_Check.html")

            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "")

            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ExistenceCheck.html")

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once the modal dialog closes.
        Using frm_Quicktip As New Frm_TipOftheDay
            frm_Quicktip.ShowDialog()
        End Using
    End Sub
    Private Sub eLambda_ExistenceCheck_Function()

        ' Clears markers from an earlier attempt, so only the current problem is flagged.
        ErrorProvider1.Clear()

        If rb_Singleworksheet.Checked = True Then

            If cb_PriShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriShtCols, "Select the Primary to validate.")
                Exit Sub

            ElseIf cb_SecShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecShtCols, "Select the Secondary to validate.")
                Exit Sub

            ElseIf lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If

            eLambda_ValidateSingleSheets()

        ElseIf rb_multipleSheet.Checked = True Then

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

            End If

            eLambda_ValidateMultipleSheets()

        End If

        ' Also reached when neither option is checked, so the form still resets Excel and closes
        ' without validating.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        EndProgressBar()
        Me.Close()

    End Sub

End Class
