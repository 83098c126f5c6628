' Handles clicks on the ten rule result grids of the aging result form and opens a drill-down of
' the records behind a clicked row. A header click on a grid sets its column sorting and
' selection, stores the column in Me.Tag and ColumnIndex, then calls ShowStatistics and
' UpDateMyStatus. UpDateMyStatus refreshes the record label and copies the digits of each tab
' caption into Count1 to Count10. A double-click on a data row of DataGridView1 builds a SQL query
' from the shared gRe* settings, tabname and the row's first two cells. It passes that query to
' DrillDownResult, which fills DrillDataSet and shows FrmDrillDownResult when rows come back.
' Option Compare Text makes the = string tests in this file case-insensitive.
Option Compare Text

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The grid to report is chosen by the selected tab's name, so a grid is counted only while its
    ''' tab is named TabPage_RuleN; with any other tab selected the label keeps its old text. Any
    ''' exception, such as no selected tab or fewer than ten tab pages, ends the method silently and
    ''' leaves the remaining counts unchanged.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                ' RowCount counts every grid row; the header click handlers turn
                ' AllowUserToAddRows off first, so the blank new-row line is not counted then. For
                ' example, 42 rows under condition X give "42 Records     Condition : X".
                lblRecords.Text = DataGridView1.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                lblRecords.Text = DataGridView2.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                lblRecords.Text = DataGridView3.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                lblRecords.Text = DataGridView4.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                lblRecords.Text = DataGridView5.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                lblRecords.Text = DataGridView6.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                lblRecords.Text = DataGridView7.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                lblRecords.Text = DataGridView8.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                lblRecords.Text = DataGridView9.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                lblRecords.Text = DataGridView10.RowCount & " " & "Records" & "     " & "Condition : " & gReCondtoDisp & ""
            End If

            ' Each non-digit becomes a space rather than being removed, and only the ends are
            ' trimmed. So a caption such as "Rule 3 (42)" yields "3  42", not "42": every digit in
            ' the caption is kept.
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

            Count10 = TabControl1.TabPages(9).Text
            Count10 = System.Text.RegularExpressions.Regex.Replace(Count10, "[^\d]", " ")
            Count10 = Count10.Trim()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        ' Clear empties the rows of every table but keeps the tables. When Svr_sCAAT_Active is
        ' True there is no refill, so the count below is read from the emptied set.
        DrillDataSet.Clear()
        Dim int_res As Integer
        ' Stays 0 until the row count is read. When the fill or the Tables(0) lookup throws,
        ' the error is shown and the method returns.
        int_res = 0
        Try
            If Svr_sCAAT_Active = False Then
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            int_res = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' This is set on every call that reads the row count, whether or not the result form opens.
        ResultFormName = "Pattern Analysis"

        ' Only a non-empty result opens the result form. DrillQryString is set before the modal
        ' dialog opens, and the form is disposed as soon as the dialog closes. An empty result
        ' shows the notice only when Svr_sCAAT_Active is False.
        If int_res >= 1 Then
            Dim DrillresultFrm As New FrmDrillDownResult
            DrillQryString = DrilQuery
            DrillresultFrm.ShowDialog()
            DrillresultFrm.Dispose()
        Else
            If Svr_sCAAT_Active = False Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Each header click resets all columns to automatic sorting and single selection before
    ''' selecting the clicked column. Me.Tag and ColumnIndex are set before ShowStatistics and
    ''' UpDateMyStatus run. The handlers for DataGridView2 to DataGridView10 repeat these steps on
    ''' their own grid.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView1.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With DataGridView1
            ' With add rows off the grid has no placeholder new row, so the RowCount that
            ' UpDateMyStatus shows is the number of data rows.
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With


        ' Selecting a column needs the grid's SelectionMode to be FullColumnSelect or
        ' ColumnHeaderSelect; otherwise the grid throws InvalidOperationException.
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView2.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic

        Next

        With DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView2.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView3.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic

        Next

        With DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView3.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView3.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView4.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic

        Next

        With DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView4.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView4.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    Private Sub DataGridView5_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView5.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic

        Next

        With DataGridView5
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView5.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView5.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    Private Sub DataGridView6_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView6.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView6.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic

        Next

        With DataGridView6
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView6.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView6.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    Private Sub DataGridView7_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView7.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView7.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic

        Next

        With DataGridView7
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView7.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView7.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    Private Sub DataGridView8_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView8.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView8.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic

        Next

        With DataGridView8
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView8.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView8.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    Private Sub DataGridView9_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView9.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView9.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic

        Next

        With DataGridView9
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView9.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView9.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    Private Sub DataGridView10_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGridView10.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView10.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic

        Next

        With DataGridView10
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        DataGridView10.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView10.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

    End Sub
    ''' <summary>
    ''' Drills into the row double-clicked in DataGridView1. RowIndex is -1 on the column header, so
    ''' header double-clicks are ignored. A period type of "Details", in any letter case, also ends
    ''' the handler.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception

        End Try

        Try
            Dim SelectFields As String = Nothing

            ' Each display field is bracketed and followed by a comma, and TrimEnd drops the last
            ' comma: fields A and B give "[A],[B]". With no fields SelectFields stays Nothing, so
            ' TrimEnd throws NullReferenceException and the Catch below shows its message.
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelectFields = SelectFields & "" & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
            Next
            SelectFields = SelectFields.TrimEnd(",")

            ' Cell 0 holds the value matched against gReGroupBy and cell 1 the value matched
            ' against gReFirstFld. Both are read from the row of the current cell.
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value

            CelValue1 = Nothing
            CelValue1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value
            ' In VB a string compared with = to Nothing also counts as equal when it is empty, so
            ' a group-by of Nothing or "" stops the drill-down with the no-records notice.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' When Svr_sCAAT_Active is True no query is built here, and DrillDownResult receives
            ' whatever QryStr already held.
            If Svr_sCAAT_Active = False Then


                ' Each field name loses its brackets before it is looked up in gCFNum. A field
                ' found there has its cell value passed through ToNumericLiteral; any other
                ' field's value is wrapped in single quotes with embedded quotes doubled. The
                ' first-field value is wrapped in cdate in all four branches. Replace with start 1
                ' and count 1 turns only the first WHERE of gReActualcond into " and ". So "WHERE
                ' [Amt] > 0" appends " and  [Amt] > 0" to the drill's own filter.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & SelectFields & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToNumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & ToNumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & SelectFields & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToNumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & SelectFields & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & ToNumericLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else


                    ' Neither field is in gCFNum, so both values are quoted; a group value of AB'C
                    ' becomes 'AB''C'.
                    QryStr = "Select " & SelectFields & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                End If

            End If

            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a SQL literal for a cell value. Text that Double.TryParse accepts in the current
    ''' culture is written back with the round-trip "R" format in the invariant culture, so "2,5" in
    ''' a comma-decimal culture comes out as 2.5. Anything else is quoted with single quotes
    ''' doubled: Nothing gives '' and "12a" gives '12a'.
    ''' </summary>
    Private Function ToNumericLiteral(ByVal value As Object) As String
        Dim number As Double
        If value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso Double.TryParse(Convert.ToString(value), number) Then
            Return number.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(value & "", "'", "''") & "'"
    End Function

End Class
