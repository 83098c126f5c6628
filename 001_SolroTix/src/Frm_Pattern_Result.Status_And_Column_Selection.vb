' Keeps the status label and column selection of the ten rule tabs in step, and opens drill-down
' results. A header click on any of the ten grids sets every column to automatic sorting and turns
' off the new-row line and multi-select. It then selects the clicked column, stores that column's
' Tag and index on the form, and calls ShowStatistics and then UpDateMyStatus. UpDateMyStatus
' finds the grid that belongs to the selected tab and writes its row count with the shared
' condition text gReCondtoDisp. DrillDownResult fills DrillDataSet from a query and opens
' FrmDrillDownResult modally only when the data has at least one row. Option Compare Text makes
' every "=" string test in this file case-insensitive.
Option Compare Text
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses a grid by the name of the selected tab page and writes its row count into
    ''' lblRecords. For example, on TabPage_Rule3 with 25 rows the label reads "25 Records
    ''' Condition : " followed by gReCondtoDisp. A tab name outside TabPage_Rule1 to TabPage_Rule10
    ''' leaves the label unchanged. Any exception is swallowed and also leaves the old text,
    ''' including the case where no tab is selected and SelectedTab is Nothing.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Dim icount As Integer

        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                ' RowCount also counts the new-row placeholder while AllowUserToAddRows is True,
                ' so the count is one higher than the data rows until a header click has turned it
                ' off.
                icount = Me.DataGridView1.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                icount = Me.DataGridView2.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                icount = Me.DataGridView3.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                icount = Me.DataGridView4.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                icount = Me.DataGridView5.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                icount = Me.DataGridView6.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                icount = Me.DataGridView7.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                icount = Me.DataGridView8.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                icount = Me.DataGridView9.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                icount = Me.DataGridView10.RowCount
                lblRecords.Text = icount & " Records     Condition : " & gReCondtoDisp & ""

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears DrillDataSet and, only when Svr_sCAAT_Active is False, refills it from DrilQuery as a
    ''' text command. When the flag is True, the dataset stays cleared and the method ends up at the
    ''' "no records" message.
    ''' </summary>
    Private Sub DrillDownResult(DrilQuery As String)
        DrillDataSet.Clear()
        Dim irecCount As Integer = 0

        Try
            If Svr_sCAAT_Active = False Then
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            Else
            End If
            ' The Try covers both cases where no rows can be read: the fill throws, or the dataset
            ' has no table. In either case irecCount stays 0 and the message path is taken.
            irecCount = DrillDataSet.Tables(0).Rows.Count()
        Catch ex As Exception

        End Try
        ' ResultFormName is set before the row count is checked, so it changes even when no dialog
        ' opens. Because of Option Compare Text, the match on gFName ignores case.
        If gFName = "Cluster Analysis" Then
            ResultFormName = "Cluster Analysis"
        Else
            ResultFormName = "Pattern Analysis"
        End If
        If irecCount >= 1 Then
            Dim frm As New FrmDrillDownResult
            ' DrillQryString is assigned before ShowDialog, so it holds this query for as long as
            ' the drill-down form is open.
            DrillQryString = DrilQuery
            frm.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after the modal call returns.
            frm.Dispose()
        Else
            MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' The other nine header-click handlers repeat this pattern step for step, each on its own
    ''' grid. A change made here must be copied to all of them.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        ' Every column is set to automatic sorting on each click, not only the clicked one.
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView1
            ' Turning off the new-row line keeps the placeholder row out of the count that
            ' UpDateMyStatus reads at the end of this handler.
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' Tag here is the form's own Tag property. It is overwritten with the clicked column's
        ' Tag, which can be Nothing.
        Tag = Me.DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ' Tag and ColumnIndex are updated first, so they already hold the clicked column's values
        ' while ShowStatistics runs. The status label is refreshed last.
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView2_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView2.Columns(e.ColumnIndex).Selected = True
        ' Same steps as the DataGridView1 handler. The form's Tag and ColumnIndex now come from
        ' the clicked column of DataGridView2.
        Tag = Me.DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView3_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView3.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView3.Columns(e.ColumnIndex).Selected = True
        ' Tag and ColumnIndex are shared by all ten grids, so they always describe the most recent
        ' header click on any tab.
        Tag = Me.DataGridView3.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView4_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView4.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView4.Columns(e.ColumnIndex).Selected = True
        ' Overwrites whatever an earlier click on another grid stored in the form's Tag.
        Tag = Me.DataGridView4.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView5_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView5.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView5
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView5.Columns(e.ColumnIndex).Selected = True
        ' The form's Tag now comes from the clicked column of DataGridView5.
        Tag = Me.DataGridView5.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView6_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView6.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView6.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView6
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView6.Columns(e.ColumnIndex).Selected = True
        ' The form's Tag now comes from the clicked column of DataGridView6.
        Tag = Me.DataGridView6.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView7_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView7.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView7.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView7
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView7.Columns(e.ColumnIndex).Selected = True
        ' The form's Tag now comes from the clicked column of DataGridView7.
        Tag = Me.DataGridView7.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView8_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView8.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView8.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView8
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView8.Columns(e.ColumnIndex).Selected = True
        ' The form's Tag now comes from the clicked column of DataGridView8.
        Tag = Me.DataGridView8.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView9_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView9.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView9.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView9
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView9.Columns(e.ColumnIndex).Selected = True
        ' The form's Tag now comes from the clicked column of DataGridView9.
        Tag = Me.DataGridView9.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub


    Private Sub DataGridView10_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView10.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView10.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView10
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        ' The selection is a single column because MultiSelect was set to False just above.
        Me.DataGridView10.Columns(e.ColumnIndex).Selected = True
        Tag = Me.DataGridView10.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        ' UpDateMyStatus reads DataGridView10 here only when TabPage_Rule10 is the selected tab.
        UpDateMyStatus()
    End Sub
End Class
