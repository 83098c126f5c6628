' Sets up the ABC analysis options dialog of an Excel add-in and handles its Help and Cancel
' buttons. On load it fills the field combo boxes and lists from the shared gCFOrderFields and
' gCFNum collections and applies default selections. It then shows, hides or enables controls and
' removes one tab according to the global mode flags (Sampling_Status, TrendLineStatus and the
' Pro/BI selection states). Help reads the same flags to pick a help file and topic. Cancel closes
' the form and turns Excel alerts and screen updating back on. Option Compare Text makes string
' comparisons such as eLambda_Status = "True" case-insensitive.
Option Compare Text
Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' The modified-template flag is kept as a string, so the text "False" is written rather
        ' than a Boolean.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' Help is only shown when Svr_sCAAT_Active is False; otherwise the click does nothing.
        If Svr_sCAAT_Active = False Then
            ' The BI state is tested before the Pro state, so if both are True the BI help file is
            ' used.
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ABCAnalysisTrendlines.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ABCAnalysisMenu.html")
                End If
            ElseIf eCAAT_Pro_SelectState = True Then
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ABCAnalysisSampling.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ABC.html")
                End If
            Else
                ' In the default help file, Sampling_Status takes precedence over TrendLineStatus
                ' when choosing the topic.
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ABCAnalysis.html")
                Else
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ABCAnalysisTrendlines.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ABCAnalysisMIS.html")
                    End If
                End If

            End If
        End If
    End Sub


    Private Sub Frm_ABCAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SamplingLoadFields.Clear()
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Under Option Compare Text, "true" or "TRUE" also match here.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        '-----------------------------------------------------------------------
        ' Decide below quick tip topic
        '-----------------------------------------------------------------------
        If eCAAT_Pro_SelectState = True Then
            ' In Load the Pro state is tested before BI, and in the final branch TrendLineStatus
            ' is tested before Sampling_Status.
            If Sampling_Status = True Then
                QuickTip = "ABC Details"
            Else
                QuickTip = "ABC Analysis"
            End If
        ElseIf eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for ABC"
            Else
                QuickTip = "ABC Analysis"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for ABC"
            ElseIf Sampling_Status = True Then
                QuickTip = "ABC Details"
            Else
                QuickTip = "ABC Analysis"
            End If
        End If
        '-----------To populate the combobox with input file columns--------

        Try
            cboAnalysisField.Items.Clear()
            Cbo_SummaryField.Items.Clear()
            Cbo_SecondaryField.Items.Clear()
            ' "None" occupies index 0, so field gCFOrderFields(i) sits at item index i + 1, and
            ' SelectedIndex 0 means no field.
            cboAnalysisField.Items.Add("None")
            For i = 0 To gCFOrderFields.Count - 1
                cboAnalysisField.Items.Add(gCFOrderFields(i).ToString)
            Next
            Cbo_SummaryField.Items.Add("None")

            For j = 0 To gCFNum.Count - 1
                Cbo_SummaryField.Items.Add(gCFNum(j).ToString)
            Next
            '---------------------------------------------------------------
            Cbo_SecondaryField.Items.Add("None")
            For k = 0 To gCFOrderFields.Count - 1
                Cbo_SecondaryField.Items.Add(gCFOrderFields(k).ToString)
            Next
            ' All of these selections share one Try block. If a rule combo has too few designer
            ' items (for example fewer than 7 in Cbo_ABCRule2), the exception is swallowed and the
            ' later selections are never applied.
            Me.Cbo_ABCRule1.SelectedIndex = 1
            Me.cboAnalysisField.SelectedIndex = 0
            Me.Cbo_SummaryField.SelectedIndex = 0
            Me.Cbo_SecondaryField.SelectedIndex = 0
            ' This replaces the index 1 set above, so Cbo_ABCRule1 ends at index 3.
            Me.Cbo_ABCRule1.SelectedIndex = 3
            Me.Cbo_ABCRule2.SelectedIndex = 6
            Me.Cbo_ABCRule3.SelectedIndex = 8

        Catch ex As Exception
        End Try


        Try
            Dim iGrp As Integer

            lstGrpSelFlds.Items.Clear()
            Lst_SelInputFld.Items.Clear()
            Chk_AddFieldsToDisplay.Items.Clear()
            ' All three lists are filled in the same loop, so one index refers to the same field
            ' in each of them.
            For iGrp = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(iGrp).ToString)
                lstGrpSelFlds.Items.Add(gCFOrderFields(iGrp).ToString)
                Chk_AddFieldsToDisplay.Items.Add(gCFOrderFields(iGrp).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try
        Try
            ' In sampling mode only summary output is offered: Details is unchecked and hidden,
            ' and Summary is forced on.
            If Sampling_Status = True Then
                Rb_Details.Checked = False
                Rb_Details.Visible = False
                Rb_Summary.Checked = True
                GroupBox1.Visible = False
                GroupBox5.Enabled = False
                Chk_GrowthFactor.Visible = False
            Else
                Chk_GrowthFactor.Visible = True : GroupBox5.Enabled = True

            End If
        Catch ex As Exception

        End Try
        ' When trend lines are on, the trend controls are shown, the condition boxes default to
        ' "1" and "0", and GroupBox5 and the growth-factor check box are hidden.
        Try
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
                GroupBox5.Visible = False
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
                GroupBox5.Visible = True
                ' The sampling check is repeated so that this block does not re-show the
                ' growth-factor check box that the block above hid in sampling mode.
                If Sampling_Status = False Then Chk_GrowthFactor.Visible = True
            End If
        Catch ex As Exception
        End Try
        Try
            If TrendLineStatus = True Then
                ' Only one page is removed: the fourth page in trend-line mode, otherwise the
                ' second. If the tab count is too small, the exception is swallowed and every tab
                ' stays.
                TabControl1.TabPages.RemoveAt(3)
            Else
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
