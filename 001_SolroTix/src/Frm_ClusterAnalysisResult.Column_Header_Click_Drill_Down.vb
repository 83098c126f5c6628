' Handles header clicks on ten result grids, each on its own tab page, and opens a drill-down view
' for a query. Option Compare Text makes every string "=" in this file ignore case, including the
' tab-name and GFName checks. Each header-click handler applies the same grid settings, selects
' the clicked column, and stores its Tag and index on the form. It then calls ShowStatistics and
' UpDateMyStatus. DrillDownResult fills the shared DrillDataSet and, if rows came back, puts the
' query in DrillQryString before showing FrmDrillDownResult modally.
Option Compare Text

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the status label for whichever tab is selected, then copies the digits from all
    ''' ten tab captions into Count1 to Count10.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            ' The tab is found by name, so a selected tab with any other name leaves lblRecords
            ' unchanged. A missing selected tab throws and skips every Count update below.
            If ((TabControl1.SelectedTab.Name = "TabPage_Rule1")) Then
                ' With 120 rows and condition text "A>5", the label reads "120 Records
                ' Condition : A>5". The trailing & "" adds nothing.
                lblRecords.Text = DataGridView1.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf ((TabControl1.SelectedTab.Name = "TabPage_Rule2")) Then
                lblRecords.Text = DataGridView2.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf ((TabControl1.SelectedTab.Name = "TabPage_Rule3")) Then
                lblRecords.Text = DataGridView3.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf ((TabControl1.SelectedTab.Name = "TabPage_Rule4")) Then
                lblRecords.Text = DataGridView4.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf ((TabControl1.SelectedTab.Name = "TabPage_Rule5")) Then
                lblRecords.Text = DataGridView5.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf ((TabControl1.SelectedTab.Name = "TabPage_Rule6")) Then
                lblRecords.Text = DataGridView6.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf ((TabControl1.SelectedTab.Name = "TabPage_Rule7")) Then
                lblRecords.Text = DataGridView7.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf ((TabControl1.SelectedTab.Name = "TabPage_Rule8")) Then
                lblRecords.Text = DataGridView8.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf ((TabControl1.SelectedTab.Name = "TabPage_Rule9")) Then
                lblRecords.Text = DataGridView9.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf ((TabControl1.SelectedTab.Name = "TabPage_Rule10")) Then
                lblRecords.Text = DataGridView10.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            End If


            ' Every non-digit character becomes a space, and only the ends are trimmed. So "Rule 3
            ' (45)" becomes "     3  45 " and then "3  45", keeping the inner spaces.
            Count1 = TabControl1.TabPages(0).Text
            Count1 = System.Text.RegularExpressions.Regex.Replace(Count1, "[^\d]", " ")
            Count1 = Count1.Trim()

            Count2 = TabControl1.TabPages(1).Text
            Count2 = System.Text.RegularExpressions.Regex.Replace(Count2, "[^\d]", " ")
            Count2 = Count2.Trim()

            Count3 = TabControl1.TabPages(2).Text
            Count3 = System.Text.RegularExpressions.Regex.Replace(Count3, "[^\d]", " ")
            Count3 = Count3.Trim()

            Count4 = TabControl1.TabPages(3).Text
            Count4 = System.Text.RegularExpressions.Regex.Replace(Count4, "[^\d]", " ")
            Count4 = Count4.Trim()

            Count5 = TabControl1.TabPages(4).Text
            Count5 = System.Text.RegularExpressions.Regex.Replace(Count5, "[^\d]", " ")
            Count5 = Count5.Trim()

            Count6 = TabControl1.TabPages(5).Text
            Count6 = System.Text.RegularExpressions.Regex.Replace(Count6, "[^\d]", " ")
            Count6 = Count6.Trim()

            Count7 = TabControl1.TabPages(6).Text
            Count7 = System.Text.RegularExpressions.Regex.Replace(Count7, "[^\d]", " ")
            Count7 = Count7.Trim()

            Count8 = TabControl1.TabPages(7).Text
            Count8 = System.Text.RegularExpressions.Regex.Replace(Count8, "[^\d]", " ")
            Count8 = Count8.Trim()

            Count9 = TabControl1.TabPages(8).Text
            Count9 = System.Text.RegularExpressions.Regex.Replace(Count9, "[^\d]", " ")
            Count9 = Count9.Trim()

            ' With fewer than ten tab pages, the first missing index throws. Counts already
            ' assigned keep their new values, and the later ones keep whatever they held before.
            Count10 = TabControl1.TabPages(9).Text
            Count10 = System.Text.RegularExpressions.Regex.Replace(Count10, "[^\d]", " ")
            Count10 = Count10.Trim()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs DrilQuery and opens the drill-down form only when at least one row came back. Otherwise
    ''' it reports that there is nothing to show.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)

        'Drill Down 
        DrillDataSet.Clear()

        ' Stays 0 unless a table is read successfully, so any failure in the Try below counts as
        ' "no records".
        Dim rCount As Integer = 0

        Try
            ' When Svr_sCAAT_Active is set, no query runs here. rCount then reads the dataset just
            ' cleared and gets 0, and the message further down is also suppressed, so nothing is
            ' shown.
            If (Not Server_Connection.Svr_sCAAT_Active) Then
                ' FillDataset replaces the dataset object outright. A thrown error is swallowed
                ' and leaves rCount at 0.
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If

            ' A dataset with no tables throws here, and the empty Catch leaves rCount at 0.
            rCount = DrillDataSet.Tables(0).Rows.Count


        Catch ex As Exception
        End Try


        ' Set whatever the row count, before the dialog opens. Any GFName other than "Cluster
        ' Analysis" (in any letter case) gives "Pattern Analysis".
        If (GFName = "Cluster Analysis") Then
            ResultFormName = "Cluster Analysis"
        Else
            ResultFormName = "Pattern Analysis"
        End If


        If (rCount >= 1) Then


            ' A new form is created for each drill-down, so no state carries over from an earlier
            ' dialog.
            Dim Dq As New FrmDrillDownResult
            ' Must be assigned before ShowDialog, because this shared variable is how the query
            ' reaches the dialog.
            DrillQryString = DrilQuery
            Dq.ShowDialog()
            ' ShowDialog does not dispose the form when it closes, so it is released here.
            Dq.Dispose()

        Else
            ' Tied to the same flag as the query above, so no message appears when no query was
            ' run.
            If (Not Server_Connection.Svr_sCAAT_Active) Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' All ten header handlers follow the same steps: make every column sortable, stop the new-row
    ''' line and multi-selection, select the clicked column, record it, and refresh.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView1.Columns
            ' Reapplied on every click, so a SortMode changed elsewhere is reset to Automatic for
            ' all columns.
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            ' Turning off the new-row line keeps it out of RowCount, which UpDateMyStatus shows in
            ' the label.
            .AllowUserToAddRows = False
            ' With single selection, selecting the clicked column replaces any earlier selection.
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True

        ' The column's Tag and index are stored on the form before ShowStatistics and
        ' UpDateMyStatus are called. The status update comes last, so the label reflects the grid
        ' after this click.
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView2.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView2.Columns
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView2.Columns(e.ColumnIndex).Selected = True

        ' The form's Tag and ColumnIndex are shared by all ten grids, so each click overwrites the
        ' values from the last grid clicked.
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView3.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView3.Columns
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView3.Columns(e.ColumnIndex).Selected = True

        Me.Tag = DataGridView3.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView4.Columns
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView4.Columns(e.ColumnIndex).Selected = True

        Me.Tag = DataGridView4.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView5.
    ''' </summary>
    Private Sub DataGridView5_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView5.Columns
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView5
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView5.Columns(e.ColumnIndex).Selected = True

        Me.Tag = DataGridView5.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView6.
    ''' </summary>
    Private Sub DataGridView6_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView6.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView6.Columns
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView6
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView6.Columns(e.ColumnIndex).Selected = True

        Me.Tag = DataGridView6.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView7.
    ''' </summary>
    Private Sub DataGridView7_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView7.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView7.Columns
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView7
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView7.Columns(e.ColumnIndex).Selected = True

        Me.Tag = DataGridView7.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView8.
    ''' </summary>
    Private Sub DataGridView8_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView8.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView8.Columns
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView8
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView8.Columns(e.ColumnIndex).Selected = True

        Me.Tag = DataGridView8.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView9.
    ''' </summary>
    Private Sub DataGridView9_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView9.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView9.Columns
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView9
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView9.Columns(e.ColumnIndex).Selected = True

        Me.Tag = DataGridView9.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView10, the grid that the
    ''' "TabPage_Rule10" branch of UpDateMyStatus counts.
    ''' </summary>
    Private Sub DataGridView10_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView10.ColumnHeaderMouseClick
        For Each Column As DataGridViewColumn In DataGridView10.Columns
            Column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView10
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView10.Columns(e.ColumnIndex).Selected = True

        Me.Tag = DataGridView10.Columns(e.ColumnIndex).Tag
        Me.ColumnIndex = e.ColumnIndex
        ' UpDateMyStatus runs after ShowStatistics here too. It re-reads all ten tab captions on
        ' every click, whichever grid was clicked.
        ShowStatistics()
        UpDateMyStatus()
    End Sub


End Class
