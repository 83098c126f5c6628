' Handles header clicks on ten result grids, one per rule tab, and runs drill-down queries for the
' form. Each header-click handler turns on automatic sorting for its grid and selects the clicked
' column. It then stores that column's Tag in Me.Tag and its index in ColumnIndex, and calls
' ShowStatistics and then UpDateMyStatus. UpDateMyStatus writes the active grid's row count and
' gReCondtoDisp into lblRecords, and copies the digits of each tab caption into Count1 to Count10.
' DrillDownResult fills DrillDataSet and opens FrmDrillDownResult modally only when rows came
' back. Option Compare Text makes the string comparisons here, such as the tab-name and GFName
' checks, case-insensitive.
Option Compare Text

Imports PRISAREX_GRD
Imports System.Windows.Forms
Imports SolroTix.MyDataGridView

Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Picks the grid by matching the selected tab's name against TabPage_Rule1 to TabPage_Rule10;
    ''' any other name leaves lblRecords unchanged. Every exception is swallowed. With no selected
    ''' tab, SelectedTab.Name throws and nothing is updated. With fewer than ten tab pages, the
    ''' counts read before the missing index keep their new values and the rest keep their old ones.
    ''' </summary>
    Private Sub UpDateMyStatus()

        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                ' With 25 rows and gReCondtoDisp "X", the label reads "25 Records     Condition :
                ' X"; the trailing empty string adds nothing.
                Me.lblRecords.Text = DataGridView1.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Me.lblRecords.Text = DataGridView2.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Me.lblRecords.Text = DataGridView3.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Me.lblRecords.Text = DataGridView4.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Me.lblRecords.Text = DataGridView5.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Me.lblRecords.Text = DataGridView6.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Me.lblRecords.Text = DataGridView7.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Me.lblRecords.Text = DataGridView8.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Me.lblRecords.Text = DataGridView9.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Me.lblRecords.Text = DataGridView10.RowCount & " " & "Records" & "     " & "Condition :" & " " & gReCondtoDisp & ""
            End If

            ' Each non-digit character becomes a space and only the ends are trimmed. For a
            ' caption "Rule 1 (25)" the result is "1  25": digit runs stay separated by spaces
            ' rather than being joined into one number. A caption without digits gives an empty
            ' string.
            Count1 = TabControl1.TabPages(0).Text
            Count1 = System.Text.RegularExpressions.Regex.Replace(Count1, "[^\d]", " ")
            Count1 = Count1.Trim
            Count2 = TabControl1.TabPages(1).Text
            Count2 = System.Text.RegularExpressions.Regex.Replace(Count2, "[^\d]", " ")
            Count2 = Count2.Trim
            Count3 = TabControl1.TabPages(2).Text
            Count3 = System.Text.RegularExpressions.Regex.Replace(Count3, "[^\d]", " ")
            Count3 = Count3.Trim
            Count4 = TabControl1.TabPages(3).Text
            Count4 = System.Text.RegularExpressions.Regex.Replace(Count4, "[^\d]", " ")
            Count4 = Count4.Trim
            Count5 = TabControl1.TabPages(4).Text
            Count5 = System.Text.RegularExpressions.Regex.Replace(Count5, "[^\d]", " ")
            Count5 = Count5.Trim
            Count6 = TabControl1.TabPages(5).Text
            Count6 = System.Text.RegularExpressions.Regex.Replace(Count6, "[^\d]", " ")
            Count6 = Count6.Trim
            Count7 = TabControl1.TabPages(6).Text
            Count7 = System.Text.RegularExpressions.Regex.Replace(Count7, "[^\d]", " ")
            Count7 = Count7.Trim
            Count8 = TabControl1.TabPages(7).Text
            Count8 = System.Text.RegularExpressions.Regex.Replace(Count8, "[^\d]", " ")
            Count8 = Count8.Trim
            Count9 = TabControl1.TabPages(8).Text
            Count9 = System.Text.RegularExpressions.Regex.Replace(Count9, "[^\d]", " ")
            Count9 = Count9.Trim
            Count10 = TabControl1.TabPages(9).Text
            Count10 = System.Text.RegularExpressions.Regex.Replace(Count10, "[^\d]", " ")
            Count10 = Count10.Trim

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears DrillDataSet first, so rows from an earlier drill-down are never counted. When
    ''' Svr_sCAAT_Active is True nothing is filled, so the count read from the cleared set is 0. In
    ''' that case the method ends with no dialog and no message.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        Dim reccount As Integer
        DrillDataSet.Clear()
        reccount = 0
        Try
            If Svr_sCAAT_Active = True Then
            Else
                ' If FillDataset throws, the Catch keeps reccount at 0, which leads to the
                ' no-records path below.
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If

            ' If the data set holds no tables, Tables(0) throws; this is caught and reccount stays
            ' 0.
            reccount = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception

        End Try
        ' ResultFormName is set on every call, even when no dialog opens; the GFName test ignores
        ' case because of Option Compare Text.
        If GFName = "Cluster Analysis" Then
            ResultFormName = "Cluster Analysis"
        Else
            ResultFormName = "Pattern Analysis"
        End If
        If reccount >= 1 Then
            Dim r As New FrmDrillDownResult
            ' The query text is stored in DrillQryString before ShowDialog, so it holds the
            ' current query for the whole time the modal dialog is open.
            DrillQryString = DrilQuery
            r.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' after the dialog returns.
            r.Dispose()
        Else

            ' The message appears only in the non-server path; the server path ends silently when
            ' no rows are found.
            If Svr_sCAAT_Active = False Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    'for sorting grid data
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        ' Each click resets every column of this grid to Automatic sort mode, whatever mode it had
        ' before.
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            ' Removing the new-row placeholder keeps it out of RowCount, which UpDateMyStatus
            ' shows as the record count.
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        ' Setting Selected on a column throws InvalidOperationException unless the grid's
        ' SelectionMode allows column selection; nothing in this handler catches it.
        Me.DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' Me.Tag and ColumnIndex are form-wide values overwritten by whichever grid was clicked
        ' last. They are set before ShowStatistics runs, and UpDateMyStatus comes after it.
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    'for sorting grid data
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        ' Same steps as the DataGridView1 handler, applied to DataGridView2.
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        Me.DataGridView2.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    'for sorting grid data
    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        ' Same steps as the DataGridView1 handler, applied to DataGridView3.
        For Each column As DataGridViewColumn In DataGridView3.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        Me.DataGridView3.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView3.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    'for sorting grid data
    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        ' Same steps as the DataGridView1 handler, applied to DataGridView4.
        For Each column As DataGridViewColumn In DataGridView4.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        Me.DataGridView4.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView4.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    'for sorting grid data
    Private Sub DataGridView5_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        ' Same steps as the DataGridView1 handler, applied to DataGridView5.
        For Each column As DataGridViewColumn In DataGridView5.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView5
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        Me.DataGridView5.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView5.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    'for sorting grid data
    Private Sub DataGridView6_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView6.ColumnHeaderMouseClick
        ' Same steps as the DataGridView1 handler, applied to DataGridView6.
        For Each column As DataGridViewColumn In DataGridView6.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView6
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        Me.DataGridView6.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView6.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    'for sorting grid data
    Private Sub DataGridView7_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView7.ColumnHeaderMouseClick
        ' Same steps as the DataGridView1 handler, applied to DataGridView7.
        For Each column As DataGridViewColumn In DataGridView7.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView7
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        Me.DataGridView7.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView7.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Handles header clicks on DataGridView8 with the same sort, selection, state and status steps
    ''' as the other grids.
    ''' </summary>
    Private Sub DataGridView8_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView8.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView8.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView8
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        Me.DataGridView8.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView8.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Handles header clicks on DataGridView9 with the same sequence as the other grid handlers.
    ''' </summary>
    Private Sub DataGridView9_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView9.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView9.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView9
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        Me.DataGridView9.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView9.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Handles header clicks on DataGridView10 with the same sequence as the other grid handlers.
    ''' </summary>
    Private Sub DataGridView10_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView10.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView10.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView10
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        Me.DataGridView10.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView10.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        ' The status refresh runs last, so the label reflects this grid's row count only if its
        ' rule tab is the selected one.
        UpDateMyStatus()
    End Sub
End Class
