' Prepares the pattern analysis form when it loads, driven entirely by shared flags and field
' lists set elsewhere. It fills the field combo boxes and lists, picks default rule and result
' options, and shows or hides controls for trend-line mode. The work runs in independent Try
' blocks, so a failure in one block skips only the rest of that block. Option Compare Text makes
' string tests such as eLambda_Status = "True" case-insensitive, so "true" also matches.
Option Compare Text

Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_PatternAnalysis_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalVariable1.SamplingLoadFields.Clear()
        ' Cp is only set when the Excel application has an active
        ' workbook.
        If Globals.ThisAddIn.Application.ActiveWorkbook IsNot Nothing Then
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        End If

        If eLambda_Status = "True" Then Rb_ExcelSheet.Checked = True  'If eLambda checked as True the default selection should be excel sheets

        ' TrendLineStatus takes priority over Sampling_Status, which is only consulted outside the
        ' eCAAT_BI_SelectState branch; for example, with both trend and sampling flags set,
        ' QuickTip becomes "for ABCD".
        If eCAAT_BI_SelectState Then
            If TrendLineStatus = True Then
                QuickTip = "for ABCD"
            Else : QuickTip = "ABCD Analysis"
            End If

        Else
            If TrendLineStatus = True Then
                QuickTip = "for ABCD"
            ElseIf Sampling_Status = True Then
                QuickTip = "ABCD Details"
            Else
                QuickTip = "ABCD Analysis"
            End If

        End If

        ' display existing filed list on combo box 
        Try
            ' Each combo gets "None" at index 0, so field k from its source list sits at index
            ' k+1, and selecting index 0 below defaults every combo to "None".
            Cbo_AnalysisFld.Items.Clear()
            cboAnalysisField.Items.Clear()
            Cbo_SummaryField.Items.Clear()
            Cbo_AnalysisFld.Items.Add("None")
            For k = 0 To gCFAllFields.Count - 1
                Cbo_AnalysisFld.Items.Add(gCFAllFields(k).ToString)
            Next
            cboAnalysisField.Items.Add("None")
            For k = 0 To gCFOrderFields.Count - 1
                cboAnalysisField.Items.Add(gCFOrderFields(k).ToString)
            Next
            Cbo_SummaryField.Items.Add("None")
            For k = 0 To gCFNum.Count - 1
                Cbo_SummaryField.Items.Add(gCFNum(k).ToString)
            Next
            ' The fraud-rule block further down sets this combo to index 5, so that later value is
            ' the one that remains.
            Cbo_ABCDRule1.SelectedIndex = 1
            Cbo_AnalysisFld.SelectedIndex = 0
            cboAnalysisField.SelectedIndex = 0
            Cbo_SummaryField.SelectedIndex = 0
        Catch ex As Exception
        End Try

        '---------List Columns---------

        Try
            Lst_SelInputFld.Items.Clear()
            lstGrpSelFlds.Items.Clear()
            Chk_AddFieldsToDisplay.Items.Clear()

            ' All three lists are filled from gCFOrderFields in the same order, so an index means
            ' the same field in each.
            For n = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(n).ToString)
                lstGrpSelFlds.Items.Add(gCFOrderFields(n).ToString)
                'add to field display list
                Chk_AddFieldsToDisplay.Items.Add(gCFOrderFields(n).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try

        '*********Initialize fraud select type******************************
        Try

            ' Each index must exist in its combo's items, or an ArgumentOutOfRangeException skips
            ' the remaining assignments in this block.
            Cbo_ABCDRule1.SelectedIndex = 5
            Cbo_ABCDRule2.SelectedIndex = 6
            Cbo_ABCDRule3.SelectedIndex = 7
            Cbo_ABCDRule4.SelectedIndex = 8
        Catch ex As Exception

        End Try
        Try
            ' Sampling mode forces the summary result and locks the result options so the user
            ' cannot switch back to details.
            If Sampling_Status = True Then
                Rb_Details.Checked = False
                Rb_Summary.Checked = True
                GroupBox1.Visible = False
                Grp_ResultOption.Enabled = False
            Else
                Grp_ResultOption.Enabled = True
            End If
        Catch ex As Exception
        End Try
        'determin if trendline status is true
        Try
            ' Trend mode swaps the normal result options for the trend controls and seeds the
            ' condition boxes with "1" and "0".
            If TrendLineStatus = True Then
                Grp_NumFieldSort.Visible = True
                Grp_PriFieldSort.Visible = True
                Grp_TrendResultsOptions.Visible = True
                Rb_Sum2Flds.Visible = False
                lbl_trendline.Visible = True
                cbo_TrendLineValue.Visible = True
                Chk_Count_Occurrence.Visible = True
                txt_TrendCondtion.Visible = True
                txt_TrendCondtion.Text = "1"
                txt_Resultcondition.Text = "0"
                Grp_ResultOption.Visible = False
                Chk_GrowthFactor.Visible = False
            Else
                Grp_NumFieldSort.Visible = False
                Grp_PriFieldSort.Visible = False
                Grp_TrendResultsOptions.Visible = False
                Rb_Sum2Flds.Visible = True
                lbl_trendline.Visible = False
                cbo_TrendLineValue.Visible = False
                Chk_Count_Occurrence.Visible = False
                txt_TrendCondtion.Visible = False
                Grp_ResultOption.Visible = True
                Chk_GrowthFactor.Visible = True
            End If
        Catch ex As Exception

        End Try
        Try
            If TrendLineStatus = True Then
                ' Only one page is removed, so indexes refer to the original page order; if the
                ' tab control has too few pages, the exception is swallowed and no page is
                ' removed.
                TabControl1.TabPages.RemoveAt(3)
            Else
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
