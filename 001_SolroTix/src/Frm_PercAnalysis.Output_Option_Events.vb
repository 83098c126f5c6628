' Event handlers on this form react to output-option choices by switching which option groups and
' inputs are visible and by keeping dependent checkboxes in step. Three field combos share one
' display-field checklist. Each combo passes SwapDisplayField its own field that records what its
' earlier choice took out of that list. Choosing the Excel sheet output asks for a folder before
' showing the template name box.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel.XlChartType
Imports Microsoft.Office.Core
Imports System.Math
Imports eCAAT.GlobalArea
Imports eCAAT.Module_Conn
Imports SolroTix.GlobalVariable1

Partial Public Class Frm_PercAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows only the sparkline group and hides the other three. Unchecking changes nothing here;
    ''' visibility is set only when this option becomes checked.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checking forces the occurrence count on. Unchecking leaves the occurrence count as it is.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked Then
            Chk_Count_Occurrence.Checked = True
        End If

    End Sub
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked Then

            Try


                ' If the dialog is cancelled, the location and template name box stay as they
                ' were, while the Excel sheet option stays checked.
                If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
                    Txt_TempName.Visible = True
                End If

            Catch ex As Exception

            End Try
        Else
            ' Clearing the Excel sheet option always hides the template name box, whatever folder
            ' was picked.
            Txt_TempName.Visible = False
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the modal tip form once it closes.
        Using ShowTip As New Frm_TipOftheDay
            ShowTip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Mirrors the select-all box onto the whole display-field checklist through SelectAll or
    ''' UnSelectAll.
    ''' </summary>
    Private Sub Chk_AddFldsSelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_AddFldsSelectAll.CheckedChanged
        If Chk_AddFldsSelectAll.Checked = True Then
            SelectAll(Chk_AddFieldsToDisplay)
        Else
            UnSelectAll(Chk_AddFieldsToDisplay)
        End If
    End Sub
    ''' <summary>
    ''' Field that Cbo_AnalysisFld's earlier choice removed from the display checklist; it is
    ''' Nothing until the first selection.
    ''' </summary>
    Private str_RemovedAnalysisFld As String
    Private Sub Cbo_AnalysisFld_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbo_AnalysisFld.SelectedIndexChanged
        Dim selectedItem As String = Nothing
        selectedItem = Cbo_AnalysisFld.SelectedItem.ToString
        ' Nothing is removed if the field is not in the list, so choosing a field that was
        ' already removed is harmless. The field this combo's earlier choice removed is put back.
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedAnalysisFld, selectedItem)
    End Sub
    ''' <summary>
    ''' Same role as str_RemovedAnalysisFld, but for cboAnalysisField.
    ''' </summary>
    Private str_RemovedPrimaryFld As String
    Private Sub cboAnalysisField_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboAnalysisField.SelectedIndexChanged
        Dim selectedItem As String = Nothing
        selectedItem = cboAnalysisField.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedPrimaryFld, selectedItem)
    End Sub
    ''' <summary>
    ''' Same role as str_RemovedAnalysisFld, but for Cbo_SummaryField.
    ''' </summary>
    Private str_RemovedSummaryFld As String
    Private Sub Cbo_SummaryField_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbo_SummaryField.SelectedIndexChanged
        Dim selectedItem As String = Nothing
        selectedItem = Cbo_SummaryField.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSummaryFld, selectedItem)
    End Sub

End Class
