' Lets the user double-click a summary row in any of three result grids to open the detail records
' behind it, and draws or hides the chart when the tab changes. Each grid handler reads the first
' two cells of the current row, builds a SELECT over tabname from shared form state, and passes it
' to DrillDownResult. That shared state is the selected display fields, the group-by and first
' field names, and the saved filter. NumericSqlLiteral decides whether a cell value goes into that
' query bare or quoted. The three handlers hold the same code bound to different grids, so a
' change to one needs the same change in the other two. Option Compare Text makes plain string
' comparisons below, such as the "Details" and tab-name checks, ignore case.
Option Compare Text


Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "Right-Click"

#Region "Drill-Down"

    ''' <summary>
    ''' Drill-down for grid 8. It ignores double-clicks on the header row, where RowIndex is -1, and
    ''' does nothing while the period type is "Details". Errors from building the query or running
    ''' the drill-down are shown in an error box and not raised.
    ''' </summary>
    Private Sub DataGridView8_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView8.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' This check sits in its own Try, so a failure while reading gRePeriodType is swallowed
        ' and the drill-down carries on.
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            CelValue = Nothing
            Dim TmpField As String = Nothing
            ' Builds the bracketed select list, e.g. Amount and Date give "[Amount],[Date],"; the
            ' trailing comma is trimmed next. With no fields TmpField stays Nothing, TrimEnd
            ' throws, and the Catch shows the error and ends the handler with no drill-down.
            For iLoop As Integer = 0 To gRESelFld_ToDis.Count - 1
                TmpField = TmpField & "[" & gRESelFld_ToDis(iLoop).ToString & "],"
            Next

            TmpField = TmpField.TrimEnd(CChar(","))

            ' Column 0 holds the value matched against gReGroupBy and column 1 the value matched
            ' against gReFirstFld. Both are read from the row of the current cell, not from
            ' e.RowIndex.
            CelValue = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value

            ' Without a group-by field there is no key to filter on, so the user is told and no
            ' query is built.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' When Svr_sCAAT_Active is True no query is built here, and DrillDownResult receives
            ' QryStr as it already stands.
            If Svr_sCAAT_Active = False Then
                ' Brackets are stripped from each field name before the lookup in gCFNum, so
                ' "[Amt]" is looked up as "Amt". Fields found there go through NumericSqlLiteral
                ' and the rest become quoted text. The four branches cover both fields numeric,
                ' group-by only, first field only, and neither.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' The first "WHERE" in the saved filter, in any case, becomes " and " so it chains
                    ' onto this clause. For example "WHERE [Amt] > 100" becomes " and  [Amt] >
                    ' 100".
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & NumericSqlLiteral(CelValue) & " and " & gReFirstFld & " = " & NumericSqlLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' Text values have each apostrophe doubled. For example, a first-field value
                    ' of O'Brien is written as 'O''Brien' so the apostrophe does not end the
                    ' literal.
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & NumericSqlLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace("" & CelValue1, "'", "''") & "' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & "'" & Replace("" & CelValue, "'", "''") & "'" & " and " & gReFirstFld & " = " & NumericSqlLiteral(CelValue1) & "  " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & "'" & Replace("" & CelValue, "'", "''") & "'" & " and " & gReFirstFld & " = " & "'" & Replace("" & CelValue1, "'", "''") & "'  " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                End If
            End If


            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same drill-down as for DataGridView8, driven by the current row of DataGridView9.
    ''' </summary>
    Private Sub DataGridView9_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView9.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            CelValue = Nothing
            Dim TmpField As String = Nothing
            For iLoop As Integer = 0 To gRESelFld_ToDis.Count - 1
                TmpField = TmpField & "[" & gRESelFld_ToDis(iLoop).ToString & "],"
            Next

            TmpField = TmpField.TrimEnd(CChar(","))

            CelValue = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(1).Value

            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & NumericSqlLiteral(CelValue) & " and " & gReFirstFld & " = " & NumericSqlLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & NumericSqlLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace("" & CelValue1, "'", "''") & "' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & "'" & Replace("" & CelValue, "'", "''") & "'" & " and " & gReFirstFld & " = " & NumericSqlLiteral(CelValue1) & "  " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & "'" & Replace("" & CelValue, "'", "''") & "'" & " and " & gReFirstFld & " = " & "'" & Replace("" & CelValue1, "'", "''") & "'  " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same drill-down as for DataGridView8, driven by the current row of DataGridView10.
    ''' </summary>
    Private Sub DataGridView10_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            CelValue = Nothing
            Dim TmpField As String = Nothing
            For iLoop As Integer = 0 To gRESelFld_ToDis.Count - 1
                TmpField = TmpField & "[" & gRESelFld_ToDis(iLoop).ToString & "],"
            Next

            TmpField = TmpField.TrimEnd(CChar(","))

            CelValue = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(1).Value

            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & NumericSqlLiteral(CelValue) & " and " & gReFirstFld & " = " & NumericSqlLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & NumericSqlLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace("" & CelValue1, "'", "''") & "' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & "'" & Replace("" & CelValue, "'", "''") & "'" & " and " & gReFirstFld & " = " & NumericSqlLiteral(CelValue1) & "  " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & TmpField & "" & "  From [" & tabname & "] " & "where " & "  " & gReGroupBy & " = " & "'" & Replace("" & CelValue, "'", "''") & "'" & " and " & gReFirstFld & " = " & "'" & Replace("" & CelValue1, "'", "''") & "'  " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  " & "Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a cell value into SQL literal text in three steps: a bare invariant-culture number for
    ''' numeric CLR types, then a number parsed from text, then a quoted string as the fallback.
    ''' </summary>
    Private Shared Function NumericSqlLiteral(ByVal value As Object) As String
        If value IsNot Nothing Then
            Select Case System.Type.GetTypeCode(value.GetType())
                ' Numeric types are formatted with the invariant culture. A Double of 1234.5 gives
                ' "1234.5" even where the current culture uses a comma as the decimal separator.
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return DirectCast(value, IFormattable).ToString(Nothing, System.Globalization.CultureInfo.InvariantCulture)
            End Select
        End If
        Dim number As Decimal
        ' Other values, such as grid text, are parsed using the current culture. Under en-US,
        ' "1,234.50" parses to 1234.50 and is written "1234.50", because Decimal keeps its scale.
        If Decimal.TryParse("" & value, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.CurrentCulture, number) Then
            Return number.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        ' Values that are not numeric come back quoted, so "North" gives 'North'. A Nothing value
        ' gives '' because "" & Nothing is an empty string.
        Return "'" & Replace("" & value, "'", "''") & "'"
    End Function


#End Region


#End Region

    ''' <summary>
    ''' On the Chart tab, shows the chart export button and calls ChartInitialize and then
    ''' ModifyChartView. On any other tab, calls UpDateMyStatus and hides that button.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If CType(TabControl1, TabControl).SelectedTab.Name = "Chart" Then
                ' The chart is drawn only when the first result table has two or more columns. If
                ' Ds has no table, the Catch shows the error and hides the chart export button.
                If Ds.Tables(0).Columns.Count >= 2 Then
                    Btn_Excel_Chart.Visible = True
                    ChartInitialize()
                    ModifyChartView()
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            End If


            ' This check is separate from the chart check, so TabPage1 gets the non-chart handling
            ' above and also hides Btn_Extract. Nothing in this handler shows Btn_Extract again.
            If CType(TabControl1, TabControl).SelectedTab.Name = "TabPage1" Then
                Btn_Extract.Visible = False
            End If
        Catch ex As Exception
            Btn_Excel_Chart.Visible = False
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
