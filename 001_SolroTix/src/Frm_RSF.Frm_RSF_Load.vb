' Sets up and drives the Relative Size Factor dialog inside the Excel add-in. On load it picks a
' caption from the global mode flags, fills the field combos and lists from the shared gCF field
' collections, and shows or hides step groups depending on TrendLineStatus. The other handlers
' restore Excel's application state on cancel, switch the row-range inputs, take a filter
' expression from a child dialog, and open the help topic that matches the same mode flags. The
' gCF collections and status flags must be filled before the form loads. Option Compare Text makes
' string comparisons case-insensitive, so "true" and "True" compare equal.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_RSF
    Inherits System.Windows.Forms.Form

    Private Sub Frm_RSF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared on every load, so nothing from an earlier opening of the form is kept.
        SamplingLoadFields.Clear()
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Under Option Compare Text this test also matches "TRUE" or "true".
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        ' In Pro mode only Sampling_Status matters, and in BI mode only TrendLineStatus. Otherwise
        ' trendline wins: with both flags True and neither mode selected, the caption is "for
        ' RSF".
        If eCAAT_Pro_SelectState = True Then
            If Sampling_Status = True Then
                QuickTip = "RSF Results"
            Else
                QuickTip = "Relative Size Factor"
            End If
        ElseIf eCAAT_BI_SelectState = True Then

            If TrendLineStatus = True Then
                QuickTip = "for RSF"
            Else
                QuickTip = "Relative Size Factor"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for RSF"
            Else
                If Sampling_Status = True Then
                    QuickTip = "RSF Results"
                Else
                    QuickTip = "Relative Size Factor"
                End If
            End If
        End If
        Try
            Stylize(Me)
            ' `And` does not short-circuit, so both counts are read. Disposing from inside Load
            ' closes the form, and Return skips all the setup below.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric fields are available to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                System.Windows.Forms.Application.DoEvents()
                MyBase.Dispose()
                Return
            End If
            OptAll.Checked = True
            cbo_MVFField.Items.Clear()
            Cbo_NumericField.Items.Clear()
            Dim i As Integer
            For i = 0 To gCFOrderFields.Count - 1
                cbo_MVFField.Items.Add(gCFOrderFields(i))
            Next
            ' With an empty gCFOrderFields this throws, and the empty Catch then skips the rest of
            ' this block, including AddGroupByFieldsPre.
            cbo_MVFField.SelectedIndex = 0
            ' Items keep the order of gCFOrderFields. A field listed in both gCFNum and gCFMoney
            ' is added twice.
            For i = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields(i).ToString) Then Cbo_NumericField.Items.Add(gCFOrderFields(i))
                If gCFMoney.Contains(gCFOrderFields(i).ToString) Then Cbo_NumericField.Items.Add(gCFOrderFields(i))
            Next i

            AddGroupByFieldsPre(lstGrpSelFlds)
        Catch ex As Exception

        End Try

        ' Result options are locked whenever the form runs for sampling.
        If Sampling_Status = True Then
            Grp_ResultOption.Enabled = False
        Else
            Grp_ResultOption.Enabled = True
        End If
        Try
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try

        ' Trendline mode shows the sort groups and the trendline result options with defaults 1
        ' and 25, and numbers the later steps 3 and 4. Otherwise they are steps 4 and 5.
        If TrendLineStatus = True Then
            Grp_RsfFieldSort.Visible = True
            Grp_NumFieldSort.Visible = True
            Label12.Visible = False
            grp_DisplaySortOPtion.Visible = False
            Label8.Visible = False
            grp_TrResultOption.Visible = True
            txt_TrConditionVal.Text = "1"
            txt_Resultcondition.Text = "25"
            Grp_ResultOption.Visible = False
            Label9.Text = "STEP 3:"
            Label14.Text = "STEP 4:"
        Else
            Grp_RsfFieldSort.Visible = False
            Grp_NumFieldSort.Visible = False
            Label12.Visible = True
            grp_DisplaySortOPtion.Visible = True
            Label8.Visible = True
            grp_TrResultOption.Visible = False
            Grp_ResultOption.Visible = True
            Label9.Text = "STEP 4:"
            Label14.Text = "STEP 5:"
        End If
        Try
            If TrendLineStatus = True Then
            Else
                ' Outside trendline mode the second tab is removed on each load. If the control
                ' has fewer than two pages, the exception is swallowed.
                Tab_RSFMain.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try

        Chk_RSF_SelectAll.Checked = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Puts back Excel's default cursor, alerts and screen updating, which the RSF run may have
        ' changed, before the form closes.
        SavedTemplate_ModifiedStatus = "False"
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Bounds the range to the row count and defaults it to the whole table. For example, with
        ' 500 rows the range becomes 1 to 500.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FAna As New FrmAnaliticalFilter
        FAna.ShowDialog()
        ' Read after the modal dialog returns, so whatever the filter dialog left in
        ' gSoAPAnalyticalFilter becomes the condition text.
        txtCondition.Text = gSoAPAnalyticalFilter
        FAna.Dispose()

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Help opens only when Svr_sCAAT_Active is False. The topic follows the same precedence as
        ' the caption in Load.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "RSFTrendline.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "InvestivateRelativeSizeFactor.html")
                End If
            ElseIf eCAAT_Pro_SelectState = True Then
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "RSFResults.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "RelativeSizeFactor.html")
                End If

            Else
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RSFTrendline.html")
                Else
                    If Sampling_Status Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RSFResults.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RelativeSizeFactor.html")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' Mirrors the checkbox state onto every entry of the input field list.
        If Chk_LstSelFldSelAll.Checked Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub


End Class
