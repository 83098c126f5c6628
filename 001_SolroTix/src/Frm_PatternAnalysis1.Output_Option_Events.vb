' Event handlers for a pattern-analysis form keep its output options consistent: choosing
' sparklines shows only the sparkline group, ticking variances also ticks occurrence counting, and
' the select-all box checks or clears every additional field. Choosing an Excel sheet or quick tip
' opens a modal dialog. The analysis-field combo and the additional-fields list share
' m_PrevAnalysisFld, which keeps the chosen analysis field out of that list.
Partial Public Class Frm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when this button becomes checked; unchecking it changes no group's visibility.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If

    End Sub

    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged
        ' Unticking variances leaves occurrence counting ticked.
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True

        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then

            Dim frm As New Frm_ExcelSheet_Location
            frm.ShowDialog()
            ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
            frm.Dispose()


        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_AddFldsSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AddFldsSelectAll.CheckedChanged
        If Chk_AddFldsSelectAll.Checked = True Then
            SelectAll(Chk_AddFieldsToDisplay)
        Else
            UnSelectAll(Chk_AddFieldsToDisplay)
        End If
    End Sub

    ''' <summary>
    ''' Name this combo last removed from Chk_AddFieldsToDisplay, or Nothing when nothing was
    ''' removed.
    ''' </summary>
    Private m_PrevAnalysisFld As String

    Private Sub Cbo_AnalysisFld_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_AnalysisFld.SelectedIndexChanged
        Dim FieldName As String = Nothing

        FieldName = Me.Cbo_AnalysisFld.SelectedItem.ToString

        ' The field this combo removed before is put back, then the first item equal to this
        ' name is removed. If the name is absent ("None"), the list stays unchanged.
        If m_PrevAnalysisFld IsNot Nothing Then Me.Chk_AddFieldsToDisplay.Items.Add(m_PrevAnalysisFld)
        m_PrevAnalysisFld = Nothing
        If Me.Chk_AddFieldsToDisplay.Items.Contains(FieldName) Then
            Me.Chk_AddFieldsToDisplay.Items.Remove(FieldName)
            m_PrevAnalysisFld = FieldName
        End If

    End Sub


End Class
