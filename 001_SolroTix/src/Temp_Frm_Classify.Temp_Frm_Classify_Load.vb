' Sets up the classify form each time it loads. It first picks a quick-tip mode from shared global
' flags and resets the shared classify state. It then fills the field lists from the global field
' collections. Character fields (gCFStr) feed the classification combo, numeric and money fields
' (gCFNum, gCFMoney) feed the summarize lists, and gCFOrderFields sets the order in every list.
' Sampling and trend-line flags then hide, disable or remove controls and tab pages, so those
' flags must be set before the form is shown.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    Private Sub Temp_Frm_Classify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Pro flag is checked before the BI flag. When neither is set, the trend line wins
        ' over sampling: with both TrendLineStatus and Sampling_Status true, QuickTip becomes "for
        ' Classified".
        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            If GlobalVariable1.Sampling_Status = True Then
                GlobalVariable1.QuickTip = "TotCount"
            Else
                GlobalVariable1.QuickTip = "Classify"
            End If
        ElseIf GlobalVariable1.eCAAT_BI_SelectState = True Then
            If GlobalVariable1.TrendLineStatus = True Then
                GlobalVariable1.QuickTip = "for Classified"
            Else
                GlobalVariable1.QuickTip = "Classify"
            End If
        Else
            If GlobalVariable1.TrendLineStatus = True Then
                GlobalVariable1.QuickTip = "for Classified"
            ElseIf GlobalVariable1.Sampling_Status = True Then
                GlobalVariable1.QuickTip = "TotCount"
            Else
                GlobalVariable1.QuickTip = "Classify"
            End If
        End If

        ' Clears the compare condition and difference left by an earlier run, so a new
        ' classification starts without them.
        GlobalVariable1.Classify_CompareCond = Nothing
        GlobalVariable1.ClassifyDiff = Nothing

        Try
            Call Ary_Compute_Result.Clear()
            GlobalVariable1.AryClassifyFld.Clear()
            GlobalVariable1.AryClassifyDel.Clear()
            GlobalVariable1.DisplayFlds = Nothing
            GlobalVariable1.DisplayGrpFlds = Nothing
            GlobalVariable1.Display_Condition = "Default"
            Call Stylize(Me)

            ' With no character field there is nothing to classify by, so the form is disposed and
            ' the handler returns before any list is filled.
            If GlobalVariable1.gCFStr.Count = 0 Then
                MessageBox.Show("No Character fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            ' With no numeric or money field, only counts by character field make sense. The
            ' summarize controls are disabled and OnlyCharacter records this for other code.
            ' Chk_DetailedResult stays disabled in both branches.
            If GlobalVariable1.gCFNum.Count = 0 And GlobalVariable1.gCFMoney.Count = 0 Then
                GlobalVariable1.OnlyCharacter = "Yes"
                Me.Grp_SummarizedOn.Enabled = False
                Me.lvSelFlds.Enabled = False : Me.ChkSelectAll.Enabled = False : Me.Chk_AvgMaxMin.Enabled = False
                Me.Chk_DetailedResult.Enabled = False
            Else
                GlobalVariable1.OnlyCharacter = "No"
                Me.Grp_SummarizedOn.Enabled = True
                Me.lvSelFlds.Enabled = True : Me.ChkSelectAll.Enabled = True : Me.Chk_AvgMaxMin.Enabled = True
                Me.Chk_DetailedResult.Enabled = False
            End If
            Me.OptAll.Checked = True
            Me.cboAnalysisClassifyClassification.Items.Clear()
            Me.lvSelFlds.Items.Clear()
            Me.lstAuthSecNumFlds.Items.Clear()
            ' In sampling mode every ordered field is offered for classification, not only
            ' character fields. If no field gets added, SelectedIndex = 0 raises an exception, and
            ' the Catch skips the rest of this block, including the summarize lists and group-by
            ' fields.
            If GlobalVariable1.Sampling_Status = True Then
                For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    cboAnalysisClassifyClassification.Items.Add(GlobalVariable1.gCFOrderFields(i))
                Next
                cboAnalysisClassifyClassification.SelectedIndex = 0
            Else
                For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    If GlobalVariable1.gCFStr.Contains(GlobalVariable1.gCFOrderFields(i).ToString) = True Then
                        cboAnalysisClassifyClassification.Items.Add(GlobalVariable1.gCFOrderFields(i))
                    End If
                Next
                cboAnalysisClassifyClassification.SelectedIndex = 0
            End If

            ' The two membership checks are independent, so a field listed in both gCFNum and
            ' gCFMoney is added twice to each list.
            For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gCFOrderFields(i).ToString) = True Then
                    Me.lvSelFlds.Items.Add(GlobalVariable1.gCFOrderFields(i))
                    Me.lstAuthSecNumFlds.Items.Add(GlobalVariable1.gCFOrderFields(i))
                End If
                If GlobalVariable1.gCFMoney.Contains(GlobalVariable1.gCFOrderFields(i).ToString) = True Then
                    Me.lvSelFlds.Items.Add(GlobalVariable1.gCFOrderFields(i))
                    Me.lstAuthSecNumFlds.Items.Add(GlobalVariable1.gCFOrderFields(i))
                End If
            Next
            Call GlobalSubs.AddGroupByFieldsPre(Me.lstGrpSelFlds)
        Catch ex As Exception

        End Try
        ' The input-field list holds every ordered field regardless of type, and all of them start
        ' selected.
        Try
            For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                Me.Lst_SelInputFld.Items.Add(GlobalVariable1.gCFOrderFields(i).ToString)
            Next
            Me.Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
        If Sampling_BySelection_ByCharacter = True Then
            Me.ChkSelectAll.Enabled = False 'Enabled False bcz for Sampling function We are handling Character Fields
            Me.lvSelFlds.Enabled = False
            Me.lvSelFlds.Items.Clear()
            Me.Chk_AvgMaxMin.Enabled = False
            Me.Chk_SelectAllFld.Enabled = False
        End If

        ' Trend-line mode swaps the display and result options for the sort and trend-condition
        ' groups, and seeds the condition values 1 and 25.
        If GlobalVariable1.TrendLineStatus = True Then
            Me.grp_DisplayOptions.Visible = False
            Me.Grp_NumFieldSort.Visible = True
            Me.Grp_PriFieldSort.Visible = True
            Me.Grp_TrendCondition.Visible = True
            Me.txt_TrConditionVal.Text = "1"
            Me.txt_Resultcondition.Text = "25"
            Me.ChkSelectAll.Visible = False
            Me.Chk_IndexSheet.Visible = False
            Me.Grp_ResultOption.Visible = False
        End If
        Try

            ' The blank first entry is the one selected below, so no arithmetic operator is chosen
            ' by default.
            Me.Cbo_ComputeCond.Items.Add("")
            Me.Cbo_ComputeCond.Items.Add("+")
            Me.Cbo_ComputeCond.Items.Add("-")
            Me.Cbo_ComputeCond.Items.Add("*")
            Me.Cbo_ComputeCond.Items.Add("/")

        Catch ex As Exception

        End Try
        Me.Cbo_ComputeCond.SelectedIndex = 0
        ' Pages are removed from the highest index down, so each RemoveAt still points at its
        ' original position. Removing index 2 first would shift pages 3 and 4 down. In sampling
        ' mode only the first two pages remain.
        If GlobalVariable1.Sampling_Status = True Then
            Me.Grp_ResultOption.Enabled = False
            Me.TabControl1.TabPages.RemoveAt(4)
            Me.TabControl1.TabPages.RemoveAt(3)
            Me.TabControl1.TabPages.RemoveAt(2)
            Me.Rb_ResultCondition.Enabled = False
        Else
            Me.Grp_ResultOption.Enabled = True
            ' Outside sampling, page 4 is kept only for the trend line. The Try stops a missing
            ' page from aborting the load.
            Try
                If GlobalVariable1.TrendLineStatus = True Then
                Else
                    Me.TabControl1.TabPages.RemoveAt(4)
                End If
            Catch ex As Exception
            End Try
        End If
        ' Option Compare Text makes this string comparison case-insensitive, so "true" also
        ' selects the Excel sheet output.
        If GlobalVariable1.eLambda_Status = "True" Then
            Me.Rb_ExcelSheet.Checked = True
        End If
    End Sub

End Class
