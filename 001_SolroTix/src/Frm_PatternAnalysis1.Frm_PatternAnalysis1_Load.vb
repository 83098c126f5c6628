' Prepares the pattern (quadrant) analysis form from shared state in GlobalVariable1 when it
' loads. It fills the field pickers from the global field lists, then shows or hides controls
' depending on whether a trend line or sampling run is active. Because of Option Compare Text,
' string comparisons here, such as the eLambda_Status check, ignore case.
Option Compare Text

Partial Public Class Frm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    Private Sub Frm_PatternAnalysis1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The outer flag only matters when TrendLineStatus is False, since both branches set "for
        ' Quadrant" when a trend line is active. Otherwise sampling gets "Quadrant" only when
        ' eCAAT_BI_SelectState is False.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            If GlobalVariable1.TrendLineStatus = True Then
                GlobalVariable1.QuickTip = "for Quadrant"
            Else
                GlobalVariable1.QuickTip = "Quadrant Analysis"
            End If
        Else
            If GlobalVariable1.TrendLineStatus = True Then
                GlobalVariable1.QuickTip = "for Quadrant"
            ElseIf GlobalVariable1.Sampling_Status = True Then
                GlobalVariable1.QuickTip = "Quadrant"
            Else
                GlobalVariable1.QuickTip = "Quadrant Analysis"
            End If
        End If

        Try
            Cbo_AnalysisFld.Items.Clear()
            cboAnalysisField.Items.Clear()
            Cbo_SummaryField.Items.Clear()
            ' "None" sits at index 0 of each field picker, so setting SelectedIndex to 0 later
            ' selects "None", not a real field.
            Cbo_AnalysisFld.Items.Add("None")
            For chr As Integer = 0 To GlobalVariable1.gCFStr.Count - 1
                Cbo_AnalysisFld.Items.Add(GlobalVariable1.gCFStr(chr).ToString)
            Next


            cboAnalysisField.Items.Add("None")
            ' The analysis picker and the summary picker list the same numeric fields, but only
            ' Cbo_AnalysisFld uses the gCFStr list.
            For chr As Integer = 0 To GlobalVariable1.gCFNum.Count - 1
                cboAnalysisField.Items.Add(GlobalVariable1.gCFNum(chr).ToString)
            Next

            Cbo_SummaryField.Items.Add("None")
            For chr As Integer = 0 To GlobalVariable1.gCFNum.Count - 1
                Cbo_SummaryField.Items.Add(GlobalVariable1.gCFNum(chr).ToString)
            Next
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
            Chk_AddFieldsToDisplay.Items.Clear()
            lstGrpSelFlds.Items.Clear()
            ' The same ordered fields fill all three lists, so a given index refers to the same
            ' field in each.
            For chr As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(GlobalVariable1.gCFOrderFields(chr).ToString)
                lstGrpSelFlds.Items.Add(GlobalVariable1.gCFOrderFields(chr).ToString)
                Chk_AddFieldsToDisplay.Items.Add(GlobalVariable1.gCFOrderFields(chr).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try
        Try
            Cbo_SelectFld.SelectedIndex = 0
        Catch ex As Exception

        End Try

        '-------------------------------------------------------------------------------------
        If GlobalVariable1.Sampling_Status = True Then
            ' Convert.ToString on the Boolean gives "True", so gReGroupBy holds text here.
            GlobalVariable1.gReGroupBy = Convert.ToString(GlobalVariable1.Sampling_Status)
            Label3.Visible = False
            ' Sampling forces summary output and hides the details/summary choice so the user
            ' cannot switch it back.
            Rb_Details.Checked = False
            Rb_Details.Visible = False
            Rb_Summary.Checked = True
            Rb_Summary.Visible = False
            GroupBox5.Enabled = False
        Else
            GroupBox5.Enabled = True
        End If

        Try
            If GlobalVariable1.TrendLineStatus = True Then
                Grp_PriFieldSort.Visible = True
                Grp_NumFieldSort.Visible = True
                Grp_TrendResultsOptions.Visible = True

                lbl_trendline.Visible = True
                cbo_TrendLineValue.Visible = True
                Chk_Count_Occurrence.Visible = True
                txt_TrendCondtion.Visible = True
                ' Sets the default trend values, 1 and 25, and picks the first trend-line option.
                ' This assumes cbo_TrendLineValue already has items.
                txt_TrendCondtion.Text = 1
                txt_Resultcondition.Text = 25
                cbo_TrendLineValue.SelectedIndex = 0

                ' Quadrant checkboxes are disabled in trend mode, and GroupBox5 is hidden whatever
                ' the sampling block set.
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

        '------------------------------------------------------------------------------------

        TabControl1.TabPages.RemoveAt(3)
        Try
            If GlobalVariable1.TrendLineStatus = True Then
                ' Indices move after each removal. With five tabs (0 to 4), the first RemoveAt(3)
                ' drops tab 3 and this call drops the original tab 4. The Else branch drops tab 1
                ' instead. The unguarded first call needs at least four tabs.
                TabControl1.TabPages.RemoveAt(3)
            Else
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try

        ' Globals.ThisAddIn means the form runs inside an Excel add-in. It records the active
        ' workbook's name in Cp.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' With Option Compare Text, "true" in any letter case selects the Excel sheet output.
        If GlobalVariable1.eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

    End Sub
End Class
