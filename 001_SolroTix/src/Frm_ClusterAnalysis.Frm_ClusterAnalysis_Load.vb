' Sets up the cluster analysis form when it loads. It records the active workbook name, picks a
' QuickTip label from the BI-select, trend-line and sampling flags, and fills the field lists from
' the shared field collections. It then shows or hides controls for trend-line and sampling modes
' and removes tab pages. Option Compare Text makes string comparisons such as eLambda_Status =
' "True" case-insensitive. Most blocks sit in an empty Try, so an error skips the rest of that
' block but not the blocks after it.
Option Compare Text

Partial Public Class Frm_ClusterAnalysis
    Inherits System.Windows.Forms.Form

#Region "Form Load"
    Private Sub Frm_ClusterAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Excel has no active workbook when none is open, so the name is read only when one is
        ' active.
        If Globals.ThisAddIn.Application.ActiveWorkbook IsNot Nothing Then
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        End If

        ' Because of Option Compare Text, "true" or "TRUE" also matches here.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        ' The trend-line flag decides first, then sampling. For example, with trend off and
        ' sampling on, BI-select on gives "Cluster Analysis" but BI-select off gives "Cluster".
        If eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for Cluster"
            Else
                QuickTip = "Cluster Analysis"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for Cluster"
            ElseIf Sampling_Status = True Then
                QuickTip = "Cluster"
            Else
                QuickTip = "Cluster Analysis"
            End If
        End If
        '----------------- Sampling Labelling

        Try
            ' In sampling mode the output is fixed to summary: Summary is checked and both choices
            ' are hidden, and GroupBox6 is disabled.
            If Sampling_Status = True Then
                Label1.Visible = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = True
                Rb_Details.Visible = False
                Rb_Summary.Visible = False
                GroupBox6.Enabled = False
            Else
                Label1.Visible = True
                Rb_Details.Checked = True
                Rb_Summary.Checked = False
                Rb_Details.Visible = True
                Rb_Summary.Visible = True
                GroupBox6.Enabled = True

            End If
        Catch ex As Exception
        End Try


        Try
            cboAnalysisField.Items.Clear()
            Cbo_SummaryField.Items.Clear()
            Cbo_AnalysisFld.Items.Clear()
            ' "None" is added first in each combo so that index 0 means no field; the
            ' SelectedIndex = 0 lines below rely on this.
            Cbo_AnalysisFld.Items.Add("None")
            For Coll As Integer = 0 To gCFAllFields.Count - 1
                Cbo_AnalysisFld.Items.Add(gCFAllFields.Item(Coll).ToString)
            Next
            cboAnalysisField.Items.Add("None")
            ' The analysis and summary combos list only the gCFNum fields, while Cbo_AnalysisFld
            ' lists every field in gCFAllFields.
            For Coll As Integer = 0 To gCFNum.Count - 1
                cboAnalysisField.Items.Add(gCFNum.Item(Coll).ToString)
            Next
            Cbo_SummaryField.Items.Add("None")
            For Col As Integer = 0 To gCFNum.Count - 1
                Cbo_SummaryField.Items.Add(gCFNum.Item(Col).ToString)
            Next
        Catch ex As Exception
        End Try

        ' These lines sit outside the Try and select "None", so they depend on the items added
        ' above.
        Cbo_AnalysisFld.SelectedIndex = 0
        cboAnalysisField.SelectedIndex = 0
        Cbo_SummaryField.SelectedIndex = 0
        Try
            Chk_AddFieldsToDisplay.Items.Clear()
            lstGrpSelFlds.Items.Clear()
            For Iq As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(Iq).ToString)
                lstGrpSelFlds.Items.Add(gCFOrderFields.Item(Iq).ToString)
                Chk_AddFieldsToDisplay.Items.Add(gCFOrderFields.Item(Iq).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
        Try
            ' Trend-line mode sets defaults of 1 and 25 for the conditions and 9 for both
            ' increments. It also locks GroupBox2, GroupBox3 and free intervals. Otherwise the
            ' increments are cleared and those controls are enabled.
            If TrendLineStatus = True Then
                Grp_PriFieldSort.Visible = True
                Grp_NumFieldSort.Visible = True
                lbl_trendline.Visible = True
                cbo_TrendLineValue.Visible = True
                Chk_Count_Occurrence.Visible = True
                txt_TrendCondtion.Visible = True
                txt_TrendCondtion.Text = CStr(1)
                txt_Resultcondition.Text = CStr(25)
                cbo_TrendLineValue.SelectedIndex = 0
                txtResultIncrementValue.Text = "9"
                GroupBox2.Enabled = False
                txtResultIncrementValue1.Text = "9"
                GroupBox3.Enabled = False
                GroupBox6.Visible = False
                radioFreeInterval.Enabled = False
            Else
                Grp_PriFieldSort.Visible = False
                Grp_NumFieldSort.Visible = False
                lbl_trendline.Visible = False
                cbo_TrendLineValue.Visible = False
                Chk_Count_Occurrence.Visible = False
                txt_TrendCondtion.Visible = False
                txtResultIncrementValue.Text = ""
                GroupBox2.Enabled = True
                txtResultIncrementValue1.Text = ""
                GroupBox3.Enabled = True

                GroupBox6.Visible = True
                radioFreeInterval.Enabled = True

            End If
        Catch ex As Exception
        End Try

        ' RemoveAt shifts later tabs down by one. With five tabs, trend mode then removes original
        ' tab 4 and keeps tabs 0–2; otherwise it removes tab 1 and keeps tabs 0, 2 and 4.
        TabControl1.TabPages.RemoveAt(3)
        Try
            If TrendLineStatus = True Then


                TabControl1.TabPages.RemoveAt(3)
            Else
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
