' Prepares the percentile analysis form when it loads. It first records the active workbook name
' and picks QuickTip text from the mode flags. It then fills the field pickers from the shared
' field collections and shows or hides controls for sampling and trend-line modes. Finally it
' drops tab pages by index. The steps must run in this order, since later blocks overwrite
' radio-button states set by earlier ones and the tab removals rely on the original page
' positions.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Drawing2D

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_PercAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_PercAnalysis_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        SamplingLoadFields.Clear()
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' eLambda_Status is compared as a string, and under Option Compare Text the match ignores
        ' case, so "true" also selects the Excel sheet option.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        ' Trend-line mode always yields "for Percentile". Sampling_Status only matters when
        ' eCAAT_BI_SelectState is False.
        If eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for Percentile"
            Else
                QuickTip = "Percentile Analysis"

            End If

        Else
            If TrendLineStatus = True Then
                QuickTip = "for Percentile"
            Else
                If Sampling_Status = True Then
                    QuickTip = "Percentile"
                Else
                    QuickTip = "Percentile Analysis"

                End If
            End If

        End If


        ' Each combo gets "None" at index 0, so the field at collection index i sits at item i+1.
        ' Any exception ends the block silently, possibly leaving the combos part-filled.
        Try
            Cbo_AnalysisFld.Items.Clear()
            cboAnalysisField.Items.Clear()
            Cbo_SummaryField.Items.Clear()
            Cbo_AnalysisFld.Items.Add("None")
            ' Cbo_AnalysisFld lists gCFAllFields, while the other two combos list gCFNum.
            For i = 0 To gCFAllFields.Count - 1
                Cbo_AnalysisFld.Items.Add(gCFAllFields(i).ToString)
            Next
            cboAnalysisField.Items.Add("None")


            For i = 0 To gCFNum.Count - 1
                cboAnalysisField.Items.Add(gCFNum(i).ToString)
            Next

            Cbo_SummaryField.Items.Add("None")

            For i = 0 To gCFNum.Count - 1
                Cbo_SummaryField.Items.Add(gCFNum(i).ToString)
            Next

            Cbo_AnalysisFld.SelectedIndex = 0
            cboAnalysisField.SelectedIndex = 0
            Cbo_SummaryField.SelectedIndex = 0

        Catch ex As Exception
        End Try

        Try
            Chk_AddFieldsToDisplay.Items.Clear()
            lstGrpSelFlds.Items.Clear()
            ' All three lists receive gCFOrderFields in the same order, so one index names the
            ' same field in each.
            For i = 0 To gCFOrderFields.Count - 1

                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
                lstGrpSelFlds.Items.Add(gCFOrderFields(i).ToString)
                Chk_AddFieldsToDisplay.Items.Add(gCFOrderFields(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try

        Try
            ' In sampling mode Summary is forced and both choices are hidden, so the user cannot
            ' switch to Details.
            If Sampling_Status = True Then
                GroupBox1.Visible = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = True
                Rb_Details.Visible = False
                Rb_Summary.Visible = False
                GroupBox5.Enabled = False
            Else
                GroupBox1.Visible = True
                Rb_Details.Checked = True
                Rb_Summary.Checked = False
                Rb_Details.Visible = True
                Rb_Summary.Visible = True
                GroupBox5.Enabled = True
            End If
        Catch ex As Exception

        End Try

        ' This block runs after the sampling block and overrides its radio-button state. In
        ' trend-line mode Summary is forced and Details hidden, and otherwise Details is shown and
        ' checked again unless sampling mode is on.
        Try
            If TrendLineStatus = True Then
                Grp_PriFieldSort.Visible = True
                Grp_NumFieldSort.Visible = True


                lbl_trendline.Visible = True
                cbo_TrendLineValue.Visible = True
                Chk_Count_Occurrence.Visible = True
                txt_TrendCondtion.Visible = True
                ' The integers are converted to the strings "1" and "25" as default trend and
                ' result conditions.
                txt_TrendCondtion.Text = 1
                txt_Resultcondition.Text = 25

                Rb_IncPerc.Visible = False
                Rb_FreeIntervals.Visible = False
                Rb_Details.Visible = False
                Rb_Summary.Checked = True
                Rb_UserSelection.Enabled = False
                ' This needs at least one item in cbo_TrendLineValue. Otherwise the exception
                ' skips hiding GroupBox5.
                cbo_TrendLineValue.SelectedIndex = 0
                GroupBox5.Visible = False
            Else
                Grp_PriFieldSort.Visible = False
                Grp_NumFieldSort.Visible = False
                lbl_trendline.Visible = False
                cbo_TrendLineValue.Visible = False
                Chk_Count_Occurrence.Visible = False
                txt_TrendCondtion.Visible = False

                Rb_IncPerc.Visible = True
                Rb_FreeIntervals.Visible = True
                ' With sampling on, Rb_Details stays hidden and unchecked as set above.
                If Sampling_Status = False Then
                    Rb_Details.Visible = True
                    Rb_Details.Checked = True
                    Rb_UserSelection.Enabled = True
                End If
                GroupBox5.Visible = True
            End If
        Catch ex As Exception

        End Try

        ' Page 4 is removed before page 3 so indices don't shift. For pages 0–4 this leaves 0, 1
        ' and 2. These calls sit outside any Try, so a control with fewer than five pages makes
        ' Load throw.
        TabControl1.TabPages.RemoveAt(4)
        TabControl1.TabPages.RemoveAt(3)
        Try
            If TrendLineStatus = True Then
            Else
                ' Only higher pages were removed, so index 1 is still the original second page.
                ' Outside trend-line mode this leaves pages 0 and 2.
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
