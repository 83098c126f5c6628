' Prepares the pattern analysis form on load. It records the active workbook name and picks a
' QuickTip caption from shared mode flags. It fills the field combos and lists from shared field
' collections, then switches controls and tab pages between trend-line mode and ordinary mode.
' TrendLineStatus, Sampling_Status, eCAAT_BI_SelectState and eLambda_Status are only read here, so
' they must be set before the form is shown.
Option Compare Text
Imports System.Math
Imports System
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports ExcelApp = Microsoft.Office.Interop.Excel.Workbook
Partial Public Class Frm_Analysis_Pattern
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Analysis_Pattern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' The flag is held as text, and Option Compare Text makes this comparison ignore case, so
        ' "true" also matches.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        ' Trend-line mode gives "for Pattern" in both branches; sampling changes the caption only
        ' when BI selection is off.
        If eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for Pattern"
            Else
                QuickTip = "Pattern Analysis"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for Pattern"
            ElseIf Sampling_Status = True Then
                QuickTip = "Pattern"
            Else
                QuickTip = "Pattern Analysis"
            End If
        End If

        Try
            cboAnalysisField.Items.Clear()
            Cbo_SummaryField.Items.Clear()
            Cbo_AnalysisFld.Items.Clear()
            ' "None" goes in first so index 0 means no field chosen; a failure inside this Try is
            ' swallowed and can leave later combos unfilled.
            Cbo_AnalysisFld.Items.Add("None")
            For j = 0 To gCFAllFields.Count - 1
                Cbo_AnalysisFld.Items.Add(gCFAllFields.Item(j).ToString())
            Next
            cboAnalysisField.Items.Add("None")
            For j = 0 To gCFNum.Count - 1
                cboAnalysisField.Items.Add(gCFNum.Item(j).ToString())
            Next

            Cbo_SummaryField.Items.Add("None")
            For J = 0 To gCFNum.Count - 1
                Cbo_SummaryField.Items.Add(gCFNum.Item(J).ToString())
            Next J

        Catch ex As Exception
        End Try
        Cbo_AnalysisFld.SelectedIndex = 0
        cboAnalysisField.SelectedIndex = 0
        Cbo_SummaryField.SelectedIndex = 0
        ' Cbo_SelectFld is not filled here, so index 0 depends on items it already holds.
        Cbo_SelectFld.SelectedIndex = 0

        Try
            Chk_AddFieldsToDisplay.Items.Clear()
            lstGrpSelFlds.Items.Clear()
            ' The same ordered field names fill three lists in step, and the select-all box is
            ' then ticked.
            For J = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(J).ToString())
                lstGrpSelFlds.Items.Add(gCFOrderFields.Item(J).ToString())
                Chk_AddFieldsToDisplay.Items.Add(gCFOrderFields.Item(J).ToString())
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
        If Sampling_Status = True Then
            GroupBox7.Enabled = False
        Else
            GroupBox7.Enabled = True
        End If
        Try
            ' Trend mode seeds condition 1, result 25 and increments "9", and disables the summary
            ' and free-interval options; ordinary mode clears the increments and re-enables them.
            If TrendLineStatus = True Then
                Grp_PriFieldSort.Visible = True
                Grp_NumFieldSort.Visible = True
                lbl_trendline.Visible = True
                cbo_TrendLineValue.Visible = True
                Chk_Count_Occurrence.Visible = True
                txt_TrendCondtion.Visible = True
                txt_TrendCondtion.Text = 1
                txt_Resultcondition.Text = 25
                cbo_TrendLineValue.SelectedIndex = 0
                txtResultIncrementValue.Text = "9"
                GroupBox2.Enabled = False
                txtResultIncrementValue1.Text = "9"
                GroupBox3.Enabled = False
                GroupBox7.Visible = False
                Rb_Summary.Enabled = False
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
                GroupBox7.Visible = True
                Rb_Summary.Enabled = True
                radioFreeInterval.Enabled = True
            End If
        Catch ex As Exception

        End Try
        ' Pages go by position: with tabs A,B,C,D,E, this leaves A,B,C,E; trend mode then removes
        ' E (A,B,C), otherwise B (A,C,E).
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
End Class
