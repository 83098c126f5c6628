Option Compare Text

''' <summary>
''' Same Same Different: shows the records whose values in the checked "same" fields equal those of
''' another record while the value of the "different" field differs from it, ordered by the same
''' fields, through the shared SameSameDifference query (GFName "SameSimilarity", details).
''' </summary>
Public Class Frm_SameSameSimilarity

    Private Sub Frm_SameSameSimilarity_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Same Same Different"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFAllFields.Count < 2 Then
            MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In If(gCFOrderFields.Count > 0, gCFOrderFields, gCFAllFields)
            lstSameFlds.Items.Add(fld)
            cboDiffFld.Items.Add(fld)
            Lst_SelInputFld.Items.Add(fld, True)
        Next
        cboDiffFld.SelectedIndex = cboDiffFld.Items.Count - 1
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
        If lstSameFlds.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select the field(s) with same values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If lstSameFlds.CheckedItems.Contains(cboDiffFld.Text) Then
            MessageBox.Show("The field with different values cannot be one of the same fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Lst_SelInputFld.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select the column to display fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        EmptyGlobalVariables()
        Dim sameJoin As New List(Of String), orderBy As New List(Of String), display As New List(Of String)
        For Each fld In lstSameFlds.CheckedItems
            sameJoin.Add("b.[" & fld.ToString & "] = a.[" & fld.ToString & "]")
            orderBy.Add("a.[" & fld.ToString & "]")
        Next
        For Each fld In Lst_SelInputFld.CheckedItems
            display.Add("a.[" & fld.ToString & "]")
        Next
        SetCondition(txtCondition.Text)
        ' Field names only: no value of the sheet is put into the query text.
        gREQryStr = "Select " & String.Join(",", display) & " From [" & tabname & "] As a Where " &
            If(gReCondtoDisp = Nothing, "", "(" & gReCondtoDisp & ") And ") &
            "Exists (Select * From [" & tabname & "] As b Where " & String.Join(" And ", sameJoin) &
            " And b.[" & cboDiffFld.Text & "] <> a.[" & cboDiffFld.Text & "])" &
            " Order By " & String.Join(",", orderBy) & ", a.[" & cboDiffFld.Text & "]"
        SSD_DetailsStatus = "Details"
        gRePeriodType = "Details"
        gReFirstFld = String.Join(",", orderBy)
        gReSecFld = cboDiffFld.Text
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReActualFuncName = "SameSimilarity"
        ALgRechkFunc = "SameSimilarity"
        Close()
        ShowResult("SameSimilarity")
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
