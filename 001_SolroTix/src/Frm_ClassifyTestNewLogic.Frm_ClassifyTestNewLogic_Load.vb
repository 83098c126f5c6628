' Prepares the classify form when it opens. It picks a tip key from the module-level mode flags
' and clears the shared result and selection state. It then fills the field lists from the global
' field collections, offering only numeric or money fields for summarizing. Trend-line and
' sampling modes then change which controls are shown and which tab pages stay. Each fill step
' runs in its own Try, so an error in one is ignored and the later steps still run.
Option Compare Text

Imports WINCER_PF
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.CodeDom
Imports System.Data.SqlClient

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

    Private Sub Frm_ClassifyTestNewLogic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' The three product flags are checked before the trend-line and sampling flags, so when
        ' any of them is set the tip key stays "Group By" even in trend-line or sampling mode.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Group By"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Group By"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Group By"
        Else
            If TrendLineStatus = True Then
                QuickTip = "TL_Classify"
            ElseIf Sampling_Status = True Then
                QuickTip = "Sampling_TotCount"
            Else
                QuickTip = "Group By"
            End If
        End If
        Classify_CompareCond = Nothing
        ClassifyDiff = Nothing
        Try
            Ary_Compute_Result.Clear()
            AryClassifyFld.Clear()
            AryClassifyDel.Clear()
            DisplayFlds = Nothing
            DisplayGrpFlds = Nothing
            Display_Condition = "Default"

            Stylize(Me)

            ' With no character fields, the form is disposed and Load exits at once. DoEvents lets
            ' the pending window messages run, and none of the setup below takes place.
            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            ' If there are no numeric or money fields, nothing can be summarized, so every summary
            ' control is disabled and OnlyCharacter is set to "Yes".
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                OnlyCharacter = "Yes"
                Grp_SummarizedOn.Enabled = False
                lvSelFlds.Enabled = False
                ChkSelectAll.Enabled = False
                Chk_AvgMaxMin.Enabled = False
                Chk_DetailedResult.Enabled = False
            Else
                OnlyCharacter = "No"
                Grp_SummarizedOn.Enabled = True
                lvSelFlds.Enabled = True
                ChkSelectAll.Enabled = True
                Chk_AvgMaxMin.Enabled = True
                ' The detailed-result option starts disabled in both branches.
                Chk_DetailedResult.Enabled = False
            End If
            OptAll.Checked = True
            cboAnalysisClassifyClassification.Items.Clear()
            lvSelFlds.Items.Clear()
            lstAuthSecNumFlds.Items.Clear()

            Dim i As Integer
            For i = 0 To gCFOrderFields.Count - 1
                cboAnalysisClassifyClassification.Items.Add(gCFOrderFields(i))
            Next
            ' If gCFOrderFields is empty, setting index 0 throws. The Catch below then skips the
            ' rest of this block, including the numeric list fill and AddGroupByFieldsPre.
            cboAnalysisClassifyClassification.SelectedIndex = 0

            Dim j As Integer
            For j = 0 To gCFOrderFields.Count - 1
                ' These are two separate checks, so a field listed in both gCFNum and gCFMoney is
                ' added twice to each list.
                If gCFNum.Contains((gCFOrderFields(j)).ToString) Then
                    lvSelFlds.Items.Add(gCFOrderFields(j))
                    lstAuthSecNumFlds.Items.Add(gCFOrderFields(j))
                End If
                If gCFMoney.Contains((gCFOrderFields(j)).ToString) Then
                    lvSelFlds.Items.Add(gCFOrderFields(j))
                    lstAuthSecNumFlds.Items.Add(gCFOrderFields(j))
                End If
            Next
            GlobalSubs.AddGroupByFieldsPre(lstGrpSelFlds)
        Catch ex As Exception
        End Try
        Try
            Dim j As Integer
            For j = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(j).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
        ' This runs after the lists are filled, so in character-only sampling the numeric list
        ' filled above is emptied again.
        If Sampling_BySelection_ByCharacter = True Then
            ChkSelectAll.Enabled = False
            lvSelFlds.Enabled = False
            lvSelFlds.Items.Clear()
            Chk_AvgMaxMin.Enabled = False
            Chk_SelectAllFld.Enabled = False
        End If
        If TrendLineStatus = True Then
            grp_DisplayOptions.Visible = False
            Grp_NumFieldSort.Visible = True
            Grp_PriFieldSort.Visible = True
            Grp_TrendCondition.Visible = True
            txt_TrConditionVal.Text = "1"
            txt_Resultcondition.Text = "25"
            ChkSelectAll.Visible = False
            Chk_IndexSheet.Visible = False
            Grp_ResultOption.Visible = False
        End If
        Try
            Cbo_ComputeCond.Items.Add("")
            Cbo_ComputeCond.Items.Add("+")
            Cbo_ComputeCond.Items.Add("-")
            Cbo_ComputeCond.Items.Add("*")
            Cbo_ComputeCond.Items.Add("/")
        Catch ex As Exception
        End Try
        Cbo_ComputeCond.SelectedIndex = 0
        If Sampling_Status = True Then

            Grp_ResultOption.Enabled = False
            ' Pages are removed from index 4 down to 1, so each removal leaves the lower indexes
            ' unchanged and only page 0 remains. Removing index 1 first would shift the later
            ' pages down. This block has no Try, so a tab control with fewer than five pages would
            ' throw out of Load.
            TabControl1.TabPages.RemoveAt(4)
            TabControl1.TabPages.RemoveAt(3)
            TabControl1.TabPages.RemoveAt(2)
            TabControl1.TabPages.RemoveAt(1)
        Else
            Grp_ResultOption.Enabled = True
            Try
                ' Only trend-line mode keeps tab page 4.
                If TrendLineStatus = True Then
                Else
                    TabControl1.TabPages.RemoveAt(4)
                End If
            Catch ex As Exception
            End Try
        End If
        ' The flag is a string, and Option Compare Text makes "true" or "TRUE" match here too.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
    End Sub

End Class
