''' <summary>
''' Saves the user's choice of sparkline display options into three string flags held outside this
''' form, then closes. OK stays open until at least one option is checked. Cancel closes without
''' changing the flags, so they keep their earlier values. Select All sets all three options at
''' once.
''' </summary>
Public Class Frm_DisplaySparklinesOption

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' With nothing checked, the form stays open and no flag is changed.
        If Chk_BasedOnValues.Checked = False And Chk_BasedOnDifference.Checked = False And Chk_BasedOnBoth.Checked = False Then
            MessageBox.Show("Please select at least one option.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' Each OK that gets past the check overwrites all three flags with the text "True" or
            ' "False", not a Boolean.
            If Chk_BasedOnValues.Checked = True Then
                Sparkline_Status_BasedOnValue = "True"
            Else
                Sparkline_Status_BasedOnValue = "False"
            End If

            If Chk_BasedOnDifference.Checked = True Then
                Sparkline_Status_BasedOnDifference = "True"
            Else
                Sparkline_Status_BasedOnDifference = "False"
            End If

            If Chk_BasedOnBoth.Checked = True Then
                Sparkline_Status_BasedOnBoth = "True"
            Else
                Sparkline_Status_BasedOnBoth = "False"

            End If
        End If

        Me.Close()
    End Sub

    Private Sub Chk_SelectAll_Click(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.Click
        ' Only clicks on Select All are handled, so checking options one at a time never updates
        ' Select All itself.
        If Chk_SelectAll.Checked = True Then
            Chk_BasedOnValues.Checked = True
            Chk_BasedOnDifference.Checked = True
            Chk_BasedOnBoth.Checked = True
        ElseIf Chk_SelectAll.Checked = False Then
            Chk_BasedOnValues.Checked = False
            Chk_BasedOnDifference.Checked = False
            Chk_BasedOnBoth.Checked = False

        End If
    End Sub
End Class
