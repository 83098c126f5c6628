' Reports results across eleven grids: the grid on the selected tab gives the status label its row
' count, and the digits in the first ten tab captions are copied into Count1 to Count10. A
' drill-down query runs, and a detail dialog opens only when it returns rows. Each column-header
' click on any grid enables sorting, turns off the new-row line and multi-select, selects the
' clicked column and records its Tag and index. It then calls ShowStatistics and UpDateMyStatus in
' that order. Option Compare Text makes string comparisons here, including the tab-name checks,
' ignore case.
Option Compare Text
Imports System.Text.RegularExpressions
Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Two results come from the selected tab: a status line for one grid, and the digit text of
    ''' tab captions 0 to 9. Any exception, such as a missing selected tab or fewer than ten tab
    ''' pages, ends the method quietly. Count fields not yet reached keep their earlier values.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            ' Tab names map to grids one to one, and TabPage_RuleAll maps to DataGridView11. A
            ' name matching no branch leaves lblRecords unchanged.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                ' DataGridView.RowCount includes the new-row placeholder while AllowUserToAddRows
                ' is True. The header-click handlers switch it off before calling here, so the
                ' count then covers data rows only.
                lblRecords.Text = DataGridView1.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                lblRecords.Text = DataGridView2.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                lblRecords.Text = DataGridView3.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                lblRecords.Text = DataGridView4.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                lblRecords.Text = DataGridView5.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                lblRecords.Text = DataGridView6.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                lblRecords.Text = DataGridView7.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                lblRecords.Text = DataGridView8.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                lblRecords.Text = DataGridView9.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                lblRecords.Text = DataGridView10.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                lblRecords.Text = DataGridView11.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            End If


            ' Each non-digit character becomes a space, and Trim removes only the outer spaces.
            ' For example, "Ab 12 (3)" becomes "   12  3 " and then "12  3", keeping the inner
            ' gaps. A caption with no digits yields an empty string.
            Count1 = TabControl1.TabPages.Item(0).Text
            Count1 = Regex.Replace(Count1, "[^\d]", " ")
            Count1 = Count1.Trim()


            ' Same extraction as above, for the second tab page; the remaining blocks repeat it
            ' for pages 2 to 9.
            Count2 = TabControl1.TabPages.Item(1).Text
            Count2 = Regex.Replace(Count2, "[^\d]", " ")
            Count2 = Count2.Trim()

            Count3 = TabControl1.TabPages.Item(2).Text
            Count3 = Regex.Replace(Count3, "[^\d]", " ")
            Count3 = Count3.Trim()

            Count4 = TabControl1.TabPages.Item(3).Text
            Count4 = Regex.Replace(Count4, "[^\d]", " ")
            Count4 = Count4.Trim()

            Count5 = TabControl1.TabPages.Item(4).Text
            Count5 = Regex.Replace(Count5, "[^\d]", " ")
            Count5 = Count5.Trim()
            Count6 = TabControl1.TabPages.Item(5).Text
            Count6 = Regex.Replace(Count6, "[^\d]", " ")
            Count6 = Count6.Trim()

            Count7 = TabControl1.TabPages.Item(6).Text
            Count7 = Regex.Replace(Count7, "[^\d]", " ")
            Count7 = Count7.Trim()

            Count8 = TabControl1.TabPages.Item(7).Text
            Count8 = Regex.Replace(Count8, "[^\d]", " ")
            Count8 = Count8.Trim()

            Count9 = TabControl1.TabPages.Item(8).Text
            Count9 = Regex.Replace(Count9, "[^\d]", " ")
            Count9 = Count9.Trim()

            Count10 = TabControl1.TabPages.Item(9).Text
            Count10 = Regex.Replace(Count10, "[^\d]", " ")
            Count10 = Count10.Trim()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the query and opens FrmDrillDownResult only when the first result table has at least
    ''' one row. The dialog is given the query through DrillQryString and the caption through
    ''' ResultFormName.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        ' DataSet.Clear removes rows but keeps tables. When the fill below is skipped, Tables(0)
        ' still exists with zero rows, so RowCount reads 0 and no dialog opens.
        DrillDataSet.Clear()
        Dim RowCount As Integer = 0
        Try
            ' When Svr_sCAAT_Active is True, no query runs and the dataset keeps only its emptied
            ' tables.
            If Not Svr_sCAAT_Active Then
                DrillDataSet = GlobalVariable1.FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            ' If the fill throws or returns no tables, this line throws, the Catch swallows it,
            ' and RowCount stays 0.
            RowCount = DrillDataSet.Tables(0).Rows.Count

        Catch ex As Exception

        End Try
        ' Set on every call, before the row check, so it is already in place when the dialog
        ' opens.
        ResultFormName = "Pattern Analysis"
        If RowCount >= 1 Then
            Dim DrillDain As New FrmDrillDownResult
            ' Assigned before ShowDialog so the shared query text is current when the modal form
            ' loads.
            DrillQryString = DrilQuery
            DrillDain.ShowDialog()
            ' ShowDialog blocks until the dialog closes; disposing it afterwards frees the form,
            ' because closing a modal form does not dispose it.
            DrillDain.Dispose()
        Else
            ' With the active flag set, an empty result produces neither a dialog nor a message.
            If Not Svr_sCAAT_Active Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every grid's header handler follows the same order: set up the grid, select the column,
    ''' store its Tag and index, then refresh statistics and status. The statistics run before the
    ''' status line is rebuilt.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        ' Automatic sort mode on every column lets the same header click also sort the grid by
        ' that column.
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            ' Hiding the new-row line keeps RowCount equal to the data rows shown in the status
            ' label.
            .AllowUserToAddRows = False
            ' With single selection, only the clicked column remains selected, matching the one
            ' index stored below.
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' The clicked column's Tag and index replace the previous click's values in shared
        ' members, so only the latest column is remembered.
        Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1's handler, applied to DataGridView2.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView2.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1's handler, applied to DataGridView3.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView3.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView3.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView3.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1's handler, applied to DataGridView4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView4.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView4.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView4.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1's handler, applied to DataGridView5.
    ''' </summary>
    Private Sub DataGridView5_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView5.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView5
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView5.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView5.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1's handler, applied to DataGridView6.
    ''' </summary>
    Private Sub DataGridView6_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView6.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView6.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView6
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView6.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView6.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1's handler, applied to DataGridView7.
    ''' </summary>
    Private Sub DataGridView7_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView7.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView7.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView7
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView7.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView7.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1's handler, applied to DataGridView8.
    ''' </summary>
    Private Sub DataGridView8_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView8.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView8.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView8
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView8.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView8.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1's handler, applied to DataGridView9.
    ''' </summary>
    Private Sub DataGridView9_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView9.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView9.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView9
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView9.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView9.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as DataGridView1's handler, applied to DataGridView10, the grid reported for
    ''' TabPage_Rule10.
    ''' </summary>
    Private Sub DataGridView10_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView10.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView10.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView10
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView10.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView10.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Handles DataGridView11, which UpDateMyStatus reports when TabPage_RuleAll is selected. Its
    ''' steps match the other grids' handlers.
    ''' </summary>
    Private Sub DataGridView11_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView11.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView11.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView11
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView11.Columns(e.ColumnIndex).Selected = True
        Tag = DataGridView11.Columns(e.ColumnIndex).Tag
        ' ColumnIndex is the index within DataGridView11 alone; the stored value does not record
        ' which grid was clicked.
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
End Class
