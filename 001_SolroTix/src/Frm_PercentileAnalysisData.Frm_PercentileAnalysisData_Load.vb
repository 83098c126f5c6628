' Prepares the percentile analysis form each time it loads, using shared state set elsewhere:
' status flags choose the tooltip text, the visible controls and the step numbering. Field lists
' from the shared collections fill the list boxes and combo boxes. Each stage sits in its own Try
' with an empty Catch, so a failing stage is skipped silently and the next one still runs. The
' trend-line stage runs after the sampling stage, so where both set the same radio buttons, the
' trend-line settings win.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel.XlPivotFieldDataType
Imports System.Drawing.Color
Imports Microsoft.Office.Core
Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools
Imports System.Math
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_PercentileAnalysisData
    Inherits System.Windows.Forms.Form

    Private Sub Frm_PercentileAnalysisData_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SamplingLoadFields.Clear()
        ' Cp keeps the name of the workbook that is active when the form opens.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        'Select eLambda's GroupBy
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        If eCAAT_BI_SelectState = True Then
            ' TrendLineStatus is tested first in both branches, so it takes precedence over
            ' Sampling_Status; Sampling_Status only affects QuickTip when eCAAT_BI_SelectState is
            ' False.
            If TrendLineStatus = True Then
                QuickTip = "for Percentiles"
            Else
                QuickTip = "Percentiles"
            End If

        Else
            If TrendLineStatus = True Then
                QuickTip = "for Percentiles"
            ElseIf Sampling_Status = True Then
                QuickTip = "Sampling - Percentiles"
            Else
                QuickTip = "Percentiles"
            End If
        End If

        Try
            If Sampling_Status = True Then
                ' Sampling mode hides the Summary/Details choice and forces Summary, which removes
                ' one step, so each step label moves down by one number (for example, "Step 3:"
                ' becomes "Step 2:").
                GroupBox1.Visible = False
                Rb_Summary.Visible = False
                Rb_Details.Visible = False
                Rb_Summary.Checked = True
                Rb_Details.Checked = False
                Label6.Text = "Step 2:"
                Label9.Text = "Step 3:"
                Label10.Text = "Step 4:"
                Label12.Text = "Step 4:"
                Label11.Text = "Step 4:"
                GroupBox10.Enabled = False
            Else
                Rb_Summary.Checked = False
                Rb_Details.Checked = True
                GroupBox1.Visible = True
                Rb_Summary.Visible = True
                Rb_Details.Visible = True
                Label6.Text = "Step 3:"
                Label9.Text = "Step 4:"
                Label10.Text = "Step 5:"
                Label12.Text = "Step 5:"
                Label11.Text = "Step 5:"
                GroupBox10.Enabled = True
            End If

        Catch ex As Exception

        End Try

        Try
            cboAnalysisField.Items.Clear()
            Cbo_SummaryField.Items.Clear()
            lstGrpSelFlds.Items.Clear()

            For k As Integer = 0 To gCFAllFields.Count - 1
                lstGrpSelFlds.Items.Add(gCFAllFields(k).ToString)
            Next

            ' A "None" entry goes first in both combo boxes, so setting SelectedIndex to 0 below
            ' selects "None" rather than a field. For example, with two order fields the combo box
            ' holds three items.
            cboAnalysisField.Items.Add("None")
            For k As Integer = 0 To gCFOrderFields.Count - 1
                cboAnalysisField.Items.Add(gCFOrderFields(k).ToString)
            Next
            Cbo_SummaryField.Items.Add("None")
            For k As Integer = 0 To gCFNum.Count - 1
                Cbo_SummaryField.Items.Add(gCFNum(k).ToString)
            Next


            cboAnalysisField.SelectedIndex = 0
            Cbo_SummaryField.SelectedIndex = 0

        Catch ex As Exception

        End Try


        Try
            For k As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(k).ToString)
            Next
            ' Checking the select-all box starts the input-field list in its all-selected state.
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
                ' The integers are converted implicitly to the strings "1" and "25".
                txt_TrendCondtion.Text = 1
                txt_Resultcondition.Text = 25

                Rb_IncPerc.Visible = False
                Rb_FreeIntervals.Visible = False
                Rb_Details.Visible = False
                Rb_Summary.Checked = True
                Rb_UserSelection.Enabled = False
                ' If cbo_TrendLineValue has no items, this line throws, and the empty Catch skips
                ' the remaining trend-line settings.
                cbo_TrendLineValue.SelectedIndex = 0

                GroupBox10.Visible = False

            Else
                Grp_PriFieldSort.Visible = False
                Grp_TrendResultsOptions.Visible = False
                lbl_trendline.Visible = False
                cbo_TrendLineValue.Visible = False
                Chk_Count_Occurrence.Visible = False
                txt_TrendCondtion.Visible = False
                Rb_IncPerc.Visible = True
                Rb_FreeIntervals.Visible = True
                Rb_Details.Visible = True
                Rb_Details.Checked = True
                Rb_UserSelection.Enabled = True
                GroupBox10.Visible = True
            End If
        Catch ex As Exception

        End Try

        ' This call is outside any Try, so it throws if the tab control has fewer than four pages.
        ' The higher index is removed first so that index 1 below still refers to the original
        ' second page; in the reverse order, index 3 would point to a different page.
        TabControl1.TabPages.RemoveAt(3)

        Try
            If TrendLineStatus = True Then
                'DO NOT DELETE QuickTip Page You can use it for further modification in trendLine mode. 
            Else
                TabControl1.TabPages.RemoveAt(1)
            End If

        Catch ex As Exception

        End Try

    End Sub


End Class
