Option Compare Text

''' <summary>
''' Count: shows the count of values of the checked fields, and their sum for numeric fields,
''' over all records or per group of the group-by fields, through the shared AnalysisCount query
''' (GFName "Count").
''' </summary>
Public Class FrmAnalysisCount

    Private Sub FrmAnalysisCount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Count"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFAllFields.Count = 0 Then
            MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In gCFAllFields
            lstSelFlds.Items.Add(fld)
            lstGrpSelFlds.Items.Add(fld)
        Next
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked Then
            SelectAll(lstSelFlds)
        Else
            UnSelectAll(lstSelFlds)
        End If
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
        If lstSelFlds.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select a Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        For Each grp In lstGrpSelFlds.CheckedItems
            If lstSelFlds.CheckedItems.Contains(grp) Then
                MessageBox.Show("Cannot Group By Field " & grp.ToString & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Next
        EmptyGlobalVariables()
        Dim aggregates As New List(Of String)
        For Each fld In lstSelFlds.CheckedItems
            aggregates.Add("Count([" & fld.ToString & "]) As [Count_" & fld.ToString & "]")
            If gCFNum.Contains(fld) Or gCFMoney.Contains(fld) Then
                aggregates.Add("Sum([" & fld.ToString & "]) As [Sum_" & fld.ToString & "]")
            End If
        Next
        gReFirstFld = String.Join(",", aggregates)
        Dim groups As New List(Of String)
        For Each grp In lstGrpSelFlds.CheckedItems
            groups.Add("[" & grp.ToString & "]")
        Next
        gReSecFld = If(groups.Count = 0, Nothing, String.Join(",", groups))
        DisplayFlds = Nothing
        DisplayGrpFlds = Nothing
        ClassifyDiff = Nothing
        Classify_CompareCond = Nothing
        SetCondition(txtCondition.Text)
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReActualFuncName = "Count"
        ALgRechkFunc = "Count"
        Close()
        ShowResult("Count")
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
