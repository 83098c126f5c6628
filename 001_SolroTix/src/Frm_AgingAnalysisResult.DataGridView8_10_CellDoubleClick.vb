' Double-clicking a summary row in any of three result grids (DataGridView8, 9 and 10) builds a
' SQL SELECT for the matching underlying records and passes it to DrillDownResult. The query draws
' on shared state: the selected display fields, table name, group-by field, date field and stored
' filter, plus the row's first two cells, which are copied into CelValue and CelValue1. SqlText
' and SqlNumber format those cell values as a quoted literal or an unquoted number, depending on
' whether each field name is in gCFNum. Switching tabs shows or hides the export buttons and
' builds the chart when the Chart tab is chosen. Option Compare Text makes the "Details" test and
' the tab-name tests case-insensitive.
Option Compare Text

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' literal that the caller writes
    ''' around it, and concatenating with "" turns Nothing into an empty string. For example, A'B
    ''' becomes A''B and is emitted as 'A''B'.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return Replace(value & "", "'", "''")
    End Function

    ''' <summary>
    ''' Throws ArgumentException for non-numeric input instead of emitting it unquoted. Callers'
    ''' Catch blocks then show it and skip the drill-down.
    ''' </summary>
    Private Shared Function SqlNumber(value As Object) As String
        If Not IsNumeric(value) Then Throw New ArgumentException("Value is not numeric.")
        Return value & ""
    End Function

    ''' <summary>
    ''' A double-click on the column header gives RowIndex -1 and is ignored. The handlers for
    ''' DataGridView9 and DataGridView10 repeat these steps on their own grids, so a change here
    ''' usually has to be made in all three.
    ''' </summary>
    Private Sub DataGridView8_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView8.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' Under Option Compare Text, "details" in any case also ends the handler without
            ' drilling down. The empty Catch means any failure in this test is ignored and the
            ' handler goes on.
            If gRePeriodType = "Details" Then Exit Sub

        Catch ex As Exception
        End Try

        Try
            Dim FirstFld As String
            FirstFld = Nothing
            ' Each selected field is bracketed and followed by a comma, so the fields Cust and Amt
            ' give "[Cust],[Amt]," before the trailing comma is trimmed.
            For j As Integer = 0 To gRESelFld_ToDis.Count - 1
                FirstFld = FirstFld & "[" & gRESelFld_ToDis(j).ToString & "],"
            Next

            ' With no selected fields FirstFld is still Nothing, so TrimEnd throws and the
            ' Catch shows it and ends the handler without a query.
            FirstFld = FirstFld.TrimEnd(",")

            ' The row comes from CurrentCell, not e.RowIndex. Cell 0 is compared with the group-by
            ' field and cell 1, through cdate, with the date field.
            CelValue = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(0).Value

            CelValue1 = Nothing
            CelValue1 = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value

            ' A String compared with Nothing by = is also true for "", so an empty group-by field
            ' stops here as well.
            If gReGroupBy = Nothing Then MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
            ' The query is rebuilt only when this flag is False; otherwise QryStr keeps whatever
            ' it held before DrillDownResult runs.
            If Svr_sCAAT_Active = False Then
                ' The four branches pick each literal's form from gCFNum, with brackets stripped
                ' from the field names. A field found there gets SqlNumber unquoted (cdate(n) for
                ' the date), and one not found gets SqlText in quotes.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' The first "WHERE" in the stored filter, in any case, becomes " and ", so the
                    ' filter can be appended after the two equality tests. For example, with group
                    ' field [Region] = 3 and date field [InvDate] = 45000, the filter "WHERE [Amt]
                    ' > 0" yields "... where [Region] = 3 and [InvDate] = cdate(45000 )  and
                    ' [Amt] > 0 Order By [InvDate]".
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumber(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' Group numeric, date as text: group [Region] = 3 with date text X gives
                    ' "[Region] = 3 and [InvDate] = cdate('X')".
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate('" & SqlText(CelValue1) & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    ' Group as text, date numeric: a group value of North with a date of 45000
                    ' gives "[Region] = 'North' and [InvDate] = cdate( 45000 )".
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlText(CelValue) & "' and " & gReFirstFld & " = cdate( " & SqlNumber(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    ' Both as text: a group value of A'B gives "[Region] = 'A''B'", with the date
                    ' quoted the same way inside cdate.
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlText(CelValue) & "' and " & gReFirstFld & " = cdate('" & SqlText(CelValue1) & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If

            ' Any failure in building or running the query is shown in a message.
            DrillDownResult(QryStr)
        Catch ex As Exception
            ' Errors reach this point from SqlNumber rejecting a non-numeric cell, from an empty
            ' field list, and from DrillDownResult itself.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Same drill-down as DataGridView8, reading cells 0 and 1 of this grid's current row.
    ''' </summary>
    Private Sub DataGridView9_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView9.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub

        Catch ex As Exception
        End Try

        Try
            Dim FirstFld As String
            FirstFld = Nothing
            For j As Integer = 0 To gRESelFld_ToDis.Count - 1
                FirstFld = FirstFld & "[" & gRESelFld_ToDis(j).ToString & "],"
            Next

            FirstFld = FirstFld.TrimEnd(",")


            CelValue = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(0).Value

            CelValue1 = Nothing
            CelValue1 = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(1).Value


            If gReGroupBy = Nothing Then MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
            If Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumber(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate('" & SqlText(CelValue1) & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlText(CelValue) & "' and " & gReFirstFld & " = cdate( " & SqlNumber(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlText(CelValue) & "' and " & gReFirstFld & " = cdate('" & SqlText(CelValue1) & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same drill-down as DataGridView8, reading cells 0 and 1 of this grid's current row.
    ''' </summary>
    Private Sub DataGridView10_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub

        Catch ex As Exception
        End Try

        Try
            Dim FirstFld As String
            FirstFld = Nothing
            For j As Integer = 0 To gRESelFld_ToDis.Count - 1
                FirstFld = FirstFld & "[" & gRESelFld_ToDis(j).ToString & "],"
            Next

            FirstFld = FirstFld.TrimEnd(",")


            CelValue = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(0).Value

            CelValue1 = Nothing
            CelValue1 = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(1).Value

            If gReGroupBy = Nothing Then MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
            If Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumber(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate('" & SqlText(CelValue1) & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlText(CelValue) & "' and " & gReFirstFld & " = cdate( " & SqlNumber(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & FirstFld & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlText(CelValue) & "' and " & gReFirstFld & " = cdate('" & SqlText(CelValue1) & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Non-chart tabs refresh the status and hide the chart-export button. The Chart tab builds the
    ''' chart from the first table in Ds.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' If no tab is selected, SelectedTab is Nothing, and reading its Name throws into the
            ' Catch.
            If TabControl1.SelectedTab.Name <> "Chart" Then
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            Else
                ' The chart needs at least two columns in the first result table. Ds being Nothing
                ' or holding no tables throws into the Catch, which shows the error.
                If Ds.Tables(0).Columns.Count >= 2 Then
                    Btn_Excel_Chart.Visible = True
                    ' The chart is initialized before its view is modified.
                    ChartInitialize()
                    ModifyChartView()
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            ' This check is separate from the one above, so TabPage1 also runs the non-chart
            ' branch before Btn_Extract is hidden.
            If TabControl1.SelectedTab.Name = "TabPage1" Then
                Btn_Extract.Visible = False
            End If

        Catch ex As Exception
            ' Hiding the button here means a failed chart build does not leave the export button
            ' showing.
            Btn_Excel_Chart.Visible = False
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
