' Event handlers that show, hide, enable or disable the form's result-display option groups as
' radio buttons and checked lists change. Three checked lists share one rule: while
' TrendLineStatus is true, checking an item unchecks all the others, so each list allows one
' choice. The classification list also sets the result-form default depending on how many
' classifications will be checked. Option Compare Text makes the eLambda_Status = "True" test
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Math
Imports eCAATGLOBAL.GlobalFunctionUtils
Imports eCAATGLOBAL.GlobalVariable1

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Choosing chart output reveals the chart, worksheet and position groups and hides sparklines;
    ''' unchoosing hides those three but does not show sparklines again.
    ''' </summary>
    Private Sub rb_Chart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Chart.CheckedChanged

        Try
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub rb_ResultDetails_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ResultDetails.CheckedChanged

        If rb_ResultDetails.Checked = True Then
            cb_SummaryCol.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Fills the summary-column choices from the first checked classification and the first checked
    ''' group field; with nothing checked in a list, Item(0) throws, the empty Catch skips it, and
    ''' the list may end up empty.
    ''' </summary>
    Private Sub rb_ResultsSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_ResultsSummary.CheckedChanged

        If rb_ResultsSummary.Checked = True Then
            cb_SummaryCol.Items.Clear()
            Try
                cb_SummaryCol.Items.Add(cboAnalysisClassifyClassification.CheckedItems.Item(0).ToString)
            Catch ex As Exception

            End Try
            Try
                cb_SummaryCol.Items.Add(lstGrpSelFlds.CheckedItems.Item(0).ToString)
            Catch ex As Exception

            End Try
            cb_SummaryCol.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Handles ItemCheck despite its name; the SetItemChecked(x, False) calls raise ItemCheck again
    ''' with NewValue Unchecked, so the inner loop does not recurse.
    ''' </summary>
    Private Sub lstGrpSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstGrpSelFlds.ItemCheck
        If TrendLineStatus Then
            If e.NewValue = CheckState.Checked Then ' allow only one check box 
                For x As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If x <> e.Index Then
                        lstGrpSelFlds.SetItemChecked(x, False)
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub cboAnalysisClassifyClassification_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles cboAnalysisClassifyClassification.ItemCheck

        ' Counting is skipped when eLambda_Status is "True"; the single-choice rule below still
        ' runs.
        Try
            If eLambda_Status = "True" Then
            Else
                ' ItemCheck fires before the new state is applied, so CheckedItems.Count here is
                ' the count before this click; this click's change is added to it.
                Dim checkedCount As Integer = cboAnalysisClassifyClassification.CheckedItems.Count
                ' Example: two items checked and one is unchecked, so 2 becomes 1 and the result
                ' form is selected with options enabled; checking a third gives 3, which disables
                ' them.
                If e.CurrentValue = CheckState.Checked Then checkedCount -= 1
                If e.NewValue = CheckState.Checked Then checkedCount += 1
                If checkedCount = 1 Then
                    Rb_ResultForm.Checked = True
                    Grp_ResultOption.Enabled = True
                Else
                    If checkedCount > 1 Then
                        Rb_ResultForm.Checked = False
                        Grp_ResultOption.Enabled = False
                    Else
                        ' Zero checked items fall here and restore the same defaults as exactly
                        ' one.
                        Rb_ResultForm.Checked = True
                        Grp_ResultOption.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        ' Outside the Try, so it runs whether or not counting was skipped or failed.
        If TrendLineStatus Then
            If e.NewValue = CheckState.Checked Then ' allow only one check box 
                For x As Integer = 0 To cboAnalysisClassifyClassification.Items.Count - 1
                    If x <> e.Index Then
                        cboAnalysisClassifyClassification.SetItemChecked(x, False)
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub lvSelFlds_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvSelFlds.ItemCheck
        If TrendLineStatus Then
            If e.NewValue = CheckState.Checked Then ' allow only one check box 
                For x As Integer = 0 To lvSelFlds.Items.Count - 1
                    If x <> e.Index Then
                        lvSelFlds.SetItemChecked(x, False)
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Worksheet and position choices only apply when results are not shown in a form, so they are
    ''' disabled while Rb_DisplayForm is checked.
    ''' </summary>
    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged

        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If

    End Sub

End Class
