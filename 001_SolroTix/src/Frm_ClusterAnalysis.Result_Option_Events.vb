' Event handlers for the cluster analysis form's result options. They switch which option groups
' are visible, link dependent checkboxes, let the user pick a folder for an existing Excel sheet,
' and keep the display-field list in step with the chosen analysis field. Only
' str_RemovedAnalysisFld holds state between calls.
Imports SolroTix.GlobalVariable1

Partial Public Class Frm_ClusterAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        ' Acts only when the button becomes checked; unchecking it changes no visibility here.
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub

    Private Sub Chk_Variances_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Variances.CheckedChanged
        ' Checking variances also forces occurrence counting on, but unchecking it leaves that box
        ' as it is.
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Try
                ' If the dialog is cancelled, the path, name box and label keep their earlier
                ' state, and any exception is silently swallowed.
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
                    Txt_TempName.Visible = True
                    Label4.Visible = True
                End If
            Catch ex As Exception

            End Try
        Else
            ' Unchecking always hides the name box and its label, even if no folder was ever
            ' picked.
            Txt_TempName.Visible = False
            Label4.Visible = False
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using aFrm_TipOfTheDay As New Frm_TipOftheDay
            aFrm_TipOfTheDay.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_AddFldsSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AddFldsSelectAll.CheckedChanged
        If Chk_AddFldsSelectAll.Checked = True Then
            SelectAll(Chk_AddFieldsToDisplay)

        Else
            UnSelectAll(Chk_AddFieldsToDisplay)

        End If
    End Sub

    ''' <summary>
    ''' A form-level field, so its value lasts across selection changes and is passed to
    ''' SwapDisplayField on each one.
    ''' </summary>
    Private str_RemovedAnalysisFld As String
    Private Sub Cbo_AnalysisFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_AnalysisFld.SelectedIndexChanged

        Dim aAnalysisFld As String = Nothing

        ' Assumes an item is selected, since ToString is called on SelectedItem directly.
        aAnalysisFld = Cbo_AnalysisFld.SelectedItem.ToString

        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedAnalysisFld, aAnalysisFld)

    End Sub

End Class
