' Sets up an outliers dialog in the Excel add-in from shared global mode flags and the global
' field lists. On load it resets the monthly report globals and picks a QuickTip label. It fills
' the outlier, group-by and input-field lists from gCFOrderFields, then shows or hides option
' groups by Sampling_Status and TrendLineStatus. Cancel restores Excel alerts and screen updating,
' and Help opens a topic chosen by the same two flags.
Option Compare Text
Imports SolroTix.GlobalVariable1
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Partial Public Class FrmAnalysisOutLiers
    Inherits System.Windows.Forms.Form

    Private Sub FrmAnalysisOutLiers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- 17.09.2020 --
        SamplingLoadFields.Clear()
        ' Records the name of the active workbook in the shared Cp global.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        '---

        If eCAAT_Pro_SelectState = True Then
            ' Pro mode decides only by Sampling_Status and BI mode only by TrendLineStatus. In
            ' other modes trend line wins, so with both flags True the label is "for Outliers".
            If Sampling_Status = True Then
                QuickTip = "Outliers"
            Else
                QuickTip = "Outliers (Numeric)"
            End If
        ElseIf eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for Outliers"
            Else
                QuickTip = "Outliers By Numbers"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for Outliers"
            ElseIf Sampling_Status = True Then
                QuickTip = "Outliers"
            Else
                QuickTip = "Outliers By Numbers"
            End If
        End If

        '19-10-2019
        'Monthly Tax Return
        MonthlyReportResultOption = ""
        ' These monthly report globals are strings, so the flags are reset to the text "False"
        ' rather than a Boolean.
        MonthlyReportSumOfDays = ""
        MonthlyReportDateFld = ""
        MonthlyReportCharFld = ""
        MonthlyReportNumFld = ""
        MonthlyReportRowTotal = "False"
        MonthlyReportColumnTotal = "False"
        MonthlyReportPivotResult = "False"

        Try
            Me.SuspendLayout()
            Call GlobalVariable1.Stylize(Me)

            AcceptButton = cmdOK
            CancelButton = cmdCancel

            OptAll.Checked = True
            cboAnalysisOutliers.Items.Clear()

            '19-08-2017
            'Numeric Field Sorting Combobox
            CBoGroupBy.Items.Add("None")

            Dim i As Integer
            ' Only fields named in gCFNum or gCFMoney become outlier candidates. A field in both
            ' lists is added twice.
            For i = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields(i).ToString) = True Then
                    cboAnalysisOutliers.Items.Add(gCFOrderFields(i))
                End If
                If gCFMoney.Contains(gCFOrderFields(i).ToString) = True Then
                    cboAnalysisOutliers.Items.Add(gCFOrderFields(i))
                End If
            Next

            ' "None" was added first, so index 0 of CBoGroupBy is always "None" and every field
            ' follows it.
            For i = 0 To gCFOrderFields.Count - 1
                CBoGroupBy.Items.Add(gCFOrderFields(i))
            Next

            ' With no numeric or money field, no outlier entry is selected.
            If cboAnalysisOutliers.Items.Count > 0 Then cboAnalysisOutliers.SelectedIndex = 0
            ' Selects "None", so by default nothing is grouped.
            CBoGroupBy.SelectedIndex = 0
            Me.ResumeLayout()

        Catch ex As Exception

        End Try

        Try
            For r As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(r).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try

        ' The trend-line block below runs afterwards and can override this one. With sampling True
        ' and trend False, Grp_ResultOption is hidden here and then shown again at the later step.
        If Sampling_Status = True Then
            Rb_Summary.Checked = True
            Grp_ResultOption.Visible = False
            GroupBox1.Enabled = False
        ElseIf Sampling_Status = False Then
            Rb_Details.Checked = True
            GroupBox1.Enabled = True
        End If
        If TrendLineStatus = True Then
            Grp_NumFieldSort.Visible = True
            Grp_PriFieldSort.Visible = True
            Grp_ResultOption.Visible = False
            Rb_Summary.Checked = True
            Grp_TrendCondition.Visible = True
            txt_TrConditionVal.Text = "1"
            ' The integer 0 is converted to the text "0".
            txt_Resultcondition.Text = 0
            GroupBox1.Visible = False

        ElseIf TrendLineStatus = False Then

            Grp_NumFieldSort.Visible = False
            Grp_PriFieldSort.Visible = False
            Grp_ResultOption.Visible = True
            Rb_Summary.Checked = False
            Grp_TrendCondition.Visible = False
            GroupBox1.Visible = True
        End If
        Try
            If TrendLineStatus = True Then
            Else
                ' Without trend line the second tab is dropped. If it is not there, the exception
                ' is ignored.
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try
        ' eLambda_Status is a string, and Option Compare Text makes this test case-insensitive.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Marks the saved template as unmodified before closing. Excel alerts and screen updating
        ' are then switched back on.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        System.GC.Collect()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        '----29-04-2019----
        If Svr_sCAAT_Active = False Then
            If Sampling_Status = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "Outliers_TrendLine.html")
                Else
                    Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "OutliersSampling.html")
                End If

            Else
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "OutliersTrendLine.html")
                Else
                    Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "ByNumbers.html")
                End If
            End If
        End If
        '------------------
    End Sub

End Class
