' The form sets up a Top / Last X records extraction over the active workbook, driven by shared
' globals rather than by its own state. Load reads the product flags, TrendLineStatus,
' Sampling_Status, gCFAllFields, gCFOrderFields and gCFTotalRows to fill the field lists, set the
' default options and decide which tabs and groups stay visible, so these must be populated before
' the form opens. The range handlers bound the From/To boxes by gCFTotalRows. The filter button
' passes its result back through gSoAPAnalyticalFilter, and Cancel re-enables Excel alerts and
' screen updating before closing.
Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    Private Sub FrmTopToLastXRecords_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        '********************************************************* This function is used to find out the Authicated System
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Top / Last X"
        ElseIf eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                QuickTip = "for Top (X)"
            Else
                QuickTip = "Top / Last X"
            End If
        Else
            If TrendLineStatus = True Then
                QuickTip = "for Top (X)"
            Else
                QuickTip = "Top / Last X"
            End If
        End If
        '********************************************************** It is used to Clear the Variables ****************
        MonthlyReportResultOption = ""
        MonthlyReportSumOfDays = ""
        MonthlyReportDateFld = ""
        MonthlyReportCharFld = ""
        MonthlyReportNumFld = ""
        ' These three flags hold the strings "False", not Boolean values, so any code reading them
        ' must compare text.
        MonthlyReportRowTotal = "False"
        MonthlyReportColumnTotal = "False"
        MonthlyReportPivotResult = "False"
        '********************************************************** It is used to fetch the fields ***********************
        Try
            ' With no fields the form closes at once, and Exit Sub skips all later setup,
            ' including the tab removal.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If
            Me.Cbo_GrpByFld.Items.Clear()
            Try
                Cbo_GrpByFld.Items.Add("None")
                For funccount As Integer = 0 To gCFAllFields.Count - 1
                    Cbo_GrpByFld.Items.Add(gCFAllFields(funccount))
                Next
            Catch ex As Exception

            End Try


            Cbo_GrpByFld.SelectedIndex = 0

            Call Stylize(Me)
            OptAll.Checked = True
            txtFrom.Enabled = False
            txtTo.Enabled = False
            TxtRecords.Text = gCFTotalRows
            Label5.Text = gCFTotalRows
            RadioDetails.Checked = True
            ' Either branch adds each gCFOrderFields entry, in order, to all three lists; an empty
            ' gCFOrderFields leaves them empty.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For counter As Integer = 0 To gCFOrderFields.Count - 1
                    ListBoxValues.Items.Add(gCFOrderFields(counter))
                    lstGrpSelFlds.Items.Add(gCFOrderFields(counter))
                    Lst_SelInputFld.Items.Add(gCFOrderFields(counter).ToString)
                Next
            Else
                If gCFOrderFields.Count >= 1 Then
                    For counter As Integer = 0 To gCFOrderFields.Count - 1
                        ListBoxValues.Items.Add(gCFOrderFields(counter))
                        lstGrpSelFlds.Items.Add(gCFOrderFields(counter))
                        Lst_SelInputFld.Items.Add(gCFOrderFields(counter).ToString)
                    Next
                End If
            End If
            ListBoxValues.Focus()
            ' The first entry is selected only when gCFOrderFields added at least one item.
            If ListBoxValues.Items.Count > 0 Then
                ListBoxValues.SelectedIndex = 0
            End If
            Chk_LstSelFldSelAll.Checked = True

            ' The highest-index tab is removed first so that the later RemoveAt(1) still targets
            ' the original second tab. With tabs 0, 1 and 2, removing 2 and then 1 leaves only tab
            ' 0; removing them in the other order would hit the wrong tab.
            tabDataTopLast.TabPages.RemoveAt(2)
            Try
                ' Sampling forces summary output and hides the display-option controls.
                If Sampling_Status = True Then
                    Lbl_DisplayOptions.Visible = False
                    RadioSummary.Checked = True
                    GroupBox3.Visible = False
                End If
            Catch ex As Exception

            End Try
            If TrendLineStatus = True Then
                Grp_NumFieldSort.Visible = True
                Grp_PriFieldSort.Visible = True
                RadioDetails.Visible = False
                RadioSummary.Checked = True
                Grp_TrendCondition.Visible = True
                ' Trendline mode starts with a trend condition of 1 and a result condition of 25.
                txt_TrendCondtion.Text = "1"
                txt_Resultcondition.Text = "25"
            Else
                Grp_NumFieldSort.Visible = False
                Grp_PriFieldSort.Visible = False
                If Sampling_Status = False Then
                    RadioSummary.Checked = False
                End If
                RadioDetails.Visible = True
                Grp_TrendCondition.Visible = False
            End If
            Try
                If TrendLineStatus = True Then

                Else
                    ' Without trendlines only the first tab remains.
                    tabDataTopLast.TabPages.RemoveAt(1)
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        SavedTemplate_ModifiedStatus = "False"

        ' Restores Excel alerts and screen updating so the workbook is interactive again after
        ' cancelling.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()

        System.GC.Collect()
    End Sub
    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonHelp.Click


        ' Help opens only when Svr_sCAAT_Active is false. The BI flag is checked before the Pro
        ' flag here, the reverse of the order used in Load.
        If Svr_sCAAT_Active = False Then

            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    Call Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TopXTrendlines.html")
                Else
                    Call Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TopLastRecords.html")

                End If
            Else
                If eCAAT_Pro_SelectState = True Then
                    Call Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "TopLastXRecords.html")

                Else
                    If TrendLineStatus = True Then
                        Call Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TopxTrendlines.html")
                    Else
                        Call Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TopLastRecords.html")
                    End If
                End If
            End If
        End If

    End Sub
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Both boxes are capped at the total row count, and the range defaults to all rows; with
        ' 500 rows it becomes 1 to 500.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim frm As New FrmAnaliticalFilter
        frm.ShowDialog()
        ' The condition is read from the global after the modal dialog returns, so the dialog must
        ' set gSoAPAnalyticalFilter for the value to appear.
        txtCondition.Text = gSoAPAnalyticalFilter
        frm.Dispose()
    End Sub

    Private Sub TxtRecords_TextChanged(sender As Object, e As EventArgs) Handles TxtRecords.TextChanged
        ' Non-numeric text is wiped. Setting an already empty Text raises no further TextChanged,
        ' so clearing it does not loop.
        If IsNumeric(TxtRecords.Text) = True Then

        Else
            TxtRecords.Text = ""
        End If
    End Sub
End Class
