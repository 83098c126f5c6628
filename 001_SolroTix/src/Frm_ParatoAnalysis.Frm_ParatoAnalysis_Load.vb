' Event handlers for a Pareto analysis dialog inside an Excel add-in, driven by shared global
' flags that pick the product mode (BI, Pro or default) and the variant (trend lines or sampling).
' Load fills the field pickers from the global field lists, sets the QuickTip text, and shows or
' hides controls and tabs for the chosen variant. Help opens a topic chosen from the same flags,
' and Cancel closes the form and gives Excel back its alerts and screen redraw. With text
' comparison, the string tests below ignore case, so an eLambda_Status of "true" also counts as
' "True".
Option Compare Text

Partial Public Class Frm_ParatoAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        ' The flag is stored as a string, not a Boolean.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        ' Alerts and screen updating are turned back on even though the form is already closed.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' Nothing opens while Svr_sCAAT_Active is set. Otherwise BI is checked before Pro, and in
        ' default mode sampling wins over trend lines.
        If Not Svr_sCAAT_Active Then
            If eCAAT_BI_SelectState Then
                If TrendLineStatus Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ParetoAnalysisTrendlines.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ParetoAnalysis.html")
                End If
            ElseIf eCAAT_Pro_SelectState Then
                If Sampling_Status Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ParetoAnalysisSampling.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Pareto.html")
                End If
            Else
                If Sampling_Status Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SamplingParetoAnalysis.html")
                Else
                    If TrendLineStatus Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ParetoAnalysisTrendlines.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ParetoAnalysis.html")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Frm_ParatoAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        SamplingLoadFields.Clear()
        ' Keeps the name of the workbook that was active when the dialog opened.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        ' Unlike Help, Pro is checked before BI here, and in default mode trend lines win over
        ' sampling. For example, with both flags set, the QuickTip is "for Pareto" but Help opens
        ' the sampling topic.
        If eCAAT_Pro_SelectState Then
            If Sampling_Status Then
                QuickTip = "Pareto Details"
            Else
                QuickTip = "Pareto Analysis"
            End If
        ElseIf eCAAT_BI_SelectState Then
            If TrendLineStatus Then
                QuickTip = "for Pareto"
            Else
                QuickTip = "Pareto Analysis"
            End If
        Else
            If TrendLineStatus Then
                QuickTip = "for Pareto"
            Else
                If Sampling_Status Then
                    QuickTip = "Pareto Details"
                Else
                    QuickTip = "Pareto Analysis"
                End If
            End If
        End If
        ' Each Try block runs on its own, so an error in one still lets the later setup blocks
        ' run.
        Try
            Me.cboAnalysisField.Items.Clear()
            Me.Cbo_SummaryField.Items.Clear()
            Me.Cbo_SecondaryFld.Items.Clear()
            ' "None" is placed first in each combo, so SelectedIndex 0 below selects "None" and
            ' the field names start at index 1.
            Me.cboAnalysisField.Items.Add("None")
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Me.cboAnalysisField.Items.Add(gCFOrderFields(i).ToString)
            Next
            Me.Cbo_SummaryField.Items.Add("None")
            For i As Integer = 0 To gCFNum.Count - 1
                Me.Cbo_SummaryField.Items.Add(gCFNum(i).ToString)
            Next
            Me.Cbo_SecondaryFld.Items.Add("None")
            For i As Integer = 0 To gCFNum.Count - 1
                Me.Cbo_SecondaryFld.Items.Add(gCFNum(i).ToString)
            Next
            ' Index 1 is the second item defined on Cbo_ParatoRule.
            Cbo_ParatoRule.SelectedIndex = 1
            Me.cboAnalysisField.SelectedIndex = 0
            Me.Cbo_SummaryField.SelectedIndex = 0
            Me.Cbo_SecondaryFld.SelectedIndex = 0
            If Sampling_Status Then
                Rb_Summary.Checked = True
                Rb_Details.Checked = False
                Rb_Details.Visible = False
                grp_DisplayOptions.Visible = False
                Grp_ResultOption.Enabled = False
                Chk_GrowthFactor.Visible = False
            Else
                Grp_ResultOption.Enabled = True
                Chk_GrowthFactor.Visible = True
            End If

        Catch ex As Exception
        End Try

        Try
            Lst_SelInputFld.Items.Clear()
            lstGrpSelFlds.Items.Clear()
            Chk_AddFieldsToDisplay.Items.Clear()
            ' One loop fills all three lists, so a field has the same index in each of them.
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
                lstGrpSelFlds.Items.Add(gCFOrderFields(i).ToString)
                Chk_AddFieldsToDisplay.Items.Add(gCFOrderFields(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try

        Try
            If TrendLineStatus Then
                Grp_PriFieldSort.Visible = True
                Grp_NumFieldSort.Visible = True
                Grp_TrendResultsOptions.Visible = True
                Rb_Sum2Flds.Visible = False
                lbl_trendline.Visible = True
                cbo_TrendLineValue.Visible = True
                Chk_Count_Occurrence.Visible = True
                txt_TrendCondtion.Visible = True
                txt_TrendCondtion.Text = 1
                txt_Resultcondition.Text = 0
                ' In trend-line mode this hides the result options and the growth factor,
                ' overriding what the sampling block set earlier.
                Grp_ResultOption.Visible = False
                Chk_GrowthFactor.Visible = False

            Else
                Grp_PriFieldSort.Visible = False
                Grp_NumFieldSort.Visible = False
                Grp_TrendResultsOptions.Visible = False
                Rb_Sum2Flds.Visible = True
                lbl_trendline.Visible = False
                cbo_TrendLineValue.Visible = False
                Chk_Count_Occurrence.Visible = False
                txt_TrendCondtion.Visible = False
                Grp_ResultOption.Visible = True
                ' The growth factor stays hidden if sampling mode already hid it.
                If Not Sampling_Status Then
                    Chk_GrowthFactor.Visible = True
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            If BG_TrendLine_Status = "Yes" Then

            End If
        Catch ex As Exception
        End Try

        Try
            If TrendLineStatus Then
                ' The index refers to the designer's tab order, and each variant removes a
                ' different tab. If the index is out of range, the error is caught and no tab is
                ' removed.
                TabControl1.TabPages.RemoveAt(3)
            Else
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
