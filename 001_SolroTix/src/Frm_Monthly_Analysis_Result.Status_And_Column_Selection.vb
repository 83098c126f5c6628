' Keeps the result form's status label and per-tab count fields in step with the result grids, and
' turns a double-click on a first-grid row into a drill-down query. A header click on grids 1 to 8
' selects that column, stores its index in ColumnIndex and its Tag in Me.Tag, then calls
' ShowStatistics and UpDateMyStatus, in that order. A double-click builds a SELECT from shared
' selection state (gRESelFld_ToDis, gReGroupBy, gReFirstFld, gReActualcond, tabname). It quotes
' each value as a number or as text, depending on gCFNum, and passes the query to DrillDownResult.
' That method fills DrillDataSet and opens FrmDrillDownResult only when rows come back. Option
' Compare Text makes the "=" string tests here, such as the tab names and "Details", ignore case.
Option Compare Text

Imports System.Text.RegularExpressions
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the row count of the grid on the selected tab, plus gReCondtoDisp, into lblRecords.
    ''' It then pulls the digits out of all thirteen tab captions into Count1 to Count13. Any
    ''' exception is swallowed, so a missing thirteenth tab page stops the refresh partway, and the
    ''' later counts keep their previous values.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            ' Each tab name maps to its own grid; a selected tab whose name is not one of these
            ' leaves lblRecords unchanged.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Me.lblRecords.Text = DataGridView1.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Me.lblRecords.Text = DataGridView2.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Me.lblRecords.Text = DataGridView3.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Me.lblRecords.Text = DataGridView4.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Me.lblRecords.Text = DataGridView5.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Me.lblRecords.Text = DataGridView6.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Me.lblRecords.Text = DataGridView7.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Me.lblRecords.Text = DataGridView8.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Me.lblRecords.Text = DataGridView9.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Me.lblRecords.Text = DataGridView10.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule11" Then
                Me.lblRecords.Text = DataGridView11.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule12" Then
                Me.lblRecords.Text = DataGridView12.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule13" Then
                Me.lblRecords.Text = DataGridView13.RowCount & " Records     Condition : " & gReCondtoDisp & ""
            End If


            Count1 = TabControl1.TabPages(0).Text
            ' Every non-digit becomes a space and Trim strips the outer ones, so a caption like
            ' "Records (25)" leaves "25". A caption with two digit groups keeps both, separated by
            ' spaces.
            Count1 = Regex.Replace(Count1, "[^\d]", " ")
            Count1 = Count1.Trim()

            Count2 = TabControl1.TabPages(1).Text
            Count2 = Regex.Replace(Count2, "[^\d]", " ")
            Count2 = Count2.Trim()

            Count3 = TabControl1.TabPages(2).Text
            Count3 = Regex.Replace(Count3, "[^\d]", " ")
            Count3 = Count3.Trim()

            Count4 = TabControl1.TabPages(3).Text
            Count4 = Regex.Replace(Count4, "[^\d]", " ")
            Count4 = Count4.Trim()

            Count5 = TabControl1.TabPages(4).Text
            Count5 = Regex.Replace(Count5, "[^\d]", " ")
            Count5 = Count5.Trim()

            Count6 = TabControl1.TabPages(5).Text
            Count6 = Regex.Replace(Count6, "[^\d]", " ")
            Count6 = Count6.Trim()

            Count7 = TabControl1.TabPages(6).Text
            Count7 = Regex.Replace(Count7, "[^\d]", " ")
            Count7 = Count7.Trim()

            Count8 = TabControl1.TabPages(7).Text
            Count8 = Regex.Replace(Count8, "[^\d]", " ")
            Count8 = Count8.Trim()

            Count9 = TabControl1.TabPages(8).Text
            Count9 = Regex.Replace(Count9, "[^\d]", " ")
            Count9 = Count9.Trim()

            Count10 = TabControl1.TabPages(9).Text
            Count10 = Regex.Replace(Count10, "[^\d]", " ")
            Count10 = Count10.Trim()

            Count11 = TabControl1.TabPages(10).Text
            Count11 = Regex.Replace(Count11, "[^\d]", " ")
            Count11 = Count11.Trim()

            Count12 = TabControl1.TabPages(11).Text
            Count12 = Regex.Replace(Count12, "[^\d]", " ")
            Count12 = Count12.Trim()

            Count13 = TabControl1.TabPages(12).Text
            Count13 = Regex.Replace(Count13, "[^\d]", " ")
            Count13 = Count13.Trim()

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Parses with the current culture but writes with the invariant culture, so the SQL text
    ''' always has "." as the decimal separator. Under a comma-decimal culture, "1234,5" becomes
    ''' 1234.5. Text that is not a number throws, and the caller's Catch then shows the error
    ''' without a drill-down.
    ''' </summary>
    Private Shared Function ToNumericLiteral(ByVal value As Object) As String
        Return Convert.ToDecimal(value, System.Globalization.CultureInfo.CurrentCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' DrillDataSet is cleared first and only refilled when Svr_sCAAT_Active is False. When it is
    ''' True, no query runs, errors are not reported, and the row count comes from whatever the
    ''' cleared dataset still holds.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        DrillDataSet.Clear()
        Dim recct As Integer = 0
        Try
            If Svr_sCAAT_Active = False Then
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            ' Tables(0) throws when the dataset has no table; the Catch below then reports the
            ' error, when not active, and leaves without opening anything.
            recct = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            If Svr_sCAAT_Active = False Then
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End Try
        ' Set whether or not the dialog opens.
        ResultFormName = "Pattern Analysis"
        ' At least one row opens the modal drill-down form. DrillQryString is set before
        ' ShowDialog, so it holds this query while the dialog is open. Zero rows only shows an
        ' information message, and only when not active.
        If recct >= 1 Then
            Dim FrmObj As New FrmDrillDownResult
            DrillQryString = DrilQuery
            FrmObj.ShowDialog()
        Else
            If Svr_sCAAT_Active = False Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Every column is switched to automatic sorting. New-row entry and multi-select are turned
    ''' off, so the clicked column is the single selection. Me.Tag and ColumnIndex are both set
    ''' before ShowStatistics runs, and the status line is refreshed last.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick

        Dim dgc As DataGridViewColumn

        For Each dgc In Me.DataGridView1.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next dgc

        With Me.DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView1.Columns(e.ColumnIndex).Selected = True
        Me.Tag = Me.DataGridView1.Columns(e.ColumnIndex).Tag

        ColumnIndex = e.ColumnIndex

        ShowStatistics()
        UpDateMyStatus()
    End Sub


    ''' <summary>
    ''' Same steps as the DataGridView1 header handler, applied to DataGridView2.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick

        Dim dgc As DataGridViewColumn

        For Each dgc In Me.DataGridView2.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next dgc

        With Me.DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView2.Columns(e.ColumnIndex).Selected = True
        Me.Tag = Me.DataGridView2.Columns(e.ColumnIndex).Tag

        ColumnIndex = e.ColumnIndex

        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick

        Dim dgc As DataGridViewColumn

        For Each dgc In Me.DataGridView3.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next dgc

        With Me.DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView3.Columns(e.ColumnIndex).Selected = True
        Me.Tag = Me.DataGridView3.Columns(e.ColumnIndex).Tag

        ColumnIndex = e.ColumnIndex

        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick

        Dim dgc As DataGridViewColumn

        For Each dgc In Me.DataGridView4.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next dgc

        With Me.DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView4.Columns(e.ColumnIndex).Selected = True
        Me.Tag = Me.DataGridView4.Columns(e.ColumnIndex).Tag

        ColumnIndex = e.ColumnIndex

        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView5_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick

        Dim dgc As DataGridViewColumn

        For Each dgc In Me.DataGridView5.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next dgc

        With Me.DataGridView5
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView5.Columns(e.ColumnIndex).Selected = True
        Me.Tag = Me.DataGridView5.Columns(e.ColumnIndex).Tag

        ColumnIndex = e.ColumnIndex

        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView6_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView6.ColumnHeaderMouseClick
        Dim dgc As DataGridViewColumn
        For Each dgc In Me.DataGridView6.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next dgc

        With Me.DataGridView6
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView6.Columns(e.ColumnIndex).Selected = True
        Me.Tag = Me.DataGridView6.Columns(e.ColumnIndex).Tag

        ColumnIndex = e.ColumnIndex

        ShowStatistics()
        UpDateMyStatus()
    End Sub

    Private Sub DataGridView7_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView7.ColumnHeaderMouseClick

        Dim dgc As DataGridViewColumn

        For Each dgc In Me.DataGridView7.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next dgc

        With Me.DataGridView7
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView7.Columns(e.ColumnIndex).Selected = True
        Me.Tag = Me.DataGridView7.Columns(e.ColumnIndex).Tag

        ColumnIndex = e.ColumnIndex

        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' ColumnIndex holds only a column position, not which grid it came from. Whichever grid's
    ''' header was clicked last overwrites it and Me.Tag.
    ''' </summary>
    Private Sub DataGridView8_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView8.ColumnHeaderMouseClick

        Dim dgc As DataGridViewColumn

        For Each dgc In Me.DataGridView8.Columns
            dgc.SortMode = DataGridViewColumnSortMode.Automatic
        Next dgc

        With Me.DataGridView8
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView8.Columns(e.ColumnIndex).Selected = True
        Me.Tag = Me.DataGridView8.Columns(e.ColumnIndex).Tag

        ColumnIndex = e.ColumnIndex

        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' A header-row double-click (RowIndex below zero) is ignored. When gRePeriodType is "Details",
    ''' the drill-down is skipped entirely.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            Dim T_Qry As String = Nothing
            ' Builds the bracketed select list, for example fields Amount and Date give
            ' "[Amount],[Date]," before the trailing comma is trimmed.
            For i = 0 To gRESelFld_ToDis.Count - 1
                T_Qry = T_Qry + "[" & gRESelFld_ToDis(i).ToString & "]" + ","
            Next
            ' If gRESelFld_ToDis is empty, T_Qry is still Nothing and this call throws; the outer
            ' Catch shows the error with no drill-down.
            T_Qry = T_Qry.TrimEnd(","c)
            ' Both values come from the current cell's row rather than from e.RowIndex: cell 0 is
            ' matched against gReGroupBy and cell 1 against gReFirstFld.
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value
            ' Without a group-by field the query cannot be built, so the same "no records" message
            ' as an empty result is shown and nothing runs.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' When Svr_sCAAT_Active is True, QryStr is not rebuilt, and DrillDownResult receives
            ' whatever QryStr already held.
            If Svr_sCAAT_Active = False Then
                ' Four branches are chosen by whether gReFirstFld and gReGroupBy, with brackets
                ' stripped, are found in gCFNum. Listed fields go in unquoted through
                ' ToNumericLiteral; others are wrapped in single quotes with embedded quotes
                ' doubled. For example, group 12 and first value 45000 both numeric give "[G] = 12
                ' and [F] = cdate(45000 )".
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' The first "WHERE" in gReActualcond, in any case, becomes " and ", so the saved
                    ' filter narrows this WHERE clause instead of opening a second one.
                    QryStr = "Select " & T_Qry & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToNumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & ToNumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' Group field numeric, first field text: the date text is quoted inside cdate,
                    ' so O'Neil becomes 'O''Neil'.
                    QryStr = "Select " & T_Qry & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToNumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' Group field text, first field numeric: the group value is quoted and
                    ' escaped, while cdate receives a bare invariant-culture number.
                    QryStr = "Select " & T_Qry & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & ToNumericLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    ' Neither field is in gCFNum, so both values are quoted and escaped, and cdate
                    ' parses the cell's text form.
                    QryStr = "Select " & T_Qry & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If

            End If
            ' QryStr is a shared field, so the built query stays in it after the drill-down
            ' returns.
            DrillDownResult(QryStr)
        Catch ex As Exception
            ' Any failure while building the query is shown here, for example a DBNull cell in a
            ' numeric branch, which Convert.ToDecimal cannot convert.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
