' Drives the drill-down side of the character analysis result form, where ten result grids, one
' per rule tab, share the same header-click and status logic. A header click prepares the clicked
' grid and records the column's Tag and index on the form. It then calls ShowStatistics and
' refreshes the record-count label for whichever tab is selected. Double-clicking a data row in
' the first grid builds a SELECT over the chosen display fields, filtered by the row's first two
' cells and the stored condition. DrillDownResult runs that query and opens the drill-down dialog
' only when rows come back. Option Compare Text makes the = string tests below, such as the tab
' names and the period type, ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports System.Globalization
Imports SolroTix.MyDataGridView
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the status label from the grid on the selected tab: 42 rows gives "42 Records
    ''' Condition : " followed by the shared condition text. A tab name outside the ten rules leaves
    ''' the label untouched, and any exception, such as having no selected tab, is swallowed with
    ''' the label unchanged.
    ''' </summary>
    Private Sub UpDateMyStatus()
        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Me.lblRecords.Text = Me.DataGridView1.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Me.lblRecords.Text = Me.DataGridView2.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Me.lblRecords.Text = Me.DataGridView3.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Me.lblRecords.Text = Me.DataGridView4.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Me.lblRecords.Text = Me.DataGridView5.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Me.lblRecords.Text = Me.DataGridView6.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Me.lblRecords.Text = Me.DataGridView7.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Me.lblRecords.Text = Me.DataGridView8.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Me.lblRecords.Text = Me.DataGridView9.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Me.lblRecords.Text = Me.DataGridView10.RowCount & " Records" & "     Condition : " & gReCondtoDisp
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Renders a cell value as a SQL numeric literal that does not depend on the user's locale.
    ''' Nothing and DBNull give an empty string. Built-in numeric types are formatted with the
    ''' invariant culture, so 1234.5 becomes "1234.5" even where the comma is the decimal mark.
    ''' </summary>
    Private Shared Function ToSqlNumber(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
        Select Case Type.GetTypeCode(value.GetType())
            Case TypeCode.SByte, TypeCode.Byte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return DirectCast(value, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
        End Select
        Return Convert.ToDouble(value, CultureInfo.CurrentCulture).ToString("R", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Runs a drill-down query and opens FrmDrillDownResult when it yields at least one row;
    ''' otherwise it tells the user that nothing matched.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        Dim RetRow As Integer
        ' Clearing first keeps an earlier result from being counted. If the query throws or
        ' returns no table, the error is shown and no dialog opens.
        DrillDataSet.Clear()
        RetRow = 0
        Try
            ' The dataset is refilled only when Svr_sCAAT_Active is False. Otherwise it keeps the
            ' rows cleared above, so RetRow stays 0 and, by the check further down, neither the
            ' dialog nor the message appears.
            If Svr_sCAAT_Active = False Then
                DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            ' Only the first table is counted, and a result with no table throws here and lands in
            ' the Catch.
            RetRow = DrillDataSet.Tables(0).Rows.Count()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ResultFormName = "Pattern Analysis"
        If RetRow >= 1 Then
            Dim FormObj As New FrmDrillDownResult
            ' The query string is stored before the modal dialog opens and stays unchanged while
            ' the dialog is shown.
            DrillQryString = DrilQuery
            FormObj.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly here.
            FormObj.Dispose()
        Else
            If Svr_sCAAT_Active = False Then
                MessageBox.Show("No records available to drill down", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Prepares the first grid when a column header is clicked, publishes the clicked column to the
    ''' form, and refreshes the statistics and the status label.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each c As DataGridViewColumn In DataGridView1.Columns
            ' Automatic sort mode lets a header click sort the grid by that column.
            c.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With DataGridView1
            ' Turning off the new-row placeholder limits RowCount to data rows, so the count
            ' UpDateMyStatus shows is not one too high.
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        ' Setting Selected on a column takes effect only when the grid's SelectionMode is
        ' ColumnHeaderSelect or FullColumnSelect, which reject the Automatic sort mode set above.
        ' These grids keep the default RowHeaderSelect, so the line is ignored and throws nothing.
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        ' The form's Tag and ColumnIndex are set before ShowStatistics is called, so both already
        ' refer to the column just clicked when it runs.
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        ShowStatistics()
        UpDateMyStatus()

        Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as the first grid's handler, applied to DataGridView2.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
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
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as the first grid's handler, applied to DataGridView3.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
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
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as the first grid's handler, applied to DataGridView4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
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
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as the first grid's handler, applied to DataGridView5.
    ''' </summary>
    Private Sub DataGridView5_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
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
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same steps as the first grid's handler, applied to DataGridView6.
    ''' </summary>
    Private Sub DataGridView6_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView6.ColumnHeaderMouseClick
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
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same steps as the first grid's handler, applied to DataGridView7.
    ''' </summary>
    Private Sub DataGridView7_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView7.ColumnHeaderMouseClick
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
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same steps as the first grid's handler, applied to DataGridView8.
    ''' </summary>
    Private Sub DataGridView8_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView8.ColumnHeaderMouseClick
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
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same steps as the first grid's handler, applied to DataGridView9.
    ''' </summary>
    Private Sub DataGridView9_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView9.ColumnHeaderMouseClick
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
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same steps as the first grid's handler, applied to DataGridView10.
    ''' </summary>
    Private Sub DataGridView10_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView10.ColumnHeaderMouseClick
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
        Exit Sub
    End Sub

    ''' <summary>
    ''' Drills into the source rows behind a double-clicked summary row of the first grid.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A negative row index means the header was double-clicked, which has no data to drill
        ' into.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' Detail-level results are not drilled; under Option Compare Text, "details" in any
            ' letter case also matches.
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            Dim fld1 As String
            fld1 = Nothing
            ' Builds the select list, e.g. Amount and Date give "[Amount],[Date]". An empty list
            ' leaves fld1 Nothing, so TrimEnd throws and the handler shows the error without a query.
            For i = 0 To gRESelFld_ToDis.Count - 1
                fld1 = fld1 & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            fld1 = fld1.TrimEnd(",")
            ' Cell 0 of the current row is matched against gReGroupBy and cell 1 against
            ' gReFirstFld in the WHERE clause below.
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value

            ' Because gReGroupBy is a String, = Nothing is also True for an empty string, so
            ' either case stops here with a message.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Svr_sCAAT_Active = False Then
                ' gCFNum is checked against field names with their brackets stripped. The four
                ' branches then choose, field by field, between an unquoted number from
                ' ToSqlNumber and a quoted string with each ' doubled. For example, numeric [Qty]
                ' holding 5 and text [Code] holding A'B give "where [Qty] = 5 and [Code] =
                ' 'A''B'". Replace swaps only the first WHERE of the stored condition for " and ",
                ' so "WHERE [Region] = 'N'" is appended to the same clause.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & fld1 & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToSqlNumber(CelValue) & " and " & gReFirstFld & " = " & ToSqlNumber(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & fld1 & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToSqlNumber(CelValue) & " and " & gReFirstFld & " = '" & CStr(CelValue1 & "").Replace("'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & fld1 & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & CStr(CelValue & "").Replace("'", "''") & "' and " & gReFirstFld & " = " & ToSqlNumber(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & fld1 & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & CStr(CelValue & "").Replace("'", "''") & "' and " & gReFirstFld & " = '" & CStr(CelValue1 & "").Replace("'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If

            ' When Svr_sCAAT_Active is True no query is built above, and QryStr keeps whatever
            ' value it already held.
            DrillDownResult(QryStr)
        Catch ex As Exception
            ' Errors from building the query, such as non-numeric text in a numeric field, are
            ' shown to the user rather than raised.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
