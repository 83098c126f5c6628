' Handles the result form's status line, its column header clicks and its drill-down. A header
' click on any of the eleven grids switches all of that grid's columns to automatic sorting and
' turns off the new-row placeholder and multi-select. It then selects the clicked column, stores
' its Tag and index in form-level members, and calls ShowStatistics and then UpDateMyStatus.
' UpDateMyStatus writes the row count of the grid on the selected tab into lblRecords and pulls
' the digits out of the first ten tab captions into Count1 to Count10. DrillDownResult fills
' DrillDataSet from a query and opens FrmDrillDownResult only when the first table has rows.
' Option Compare Text makes the "=" tab-name tests below ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Finds the grid that belongs to the selected tab by the tab's Name. "TabPage_Rule1" to
    ''' "TabPage_Rule10" map to grids 1 to 10, and "All" maps to grid 11. If no name matches, the
    ''' label is left as it was, but the Count fields are still refreshed.
    ''' </summary>
    Private Sub UpDateMyStatus()
        ' The Catch is empty, so any exception stops the update without a message. That includes a
        ' missing selected tab or a missing tab index, and everything after the failing line is
        ' skipped.
        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                ' The header-click handlers turn off AllowUserToAddRows before calling this, so
                ' RowCount counts data rows only. For example, 25 rows give "25 Records
                ' Condition : " followed by gReCondtoDisp.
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
            ElseIf TabControl1.SelectedTab.Name = "All" Then
                lblRecords.Text = DataGridView11.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            End If

            ' Each non-digit character becomes a space, and Trim removes only the outer spaces. A
            ' caption "Rule (25)" gives "25". Digits in other parts of a caption stay in the
            ' result, separated by the spaces that replaced the characters between them.
            Count1 = TabControl1.TabPages.Item(0).Text
            Count1 = System.Text.RegularExpressions.Regex.Replace(Count1, "[^\d]", " ")
            Count1 = Count1.Trim()

            Count2 = TabControl1.TabPages.Item(1).Text
            Count2 = System.Text.RegularExpressions.Regex.Replace(Count2, "[^\d]", " ")
            Count2 = Count2.Trim()

            Count3 = TabControl1.TabPages.Item(2).Text
            Count3 = System.Text.RegularExpressions.Regex.Replace(Count3, "[^\d]", " ")
            Count3 = Count3.Trim()

            Count4 = TabControl1.TabPages.Item(3).Text
            Count4 = System.Text.RegularExpressions.Regex.Replace(Count4, "[^\d]", " ")
            Count4 = Count4.Trim()

            Count5 = TabControl1.TabPages.Item(4).Text
            Count5 = System.Text.RegularExpressions.Regex.Replace(Count5, "[^\d]", " ")
            Count5 = Count5.Trim()

            Count6 = TabControl1.TabPages.Item(5).Text
            Count6 = System.Text.RegularExpressions.Regex.Replace(Count6, "[^\d]", " ")
            Count6 = Count6.Trim()

            Count7 = TabControl1.TabPages.Item(6).Text
            Count7 = System.Text.RegularExpressions.Regex.Replace(Count7, "[^\d]", " ")
            Count7 = Count7.Trim()

            Count8 = TabControl1.TabPages.Item(7).Text
            Count8 = System.Text.RegularExpressions.Regex.Replace(Count8, "[^\d]", " ")
            Count8 = Count8.Trim()

            Count9 = TabControl1.TabPages.Item(8).Text
            Count9 = System.Text.RegularExpressions.Regex.Replace(Count9, "[^\d]", " ")
            Count9 = Count9.Trim()

            ' With fewer than ten tab pages, the first missing index throws. The remaining Count
            ' fields then keep their earlier values.
            Count10 = TabControl1.TabPages.Item(9).Text
            Count10 = System.Text.RegularExpressions.Regex.Replace(Count10, "[^\d]", " ")
            Count10 = Count10.Trim()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DrillDownResult(ByVal DrilQuery As String)
        ' Clearing first means that if the query is skipped, the row count below reads
        ' the emptied tables and gives 0. A fill from an earlier drill-down is never shown in
        ' place of this one.
        DrillDataSet.Clear()
        Dim DataCount As Integer = 0

        Try
            ' When Svr_sCAAT_Active is True no query runs. The cleared DrillDataSet is then what
            ' gets counted.
            If Svr_sCAAT_Active = False Then
                ' The returned dataset replaces the DrillDataSet reference. The Clear above
                ' affected only the object held before this call.
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            ' If the dataset has no tables, Item(0) throws. The Catch then shows it and returns.
            DataCount = DrillDataSet.Tables.Item(0).Rows.Count
        Catch ex As Exception
            ' Exit Sub skips the steps below, so ResultFormName and DrillQryString keep their
            ' previous values and no dialog opens.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Set before the dialog opens, so it holds this form's value while the modal dialog runs.
        ResultFormName = "Pattern Analysis"
        ' Only the first table's row count decides. Other tables in the dataset are not checked.
        If DataCount >= 1 Then
            Dim f As New FrmDrillDownResult
            ' Stored only when rows exist. When the result is empty, DrillQryString keeps the
            ' query from an earlier drill-down.
            DrillQryString = DrilQuery
            ' ShowDialog blocks until the dialog closes. A form shown modally is not disposed when
            ' it closes, so Dispose releases it here.
            f.ShowDialog()
            f.Dispose()
        Else
            MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Every header click repeats the whole setup, so sort mode and grid options are reapplied even
    ''' if they were already set. The same sequence is copied in the handlers for grids 2 to 11.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                   Handles DataGridView1.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView1.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With DataGridView1
            ' Removing the new-row placeholder keeps the RowCount that UpDateMyStatus shows equal
            ' to the number of data rows.
            .AllowUserToAddRows = False
            ' With multi-select off, selecting the clicked column leaves it as the only selected
            ' column.
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' Tag and ColumnIndex are unqualified, so they are this form's members, not the grid's.
        ' Each click overwrites them with the clicked column's values.
        Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ' Runs after Tag and ColumnIndex are set, so it starts with the clicked column's values
        ' already stored. UpDateMyStatus follows and refreshes the label and counts.
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as grid 1's handler, applied to DataGridView2. The clicked column's values
    ''' overwrite whatever an earlier click on any grid stored.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                   Handles DataGridView2.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView2.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same sequence for DataGridView3. The label it refreshes counts the grid on the selected tab.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                  Handles DataGridView3.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView3.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same sequence for DataGridView4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                   Handles DataGridView4.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView4.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same sequence for DataGridView5.
    ''' </summary>
    Private Sub DataGridView5_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                   Handles DataGridView5.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView5.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same sequence for DataGridView6.
    ''' </summary>
    Private Sub DataGridView6_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                  Handles DataGridView6.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView6.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same sequence for DataGridView7.
    ''' </summary>
    Private Sub DataGridView7_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                   Handles DataGridView7.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView7.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same sequence for DataGridView8.
    ''' </summary>
    Private Sub DataGridView8_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                   Handles DataGridView8.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView8.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same sequence for DataGridView9.
    ''' </summary>
    Private Sub DataGridView9_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                   Handles DataGridView9.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView9.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same sequence for DataGridView10, the last grid that UpDateMyStatus maps to a TabPage_Rule
    ''' tab name.
    ''' </summary>
    Private Sub DataGridView10_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                   Handles DataGridView10.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView10.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same sequence for DataGridView11, the grid that UpDateMyStatus counts when the tab named
    ''' "All" is selected.
    ''' </summary>
    Private Sub DataGridView11_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                   Handles DataGridView11.ColumnHeaderMouseClick

        For Each col As DataGridViewColumn In DataGridView11.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With DataGridView11
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView11.Columns(e.ColumnIndex).Selected = True
        ' The Tag comes from grid 11's column, so after this click the form-level Tag and
        ' ColumnIndex describe a column of the "All" grid.
        Tag = DataGridView11.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

End Class
