' Sets up and runs the Max. Variance Factor dialog from shared global state. On load it picks the
' QuickTip text from the product and status flags, then fills the field lists from gCFOrderFields,
' gCFNum and gCFMoney. It then shows either the trendline option groups or the standard ones.
' Those globals and flags must be set before the form opens. The remaining handlers toggle the
' row-range inputs, pull a filter expression from a child dialog, open help topics for the current
' mode, and select or clear the input-field list.
Option Compare Text
Option Strict Off
Imports Microsoft.Office.Interop
Partial Public Class Frm_MVF
    Inherits System.Windows.Forms.Form

    Private Sub Frm_MVF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SamplingLoadFields.Clear()
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name


        ' The flag is a string, and Option Compare Text makes the match case-insensitive, so
        ' "true" also checks the sheet option.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        ' Pro mode is tested before BI. For example, Pro with Sampling_Status True gives "MVF
        ' Results". BI with TrendLineStatus True gives "for MVF". In the default mode, the
        ' trendline flag is checked before the sampling flag.
        If eCAAT_Pro_SelectState = True Then
            If Sampling_Status = True Then
                QuickTip = "MVF Results"
            Else
                QuickTip = "Max. Variance Factor"
            End If
        ElseIf eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for MVF"
            Else
                QuickTip = "Max. Variance Factor"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for MVF"
            Else
                If Sampling_Status = True Then
                    QuickTip = "MVF Results"
                Else
                    QuickTip = "Max. Variance Factor"
                End If
            End If
        End If
        Try

            Call Stylize(Me)
            ' With no numeric or money fields, the form is disposed and Load exits, so none of the
            ' list filling below runs.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric fields are available to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.DoEvents()
                Me.Dispose()
                Exit Sub
            End If


            OptAll.Checked = True
            Dim index As Integer

            cbo_MVFField.Items.Clear()
            Cbo_NumericField.Items.Clear()
            ' If gCFOrderFields is empty, setting SelectedIndex to 0 throws, and the Catch skips
            ' the rest of this block, including the group-by fields.
            For index = 0 To gCFOrderFields.Count - 1
                cbo_MVFField.Items.Add(gCFOrderFields(index))
            Next
            cbo_MVFField.SelectedIndex = 0

            ' The numeric combo keeps the order of gCFOrderFields but takes only fields found in
            ' gCFNum or gCFMoney.
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields(i).ToString) = True Then
                    Cbo_NumericField.Items.Add(gCFOrderFields(i))
                End If
                If gCFMoney.Contains(gCFOrderFields(i).ToString) = True Then
                    Cbo_NumericField.Items.Add(gCFOrderFields(i))
                End If
            Next

            Call AddGroupByFieldsPre(lstGrpSelFlds)

        Catch ex As Exception

        End Try

        Try
            ' This is a separate Try, so an exception in the combo setup above does not stop the
            ' input-field list from filling.
            For k = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(k).ToString)
            Next
            ' When this changes the check state, Chk_LstSelFldSelAll_CheckedChanged runs and
            ' selects every item just added.
            Chk_LstSelFldSelAll.Checked = True

        Catch ex As Exception

        End Try

        ' In sampling mode the result options stay visible but cannot be changed.
        If Sampling_Status = True Then
            Grp_ResultOption.Enabled = False
        Else
            Grp_ResultOption.Enabled = True
        End If

        ' Trendline mode shows the sort groups and the trendline result group, seeded with a
        ' condition value of 1 and a result condition of 25.
        If TrendLineStatus = True Then
            Grp_MvfFieldSort.Visible = True
            Grp_NumFieldSort.Visible = True
            grp_DisplaySortOPtion.Visible = False
            grp_TrResultOption.Visible = True
            txt_TrConditionVal.Text = "1"
            txt_Resultcondition.Text = 25
            Grp_ResultOption.Visible = False
        Else
            Grp_MvfFieldSort.Visible = False
            Grp_NumFieldSort.Visible = False
            grp_DisplaySortOPtion.Visible = True
            grp_TrResultOption.Visible = False
            Grp_ResultOption.Visible = True
        End If
        Try
            If TrendLineStatus = True Then

            Else
                ' Outside trendline mode the second tab is dropped. The Catch absorbs the error if
                ' that tab does not exist.
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel puts Excel's cursor, alerts and screen updating back to normal before closing.
        SavedTemplate_ModifiedStatus = "False"
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Both bounds are capped at gCFTotalRows and default to the full range. With 500 rows, From is
    ''' 1 and To is 500.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        ' The filter dialog is modal, and the text comes back through gSoAPAnalyticalFilter once
        ' it closes.
        Dim frm As New FrmAnaliticalFilter
        frm.ShowDialog()
        frm.Dispose()
        txtCondition.Text = gSoAPAnalyticalFilter
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' No help opens while Svr_sCAAT_Active is True. Here BI is checked before Pro, the reverse
        ' of the order used on load.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "MVFTrendline.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "InvestigateMaximumVarianceFactor.html")
                End If
            ElseIf eCAAT_Pro_SelectState = True Then
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "MVFResults.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "MaximumVarianceFactor.html")
                End If
            Else
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MVFTrendline.html")
                Else
                    If Sampling_Status = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MVFResults.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MaximumVarianceFactor.html")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This keeps the list's selection in step with the select-all box.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            Call SelectAll(Lst_SelInputFld)
        Else
            Call UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

End Class
