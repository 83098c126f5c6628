' Keeps a status label in step with the selected rule tab, reads digit counts out of the tab
' captions, and turns grid clicks into statistics refreshes or drill-down queries. A header click
' on any of the five grids selects that column, stores its Tag and index on the form, then calls
' ShowStatistics and UpDateMyStatus in that order. A double-click on grid 1 or 2 reads the first
' two cells of the current row and builds a Select over gRESelFld_ToDis filtered on gReGroupBy and
' gReFirstFld. It passes that query to DrillDownResult, which fills DrillDataSet and opens
' FrmDrillDownResult only if rows came back. Option Compare Text makes the string "=" tests here
' case-insensitive.
Option Compare Text

Imports WINCER_PF
Imports System.Text
Imports System.Data.OleDb
Imports SolroTix.MyDataGridView

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Refreshes lblRecords from the grid behind the selected tab, then reloads Count1 to Count10
    ''' from the captions of tab pages 0 to 9.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            ' Only the five Rule tabs update the label, so on any other tab it keeps its previous
            ' text.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                lblRecords.Text = DataGridView1.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                lblRecords.Text = DataGridView2.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                lblRecords.Text = DataGridView3.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                lblRecords.Text = DataGridView4.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                lblRecords.Text = DataGridView5.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            End If
            ' Each non-digit becomes a space and the ends are trimmed, so a caption "Rule 1 (25)"
            ' gives "1  25": separate digit groups stay, with the spaces between them.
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
            ' If the control has fewer than ten pages, or no tab is selected, the index throws.
            ' The empty Catch then leaves the remaining counts at their old values without any
            ' message.
            Count9 = TabControl1.TabPages(8).Text
            Count9 = System.Text.RegularExpressions.Regex.Replace(Count9, "[^\d]", " ")
            Count9 = Count9.Trim()

            Count10 = TabControl1.TabPages(9).Text
            Count10 = System.Text.RegularExpressions.Regex.Replace(Count10, "[^\d]", " ")
            Count10 = Count10.Trim()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the number bare, written in the invariant culture, only when the value parses as a
    ''' finite Double under the current culture.
    ''' Anything else is wrapped in single quotes with embedded quotes doubled. For example, 12.5
    ''' gives 12.5, O'Neil gives 'O''Neil', and Nothing gives ''.
    ''' </summary>
    Private Shared Function SqlNumberLiteral(ByVal value As Object) As String
        ' Concatenating with "" turns Nothing into "", which fails TryParse below and is quoted.
        Dim text As String = value & ""
        Dim number As Double
        ' Float allows a sign, decimal point, exponent and surrounding spaces but no thousands
        ' separator, so under en-US "1,000" fails and becomes '1,000'. Under a culture with a
        ' decimal comma, "12,5" parses and comes out as 12.5.
        If Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, number) AndAlso Not Double.IsNaN(number) AndAlso Not Double.IsInfinity(number) Then
            ' The round-trip format keeps the full precision of the parsed Double, so the value in
            ' the query equals the one read.
            Return number.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' The shared DrillDataSet is cleared first, so a failed or skipped fill leaves it empty. An
    ''' exception, such as a fill that returned no table, is shown and ends the drill-down.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        DrillDataSet.Clear()
        Dim count As Integer = 0
        Try
            ' When Svr_sCAAT_Active is True no query runs. The count then comes from the
            ' just-cleared set, so it is 0 or Tables(0) throws, and in either case no form opens
            ' and no message appears.
            If Svr_sCAAT_Active = False Then
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            ' Only the first table is counted. A fill that returns no table throws here and is
            ' handled by the Catch.
            count = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            If Svr_sCAAT_Active = False Then
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End Try
        ' ResultFormName and DrillQryString are written before the dialog opens.
        ResultFormName = "Pattern Analysis"
        If count >= 1 Then
            Dim FF As FrmDrillDownResult = New FrmDrillDownResult()
            DrillQryString = DrilQuery
            ' ShowDialog blocks until the user closes the form, which is then disposed right away.
            FF.ShowDialog()
            FF.Dispose()
        Else
            If Svr_sCAAT_Active = False Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Each header click resets every column to automatic sorting and turns off the new-row line,
    ''' so the selected column excludes a blank row.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            .AllowUserToAddRows = False
            ' With MultiSelect off, selecting the clicked column replaces any earlier selection.
            .MultiSelect = False
        End With
        ' Setting Selected on a column throws unless the grid's SelectionMode allows column
        ' selection.
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' The column's Tag and index are stored on the form before ShowStatistics runs, and the
        ' status label is refreshed last.
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the grid 1 handler, applied to DataGridView2.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the grid 1 handler, applied to DataGridView3.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView3.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the grid 1 handler, applied to DataGridView4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView4.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the grid 1 handler, applied to DataGridView5.
    ''' </summary>
    Private Sub DataGridView5_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView5.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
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
    Private Sub DataGridView1_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A row index below zero means the header was double-clicked, so there is no data row to
        ' drill into.
        If e.RowIndex < 0 Then Exit Sub
        Try

            Dim strtosplt As String = Nothing
            ' Builds "[A],[B]" from the display fields. If the list is empty, strtosplt stays
            ' Nothing and TrimEnd throws, and the Catch below reports the error and ends the handler.
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                strtosplt = strtosplt & "[" + gRESelFld_ToDis(i).ToString + "]" + ","
            Next
            strtosplt = strtosplt.TrimEnd(",")
            ' The row is taken from CurrentCell, not from e. Cell 0 supplies the group-by value
            ' and cell 1 the value matched against gReFirstFld.
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value
            ' LCase on the next line lowercases the whole clause, values included, before its
            ' first "where" is swapped for " and ".
            AddGroupByClauseForDrillDown(DataGridView1, DataGridView1.CurrentCell.RowIndex)
            ' "where a=1 and b=2" becomes " and  a=1 and b=2".
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
            ' A String compared to Nothing with "=" is also True when it is empty, so an empty
            ' gReGroupBy shows this message as well.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' When Svr_sCAAT_Active is True, QryStr keeps whatever it last held;
                ' DrillDownResult then runs no query for it.
                If Svr_sCAAT_Active = False Then
                    ' Four cases, chosen by whether gReGroupBy and gReFirstFld, with brackets
                    ' stripped, are in gCFNum. Listed fields go through SqlNumberLiteral, others
                    ' are quoted with doubled quotes, and the first field is always wrapped in
                    ' cdate().
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        ' With [Dept] and [Qtr] both listed, cells 7 and 3 give "where   [Dept] =
                        ' 7 and [Qtr] = cdate(3 )". The first WHERE of gReActualcond then becomes
                        ' " and ", followed by Order By [Qtr].
                        QryStr = "Select " & strtosplt & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumberLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        ' Group value as a number, first-field value as quoted text inside
                        ' cdate().
                        QryStr = "Select " & strtosplt & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        ' Group value as quoted text, first-field value through SqlNumberLiteral.
                        ' That call still quotes a cell that does not parse as a number.
                        QryStr = "Select " & strtosplt & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & SqlNumberLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    Else
                        ' Both values quoted, so a cell such as O'Neil becomes 'O''Neil'.
                        QryStr = "Select " & strtosplt & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            ' Also catches the TrimEnd failure on an empty field list and any error from reading
            ' the current row.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Same query building as the grid 1 handler, reading the current row of DataGridView2.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try

            Dim strtosplt As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                strtosplt = strtosplt & "[" + gRESelFld_ToDis(i).ToString + "]" + ","
            Next
            strtosplt = strtosplt.TrimEnd(",")
            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value
            ' Fills gDGVcurrentValueGroupBy for this grid's row before it is lowercased below.
            AddGroupByClauseForDrillDown(DataGridView2, DataGridView2.CurrentCell.RowIndex)
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If Svr_sCAAT_Active = False Then
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & strtosplt & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumberLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & strtosplt & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & strtosplt & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & SqlNumberLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    Else
                        QryStr = "Select " & strtosplt & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    End If
                End If
            End If
            ' The query goes through the same DrillDownResult path as grid 1, so an empty result
            ' shows the no-records message there.
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    End Class
