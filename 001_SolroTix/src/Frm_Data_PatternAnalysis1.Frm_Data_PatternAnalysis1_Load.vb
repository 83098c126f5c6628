' Sets up the pattern-analysis form when it loads: it picks a QuickTip label from the mode flags
' and fills the field pickers from the global field lists. It then switches controls between
' sampling, trend-line and quadrant modes, trims the tab pages and records the active workbook
' name. Most steps sit in their own Try with an empty Catch, so one failure does not stop the
' later steps. Option Compare Text makes string comparisons case-insensitive.
Option Compare Text

Partial Public Class Frm_Data_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Data_PatternAnalysis1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' TrendLineStatus is checked before Sampling_Status, so trend-line mode wins when both are
        ' set; the BI branch never checks sampling.
        If eCAAT_Pro_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for Quadrants"
            ElseIf Sampling_Status = True Then
                QuickTip = "Sampling-Quadrants"
            Else
                QuickTip = "Quadrants"
            End If
        ElseIf eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for Quadrants"
            Else
                QuickTip = "Quadrants"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for Quadrants"
            ElseIf Sampling_Status = True Then
                QuickTip = "Sampling - Quadrants"
            Else
                QuickTip = "Quadrants"
            End If
        End If

        Try
            Cbo_AnalysisFld.Items.Clear()
            cboAnalysisField.Items.Clear()
            Cbo_SummaryField.Items.Clear()

            For I = 0 To gCFStr.Count - 1
                Cbo_AnalysisFld.Items.Add(gCFStr(I).ToString)
            Next
            ' "None" sits at index 0, which shifts every numeric field up by one: gCFNum(0)
            ' appears at index 1, and SelectedIndex 0 selects "None".
            cboAnalysisField.Items.Add("None")

            For I = 0 To gCFNum.Count - 1
                cboAnalysisField.Items.Add(gCFNum(I).ToString)
            Next
            Cbo_SummaryField.Items.Add("None")
            For i = 0 To gCFNum.Count - 1
                Cbo_SummaryField.Items.Add(gCFNum(i).ToString)
            Next

            ' Cbo_AnalysisFld has no "None" entry, so an empty gCFStr makes index 0 throw; each
            ' inner Try lets the remaining combos still get their default.
            Try
                Cbo_AnalysisFld.SelectedIndex = 0
            Catch ex As Exception
            End Try
            Try
                cboAnalysisField.SelectedIndex = 0
            Catch ex As Exception
            End Try
            Try
                Cbo_SummaryField.SelectedIndex = 0
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try

        Try
            For aa = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(aa).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try

        Try
            Cbo_SelectFld.SelectedIndex = 0


        Catch ex As Exception
        End Try
        ' Sampling forces detail output: Rb_Details is checked and hidden, the summary option is
        ' hidden, and gReGroupBy holds the flag as the string "True".
        If Sampling_Status = True Then
            gReGroupBy = Convert.ToString(Sampling_Status)
            Label3.Visible = False
            Rb_Details.Checked = True
            Rb_Details.Visible = False
            Rb_Summary.Checked = False
            Rb_Summary.Visible = False
            GroupBox5.Enabled = False
        Else
            GroupBox5.Enabled = True
        End If
        Try
            ' Trend-line mode shows the trend options with defaults 1 and 25 and disables the
            ' quadrant checkboxes; the Else branch reverses every one of these settings.
            If TrendLineStatus = True Then

                Grp_PriFieldSort.Visible = True
                Grp_NumFieldSort.Visible = True
                Grp_TrendResultsOptions.Visible = True
                lbl_trendline.Visible = True
                cbo_TrendLineValue.Visible = True
                Chk_Count_Occurrence.Visible = True
                txt_TrendCondtion.Visible = True
                txt_TrendCondtion.Text = 1
                txt_Resultcondition.Text = 25
                cbo_TrendLineValue.SelectedIndex = 0
                Label1.Enabled = False
                Chk_Q1.Enabled = False
                Chk_Q2.Enabled = False
                Chk_Q3.Enabled = False
                Chk_Q4.Enabled = False
                Chk_All.Enabled = False
                GroupBox5.Visible = False
            Else
                Grp_PriFieldSort.Visible = False
                Grp_NumFieldSort.Visible = False
                Grp_TrendResultsOptions.Visible = False
                lbl_trendline.Visible = False
                cbo_TrendLineValue.Visible = False
                Chk_Count_Occurrence.Visible = False
                txt_TrendCondtion.Visible = False
                Label1.Enabled = True
                Chk_Q1.Enabled = True
                Chk_Q2.Enabled = True
                Chk_Q3.Enabled = True
                Chk_Q4.Enabled = True
                Chk_All.Enabled = True
                GroupBox5.Visible = True
            End If
        Catch ex As Exception

        End Try
        ' Removing index 3 first means the later RemoveAt(1) still hits the original second page.
        ' This runs outside any Try, so it needs at least four pages.
        TabControl1.TabPages.RemoveAt(3)

        Try
            If TrendLineStatus = True Then
            Else
                ' The second tab is kept only in trend-line mode.
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try

        ' Cp holds the name of the workbook active in the host Excel add-in when the form opens.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Because of Option Compare Text, "true" or "TRUE" also matches here.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        Rb_XAndyAxis.Checked = True
        Rb_Values.Checked = False
    End Sub


End Class
