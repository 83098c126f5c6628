' Handles clicks on the result grids of a ten-tab analysis form. A header click on any grid turns
' on automatic sorting, selects that column, records it in the form's Tag and ColumnIndex, and
' refreshes the statistics and the record-count label. Double-clicking a data row in DataGridView1
' builds a SELECT over the fields in gRESelFld_ToDis, filtered on the row's first two cells plus
' the stored condition, and hands it to DrillDownResult. DrillDownResult runs the query through
' FillDataset and opens FrmDrillDownResult modally only when rows come back, with DrillQryString
' set to the query. Option Compare Text makes the = comparisons of tab names and of gRePeriodType
' case-insensitive.
Option Compare Text

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the row count of the grid on the selected tab into lblRecords, followed by the
    ''' condition text from gReCondtoDisp. For 25 rows it shows "25 Records     Condition : " plus
    ''' that text. Any exception is swallowed, so the label keeps its previous text. A selected tab
    ''' whose name matches none of the ten also leaves the label unchanged.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            ' Each tab name maps to the grid with the same number, so TabPage_RuleN goes with
            ' DataGridViewN. A new tab needs its own branch here.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                lblRecords.Text = DataGridView1.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                lblRecords.Text = DataGridView2.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                lblRecords.Text = DataGridView3.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                lblRecords.Text = DataGridView4.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                lblRecords.Text = DataGridView5.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                lblRecords.Text = DataGridView6.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                lblRecords.Text = DataGridView7.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                lblRecords.Text = DataGridView8.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                lblRecords.Text = DataGridView9.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                lblRecords.Text = DataGridView10.RowCount & " Records     Condition : " & "" & (CStr(gReCondtoDisp))
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the value as SQL text. It is written bare in invariant form when Double.TryParse accepts it, so "42"
    ''' gives 42. Otherwise it is quoted with embedded quotes doubled, so "O'Brien" gives
    ''' 'O''Brien'. Parsing uses the current culture.
    ''' </summary>
    Private Function NumericLiteral(ByVal Value As Object) As String
        ' Concatenating with "" turns Nothing into an empty string, which TryParse rejects, so
        ' Nothing comes out as the quoted empty literal ''.
        Dim Text As String = Value & ""
        Dim Parsed As Double
        If Double.TryParse(Text, Parsed) Then
            ' The round-trip format with the invariant culture writes a dot as the decimal
            ' separator whatever the user's locale. With the default number styles, "1,234" under
            ' a culture that uses comma as the group separator parses to 1234 and is written 1234.
            Return Parsed.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(Text, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Runs DrilQuery and shows the result in FrmDrillDownResult when it returns at least one row;
    ''' otherwise it tells the user there is nothing to drill into. Message boxes appear only when
    ''' Svr_sCAAT_Active is False.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        ' Emptying the shared DrillDataSet first keeps rows from an earlier drill-down from being
        ' counted when the fill is skipped.
        DrillDataSet.Clear()
        Dim RowsCount As Integer = 0
        Try
            If Svr_sCAAT_Active = False Then
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            ' When the fill is skipped, the count stays 0. A failed fill is reported below.
            RowsCount = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            If Svr_sCAAT_Active = False Then
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' A failed fill or a missing first table ends the method here, so neither the result
            ' form nor the "no records" message is shown.
            Exit Sub
        End Try
        ' ResultFormName is set on every path that reached the count, including the no-records
        ' path.
        ResultFormName = "Pattern Analysis"
        If RowsCount >= 1 Then
            Dim DrillResultFrm As New FrmDrillDownResult
            ' DrillQryString is assigned before ShowDialog, so it holds this query for as long as
            ' the modal form is open.
            DrillQryString = DrilQuery
            DrillResultFrm.ShowDialog()
            ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
            ' disposed here once the dialog returns.
            DrillResultFrm.Dispose()
        Else
            If Svr_sCAAT_Active = False Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
#Region "Column Header Click"

    ''' <summary>
    ''' Automatic sort mode on every column lets a header click sort the grid by that column.
    ''' Turning off AllowUserToAddRows also drops the blank new-row placeholder, so the RowCount
    ''' that UpDateMyStatus shows counts only data rows.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView1.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' Tag here is the form's own Tag, and ColumnIndex is a form-level member; together they
        ' record the last clicked column. All ten grids write to the same two members, so they
        ' reflect whichever grid was clicked most recently.
        Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ' The column state is stored before ShowStatistics runs, and the status label is refreshed
        ' after it.
        ShowStatistics()
        UpDateMyStatus()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to DataGridView2. The ten handlers differ
    ''' only in the grid they touch, so a change to one should be made to all.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView2.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the DataGridView1 handler, for DataGridView3.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView3.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the DataGridView1 handler, for DataGridView4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView4.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the DataGridView1 handler, for DataGridView5.
    ''' </summary>
    Private Sub DataGridView5_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView5.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the DataGridView1 handler, for DataGridView6.
    ''' </summary>
    Private Sub DataGridView6_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView6.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView6.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the DataGridView1 handler, for DataGridView7.
    ''' </summary>
    Private Sub DataGridView7_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView7.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView7.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the DataGridView1 handler, for DataGridView8.
    ''' </summary>
    Private Sub DataGridView8_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView8.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView8.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the DataGridView1 handler, for DataGridView9.
    ''' </summary>
    Private Sub DataGridView9_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView9.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView9.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Same steps as the DataGridView1 handler, for DataGridView10.
    ''' </summary>
    Private Sub DataGridView10_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView10.ColumnHeaderMouseClick
        For Each Col As DataGridViewColumn In DataGridView10.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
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
    ''' Only DataGridView1's double-click is handled here; it turns the current row into a filtered
    ''' query over the source table.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A negative row index means the header row was double-clicked, which has no values to
        ' filter on.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' When the period type is "Details", in any letter case under Option Compare Text, no
            ' drill-down is built.
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Try
            Dim select_qry As String = Nothing
            ' Each displayed field is bracketed and followed by a comma. Fields Amt and Dept give
            ' "[Amt],[Dept]," before the trailing comma is trimmed.
            For SF As Integer = 0 To gRESelFld_ToDis.Count - 1
                select_qry = select_qry & "[" & gRESelFld_ToDis(SF).ToString() & "],"
            Next
            ' With an empty gRESelFld_ToDis, select_qry stays Nothing. TrimEnd then throws, and
            ' the Catch below reports it and ends the handler without a drill-down.
            select_qry = select_qry.TrimEnd(","c)
            ' Cell 0 of the current row is matched against gReGroupBy and cell 1 against
            ' gReFirstFld, so the grid's first two columns must hold the group-by value and the
            ' first field's value, in that order.
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value
            ' Without a group-by field there is no value to filter on, so the user is told there
            ' is nothing to drill down.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' When Svr_sCAAT_Active is True, QryStr is not rebuilt here.
                If Svr_sCAAT_Active = False Then
                    ' gCFNum is checked with brackets stripped, so "[Amt]" is looked up as "Amt".
                    ' A field found there gets its cell value through NumericLiteral; otherwise
                    ' the value is quoted with single quotes doubled. When both fields are found,
                    ' both values go through NumericLiteral, and the first field's value is
                    ' wrapped in cdate.
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & select_qry & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        ' The first WHERE in gReActualcond becomes " and ", so the stored condition
                        ' extends these predicates. For example, "WHERE [Amt] > 0" becomes " and
                        ' [Amt] > 0".
                        QryStr = "Select " & select_qry & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    Else

                        ' Reached only when the group-by field is not in gCFNum. A group value
                        ' North on [Dept] becomes [Dept] = 'North', while the first field still
                        ' goes through NumericLiteral.
                        If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                            QryStr = "Select " & select_qry & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                        Else
                            ' Reached only when neither field is in gCFNum, so both values are
                            ' quoted text.
                            QryStr = "Select " & select_qry & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        End If
                    End If
                End If
            End If
            ' QryStr is declared outside this method, so on the Svr_sCAAT_Active True path it
            ' still holds whatever was last stored in it. DrillDownResult skips the fill for that
            ' case.
            DrillDownResult(QryStr)
        Catch ex As Exception
            ' Any failure while building the query, such as an empty field list or no current
            ' cell, is reported here, and no drill-down runs.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
End Class
