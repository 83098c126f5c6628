' Runs the numeric-analysis dialog for the active Excel workbook. Loading picks a tip label from
' global mode flags, clears the shared monthly-report settings, and fills the amount list with
' numeric fields followed by money fields. It then chooses where results go. Cancel closes the
' form and turns Excel alerts and screen updating back on.
Option Compare Text

Imports WINCER_GRD

Partial Public Class Frm_NumberAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Frm_NumberAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pro mode is tested first, so it wins over both BI mode and the sampling flag.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Sampling - Criteria - Numeric "
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Numeric"
        Else
            If Sampling_Status = True Then
                QuickTip = "Sampling - Numeric "
            Else
                QuickTip = "Numeric"
            End If
        End If
        MonthlyReportResultOption = ""
        MonthlyReportSumOfDays = ""
        MonthlyReportDateFld = ""
        MonthlyReportCharFld = ""
        MonthlyReportNumFld = ""
        ' These shared settings are strings, so false is stored as the text "False".
        MonthlyReportRowTotal = "False"
        MonthlyReportColumnTotal = "False"
        MonthlyReportPivotResult = "False"

        Try
            ' Sampling sends results to a sheet and hides the option group, so the result form
            ' cannot be chosen.
            If Sampling_Status = True Then
                btn_OK.Text = "Sample"
                Rb_ExcelSheet.Checked = True
                Grp_ResultOption.Visible = False

            Else
                btn_OK.Text = "OK"
                Rb_ResultForm.Checked = True
            End If
        Catch ex As Exception

        End Try

        SheetName = tabname

        For i = 0 To gCFNum.Count - 1 Step 1
            cbo_AmountColumn.Items.Add(gCFNum.Item(i))

        Next
        ' Money fields come after numeric fields, so index 0 is the first numeric field when one
        ' exists.
        For i = 0 To gCFMoney.Count - 1 Step 1
            cbo_AmountColumn.Items.Add(gCFMoney.Item(i))

        Next

        ' If neither list added an item, setting index 0 raises an ArgumentOutOfRangeException.
        cbo_AmountColumn.SelectedIndex = 0
        If chk_IdentifyRoundedNum.Checked = False Then
            grp_RoundBase.Enabled = False
        End If

        If Opt_RoundedTrans.Checked = True Then
            Grp_RoundedTransactions.Visible = True
            Grp_MixedTransactions.Visible = False
        ElseIf Opt_MixedTrans.Checked = True Then
            Grp_RoundedTransactions.Visible = False
            Grp_MixedTransactions.Visible = True
        End If

        Try
            For i = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' This flag is checked last, so it overrides the earlier result choice.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

    End Sub

End Class
