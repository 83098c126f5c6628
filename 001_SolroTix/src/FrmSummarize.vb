Option Compare Text

''' <summary>
''' Quick Summarise: groups each distinct value of the chosen field and shows its count and, for
''' numeric fields, its sum, sorted by value or by count, through the shared QuickSummarize query
''' (GFName "QuickSummarise").
''' </summary>
Public Class FrmSummarize

    Private Sub FrmSummarize_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Quick Summarise"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
            MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In gCFMoney
            cboField.Items.Add(fld)
        Next
        For Each fld In gCFNum
            cboField.Items.Add(fld)
        Next
        For Each fld In gCFAllFields
            lstGrpSelFlds.Items.Add(fld)
        Next
        cboField.SelectedIndex = 0
        cboSortBy.Items.AddRange(New Object() {"Value", "Count"})
        cboSortBy.SelectedIndex = 0
        rbAscending.Checked = True
    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim objFilter As New FrmAnaliticalFilter()
        objFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        objFilter.Dispose()
    End Sub

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Close()
    End Sub

    Private Sub buttonOk_Click(sender As Object, e As EventArgs) Handles buttonOk.Click
        If lstGrpSelFlds.CheckedItems.Contains(cboField.Text) Then
            MessageBox.Show("Cannot Group By Field " & cboField.Text & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        EmptyGlobalVariables()
        Dim fld As String = cboField.Text
        gReFirstFld = "[" & fld & "]"
        ' With a second field the query has no count of its own, so count and sum are both given.
        gReSecFld = "Count(IsNull([" & fld & "])) As [Cnt_" & fld & "], Sum([" & fld & "]) As [Sum_" & fld & "]"
        gReMinVal = If(cboSortBy.Text = "Count", "Count(IsNull([" & fld & "]))", "[" & fld & "]")
        Align_Format = If(rbAscending.Checked, "Yes", "No")
        Display_Condition = "Default"
        DisplayFlds = Nothing
        DisplayGrpFlds = Nothing
        ClassifyDiff = Nothing
        SetCondition(txtCondition.Text)
        AddGroupByFieldsPost(lstGrpSelFlds)
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReMinVal = gReMinVal
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReActualFuncName = "QuickSummarise"
        ALgRechkFunc = "QuickSummarise"
        Close()
        ShowResult("QuickSummarise")
    End Sub

    ''' <summary>
    ''' Runs the shared query named by funcName (FrmResultsEarlyBinding) and shows the rows in
    ''' FrmNavigate, as the sibling analysis dialogs do.
    ''' </summary>
    Private Sub ShowResult(ByVal funcName As String)
        GFName = funcName
        Dim report As New FrmNavigate
        STartProgressBar()
        Try
            If FrmResultsEarlyBinding() = False Then
                EndProgressBar()
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If cDs.Tables(0).Rows.Count = 0 Then
                EndProgressBar()
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            EndProgressBar()
            AddToAuditLog(cDs.Tables(0).Rows.Count)
            report.ShowDialog()
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            report.Dispose()
        End Try
    End Sub

    ''' <summary>Sets gReCondtoDisp / gReActualcond from the condition box (" WHERE cond").</summary>
    Private Sub SetCondition(ByVal cond As String)
        If Trim(cond) = "" Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        Else
            gReCondtoDisp = Trim(cond)
            gReActualcond = " WHERE " & Trim(cond)
        End If
    End Sub
End Class
