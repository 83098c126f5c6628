' Handles the trend-result options on the form: radio buttons and check boxes switch which option
' groups are shown, fill the trend-line combo, choose an output folder and keep the extra display
' fields in step with the analysis field. Rb_Summary and Rb_Details share one handler that
' rebuilds cbo_TrendLineValue from txtResultIncrementValue, so that text box should already hold
' its value when either radio changes. Option Compare Text makes the string comparisons here, such
' as the "1" to "9" checks, ignore case.
Option Compare Text

Imports WINCER_GRD
Imports Newtonsoft.Json


Partial Public Class Frm_Analysis_Pattern
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the checked transition changes visibility; when this option is cleared, nothing in this
    ''' handler hides Grp_Sparklines or shows the other groups again.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_SparkLine.CheckedChanged

        If rb_SparkLine.Checked Then

            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False

        End If


    End Sub

    Private Sub Chk_Variances_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_Variances.CheckedChanged
        ' Turning variances on forces occurrence counting on, but clearing variances leaves
        ' Chk_Count_Occurrence as it was.
        If Chk_Variances.Checked Then
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the radio being cleared as well as the one being set, so a switch
    ''' rebuilds the list twice and the final run sees the new state; any error is discarded and the
    ''' combo keeps its last contents.
    ''' </summary>
    Private Sub Rb_Details_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Summary.CheckedChanged, Rb_Details.CheckedChanged

        Try
            'Trendline Value
            Load_DropDownValue_For_TrendLine()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Load_DropDownValue_For_TrendLine()
        Try
            ' Clearing first lets every rebuild start empty, so repeated calls never duplicate
            ' entries.
            cbo_TrendLineValue.Items.Clear()
            If Rb_Details.Checked Then
                cbo_TrendLineValue.Items.Add("Patterns-1")
                cbo_TrendLineValue.Items.Add("Patterns-2")
                cbo_TrendLineValue.Items.Add("Patterns-3")
                cbo_TrendLineValue.Items.Add("Patterns-4")
                cbo_TrendLineValue.Items.Add("Patterns-5")
                cbo_TrendLineValue.Items.Add("Patterns-6")
                cbo_TrendLineValue.Items.Add("Patterns-7")
                cbo_TrendLineValue.Items.Add("Patterns-8")
                cbo_TrendLineValue.Items.Add("Patterns-9")

                Try
                    ' Keeps Patterns-1 through Patterns-N, where N is the increment value; for "4"
                    ' the branch removes 9 down to 5, leaving four entries, while "9", empty text,
                    ' "10" or any other value keep all nine.
                    If txtResultIncrementValue.Text = "9" Then
                    ElseIf txtResultIncrementValue.Text = "8" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                    ElseIf txtResultIncrementValue.Text = "7" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                    ElseIf txtResultIncrementValue.Text = "6" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                    ElseIf txtResultIncrementValue.Text = "5" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                    ElseIf txtResultIncrementValue.Text = "4" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                        cbo_TrendLineValue.Items.Remove("Patterns-5")
                    ElseIf txtResultIncrementValue.Text = "3" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                        cbo_TrendLineValue.Items.Remove("Patterns-5")
                        cbo_TrendLineValue.Items.Remove("Patterns-4")
                    ElseIf txtResultIncrementValue.Text = "2" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                        cbo_TrendLineValue.Items.Remove("Patterns-5")
                        cbo_TrendLineValue.Items.Remove("Patterns-4")
                        cbo_TrendLineValue.Items.Remove("Patterns-3")
                    ElseIf txtResultIncrementValue.Text = "1" Then
                        cbo_TrendLineValue.Items.Remove("Patterns-9")
                        cbo_TrendLineValue.Items.Remove("Patterns-8")
                        cbo_TrendLineValue.Items.Remove("Patterns-7")
                        cbo_TrendLineValue.Items.Remove("Patterns-6")
                        cbo_TrendLineValue.Items.Remove("Patterns-5")
                        cbo_TrendLineValue.Items.Remove("Patterns-4")
                        cbo_TrendLineValue.Items.Remove("Patterns-3")
                        cbo_TrendLineValue.Items.Remove("Patterns-2")
                    End If
                Catch ex As Exception
                End Try
            ElseIf Rb_Summary.Checked Then
                ' Summary mode offers the single choice Patterns-All.
                cbo_TrendLineValue.Items.Add("Patterns-All")
            End If
            ' Selects the first entry; if neither radio is checked the list is empty, setting
            ' index 0 raises ArgumentOutOfRangeException, and the outer Catch discards it.
            cbo_TrendLineValue.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked Then
            Try
                ' The template name box and its label appear only after a folder is confirmed;
                ' cancelling leaves the radio checked and Txt_ExistingLocation unchanged.
                If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
                    Txt_TempName.Visible = True
                    Label4.Visible = True
                End If
            Catch ex As Exception
            End Try

        Else
            ' Hides the template name controls whenever the Excel option is cleared, whether or
            ' not a folder was chosen.
            Txt_TempName.Visible = False
            Label4.Visible = False
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form as soon as its modal dialog closes, so each click builds a
        ' fresh one.
        Using objfrmtipoftheday As New Frm_TipOftheDay
            objfrmtipoftheday.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_AddFldsSelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_AddFldsSelectAll.CheckedChanged
        ' Passes the checked list to the GlobalVariable1 helper that matches the box's new state,
        ' so unticking calls UnSelectAll on every field.
        If Chk_AddFldsSelectAll.Checked Then
            GlobalVariable1.SelectAll(Chk_AddFieldsToDisplay)
        Else
            GlobalVariable1.UnSelectAll(Chk_AddFieldsToDisplay)
        End If
    End Sub

    ' The field that each combo's earlier choice took out of the extra display fields.
    Private str_RemovedAnalysisFld, str_RemovedBandFld, str_RemovedSummaryFld As String

    Private Sub Cbo_AnalysisFld_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbo_AnalysisFld.SelectedIndexChanged
        Dim str_SelectedItm As String = Nothing
        ' Drops the analysis field from the extra fields so it is not listed twice. Nothing is
        ' removed if the item is absent, and a field removed for an earlier selection is added
        ' back at the end of the list.
        str_SelectedItm = Cbo_AnalysisFld.SelectedItem.ToString
        ' str_RemovedAnalysisFld is used by this combo alone, so changing the analysis field never
        ' touches the fields held for the band or summary combos.
        GlobalVariable1.SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedAnalysisFld, str_SelectedItm)
    End Sub

End Class
