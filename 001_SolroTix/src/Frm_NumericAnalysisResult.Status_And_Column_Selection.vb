' Keeps the result form's status label in step with whichever of ten rule tabs is showing, and
' handles header clicks on the ten result grids, which select a column and refresh statistics and
' status. A double-click on a row of the first grid builds a SELECT filtered on that row's first
' two cells and opens the drill-down form for it. The header handlers share form state (Me.Tag,
' ColumnIndex), and the drill-down path passes its query through QryStr, DrillQryString and
' DrillDataSet. Option Compare Text makes the string "=" comparisons below, such as the tab names
' and "Details", case-insensitive.
Option Compare Text

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub UpDateMyStatus()
        Try
            ' Picks the grid that belongs to the selected tab, so TabPage_RuleN always reports
            ' DataGridViewN; e.g. tab 3 with 42 rows shows "42 Records     Condition : " followed
            ' by gReCondtoDisp. A tab name outside the ten leaves the label as it was.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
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
            End If
        Catch ex As Exception
            'it may be the close form
        End Try
    End Sub

    ''' <summary>
    ''' Turns a cell value into SQL literal text: an empty value stays empty, a finite number parsed
    ''' with the current culture is rewritten in invariant round-trip form, and anything else is
    ''' single-quoted with embedded quotes doubled.
    ''' </summary>
    Private Function NumericLiteral(ByVal value As Object) As String
        ' Concatenating with "" turns Nothing into an empty string, so the text is never Nothing.
        Dim text As String = value & ""
        Dim number As Double
        ' Under a comma-decimal culture "1,5" parses to 1.5 and is emitted as "1.5"; "12" stays
        ' "12". NaN and Infinity fall through and are quoted like text.
        If text.Length = 0 OrElse (Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, number) AndAlso Not Double.IsNaN(number) AndAlso Not Double.IsInfinity(number)) Then
            Return If(text.Length = 0, text, number.ToString("R", Globalization.CultureInfo.InvariantCulture))
        End If
        ' A non-numeric value such as O'Brien becomes 'O''Brien'.
        Return "'" & text.Replace("'", "''") & "'"
    End Function

    Private Sub DrillDownResult(ByVal DrilQuery As String)
        ' Clear empties the rows but keeps any tables, so when the fill below is skipped the count
        ' reads the cleared table and comes out 0.
        DrillDataSet.Clear()
        Dim DrillRecs As Integer = 0
        Try
            ' With Svr_sCAAT_Active set, no query runs and the "no records" message further down
            ' is also suppressed, so nothing is shown to the user.
            If Svr_sCAAT_Active = False Then
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            ' If the fill fails or the data set has no table, the user gets the error message
            ' and the method returns.
            DrillRecs = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            'it may be the database is still in use
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' ResultFormName and DrillQryString are form-wide values set just before the dialog opens;
        ' ShowDialog blocks until it closes, and Dispose then releases it.
        ResultFormName = "Pattern Analysis"
        If DrillRecs >= 1 Then
            Dim ObjFrmSummary As New FrmDrillDownResult
            DrillQryString = DrilQuery
            ObjFrmSummary.ShowDialog()
            ObjFrmSummary.Dispose()
        Else
            If Svr_sCAAT_Active = False Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        ' Automatic sort mode lets the user sort this grid by clicking a header.
        For Each col As DataGridViewColumn In DataGridView1.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        ' With MultiSelect off, selecting the clicked column replaces any earlier selection.
        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' The column's Tag and index are kept in form-level state, so they outlive this handler
        ' and stay with the last column clicked.
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the grid on TabPage_Rule2.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView2.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the grid on TabPage_Rule3.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView3.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the grid on TabPage_Rule4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView4.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the grid on TabPage_Rule5.
    ''' </summary>
    Private Sub DataGridView5_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView5.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the grid on TabPage_Rule6.
    ''' </summary>
    Private Sub DataGridView6_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView6.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView6.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the grid on TabPage_Rule7.
    ''' </summary>
    Private Sub DataGridView7_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView7.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView7.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the grid on TabPage_Rule8.
    ''' </summary>
    Private Sub DataGridView8_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView8.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView8.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the grid on TabPage_Rule9.
    ''' </summary>
    Private Sub DataGridView9_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView9.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView9.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, for the grid on TabPage_Rule10.
    ''' </summary>
    Private Sub DataGridView10_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView10.ColumnHeaderMouseClick
        For Each col As DataGridViewColumn In DataGridView10.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Only the first grid offers drill-down; the row's first cell is matched against gReGroupBy
    ''' and its second against gReFirstFld.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A row index of -1 means the header was double-clicked, which has no data row to drill
        ' into.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' A "Details" period type (any letter case, because of Option Compare Text) disables
            ' drill-down; an error while reading it is ignored and the handler carries on.
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Try
            'form the query and view the records
            Dim tmpSelFieldList As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                tmpSelFieldList = tmpSelFieldList & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            ' Two fields a and b become "[a],[b]". If gRESelFld_ToDis is empty, tmpSelFieldList
            ' stays Nothing and TrimEnd throws, and the Catch below shows the error.
            tmpSelFieldList = tmpSelFieldList.TrimEnd(","c)

            ' The values come from the row of CurrentCell rather than from e.RowIndex.
            CelValue = Nothing
            CelValue = Me.DataGridView1.Rows.Item(Me.DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = Me.DataGridView1.Rows.Item(Me.DataGridView1.CurrentCell.RowIndex).Cells(1).Value

            ' For a String, "= Nothing" in Visual Basic is also true when the string is empty, so
            ' an empty group-by field stops here too.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Svr_sCAAT_Active = False Then
                ' Membership in gCFNum is tested on the bare field name with brackets removed; a
                ' member field gets its value through NumericLiteral, any other field gets a
                ' quoted string with doubled single quotes. The four branches cover the four mixes
                ' of the two fields.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' Replace swaps only the first "WHERE" in gReActualcond for " and ", so the
                    ' stored filter extends this WHERE clause; "WHERE [Amt] > 0" becomes " and
                    ' [Amt] > 0".
                    QryStr = "Select " & tmpSelFieldList & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = " & NumericLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & tmpSelFieldList & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' Example: gReGroupBy "[Region]" not numeric, gReFirstFld "[Code]" numeric,
                    ' cells "North" and 7 give "... where [Region] = 'North' and [Code] = 7 ...
                    ' Order By [Code]".
                    QryStr = "Select " & tmpSelFieldList & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & NumericLiteral(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & tmpSelFieldList & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If
            ' When Svr_sCAAT_Active is set, no new query is built above, so QryStr still holds
            ' whatever it held before this call.
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
