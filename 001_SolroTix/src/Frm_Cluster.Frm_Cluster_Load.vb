' Sets up the cluster form on load from shared flags (eLambda_Status, eCAAT_BI_SelectState,
' TrendLineStatus, Sampling_Status) and the shared field lists gCFAllFields, gCFNum and
' gCFOrderFields. It picks the QuickTip text, switches controls for sampling or trend-line mode,
' fills the field lists and then drops tab pages. Most blocks sit in a Try with an empty Catch, so
' an error skips the rest of that block silently while later blocks still run. Option Compare Text
' makes string comparisons such as eLambda_Status = "True" ignore case.
Option Compare Text

Partial Public Class Frm_Cluster
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Cluster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        ' Trend-line mode takes priority for QuickTip, and the sampling label is only reachable
        ' when eCAAT_BI_SelectState is False.
        If eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for Clusters"
            Else
                QuickTip = "Clusters"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for Clusters"
            ElseIf Sampling_Status = True Then
                QuickTip = "Sampling - Clusters"
            Else
                QuickTip = "Clusters"
            End If
        End If

        Try
            ' Sampling forces summary output and hides the detail/summary choice, so the user
            ' cannot switch back to details.
            If Sampling_Status = True Then
                Label1.Visible = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = True
                Rb_Details.Visible = False
                Rb_Summary.Visible = False
                radioFreeInterval.Visible = False
                GroupBox5.Enabled = False
            Else
                Label1.Visible = True
                Rb_Details.Checked = True
                Rb_Summary.Checked = False
                Rb_Details.Visible = True
                Rb_Summary.Visible = True
                radioFreeInterval.Visible = True
                GroupBox5.Enabled = True
            End If
        Catch ex As Exception

        End Try

        'Populate AnalysisField
        Try
            ' Only cboAnalysisField is cleared here; Lst_AnalysisFld is appended to as it stands.
            cboAnalysisField.Items.Clear()
            Lst_AnalysisFld.Items.Add("None")
            Dim i As Integer
            For i = 0 To gCFAllFields.Count - 1
                Lst_AnalysisFld.Items.Add(gCFAllFields.Item(i).ToString)
            Next
            ' "None" is added before the loop so it sits at index 0, which the SelectedIndex = 0
            ' below selects.
            cboAnalysisField.Items.Add("None")
            Dim N As Integer
            For N = 0 To gCFNum.Count - 1
                cboAnalysisField.Items.Add(gCFNum.Item(N).ToString)
            Next

        Catch ex As Exception
        End Try
        ' This runs outside the Try, so it throws if the "None" entry was never added.
        cboAnalysisField.SelectedIndex = 0

        'Populate Unquie Input Fields
        Try
            For c As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(c).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try

        Try
            If TrendLineStatus = True Then
                Grp_PriFieldSort.Visible = True
                Grp_TrendResultsOptions.Visible = True
                lbl_trendline.Visible = True
                cbo_TrendLineValue.Visible = True
                Chk_Count_Occurrence.Visible = True
                txt_TrendCondtion.Visible = True
                ' The Integer 1 is converted implicitly to the text "1".
                txt_TrendCondtion.Text = 1
                txt_Resultcondition.Text = 25
                cbo_TrendLineValue.SelectedIndex = 0
                txtResultIncrementValue.Text = "9"
                GroupBox2.Enabled = False
                GroupBox5.Visible = False

            Else
                Grp_PriFieldSort.Visible = False
                Grp_TrendResultsOptions.Visible = False
                lbl_trendline.Visible = False
                cbo_TrendLineValue.Visible = False
                Chk_Count_Occurrence.Visible = False
                txt_TrendCondtion.Visible = False
                txtResultIncrementValue.Text = ""
                GroupBox2.Enabled = True
                GroupBox5.Visible = True
            End If
        Catch ex As Exception

        End Try
        ' Index 3 is removed before index 1 so the later RemoveAt(1) still hits the original
        ' second page; in the other order the indices would shift. Outside a Try, fewer than four
        ' pages would throw out of Load.
        TabControl1.TabPages.RemoveAt(3)
        Try
            If TrendLineStatus = True Then
            Else
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
